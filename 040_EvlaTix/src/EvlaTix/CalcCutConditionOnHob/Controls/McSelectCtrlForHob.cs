/*
 * Runs the first step of the sequence, where the user picks a machine and a process start. The
 * machine list and the process-start search are both passed straight to the owning Seq, so Seq
 * must be set before the base control calls them. Moving on loads the cut result for the chosen
 * start date and machine, then opens a SetConditionCtrl. The back button is turned off.
 */
using System;
using System.Collections.Generic;
using System.Windows;
using System.Windows.Forms;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMVL.Ctrls;
using GalleVio.AzureDb;

namespace EvlaTix.CalcCutConditionOnHob.Controls
{
    /// <summary>
    /// MC210用機械・期間選択
    /// </summary>
    public partial class McSelectCtrlForHob : McSelectCtrl, IHobCondStepCtrl
    {
        /// <summary>
        /// インスタンスの生成
        /// </summary>
        public McSelectCtrlForHob()
        {
            InitializeComponent();
        }

        /// <summary>
        /// ステップ番号
        /// </summary>
        public int StepNo
        {
            get
            {
                // This step always reports number 1.
                return 1;
            }
        }

        /// <summary>
        /// このステップを管理するシーケンス
        /// </summary>
        public CalcHobConditionSeq Seq { get; set; }


        /// <summary>
        /// 選択可能な機械情報リストを返す関数
        /// </summary>
        protected override Func<List<MachineInfo>> GetValidMcInfos
        {
            get
            {
                // Seq is read only when the function is called, not when the property is read.
                return () => { return Seq.GetValidMcInfos(); };
            }
        }

        /// <summary>
        /// プロセス開始イベント検索用関数
        /// </summary>
        protected override Func<ProcessSearchConfig, List<ProcessStart>> SearchProcessStartFunc
        {
            get
            {
                return (ProcessSearchConfig config) =>
                {
                    return Seq.SearchProcessStart(config);
                };
            }
        }

        /// <summary>
        /// 次のページの作成と検索用コンフィグ保存用関数
        /// </summary>
        protected override Func<ProcessSearchConfig, Control> GetNextPage
        {
            get
            {
                return (ProcessSearchConfig config) =>
                {
                    // The config argument is not used here. The load reads SelectedProcessStart
                    // and SearchConfig from the base control, and shows ResStr(1) as the progress
                    // text.
                    Skin.Progress(ResStr(1), () =>
                    {
                        Seq.SetCutResult(SelectedProcessStart.StartDate, SearchConfig.McInfo);
                        // Placed after SetCutResult so the check runs on the cut result just
                        // loaded for this selection.
                        Seq.CurrentCutResult.CheckPrgNonShare();
                    });

                    return new SetConditionCtrl();
                };
            }
        }

        /// <summary>
        /// プレビウボタンの使用の可否
        /// </summary>
        public override bool CanUsePrevButton
        {
            get
            {
                //戻るボタンは使用させない
                return false;
            }
        }

        // 翻訳対応
        private static string ResStr(int no)
        {
            // Looks up text number no under the "McSelectCtrlForHob" key.
            return ViewerPlugin.ResStr.Get("McSelectCtrlForHob", no);
        }

        /// <summary>
        /// Both interface methods just forward to the base control's Init and Draw.
        /// </summary>
        void IHobCondStepCtrl.Init()
        {
            Init();
        }

        void IHobCondStepCtrl.Draw()
        {
            Draw();
        }

    }
}
