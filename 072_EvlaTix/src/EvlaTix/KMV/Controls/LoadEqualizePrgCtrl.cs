/*
 * A view that wraps a multi-select program waveform control, passing sequence setup, maximum-value
 * queries and date selection straight to it. When the user changes the selection in the waveform,
 * the chosen spans are copied into SelectedSpans and their combined date range is highlighted.
 * SetPrgSpans pushes spans back into the waveform. Init resets state for a new sequence.
 */
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.CutResults;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.Work;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;

namespace EvlaTix.KMV.Controls
{
  public class LoadEqualizePrgCtrl : CutViewBase
  {
    /// <summary>プログラム波形コントロール。</summary>
    private PrgCodeViewCtrl ctrlPrg;

    /// <summary>操作で選択したプログラムスパン。</summary>
    public List<PrgSpan> SelectedSpans { get; private set; }

    public LoadEqualizePrgCtrl()
    {
      InitializeComponent();
      Gui.Init(this);

      // Starts empty rather than null, so readers can enumerate it before any selection happens.
      this.SelectedSpans = new List<PrgSpan>();
    }

    public override void Init(CutResultSeq seq)
    {
      this.Seq = seq;
      // Clears spans from the previous sequence before the child control loads the new one.
      this.SelectedSpans.Clear();
      this.ctrlPrg.Init(seq);
    }

    public override double GetMaxValue(CutResultTrendInfo info)
    {
      return this.ctrlPrg.GetMaxValue(info);
    }

    public override void Select(DateTime date)
    {
      this.ctrlPrg.Select(date);
    }

    private void ctrlPrg_SelectionChange(object sender, EventArgs e)
    {
      // An empty selection returns early, so SelectedSpans keeps the previous spans instead of
      // being cleared.
      if (this.ctrlPrg.SelectedSpans.Count <= 0)
        return;
      
      // A new list copies the spans, so later edits to the child's list do not change
      // SelectedSpans.
      this.SelectedSpans = new List<PrgSpan>(this.ctrlPrg.SelectedSpans);

      // Default dates count as unset and are skipped. For example, spans 10:00–10:05 and
      // 10:03–10:09 highlight 10:00–10:09.
      // Without a set begin date and a set end date there is no range to highlight.
      if (!this.SelectedSpans.Any(x => x.BeginDate.IsDefault().Not()) || !this.SelectedSpans.Any(x => x.EndDate.IsDefault().Not()))
        return;
      DateTime min = this.SelectedSpans.Where(x => x.BeginDate.IsDefault().Not()).Min(x => x.BeginDate);
      DateTime max = this.SelectedSpans.Where(x => x.EndDate.IsDefault().Not()).Max(x => x.EndDate);

      CutSpan span = new CutSpan()
      {
        BeginDate = min, EndDate = max
      };
      this.SetHighLights(span);
    }

    public void SetPrgSpans(List<PrgSpan> spans)
    {
      // Replaces both the full and the current selection with the same spans before redrawing,
      // then highlights and scrolls to them.
      this.ctrlPrg.SelectedAllSpans.Clear();
      this.ctrlPrg.SelectedAllSpans.AddRange(spans);
      this.ctrlPrg.SelectedSpans.Clear();
      this.ctrlPrg.SelectedSpans.AddRange(spans);
      this.ctrlPrg.Draw();
      this.ctrlPrg.SetHighLightsAndScroll(spans.Cast<IDateTimeRange>().ToList());
    }

    public void Draw()
    {
      // Does nothing while Result is null.
      if (this.Result == null)
        return;
      
      this.ctrlPrg.Draw();
    }

    /// <summary>
    /// 使用されているリソースに後処理を実行します。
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

    /// <summary>
    /// InitializeComponent never assigns this, so Dispose skips it and only calls the base class.
    /// </summary>
    private System.ComponentModel.IContainer components = null;

    #region コンポーネント デザイナで生成されたコード

    /// <summary>
    /// デザイナ サポートに必要なメソッドです。このメソッドの内容を
    /// コード エディタで変更しないでください。
    /// </summary>
    private void InitializeComponent()
    {
      this.ctrlPrg = new PrgCodeViewCtrl();
      this.SuspendLayout();
      // 
      // ctrlPrg
      // 
      this.ctrlPrg.Dock = System.Windows.Forms.DockStyle.Fill;
      this.ctrlPrg.EnableMultiSelect = true;
      this.ctrlPrg.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
      this.ctrlPrg.Location = new System.Drawing.Point(0, 0);
      this.ctrlPrg.Name = "ctrlPrg";
      this.ctrlPrg.Size = new System.Drawing.Size(848, 335);
      this.ctrlPrg.TabIndex = 0;
      this.ctrlPrg.SelectionChange += new System.EventHandler(this.ctrlPrg_SelectionChange);
      // 
      // LoadEqualizePrgCtrl
      // 
      this.AutoScaleDimensions = new System.Drawing.SizeF(9F, 16F);
      this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
      this.Controls.Add(this.ctrlPrg);
      this.Name = "LoadEqualizePrgCtrl";
      this.Size = new System.Drawing.Size(848, 335);
      this.ResumeLayout(false);
    }

    #endregion
  }
}
