using System.Drawing;
using System.Resources;

namespace EvlaTix.WeldingAmountCalcPlugin.Properties
{
    /// <summary>The plug-in's images (Properties/Resources.resx: blank placeholders)</summary>
    internal static class Resources
    {
        static readonly ResourceManager Manager = new ResourceManager("EvlaTix.WeldingAmountCalcPlugin.Properties.Resources", typeof(Resources).Assembly);

        internal static Bitmap WeldingAmountCalc => (Bitmap)Manager.GetObject(nameof(WeldingAmountCalc));
        internal static Bitmap Calc24 => (Bitmap)Manager.GetObject(nameof(Calc24));
        internal static Bitmap Delete20 => (Bitmap)Manager.GetObject(nameof(Delete20));
    }
}
