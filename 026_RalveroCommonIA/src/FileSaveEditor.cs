using System;
using System.ComponentModel;
using System.Drawing.Design;
using System.Windows.Forms;

namespace Ralvero.Common.IA
{
    /// <summary>Property-grid editor of a path to write: the save dialog, starting at the current path</summary>
    public class FileSaveEditor : UITypeEditor
    {
        public override UITypeEditorEditStyle GetEditStyle(ITypeDescriptorContext context) => UITypeEditorEditStyle.Modal;

        public override object EditValue(ITypeDescriptorContext context, IServiceProvider provider, object value)
        {
            using (var dialog = new SaveFileDialog { FileName = value as string ?? "" })
                return dialog.ShowDialog() == DialogResult.OK ? dialog.FileName : value;
        }
    }
}
