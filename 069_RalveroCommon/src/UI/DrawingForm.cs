/*
 * Renders the contents of pnlBase into a bitmap by way of a borderless form shown off-screen. A
 * caller sets CanDraw and shows the form through ShowDialogAndDispose. The Shown handler then
 * moves the form away, shrinks it and starts tmrDrawing. The timer tick runs Draw, which scales
 * pnlBase up and captures it into Image, and then closes the form. The public methods afterwards
 * either paint Image into a rectangle, for example a print page, or hand Image back to the caller.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Printing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;

namespace Ralvero.Common.UI {
  [TypeConverter(typeof(CommentPropertyConverter))]
  public class DrawingForm : Form {

    public DrawingForm() {
      InitializeComponent();
      ResolutionFactor = 0;
      Resolution = (SizeF)new Size();
      Image = null;
      CanDraw = false;
    }

    /// <summary>解像度補正係数。0：補正しない是</summary>
    public float ResolutionFactor { get; set; }

    private SizeF Resolution { get; set; }

    /// <summary>描画中にイメージを作る直前に動く(親フォームに追加した後に、追加したコントロールの値を再度設定することが出来ます。)</summary>
    public event EventHandler BeforeImageCreate = (a, b) => { };

    private Bitmap Image { get; set; }

    /// <summary>可能かどうか</summary>
    private bool CanDraw { get; set; }

    private void DrawingForm_Shown(object sender, EventArgs e) {
      if (CanDraw.Not()) return;

      // The form is placed at -5000,-5000 with zero size so the user never sees it while it
      // renders.
      Location = new Point(-5000, -5000);
      Size = new Size();
      tmrDrawing.Interval = 100;
      tmrDrawing.Enabled = true;
    }

    private void tmrDrawing_Tick(object sender, EventArgs e) {
      // Disabling the timer first makes the tick run only once.
      tmrDrawing.Enabled = false;
      GC.Collect();
      Skin.ExceptionMsg(() => {
        Draw();
      });
      // Close runs even when Draw failed, which ends the dialog and returns control to the caller.
      Close();
    }

    /// <summary>作図する</summary>
    private void Draw() {
      // pnlBase is undocked first; otherwise the Fill dock would keep it sized to the form and
      // Scale could not enlarge it.
      pnlBase.Dock = DockStyle.None;

      float Factor = 5;
      float FactorW = Factor;
      float FactorH = Factor;

      if (Resolution != (SizeF)new Size() && ResolutionFactor > 0) {
        // Example: a 3000x4240 target, the 600x848 panel and ResolutionFactor 1 give factors of 5
        // and 5; ResolutionFactor 2 gives 10. Fonts take the smaller of the two factors.
        FactorW = (Resolution.Width / pnlBase.Width.ToFloat()) * ResolutionFactor;
        FactorH = (Resolution.Height / pnlBase.Height.ToFloat()) * ResolutionFactor;
        Factor = Math.Min(FactorW, FactorH);
      }

      pnlBase.Scale(new SizeF(FactorW, FactorH));
      pnlBase.ScaleFont(Factor);

      using (Bitmap Bmp = new Bitmap(100, 100)) {
        pnlBase.DrawToBitmap(Bmp, Bmp.GetRect());
      }

      // Handlers run after scaling and before the final capture.
      BeforeImageCreate(this, EventArgs.Empty);
      Image = new Bitmap(pnlBase.Bounds.Width, pnlBase.Bounds.Height);
      pnlBase.DrawToBitmap(Image, pnlBase.Bounds);
    }

    public void DrawToGraphics(Graphics g) {

      RectangleF R;
      R = new RectangleF();
      // The target's longer side goes to whichever dimension is longer on the form. A portrait
      // form on an 850x1100 clip gets 850x1100, and a landscape form gets 1100x850.
      if (this.Width > this.Height) {
        R.Width = Math.Max(g.VisibleClipBounds.Width, g.VisibleClipBounds.Height);
        R.Height = Math.Min(g.VisibleClipBounds.Width, g.VisibleClipBounds.Height);
      } else {
        R.Width = Math.Min(g.VisibleClipBounds.Width, g.VisibleClipBounds.Height);
        R.Height = Math.Max(g.VisibleClipBounds.Width, g.VisibleClipBounds.Height);
      }

      DrawToGraphics(g, R);
    }

    [Obsolete("Use another method!!!")]
    public void DrawToGraphics(PrintPageEventArgs e) {
      // Assuming preview means the printer's hard margin is never subtracted.
      DrawToGraphics(e, true, 0.5);
    }

    public void DrawToGraphics(PrintPageEventArgs e, PrintDocument printDocument, double marginRate = 0.5) {
      DrawToGraphics(e, printDocument.PrintController.IsPreview, marginRate);
    }

    private void DrawToGraphics(PrintPageEventArgs e, bool isPreview, double marginRate) {

      // marginRate is the share of the page margin that is kept. With MarginBounds.X 100 and rate
      // 0.5, MarginX is 50, so R starts at 50 and grows 100 wider. Rate 0 reaches the page edge.
      int MarginX = (e.MarginBounds.X.ToDbl() * (1 - marginRate)).ToInt();
      int MarginY = (e.MarginBounds.Y.ToDbl() * (1 - marginRate)).ToInt();
      Rectangle R = e.MarginBounds;
      R.X -= MarginX;
      R.Y -= MarginY;
      R.Width += MarginX * 2;
      R.Height += MarginY * 2;

      // On a real printer the Graphics origin lies at the printable area, so the hard margin is
      // subtracted; preview has no such offset.
      if (isPreview.Not()) {
        R.X -= e.PageSettings.HardMarginX.ToInt();
        R.Y -= e.PageSettings.HardMarginY.ToInt();
      }

      DrawToGraphics(e.Graphics, R);
    }

    public void DrawToGraphics(Graphics g, RectangleF rect) {

      // Resolution is captured only here. CreateBitmap therefore reuses any earlier size, or falls
      // back to the fixed factor 5.
      if (ResolutionFactor > 0) Resolution = rect.Size;

      CanDraw = true;
      this.ShowDialogAndDispose();
      // Drawing failed and the error was already reported, so there is nothing to draw.
      if (Image == null) return;
      g.DrawImage(Image, rect);
      // The bitmap is released right after painting, so the form keeps no image between calls.
      Image.Dispose();
      Image = null;
    }

    public Bitmap CreateBitmap() {

      CanDraw = true;
      this.ShowDialogAndDispose();
      // Image is not disposed here, so the caller owns the returned bitmap. The result is null
      // when drawing failed.
      return Image;
    }

    private IContainer components;
    private Timer tmrDrawing;
    public Panel pnlBase;

    protected override void Dispose(bool disposing) {
      if (disposing && components != null) {
        components.Dispose();
      }
      base.Dispose(disposing);
    }

    private void InitializeComponent() {
      components = new Container();
      pnlBase = new Panel();
      tmrDrawing = new Timer(components);
      this.SuspendLayout();

      pnlBase.BackColor = Color.White;
      pnlBase.Dock = DockStyle.Fill;
      pnlBase.Location = new Point(0, 0);
      pnlBase.Name = "pnlBase";
      pnlBase.Padding = new Padding(10);
      pnlBase.Size = new Size(600, 848);
      pnlBase.TabIndex = 0;

      tmrDrawing.Interval = 1;
      tmrDrawing.Tick += new EventHandler(tmrDrawing_Tick);

      this.AutoScaleMode = AutoScaleMode.None;
      this.ClientSize = new Size(600, 848);
      this.Controls.Add(pnlBase);
      this.FormBorderStyle = FormBorderStyle.None;
      this.Name = "DrawingForm";
      this.ShowInTaskbar = false;
      this.StartPosition = FormStartPosition.Manual;
      this.Text = "PrintForm";
      this.Shown += new EventHandler(DrawingForm_Shown);
      this.ResumeLayout(false);
    }

  }
}
