// Stand-in for COM activation by ProgID (Type.GetTypeFromProgID), which Mono does not support: there is
// no COM here, so the ProgID names a loaded class of the program whose [ProgId] attribute or full name fits.
using System;
using System.Linq;
using System.Reflection;
using System.Runtime.InteropServices;

static class ComActivation
{
    public static Type GetTypeFromProgID(string progID)
    {
        return AppDomain.CurrentDomain.GetAssemblies().SelectMany(Types).FirstOrDefault(t => t.IsClass && !t.IsAbstract &&
            (t.FullName == progID || ((ProgIdAttribute)Attribute.GetCustomAttribute(t, typeof(ProgIdAttribute)))?.Value == progID));
    }

    static Type[] Types(Assembly a)
    {
        try { return a.GetTypes(); }
        catch (ReflectionTypeLoadException e) { return e.Types.Where(t => t != null).ToArray(); }
    }
}
