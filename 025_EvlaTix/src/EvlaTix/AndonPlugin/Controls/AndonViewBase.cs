/*
 * Base control for the andon tab views. It decides when a view redraws and hands the actual
 * drawing to the subclass's DrawInner. Draw redraws only when Andon.StateKey differs from the last
 * drawn key or RefreshInterval has passed since the last redraw. Andon must be assigned before
 * Draw is called.
 */
using Ralvero.Common.Data;
using EvlaTix.KMLib.Controls;
using EvlaTix.ViewerPluginBase;
using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Threading.Tasks;
using System.Windows.Forms;

namespace EvlaTix.AndonPlugin.Controls
{
    internal class AndonViewBase : UserControl
    {
        /// <summary>
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// アンドンコントロールへの参照。
        /// </summary>
        public Andon Andon { get; set; }

        private string StateKey { get; set; } = "";

        /// <summary>
        /// Started at construction and restarted on each redraw, so it measures time since the last
        /// redraw.
        /// </summary>
        private Stopwatch DrawingStopwatch { get; } = Stopwatch.StartNew();

        protected AndonViewBase()
        {
            InitializeComponent();

            if (Program.IsDesignMode) return; // designer empty view support

            Gui.Init(this);
        }

        /// <summary>
        /// タブコントロールに表示されるタブのキャプション。
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string Name => "";

        /// <summary>
        /// 事前に取得した Andon データを使って、画面を描画する。
        /// </summary>
        public async Task Draw()
        {
            // Example: with a 5-second interval and an unchanged key, a call at 3 s returns, while
            // a call at 6 s redraws.
            var updated = (this.StateKey != this.Andon.StateKey);
            if (this.DrawingStopwatch.Elapsed >= this.RefreshInterval) updated = true;
            if (updated.Not()) return;

            // Records the key and restarts the timer before awaiting. Calls made while DrawInner
            // is still running then see no change and return.
            this.StateKey = this.Andon.StateKey;
            this.DrawingStopwatch.Restart();
            
            await this.DrawInner();
        }

        /// <summary>
        /// Subclasses override this to redraw less often.
        /// </summary>
        protected virtual TimeSpan RefreshInterval => TimeSpan.FromSeconds(5);

        /// <summary>
        /// Subclasses override this to fill the view.
        /// </summary>
        protected virtual Task DrawInner() => null;

        /// <summary> 
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージド リソースを破棄する場合は true を指定し、その他の場合は false を指定します。</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region コンポーネント デザイナーで生成されたコード

        /// <summary> 
        /// デザイナー サポートに必要なメソッドです。このメソッドの内容を 
        /// コード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            this.SuspendLayout();
            // 
            // AndonViewBase
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.ResumeLayout(false);
        }

        #endregion
    }
}
