namespace CyneRel.Properties {
    /// <summary>
    ///   A strongly-typed resource class, for looking up localized strings, etc.
    /// </summary>
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "15.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    [global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
    internal class Resources {
        
        private static global::System.Resources.ResourceManager resourceMan;
        
        internal static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    resourceMan = new global::System.Resources.ResourceManager("CyneRel.Properties.Resources", typeof(Resources).Assembly);
                }
                return resourceMan;
            }
        }
        
        internal static System.Drawing.Bitmap AudioHS {
            get { return ((System.Drawing.Bitmap)(ResourceManager.GetObject("AudioHS"))); }
        }
        
        internal static System.Drawing.Bitmap BreakpointHS {
            get { return ((System.Drawing.Bitmap)(ResourceManager.GetObject("BreakpointHS"))); }
        }
        
        internal static System.Drawing.Bitmap CheckSpellingHS {
            get { return ((System.Drawing.Bitmap)(ResourceManager.GetObject("CheckSpellingHS"))); }
        }
        
        internal static System.Drawing.Bitmap FaxHS {
            get { return ((System.Drawing.Bitmap)(ResourceManager.GetObject("FaxHS"))); }
        }
        
        internal static System.Drawing.Bitmap FormRunHS {
            get { return ((System.Drawing.Bitmap)(ResourceManager.GetObject("FormRunHS"))); }
        }
        
        internal static System.Drawing.Bitmap RecordHS {
            get { return ((System.Drawing.Bitmap)(ResourceManager.GetObject("RecordHS"))); }
        }
        
        internal static System.Drawing.Bitmap Recovered_Png_78 {
            get { return ((System.Drawing.Bitmap)(ResourceManager.GetObject("Recovered_Png_78"))); }
        }
        
        internal static System.Drawing.Bitmap RighsRestrictedHS {
            get { return ((System.Drawing.Bitmap)(ResourceManager.GetObject("RighsRestrictedHS"))); }
        }
        
        internal static System.Drawing.Bitmap TableHS {
            get { return ((System.Drawing.Bitmap)(ResourceManager.GetObject("TableHS"))); }
        }
    }
}
