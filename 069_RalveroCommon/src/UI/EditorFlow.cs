/*
 * Keeps a TConfig object and WinForms controls in step by holding two lists of delegates: one
 * copies config values into controls, the other copies control values back. The typed Add
 * overloads wrap each control in a getter and a setter. The expression-based Add turns the config
 * property expression into accessors and registers one closure per direction. ConfigToCtl and
 * CtlToConfig each run their list in registration order with a direction flag set. Any Add made
 * while a pass runs executes at once for that direction and is dropped for the other, so blocks
 * registered through Add(Action) replay their nested Adds on every pass.
 */
using System;
using System.Collections.Generic;
using System.Linq.Expressions;
using System.Windows.Forms;
using System.IO;
using Ralvero.Common.Data;
using Err = Ralvero.Common.Data.Err;
using Ralvero.Common.UI;
using System.Runtime.CompilerServices;

namespace Ralvero.Common.UI
{
    /// <summary>
    /// 画面とConfigプロパティをつなぐ機能
    /// </summary>
    public class EditorFlow<TConfig> : System.Collections.IEnumerable
    {


        #region フロントエンド

        // ============================================================

        // TextBox

        /// <summary>
        /// ConfigとCtlの双方向データバインドを行います
        /// cf) AddCtlToConfig
        /// cf) AddConfigToCtl
        /// </summary>
        /// <param name="ctl">対象のコントロール</param>
        /// <param name="configGetAction">Configのプロパティ。例) () => Config.User.Password</param>
        public EditorFlow<TConfig> Add(TextBox ctl, Expression<Func<TConfig, string>> configGetAction)
        {
            // The text is copied unchanged both ways; since TextBox.Text never returns null, a
            // null config string comes back as an empty string after a round trip.
            Action<string> ctlSetAction = (value) => ctl.Text = value;
            Func<string> ctlGetAction = () => { return ctl.Text; };

            this.Add(ctlSetAction, ctlGetAction, configGetAction);
            return this;
        }

        /// <summary>
        /// 最終的には次も満たす
        /// [String]->IniBase.StrToT, [FileInfo]->StringMixIn.ToFile
        /// </summary>
        /// <param name="ctl">対象のコントロール</param>
        /// <param name="configGetAction">
        /// Configのプロパティ。
        /// 例) () => Config.User.Password
        /// </param>
        /// <param name="defaultDir">
        /// コントロールのテキストに相対パスが格納されていた場合に、defaultDirの絶対パスが入るとみなす機能。
        /// テキストに相対パスを放り込んだときに動く。
        /// </param>
        public void Add(TextBox ctl, Expression<Func<TConfig, FileInfo>> configGetAction, DirectoryInfo defaultDir)
        {
            // A null value clears the box; otherwise FileInfo.FullName is shown, so a path typed
            // as relative is displayed absolute after the next ConfigToCtl.
            Action<FileInfo> ctlSetAction = (value) => ctl.Text = value?.FullName ?? "";
            Func<FileInfo> ctlGetAction = () =>
            {
                // Blank or whitespace-only text becomes null, so no file object is built from an
                // empty path.
                if (StringMixIn.IsNullOrWhiteSpace(ctl.Text)) return null;

                // Text that IsFullPath accepts is converted directly; any other text is resolved
                // through defaultDir.GetFile, so defaultDir is consulted only for relative input.
                if (ctl.Text.IsFullPath())
                    return ctl.Text.ToFile();
                else
                    return defaultDir.GetFile(ctl.Text);
            };

            this.Add(ctlSetAction, ctlGetAction, configGetAction);
        }

