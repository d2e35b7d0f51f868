namespace EvlaTix.HighSpeedSamplingPlugin
{
    using System.Collections.Generic;
    using System.Linq;
    using System.Windows.Forms;

    using Ralvero.Common.Data;

    using KMLib.Controls;
    using KMLib.Forms;

    internal partial class PathSelectPage
    {
        /// <summary>The errors and warnings of one selected path (PathSelectSeq.CheckCondition)</summary>
        internal class HighSamplingPathErrs
        {
            public List<string> ErrList { get; } = new List<string>();
            public List<string> WarningList { get; set; } = new List<string>();
            public bool HasErr => ErrList.Any();
            public bool HasWarning => WarningList.Any();
        }

        /// <summary>Shows the paths' errors and warnings; OK goes on with the selection, Cancel stays on the page</summary>
        internal class ErrInfoFrm : KmDialogBase
        {
            public List<HighSamplingPathErrs> Errs { get; set; } = new List<HighSamplingPathErrs>();

            readonly TextBox txtMsg = new TextBox { Name = "txtMsg", Dock = DockStyle.Fill, Multiline = true, ReadOnly = true, ScrollBars = ScrollBars.Vertical };

            public ErrInfoFrm()
            {
                var pnl = new FlowLayoutPanel { Dock = DockStyle.Bottom, Height = 44, FlowDirection = FlowDirection.RightToLeft };
                var btnCancel = new Button { Name = "btnCancel", Text = ResStr(1), DialogResult = DialogResult.Cancel, Width = 120, Height = 32 };
                var btnOk = new Button { Name = "btnOk", Text = ResStr(2), DialogResult = DialogResult.OK, Width = 120, Height = 32 };
                pnl.Controls.Add(btnCancel);
                pnl.Controls.Add(btnOk);
                Controls.Add(txtMsg);
                Controls.Add(pnl);
                Width = 600;
                Height = 400;
                Text = ResStr(3);
                Gui.Init(this);
                Load += (_, __) => txtMsg.Text = string.Join("\r\n\r\n", Errs.Select((x, i) =>
                    ResStr(4).FormatStr(i + 1) + "\r\n" + string.Join("\r\n", x.ErrList.Concat(x.WarningList).Select(y => "- " + y)))
                    .Where((x, i) => Errs[i].HasErr || Errs[i].HasWarning));
            }

            /// <summary>The text shown</summary>
            internal string Message => txtMsg.Text;

            static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(ErrInfoFrm), no);
        }
    }
}
