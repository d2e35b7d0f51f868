/*
 * Runs the dialog for setting a tool's life value on a machine. Init takes the monitor's machines
 * and settings, selects the machines sharing the clicked tool's location, and loads tool life data
 * and reset requests. Show checks the machine's logger version and opens the form. WriteToolLife
 * then sends one reset request after confirmation, either with the edited value for Target or with
 * CopyFrom's type and value applied to CopyTo. DrawToolLifeCell renders one grid cell and
 * highlights tools that have a loaded reset request.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.ToolLifeMonitor.Forms;
using EvlaTix.ViewerPluginBase;
using GalleVio.AzureDb;
using GalleVio.Enums;
using GalleVio.SqlServerModel;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.ToolLifeMonitor
{
    class ToolLifeValueEditSeq : ToolLifeDataSeq
    {
        /// <summary>
        /// Set only in Init, so Init must run before WriteToolLife reads ToolLifeResetEnabled
        /// through it.
        /// </summary>
        private ToolMonitorSeq MonitorSeq { get; set; }
        private bool ToolLifeResetEnabled => MonitorSeq.ToolLifeResetEnabled;

        /// <summary>
        /// Rebuilt on every refresh from the currently selected machines.
        /// </summary>
        public Dictionary<ToolLifeRowKey, List<ToolLife>> CurrentDgvData { get; private set; }
            = new Dictionary<ToolLifeRowKey, List<ToolLife>>();

        /// <summary>
        /// Reloaded with each refresh; DrawToolLifeCell checks it to decide which cells get the
        /// reset colour.
        /// </summary>
        private List<GalleVio.SqlServerModel.ToolLifeResetInfo> ResetInfos { get; set; }
            = new List<GalleVio.SqlServerModel.ToolLifeResetInfo>();

        /// <summary>
        /// True sends the edited value for Target; false copies CopyFrom's setting onto CopyTo.
        /// </summary>
        public bool IsDirect { get; set; } = true;

        /// <summary>
        /// 編集対象のサーバーに登録済みのデータ
        /// </summary>
        public ToolLife Target { get; set; } = new ToolLife();
        /// <summary>
        /// 設定を編集したもの
        /// </summary>
        public ToolLife TargetEdited { get; set; } = new ToolLife();
        /// <summary>
        /// 値のコピー先
        /// </summary>
        public ToolLife CopyTo { get; set; } = new ToolLife();
        /// <summary>
        /// 値のコピー元
        /// </summary>
        public ToolLife CopyFrom { get; set; } = new ToolLife();

        /// <summary>
        /// クリックされた機械情報で初期化
        /// </summary>
        /// <param name="seq"></param>
        /// <param name="config"></param>
        /// <param name="target">クリックされた機械情報(Keyはいらないけど)</param>
        public void Init(ToolMonitorSeq seq, SearchConfig config, ToolLife target)
        {
            // Runs first because the same-line lookup below searches Mcs.
            InitMcs(seq.Mcs);

            MonitorSeq = seq;
            // The caller's settings are copied in first, and then the machine selection is
            // replaced by the same-line machines.
            Config.CopyFrom(config);

            // Machines count as the same line when their comma-joined location strings are equal;
            // the clicked tool's own machine is always among them.
            var samelines = GetSameLineMcInfos(target);
            Config.SelectedMcs = samelines.ToList(x => (x.McId));

            RefreshToolLifeDatas();

            Target = target;
            // Edits are made on TargetEdited, while Target keeps the registered data that
            // WriteForDirect uses for the tool's identity and type.
            TargetEdited.CopyToolInfo(Target);

            // CopyTo starts as the same instance as the clicked tool, so copy mode writes to that
            // tool unless another is chosen.
            CopyTo = target;
        }

        /// <summary>
        /// ダイアログを表示する
        /// </summary>
        /// <returns></returns>
        public bool Show()
        {
            // An unsupported machine version throws here, before the form is created.
            CheckMcVersion(Target);

            var form = new ToolLifeValueEditForm()
            {
                Seq = this
            };

            // Returns true only when the dialog ends with OK.
            return form.ShowDialogAndDispose().IsOk();
        }

        public MachineInfo GetMcInfo(ToolLife toolLife)
        {
            // An unknown McId yields an empty MachineInfo instead of null.
            return Mcs.Find(x => x.McId == toolLife.McId) ?? new MachineInfo();
        }

        private List<MachineInfo> GetSameLineMcInfos(ToolLife toolLife)
        {
            var mc = GetMcInfo(toolLife);
            return Mcs.Where(x => x.McLocationStr(",") == mc.McLocationStr(",")).ToList();
        }

        /// <summary>
        /// 工具寿命値の設定対象を選択する
        /// </summary>
        /// <param name="owner"></param>
        public void SelectMcs(IWin32Window owner)
        {
            var selected = Mcs.SelectItems(owner, SelectedMcInfos,
                amountInvalid: false);

            // An empty choice cancels, leaving the previous selection and data unchanged.
            if (!selected.Any())
            {
                Program.ThrowCancel();
            }

            Config.SelectedMcs = selected.ToList(x => x.McId);

            RefreshToolLifeDatas();
        }

        private void RefreshToolLifeDatas()
        {
            // Under a progress display, the tool life list is refreshed first, then reset requests
            // are loaded, and then the grid data is built for the selected machines.
            Skin.Progress(ResStr(1), 
            () =>
            {
                RefreshToolLifeList();

                ResetInfos = GetToolLifeResetInfos();

                //寿命値一覧を表示する列構造を作成
                CurrentDgvData = CreateDgvDatas(SelectedMcInfos);
            });
        }

        /// <summary>
        /// 値をサーバーに送信する
        /// </summary>
        public void WriteToolLife()
        {

            // Disabled reset stops the write before any confirmation is shown.
            if (!ToolLifeResetEnabled)
            {
                Program.ThrowException(ResStr(2));
            }

            if (IsDirect)
            {
                WriteForDirect();
            }
            else
            {
                WriteForCopy();
            }
        }

        private void WriteForDirect()
        {
            // Any answer other than OK cancels, so a request is sent only after OK.
            MsgBox.Show(ResStr(3),
                Program.Name,
                MsgBoxButtons.OkCancel)
                .IfNotOkThenCancel()
                ;

            // Keeps the registered tool's life type and sends only the edited value.
            RequestSetValue(Target, Target.ToolLifeType, TargetEdited.ToolLifeValue);
        }

        private void WriteForCopy()
        {
            // Both the source and the destination must name a machine.
            if (CopyFrom.McId.IsNullOrEmpty() || CopyTo.McId.IsNullOrEmpty())
            {
                Program.ThrowException(ResStr(4));
            }

            var msgs = new List<string>();

            // Adds a warning line when the source machine is not on the destination's line. The
            // confirmation line is always added, so the box shows one or two lines.
            if (!GetSameLineMcInfos(CopyTo).Exists(x => x.McId == CopyFrom.McId))
            {
                msgs.Add(ResStr(5));
            }

            msgs.Add(ResStr(6));

            MsgBox.Show(msgs.JoinCRLF(), Program.Name, MsgBoxButtons.OkCancel)
                .IfNotOkThenCancel();

            // The destination's machine, path and tool receive the source's life type and value.
            RequestSetValue(CopyTo, CopyFrom.ToolLifeType, CopyFrom.ToolLifeValue);
        }

        private void RequestSetValue(ToolLife targetLife, ToolChangeValueType setType, double setValue)
        {
            CheckMcVersion(targetLife);

            // The request identifies the tool by machine, path number and tool number, stamps the
            // current UTC time, and records a UI reset with the user's configured name.
            var resetInfo = new GalleVio.SqlServerModel.ToolLifeResetInfo()
            {
                McId = targetLife.McId,
                PathNo = targetLife.PathNo,
                ResetTime = System.DateTime.UtcNow,
                ToolNo = targetLife.ToolNo,

                ResetType = ToolLifeResetType.Ui,
                ResetUserName = Program.Viewer.Config.App.PersonalName,
                SetToolLifeType = setType,
                SetToolLifeValue = setValue,
            };

            Skin.Progress(
                ResStr(7), 
                 ()=>
            {
                //編集対象サーバーに送信
                Program.Viewer.Service.ToolLifeResetRequest(new List<GalleVio.SqlServerModel.ToolLifeResetInfo>(1) { resetInfo });

                Toast.Show(ResStr(8));
            });
        }


        /// <summary>
        /// 寿命値の設定要求が使える加工機側の最小バージョン
        /// </summary>
        private string RequestSetValueAvailableMinVersion => "2026.08250";

        /// <summary>
        /// System.Version compares numerically by component: "2026.08250" parses as 2026.8250, so a
        /// logger version of "2026.900" (minor 900) is older and throws. A LoggerVersion that is
        /// not a valid version string makes the constructor throw.
        /// </summary>
        private void CheckMcVersion(ToolLife toolLife)
        {
            var mc = GetMcInfo(toolLife);

            var currentVersion = new System.Version(mc.LoggerVersion);
            var minVersion = new System.Version(RequestSetValueAvailableMinVersion);

            if (currentVersion < minVersion)
            {
                Program.ThrowException(ResStr(9));
            }
        }


        /// <summary>
        /// フォームに表示する際に使うセルの外見
        /// </summary>
        /// <param name="ctl"></param>
        /// <param name="columnCount"></param>
        /// <param name="fontSize"></param>
        /// <param name="clmWidth"></param>
        /// <returns></returns>
        public DataGridViewVBarChartColumn CreateVBarChartColumn(Control ctl,
            int columnCount = 0, int fontSize = 10, int clmWidth = 115)
        {
            // The name is numbered from columnCount + 1, so the default 0 gives "clmLife1". The
            // header is blank and sorting is off.
            var result = new DataGridViewVBarChartColumn()
            {
                Name = $"clmLife{columnCount + 1}",
                HeaderText = "",
                AutoSizeMode = DataGridViewAutoSizeColumnMode.NotSet,
                DefaultCellStyle =
                {
                    Alignment = DataGridViewContentAlignment.MiddleLeft,
                    Font = ctl.Font.CreateSizeChangedFont(fontSize),
                    WrapMode = DataGridViewTriState.False
                },
                SortMode = DataGridViewColumnSortMode.NotSortable,
                Width = clmWidth,
                FillWeight = 0.1f,
            };

            return result;
        }

        public void DrawToolLifeCell(KmDataGridView dgv, int col, int row, ToolLife toolLife)
        {
            var cell = dgv[col, row].AsVBarChart();

            // The reset comes before any value is set, so the settings below take effect after it.
            MonitorForm.ToolLifeCellReset(cell);

            cell.Value = GetToolValueStr(toolLife);
            cell.ChartValue = toolLife.DisplayLifePercent;
            var type = MonitorForm.GetLifeValueType(toolLife);
            // The colour uses the life percent for Percent types and the remaining value
            // otherwise, with the thresholds for that type taken from the config.
            cell.ChartColor = MonitorForm.LifeToColor(type.Equals(LifeValueType.Percent) ? toolLife.DisplayLifePercent : toolLife.DisplayRemToolLifeValue, type, toolLife.DisplayChangeType, 
                Config.GraphThresholds[type]);

            cell.Tag = toolLife;
            cell.IsMultiLineText = true;

            //ハイライトしたり
            var mc = GetMcInfo(toolLife);
            // A cell is highlighted when any loaded reset request matches its machine, path
            // number and tool number.
            if (ResetInfos.Where(x => x.McId == mc.McId).ToList().FirstOrDefault(x => x.ToolNo == toolLife.ToolNo && x.PathNo == toolLife.PathNo) != null)
            {
                // Highlighted cells get MonitorForm.ResetColor as their text colour.
                cell.Style.SetForeColors(MonitorForm.ResetColor);
            }
        }

        private string GetToolValueStr(ToolLife lifeInfo)
        {
            // Builds two lines, the tool head prefix with the tool number and then the display
            // value, which is why the cell is set to multi-line text.
            return $"{EvlaTix.KMLib.ToolRelated.ToolBase.ToolHeadStrOf(lifeInfo.ToolIsH)}{lifeInfo.ToolNo}\n" +
                    $"{MonitorForm.GetDisplayValue(lifeInfo, false,false, true)}";
        }

        /// <summary>
        /// クラス名とリソース番号を指定して指定したキーの文字列を返す
        /// </summary>
        /// <param name="no"></param>
        /// <returns></returns>
        private static string ResStr(int no)
        {
            // Strings are looked up by this class's name and the given number.
            return ViewerPlugin.ResStr.Get(nameof(ToolLifeValueEditSeq), no);
        }
    }
}