        /// <summary>
        /// 最終的には次も満たす
        /// [String]->IniBase.StrToT, [DirectoryInfo]->StringMixIn.ToDir
        /// </summary>
        /// <param name="ctl">対象のコントロール</param>
        /// <param name="configGetAction">
        /// Configのプロパティ。
        /// 例) () => Config.User.Password
        /// </param>
        /// <param name="defaultDir">
        /// コントロールのテキストに相対パスが格納されていた場合に、defaultDirの絶対パスが入るとみなす機能。
        /// テキストに相対パスを放り込んだときに動く。
        /// </param>
        public void Add(TextBox ctl, Expression<Func<TConfig, DirectoryInfo>> configGetAction, DirectoryInfo defaultDir)
        {
            Action<DirectoryInfo> ctlSetAction = (value) => ctl.Text = value?.FullName ?? "";
            Func<DirectoryInfo> ctlGetAction = () =>
            {
                if (StringMixIn.IsNullOrWhiteSpace(ctl.Text)) return null;

                if (ctl.Text.IsFullPath())
                    return ctl.Text.ToDir();
                else
                    return defaultDir.GetDirectory(ctl.Text);
            };

            this.Add(ctlSetAction, ctlGetAction, configGetAction);
        }


        // ============================================================

        // CheckBox

        /// <summary>
        /// ConfigとCtlの双方向データバインドを行います
        /// </summary>
        /// <param name="ctl">対象のコントロール</param>
        /// <param name="configGetAction">
        /// Configのプロパティ。
        /// 例) () => Config.User.Password
        /// </param>
        public void Add(CheckBox ctl, Expression<Func<TConfig, bool>> configGetAction)
        {
            // CheckBox.Checked also reads true for an indeterminate box, so the config sees only
            // two states.
            Action<bool> ctlSetAction = (value) => ctl.Checked = value;
            Func<bool> ctlGetAction = () => ctl.Checked;

            this.Add(ctlSetAction, ctlGetAction, configGetAction);
        }


        // ============================================================

        // 数値系

        public void Add<TValue>(NumericBox ctl, Expression<Func<TConfig, TValue>> configGetAction, Func<Range<TValue>> getRange) where TValue : struct, IComparable<TValue>
        {
            // getRange is called on every write, not once at registration, so a range that depends
            // on other config values uses their state at the moment this entry runs.
            Action<TValue> ctlSetAction = (value) => ctl.SetValue(value, getRange());
            Func<TValue> ctlGetAction = () =>
            {
                // For double and float, text that does not parse while the box accepts typed input
                // reads as NaN instead of the last Value; e.g. text "1.2.3" stores NaN. The cast
                // goes through object because a generic TValue cannot be converted from double
                // directly.
                if (typeof(TValue) == typeof(double) && ctl.Text.IsDbl().Not() && ctl.CanInputText)
                    return (TValue)(Object)Double.NaN;

                if (typeof(TValue) == typeof(float) && ctl.Text.IsFloat().Not() && ctl.CanInputText)
                    return (TValue)(Object)Single.NaN;

                // In every other case Value is turned into text and parsed by IniBase.StrToT,
                // which lets one getter serve any numeric TValue whatever type Value has.
                return IniBase.StrToT<TValue>(ctl.Value.ToString());
            };

            this.Add(ctlSetAction, ctlGetAction, configGetAction);
        }
        public EditorFlow<TConfig> Add<TValue>(NumericBox ctl, Expression<Func<TConfig, TValue>> configGetAction, Func<TConfig, Range<TValue>> getRange) where TValue : struct, IComparable<TValue>
        {
            // Binds the config-based range selector to this flow's Config, so the range is read
            // afresh from it on each write.
            this.Add(ctl, configGetAction, () => getRange(Config));
            return this;
        }

