/*
 * Gives typed access to one embedded bitmap, looked up by name through a resource manager built on
 * each read.
 */
namespace BMDALI_Manager.Properties
{
    /// <summary>
    /// The program's images, from Resources.resx.
    /// </summary>
    internal class Resources
    {
        internal static System.Drawing.Bitmap dali_control_Grey_small8
        {
            get { return (System.Drawing.Bitmap)new System.Resources.ResourceManager(typeof(Resources)).GetObject("dali_control_Grey_small8"); }
        }
    }
}
