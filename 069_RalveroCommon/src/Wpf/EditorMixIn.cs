/*
 * Makes Enter act like Tab in a window: StartEnterToTab hooks the window's KeyUp and Closed
 * events, and Closed removes both handlers again. Enter in a single-line TextBox moves focus to
 * the next control, or to the previous one with Shift held, unless the IME is on.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using System;
using System.Windows;
using System.Windows.Input;

namespace Ralvero.Common.Wpf
{
    public static class EditorMixIn
    {
        public static void StartEnterToTab(this Ralvero.Common.UI.Editor editor, Window win)
        {
            // The handlers are static; calling this twice for one window adds them twice, so Enter
            // would move focus two steps.
            win.KeyUp += win_KeyUp;
            win.Closed += win_Closed;
        }

        static void win_Closed(object sender, EventArgs e)
        {
            var win = sender as Window;
            if (win == null) return
                ;
            win.KeyUp -= win_KeyUp;
            win.Closed -= win_Closed;
        }

        static void win_KeyUp(object sender, KeyEventArgs e)
        {
            if (e.Key != Key.Return) return;

            // フォーカスされているコントロールを取得する
            var win = sender as Window;
            if (win == null) return;
            var ctl = FocusManager.GetFocusedElement(win) as FrameworkElement;
            var textbox = ctl as System.Windows.Controls.TextBox;
            // Anything other than a TextBox with AcceptsReturn false keeps Enter's normal
            // behavior, including multi-line boxes that need Return for new lines.
            if (!(textbox != null && !textbox.AcceptsReturn)) return;
            // While the IME is on, Enter confirms the composition, so focus stays put.
            if (ctl.GetImeOn())
                return;

            // 次のコントロールにフォーカスを移動させる
            var fdirection = (Keyboard.Modifiers == ModifierKeys.Shift) ? FocusNavigationDirection.Previous : FocusNavigationDirection.Next;
            ctl.MoveFocus(new TraversalRequest(fdirection));
            // Enterキーコードの後処理をさせないために

            // イベントのハンドラーが呼び出される前に false に設定している場合、
            // 現在のルーティングイベントは処理されず、そのイベントに関連する制御要素のアクションが実行されません。
            e.Handled = true;
        }
    }
}
