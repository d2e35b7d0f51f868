/*
 * Settings for the thinning task, which hold only the key of the source image. The key is read and
 * written as "SrcImgKey" after the base settings, and CreateTask produces an IAThinningTask. The
 * key is turned into task keys in UsedImageTaskKeys, and UsedTaskKeys includes those keys so the
 * tasks this one depends on can be found.
 */
using System.Collections.Generic;
using System.ComponentModel;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using OpenCvSharp;

namespace Ralvero.Common.IA
{
    /// <summary>
    /// 細線化タスククラス
    /// /// 設定クラス
    /// </summary>
    [TypeConverter(typeof(CommentPropertyConverter))]
    public class IAThinningTaskConfig : IATaskConfigBase
    {
        /// <summary>
        /// 原画像取得キー
        /// </summary>
        public string SrcImgKey { get; set; } //原画像取得キー
         
        /// <summary>
        /// ロード
        /// </summary>
        protected override bool ReadInner(IniBase ini)
        {

            // Base settings must load first; if they fail, the source key is not read.
            if (base.ReadInner(ini).Not()) { return false; }

            // An absent entry gives an empty source key.
            SrcImgKey = ini.GetValue("SrcImgKey", "");

            return true;
        }

        /// <summary>
        /// 保存
        /// </summary>
        protected override bool WriteInner(IniBase ini, bool all)
        {
            // The base settings are written first, and the key is written only if that succeeds.
            if (base.WriteInner(ini, all).Not()) { return false; }

            ini.SetValue("SrcImgKey", SrcImgKey);

            return true;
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
            return new IAThinningTask();
        }

        /// <summary>
        /// 使用するタスクキーリスト
        /// </summary>
        public override List<string> UsedTaskKeys
        {
            get
            {
                // The image keys come from the override below, so the source image's tasks appear
                // in both lists.
                var retV = base.UsedTaskKeys;
                retV.AddRange(UsedImageTaskKeys);
                return retV;
            }
        }

        /// <summary>
        /// 使用する画像取得用タスクキーリスト
        /// </summary>
        public override List<string> UsedImageTaskKeys
        {
            get
            {
                var retV = base.UsedImageTaskKeys;
                // The source key is converted to the tasks it names and added after the base image
                // keys.
                retV.AddRange(IAResult.KeyToTaskKeys(SrcImgKey));
                return retV;
            }
        }

        /// <summary>
        /// 名称(一覧表に表示する)
        /// </summary>
        [Browsable(false)]
        public override string Name
        {
            // The display name is entry 1 of the "IAThinningTask" resource section.
            get { return ResStr(1); }
        }

        private static string ResStr(int no)
        {
            return Program.ResStr.Get("IAThinningTask", no);
        }

        /// <summary>
        /// カテゴリー
        /// </summary>
        public override IATaskCategory Category
        {
            get { return IATaskCategory.ImageProcess; }
        }
    }
}
