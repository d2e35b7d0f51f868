/*
 * Drives the program change history form. It keeps the machines that support programs, the form's
 * settings and the latest search results, and carries out the actions the form triggers. Show
 * creates the sequence, loads the shared plugin settings and fills in default column visibility
 * before attaching the sequence to the form; ConfigSave copies the settings back. SearchHistory
 * sends the condition to the service, decodes each returned file into McPrgChangeData keyed by
 * record id, and stores the records sorted by start date. The row menu either opens the cut result
 * view or hands off to ExcelSeq, which uses GetCutResult and MakeBeforeAfterPrgInfos to rebuild
 * the before and after program code.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.Work;
using EvlaTix.KMV.DataSources;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.ServiceArgses;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib.McPrgChangeFuncs;
using OfficeOpenXml;
using Action = System.Action;

namespace EvlaTix.McProgramHistoryPlugin
{
    /// <summary>
    /// <see cref="McProgramHistoryForm"/>のシーケンスクラス。
    /// </summary>
    internal class MainSeq
    {
        #region プロパティー

        /// <summary>
        /// 設備情報リストを取得または設定する。
        /// </summary>
        internal List<MachineInfo> Mcs { get; set; }

        /// <summary>
        /// 設定情報を取得する。
        /// </summary>
        internal SearchCondition Condition => Config.Condition;

        /// <summary>
        /// 検索対象設備情報を取得する。
        /// </summary>
        /// <returns>検索対象設備情報。</returns>
        internal List<MachineInfo> GetSelectedMcInfo()
        {
            // A null or empty id list gives an empty list. Otherwise the machines are returned in
            // Mcs order, and ids that match no machine are ignored.
            if (Condition.TargetMcIds.IsNullOrEmpty())
            {
                return new List<MachineInfo>(); // 何も選択していない時
            }

            return Mcs.Where(x => Condition.TargetMcIds.Contains(x.McId)).ToList(); // 選択した項目情報を抽出
        }

        /// <summary>
        /// <see cref="McProgramHistoryForm"/>の表示設定。
        /// </summary>
        internal Config Config { get; set; } = new Config();

        /// <summary>
        /// 工程プログラム変更情報を取得または設定する。
        /// </summary>
        public List<NcProgramChangeInfo> SearchResult { get; set; } = new List<NcProgramChangeInfo>();

        /// <summary>
        /// 編集情報リストを取得または設定する。
        /// </summary>
        public Dictionary<string, McPrgChangeData> McPrgChangeDataList { get; set; } = new Dictionary<string, McPrgChangeData>();

        #endregion

        #region コンストラクター

        /// <summary>
        /// コンストラクター。
        /// </summary>
        public MainSeq()
        {
            // 工程管理対応設備のみを検索対象とする
            Mcs = Program.Viewer.MachineInfos.Where(x => x.MajorType.ProgramSupport()).ToList();
        }

        #endregion

        #region フォーム表示

        /// <summary>
        /// <see cref="McProgramHistoryForm"/>を表示する。
        /// </summary>
        public static void Show()
        {
            // When ActivateMdiChild reports an existing history form, nothing new is created.
            if (Program.Viewer.IMainForm.ActivateMdiChild<McProgramHistoryForm>())
            {
                return;
            }
            var form = new McProgramHistoryForm();
            var seq = new MainSeq();
            // Settings are loaded before column visibility is refreshed, so defaults are added
            // only for columns the loaded settings do not already list.
            seq.LoadDefaultCondition();
            seq.RefreshClmVisible();
            form.Seq = seq;
            Program.Viewer.AddChildForm(form);
        }

        private void RefreshClmVisible()
        {
            // Each display column of McPrgChangeColumn gets an entry if it has none: visible
            // unless it is a detail column. Entries already present, such as saved choices, are
            // kept. A null Service passes a null length unit.
            foreach (var clm in GridDisplayInfo.GetDisplayColumns(typeof(McPrgChangeColumn), Program.Viewer.Service?.AccountLengthUnit))
            {
                if (!Config.DataClmVisible.ContainsKey(clm.DisplayProperty))
                {
                    Config.DataClmVisible[clm.DisplayProperty] = !clm.IsDetail;
                }
            }
        }

        /// <summary>
        /// DataGridViewオブジェクトの表示設定を共有クライアントの<see cref="ViewerPlugin.Config"/>オブジェクトに記録する。
        /// </summary>
        public void ConfigSave()
        {
            // Copies this form's settings into the shared plugin config, the same object
            // LoadDefaultCondition reads from.
            ViewerPlugin.Config.CopyFrom(Config);
        }

        private void LoadDefaultCondition()
        {
            // DefaultConditionを読み込み、設備リストにないMcIdを除去
            var condition = ViewerPlugin.Config.Condition;
            // Machine ids in the shared condition that are not in Mcs are dropped; for example,
            // ids [A, B] with only A in Mcs leave [A]. The loop walks a copy, so removing from the
            // list does not break the enumeration. The removal edits the shared condition's own
            // list.
            if (!condition.TargetMcIds.IsNullOrEmpty())
            {
                var targetMcIds = condition.TargetMcIds;
                foreach (var mcId in targetMcIds.ToList())
                {
                    if (!Mcs.Any(x => x.McId.Equals(mcId)))
                    {
                        targetMcIds.Remove(mcId);
                    }
                }
            }

            Config.CopyFrom(ViewerPlugin.Config);
        }

        /// <summary>
        /// サーバに履歴情報を要求して結果を現在のフォームに反映する。
        /// </summary>
        public void SearchHistory()
        {
            // The search request takes the dates, the machine ids and each filter flag with its
            // selected values straight from Condition.
            var arg = new SearchDwhMcPrgChangeArgs
            {
                McIds = Condition.TargetMcIds,
                SearchFromDate = Condition.StartDate,
                SearchToDate = Condition.EndDate,
                WorkPartsNoFilterEnabled = Condition.WorkPartsNoFilterEnabled,
                SelectedWorkPartsNoList = Condition.SelectedWorkPartsNoList,
                WorkPartsNameFilterEnabled = Condition.WorkPartsNameFilterEnabled,
                SelectedWorkPartsNameList = Condition.SelectedWorkPartsNameList,
                ProcessNameFilterEnabled = Condition.ProcessNameFilterEnabled,
                SelectedProcessNameList = Condition.SelectedProcessNameList,
                MainProgramFilterEnabled = Condition.MainProgramFilterEnabled,
                SelectedMainProgramList = Condition.SelectedMainProgramList
            };
            var result = Program.Viewer.Service.SearchDwhMcPrgChangeHistory(arg);
            // Decoding happens before SearchResult is replaced, so a failure goes to
            // Program.ThrowException before the previous results are touched.
            if (!CreatePrgChangeDataList(result))
            {
                Program.ThrowException();
            }
            SearchResult = result.SearchData.OrderBy(true, x => x.ProcessStartDate).ToList();
        }

        private bool CreatePrgChangeDataList(SearchDwhMcPrgChangeResult result)
        {
            var fileDataList = result.FileDataList;
            return Skin.Log(this.Method(nameof(CreatePrgChangeDataList)), $"Count={fileDataList.Count}", log =>
            {
                try
                {
                    // Entries are collected in a local dictionary and assigned only after every
                    // file decodes, so an exception keeps the old McPrgChangeDataList. A repeated
                    // id keeps the later entry.
                    var work = new Dictionary<string, McPrgChangeData>();
                    var num = 0;
                    foreach (var (id, data) in fileDataList)
                    {
                        var info = new McPrgChangeData();
                        info.FromConfigBytes(data);
                        info.ValidateDisplayData();
                        ConvertJob(id, info, result);
                        work[id] = info;

                        ++num;
                        log.AddLog($"CreateInfoEnd {num}/{fileDataList.Count}");
                    }
                    McPrgChangeDataList = work;
                    return true;
                }
                catch (Exception ex)
                {
                    // The error is recorded and false is returned, which makes SearchHistory call
                    // Program.ThrowException.
                    Program.SetErr(ex);
                    return false;
                }
            });
        }

        /// <summary>
        /// プログラム編集情報に対して工程変換ジョブを実行する。
        /// </summary>
        private void ConvertJob(string id, McPrgChangeData config, SearchDwhMcPrgChangeResult result)
        {
            // A record with no matching search entry, or whose machine is not in Mcs, is left
            // unconverted.
            var info = result.SearchData.FirstOrDefault(x => x.Id == id);
            if (info == null)
            {
                return;
            }
            var mc = Mcs.FirstOrDefault(x => x.McId == info.McId);
            if (mc == null)
            {
                return;
            }
            // Conversion runs only for welder group machines, and only when the resource language
            // is not "JP".
            if (!mc.MajorType.IsWelderGroup())
            {
                return;
            }
            if (ResString.Language == "JP")
            {
                return;
            }
            JobConversion.Exec(config);
        }

        #endregion

        /// <summary>
        /// 書出選択メニューの表示。
        /// </summary>
        /// <param name="owner">親フォーム。</param>
        /// <param name="data">ダブルクリックされたプログラム変更情報。</param>
        public void ShowSelectMenu(Form owner, NcProgramChangeInfo data)
        {
            var items = new List<KmSelectFormItem<Action>>()
            {
                new KmSelectFormItem<Action>(ResStr(1), () => ShowCutResultForm(data), Properties.Resources.ProcessData)
                , new KmSelectFormItem<Action>(ResStr(2), () => ExportBeforeAfterPrgExcel(owner, data), Properties.Resources.Excel)
            };
            var form = new KmSelectForm<Action>
            {
                Size = new Size(500, 500)
            };
            form.SetItems(items);
            // Closing the dialog without OK does nothing. Otherwise the chosen item's action runs,
            // which opens the cut result view or starts the Excel export.
            if (form.ShowDialogAndDispose(owner).IsNotOk())
            {
                return;
            }
            form.SelectedValue?.Invoke();
        }

        /// <summary>
        /// ダブルクリックされたプログラム変更情報を切削結果形式で表示する。
        /// </summary>
        /// <param name="data">ダブルクリックされた編集情報。</param>
        private void ShowCutResultForm(NcProgramChangeInfo data)
        {
            var mc = Mcs.FirstOrDefault(x => x.McId == data.McId);
            if (mc == default)
            {
                return;
            }

            // Opens the cut result view for the machine at the record's process start time. An
            // unknown machine id ends silently.
            Program.Viewer.ShowCutResultForm(mc, data.ProcessStartDate.DateTime, -1);
        }

        /// <summary>
        /// ダブルクリックされたプログラム変更情報の変更前と変更後に記述されたプログラムを個別のエクセルブックに書き込む。
        /// </summary>
        /// <param name="owner">親フォーム。</param>
        /// <param name="data">ダブルクリックされたプログラム変更情報。</param>
        private void ExportBeforeAfterPrgExcel(Form owner, NcProgramChangeInfo data)
        {
            new ExcelSeq(this).ExportBeforeAfterPrgExcel(owner, data);
        }

        /// <summary>
        /// 指定した加工結果のファイルから実績を取得する。
        /// </summary>
        /// <param name="mc">対象設備。</param>
        /// <param name="processStartTime">対象の基準開始時間。</param>
        public static CutResult GetCutResult(MachineInfo mc, DateTime processStartTime)
        {
            // The reader is disposed when the method ends, including when ReadAll fails and an
            // error with a resource message is raised.
            using (var reader = new CutResultFileReader(processStartTime))
            {
                var result = new CutResult(mc);
                if (!reader.ReadAll(result, mc.McId, false))
                {
                    Program.ThrowException(ResStr(3));
                }
                result.CheckPrgNonShare(); // プログラム記述の記録があるかを解析
                return result;
            }
        }

        /// <summary>
        /// プログラム変更情報の変更前情報リストを取得する。
        /// </summary>
        /// <param name="prgChangeData">変更情報リスト。</param>
        /// <param name="cutResult">加工結果クラス。</param>
        /// <returns>変更前情報と変更後情報を含むデータのリスト。</returns>
        public static List<BeforeAfterPrgInfo> MakeBeforeAfterPrgInfos(McPrgChangeData prgChangeData, CutResult cutResult)
        {
            return prgChangeData.Infos
                .Distinct(x => x.Name).AsEnumerable().Reverse() // 加工結果の加工順で格納するため逆順に取り出し
                .ToList(x =>
                {
                    // The after code is taken from the cut result's code table by PathNo and
                    // program name and then copied with ToList. Rebuilding the before code
                    // therefore never alters the cut result's lists.
                    var afterCodes = cutResult.PrgCodes[prgChangeData.PathNo][x.Name].ToList();
                    var beforeCodes = RevertToBeforeCodes(afterCodes, x);
                    return new BeforeAfterPrgInfo(x.Name, x, beforeCodes, afterCodes);
                });
        }

        /// <summary>
        /// 変更後プログラム記述から変更前のプログラム記述のリストを作成する。
        /// </summary>
        /// <param name="afterCodes">変更後プログラム記述のリスト。</param>
        /// <param name="changeInfo">プログラム変更情報。</param>
        /// <returns>変更前プログラム記述のリスト</returns>
        private static List<string> RevertToBeforeCodes(List<string> afterCodes, McPrgChangeDataChild changeInfo)
        {
            // Works on a copy, leaving afterCodes untouched. Example: after code [A, B, X, C, Y]
            // with added rows 2 and 4 loses Y, then X, giving [A, B, C]. A deleted row "D" at
            // RowNo 1 is then inserted, giving [A, D, B, C].
            var beforeCodes = afterCodes.ToList();
            // 変換後で追加された行を変換前プログラムから除去
            // 行を後から削除しないと行番号がずれて意図しない箇所を削除してしまうので、ListをReverseして後から処理
            changeInfo.AftAddRows.AsEnumerable().Reverse().ToList().ForEach(x => { beforeCodes.RemoveAt(x.RowNo); });

            // 変換前で削除された行を変換前プログラムに挿入
            changeInfo.BefDeleteRows.ForEach(x => { beforeCodes.Insert(x.RowNo, x.Row); });
            return beforeCodes;
        }

        #region その他メソッド

        /// <summary>
        /// リソース文字列の取得。
        /// </summary>
        /// <param name="no">リソース番号。</param>
        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get(nameof(MainSeq), no);
        }

        #endregion
    }
}
