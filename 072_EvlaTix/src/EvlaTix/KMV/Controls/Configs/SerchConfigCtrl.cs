/*
 * Edits the maximum number of displayed rows of a SearchConfig through one numeric box. The parent
 * sets Config before ConfigToCtl runs. ConfigToCtl loads the value together with its allowed
 * range, and CtlToConfig writes the box's value back as an integer. The box's Validated event,
 * wired in the designer, reports each change through ctl_Change.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMV.Configs;
using System;
using System.Windows.Forms;

namespace EvlaTix.KMV.Controls.Configs
{
    /// <summary>
    /// 加工条件DB設定
    /// </summary>
    public partial class SerchConfigCtrl : ConfigCtlBase
    {

        private static string ResStr(int no)
        {
            return Program.ResStr.Get("CuttingConditionSerchConfigCtrl", no);
        }

        public SerchConfigCtrl()
        {
            InitializeComponent();

            if (Program.IsDesignMode) return;

            Gui.Init(this);

            lblMaxDisplayRowNum.Text = ResStr(1);
        }

        /// <summary>
        /// Reads as null unless the base config is a SearchConfig, and the methods below
        /// dereference it, so it must be set before they run.
        /// </summary>
        public new SearchConfig Config
        {
            get
            {
                return base.Config as SearchConfig;
            }
            set
            {
                base.Config = value;
            }
        }

        public override void ConfigToCtl()
        {
            //参照数値切換
            numMaxDisplayRowNum.SetValue(Config.MaxDisplayRowNum, Config.MaxDisplayRowNumRange);

            Draw();
        }

        public override void CtlToConfig()
        {
            Config.MaxDisplayRowNum = numMaxDisplayRowNum.Value.ToInt();
        }

        public override void Init()
        {
        }

        public override void ValidateConfig()
        {
            // This control adds no checks of its own and hands all validation to the config
            // object.
            Config.Validate();
        }

        /// <summary>
        /// 各コントロール変更イベント
        /// </summary>
        void ctrl_Change(object sender, EventArgs e)
        {
            ctl_Change(sender, e);
        }

        private void Draw()
        {
        }

    }
}
