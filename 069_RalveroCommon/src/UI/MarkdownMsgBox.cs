/*
 * Shows a modal message box with Markdown text, built from the public properties set before Show.
 * On an STA thread Show runs the dialog directly. Otherwise it hands the dialog to the main form,
 * the first open form or the WPF main window, and returns Result once the dialog closes.
 */
using System.Drawing;
using System.Linq;
using System.Threading;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.Wpf;

namespace Ralvero.Common.UI; 
public class MarkdownMsgBox {
	public MarkdownMsgBox(string message = "", string title = "", MsgBoxButtons buttons = MsgBoxButtons.OK) {
		Program.Init();
		Message = message;
		// A blank or whitespace-only title falls back to the default caption.
		Title = title.IsNullOrWhiteSpace() ? "メッセージ" : title;
		Buttons = buttons;
	}

	public static MsgBoxButtons Show(string message, string title = "", MsgBoxButtons buttons = MsgBoxButtons.OK) {
		var box = new MarkdownMsgBox(message, title, buttons);
		return box.Show();
	}
	public static MsgBoxButtons ShowTopMost(string message, string title = "", MsgBoxButtons buttons = MsgBoxButtons.OK) {
		MarkdownMsgBox markdownBox = new(message, title, buttons) {
			TopMost = true
		};
		return markdownBox.Show();
	}

	private MarkdownMsgBoxForm Form { get; set; }
	public MsgBoxButtons Result { get; internal set; }

	public string StyleSheet { get; set; } = "";
	public Size Size { get; set; } = new(700, 350);
	public string Message { get; set; }
	public string Title { get; set; }
	public MsgBoxButtons Buttons { get; set; }
	public int Zoom { get; set; } = 100;
	public bool TopMost { get; set; }

	public bool ScrollBarsEnabled { get; set; }

	public MsgBoxButtons Show() {
		// Callers on an STA thread show the dialog directly. Other threads hand ShowInner to the
		// first UI owner available, in the order below, and run it on the current thread only when
		// none exists.
		if (Thread.CurrentThread.GetApartmentState() == ApartmentState.STA) {
			return ShowInner();
		}
		if (ValdaTec.MainForm != null) {
			return ValdaTec.MainForm.InvokeAndCast(ShowInner);
		}
		Form? firstForm = Application.OpenForms.Cast<Form>().FirstOrDefault();
		if (firstForm != null) {
			return firstForm.InvokeAndCast(ShowInner);
		}
		if (System.Windows.Application.Current?.MainWindow != null) {
			return System.Windows.Application.Current.MainWindow.Dispatcher.InvokeAndCast(ShowInner);
		}
		return ShowInner();
	}
	private MsgBoxButtons ShowInner() {
		// Each call makes a new form that reads its settings from this instance. Result is
		// returned only after the dialog has been shown and disposed.
		Form = new MarkdownMsgBoxForm { MsgBox = this };
		Skin.ProgressDisable(() => Form.ShowDialogAndDispose());
		return Result;
	}

}