        /// <summary>
        /// Same getter rules as the NumericBox binding, with GetCanInputText deciding whether
        /// unparsable text reads as NaN; callers reach it through the Func&lt;TConfig, Range&gt;
        /// overload.
        /// </summary>
        private void Add<TValue>(NumericUpDown ctl, Expression<Func<TConfig, TValue>> configGetAction, Func<Range<TValue>> getRange) where TValue : struct, IComparable<TValue>
        {
            Action<TValue> ctlSetAction = (value) => ctl.SetValue(value, getRange());
            Func<TValue> ctlGetAction = () =>
            {
                if (typeof(TValue) == typeof(double) && ctl.Text.IsDbl().Not() && ctl.GetCanInputText())
                    return (TValue)(Object)Double.NaN;

                if (typeof(TValue) == typeof(float) && ctl.Text.IsFloat().Not() && ctl.GetCanInputText())
                    return (TValue)(Object)Single.NaN;

                return IniBase.StrToT<TValue>(ctl.Value.ToString());
            };

            this.Add(ctlSetAction, ctlGetAction, configGetAction);
        }
        public void Add<TValue>(NumericUpDown ctl, Expression<Func<TConfig, TValue>> configGetAction, Func<TConfig, Range<TValue>> getRange) where TValue : struct, IComparable<TValue>
        {
            this.Add(ctl, configGetAction, () => getRange(Config));
        }


        // ============================================================

        // チェック状態

        /// <summary>
        /// ConfigとCtlの双方向データバインドを行います
        /// </summary>
        /// <param name="ctl">対象のコントロール</param>
        /// <param name="configGetAction">
        /// Configのプロパティ。
        /// 例) () => Config.User.Password
        /// </param>
        public EditorFlow<TConfig> Add(BoolBox ctl, Expression<Func<TConfig, bool>> configGetAction)
        {
            Action<bool> ctlSetAction = (value) => ctl.Value = value;
            Func<bool> ctlGetAction = () => ctl.Value;

            this.Add(ctlSetAction, ctlGetAction, configGetAction);
            return this;
        }



        // ============================================================

        // DataGridViewCell

        /// <summary>
        /// ConfigとCtlの双方向データバインドを行います
        /// </summary>
        /// <param name="ctl">対象のコントロール</param>
        /// <param name="configGetAction">
        /// Configのプロパティ。
        /// 例) () => Config.User.Password
        /// </param>
        public void Add<TValue>(DataGridViewCell ctl, Expression<Func<TConfig, TValue>> configGetAction)
        {
            // The cell's Value is object-typed, so the config value is stored boxed; reading is
            // left to GetValue, which is given default(TValue).
            Action<TValue> ctlSetAction = (value) => ctl.Value = value;
            Func<TValue> ctlGetAction = () => ctl.GetValue(default(TValue));

            this.Add(ctlSetAction, ctlGetAction, configGetAction);
        }
        public void Add<TValue>(DataGridViewNumericCell ctl, Expression<Func<TConfig, TValue>> configGetAction, Func<Range<TValue>> getRange) where TValue : struct, System.IComparable<TValue>
        {
            // As with the numeric boxes, getRange is evaluated on each write, not once.
            Action<TValue> ctlSetAction = (value) => ctl.SetValue(value, getRange());
            Func<TValue> ctlGetAction = () => ctl.GetValue(default(TValue));

            this.Add(ctlSetAction, ctlGetAction, configGetAction);
        }
        public void Add<TValue>(DataGridViewNumericCell ctl, Expression<Func<TConfig, TValue>> configGetAction, Func<TConfig, Range<TValue>> getRange) where TValue : struct, System.IComparable<TValue>
        {
            this.Add(ctl, configGetAction, () => getRange(Config));
        }

        // ============================================================

        /// <summary>
        /// ConfigとCtlの双方向データバインドを行います
        /// </summary>
        /// <param name="ctl">対象のコントロール</param>
        /// <param name="configGetAction">
        /// Configのプロパティ。
        /// 例) () => Config.User.Password
        /// </param>
        public void Add<TValue>(DataGridViewComboBoxCell ctl, Expression<Func<TConfig, TValue>> configGetAction)
        {
            Action<TValue> ctlSetAction = ctl.SelectItem;
            Func<TValue> ctlGetAction = ctl.SelectedItem<TValue>;

            this.Add(ctlSetAction, ctlGetAction, configGetAction);
        }

