namespace IxdaTix.Properties
{
    /// <summary>The project's resources (Resources.resx): the images its designer files name.</summary>
    internal class Resources
    {
        private static readonly System.Resources.ResourceManager s_resourceMan = new System.Resources.ResourceManager("IxdaTix.Properties.Resources", typeof(Resources).Assembly);

        internal static System.Drawing.Bitmap ZoomHS
        {
            get { return (System.Drawing.Bitmap)s_resourceMan.GetObject("ZoomHS"); }
        }
    }
}
