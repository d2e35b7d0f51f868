/*
 * Dialog that asks how many spare parts to store or retrieve and closes with OK only after the
 * count passes the stock check and the user confirms. Init must run before the form loads, because
 * Load reads IsStoring to pick the title and description. The Editor component moves the value
 * between nbxCount and the private Counter through EditorFlow. Edits in the box trigger
 * editor.Update, and Counter.Validate runs as the editor's Validate step.
 */
using System;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.ViewerPluginBase;
using GalleVio.AzureDb;

namespace EvlaTix.ManageSpareParts.Forms
{
    public partial class StoringOrRetrievingForm : KmDialogBase
    {
        public bool IsStoring { get; private set; }

        public int Count => _Counter.Count;

        public ExpendablePartsInfo TargetInfo { get; private set; } = new ExpendablePartsInfo();

        private Counter _Counter { get; } = new Counter();

        /// <summary>
        /// A new EditorFlow is built on each access; it binds nbxCount to Counter.Count, with
        /// Counter.Range as the limits.
        /// </summary>
        private EditorFlow<Counter> Flow
        {
            get
            {
                var rVal = new EditorFlow<Counter>(_Counter);

                rVal.Add(nbxCount, x => x.Count, x => x.Range);

                return rVal;
            }
        }

        public StoringOrRetrievingForm()
        {
            InitializeComponent();

            if (Program.IsDesignMode) { return; }

            this.ChangeFont();

            Gui.Init(this);

            btnCancel.Text = ResStr(11);
        }

        private void StoringOrRetrievingForm_Load(object sender, EventArgs e)
        {
            Text = IsStoring ? ResStr(1) : ResStr(2);

            var verb = IsStoring ? ResStr(3) : ResStr(4);

            lblDescription.Text = string.Format(ResStr(5), verb);

            editor.Update(false);
        }

        public void Init(ExpendablePartsInfo targetInfo, bool isForStoring)
        {
            TargetInfo = targetInfo.Copy();

            IsStoring = isForStoring;
        }

        private void btnOk_Click(object sender, EventArgs e)
        {
            editor.Update();
            var verb = IsStoring ? ResStr(6) : ResStr(7);

            // カウンタの値が正当か
            var range = new Range<int>(1, IsStoring ? TargetInfo.StockRange.Max - TargetInfo.Stock : TargetInfo.Stock);
            // The upper bound is the free room when storing and the current stock when retrieving.
            // For example, StockRange.Max 50 with Stock 30 allows 1 to 20 when storing, or 1 to 30
            // when retrieving.
            if (!range.Contains(_Counter.Count))
            {
                Program.ThrowException(string.Format(ResStr(8), _Counter.Count, verb, range.Text));
            }

            // If the user declines the confirmation, DialogResult is left unset, so the dialog
            // stays open.
            if (!MsgBox.Show(string.Format(ResStr(9), Count, verb), ResStr(10), MsgBoxButtons.OkCancel).IsOk()) { return; }

            DialogResult = DialogResult.OK;
        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            DialogResult = DialogResult.Cancel;
        }

        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            Flow.ConfigToCtl();
        }

        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            Flow.CtlToConfig();
        }

        private void editor_Validate(object sender, EventArgs e)
        {
            _Counter.Validate();
        }

        private void ctrl_Change(object sender, EventArgs e)
        {
            editor.Update();
        }

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get("StoringOrRetrievingForm", no);

        private class Counter
        {
            public int Count { get; set; } = 1;

            public Range<int> Range => new Range<int>(1, 1_000_000_000, 1);

            public void Validate()
            {
                // Count is replaced with whatever Range.ValidateValue returns for it, using the
                // range from 1 to 1,000,000,000.
                Count = Range.ValidateValue(Count);
            }
        }
    }
}