        /// <summary>
        /// Binds a combo box whose items carry the values (Nameable items, as ComboBoxMixIn.Set
        /// fills them): the config value selects its item, the selected item's value goes back.
        /// </summary>
        public void Add<TValue>(ComboBox ctl, Expression<Func<TConfig, TValue>> configGetAction)
        {
            Action<TValue> ctlSetAction = ctl.SelectItem;
            Func<TValue> ctlGetAction = ctl.SelectedItem<TValue>;

            this.Add(ctlSetAction, ctlGetAction, configGetAction);
        }



        // ============================================================

        // TrackBar

        /// <summary>
        /// ConfigとCtlの双方向データバインドを行います
        /// </summary>
        /// <param name="ctl">対象のコントロール</param>
        /// <param name="configGetAction">
        /// Configのプロパティ。
        /// 例) () => Config.User.Password
        /// </param>
        public void Add(TrackBar ctl, Expression<Func<TConfig, int>> configGetAction)
        {
            // Minimum and Maximum are read at each write and passed to ToBetween before assigning,
            // because TrackBar.Value throws ArgumentOutOfRangeException for values outside that
            // range.
            Action<int> ctlSetAction = (value) => { value = value.ToBetween(ctl.Minimum, ctl.Maximum); ctl.Value = value; };
            Func<int> ctlGetAction = () => ctl.Value;

            this.Add(ctlSetAction, ctlGetAction, configGetAction);
        }


        // ============================================================

        // DateTimePicker

        /// <summary>
        /// ConfigとCtlの双方向データバインドを行います
        /// </summary>
        /// <param name="ctl">対象のコントロール</param>
        /// <param name="configGetAction">
        /// Configのプロパティ。
        /// 例) () => Config.User.Password
        /// </param>
        public void Add(DateTimePicker ctl, Expression<Func<TConfig, TimeSpan>> configGetAction)
        {
            // Only TimeOfDay is read back, so whatever date part ToDateTime gives the picker is
            // dropped and only the time of day reaches the config.
            Action<TimeSpan> ctlSetAction = (value) => ctl.Value = value.ToDateTime();
            Func<TimeSpan> ctlGetAction = () => ctl.Value.TimeOfDay;

            this.Add(ctlSetAction, ctlGetAction, configGetAction);
        }

        /// <summary>
        /// ConfigとCtlの双方向データバインドを行います
        /// </summary>
        /// <param name="ctl">対象のコントロール</param>
        /// <param name="configGetAction">
        /// Configのプロパティ。
        /// 例) () => Config.User.Password
        /// </param>
        public void Add(DateTimePicker ctl, Expression<Func<TConfig, DateTime>> configGetAction)
        {
            // The value is assigned as is; DateTimePicker throws for dates outside its MinDate and
            // MaxDate, and an unset default(DateTime) lies below that minimum.
            Action<DateTime> ctlSetAction = (value) => ctl.Value = value;
            Func<DateTime> ctlGetAction = () => ctl.Value;

            this.Add(ctlSetAction, ctlGetAction, configGetAction);
        }

        /// <summary>
        /// ConfigとCtlの双方向データバインドを行います
        /// </summary>
        /// <param name="ctl">対象のコントロール</param>
        /// <param name="configGetAction">
        /// Configのプロパティ。
        /// 例) () => Config.User.Password
        /// </param>
        public void Add(DateTimePicker ctl, Expression<Func<TConfig, DateTimeOffset>> configGetAction)
        {
            // Written as local clock time; read back through the implicit DateTime to
            // DateTimeOffset conversion, which gives non-UTC values the local offset, so a stored
            // offset other than the local one does not come back.
            Action<DateTimeOffset> ctlSetAction = (value) => ctl.Value = value.LocalDateTime;
            Func<DateTimeOffset> ctlGetAction = () => ctl.Value;

            this.Add(ctlSetAction, ctlGetAction, configGetAction);
        }



