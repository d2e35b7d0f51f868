/*
 * Binds WPF controls to properties of a config object through EditorFlow<TConfig>. Each overload
 * builds two delegates, one that shows a config value in the control and one that reads the
 * control's current value back, and hands them to flow.Add with the property expression, which
 * decides when they run. The overloads differ by control and value type: paths resolved against a
 * default directory, numeric boxes with a range, radio buttons tied to one value, sliders kept
 * inside their bounds, and nested config controls that do their own transfer.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using System;
using System.Linq.Expressions;
using System.Windows.Controls;

namespace Ralvero.Common.Wpf
{
    public static class EditorFlowMixIn
    {
        // String
        public static void Add<TConfig>(this EditorFlow<TConfig> flow, TextBox ctl, Expression<Func<TConfig, string>> configGetAction)
        {
            // ctlToConfigAction receives a config value and shows it in the control; ctlGetAction
            // is the reverse direction.
            var ctlToConfigAction = new Action<string>((value) =>
            {
                ctl.Text = value;
                return;
            });
            var ctlGetAction = new Func<string>(() =>
            {
                return ctl.Text;
            });

            flow.Add(ctlToConfigAction, ctlGetAction, configGetAction);
        }

        // FileInfo
        public static void Add<TConfig>(this EditorFlow<TConfig> flow, TextBox ctl, Expression<Func<TConfig, System.IO.FileInfo>> configGetAction, System.IO.DirectoryInfo defaultDir)
        {
            var ctlToConfigAction = new Action<System.IO.FileInfo>((value) =>
            {
                // A null FileInfo empties the box instead of leaving the previous text.
                ctl.Text = value?.FullName ?? "";
                return;
            });
            var ctlGetAction = new Func<System.IO.FileInfo>(() =>
            {
                // Blank or whitespace-only text reads back as null, matching the empty text
                // written for null.
                if (string.IsNullOrWhiteSpace(ctl.Text)) return null;
                // Text that IsFullPath rejects is looked up through defaultDir.GetFile; full paths
                // convert directly with ToFile.
                return !ctl.Text.IsFullPath() ? defaultDir.GetFile(ctl.Text) : ctl.Text.ToFile();
            });

            flow.Add(ctlToConfigAction, ctlGetAction, configGetAction);
        }

        // DirectoryInfo
        public static void Add<TConfig>(this EditorFlow<TConfig> flow, TextBox ctl, Expression<Func<TConfig, System.IO.DirectoryInfo>> configGetAction, System.IO.DirectoryInfo defaultDir)
        {
            var ctlToConfigAction = new Action<System.IO.DirectoryInfo>((value) =>
            {
                ctl.Text = value?.FullName ?? "";
                return;
            });
            var ctlGetAction = new Func<System.IO.DirectoryInfo>(() =>
            {
                if (string.IsNullOrWhiteSpace(ctl.Text)) return null;
                // Same rule as the file case: non-full paths go through defaultDir.GetDirectory,
                // full paths through ToDir.
                return ctl.Text.IsFullPath() == false ? defaultDir.GetDirectory(ctl.Text) : ctl.Text.ToDir();
            }
            );

            flow.Add(ctlToConfigAction, ctlGetAction, configGetAction);
        }

        // Bool
        public static void Add<TConfig>(this EditorFlow<TConfig> flow, CheckBox ctl, Expression<Func<TConfig, bool>> configGetAction)
        {
            var ctlToConfigAction = new Action<bool>((value) =>
            {
                ctl.IsChecked = value;
                return;
            });
            var ctlGetAction = new Func<bool>(() =>
            {
                // IsChecked.Value throws when the check box is in its null (indeterminate) state;
                // the setter above only ever writes true or false.
                return ctl.IsChecked.Value;
            });

            flow.Add(ctlToConfigAction, ctlGetAction, configGetAction);
        }

        // IConvertible+IComparable
        public static void Add<TConfig, TValue>(this EditorFlow<TConfig> flow, NumericBox ctl, Expression<Func<TConfig, TValue>> configGetAction, Func<Data.Range<TValue>> getRange) where TValue: struct, IComparable<TValue>
        {
            // getRange is called on every write, so a range that depends on other settings is
            // current when the value is shown.
            var ctlToConfigAction = new Action<TValue>((value) =>
            {
                ctl.SetValue(value, getRange());
                return;
            });
            var ctlGetAction = new Func<TValue>(() =>
            {
                // NaN もOK
                if (typeof(TValue) == typeof(double))
                {
                    // Text that does not parse as a double, in a box that accepts typed input, is
                    // returned as NaN instead of the box's numeric Value.
                    if (ctl.Text.IsDbl() == false && ctl.CanInputText)
                        return (TValue)(ValueType)double.NaN;
                }
                if (typeof(TValue) == typeof(float))
                {
                    if (ctl.Text.IsFloat() == false && ctl.CanInputText)
                        return (TValue)(ValueType)float.NaN;
                }

                // Otherwise the control's Value is turned into text and parsed into TValue by
                // IniBase.StrToT.
                return IniBase.StrToT<TValue>(ctl.Value.ToString());
            });

            flow.Add(ctlToConfigAction, ctlGetAction, configGetAction);
        }

        // IConvertible+IComparable
        public static void Add<TConfig, TValue>(this EditorFlow<TConfig> flow, NumericBox ctl, Expression<Func<TConfig, TValue>> configGetAction, Func<TConfig,Data.Range<TValue>> getRange) where TValue : struct, IComparable<TValue>
        {
            // Adapts a config-dependent range by applying it to flow.Config each time the range is
            // needed, so it follows the config the flow holds at that moment.
            Add(flow, ctl, configGetAction, () =>
            { 
                return getRange(flow.Config);
            });
        }

        // RadioButton
        public static void Add<TConfig, TValue>(this EditorFlow<TConfig> flow, RadioButton ctl, Expression<Func<TConfig, TValue>> configGetAction, TValue targetValue) where TValue: struct
        {
            Func<TValue> configGetAction2;
            // GetGetter is given flow.Config as it stands when the binding is made;
            // configGetAction2 is the resulting reader of the property.
            configGetAction.GetGetter(flow.Config, out configGetAction2);
            var ctlToConfigAction = new Action<TValue>((value) =>
            {
                ctl.IsChecked = value.Equals(targetValue);
                return;
            });
            var ctlGetAction = new Func<TValue>(() =>
            {
                // An unchecked button returns the stored value, so of several buttons bound to one
                // property only the checked one changes it; e.g. buttons for A and B with B
                // checked give A's reader the stored value and B's reader B.
                return (ctl.IsChecked == true) ? targetValue : configGetAction2();
            });

            flow.Add(ctlToConfigAction, ctlGetAction, configGetAction);
        }

        // BoolBox
        public static void Add<TConfig>(this EditorFlow<TConfig> flow, BoolBox ctl, Expression<Func<TConfig, bool>> configGetAction)
        {
            var ctlToConfigAction = new Action<bool>((value) =>
            {
                ctl.Value = value;
                return;
            });
            var ctlGetAction = new Func<bool>(() =>
            {
                return ctl.Value;
            });

            flow.Add(ctlToConfigAction, ctlGetAction, configGetAction);
        }

        // ToggleButton
        public static void Add<TConfig>(this EditorFlow<TConfig> flow, System.Windows.Controls.Primitives.ToggleButton ctl, Expression<Func<TConfig, bool>> configGetAction)
        {
            var ctlToConfigAction = new Action<bool>((value) =>
            {
                ctl.IsChecked = value;
                return;
            });
            var ctlGetAction = new Func<bool>(() =>
            {
                // Same as the CheckBox case, including the throw on a null IsChecked.
                return ctl.IsChecked.Value;
            });

            flow.Add(ctlToConfigAction, ctlGetAction, configGetAction);
        }

        // ConfigCtlBase
        public static void Add<TConfig, TValue>(this EditorFlow<TConfig> flow, ConfigCtlBase ctl, Func<TConfig, TValue> configGetAction) where TValue : Data.ConfigBase
        {
            // Nested configs skip the value pair: the sub-config is assigned through dynamic, so
            // the Config property is found at run time on the actual control type and a control
            // without one fails there; then the control fills itself, and the reverse step only
            // asks it to write back.
            flow.AddConfigToCtl(() =>
            {
                (ctl as dynamic).Config = configGetAction(flow.Config);
                ctl.ConfigToCtl();
            });
            flow.AddCtlToConfig(() =>
            {
                ctl.CtlToConfig();
            });
        }

        // Slider
        public static void Add<TConfig, TValue>(this EditorFlow<TConfig> flow, Slider ctl, Expression<Func<TConfig, TValue>> configGetAction) where TValue : struct
        {
            var ctlToConfigAction = new Action<TValue>((value) =>
            {
                // Value
                double v = value.ToString().ToDbl();
                // The value goes through its text form into a double and is clamped to the
                // slider's bounds, e.g. 150 with Maximum 100 is shown as 100.
                v = v.ToBetween(ctl.Minimum, ctl.Maximum);
                ctl.Value = v;
                return;
            });
            var ctlGetAction = new Func<TValue>(() =>
            {
                // The slider's double reaches TValue only as StrToT parses its text.
                return IniBase.StrToT<TValue>(ctl.Value.ToString());
            });

            flow.Add(ctlToConfigAction, ctlGetAction, configGetAction);
        }
    }
}
