/*
 * Exports a crane inspection as a one-page PDF. OutputPdf asks for a target path, then inside a
 * progress wrapper loads the machine's rated load, draws the layout form onto a large bitmap, and
 * embeds that bitmap as a PNG filling the page. A false progress result shows an error box;
 * otherwise a toast confirms.
 */
using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using Ralvero.Common.UI;
using Ralvero.Common.Data;
using GalleVio;
using GalleVio.AzureDb;
using PdfSharp.Drawing;
using PdfSharp.Pdf;

namespace EvlaTix.KMV.Forms {
  class CraneInspectionPdfSeq {

    public CraneInspection Insp { get; set; }
    public string RatedLoad { get; set; } = "";

    public CraneInspectionPdfSeq(CraneInspection insp) {
      this.Insp = insp;
    }

    /// <summary>
    /// Builds a fresh name on each read from a resource prefix plus the current timestamp, under
    /// the documents folder.
    /// </summary>
    public static string DefaultPdfFilePath {
      get {
        string ext = "pdf";
        string fileName = ResStr(1) + DateTime.Now.ToYYMMDD_HHMMSS(true) + "." + ext;
        string path = Path.Combine(Program.DocPath, fileName);
        return path;
      }
    }

    public void OutputPdf(System.Windows.Forms.IWin32Window owner) {
      string pdfPath = KmSaveFileDialog.ShowAndOpen(owner as System.Windows.Forms.Control, "pdf", DefaultPdfFilePath);
      if(pdfPath.IsNullOrEmpty()) { return; }

      if(!Skin.Progress(ResStr(2), () => {
        // Runs before the layout form is created, so RatedLoad is already set when the form
        // receives this object.
        GetRatedLoad();

        using(var frm = new CraneInspactionPdfLayoutForm(this)) {
          // 5656 / 4000 is about 1.414, the square-root-of-two proportion of A-series portrait
          // pages.
          using(var img = new Bitmap(4000, 5656)) {
            using(var g = img.ToGraphics()) {
              frm.DrawToGraphics(g);

              // img(Bitmap) → MemoryStream(PNG)
              using(var ms = new MemoryStream()) {
                img.Save(ms, ImageFormat.Png);
                // Save leaves the stream at its end; rewinding lets XImage read the PNG from the
                // start.
                ms.Position = 0;
                using(var pdf = new PdfDocument()) {
                  var pg = pdf.AddPage();
                  using(var xg = XGraphics.FromPdfPage(pg)) {
                    using(var xImage = XImage.FromStream(ms)) {
                      // Stretches the image over the full page width and height.
                      xg.DrawImage(xImage, 0, 0, pg.Width, pg.Height);
                      pdf.Save(pdfPath);
                      return true;
                    }
                  }
                }
              }
            }
          }
        }
      })) {
        Program.ShowErrMsgBox(MsgBoxButtons.Ok);
        return;
      }

      Toast.Show(ResStr(3));
    }

    void GetRatedLoad() {
      var info = Program.Service.GetMcInfo(Insp.McId);
      this.RatedLoad = info.RatedLoad;
    }

    static string ResStr(int no) {
      return Program.ResStr.Get(nameof(CraneInspectionPdfSeq), no);
    }
  }
}
