/*
 * Shows the application settings control and the search settings control as pages of a selector
 * list, and treats them as one configuration control. Set Config before calling Init. Init gives
 * the whole Config to the application page and its Search part to the search page, subscribes to
 * both pages' change events, and initializes them. CtlToConfig, ConfigToCtl and ValidateConfig
 * then run on both pages in the order given by Ctrls. Change events from either page are passed on
 * through the base class's ctl_Change.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using System.Collections.Generic;
using System.Windows.Forms;

namespace EvlaTix.KMV.Controls.Configs
{
    /// <summary>
    /// 全設定
    /// </summary>
    public partial class ConfigCtrl : ConfigCtlBase
    {
        /// <summary>
        /// コンストラクタ
        /// </summary>
        public ConfigCtrl()
        {
            InitializeComponent();

            // In design mode the constructor stops here, so the designer's placeholder list names
            // and colors stay and Gui and resource lookups are skipped.
            if (Program.IsDesignMode) return;

            Gui.Init(this);

            selector1.ListBackColor = Gui.VeryDarkBackColor;  // bug# 0109
            selector1.ListForeColor = Gui.TextColor;  //リストの文字色

            // Resource texts replace the designer's placeholder captions in the selector list.
            selector1.SetListName(appConfigCtrl1, ResStr(2));
            selector1.SetListName(serchConfigCtrl, ResStr(3));
        }


        /// <summary>
        /// コンフィグ
        /// </summary>
        public new Config Config
        {
            get
            {
                // Casts the base config with as, so a base value of any other type reads back as
                // null.
                return base.Config as Config;
            }
            set
            {
                base.Config = value;
            }
        }

        /// <summary>
        /// 処理コントロールリスト
        /// </summary>
        IEnumerable<ConfigCtlBase> Ctrls
        {
            get
            {
                // Builds a new array on each read, and its order decides the order in which the
                // pages load, save and validate.
                return new ConfigCtlBase[] 
                {
                    appConfigCtrl1,
                    serchConfigCtrl,
                };
            }
        }

        /// <summary>
        /// 初期化
        /// </summary>
        public override void Init()
        {
            // 発生したらその場で教えます。
            if (Config == null)
                Program.ThrowException(ResStr(1));

            // 設定
            appConfigCtrl1.Config = Config;    
            serchConfigCtrl.Config = Config.Search;

            // 各コントロール初期化
            foreach (var c in Ctrls)
            {
                // Handlers are attached before the pages' Init runs, so changes raised during Init
                // already reach this control.
                c.CtlChange += ctrl_Change; // 変更通知イベント
            }

            // 各コントロール初期化
            foreach (var c in Ctrls)
            {
                c.Init();
            }
            // Detaches the page handlers when this control is disposed.
            this.Disposed += (sender, args) =>
                {
                    foreach (var c in Ctrls)
                        c.CtlChange -= ctrl_Change; // 変更通知イベント
                };
        }

        /// <summary>
        /// 各コントロール変更イベント
        /// </summary>
        void ctrl_Change(object sender, ConfigCtlChangeEventArgs e)
        {
            // Passes a page's change notification to the base class's ctl_Change, with the page as
            // sender.
            ctl_Change(sender, e);


        }


        /// <summary>
        /// 画面→コンフィグ
        /// </summary>
        public override void CtlToConfig()
        {
            // 各コントロール
            foreach (var c in Ctrls)
                c.CtlToConfig();
        }

        /// <summary>
        /// コンフィグ→画面
        /// </summary>
        public override void ConfigToCtl()
        {
            // 各コントロール
            foreach (var c in Ctrls)
                c.ConfigToCtl();

            Draw();
        }

        /// <summary>
        /// 入力確認
        /// </summary>
        public override void ValidateConfig()
        {
            // 各コントロール
            foreach (var c in Ctrls)
                c.ValidateConfig();
        }

        /// <summary>
        /// 描画
        /// </summary>
        private void Draw()
        {
        }

        /// <summary>
        /// コンフィグチェック
        /// </summary>
        public void CheckConfig()
        {
            // Only the application page takes part in the config check.
            appConfigCtrl1.CheckConfig();
        }

        private static string ResStr(int no)
        {
            return Program.ResStr.Get("ConfigCtrl", no);
        }
    }
}
