/*
 * Steers one session that either takes a new measurement or shows a stored result. Init decides
 * the mode: it clears the targets for a new measurement, or it loads the machine, tool and record
 * for a stored id. GetFirstPage then opens either the result page or the tool selection page, and
 * GetNextPage chains ToolSelectPage, DeviceSettingPage, MeasPage and ResultCtrl. Pages share
 * TargetMc, TargetTool, IsResultShow and ResultData through the MeasSeq passed to them, so Init
 * must run before GetFirstPage. MeasCancel, EndMeas and ToLimitLine each stop DataLoggingSeq
 * before handing control back to MainSeq.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.ViewerPluginBase;
using EvlaTix.VibrationStabilityLimitLine.MeasFuncs;
using GalleVio;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;
using System;
using System.Linq;
using System.Text;

namespace EvlaTix.VibrationStabilityLimitLine.Seq
{
    public class MeasSeq
    {
        public MainSeq MainSeq { get; set; }

        internal SensorConfig SensorConfig { get; set; } = new SensorConfig();

        internal DataLoggingSeq DataLoggingSeq { get; set; } = new DataLoggingSeq();

        /// <summary>
        ///     初期表示画面の種類.
        /// </summary>
        public Type CurrentFirstStepCtrl { get; protected set; }

        /// <summary>
        ///     測定対象台車.
        /// </summary>
        public MachineInfoKey TargetMc { get; set; }

        /// <summary>
        ///     測定対象ツール.
        /// </summary>
        public Tool TargetTool { get; set; }

        /// <summary>
        ///     結果表示中か?.
        /// </summary>
        public bool IsResultShow { get; set; }

        /// <summary>
        ///     結果データ.
        /// </summary>
        public VibrationAnalysisData ResultData { get; private set; }

        #region 測定中断、終了処理

        /// <summary>
        ///     測定中断処理
        /// </summary>
        public void MeasCancel()
        {
            // Any answer other than OK returns at once, leaving logging running and the session
            // unchanged.
            if (MsgBox.Show(ResStr(1), ResStr(2), MsgBoxButtons.OkCancel).IsNotOk())
            {
                return;
            }

            // Logging is stopped before MainSeq is told to cancel.
            DataLoggingSeq.Term();
            MainSeq.MeasCancel();
        }

        public void Init(StateChangeEventArgs args)
        {
            if (args.IsNewMeas)
            {
                // A new measurement clears the previous target and result, so GetInfoMdText
                // returns empty until a tool is chosen.
                TargetMc = null;
                TargetTool = null;
                IsResultShow = false;
                ResultData = null;
                return;
            }

            Skin.Progress(ResStr(3), () => DataSetFromDataId(args.MeasDataId));
            // IsResultShow is set only after loading returns, and GetFirstPage relies on it to
            // open ResultCtrl.
            IsResultShow = true;
        }

        private void DataSetFromDataId(string dbId)
        {
            // Resolves the stored record in three steps: the record by id in MainSeq.SearchResult,
            // its machine in MainSeq.Mcs, and the machine's tool whose number matches the record's
            // ToolNo.
            var result = MainSeq.SearchResult.FirstOrDefault(x => x.Id == dbId);
            TargetMc = MainSeq.Mcs.FirstOrDefault(x => x.McId == result.McId);
            // When reading the machine's tools fails, Program.ThrowException is called instead of
            // going on.
            if (Program.Viewer.DbManager.ReadTools(TargetMc.McId, out var tools).Not())
            {
                Program.ThrowException();
            }

            // First throws when no tool of the machine carries the stored tool number.
            TargetTool = tools.First.Items.First(x => x.Value.ToolNoStr == result.ToolNo).Value;
            ResultData = result;
        }

        internal void Term()
        {
            DataLoggingSeq.Term();
        }
        #endregion 測定中断、終了処理

        #region 遷移画面作成

        /// <summary>
        ///     MeasSeq,ResultSeqで最初に表示する画面を返す。
        /// </summary>
        /// <returns></returns>
        public KmNavigationPage GetFirstPage()
        {
            if (IsResultShow)
            {
                var page = new ResultCtrl(this);
                // Records which page type opened the session.
                CurrentFirstStepCtrl = page.GetType();
                return page;
            }
            else
            {
                var page = new ToolSelectPage(this);
                CurrentFirstStepCtrl = page.GetType();
                return page;
            }
        }

        /// <summary>
        ///     ToolSelectPageに設定表示。
        /// </summary>
        /// <returns></returns>
        public string GetInfoMdText()
        {
            // Returns an empty string until both machine and tool are set.
            if (TargetMc == null || TargetTool == null)
            {
                return "";
            }

            // Builds HTML fragments: a heading with the machine lines, a rule, then the tool
            // number and name in a list.
            var sb = new StringBuilder();
            sb.AppendLine(ResStr(4));
            sb.AppendLine("<ul>");
            sb.Append($"{TargetMc.McStr("<br/>")}");
            sb.AppendLine("</ul>");
            sb.AppendLine("<hr/>");
            sb.AppendLine(ResStr(5));
            sb.AppendLine("<ul>");
            sb.AppendLine(ResStr(6).FormatStr(TargetTool.ToolNoStr));
            sb.AppendLine(ResStr(7).FormatStr(TargetTool.Name));
            sb.AppendLine("</ul>");
            sb.AppendLine("<hr/>");
            return sb.ToString();
        }

        public KmNavigationPage GetNextPage(Type type)
        {
            // Maps the current page type to the following page, so ResultCtrl or any other type
            // returns null.
            switch (type)
            {
                case Type _ when type == typeof(ToolSelectPage):
                    return new DeviceSettingPage(this);

                case Type _ when type == typeof(DeviceSettingPage):
                    return new MeasPage(this);

                case Type _ when type == typeof(MeasPage):
                    return new ResultCtrl(this);

                default:
                    return null;
            }
        }

        public void InitDeviceSetting()
        {
            // Refreshes this session's SensorConfig from MainSeq.Config.SensorConfig each time the
            // device settings are set up.
            SensorConfig.CopyFrom(MainSeq.Config.SensorConfig);
        }

        /// <summary>
        ///     Toolによっては同一データが存在する。
        ///     データが最大Config.MeasDataMaxNumを超えてしまう場合、
        ///     DBに存在しないデータをシステムから削除してしまう可能性がある。
        /// </summary>
        public bool CheckMeasDataDuplicate()
        {
            // In result view the check is skipped and true is returned.
            if (IsResultShow)
            {
                return true;
            }

            var isDupllex = false;
            // The scan runs over every search result without stopping early, so one matching
            // machine id and tool number is enough to give true.
            MainSeq.SearchResult.ForEach(
                x =>
                {
                    if (x.McId == TargetMc.McId && x.ToolNo == TargetTool.ToolNoStr)
                    {
                        isDupllex = true;
                    }
                });
            return isDupllex;
        }

        #endregion 遷移画面作成

        #region DB保存

        /// <summary>
        ///     測定データをDBに保存する。
        /// </summary>
        public string SaveMeasData(VibrationAnalysisMeasData data)
        {
            // Each call creates a record with a new GUID id and the current local time, taking the
            // tool details from TargetTool.
            var analysisData = new VibrationAnalysisData
            {
                Id = Guid.NewGuid().ToString(),
                McId = TargetMc.McId,
                ToolNo = TargetTool.ToolNoStr,
                ToolName = TargetTool.Name,
                ToolCategory = TargetTool.ToolCategory,
                ToolSubCategory = TargetTool.ToolSubcategory,
                UpdateTime = DateTime.Now,
            };

            analysisData.SetMeasData(data);

            var req = new UpdateVibrationAnalysisDataArgs
            {
                AnalysisData = analysisData,
            };
            Program.Viewer.Service.UpdateVibrationAnalysisData(req);
            // The new id is returned so the caller can refer to the saved record.
            return analysisData.Id;
        }

        #endregion DB保存

        #region 終了

        /// <summary>
        ///     測定終了時の処理
        ///     リストに移動
        /// </summary>
        public void EndMeas()
        {
            Term();
            // Passes true to ShowDataList after a new measurement and false when only a stored
            // result was shown.
            MainSeq.ShowDataList(IsResultShow.Not());
        }

        public void ToLimitLine(string dbID, string mcId, bool fromMeasSeq)
        {
            Term();
            MainSeq.ShowLimitLine(dbID, mcId, fromMeasSeq);
        }

        #endregion 終了

        /// <summary>
        /// Looks up resource text from the "MeasSeq" section by number.
        /// </summary>
        private static string ResStr(int no) => ViewerPlugin.ResStr.Get("MeasSeq", no);
    }
}
