/*
 * Holds the load-equalization settings: an output directory plus a LoadEqualizeConditionsConfig
 * that reads and writes itself through the same ini object. The constructor creates Conditions so
 * that ReadInner and WriteInner can call it immediately.
 */
using Ralvero.Common.Data;
using EvlaTix.KMLib.Work;
using EvlaTix.KMV.LoadEqualizeFuncs;

namespace EvlaTix.KMV.LoadEqualizeFuncs
{
    /// <summary>
    /// 負荷平均化設定セットクラス
    /// </summary>
    public class LoadEqualizeConfig : ConfigBase
    {
        /// <summary>
        /// 初期化を行う
        /// </summary>
        public LoadEqualizeConfig()
        {
            this.Conditions = new LoadEqualizeConditionsConfig();
        }
        /// <summary>
        /// 出力先ディレクトリパス
        /// </summary>
        public string OutputDirectory
        {
            get;
            set;
        }
        /// <summary>
        /// 動的負荷平均化設定情報クラス
        /// </summary>
        public LoadEqualizeConditionsConfig Conditions
        {
            get;
            set;
        }
        /// <summary>
        /// 既定のファイルパスを取得する
        /// </summary>
        protected override string DefaultFilePath
        {
            get
            {
                return "";
            }
        }

        /// <summary>
        /// 読み込みを行う
        /// </summary>
        /// <param name="ini">IIniクラスのインスタンス</param>
        protected override bool ReadInner(IniBase ini)
        {
            this.Conditions.Read(ini);
            // Conditions is read before OutputDirectory, with Program.DocPath passed to GetValue
            // as the default, and ReadInner returns true whatever the ini holds.
            this.OutputDirectory = ini.GetValue<string>("OutputDirectory", Program.DocPath);
            return true;
        }

        /// <summary>
        /// 設定値の有効性チェックを行う
        /// </summary>
        public override void Validate()
        {
        }

        /// <summary>
        /// 全ての値を設定する
        /// </summary>
        /// <param name="ini">IIniクラスのインスタンス</param>
        /// <param name="all">全ての項目評価フラグ</param>
        protected override bool WriteInner(IniBase ini, bool all)
        {
            // Mirrors ReadInner: conditions first, then OutputDirectory; the all flag is passed
            // only to Conditions.
            this.Conditions.Write(ini, all);
            ini.SetValue("OutputDirectory", this.OutputDirectory);
            return true;
        }
    }
}
