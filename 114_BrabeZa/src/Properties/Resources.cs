namespace BrabeZa.Properties
{
    /// <summary>The part's resources (Properties\Resources.resx): the image its forms name.</summary>
    internal class Resources
    {
        static readonly System.Resources.ResourceManager m_Manager = new System.Resources.ResourceManager("BrabeZa.Properties.Resources", typeof(Resources).Assembly);

        internal static System.Drawing.Bitmap ZoomHS => (System.Drawing.Bitmap)m_Manager.GetObject("ZoomHS");
    }
}