        // ============================================================

        // RadioButton

        /// <summary>
        /// ConfigとCtlの双方向データバインドを行います
        /// </summary>
        /// <param name="ctl">対象のコントロール</param>
        /// <param name="configGetAction">
        /// Configのプロパティ。
        /// 例) () => Config.User.Password
        /// </param>
        /// <param name="targetValue">
        /// ctlで選択状態になったときこの値がconfigに格納されます。
        /// ctlが非選択になったときは逆にconfigの値で選択/非選択が変化します。
        /// </param>
        public void Add<TValue>(RadioButton ctl, Expression<Func<TConfig, TValue>> configGetAction, TValue targetValue) where TValue : struct
        {
            Func<TValue> config_getter;
            // The config getter is built once here from Config, whatever the pass flags say,
            // because the control getter below falls back to the config value whenever this button
            // is unchecked.
            configGetAction.GetGetter<TConfig, TValue>(Config, out config_getter);

            Action<TValue> ctlSetAction = (value) => ctl.Checked = value.Equals(targetValue);   // targetValueはTValueに自動でBoxingされます
            // An unchecked button returns the current config value, so it never overwrites what a
            // checked sibling stored. Example: radios A and B, config B, user checks A. In
            // CtlToConfig, A writes A; B reads the config and writes it back. The result is A in
            // either entry order.
            Func<TValue> ctlGetAction = () => ctl.Checked ? targetValue : config_getter();

            this.Add(ctlSetAction, ctlGetAction, configGetAction);
        }


        #endregion


        #region バックエンド

        // ============================================================



        /// <summary>Lets a flow be written as a collection initializer of its Adds</summary>
        System.Collections.IEnumerator System.Collections.IEnumerable.GetEnumerator() => ConfigToCtls.GetEnumerator();

        /// <summary>
        /// Both lists start empty and both pass flags false, so every Add made after construction
        /// is registered rather than executed.
        /// </summary>
        public EditorFlow(TConfig config)
        {
            ConfigToCtls = new List<Action>();
            CtlToConfigs = new List<Action>();
            this.Config = config;
            this.IsConfigToCtl = false;
            this.IsCtlToConfig = false;
            this.BreakReq = false;
        }


        /// <summary>
        /// 一方向データバインドまたはパラメータ一式を登録します
        /// (内部的にはConfigToCtlのリストにデリゲートが登録されます)
        /// cf) AddCtlToConfig
        /// </summary>
        /// <param name="configToCtl">Configの値をViewに入れ込む処理</param>
        public EditorFlow<TConfig> AddConfigToCtl(Action configToCtl)
        {
            // Inside a ConfigToCtl pass, an Add made by a running entry executes at once instead
            // of being appended, so nested bindings re-run each pass without changing the list
            // being enumerated.
            if (this.IsConfigToCtl)
            {
                configToCtl();
            }
            else
            {
                // Inside a CtlToConfig pass the entry is dropped, so replayed blocks do not keep
                // adding to the opposite direction's list.
                if (this.IsCtlToConfig.Not()) ConfigToCtls.Add(configToCtl);
            }
            return this;
        }

        /// <summary>
        /// 一方向データバインドまたはパラメータ一式を登録します
        /// (内部的にはCtlToConfigのリストにデリゲートが登録されます)
        /// cf) AddConfigToCtl
        /// </summary>
        /// <param name="ctlToConfig">Viewの値をConfigに入れ込む処理</param>
        public EditorFlow<TConfig> AddCtlToConfig(Action ctlToConfig)
        {
            // Mirror of AddConfigToCtl: runs at once inside a CtlToConfig pass and is dropped
            // inside a ConfigToCtl pass.
            if (this.IsCtlToConfig)
            {
                ctlToConfig();
            }
            else
            {
                if (this.IsConfigToCtl.Not()) CtlToConfigs.Add(ctlToConfig);
            }
            return this;
        }


