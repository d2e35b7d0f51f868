/*
 * Runs a spare-parts management screen. ShowForm loads the valid machines and full-access machine
 * IDs, restores the saved machine selection and opens the form. Assigning SelectedMcs rebuilds the
 * search keys, and Search uses those keys to fill SearchedInfos, a cache keyed by parts-info Id.
 * TableRows projects that cache for display, and the store/retrieve, delete and edit/view
 * operations each look their target up in it first. Successful service calls write the latest data
 * back into the cache. Closing the form writes the last searched machine IDs back to the plugin
 * configuration.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Drawing;
using System.Windows.Forms;
using System.IO;

using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using EvlaTix.ViewerPluginBase;
using EvlaTix.KMV.DataSources;
using EvlaTix.ManageSpareParts.Properties;
using EvlaTix.ManageSpareParts.Forms;
using GalleVio;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.AzureDb;
using GalleVio.ServiceArgses;
using MessageBoxResult = Ralvero.Common.UI.MsgBoxButtons;

namespace EvlaTix.ManageSpareParts
{
    public class ManageSparePartsSeq
    {
        #region Form

        ManageSparePartsForm Form { get; }
        /// <summary>
        /// Inverted resource icons shown in table rows where storing or retrieving is allowed.
        /// </summary>
        Image StoringImg { get; } = Properties.Resources.Storing.Invert();
        Image RetrievingImg { get; } = Properties.Resources.Retrieving.Invert();
        /// <summary>
        /// A blank 16x16 bitmap shown in place of an action icon when that action is not allowed
        /// for a row.
        /// </summary>
        Image DisableImg { get; } = new Bitmap(16, 16);

        #endregion

        #region 設定値

        public Config Config { get; } = new Config();

        #endregion

        #region 一時データ

        // 操作に見えさせてもいいマシン情報
        public List<MachineInfo> Mcs { get; private set; } = new List<MachineInfo>();

        // フルアクセス権限のあるマシンID
        public List<string> FullAccessMcIds { get; private set; } = new List<string>();

        // 選択マシン情報
        List<MachineInfo> _SelectedMcs { get; set; } = new List<MachineInfo>();
        /// <summary>
        /// The setter is the only place SearchKeys is recomputed, so assigning SelectedMcs is how
        /// the search scope changes; Distinct drops keys that compare equal.
        /// </summary>
        public List<MachineInfo> SelectedMcs
        {
            get => _SelectedMcs;
            private set
            {
                _SelectedMcs = value;
                SearchKeys = _SelectedMcs.Select(CreateKey).Distinct().
                    ToList();
            }
        }

        // 検索キー
        public List<ExpectablePartsKey> SearchKeys { get; private set; } = new List<ExpectablePartsKey>();

        // 抽出済みのインスタンスのID
        public List<string> SearchedMcIds { get; private set; } = new List<string>();

        // 抽出済みデータ
        public Dictionary<string, ExpendablePartsInfo> SearchedInfos { get; private set; } =
            new Dictionary<string, ExpendablePartsInfo>();

        // 選択カンパニー数
        public int SelectedCompanyCount => SearchKeys.Select(x => x.CountryCompanyFactory).Distinct().Count();

        // 選択マシンのうち自社
        public List<MachineInfo> SelectedMyMcs => SelectedMcs.Where(x => x.IsMyCompany).ToList();

        // 選択マシンから
        public List<string> SelectedMyFactories =>
            SelectedMyMcs.Where(x => x.Country == MyCountry && x.Company == MyCompany).Select(x => x.Factory).Distinct().
            OrderBy().ToList();

        // 列の表示
        public Dictionary<string, bool> ClmVisibles => Config.ClmVisibles;

        #endregion

        #region 共通設定値

        /// <summary>
        /// Upper-cased so it lines up with CreateKey, which also upper-cases the key's user ID.
        /// </summary>
        public string MyUserId => Program.Viewer.Service.UserLocationInfo.OperationUser.ToUpper();
        public string MyCountry => Program.Viewer.Service.UserLocationInfo.CountryName;
        public string MyCompany => Program.Viewer.Service.UserLocationInfo.CompanyName;

        #endregion

        #region Constructor

        public ManageSparePartsSeq()
        {
            Form = new ManageSparePartsForm(this);
        }

        #endregion

        public void ShowForm()
        {
            // Works on a local copy of the plugin configuration; the changes are copied back only
            // when the form closes.
            Config.CopyFrom(ViewerPlugin.Config);
            (Mcs, FullAccessMcIds) = Program.Viewer.DbManager.GetAllMcInfosAndFullAccessMcIds(true, false);
            Mcs = Mcs.Where(x => x.IsValidMc).ToList();

            // With no saved selection, all of the user's own-company machines are selected.
            // Otherwise only saved IDs that also have full access are kept. For example, saved {A,
            // B} with full access {A} selects only A.
            SelectedMcs = Config.SelectedMcIds.Any().Not() ? Mcs.Where(x => x.IsMyCompany).ToList() :
                Mcs.Where(x => FullAccessMcIds.Contains(x.McId) && Config.SelectedMcIds.Contains(x.McId)).
                ToList();
            // Seeded from the restored selection, so closing the form without searching still
            // saves that selection.
            SearchedMcIds = SelectedMcs.ToList(x => x.McId);

            // Form_FormClosed detaches itself, so a later ShowForm call does not leave two
            // handlers attached.
            Form.FormClosed += Form_FormClosed;
            Program.Viewer.AddChildForm(Form);
        }

        private void Form_FormClosed(object sender, FormClosedEventArgs e)
        {
            Form.FormClosed -= Form_FormClosed;
            // The searched IDs are saved rather than SelectedMcs, so a selection that was never
            // searched is not kept.
            Config.SelectedMcIds = SearchedMcIds;
            ViewerPlugin.Config.CopyFrom(Config);
        }

        #region 関数

        public void SelectMc(IWin32Window owner)
        {
            // With no visible machines there is nothing to pick from, so an exception is raised
            // through Program.ThrowException.
            if (Mcs.Any().Not())
            {
                Program.ThrowException(ResStr(1));
            }

            try
            {
                var selectedMcs =
                    new SelectMcByFactoryForm(Mcs, true).Show(owner, SelectedMcs);

                // An empty result keeps the previous selection and search keys unchanged.
                if (selectedMcs.Count <= 0)
                {
                    return;
                }

                SelectedMcs = selectedMcs;
            }
            catch (Exception ex)
            {
                // Failures from the selection dialog are reported through Program.SetErr and not
                // rethrown.
                Program.SetErr(ex);
            }
        }

        /// <summary>
        /// Returns true from the non-cancelable path in every case. The cancelable path returns
        /// false when cancelled, leaving SearchedMcIds and SearchedInfos as they were.
        /// </summary>
        public bool Search(bool cancelable = false)
        {
            if (cancelable.Not())
            {
                Skin.Progress(ResStr(2), () =>
                {
                    SearchedMcIds = SelectedMcs.ToList(x => x.McId);
                    SearchedInfos = GetSearchedInfos();
                });
                return true;
            }

            // キャンセル可能版
            var done = false;
            // Results go into this local first, so a cancelled run never overwrites the shared
            // state.
            Dictionary<string, ExpendablePartsInfo> searchedInfos = null;
            Skin.ForcedCancelableProgress(ResStr(2), args =>
            {
                searchedInfos = GetSearchedInfos();
                // Cancellation is checked only after GetSearchedInfos returns, so a cancel throws
                // away data that was already fetched.
                if (args.CancellationPending)
                {
                    return;
                }

                done = true;
            });

            if (done.Not())
            {
                return false;
            }

            SearchedMcIds = SelectedMcs.ToList(x => x.McId);
            SearchedInfos = searchedInfos;
            return true;

            // 検索キーで部品情報を取得
            Dictionary<string, ExpendablePartsInfo> GetSearchedInfos()
            {
                // Takes a copy of SearchKeys, so the condition is not tied to the live key list.
                var condition = new ExpendablePartsInfoSearchCondition()
                {
                    Keys = SearchKeys.ToList()
                };
                // ToDictionary throws if the service returns two entries with the same Id.
                return Program.Viewer.Service.SearchDwhExpendablePartsInfos(condition).
                    ToDictionary(x => x.Id, x => x);
            }
        }

        #region UI変換

        // 自身の部品情報
        bool IsMyparts(ExpendablePartsInfo partsInfo) => partsInfo.IsSameUser(MyUserId);

        // 表示対象データ
        public SortableBindingList<ExpendablePartsInfoTableColumns> TableRows
        {
            // Builds a new list of clones on every read, so edits to the rows never reach
            // SearchedInfos.
            get
            {
                return new SortableBindingList<ExpendablePartsInfoTableColumns>(
                    SearchedInfos.Values.ToList(info =>
                    {
                        var res = info.Clone<ExpendablePartsInfoTableColumns>();
                        // Maps the selected machines by McId for GetTargetMcs; this mapping is
                        // rebuilt for each row.
                        var mcDict = SelectedMcs.ToDictionary(mc => mc.McId, mc => (MachineInfoKey)mc);
                        res.TargetMcNames =
                            info.GetTargetMcs(mcDict).Select(x => x.Name).JoinStr(",");

                        // Uses the same rules as DoStoringOrRetrieving: storing is shown only for
                        // the user's own parts that are not at full stock.
                        res.StoringImg = IsMyparts(info).Not() || info.IsFullStock ? DisableImg : StoringImg;

                        // Retrieving is shown only for the user's own parts that are not at empty
                        // stock.
                        res.RetrievingImg = IsMyparts(info).Not() || info.IsEmptyStock ? DisableImg : RetrievingImg;
                        return res;
                    }));
            }
        }

        #endregion

        #region 検索キー生成

        /// <summary>
        /// Builds one key per machine from its location and editing user; the user ID is
        /// upper-cased so it compares the same way as MyUserId.
        /// </summary>
        public static ExpectablePartsKey CreateKey(MachineInfo mcInfo)
        {
            return new ExpectablePartsKey()
            {
                Country = mcInfo.Country,
                Company = mcInfo.Company,
                Factory = mcInfo.Factory,
                // n時点の所有オペレータID
                UserId = mcInfo.EditUser.ToUpper()
            };
        }

        #endregion

        #region 入出庫

        /// <summary>
        /// 指定部品の出庫・入庫を行う
        /// </summary>
        /// <param name="infoId"></param>
        /// <param name="isStoring">true: 入庫 false: 出庫</param>
        /// <returns></returns>
        public bool DoStoringOrRetrieving(string infoId, bool isStoring)
        {
            // 対象
            if (SearchedInfos.TryGetValue(infoId, out ExpendablePartsInfo info).Not())
            {
                // An Id that is not in the cache, for example after a new search, is ignored.
                return false;
            }

            // 自身以外は対象外
            // 満タン指定は除外
            // 在庫なしは除外
            if (IsMyparts(info).Not() || (isStoring && info.IsFullStock) || (isStoring.Not() && info.IsEmptyStock))
            {
                // Mirrors the icon rules in TableRows, so clicking a disabled icon does nothing.
                return false;
            }

            var form = new StoringOrRetrievingForm();
            form.Init(info, isStoring);
            form.ShowDialogAndDispose();
            // A cancelled dialog or a count of zero skips the service call.
            if (form.DialogResult.IsNotOk() || form.Count == 0)
            {
                return false;
            }

            var res = new StoreOrRetrieveExpendablePartsResult();
            // ok is false when the service call throws, which leaves res as a freshly constructed
            // result.
            var ok = Skin.Progress($"{(isStoring ? ResStr(3) : ResStr(31))}", () => Skin.ExceptionResult(() =>
            {
                res = Program.Viewer.Service.StoreOrRetrieveExpendableParts(
                    new StoreOrRetrieveExpendablePartsArgs()
                    {
                        ExpendableId = infoId,
                        Count = form.Count,
                        IsStoring = isStoring
                    });
            }));
            if (ok && res.Err == StoreOrRetrieveExpendablePartsErr.None)
            {
                // Replaces the cached entry with the server's current state, so the stock shown
                // matches the server.
                SearchedInfos[infoId] = res.LatestInfo;
                return true;
            }

            var (storingWord, retrievingWord) =
                isStoring ? (ResStr(4), ResStr(5)) : (ResStr(6), ResStr(7));
            // Only LackAppend returns true. It also refreshes the cache, because the message
            // reports the server's current stock next to the requested count, and the caller
            // should redraw. Every other error returns false.
            var (flg, msg) = res.Err switch
            {
                StoreOrRetrieveExpendablePartsErr.Versus =>
                    (false, ResStr(8)),
                StoreOrRetrieveExpendablePartsErr.Improper =>
                    (false, ResStr(9)),
                StoreOrRetrieveExpendablePartsErr.LackAppend =>
                    (true, string.Format(ResStr(10), res.LatestInfo.Stock, retrievingWord,
                    form.Count, storingWord)),
                _ =>
                    (false, ResStr(11)),
            };
            // Shown asynchronously, so the cache update and the return below do not wait for the
            // user.
            Program.ShowErrMsgBoxAsync(msg);
            if (flg)
            {
                SearchedInfos[infoId] = res.LatestInfo;
            }
            return flg;
        }

        #endregion

        // 表示項目の変更
        public bool SelectVisibleColumn(IWin32Window owner, List<string> visibleClms)
        {
            // Forces the columns passed in to be marked visible before the dialog opens.
            visibleClms.ForEach(x => ClmVisibles[x] = true);
            // The dialog lists only columns that are neither IsU nor IsHide.
            var frmHideClms = ExpendablePartsInfoTableColumns.GetInfos().Where(x => x.IsU.Not() && x.IsHide.Not()).
                ToList(x => x.Info);

            return CommonColumnVisibleSelectForm.SelectAndReflectSettingsWithOk(owner, frmHideClms, ClmVisibles);
        }

        public bool Delete(string selectedInfoId)
        {
            // 対象
            if (SearchedInfos.TryGetValue(selectedInfoId, out ExpendablePartsInfo info).Not())
            {
                return false;
            }

            // 自身以外の編集は不可
            if (IsMyparts(info).Not())
            {
                // Deleting another user's parts info is refused with a message.
                Program.ShowErrMsgBox(ResStr(12), MsgBoxButtons.OK);
                return false;
            }

            var res = new DeleteExpendablePartsInfoResult();
            bool ok = Skin.Progress(ResStr(13), () => Skin.ExceptionResult(() =>
            {
                res = Program.Viewer.Service.DeleteExpendablePartsInfo(
                    new DeleteExpendablePartsInfoArgs() { ExpendableId = selectedInfoId });
            }));
            // SuspensionDataDeleted also counts as success, so the row is removed from the cache
            // in that case too.
            if (ok &&
                (
                res.Err == DeleteExpendablePartsInfoErr.None ||
                res.Err == DeleteExpendablePartsInfoErr.SuspensionDataDeleted))
            {
                SearchedInfos.Remove(selectedInfoId);
                return true;
            }

            // Improper gets its own message; every other failure, including an exception, gets the
            // general one.
            Program.ShowErrMsgBox(res.Err == DeleteExpendablePartsInfoErr.Improper ? ResStr(14) : ResStr(15),
                MsgBoxButtons.OK);
            return false;
        }

        public bool EditOrView(string selectedInfoId)
        {
            // 対象
            if (SearchedInfos.TryGetValue(selectedInfoId, out ExpendablePartsInfo info).Not())
            {
                // An Id that is not in the cache opens nothing and returns false.
                return false;
            }

            // 自身の部品情報でない場合は閲覧扱い
            var form = new ExpendablePartsInfoVariableForm(this);
            (ExpendablePartsInfoVariableFormMode mode,
                List<MachineInfo> mcInfos, List<string> factories) =
                IsMyparts(info) ? (ExpendablePartsInfoVariableFormMode.Edit,
                SelectedMyMcs, SelectedMyFactories) :
                (ExpendablePartsInfoVariableFormMode.View,
                SelectedMcs.Where(x => info.IsSameUser(x.EditUser)).ToList(), null);

            // Own parts open in Edit mode with the user's own machines and factories. Other parts
            // open in View mode with only the selected machines whose editing user matches the
            // info, and no factory list.
            form.Init(mode, info, mcInfos, factories);
            // Returns true only when the dialog closes with OK.
            return form.ShowDialogAndDispose(Form).IsOk();
        }

        public bool AddParts()
        {
            // Adding needs at least one own factory among the selected machines; otherwise an
            // exception is raised.
            if (SelectedMyFactories.Any().Not())
            {
                Program.ThrowException(ResStr(16));
            }

            var form = new ExpendablePartsInfoVariableForm(this);
            // The new info is prefilled with the current user, location, default currency and the
            // viewer's configured mail address.
            form.Init(ExpendablePartsInfoVariableFormMode.Add,
                new ExpendablePartsInfo()
                {
                    UserId = MyUserId,
                    CurrencySymbol = ExpendablePartsInfo.DefaultCurrencySymbol,
                    Country = MyCountry,
                    Company = MyCompany,
                    WarehouseManagerMailAddress = Program.Viewer.Config.UserMailAddress
                },
                SelectedMyMcs, SelectedMyFactories);
            return form.ShowDialogAndDispose(Form).IsOk();
        }

        public bool AddOrEdit(ExpendablePartsInfo info, FileInfo specPdfFile)
        {
            // Only the current user's parts can be saved; anything else returns false without a
            // message.
            if (IsMyparts(info).Not())
            {
                return false;
            }

            // 機番情報補正
            info.ComplementaryMcIds = SelectedMyMcs.Where(x =>
                x.Country == info.Country && x.Company == info.Company && x.Factory == info.Factory).
                OrderByDescending(x => x.GetOperationWriteUtcDate()).Select(x => x.McId).Take(5).ToList();

            // 仕様書PDFの存在確認
            if (string.IsNullOrWhiteSpace(info.SpecPdfFileId) &&
                string.IsNullOrWhiteSpace(info.SpecPdfFileName).Not() &&
                specPdfFile != null)
            {
                specPdfFile.Refresh();
                if (specPdfFile.Exists.Not())
                {
                    info.SpecPdfFileId = info.SpecPdfFileName = "";
                    Program.ShowErrMsgBox(ResStr(17), MsgBoxButtons.OK);
                    return false;
                }
            }

            // 編集対象の場合、編集可能か先方に問い合わせ
            var willEdit = SearchedInfos.ContainsKey(info.Id);
            if (willEdit)
            {
                // If done is false, the save stops and returns other, which is true only when the
                // cache was replaced with the server's newer data.
                var (done, other) = CheckEditedDate(info);
                if (done.Not())
                {
                    return other;
                }
            }

            // 保存処理
            var updateRes = new UpdateExpendablePartsInfoResult();
            var ok = Skin.Progress(ResStr(18), () => Skin.ExceptionResult(() =>
            {
                updateRes = Program.Viewer.Service.UpdateExpendablePartsInfo(
                    new UpdateExpendablePartsInfoArgs()
                    {
                        IsNewInfo = willEdit.Not(),
                        Info = info,
                        SpecPdfFileBytes = specPdfFile?.ReadAllBytes() ?? new byte[] { }
                    });
            }));
            if (ok && updateRes.IsOk)
            {
                // On success the cache holds the server's copy, including any values the server
                // filled in.
                SearchedInfos[info.Id] = updateRes.LatestInfo;
                return true;
            }

            // A failed or thrown call with any error other than the two listed shows the general
            // save-failure message.
            var msg = updateRes.Err switch
            {
                UpdateExpendablePartsInfoErr.IndeterminateEditInfo =>
                    ResStr(19),
                UpdateExpendablePartsInfoErr.NoSpecPdfFileFound =>
                    ResStr(20),
                _ =>
                    ResStr(21),
            };
            Program.ShowErrMsgBox(msg, MsgBoxButtons.OK);
            return false;
        }

        (bool IsContinue, bool IsOther) CheckEditedDate(ExpendablePartsInfo info)
        {
            // Returns (true, false) to go on saving, (false, false) to stop after an error, and
            // (false, true) to stop after the cache was replaced with the server's newer data.
            var checkRes = new CheckExpendablePartsInfoEditedDateResult();
            if (Skin.Progress(ResStr(22), () => Skin.ExceptionResult(() =>
            {
                checkRes = Program.Viewer.Service.CheckExpendablePartsInfoEditedDate(
                    new CheckExpendablePartsInfoEditedDateArgs()
                    {
                        ExpendableId = info.Id,
                        CurrentLastEditedDate = info.LastEditedDate
                    });
            })) && checkRes.IsOk)
            {
                return (true, false);
            }

            // Any failure other than a changed edit date, including an exception, shows a message
            // and stops the save.
            if (checkRes.Err != CheckExpendablePartsInfoEditedDateErr.LastEditedDateDiff)
            {
                Program.ShowErrMsgBox(checkRes.Err switch
                {
                    CheckExpendablePartsInfoEditedDateErr.ExpendableDataNotFound =>
                        ResStr(23),
                    CheckExpendablePartsInfoEditedDateErr.IndeterminateEditInfo =>
                        ResStr(24),
                    _ =>
                        ResStr(25)
                }, MsgBoxButtons.OK);
                return (false, false);
            }

            var msg = new List<string>()
                    {
                        ResStr(26),
                        ResStr(27),
                        "",
                        ResStr(28),
                        ResStr(29)
                    }.JoinStr("\n");
            // Cancel returns (true, false), so the caller goes on and saves the local edit anyway.
            if (MsgBox.Show(msg, ResStr(30), MsgBoxButtons.OKCancel) == MessageBoxResult.Cancel)
            {
                return (true, false);
            }

            // OK adopts the server's latest info into the cache instead of saving.
            SearchedInfos[info.Id] = checkRes.LatestInfo;
            return (false, true);
        }

        #endregion

        #region 日本語化

        /// <summary>
        /// Looks up a localized string by this class's name and a message number.
        /// </summary>
        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(ManageSparePartsSeq), no);

        #endregion
    }
}
