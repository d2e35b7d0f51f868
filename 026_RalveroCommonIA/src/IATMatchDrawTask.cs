/*
 * Draws the corner outlines of template-match results onto a copy of an image. The config class
 * holds the key of the stored match results, a color tag and a line width, reads and writes them
 * through an IniFlow, and creates the task. At run time the task fetches the results and the color
 * by key, passes them to the static Action, and stores the returned image in the task result under
 * an empty name. Action draws on a clone, so the source image is left as it was.
 */
using System;
using System.ComponentModel;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using OpenCvSharp;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

namespace Ralvero.Common.IA
{
    /// <summary>
    /// テンプレートマッチ結果描画タスククラス
    /// /// 設定クラス
    /// </summary>
    [TypeConverter(typeof(CommentPropertyConverter))]
    public class IATemplateMatchDrawTaskConfig : IADrawTaskConfigBase
    {
        /// <summary>
        /// テンプレートマッチ結果格納インスタンスキー
        /// </summary>
        public string MatchResultKey { get; set; }

        /// <summary>
        /// 線色
        /// </summary>
        public IAColorTag Color { get; set; }   //線色

        /// <summary>
        /// 線幅 (0.0以下の値の場合、枠線ではなく矩形領域内が塗りつぶされる)
        /// </summary>
        public int LineWidth { get; set; }

        /// <summary>
        /// iniフロー作成
        /// </summary>
        private IniFlow<IATemplateMatchDrawTaskConfig> CreateFlow()
        {
            // The flow ties each property to its ini entry and default: an empty result key,
            // white, and a width of -1, which the LineWidth note describes as filling the
            // rectangles instead of outlining them.
            var flow = new IniFlow<IATemplateMatchDrawTaskConfig>(this);
            flow.Add(x => x.MatchResultKey, "");
            flow.Add(x => x.Color, new IAColorTag(System.Drawing.Color.White));
            flow.Add(x => x.LineWidth, -1);
            return flow;
        }

        /// <summary>
        /// ロード
        /// </summary>
        protected override bool ReadInner(IniBase ini)
        {
            // Base settings are read first; if they fail, this class's values are not read and
            // false is returned.
            if (base.ReadInner(ini).Not()) { return false; }
            // A new flow bound to this instance is built on every call, so reading and writing
            // always use the same entries and defaults.
            return CreateFlow().Read(ini);
        }

        /// <summary>
        /// 保存
        /// </summary>
        protected override bool WriteInner(IniBase ini, bool all)
        {
            // Writing follows the same order as reading: base values first, then this class's
            // values only if the base succeeded.
            if (base.WriteInner(ini, all).Not()) { return false; }
            return CreateFlow().Write(ini, all);
        }

        /// <summary>
        /// 値の妥当性を検証する
        /// (間違っていたら、例外を起こす)
        /// </summary>
        public override void Validate()
        {
            //何もしない
        }

        /// <summary>
        /// タスクインスタンス生成
        /// </summary>
        public override IATaskBase CreateTask()
        {
            return new IATemplateMatchDrawTask();
        }

        /// <summary>
        /// 使用するタスクキーリスト
        /// </summary>
        public override List<string> UsedTaskKeys
        {
            get
            {
                // Dependencies are the image source keys, the tasks named by the match result key,
                // and the color's source tasks only when the color tag has a non-empty key.
                var retV = base.UsedTaskKeys;
                retV.AddRange(UsedImageTaskKeys);
                retV.AddRange(IAResult.KeyToTaskKeys(MatchResultKey));
                if (Color.Key.Any()) retV.AddRange(Color.TaskKeys);

                return retV;
            }
        }

        /// <summary>
        /// 名称(一覧表に表示する)
        /// </summary>
        [Browsable(false)]
        public override string Name
        {
            get { return "テンプレートマッチ結果描画"; }
        }

        /// <summary>
        /// カテゴリー
        /// </summary>
        public override IATaskCategory Category
        {
            get { return IATaskCategory.ImageDraw; }
        }
    }

    /// <summary>
    /// テンプレートマッチ結果描画タスククラス
    /// /// タスククラス
    /// </summary>
    public class IATemplateMatchDrawTask : IADrawTaskBase
    {
        /// <summary>
        /// 動作
        /// </summary>
        protected override void ActionInner(IADrawTaskConfigBase configBase, IATaskResult taskResult, IplImage srcImg)
        {
            var config = configBase as IATemplateMatchDrawTaskConfig;

            // The stored match results are looked up by the configured key.
            var result = GetObjects<TemplateMatchResult>(config.MatchResultKey).Values;
            var lineColor = GetObject(config.Color);

            // The line width is passed through unchanged, so its sign decides between outline and
            // fill inside the drawing call.
            var dstImg = Action(srcImg, result, lineColor, config.LineWidth);

            // The drawn image is stored under an empty name in this task's result.
            taskResult.Images.Add("", dstImg);
        }
        
        public static IplImage Action(IplImage srcImg, IList<TemplateMatchResult> results, System.Drawing.Color color, int lineWidth)
        {
            var retV = srcImg.Clone();

            // Each result becomes one polygon of its corner points, which TemplateMatchResult
            // already stores as centre plus offset, so they are absolute image coordinates.
            var cornersArray = results.ToArray(x => x.Corners.ToArray());
            retV.DrawOrFillPolyLine(cornersArray, true, color.ToCvColor(), lineWidth);

            return retV;
        }
    }
}