        /// <summary>
        /// 双方向データバインドを登録します
        /// </summary>
        public void Add(Action configToCtl, Action ctlToConfig)
        {
            // Outside a pass both delegates are registered; inside a pass only the one matching
            // the running direction executes.
            this.AddConfigToCtl(configToCtl);
            this.AddCtlToConfig(ctlToConfig);
        }

        /// <summary>
        /// 2方向データバインドを登録する
        /// </summary>
        /// <param name="action"></param>
        public void Add(Action action)
        {
            // The same delegate goes into both lists, so it runs in both passes, and the Adds
            // nested in it resolve to whichever direction is running.
            this.Add(action, action);
        }

        /// <summary>
        /// 2方向データバインドを登録する
        /// </summary>
        /// <param name="action"></param>
        public EditorFlow<TConfig> Add(Action<TConfig> action)
        {
            // Both directions call the action with this flow's Config, so its nested Adds are
            // replayed against the same instance in each pass.
            this.Add(
                () => action(this.Config),
                () => action(this.Config));
            return this;
        }

        /// <summary>
        /// Configとコントロール双方向のデータバインドを登録する
        /// </summary>
        /// <param name="ctlSetAction">Configの値をViewに入れ込む処理</param>
        /// <param name="ctlGetAction">Viewの値をConfigに入れ込む処理</param>
        /// <param name="configSetAction">Configの値を設定する処理</param>
        /// <param name="configGetAction">Configの値を取得する処理</param>
        private void Add<TValue>(Action<TValue> ctlSetAction, Func<TValue> ctlGetAction, Action<TValue> configSetAction, Func<TValue> configGetAction)
        {
            // A null configGetAction or configSetAction is tolerated: in a ConfigToCtl pass only
            // the first closure executes and the second is dropped, and CtlToConfig is the
            // reverse, so the missing accessor is never invoked.
            this.AddConfigToCtl(() => ctlSetAction(configGetAction()));
            this.AddCtlToConfig(() => configSetAction(ctlGetAction()));
        }

        /// <summary>
        /// Configとコントロールのバインドを登録する
        /// </summary>
        /// <param name="ctlSetAction">Configの値をViewに入れ込む処理</param>
        /// <param name="ctlGetAction">Viewの値をConfigに入れ込む処理</param>
        /// <param name="configGetAction">Configのプロパティ。例) () => Config.User.Password</param>
        public void Add<TValue>(Action<TValue> ctlSetAction, Func<TValue> ctlGetAction, Expression<Func<TConfig, TValue>> configGetAction)
        {
            Action<TValue> config_setter;
            Func<TValue> config_getter;

            // The pass flags show whether this Add is being replayed inside a pass; at
            // registration both are false and the final branch builds getter and setter together.
            if (this.IsConfigToCtl && this.IsCtlToConfig.Not())
            {
                // ConfigからViewの単方向バインドの場合は、Configのゲッターだけ分かればよい。
                config_setter = null;
                {
                    configGetAction.GetGetter<TConfig, TValue>(this.Config, out config_getter);
                }
            }
            else if (this.IsConfigToCtl.Not() && this.IsCtlToConfig)
            {
                // ViewからConfigの単方向バインドの場合は、Configのセッターだけ分かればよい。
                string property_name;
                {
                    configGetAction.GetNameAndSetter<TConfig, TValue>(this.Config, out property_name, out config_setter);
                }
                config_getter = null;
            }
            else
            {
                // ConfigとView間を双方向バインドする場合。
                string property_name;
                {
                    configGetAction.GetNameAndGetterSetter<TConfig, TValue>(this.Config, out property_name, out config_setter, out config_getter);
                }
            }

            // Hands the built accessors to the closure-level Add, which registers or immediately
            // runs one closure per direction.
            this.Add(ctlSetAction, ctlGetAction, config_setter, config_getter);
        }

