namespace AlbeRex
{
    /// <summary>The stack frame clsLog reads the caller's name from, as the third argument of its Add*Log.</summary>
    enum eApplicationType { AppType_Telsa_IVR_Server = 3 }
}
