using System.Drawing;
using System.Windows.Forms;
using Ralvero.Common.UI;
using EvlaTix.KMLib.DataSearchs;
using EvlaTix.KMLib.Forms;

namespace EvlaTix.ExcelLinkagePlugin
{
    /// <summary>The condition of a data search, in the search's own editor; OK takes the editor's values into the search's condition and checks it</summary>
    class DataSearchEditForm : KmDialogBase
    {
        readonly IDataSearchSeq Seq;
        readonly ConfigCtlBase Ctl;
        readonly Editor Editor;

        public DataSearchEditForm(IDataSearchSeq seq)
        {
            Seq = seq;
            Name = nameof(DataSearchEditForm);
            Text = ViewerPlugin.ResStr.Get(nameof(DataSearchEditForm), 1);
            Size = new Size(1000, 760);
            StartPosition = FormStartPosition.CenterScreen;
            // Called from the add-in, it stands over Excel
            TopMost = true;
            Ctl = seq.NewEditorControl();
            Ctl.Dock = DockStyle.Fill;
            pnlMain.Controls.Add(Ctl);
            Ctl.Init();
            Editor = new Editor(() => Ctl.ConfigToCtl(), () => Ctl.CtlToConfig(), () => Ctl.ValidateConfig());
            Ctl.CtlChange += (s, e) => Editor.Update(e.DoCtlToConfig);
            AddOkCancel(pnlMenu, () =>
            {
                Editor.Update(true);
                Seq.ValidateAll();
                return true;
            });
        }
    }
}
