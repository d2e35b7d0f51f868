/*
 * Extension methods for WinForms controls cover UI-thread marshalling, collecting controls from a
 * tree, pushing a forced font name and size rate down a control tree and into components, tab
 * ordering, delayed busy display, IME state and double buffering. The static constructor binds
 * delegates to non-public framework members by reflection, falling back to public members or
 * private fields when binding fails. It also records in TChartSupport whether the chart type can
 * be loaded. ChangeFont applies the size rate once per root control, marking it with an extension
 * value, and then applies the font name. Show counts overlapping calls per control so that only
 * the last one to finish hides it.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Err = Ralvero.Common.Data.Err;
using Steema.TeeChart;


namespace Ralvero.Common.UI
{
  public static class ControlMixIn
  {
    [DllImport("Imm32.dll", CharSet = CharSet.Unicode)]
    private static extern int ImmGetContext(int hWnd);
    [DllImport("Imm32.dll", CharSet = CharSet.Unicode)]
    private static extern int ImmReleaseContext(int hWnd, int hIMC);
    [DllImport("Imm32.dll", CharSet = CharSet.Unicode)]
    private static extern int ImmGetOpenStatus(int hIMC);

    /// <summary>
    /// An empty string turns every font-name change off.
    /// </summary>
    public static string ForcedFontName { get; set; } = "";
    /// <summary>
    /// A value nearly equal to 1 turns size scaling off. At 1.25, for example, a 9 pt font becomes
    /// 11.25 pt.
    /// </summary>
    public static float ForcedFontSizeRate { get; set; } = 1f;
    /// <summary>
    /// Only the font-name change of TChartEx depends on this. Its size-rate change runs whenever
    /// TChartSupport is true.
    /// </summary>
    public static bool CanChangeTChartFontNameToForced { get; set; } = false;


    internal static Color DefaultControlColor { get; set; } = Color.FromArgb(248, 248, 248);


    static ControlMixIn()
    {
      ForcedFontName = "";
      // Each delegate first tries a framework internal, then its fallback. The HandleInternal
      // fallback returns IntPtr.Zero rather than reading Handle, so that reading the handle never
      // creates a window.
      RawBackColorDelegate = OrElse(() => TypeMixIn.CreateGetPropertyDelegate<Func<Control, Color>>(typeof(Control), "RawBackColor", BindingFlags.InvokeMethod | BindingFlags.NonPublic | BindingFlags.Instance), ctl => ctl.BackColor);
      MouseIsDownDelegate = OrElse(() => TypeMixIn.CreateGetPropertyDelegate<Func<ButtonBase, bool>>(typeof(ButtonBase), "MouseIsDown", BindingFlags.InvokeMethod | BindingFlags.NonPublic | BindingFlags.Instance), FieldGetter<ButtonBase, bool>("is_pressed", false));
      MouseIsOverDelegate = OrElse(() => TypeMixIn.CreateGetPropertyDelegate<Func<ButtonBase, bool>>(typeof(ButtonBase), "MouseIsOver", BindingFlags.InvokeMethod | BindingFlags.NonPublic | BindingFlags.Instance), FieldGetter<ButtonBase, bool>("is_entered", false));
      IsFontSetDelegate = OrElse(() => TypeMixIn.CreateMethodDelegate<Func<Control, bool>>(typeof(Control), "IsFontSet", BindingFlags.InvokeMethod | BindingFlags.NonPublic | BindingFlags.Instance), ctl => FieldGetter<Control, Font>("font", null)(ctl) != null);
      HandleInternalDelegate = OrElse(() => TypeMixIn.CreateGetPropertyDelegate<Func<Control, IntPtr>>(typeof(Control), "HandleInternal", BindingFlags.InvokeMethod | BindingFlags.NonPublic | BindingFlags.Instance), ctl => ctl.IsHandleCreated ? ctl.Handle : IntPtr.Zero);
      // DoubleBuffered is bound with no fallback.
      SetDoubleBufferedDelegate = TypeMixIn.CreateSetPropertyDelegate<Action<Control, bool>>(typeof(Control), "DoubleBuffered", BindingFlags.InvokeMethod | BindingFlags.NonPublic | BindingFlags.Instance);

      // typeof(TChart) sits in its own method, so a failure to load the chart assembly shows up at
      // this call, where it is caught and TChartSupport is set to false.
      try {
        GetTChartType();
        TChartSupport = true;
      } catch {
        TChartSupport = false;
      }
    }

    /// <summary>
    /// make reads a WinForms internal of Microsoft's .NET Framework; Mono's WinForms has other internals,
    /// so there the fallback stands in.
    /// </summary>
    static T OrElse<T>(Func<T> make, T fallback) where T : class
    {
      try {
        return make() ?? fallback;
      } catch {
        return fallback;
      }
    }

    /// <summary>Reads a private field (Mono's WinForms internals); def when there is none</summary>
    static Func<TObj, TValue> FieldGetter<TObj, TValue>(string name, TValue def)
    {
      var field = typeof(TObj).GetField(name, BindingFlags.NonPublic | BindingFlags.Instance);
      // If the field does not exist, or its value is not a TValue, the getter returns def.
      return obj => field?.GetValue(obj) is TValue value ? value : def;
    }

    static Type GetTChartType()
    {
      return typeof(TChart);
    }

    /// <summary>
    /// Strips trailing digits from the target's name and searches by the remaining prefix, so
    /// "textBox12" searches for "textBox". A name made only of digits leaves an empty prefix.
    /// </summary>
    public static SortedList<int, T> CreateControlList<T>(this Control container, T target) where T : Control
    {
      string name = target.Name;
      for (int i = name.Length - 1; i >= 0; i--) {
        int index;
        if (!int.TryParse(name.Right(1), out index)) {
          break;
        }
        name = name.Left(name.Length - 1);
      }

      return CreateControlList<T>(container, name);
    }

    /// <summary>
    /// Keys are the integer parsed from the part of the name after the prefix. With prefix "lbl",
    /// lbl1 and lbl2 give keys 1 and 2, and "lblX" is skipped. The same key found twice anywhere in
    /// the tree makes SortedList.Add throw ArgumentException.
    /// </summary>
    public static SortedList<int, T> CreateControlList<T>(this Control container, string name) where T : class
    {
      var list = new SortedList<int, T>();

      // create list of controls in this container
      foreach (Control ctl in container.Controls) {
        if (ctl is T && ctl.Name.StartsWith(name)) {
          int index;
          if (int.TryParse(ctl.Name.Mid(name.Length), out index)) {
            list.Add(index, ctl as T);
          }
        }
      }

      // apply to descendant container
      foreach (Control ctl in container.Controls) {
        // Recurses into every child, UserControls included, and merges their results into the same
        // keyed list.
        var childList = ctl.CreateControlList<T>(name);
        foreach (var p in childList) {
          list.Add(p.Key, p.Value);
        }
      }
      return list;
    }

    /// <summary>
    /// Adds direct children first, then each child's descendants. When ignoreUserControlChildren is
    /// true, a UserControl is itself included, but its inner controls are not.
    /// </summary>
    public static List<T> CreateControlList<T>(this Control container, bool ignoreUserControlChildren = true) where T : class
    {
      // create this container and all descendant container
      var list = new List<T>();

      // create list of controls in this container
      foreach (Control ctl in container.Controls) {
        if (ctl is T) {
          list.Add(ctl as T);
        }
      }

      // apply to descendant container
      foreach (Control ctl in container.Controls) {
        if (!ignoreUserControlChildren || !(ctl is UserControl)) {
          list.AddRange(ctl.CreateControlList<T>(ignoreUserControlChildren));
        }
      }

      return list;
    }

    /// <summary>
    /// Off the UI thread the call is queued and returns at once. On the UI thread the method runs
    /// synchronously.
    /// </summary>
    public static void BeginInvokeIfRequired(this Control ctl, Action method)
    {
      if (ctl.InvokeRequired) {
        ctl.BeginInvoke(method);
      } else {
        method();
      }
    }

    public static void InvokeIfRequired(this Control ctl, Action method)
    {
      if (ctl.InvokeRequired) {
        ctl.Invoke(method);
      } else {
        method();
      }
    }

    public static TResult InvokeIfRequired<TResult>(this Control ctl, Func<TResult> method)
    {
      if (ctl.InvokeRequired) {
        return (TResult)ctl.Invoke(method);
      } else {
        return method();
      }
    }

    /// <summary>
    /// Control.Invoke and BeginInvoke take a Delegate, and a lambda cannot convert to Delegate
    /// directly. These overloads let callers pass lambdas without casting.
    /// </summary>
    public static IAsyncResult BeginInvoke(this Control ctl, Action method)
    {
      return ctl.BeginInvoke(method);
    }

    public static void Invoke(this Control ctl, Action method)
    {
      ctl.Invoke(method);
    }

    public static TResult Invoke<TResult>(this Control ctl, Func<TResult> method)
    {
      return (TResult)ctl.Invoke(method);
    }

    public static TResult InvokeAndCast<TResult>(this Control ctl, Func<TResult> method)
    {
      return ctl.Invoke<TResult>(method);
    }

    public static T TagOrDefault<T>(this Control ctl)
    {
      return ctl.TagOrDefault(default(T));
    }

    /// <summary>
    /// A Tag that is null or not a T yields def.
    /// </summary>
    public static T TagOrDefault<T>(this Control ctl, T def)
    {
      if (ctl.Tag is T) {
        return (T)ctl.Tag;
      }
      return def;
    }

    /// <summary>
    /// Size scaling runs before the name change and only once per root control. A second call logs
    /// an error through Err.Common and skips the size step. The name step repeats harmlessly,
    /// because it only replaces fonts whose name differs.
    /// </summary>
    public static void ChangeFont(this Control ctl)
    {
      if (!ForcedFontSizeRate.NearlyEquals(1f)) {
        if (ctl.VerifyFontSizeRateChanged()) {
          ChangeFontSizeRate(ctl);
          ctl.SetExtensionValue(FontSizeRateChangedKey, true);
        }
      }

      ChangeFontName(ctl);
    }

    private const string FontSizeRateChangedKey = "FontSizeRateChanged";

    static bool VerifyFontSizeRateChanged(this Control ctl)
    {
      var ret = ctl.GetExtensionValue(FontSizeRateChangedKey, false);
      if (ret) {
        Err.Common.SetErr("ControlMixIn", $"ChangeFont Control({ctl.Name}) has already been executed");
      }
      return ret.Not();
    }

    static void ChangeFontSizeRate(this Control ctl)
    {
      if (ForcedFontSizeRate.NearlyEquals(1f)) {
        return;
      }
      if (VerifyFontSizeRateChanged(ctl).Not()) {
        return;
      }

      // Only fonts set explicitly on this control are scaled. An inherited font already follows
      // the parent, which was scaled first. At rate 1.2, a parent goes from 10 to 12 pt, and
      // scaling the child again would give 14.4 pt.
      if (IsFontSetDelegate(ctl)) {
        ctl.Font = ctl.Font.CreateSizeChangedFont(ctl.Font.Size * ForcedFontSizeRate);
      }

      if (TChartSupport) {
        ChangeFontSizeRateOfTChartEx(ctl);
      }
      ChangeFontSizeRateOfComponents(ctl);

      foreach (Control childCtl in ctl.Controls) {
        childCtl.ChangeFontSizeRate();
      }
    }

    static void ChangeFontName(this Control ctl)
    {
      if (ForcedFontName == "") {
        return;
      }
      // A child that inherits an already renamed font is skipped by this name comparison.
      if (ctl.Font.Name != ForcedFontName) {
        ctl.Font = ctl.Font.CreateNameChangedFont(ForcedFontName);
      }

      if (TChartSupport) {
        ChangeFontNameOfTChartEx(ctl);
      }
      ChangeFontNameOfComponents(ctl);

      foreach (Control childCtl in ctl.Controls) {
        childCtl.ChangeFontName();
      }
    }

    static void ChangeFontNameOfTChartEx(Control ctl)
    {
      if (CanChangeTChartFontNameToForced) {
        var tchartEx = ctl as TChartEx;
        tchartEx?.SetAllFontName(ForcedFontName);
      }
    }

    /// <summary>
    /// Components come only from Form and UserControl, through their non-public "components" field.
    /// If that field is absent or holds no IContainer, the list is empty.
    /// </summary>
    static IList<Component> GetComponents(this Control ctl)
    {
      var lst = new List<Component>();
      if ((ctl is Form || ctl is UserControl).Not()) {
        return lst;
      }

      var fld = ctl.GetType().GetField("components", BindingFlags.Instance | BindingFlags.NonPublic);
      if (fld == null) {
        return lst;
      }
      var container = fld.GetValue(ctl) as IContainer;
      if (container == null) {
        return lst;
      }

      foreach (Component component in container.Components) {
        if (component != null) {
          lst.Add(component);
        }
      }

      return lst;
    }

    static void ChangeFontNameOfComponents(Control ctl)
    {
      foreach (Component component in ctl.GetComponents()) {
        component.ChangeFontName();
      }
    }

    static void ChangeFontName(this Component component)
    {
      if (ForcedFontName == "") {
        return;
      }

      MethodInfo getter, setter;
      if (component.GetFontProperty(out getter, out setter).Not()) {
        return;
      }

      Skin.ExceptionIgnore(() => {
        var fnt = getter.Invoke(component, null) as Font;
        if (fnt.Name != ForcedFontName) {
          fnt = fnt.CreateNameChangedFont(ForcedFontName);
          setter.Invoke(component, new object[] { fnt });
        }
      });
    }

    /// <summary>
    /// Succeeds only when the type has a public Font property with both a public getter and a
    /// public setter. On false, the out values may be partly set.
    /// </summary>
    static bool GetFontProperty(this Component component, out MethodInfo getter, out MethodInfo setter)
    {
      getter = null;
      setter = null;

      if (component == null) {
        return false;
      }

      var prop = component.GetType().GetProperty("Font");
      if (prop == null) {
        return false;
      }

      getter = prop.GetGetMethod();
      if (getter == null) {
        return false;
      }

      setter = prop.GetSetMethod();
      if (setter == null) {
        return false;
      }
      return true;
    }

    static void ChangeFontSizeRateOfTChartEx(Control ctl)
    {
      var tchartEx = ctl as TChartEx;
      tchartEx?.SetAllFontSizeRate(ForcedFontSizeRate);
    }

    static void ChangeFontSizeRateOfComponents(Control ctl)
    {
      foreach (Component component in ctl.GetComponents()) {
        component.ChangeFontSizeRate();
      }
    }

    static void ChangeFontSizeRate(this Component component)
    {
      if (ForcedFontSizeRate.NearlyEquals(1f)) {
        return;
      }

      MethodInfo getter, setter;
      if (component.GetFontProperty(out getter, out setter).Not()) {
        return;
      }

      Skin.ExceptionIgnore(() => {
        var fnt = getter.Invoke(component, null) as Font;
        // Component fonts are scaled without the explicit-font check or the once-only marker used
        // for controls.
        fnt = fnt.CreateSizeChangedFont(fnt.Size * ForcedFontSizeRate);
        setter.Invoke(component, new object[] { fnt });
      });
    }


    public static void MoveCenter(this Control ctl)
    {
      var parent = ctl.Parent;
      if (parent == null) {
        return;
      }

      // Centers within the parent's client area using integer division. With a parent 300 wide and
      // a control 101 wide, x is 150 - 50 = 100.
      int x = parent.ClientRectangle.Width / 2 - ctl.Width / 2;
      int y = parent.ClientRectangle.Height / 2 - ctl.Height / 2;

      ctl.Location = new Point(x, y);
    }

    /// <summary>
    /// 指定されたコントロール内のすべてのコントロールのTabIndex順を整列する。
    /// </summary>
    /// <param name="ctl">TabIndexを更新するコントロール(LinerPanelはLeft→Top順、それ以外はTop→Left順)</param>
    public static void RefreshTabIndex(this Control ctl)
    {
      // Children are reordered before their parent. Any exception ends the pass silently, keeping
      // the indexes assigned so far.
      try {
        foreach (Control child in ctl.Controls) {
          if (child.Controls.Count > 0) {
            child.RefreshTabIndex();
          }
        }

        var ctls = new List<Control>();
        foreach (Control child in ctl.Controls) {
          ctls.Add(child);
        }

        // LinerPanel orders by column (Left, then Top), and everything else by row. Controls at
        // (10,0), (0,20) and (0,0) get tab indexes 1, 2 and 0 in a normal container.
        if (ctl is LinerPanel) {
          ctls.Sort((x, y) => (x.Left == y.Left) ? x.Top.CompareTo(y.Top) : x.Left.CompareTo(y.Left));
        } else {
          ctls.Sort((x, y) => (x.Top == y.Top) ? x.Left.CompareTo(y.Left) : x.Top.CompareTo(y.Top));
        }

        for (int i = 0; i < ctls.Count; i++) {
          if (ctls[i].TabIndex != i) {
            ctls[i].TabIndex = i;
          }
        }

      } catch (Exception) {
      }
    }


    public static bool MouseIsDown(this ButtonBase ctl)
    {
      return MouseIsDownDelegate(ctl);
    }

    public static bool MouseIsOver(this ButtonBase ctl)
    {
      return MouseIsOverDelegate(ctl);
    }


    internal static IntPtr HandleInternal(this Control ctl)
    {
      return HandleInternalDelegate(ctl);
    }

    /// <summary>
    /// A client rectangle of (0,0,100,50) with padding 5 on every side gives (5,5,90,40).
    /// </summary>
    public static Rectangle PaddedClientRectangle(this Control ctl)
    {
      var rect = ctl.ClientRectangle;
      return new Rectangle(rect.Left + ctl.Padding.Left, rect.Top + ctl.Padding.Top,
          rect.Width - ctl.Padding.Horizontal, rect.Height - ctl.Padding.Vertical);
    }

    public static Color RawBackColor(this Control ctl)
    {
      return RawBackColorDelegate(ctl);
    }

    public static void Show(this Control ctl, int delayMsec, Action action)
    {
      ctl.Show<int>(delayMsec, () => {
        action();
        return 0;
      });
    }

    /// <summary>
    /// Runs func on the calling thread while a background task shows ctl if func is still running
    /// after delayMsec. The task then polls every 50 ms until termAction clears isBusy. It hides
    /// ctl only if the per-control count, raised here and lowered in termAction, has dropped to
    /// zero, so overlapping calls keep the control visible.
    /// </summary>
    public static TResult Show<TResult>(this Control ctl, int delayMsec, Func<TResult> func)
    {
      bool isBusy = true;

      int count = 0;
      // The same Skin.LockByStr key guards every read and write of the count.
      Skin.LockByStr("{8EF6C273-8B0B-4B5F-A337-F338DDED00C7}", () => {
        count = ctl.GetExtensionValue("ControlMixIn.ShowCount", 0);
        ctl.SetExtensionValue("ControlMixIn.ShowCount", ++count);
      });

      Skin.Async(() => {
        System.Threading.Thread.Sleep(delayMsec);
        if (isBusy) {
          // BeginInvoke posts the visibility change to the UI thread without making the background
          // task wait for it.
          ctl.BeginInvoke(() => ctl.Visible = true);
        }
        while (isBusy) {
          System.Threading.Thread.Sleep(50);
        }

        int count2 = 0;
        Skin.LockByStr("{8EF6C273-8B0B-4B5F-A337-F338DDED00C7}", () => {
          count2 = ctl.GetExtensionValue("ControlMixIn.ShowCount", 0);
        });
        if (count2 <= 0) {
          ctl.BeginInvoke(() => ctl.Visible = false);
        }
      });

      Action termAction = () => {
        Skin.LockByStr("{8EF6C273-8B0B-4B5F-A337-F338DDED00C7}", () => {
          count = ctl.GetExtensionValue("ControlMixIn.ShowCount", 0);
          ctl.SetExtensionValue("ControlMixIn.ShowCount", --count);
        });

        isBusy = false;
      };

      // For Task results, termAction runs only when the task completes. If func throws before
      // returning a task, the count is still lowered and the exception is rethrown.
      if (typeof(System.Threading.Tasks.Task).IsAssignableFrom(typeof(TResult))) {
        System.Threading.Tasks.Task ret;
        try {
          ret = func() as System.Threading.Tasks.Task;
        } catch {
          termAction();
          throw;
        }
        var cont = ret.ContinueWith(x => {
          termAction();
        });
        // A plain Task result returns the continuation, which completes after termAction. A
        // Task<T> result returns the original task, so the caller can still get its value.
        return (TResult)(object)(typeof(TResult) == typeof(System.Threading.Tasks.Task) ? cont : ret);
      } else {
        try {
          return func();
        } finally {
          termAction();
        }
      }
    }


    internal static EventHandlerList GetEventHandlerList(this Control ctl)
    {
      return ctl.GetType().GetProperty("Events", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(ctl, null) as EventHandlerList;
    }

    /// <summary>
    /// Looks up the static EVENT_LOAD key, then removes the combined delegate stored under it,
    /// which takes off every Load handler at once.
    /// </summary>
    internal static void RemoveLoadEventHandler(this UserControl ctl)
    {
      var eventLoad = typeof(UserControl).GetField("EVENT_LOAD", BindingFlags.NonPublic | BindingFlags.Static).GetValue(ctl);

      var eventHandlerList = ctl.GetEventHandlerList();
      eventHandlerList.RemoveHandler(eventLoad, eventHandlerList[eventLoad]);
    }

    public static List<Control> ToList(this Control.ControlCollection items)
    {
      return items.Cast<Control>().ToList();
    }

    /// <summary>
    /// Children are scaled first, so any inherited font is fixed as an explicit scaled font before
    /// the parent's font changes. In a DataGridView, only cells with their own style font are
    /// rescaled, and every row height and column width is multiplied by scale.
    /// </summary>
    public static void ScaleFont(this Control ctl, float scale)
    {
      foreach (Control child in ctl.Controls) {
        child.ScaleFont(scale);
      }
      
      var dg = ctl as DataGridView;
      if (dg != null) {
        foreach (DataGridViewRow row in dg.Rows) {
          foreach (DataGridViewCell cell in row.Cells) {
            if (cell.Style.Font != null) {
              cell.Style.Font = cell.InheritedStyle.Font.CreateSizeChangedFont(cell.InheritedStyle.Font.Size * scale);
            }
          }
          row.Height = (row.Height * scale).ToInt();
        }
        foreach (DataGridViewColumn column in dg.Columns) {
          column.Width = (column.Width * scale).ToInt();
        }
      }

      ctl.Font = ctl.Font.CreateSizeChangedFont(ctl.Font.Size * scale);
    }

    /// <summary>
    /// ResumeLayout runs in finally, so layout resumes even if action throws.
    /// </summary>
    public static void SuspendLayout(this Control ctl, Action action)
    {
      try {
        ctl.SuspendLayout();
        action();
      } finally {
        ctl.ResumeLayout();
      }
    }

    /// <summary>
    /// The read runs on the UI thread, which owns the window. Reading Handle creates the window if
    /// it does not exist yet.
    /// </summary>
    public static bool GetImeOn(this Control ctl)
    {
      return ctl.InvokeAndCast(() => {
        return GetImeOn(ctl.Handle);
      });
    }

    internal static bool GetImeOn(IntPtr windowHandle)
    {
      // The context is released after its open status is read, and any nonzero status counts as
      // IME on.
      int hIMC = ImmGetContext((int)windowHandle);
      int OpenStatus = ImmGetOpenStatus(hIMC);
      ImmReleaseContext((int)windowHandle, hIMC);
      return (OpenStatus != 0);
    }

    public static void SetDoubleBuffered(this Control ctl, bool enabled = true, bool recursive = false)
    {
      SetDoubleBufferedDelegate(ctl, enabled);
      if (recursive.Not()) {
        return;
      }
      // The list already holds every descendant, including controls inside UserControls, so each
      // child is set without recursion. TChart and LegendView are left unchanged.
      foreach (var child in ctl.CreateControlList<Control>(false)) {
        if (!(child is TChart) && !(child is LegendView)) {
          child.SetDoubleBuffered(enabled);
        }
      }
    }

    /// <summary>
    /// These are assigned once, in the static constructor.
    /// </summary>
    static readonly Func<Control, Color> RawBackColorDelegate;
    static readonly Func<ButtonBase, bool> MouseIsDownDelegate;
    static readonly Func<ButtonBase, bool> MouseIsOverDelegate;
    static readonly Func<Control, bool> IsFontSetDelegate;
    static readonly Func<Control, IntPtr> HandleInternalDelegate;
    static readonly Action<Control, bool> SetDoubleBufferedDelegate;

    static readonly bool TChartSupport;
  }
}
