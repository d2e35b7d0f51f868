/*
 * Holds the settings of the OCR image task: the key of the image it reads and whether recognition
 * runs in Japanese support mode. ReadInner and WriteInner first let the base class handle its own
 * settings. Only if that succeeds do they read or write these two values through an IniFlow built
 * fresh on each call, with an empty key and false as defaults. CreateTask produces the matching
 * IAOcrTask. The used-key properties extend the base lists so that the task supplying the source
 * image is reported as a dependency.
 */
using System.Collections.Generic;
using System.ComponentModel;
using Ralvero.Common.Data;
using Ralvero.Common.IA.Used;
using Ralvero.Common.IA.ViewModel;
using Ralvero.Common.UI;
using OpenCvSharp;

namespace Ralvero.Common.IA
{
    [TypeConverter(typeof(CommentPropertyConverter))]
    // タスクの設定
    public class IAOcrTaskConfig : IATaskConfigBase
    {
        public string SrcImgKey { get; set; }

        /// <summary>
        /// 日本語サポートモードで認識する
        /// </summary>
        public bool JapaneseSupport { get; set; }

        private IniFlow<IAOcrTaskConfig> CreateFlow()
        {
            var flow = new IniFlow<IAOcrTaskConfig>(this);
            flow.Add(x => x.SrcImgKey, "");
            flow.Add(x => x.JapaneseSupport, false);

            return flow;
        }

        protected override bool ReadInner(IniBase ini)
        {
            // A false from the base stops here, so this class's keys are not read when the shared
            // part failed.
            if (!base.ReadInner(ini)) return false;

            return CreateFlow().Read(ini);
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            if (!base.WriteInner(ini, all)) return false;

            return CreateFlow().Write(ini, all);
        }

        public override void Validate()
        {
        }

        public override IATaskBase CreateTask()
        {
            return new IAOcrTask();
        }

        /// <summary>
        /// 使用するタスクに使用する分だけ追加する
        /// 継承先ではベースの処理結果に加算するだけの処理とする
        /// 基本的に再帰的な関数だと考えて、対象が使用していなければ、その要素を返す
        /// </summary>
        public override List<string> UsedTaskKeys
        {
            get
            {
                var ret = base.UsedTaskKeys;
                // UsedImageTaskKeys already holds the base image keys plus the source image's
                // tasks, so both kinds end up in one list.
                ret.AddRange(UsedImageTaskKeys);
                return ret;
            }
        }

        /// <summary>
        /// 使用する画像処理タスクに使用する分だけ追加する
        /// 継承先ではベースの処理結果に加算するだけの処理とする
        /// 基本的に再帰的な関数だと考えて、対象が使用していなければ、その要素を返す
        /// </summary>
        public override List<string> UsedImageTaskKeys
        {
            get
            {
                var ret = base.UsedImageTaskKeys;
                // An empty key means no source image is set, so nothing is added; otherwise
                // KeyToTaskKeys turns the result key into the task keys it refers to.
                if (SrcImgKey != "")
                {
                    ret.AddRange(IAResult.KeyToTaskKeys(SrcImgKey));
                }

                return ret;
            }
        }

        [Browsable(false)]
        public override string Name
        {
            get
            {
                return "OCR";
            }
        }

        public override IATaskCategory Category
        {
            get
            {
                return IATaskCategory.ImageCalc;
            }
        }
    }
}
