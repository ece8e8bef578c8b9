/*
 * Loads an assembly from disk when constructed, then drives any type in it named clsMain through
 * reflection. Start and Stop each create a fresh instance of every such type and call OnStart with
 * the stored connection string, or OnStop with no arguments, so OnStop never runs on the object
 * OnStart ran on. Start lets failures reach the caller, while Stop reports them as a returned
 * message.
 */
using System;
using System.Reflection;
using System.Data.SqlClient;

namespace TelsaServer
{
    public class clsDynamicDll
    {
        private string m_strElriRixConnectionString;
        private string m_strDllName;
        private string m_strDllPath;
        //Telsa server dll
        public Assembly m_DLL;
        public clsDynamicDll(string strElriRixConnectionString,string strDllPath, string strDllName)
        {
           
            m_strElriRixConnectionString = strElriRixConnectionString;
            m_strDllPath = strDllPath;
            m_strDllName = strDllName;
            // The path and name are joined as they are, so strDllPath must already end with a
            // directory separator.
            m_DLL = Assembly.LoadFrom(m_strDllPath + strDllName);

        }
      
        public void Start()
        {
            try
            {
                Type[] arrType = m_DLL.GetTypes();
                foreach (Type type in arrType)
                {
                    // Only the simple type name is compared, so a clsMain in any namespace
                    // matches.
                    if (type.Name == "clsMain")
                    {
                        object obj = Activator.CreateInstance(type);
                        MethodInfo x = type.GetMethod("OnStart");
                        // The arguments must match OnStart's parameters. Any failure here is
                        // passed on to the caller by the catch below.
                        x.Invoke(obj, new object[] {m_strElriRixConnectionString,0,"",0});
                    }
                }
            }
            catch (Exception)
            {
                throw;
            }
        }
       
        public string Stop()
        {
            try
            {
                Type[] arrType = m_DLL.GetTypes();
                foreach (Type type in arrType)
                {
                    if (type.Name == "clsMain")
                    {
                        object obj = Activator.CreateInstance(type);
                        MethodInfo x = type.GetMethod("OnStop");
                        x.Invoke(obj, null);
                    }
                }
                

            
                // An empty string means OnStop ran on every match without error; otherwise the
                // exception text is returned.
                return "";
            }
            catch (Exception e)
            {
                return e.Message;
            }

        }
    }
}