        /// <summary>
        /// 単方向データバインド（ConfigからViewへ）を実行する。
        /// </summary>
        public void ConfigToCtl()
        {
            // 1-based position of the running entry for the failure log; if the third entry
            // throws, i is still 3 because it is incremented only after an entry returns.
            int i = 1;
            try
            {
                // The flag must be set before the loop so Adds made by entries run inline;
                // BreakReq is cleared so a break left from an earlier pass cannot stop this one.
                this.IsConfigToCtl = true;
                this.BreakReq = false;
                foreach (var action in this.ConfigToCtls)
                {
                    action();
                    i++;
                    // Checked only after a whole top-level entry returns, so a Break reached
                    // inside a replayed block lets the rest of that block run and then ends the
                    // pass.
                    if (this.BreakReq) break;
                }
            }
            catch (Exception ex)
            {
                // Entries before the failing one have already been applied; the error is recorded,
                // logged with position and count, and rethrown unchanged.
                Err.Common.SetErr(ex);
                Log.Add("EditorFlow<" + typeof(TConfig).Name + ">", String.Format("exception occurred at the {0}th out of {1}.", i, ConfigToCtls.Count), true);
                throw;
            }
            finally
            {
                // Cleared even on failure; otherwise later Adds would keep executing instead of
                // being registered.
                this.IsConfigToCtl = false;
            }
        }

        /// <summary>
        /// 単方向データバインド（ViewからConfigへ）を実行する。
        /// </summary>
        public void CtlToConfig()
        {
            int i = 1;
            try
            {
                this.IsCtlToConfig = true;
                this.BreakReq = false;
                foreach (var action in this.CtlToConfigs)
                {
                    action();
                    i++;
                    if (this.BreakReq) break;
                }
            }
            catch (Exception ex)
            {
                // Failure handling matches ConfigToCtl: record, log the position, rethrow.
                Err.Common.SetErr(ex);
                Log.Add("EditorFlow<" + typeof(TConfig).Name + ">", String.Format("exception occurred at the {0}th out of {1}.", i, CtlToConfigs.Count), true);
                throw;
            }
            finally
            {
                this.IsCtlToConfig = false;
            }
        }

        /// <summary>
        /// 同期処理を中断する
        /// ※複数画面を同時に編集するような特殊な場合に使います
        /// 内部的には、Add(() => BreakReq = true) を呼び出しています。
        /// 中断要求はAdd()で到達した順に受け入れられます。
        /// cf) EditorFlow.Add
        /// </summary>
        public void Break()
        {
            // At registration this places a marker entry in both lists at the current position, so
            // each pass stops right after it; called inside a pass it sets BreakReq at once.
            this.Add(() => BreakReq = true);
        }

        /// <summary>
        /// ConfigToCtl entries in registration order; the collection-initializer enumerator walks
        /// this list.
        /// </summary>
        private List<Action> ConfigToCtls { get; }

        /// <summary>
        /// CtlToConfig entries; positions need not match ConfigToCtls, since each list can receive
        /// entries on its own.
        /// </summary>
        private List<Action> CtlToConfigs { get; }

        /// <summary>
        /// Set once in the constructor; every config expression and Func&lt;TConfig, ...&gt; range
        /// selector is evaluated against this instance.
        /// </summary>
        public TConfig Config { get; }

        /// <summary>
        /// True only while ConfigToCtl runs; switches the Add methods from registering to
        /// executing.
        /// </summary>
        private bool IsConfigToCtl { get; set; }

        private bool IsCtlToConfig { get; set; }

        /// <summary>
        /// Set by a Break entry, read after each top-level entry, reset when a pass starts.
        /// </summary>
        private bool BreakReq { get; set; }


        #endregion

    }
}
