/*
 * Runs the AI learning wizard for abnormal detection. It holds the search conditions, the search
 * result and the learning settings that the wizard pages read and edit, and it creates the
 * learning form on construction. Pages call the Select methods to let the user pick a machine,
 * tool, log number or setting from a dialog. They call RefreshProcessEnds and RefreshResult to
 * query again after the conditions change; both skip the work when nothing relevant changed,
 * unless forced. Learn validates, builds the service arguments and passes the start task to a
 * result sequence, and closing the form stores the conditions and settings in the plugin's gadget
 * config.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.Operation;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.KMLib.Work;
using EvlaTix.KMLL.Configs;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.Ai;
using GalleVio.AutomaticProductionLoads;
using GalleVio.AzureDb;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;

namespace EvlaTix.AbnormalDetectionAiPlugin
{
    // 学習の始まりから開始するケースにおいて、このシーケンスは基本画面にあたる。
    internal class LearningSeq : ICommonLearningSeq
    {
        // 学習画面
        private LearningForm Form { get; }

        /// <summary>
        /// Source of the machine list: the delegate lists Program.Viewer.MachineInfos, and Mcs
        /// reads it through Value before filtering.
        /// </summary>
        private Pre<List<MachineInfo>> PreMcs { get; }

        #region パブリック

        // 個別検索条件
        public SearchConfig SearchConfig { get; } = new SearchConfig();

        // 検索結果
        public SearchResult Result { get; } = new SearchResult();

        // 共通設定
        public LearningConfig Config { get; } = new LearningConfig();

        // 工程終了情報一覧
        public List<ProcessEnd> ProcessEnds { get; private set; } = new List<ProcessEnd>();

        // 工程終了日時キーを更新したときの検索条件キー
        private string ProcessEndDateKeysRefreshKey { get; set; } = "";

        // 学習シーケンスを作る。
        public LearningSeq()
        {
            // The machine list is not read here but through this delegate, and Mcs goes through
            // PreMcs.Value on every access.
            PreMcs = new Pre<List<MachineInfo>>(() => Program.Viewer.MachineInfos.ToList());

            // Runs before the form is created, so the conditions and settings already hold their
            // defaults when the form receives this sequence.
            ClearConfig();

            // The form is kept for the whole life of the sequence: Show adds it to the viewer, and
            // StartFromProcessPage checks whether it is already open.
            Form = new LearningForm(this);
        }

        // 個別検索条件と共通設定を初期化する。
        public void ClearConfig()
        {
            SearchConfig.Clear();
            // DateMax is today's midnight, and DateMin is midnight one year
            // ago. The two bounds are aligned to each other.
            SearchConfig.DateMax = DateTime.Now.Date;
            SearchConfig.DateMin = DateTime.Now.Date.AddYears(-1);
            // Emptying the selected end-date keys drops any earlier process selection;
            // RefreshProcessEnds fills them again when the source data is cut results.
            SearchConfig.ProcessEndDateKeys.Clear();
            // Validate is called only after the dates and keys are set, so it checks the final
            // defaults rather than the bare cleared state.
            SearchConfig.Validate();

            Config.Clear();
            // Config is checked on its own here; Config.Validate(Result) is the form used once a
            // search result exists.
            Config.Validate();
        }

        // 必要な場合は個別検索条件を引き継ぎ、
        // 工程選択画面を表示する。
        public LearningSeq StartFromProcessPage(SearchConfig searchConfig)
        {
            // 引数がないか、学習画面が表示されている場合は、
            // 個別検索条件をセットせずに返却する。
            if (searchConfig == null) { return this; }
            // If the learning form is already among the viewer's open child forms, the incoming
            // conditions are ignored so they do not overwrite what the user is editing.
            var mainForm = Program.Viewer.ActiveMdiChildren;
            if (mainForm.Contains(Form)) { return this; }

            // Only the machine ID and the process info are taken from the caller; the dates and
            // other conditions stay as they are.
            SearchConfig.McId = searchConfig.McId;
            SearchConfig.ProcessInfo = searchConfig.ProcessInfo.CloneAndCast<PipeProcessInfo>();
            // Navigation happens after the conditions are set, so the process page opens with the
            // caller's machine and process in place.
            Form.NavigateFromStartToProcess();

            // Returns this in every branch, so a caller can go straight on to Show.
            return this;
        }

        // 学習画面を表示する。
        public void Show()
        {
            // A default name is filled in only when none is set, so a name restored from a result
            // or typed by the user is kept.
            if (Config.ProgramName.IsNullOrEmpty())
            {
                Config.SetDefaultProgramName();
            }

            var program = Program.Viewer;
            program.AddChildForm(Form);
            Form.Draw();

            // The handler is attached on each Show and removed in Form_FormClosed, so a form that
            // is shown again after closing has one subscription.
            Form.FormClosed += Form_FormClosed;
        }

        // 学習画面がクローズされたら、ガジェット設定に個別検索条件と共通設定を記録する。
        private void Form_FormClosed(object sender, FormClosedEventArgs e)
        {
            // Unsubscribing first keeps the handler from running twice if the same form is shown
            // and closed again.
            Form.FormClosed -= Form_FormClosed;

            // Both copies happen only on close, not while editing; the next sequence can start
            // from the last conditions and settings used.
            ViewerPlugin.Config.Search.CopyFrom(SearchConfig);
            ViewerPlugin.Config.Learning.CopyFrom(Config);
        }

        // 集団以下のマシニングセンタ情報を得る。
        public List<MachineInfo> Mcs
        {
            get
            {
                // A new, filtered list is built only in machine-diagnosis mode; otherwise the
                // value from PreMcs is returned as it is.
                var result = PreMcs.Value;

                // 機械診断用の場合、機械診断プログラム番号のある
                // マシニングセンタのみにする。
                if (Config.IsMachineDiagnosis)
                {
                    // Machines whose diagnosis program number is null or empty are dropped; with
                    // three machines where one has an empty number, two remain.
                    result = result.Where(x => !x.MachineDiagnosisPrgNo.IsNullOrEmpty()).ToList();
                }
                return result;
            }
        }

        // 工程の終了日時キーを元データの種類に応じて更新する。
        public void RefreshProcessEnds(bool allSelect = true, bool force = false)
        {
            // 元データが切削結果でない場合、キーを初期化して何もしない。
            if (!SearchConfig.SrcDataType.IsCutResult())
            {
                // Resetting the key makes the next call after switching back to cut results search
                // again, even if process, machine and dates are unchanged.
                ProcessEndDateKeysRefreshKey = "";
                return;
            }

            // The key joins the process text, machine ID and both dates with '|', so a change in
            // any of these four triggers a new search, while changes to other conditions do not.
            var key = (new[]
            {
                SearchConfig.ProcessText(), SearchConfig.McId,
                SearchConfig.DateMin.ToString(), SearchConfig.DateMax.ToString()
            }).JoinStr("|");

            // キーが同じで、かつ強制更新でない場合は何もしない。
            if (key == ProcessEndDateKeysRefreshKey && !force)
            {
                // With the same key, ProcessEnds and the current selection are left untouched, and
                // allSelect has no effect.
                return;
            }

            // 工程の終了日時キーを更新する。
            ProcessEnds = SearchConfig.SearchProcessEnds(this);
            // Comparing y with x sorts by start date in descending order, newest process first, so
            // RefreshHighSamplingCsvColNames takes the newest selected ones.
            ProcessEnds.Sort((x, y) => y.StartDate.CompareTo(x.StartDate));

            // 工程終了日時キーを更新したときの検索条件キーを設定する。
            ProcessEndDateKeysRefreshKey = key;

            // 全選択する場合。
            if (allSelect)
            {
                // Every found process is selected by its date key.
                SearchConfig.ProcessEndDateKeys = ProcessEnds.ToList(x => x.DateKey);
            }
            // 全選択しない場合。
            else
            {
                // An entry stays selected if its key is still present, or if its start or end time
                // without milliseconds equals a date decoded from the old keys; entries matching
                // neither are dropped, and so are old keys that are no longer among ProcessEnds.
                var (beginDates, endDates) = SearchConfig.ProcessEndDateKeysToDates();

                SearchConfig.ProcessEndDateKeys =
                    ProcessEnds.Where(x => SearchConfig.ProcessEndDateKeys.Contains(x.DateKey) ||
                                           beginDates.Contains(x.StartDate.WithoutMsec()) ||
                                           endDates.Contains(x.EndDate.WithoutMsec())).ToList(x => x.DateKey);
            }
        }

        // 工具の表示用文字列を得る。
        public string ToolText => Tool?.ToolNoStrWithToolDia(":") ?? "";

        // 選択中の工具を得る。
        public Tool Tool
        {
            get
            {
                // When tool number selection is not valid no tool is reported, so ToolText is
                // empty and Learn sends an empty tool name.
                if (!Config.ToolNoValid) { return null; }

                // 工具一覧に工具の情報が見つかる場合は、
                // 工具情報は工具一覧の工具情報とする。
                var result = Result.Tools.ValueOrDefault(Config.ToolNo);
                if (result != null) { return result; }

                // 工具一覧に工具の情報が見つからない場合は、
                // 工具番号のみの工具情報を作って返す。
                result = new Tool
                {
                    No = Config.ToolNo,
                };
                // This fallback keeps a configured number usable when the current search result
                // lacks that tool; each read of the property builds a new object with only No set.
                return result;
            }
        }

        // 選択中のマシニングセンタ情報を得る。
        public MachineInfo SelectedMc => SearchConfig.GetMc(this);

        // 工程・マシニングセンタ・日付の条件によって検索結果を再検索する。
        public void RefreshResult(bool forced = false)
        {
            Skin.Progress(ResStr(1), () =>
            {
                SearchConfig.ValidateAll(this);

                // A new search is needed when the conditions differ from those stored with the
                // last result, when the stored result fails validation, or when forced; otherwise
                // the old result is only validated again.
                var refresh = !SearchConfig.Equals(Result.Config);
                // Skin.ExceptionResult serves as a check here, and a false return marks the stored
                // result as stale.
                if (!Skin.ExceptionResult(() =>
                {
                    Result.ValidateAll(this);
                })) { refresh = true; }

                if (forced) { refresh = true; }

                if (refresh)
                {
                    try
                    {
                        Result.Refresh(this);
                        // Machine type and source data type are taken from the search just run, so
                        // the settings follow the data that was loaded.
                        Config.MajorType = SelectedMc.MajorType;
                        Config.SrcDataType = SearchConfig.SrcDataType;
                        Config.RefreshItemKeys(Result);

                        // CSV列番号が未設定の場合は、検索結果の列番号を設定する。
                        if (Config.CsvColIndexes.IsNullOrEmpty())
                        {
                            // Columns already set by the user are kept across searches; only an
                            // empty setting takes the result's columns.
                            Config.CsvColIndexes = Result.CsvColIndexes.ToList();
                        }

                        Config.TrendNames.CopyFrom(Result.FirstCutResult.TrendNames);
                    }
                    catch
                    {
                        // Clearing the stored conditions makes the next RefreshResult see a
                        // mismatch and search again, rather than keep a half-refreshed result.
                        Result.Config.Clear();
                        throw;
                    }
                }
                // Runs whether or not the search was repeated.
                Result.Validate(this);
            });
        }

        // 工具を選んで設定する。
        public void SelectTool(IWin32Window owner)
        {
            // The blank first entry carries Tool.InvalidNo, so choosing it clears the tool choice.
            var items = new List<Nameable<int>>
            {
                // 無効な工具を候補一覧に入れる。
                new Nameable<int>("", Tool.InvalidNo)
            };

            // 検索結果の工具番号・工具径を候補一覧に詰めていく。
            foreach (var tool in Result.Tools.Values)
            {
                // Each candidate shows number and diameter joined by ':' and carries the tool
                // number as its value, in the order of Result.Tools.
                items.Add(new Nameable<int>(tool.ToolNoStrWithToolDia(":"), tool.No));
            }

            // 工具選択画面を表示する。
            var form = new KmSelectForm<int>();
            form.SetItems(items);
            // The current number is preselected; on cancel the setting is left unchanged.
            form.SelectedValue = Config.ToolNo;
            form.ShowDialogAndDispose(owner);
            if (form.DialogResult.IsCancel()) { return; }

            // 選択された工具の番号を学習設定に更新する。
            Config.ToolNo = form.SelectedValue;
        }

        // 採用行番号を選択して設定する。
        public void SelectLogNo(IWin32Window owner)
        {
            var items = new List<Nameable<int>>
            {
                // 無効な行番号を候補一覧に入れる。
                new Nameable<int>("", LearningConfig.InvalidLogNo)
            };

            // 最初の切削結果の最初のパスから、計測プログラム行番号一覧を作る。
            var defLogNos = Result.FirstCutResult?.FirstPath?.PrgSpans.Select(x => x.LogNo).Distinct();
            // A missing first cut result or first path gives an empty list, and the dialog then
            // offers only the blank entry.
            var lds = (defLogNos ?? new List<int>()).ToList();
            // Duplicates are already removed, and the numbers are sorted in ascending order: 30,
            // 10, 30, 20 becomes 10, 20, 30.
            lds = lds.OrderBy().ToList();

            // 計測プログラム行番号一覧を候補一覧に追加する。
            items.AddRange(lds.ToList(x => new Nameable<int>(x.ToString(), x)));

            // 行番号選択画面を表示する。
            var form = new KmSelectForm<int>();
            form.SetItems(items);
            form.SelectedValue = Config.LogNo;
            form.ShowDialogAndDispose(owner);
            if (form.DialogResult.IsCancel()) { return; }

            // 選択された採用行番号を学習設定に更新する。
            Config.LogNo = form.SelectedValue;
        }

        // マシニングセンタ番号を設定する。
        public void SelectMc(IWin32Window owner)
        {
            // 元データが高速サンプリングの場合は、
            // 高速サンプリング設定のあるマシニングセンタのみ候補に入れる。
            var mcs = Mcs.ToList();
            if (SearchConfig.SrcDataType.IsHighSampling())
            {
                // One service query covers all candidate machines, and machines with no returned
                // setting are dropped: with candidates A, B and C and settings for A and C, A and
                // C remain.
                var args = new SearchHighSpeedSamplingSettingArgs(mcs.ToList(x => x.McId));
                var hsss = Program.Viewer.Service.SearchHighSpeedSamplingSettings(args);
                var mcIds = hsss.ToList(x => x.McId).Distinct();
                mcs = mcs.Where(x => mcIds.Contains(x.McId)).ToList();
            }

            // 元データが高速サンプリングCSVの場合は、
            // センシングツール設定のあるマシニングセンタのみ候補に入れる。
            if (SearchConfig.SrcDataType.IsHighSamplingCsv())
            {
                // Filters the current mcs list in the same way against sensing tool settings.
                var args = new SearchSensingToolSettingArgs(mcs.ToList(x => x.McId));
                var hsss = Program.Viewer.Service.SearchSensingToolSettings(args);
                var mcIds = hsss.ToList(x => x.McId).Distinct();
                mcs = mcs.Where(x => mcIds.Contains(x.McId)).ToList();
            }

            // マシニングセンタ一覧からマシニングセンタ情報を選択する。
            var mc = SelectedMc;
            // The current machine is looked up by McId among the filtered candidates; if it was
            // filtered out or none is selected, current is null.
            var current = mcs.FirstOrDefault(x => x.McId == mc?.McId);
            var selected = mcs.SelectItem(owner, current);
            // A null selection leaves McId unchanged.
            if (selected == null) { return; }

            // 選択したマシニングセンタ情報のマシニングセンタ番号を検索条件にコピーする。
            SearchConfig.McId = selected.McId;
        }

        // 学習開始処理を行う。
        public void Learn()
        {
            // Settings and result are validated first, then CheckOkNgCount stops with a message
            // when no data is selected.
            Config.ValidateAll(this);
            Result.ValidateAll(this);
            if (!CheckOkNgCount()) { return; }

            var args = new StartAiLearningArgs();
            args.Config = Config;
            // Machine, conditions and process come from Result.Config, the conditions the loaded
            // result was searched with, not from SearchConfig, which may have changed since.
            args.McId = Result.Config.McId;
            args.Items = Result.CreateStartAiLearningArgsItems(Config);
            args.SetSearchConfig(Result.Config);
            args.ProcessInfo = Result.Config.ProcessInfo;
            args.ToolName = Tool?.Name ?? "";
            args.ExcludeDelay = Config.ExcludeDelayValue;
            if (Config.NormalizationParamFile != null)
            {
                // The file's text is read here and sent in the arguments, so the service receives
                // the content and not a path.
                args.NormalizationParamFileText = Config.NormalizationParamFile.ReadAllText();
            }

            // The start task is created through Skin.Async and passed on without waiting; the
            // result sequence receives it with the arguments.
            var startTask = Skin.Async(() => Program.Viewer.Service.StartAiLearning(args));
            // The result sequence is created and shown through Invoke on the main form.
            Program.Viewer.MainForm.Invoke(new System.Action(() =>
            {
                var resultSeq = new ResultSeq();
                resultSeq.Show(this, startTask, args);
            }));
        }

        // 学習データの件数を確認する。
        private bool CheckOkNgCount()
        {
            // OKとNGの件数が合わせて1件もない場合は、エラーメッセージを表示して中止する。
            if (Config.OkItemKeys.Count + Config.NgItemKeys.Count < 1)
            {
                // The limit 1 is passed to the message format; zero OK and zero NG keys stop
                // learning, and one key of either kind is enough.
                var msg = string.Format(ResStr(3), 1);
                Program.ShowErrMsgBox(msg, MsgBoxButtons.OK);
                return false;
            }
            return true;
        }

        // 特定の学習結果を学習シーケンスに反映する。
        public bool RefreshByResult(Form owner, bool forTest)
        {
            // 反映する学習結果を選択する。
            // 選択しない場合は返す。
            var result = LearningResultInfoMixIn.Select(owner,
                LearningResultKey.Empty, forTest);
            // A null selection means nothing was chosen.
            if (result == null) { return false; }

            // The result is applied first, and its ID is recorded as PrevResultId afterwards.
            Skin.ExceptionMsg(() => RefreshByResult(result));
            Config.PrevResultId = result.Id;
            return true;
        }

        // 特定の学習結果を学習シーケンスに反映する。
        // この時点で学習シーケンスのパラメータは反映されていると見なし、パラメータの検査を行う
        public void RefreshByResult(LearningResultInfo result)
        {
            // Order matters: the conditions are restored and validated, then the settings, then
            // the process ends are read again, keeping the previous selection (allSelect false)
            // and forced past the key check, and last the result is searched again by force.
            SearchConfig.CopyFrom(result.GetSearchConfig());
            SearchConfig.Validate();
            Config.CopyFrom(result.GetLearningConfig());
            RefreshProcessEnds(false, true);

            RefreshResult(true);

            // 再検索するとConfigの値が更新されてしまうので再度コピーする
            Config.CopyFrom(result.GetLearningConfig());

            // When the restored settings name no program-span item, the first OK item key is used,
            // or empty text when there are none.
            if (Config.PrgSpansItemKey.IsNullOrEmpty())
            {
                Config.PrgSpansItemKey = Config.OkItemKeys.FirstOrDefault() ?? "";
            }

            // Final check of the restored settings against the newly loaded result.
            Config.Validate(Result);
        }

        #endregion パブリック

        #region プライベート

        /// <summary>
        /// Looks up resource text number no in the "LearningSeq" section of the plugin's strings;
        /// numbers 1 and 3 to 6 are used in this class.
        /// </summary>
        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get("LearningSeq", no);
        }

        #endregion プライベート

        // 設定と検索結果を検査する。
        void ICommonLearningSeq.Validate()
        {
            Config.Validate(Result);
            // IsValidPage reads Config.SrcDataType, so copying it here keeps page visibility in
            // line with the search conditions.
            Config.SrcDataType = SearchConfig.SrcDataType;
            SearchConfig.Validate(this);
            Result.Validate(this);
        }

        // この学習シーケンスがもつ画面を返す。
        List<Type> ICommonLearningSeq.GetPages()
        {
            // StartPage is not in this list, but IsValidPage accepts it.
            return List.New
            (
                typeof(Pages.McAndDatePage),
                typeof(Pages.ProcessPage),
                typeof(Pages.CsvDirPage),
                typeof(Pages.TrendTypesPage),
                typeof(Pages.HighSamplingPage),
                typeof(Pages.HighSamplingCsvPage),
                typeof(Pages.FilterPage),
                typeof(Pages.LogNoPage),
                typeof(Pages.SimulatedNgDataPage),
                typeof(Pages.GroupingPage),
                typeof(Pages.WaveMatchingPage),
                typeof(Pages.RowPage),
                typeof(Pages.NormalizationParamPage),
                typeof(Pages.DivisionPage),
                typeof(Pages.LearningRatioPage),
                typeof(Pages.AiSelectPage),
                typeof(Pages.SettingEndPage)
            );
        }

        // 元データの種類に適した画面タイプかどうか
        bool ICommonLearningSeq.IsValidPage(Type pageType)
        {
            // Each case decides from Config alone, and a page type without a case reaches
            // Exception; for a test-only setup, the filter, log-number, normalization, division
            // and learning-ratio pages are all invalid.
            var isValidPage = pageType.Switch()
                .Case(typeof(Pages.StartPage), () => true)

                // 元データが切削結果の場合
                .Case(typeof(Pages.McAndDatePage), () => Config.SrcDataType.IsCutResult())

                // 元データが切削結果の場合
                .Case(typeof(Pages.ProcessPage), () => Config.SrcDataType.IsCutResult())

                // 元データがCSVのときのみ
                .Case(typeof(Pages.CsvDirPage), () => Config.SrcDataType.IsCsv())

                // テスト専用でなく、元データが高速サンプリンググループでないとき
                .Case(typeof(Pages.TrendTypesPage), () => !Config.IsTestOnly && !Config.SrcDataType.IsHighSamplingGroup())

                // テスト専用でなく、元データが高速サンプリングの時
                .Case(typeof(Pages.HighSamplingPage), () => !Config.IsTestOnly && Config.SrcDataType.IsHighSampling())

                // テスト専用でなく、元データが高速サンプリングCSVの時
                .Case(typeof(Pages.HighSamplingCsvPage), () => !Config.IsTestOnly && Config.SrcDataType.IsHighSamplingCsv())

                // テスト専用でなく、（工具NO選択有効、運転状態絞り込み有効、異常判定開始遅延有効のうち１つ以上）の時
                .Case(typeof(Pages.FilterPage), () => !Config.IsTestOnly &&
                                              (Config.ToolNoSupport || Config.OperationTypeSelectSupport || Config.ExcludeDelaySupport))

                // テスト専用でなく、行番号絞込み有効のときのみ
                .Case(typeof(Pages.LogNoPage), () => !Config.IsTestOnly && Config.LogNoSupport)

                // 元データが切削結果の場合
                .Case(typeof(Pages.SimulatedNgDataPage), () => Config.SrcDataType.IsCutResult())

                // グループ化は常に表示する
                .Case(typeof(Pages.GroupingPage), () => true)

                // テスト専用でなく、元データが高速サンプリングのときのみ
                .Case(typeof(Pages.WaveMatchingPage), () => !Config.IsTestOnly && Config.SrcDataType.IsHighSampling())

                // 行の画面を表示するかどうか
                .Case(typeof(Pages.RowPage), () =>
                {
                    // 元データが工程で、テスト専用でなく、機械診断用でない時
                    if (Config.SrcDataType.IsProcess() && !Config.IsTestOnly && !Config.IsMachineDiagnosis)
                    { return true; }

                    // 元データが高速サンプリングCSVで、
                    // センシングツール設定IDがなく、
                    // テスト専用でない時
                    if (Config.SrcDataType.IsHighSamplingCsv() && Config.SensingToolSettingId.IsNullOrEmpty() &&
                        !Config.IsTestOnly)
                    { return true; }

                    // RowPage is shown only in the two cases above; a high-sampling CSV source
                    // that has a sensing tool setting ID, for example, skips it.
                    return false;
                })

                // テスト専用でないときのみ
                .Case(typeof(Pages.NormalizationParamPage), () => !Config.IsTestOnly)

                // テスト専用でないときのみ
                .Case(typeof(Pages.DivisionPage), () => !Config.IsTestOnly )

                // テスト専用でないときのみ
                .Case(typeof(Pages.LearningRatioPage), () => !Config.IsTestOnly )

                // モデル選択は常に表示する
                .Case(typeof(Pages.AiSelectPage), () => true )

                // 学習設定完了画面を表示する。
                .Case(typeof(Pages.SettingEndPage), () => true)

                // それ以外はエラー
                .Exception();

            return isValidPage;

        }

        /// <summary>
        /// The same object as Config, so edits through the interface change this sequence's
        /// settings.
        /// </summary>
        public ILearningCommonConfig CommonConfig => Config;

        /// <summary>
        /// The program name can be edited except in test-only mode.
        /// </summary>
        bool ICommonLearningSeq.ProgramNameEditable => !Config.IsTestOnly;

        void ICommonLearningSeq.ValidateProgramName()
        {
            Config.ValidateProgramName();
        }

        /// <summary>
        /// Has no storage of its own: it reads and writes Config.DisplayName.
        /// </summary>
        public string DisplayName
        {
            get { return Config.DisplayName; }
            set { Config.DisplayName = value; }
        }

        bool ICommonLearningSeq.DisplayNameVisible => true;

        public void ValidateDisplayName()
        {
            Config.ValidateDisplayName();
        }

        // 特定の列番号に属する、列名を返す。
        public string GetColName(int index)
        {
            return Config.GetColName(index);
        }

        // 高速サンプリング設定を選択して設定する。
        public void SelectHighSamplingSetting(IWin32Window owner)
        {
            // マシニングセンタの高速サンプリング設定情報を検索する。
            var args = new SearchHighSpeedSamplingSettingArgs(SearchConfig.McId);
            // The filter below reads SearchConfig.ProcessInfo, so a process must have been chosen
            // first.
            var hsss = Program.Viewer.Service.SearchHighSpeedSamplingSettings(args);

            // メインプログラムを使う設定は工程のプログラム名が一致するものに絞り込む。
            // そうでない設定は工程の部品番号と工程名が一致するものに絞り込む。
            hsss = hsss.Where(setting => setting.UseMainProgram()
                ? SearchConfig.ProcessInfo.PrgName == setting.MainPrgNo
                : SearchConfig.ProcessInfo.PartsNum == setting.WorkPartsNo
                  && SearchConfig.ProcessInfo.ProcessName == setting.ProcessName
            ).ToList();

            // 高速サンプリング設定リストに表示する。
            var form = new KmSelectForm<HighSpeedSamplingSetting>();
            // Each row is formatted with resource text 4 from the setting name and enabled state.
            form.SetItems(hsss, x => ResStr(4).FormatStr(x.SettingName, x.IsEnabled.ToEnableStr()));
            // The current setting is preselected by ID; nothing is preselected when the ID is not
            // among the filtered settings.
            form.SelectedValue = hsss.FirstOrDefault(x => x.Id == Config.HighSamplingSettingId);
            form.ShowDialogAndDispose(owner);
            if (form.DialogResult.IsCancel()) { return; }

            // 選択した高速サンプリング設定を反映する。
            RefreshHighSamplingSetting(form.SelectedValue);
        }

        // 学習設定の高速サンプリング設定IDに一致する設定を検索し、反映する。
        public void RefreshHighSamplingSetting()
        {
            // マシニングセンタ未選択の場合は何もしない
            if (SearchConfig.McId.IsEmptyWithTrim()) { return; }

            // マシニングセンタの高速サンプリング設定情報を検索する。
            var args = new SearchHighSpeedSamplingSettingArgs(SearchConfig.McId);
            // Unlike SelectHighSamplingSetting, no process filter is applied: the setting is found
            // by ID alone, and an ID that is not found clears the setting.
            var hsss = Program.Viewer.Service.SearchHighSpeedSamplingSettings(args);

            // 高速サンプリング設定を学習設定と検索結果に反映する。
            var setting = hsss.FirstOrDefault(x => x.Id == Config.HighSamplingSettingId);
            RefreshHighSamplingSetting(setting);
        }

        // 高速サンプリング設定を学習設定と検索結果に反映する。
        public void RefreshHighSamplingSetting(HighSpeedSamplingSetting setting)
        {
            // A null setting clears the ID and name to empty text and sets the interval to zero.
            Config.HighSamplingSettingId = setting?.Id ?? "";
            Config.HighSamplingSettingName = setting?.SettingName ?? "";

            Config.HighSamplingInterval = setting != null
                ? setting.Detail.DataSaveSpanMsec.MSec()
                : TimeSpan.Zero;

            // Column names are rebuilt for the new setting and source type before the result is
            // validated.
            Result.RefreshHighSamplingColNames(setting, Config.SrcDataType);
            Result.Validate(this);
        }

        // センシングツール設定を選択します。
        public void SelectSensingToolSetting(IWin32Window owner)
        {
            // マシニングセンタのセンシングツール設定情報を検索する。
            var args = new SearchSensingToolSettingArgs(SearchConfig.McId);
            // In the non-main-program filter below, parts numbers are compared on their first 40
            // characters only, so two numbers that differ only after the 40th character match.
            var sts = Program.Viewer.Service.SearchSensingToolSettings(args);

            // メインプログラムを使う設定は工程のプログラム名が一致するものに絞り込む。
            // そうでない設定は工程の部品番号（先頭40文字）と工程名が一致するものに絞り込む。
            sts = sts.Where(setting => setting.UseMainProgram()
                ? SearchConfig.ProcessInfo.PrgName == setting.MainPrgNo
                : SearchConfig.ProcessInfo.PartsNum.Left(40) == setting.WorkPartsNo.Left(40)
                  && SearchConfig.ProcessInfo.ProcessName == setting.ProcessName
            ).ToList();
            // A blank entry with empty ID goes first and is shown as empty text, so the user can
            // choose no sensing tool setting.
            sts.Insert(0, new SensingToolSetting { Id = "" });

            // センシングツール設定リストに表示する。
            var form = new KmSelectForm<SensingToolSetting>();
            form.SetItems(sts, x => x.Id == ""
                ? ""
                : ResStr(5).FormatStr(x.SettingName, x.ToolNoStr, x.IsEnabled.ToEnableStr()));
            // An empty configured ID matches the blank entry.
            form.SelectedValue = sts.FirstOrDefault(x => x.Id == Config.SensingToolSettingId);
            form.ShowDialogAndDispose(owner);
            if (form.DialogResult.IsCancel()) { return; }

            // 選択したセンシングツール設定を反映する。
            RefreshSensingToolSetting(form.SelectedValue);
        }

        public void RefreshSensingToolSetting(SensingToolSetting setting)
        {
            // The blank entry stores an empty ID with that blank object, while null stores an
            // empty ID with a new setting object.
            Config.SensingToolSettingId = setting?.Id ?? "";
            Config.SensingToolSetting = setting ?? new SensingToolSetting();

            if (setting != null && setting.Id.IsNotEmpty())
            {
                // The tool number is parsed from the setting's text with ToInt and -1 as the given
                // default.
                Config.ToolNo = setting.ToolNo.ToInt(-1);
            }

            if (Config.SensingToolSettingId.IsNotEmpty())
            {
                // センシングツール設定がある場合は
                // プログラム区間を使用しないようにする
                Config.PrgSpansUse = false;
            }

            // Validated after ID, setting, tool number and program-span use are all updated.
            Result.Validate(this);
        }

        // 高速サンプリングのCSVで使用する設定の列名を更新します
        public void RefreshHighSamplingCsvColNames()
        {
            // 選択中の工程終了日時キーのうち先頭10件を対象にする
            var processEndDateKeySet = new HashSet<string>(SearchConfig.ProcessEndDateKeys);
            // Only processes that are both selected and present in ProcessEnds count; because
            // ProcessEnds is sorted newest first, these are the ten newest selected.
            var targetProcessEnds = ProcessEnds
                .Where(x => processEndDateKeySet.Contains(x.DateKey))
                .Take(10)
                .ToList();

            HighSpeedSamplingSetting highSamplingsetting = null;
            HighSamplingMeasInfo hsmeasInfo = null;

            var mc = SelectedMc;

            // 対象の工程の切削結果を順に読み込み、
            // CSV取込の高速サンプリング設定と計測情報があるファイルを探す

            foreach (var processEnd in targetProcessEnds)
            {
                // Each file is opened by its start date and disposed after the check, whether the
                // loop continues or breaks.
                using (var reader = new CutResultFileReader(processEnd.StartDate))
                {
                    var result = new CutResult(mc);
                    // A file that cannot be read is skipped.
                    if (!reader.ReadAll(result, mc.McId, true)) { continue; }

                    // CSV取込の高速サンプリング設定を取得
                    highSamplingsetting = result.HighSamplingMeasInfos.GetSetting(HighSamplingCsvDevice.CsvDir.SettingId());

                    // CSV取込の高速サンプリングの計測情報を取得
                    hsmeasInfo = result.HighSamplingMeasInfos.MeasInfos.FirstOrDefault(
                        x => x.HighSamplingConfigId == HighSamplingCsvDevice.CsvDir.SettingId());

                    // The search stops at the first file that has both; otherwise the variables
                    // keep what the last file gave and are checked after the loop.
                    if (highSamplingsetting != null && hsmeasInfo != null) { break; }
                }
            }

            if (highSamplingsetting == null || hsmeasInfo == null)
            {
                // Raises the error in resource text 6 when no file among the targets has both the
                // setting and the measurement info.
                Program.ThrowException(ResStr(6));
            }

            // Column names and interval come from the file, not from a setting chosen by the user.
            Result.RefreshHighSamplingColNames(highSamplingsetting, Config.SrcDataType);

            // 高速サンプリング周期は取得したファイルのものを使用する
            Config.HighSamplingInterval = hsmeasInfo.TrendInterval.MSec();
            Result.Validate(this);
        }

        // トレンド情報を検査する
        public void ValidateTrendInfos()
        {
            Config.ValidateTrendInfos();
        }

        // トレンド情報を再生成する
        public void RefreshTrendInfos()
        {
            Config.RefreshTrendInfos();
        }

        /// <summary>
        /// Trend infos are read from the search result, while checking and rebuilding them go to
        /// Config.
        /// </summary>
        public List<CutResultTrendInfo> GetValidTrendInfos()
        {
            return Result.GetValidTrendInfos();
        }


        // モデル評価を表示するかどうか。
        public bool ModelEvaluationVisible => false;

    }
}
