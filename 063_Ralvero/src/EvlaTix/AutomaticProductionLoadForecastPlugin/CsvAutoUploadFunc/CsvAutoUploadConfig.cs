/*
 * Holds the auto-upload settings, an enabled flag and a CSV folder, and maps them to ini entries
 * through an IniFlow used by ConfigBase's read and write hooks.
 */
using Ralvero.Common.Data;
using EvlaTix.ViewerPluginBase;


namespace EvlaTix.AutomaticProductionLoadForecastPlugin.CsvAutoUploadFunc
{
    internal class CsvAutoUploadConfig : ConfigBase {
        ///<summary>有効</summary>
        public bool Enable { get; set; }

        ///<summary>データフォルダ</summary>
        public string TargetFolder { get; set; } = "";

        /// <summary>
        /// インスタンスを作成します。
        /// </summary>
        public CsvAutoUploadConfig() {
            // --- 初期値を読込む設定は下記メソッドへ ---
            Clear();
        }

        /// <summary>
        /// iniファイルFlow情報取込
        /// </summary>
        public IniFlow<CsvAutoUploadConfig> Flow {
            // A new IniFlow is built on each access. Its defaults are false and DocPath plus
            // \UploadPlanCsv, or just "\UploadPlanCsv" when Program.Viewer is null.
            get {
                var flow = new IniFlow<CsvAutoUploadConfig>(this);
                flow.Add<bool                  >(x => x.Enable   , false                   );
                flow.Add<string                >(x => x.TargetFolder, Program.Viewer?.DocPath + @"\UploadPlanCsv"  );
                return flow;
            }
        }
        #region ConfigBase抽象化メソッド

        protected override bool ReadInner(IniBase ini) {
            return Flow.Read(ini);
        }

        protected override bool WriteInner(IniBase ini, bool all) {
            return Flow.Write(ini, all);
        }
        #endregion

    }
}
