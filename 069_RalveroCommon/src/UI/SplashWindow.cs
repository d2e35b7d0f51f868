/*
 * Starts a wait that, once an application form outside this library's namespace is open, brings
 * that form to the front so the splash shown through Skin.Progress does not stay over it. The work
 * runs inside Skin.Async and Skin.ExceptionIgnore, polls the open forms, and gives up after two
 * minutes.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using System.Threading;
using System.Diagnostics;
using Ralvero.Common.Data;

namespace Ralvero.Common.UI {
  public class SplashWindow {
    /// <summary>
    /// The product name is used as the caption prefix.
    /// </summary>
    public static void ShowAsync() {
      ShowAsync(Application.ProductName);
    }

    public static void ShowAsync(string appName) {
      // The caption is appName, then "  Ver.", then the product version.
      Skin.Async(() => {
        Skin.ExceptionIgnore(() => {
          Skin.Progress(appName + "  Ver." + Application.ProductVersion, 0, () => {
            var sw = Stopwatch.StartNew();

            List<Form> forms;
            // Polls every 100 ms, and forms is rebuilt on each pass, so only the last snapshot is
            // used below.
            while (true) {
              forms = new List<Form>();
              //スプラッシュウィンドウが表示されるまで待つ。
              Thread.Sleep(100.MSec());
              //2分以上待っても表示されない場合はスプラッシュウィンドウを使用していないものと判断し、
              //開いたフォームの上にウィンドウを表示させないようにするための処理を行わない。
              if (sw.Elapsed > 2.Minute()) {
                return;
              }

              forms = Application.OpenForms.ToList();

              // Forms from the Ralvero.Common namespace, such as the splash itself, are excluded
              // so the loop waits for an application window.
              forms.RemoveAll(x => x.GetType().Namespace.StartsWith("Ralvero.Common"));
              if (forms.Any()) {
                break;
              }
            }
            //トップウィンドウの上にスプラッシュウィンドウが被らないように少し待つ。
            Thread.Sleep(0.5.Sec());

            var bottom = forms.First();
            if (bottom == null) {
              return;
            }
            // Invoke runs Activate on the form's own UI thread, because this code runs outside it.
            // forms.First() is the same form as bottom.
            bottom.Invoke(new Action(() => {
              //トップウィンドウを最前面に持ってくる。
              forms.First().Activate();
            }));
          });
        });
      }); 
    }
  }
}
