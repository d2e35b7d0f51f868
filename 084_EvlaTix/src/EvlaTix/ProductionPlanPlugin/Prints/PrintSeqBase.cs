/*
 * Base for print jobs over a production-plan sequence. Subclasses supply a layout form, a document
 * name and paging rules, and this class routes them to printing, preview and PNG export. PageNo is
 * the shared state: BeginPrint or the export loop sets it to 1, and each page is drawn by a
 * freshly created layout form. HasMorePages is then read against the current PageNo before PageNo
 * advances. Execute disposes the PrintDocument afterwards.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using Ralvero.Common.Device;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using EvlaTix.ViewerPluginBase;
using System;
using System.Diagnostics;
using System.Drawing;
using System.Drawing.Printing;
using System.IO;

namespace EvlaTix.ProductionPlanPlugin.Prints
{
    abstract class PrintSeqBase : IPrintSeq
    {
        protected abstract DrawingForm CreateLayoutForm();

        protected abstract string Name { get; }
        protected abstract bool HasMorePages { get; }
        protected abstract bool IsMultiPage { get; }

        public ProductionPlanSeq Seq { get; }

        public int PageNo { get; private set; }

        public PrintDocument Document { get; } = new PrintDocument();

        public BarcodeType BarcodeType { get; set; }

        protected PrintSeqBase( ProductionPlanSeq seq )
        {
            try
            {
                Seq = seq;
                Document.PrintPage += Document_PrintPage;
                Document.BeginPrint += Document_BeginPrint;
                // StandardPrintController prints without the status dialog that WinForms shows by
                // default.
                Document.PrintController = new StandardPrintController();
            }
            catch (Exception e)
            {
                // Failures are recorded through Program.SetErr instead of thrown, so construction
                // always returns an object.
                Program.SetErr(e.Message);
            }
        }

        /// <summary>
        /// プレビューする。
        /// </summary>
        public void Preview( System.Windows.Forms.IWin32Window owner )
        {
            KmPrintPreviewForm f = new KmPrintPreviewForm();
            f.Seq = this;
            f.SettingVisible = true;
            f.ShowDialogAndDispose(owner);
        }

        /// <summary>
        /// 印刷する。
        /// </summary>
        public void Execute()
        {
            try
            {
                Document.DocumentName = Name;
                Document.Print();
                Toast.Show(null, ResStr(1));
            }
            catch (Exception e)
            {
                Program.ShowErrMsgBox(e.Message);
            }
            finally
            {
                // Runs after success or failure, so this instance's Document cannot be printed
                // again after Execute.
                Document.Dispose();
            }
        }

        private void Document_BeginPrint( object sender, PrintEventArgs e )
        {
            // Resets the counter so every print or preview run starts at page 1.
            PageNo = 1;
        }

        private void Document_PrintPage( object sender, PrintPageEventArgs e )
        {
            using (DrawingForm f = CreateLayoutForm())
            {
                f.DrawToGraphics(e, Document, 0.5);
                // HasMorePages is evaluated before the increment, so the subclass sees the number
                // of the page just drawn.
                e.HasMorePages = HasMorePages;
                PageNo = PageNo + 1;
            }
        }

        public MachineInfo Mc => ProductionPlanSearchConfigMixIn.GetMc(Plans.Config, Seq);

        public void WriteImageFile( System.Windows.Forms.Control owner )
        {
            FileInfo file = Program.Viewer.DocPath.ToDir().GetFile(Name + ".png");
            file = file.SelectWriteFileAndOpen(owner, "png");
            if (file == null) return;
            // Mirrors the print loop: page 1 first, and another page only while HasMorePages is
            // true for the page just written.
            PageNo = 1;
            for (;;)
            {
                WriteImageFile(file);
                if (HasMorePages.Not()) break;
                PageNo = PageNo + 1;
            }

            Toast.Show(null, ResStr(2));
        }

        private void WriteImageFile( FileInfo fileBase )
        {
            Skin.Dispose(dis =>
            {
                DrawingForm form = dis.Add(CreateLayoutForm());
                // The bitmap is five times the form size, which gives a sharper image than the
                // on-screen layout.
                Bitmap bmp = dis.Add(new Bitmap(form.Width * 5, form.Height * 5));
                Graphics g = dis.Add(Graphics.FromImage(bmp));
                g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias;
                form.DrawToGraphics(g);
                string name = fileBase.Name;
                if (IsMultiPage)
                {
                    // With IsMultiPage true, page 2 of "plan.png" is saved as "plan_2.png".
                    name = $"{fileBase.NameWithoutExtension()}_{PageNo}{fileBase.Extension}";
                }

                FileInfo newFile = fileBase.ChangeName(name);
                bmp.Save(newFile.FullName);
            });
        }

        public GalleVio.ProductionPlans.ProductionPlanList Plans => Seq.Plans;

        public CodeGeneratorBase CreateCodeGenerator()
        {
            // Code128 gets a bar width of 3. Any other BarcodeType reaches Exception() and throws.
            return this.BarcodeType.Switch()
                .Case(BarcodeType.Code128, () => (CodeGeneratorBase)new Code128Generator { BarWidth = 3 })
                .Case(BarcodeType.Qr, () => (CodeGeneratorBase)new QrCodeGenerator())
                .Exception();
        }

        static string ResStr( int no ) => ViewerPlugin.ResStr.Get("PrintSeq", no);
    }
}
