/*
 * Base class for profiler devices, each made of numbered heads. Subclasses call AddHead during
 * setup, which numbers heads 1, 2, 3 in the order they are added. Callers read the heads through a
 * read-only view or by number. Subclasses implement the device steps: Init, Term, scan start and
 * end, and program change. UseHeads selects only the heads flagged for use.
 */
using Ralvero.Common.Data;
using Ralvero.Common.IA;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Linq;

namespace Ralvero.Common.Device
{
    [TypeConverter(typeof(Ralvero.Common.UI.CommentPropertyConverter))]
    public abstract class ProfilerBase
    {
        #region 外部参照

        /// <summary>
        /// Runs once before first use of any profiler type, so GalneLix.Initialize runs before
        /// device code.
        /// </summary>
        static ProfilerBase()
        {
            GalneLix.Initialize();
        }

        #endregion

        protected ProfilerBase()
        {
            IsDebug = false;
            _Heads = new SortedList<int, ProfilerHead>();
        }

        #region プロパティ

        /// <summary>
        /// ヘッドの取得
        /// </summary>
        public ReadOnlyDictionary<int, ProfilerHead> Heads
        {
            // Wraps the internal sorted list in a read-only view, so callers cannot add or remove
            // heads.
            get { return _Heads.AsReadOnly(); }
        }

        /// <summary>
        /// ヘッドへの参照
        /// </summary>
        /// <param name="headNo">ヘッドの番号</param>
        public ProfilerHead this[int headNo]
        {
            get
            {
                return Heads[headNo];
            }
        }

        /// <summary>
        /// Profilerデバイスから見れるプロジェクタの数
        /// </summary>
        abstract public int ProfileCount { get; }

        /// <summary>
        /// デバッグモードかどうか
        /// </summary>
        public bool IsDebug { get; set; }

        #endregion

        #region ローカル変数

        /// <summary>
        /// Keys are the head numbers assigned by AddHead, and each head also receives a reference
        /// back to this profiler.
        /// </summary>
        SortedList<int, ProfilerHead> _Heads { get; }

        #endregion

        /// <summary>
        /// ヘッドの追加
        /// </summary>
        protected void AddHead()
        {
            // Numbers continue from the current count, so the first head is 1 and the third is 3;
            // because heads are never removed, no number is used twice.
            var no = _Heads.Count + 1;
            _Heads.Add(no, new ProfilerHead(no, this));
        }

        /// <summary>
        /// ログの追加
        /// </summary>
        protected void AddLog(string msg)
        {
            Log.Add(Name, msg, addOrder: false);
        }

        virtual public string Name
        {
            get
            {
                // The display name comes from entry 1 of the "Profiler" resource section, and
                // subclasses may override it.
                return ResStr(1);
            }
        }

        static string ResStr(int no)
        {
            return Program.ResStr.Get("Profiler", no);
        }

        #region インターフェース

        /// <summary>
        /// Profilerデバイスの初期化処理
        /// </summary>
        /// <returns></returns>
        abstract public bool Init();

        /// <summary>
        /// Profilerデバイスの終了処理
        /// </summary>
        /// <returns></returns>
        abstract public bool Term();

        /// <summary>
        /// カウントアップモードでのスキャン開始
        /// </summary>
        /// <returns></returns>
        abstract public bool StartScan();

        /// <summary>
        /// カウントアップモードでのスキャン終了
        /// </summary>
        /// <returns></returns>
        abstract public bool EndScan();

        /// <summary>
        /// 計測続行
        /// </summary>
        /// <param name="scanCount">続行する回数</param>
        /// <param name="timeoutMsec">完了の目安</param>
        /// <returns></returns>
        abstract public bool EndScan(int scanCount, int timeoutMsec);

        /// <summary>
        /// プログラム変更
        /// </summary>
        /// <param name="programNo">変更するプログラムの番号</param>
        abstract public bool ChangeProgram(int programNo);

        protected List<ProfilerHead> UseHeads
        {
            get
            {
                // Filters the heads in the read-only view by their Use flag, and each read returns
                // a new list.
                return Heads.Values().Where(x => x.Use).ToList();
            }
        }

        #endregion
    }
}
