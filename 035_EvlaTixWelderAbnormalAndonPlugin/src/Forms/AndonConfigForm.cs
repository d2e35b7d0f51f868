using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.WelderAbnormalAndonPlugin.Controls;
using GalleVio;

namespace EvlaTix.WelderAbnormalAndonPlugin.Forms
{
    /// <summary>
    /// The andon settings of the selected welding robots: one <see cref="AndonConfigEditCtrl"/> a machine. OK writes
    /// the edits into <see cref="ConfigList"/> (the caller's copies), Cancel leaves them.
    /// </summary>
    public class AndonConfigForm : KmDialogBase
    {
        public List<MachineInfo> McInfoList { get; set; } = new List<MachineInfo>();

        public List<WelderAbnormalPreDetConfig> ConfigList { get; set; } = new List<WelderAbnormalPreDetConfig>();

        readonly Panel pnlConfigs = new Panel { Dock = DockStyle.Fill, AutoScroll = true, Name = "pnlConfigs" };

        List<AndonConfigEditCtrl> EditCtrls => pnlConfigs.Controls.OfType<AndonConfigEditCtrl>().ToList();

        public AndonConfigForm()
        {
            Text = ResStr(1);
            Size = new System.Drawing.Size(900, 600);
            pnlMain.Controls.Add(pnlConfigs);
            var btnOk = new KmButton { Name = "btnOk", Text = ResStr(2), Dock = DockStyle.Right, Width = 100 };
            var btnCancel = new KmButton { Name = "btnCancel", Text = ResStr(3), Dock = DockStyle.Right, Width = 100 };
            pnlMenu.Controls.Add(btnOk);
            pnlMenu.Controls.Add(btnCancel);
            btnOk.Click += (s, e) =>
            {
                EditCtrls.ForEach(x => x.CtlToConfig());
                DialogResult = DialogResult.OK;
            };
            btnCancel.Click += (s, e) => DialogResult = DialogResult.Cancel;
            Load += (s, e) =>
            {
                // the machines in reverse, as each docks on top of the one before
                foreach (var config in Enumerable.Reverse(ConfigList))
                {
                    var ctrl = new AndonConfigEditCtrl
                    {
                        Config = config,
                        McInfo = McInfoList.FirstOrDefault(x => x.McId == config.McId) ?? new MachineInfo(),
                        Dock = DockStyle.Top,
                    };
                    pnlConfigs.Controls.Add(ctrl);
                    ctrl.ConfigToCtl();
                }
            };
        }

        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(AndonConfigForm), no);
    }
}
