/*
 * Shows a print dialog for a PrintDocument and renders a document's pages into bitmaps. ShowDialog
 * copies the chosen settings back only when the result passes IsOk. CreateBitmaps temporarily
 * installs a preview controller, prints into it, and scales each recorded page to 2000 pixels on
 * its longer side. It then restores the original controller.
 */
using System.Collections.Generic;
using System.Linq;
using System.Drawing.Printing;
using System.Windows.Forms;
using System.Drawing;
using Ralvero.Common.UI;

namespace Ralvero.Common.Data;

public static class PrintDocumentMixIn
{
    /// <summary>
    /// 호스트윈폼을 소유자로 하여, 인쇄의 출력창을 표시합니다.
    /// </summary>
    /// <param name="doc"></param>
    /// <param name="owner"></param>
    /// <returns></returns>
    public static DialogResult ShowDialog(this PrintDocument doc, IWin32Window owner)
    {
        PrintDialog dlg = new PrintDialog();
        // The dialog opens with the document's current settings, so earlier choices appear
        // preselected.
        dlg.PrinterSettings = doc.PrinterSettings;
        DialogResult res = dlg.ShowDialog(owner);
        if (res.IsOk())
        {
            doc.PrinterSettings = dlg.PrinterSettings;
        }
        return res;
    }
    /// <summary>
    /// 인쇄 도큐먼트에서 비트맵 이미지들을 만듭니다.
    /// </summary>
    /// <param name="doc"></param>
    /// <returns></returns>
    public static List<Bitmap> CreateBitmaps(this PrintDocument doc)
    {
        // The current controller is saved so the finally block can put it back.
        PrintController controller = doc.PrintController;

        try
        {
            PreviewPrintController controller2 = new PreviewPrintController();
            controller2.UseAntiAlias = true;
            doc.PrintController = controller2;
            // With the preview controller installed, Print records each page as an image instead
            // of sending it to a printer.
            doc.Print();
            return controller2.GetPreviewPageInfo().ToList(x => x.Image).ToList(
                meta =>
                {
                    int width = 2000;
                    int height = 2000;
                    if (meta.Width > meta.Height)
                    {
                        // A page of 850×1100 takes the else branch: width = 2000·850/1100 = 1545
                        // after integer division, and height stays 2000.
                        height = 2000 * meta.Height / meta.Width;
                    }
                    else
                    {
                        width = 2000 * meta.Width / meta.Height;
                    }
                    Bitmap image = new Bitmap(width, height);
                    using (Graphics g = Graphics.FromImage(image))
                    {
                        g.DrawImage(meta, image.GetRect());
                        // The recorded page image is released once it has been drawn, so only the
                        // new bitmaps remain.
                        meta.Dispose();
                        return image;
                    }
                });
        }
        finally
        {
            // Runs even when Print or the conversion throws, so the document is never left holding
            // the preview controller.
            doc.PrintController = controller;
        }
    }
}
