namespace EvlaTix.Parts3DDatabase.Properties
{
    /// <summary>The plug-in's images (Properties/Resources.resx; blank placeholders)</summary>
    internal static class Resources
    {
        internal static global::System.Resources.ResourceManager ResourceManager { get; } =
            new global::System.Resources.ResourceManager("EvlaTix.Parts3DDatabase.Properties.Resources", typeof(Resources).Assembly);

        internal static System.Drawing.Bitmap Edit20 => (System.Drawing.Bitmap)ResourceManager.GetObject("Edit20");
        internal static System.Drawing.Bitmap Excel20 => (System.Drawing.Bitmap)ResourceManager.GetObject("Excel20");
        internal static System.Drawing.Bitmap Folder => (System.Drawing.Bitmap)ResourceManager.GetObject("Folder");
        internal static System.Drawing.Bitmap Menu20 => (System.Drawing.Bitmap)ResourceManager.GetObject("Menu20");
        internal static System.Drawing.Bitmap ProcessEnd2 => (System.Drawing.Bitmap)ResourceManager.GetObject("ProcessEnd2");
        internal static System.Drawing.Bitmap ProcessStart2 => (System.Drawing.Bitmap)ResourceManager.GetObject("ProcessStart2");
        internal static System.Drawing.Bitmap cloud_computing_24 => (System.Drawing.Bitmap)ResourceManager.GetObject("cloud_computing_24");
        internal static System.Drawing.Bitmap cloud_computing_up_24 => (System.Drawing.Bitmap)ResourceManager.GetObject("cloud_computing_up_24");
        internal static System.Drawing.Bitmap delete_24 => (System.Drawing.Bitmap)ResourceManager.GetObject("delete_24");
        internal static System.Drawing.Bitmap pencil_edit_button_24 => (System.Drawing.Bitmap)ResourceManager.GetObject("pencil_edit_button_24");
        internal static System.Drawing.Bitmap parts3d_64 => (System.Drawing.Bitmap)ResourceManager.GetObject("parts3d_64");
    }
}
