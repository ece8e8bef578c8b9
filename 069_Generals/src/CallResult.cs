namespace Generals
{
    /// <summary>
    /// Outcome of a call. Failure is the only negative value, so any result below zero means
    /// failure.
    /// </summary>
    public enum CallResult
    {
        NoError = 0,
        RepeatedCall = 1,
        InvalidParameter= 2,
        Failed= -1,
    }
}
