namespace BRIREVEL
{
    class clsGlobal
    {

        public static string g_cEnterPass = "Enter Password : ";
        
    }
}
