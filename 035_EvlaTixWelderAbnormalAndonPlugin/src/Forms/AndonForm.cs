/*
 * Shows a dashboard for the selected machines, either as per-machine value graphs or as a machine
 * status list, with the data and calculations held by Seq, which must be set before the form
 * loads. Load disables the form, runs initialization through Skin.Async, posts control setup back
 * with BeginInvoke, re-enables the form and, when machines are configured, searches and draws
 * once. The editor's ConfigToCtl and CtlToConfig handlers copy values between the side controls
 * and Config, and ConfigToCtl ends in Draw. A one-second timer drives the hourly auto refresh and
 * the slide show, but only while the form is an active MDI child.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.ViewerPluginBase;
using EvlaTix.WelderAbnormalAndonPlugin.Controls;
using EvlaTix.WelderAbnormalAndonPlugin.Dashboards;

namespace EvlaTix.WelderAbnormalAndonPlugin.Forms
{
    /// <summary>
    /// データ可視化Ｆｏｒｍ。
    /// </summary>
    public partial class AndonForm : MdiChildFormBase
    {
        /// <summary>
        /// 表示対象設備を含んだＦｏｒｍを使用するかどうか。
        /// </summary>
        private bool DashboardVisible { get; set; } = true;

        /// <summary>
        /// コンストラクタ。
        /// </summary>
        public AndonForm()
        {
            InitializeComponent();

            // In design mode the constructor stops after building the controls, so Gui.Init, the
            // font change and the localized texts are applied only at run time.
            if (Program.IsDesignMode)
            {
                return;
            }

            Gui.Init(this);
            this.ChangeFont();
            this.RefreshTabIndex();

            {
                // These replace the designer's placeholder texts with strings looked up by ResStr
                // under the "AndonForm" key.
                caption1.Text = ResStr(12);                
                btnMcSelect.Text = ResStr(13);
                lblSelectedMcs.Text = ResStr(14);
                caption2.Text = ResStr(15);
                label2.Text = ResStr(16);
                label1.Text = ResStr(17);
                chkAutoRefresh.Text = ResStr(18);
                btnAndonConfig.Text = ResStr(19);
                capSlideShow.Text = ResStr(20);
                label4.Text = ResStr(21);
                btnDataRefresh.Text = ResStr(22);
                this.Text = ResStr(23);                
            }
        }

        /// <summary>
        /// このフォームのメニューＩｄ。メニュー画面の定義ファイルで定義した値を変更する場合は、
        /// このプロパティをオーバーライドしてください。
        /// </summary>
        public override string MenuId
        {
            // The menu id comes from ViewerPlugin.DashboardMenuId.
            get { return ViewerPlugin.DashboardMenuId; }
        }

        /// <summary>
        /// シーケンス処理クラス。
        /// </summary>
        internal AndonSeq Seq { get; set; }

        /// <summary>
        /// Toggled by the play button; while true, Draw disables the slide show controls and
        /// DoSlideShow advances machines on timer ticks.
        /// </summary>
        private bool SlideShowEnabled { get; set; } = false;

        /// <summary>
        /// Mirrors chkAutoRefresh through CtlToConfig; it is held on the form, not in Config.
        /// </summary>
        private bool AutoRefreshEnabled { get; set; } = false;

        /// <summary>
        /// Draw shows this image on btnSlideShowPlay while the slide show is stopped, and the stop
        /// image while it runs.
        /// </summary>
        private Bitmap SlideShowPlayImg { get { return Properties.Resources.play; } }

        private Bitmap SlideShowStopImg { get { return Properties.Resources.stop; } }

        /// <summary>
        /// A new list is built on each get. Draw disables every entry during a slide show and then
        /// re-enables btnSlideShowPlay, which is in the list, so the show can still be stopped.
        /// </summary>
        private List<Control> SlideShowDisableControls
        {
            get
            {
                return new List<Control>()
                {   //设备选择
                    btnMcSelect,
                    //显示期间
                    numDisplayDaySpan,
                    btnAndonConfig,
                    //更新显示
                    btnDataRefresh,
                    //显示切换
                    btnSwitchCtrl,
                    numSlideShowInterval,
                    btnSlideShowPlay
                };
            }
        }

        /// <summary>
        /// Config is read through Seq, so any handler touching Config needs Seq already assigned.
        /// </summary>
        private DashboardConfig Config { get { return Seq.Config; } }

        /// <summary>
        /// Set when play is toggled and after each automatic switch; DoSlideShow measures elapsed
        /// seconds from it.
        /// </summary>
        private DateTime BefoSlideShowSwitchDate { get; set; }

        #region イベントハンドラ処理


        private void AndonForm_Load(object sender, EventArgs e)
        {
            // The finally block below re-enables the form through BeginInvoke whether Init
            // succeeded or threw.
            base.Enabled = false;

            ctrlDashboard.Seq = Seq;

            Skin.Async(() =>
            {
                try
                {
                    //数据初始化   设备信息，评价配置
                    var b = Init();

                    // This setup is posted even when Init returned false.
                    this.BeginInvoke(new Action(() =>
                    {
                        //初始化设备列表
                        ctrlMcStatus.Init(Seq);
                      
                        ctrlDashboard.Init();
                       
                        //画面调整
                        ctrlDashboard.SetDefaultSize();

                        //编辑
                        editor.Update(false);

                    }));

                    // Init reports failure only through its return value, so
                    // Program.ThrowException is called inside the try; an exception from it
                    // reaches the catch and is shown with ResStr(1).
                    if (b.Not())
                    {
                        Program.ThrowException();
                    }
                }
                catch (Exception ex)
                {
                    Program.ShowErrMsgBox(string.Format(ResStr(1), ex.Message), MsgBoxButtons.OK);
                }
                finally
                {
                    this.BeginInvoke(new Func<bool>(() => this.Enabled = true));
                }

                // The first search is posted after the re-enable call and only when McIds has
                // entries.
                if (this.Config.McIds.IsNullOrEmpty().Not())
                {
                    this.BeginInvoke(new Action(() =>
                    {   //查询数据并绘图
                        RefreshDataAndGraph();
                    }));
                }
            });

            // The designer sets the interval to 1000 ms; the timer starts at once, without waiting
            // for the async init.
            timer.Start();
        }

        private void AutoUpdate()
        {   //如果不能自动更新
            // Auto refresh needs both the checkbox flag and Seq.CanAutoUpdate.
            if (AutoRefreshEnabled.Not() || Seq.CanAutoUpdate().Not())
            {
                return;
            }
            //自动更新处理中则直接跳出
            if (this.DoAutoUpdate)
            {
                return;
            }
            //将自动更新标志置为true
            this.DoAutoUpdate = true;

            // DoAutoUpdate was set just before, so ticks arriving while this search runs return
            // early; finally clears it even when the search fails.
            Ralvero.Common.Data.AsyncWork.StartNow(() =>
            {
                try
                {   //数据查询处理
                    Seq.SearchData();

                    // Invoke waits for the drawing on the UI thread, and true forces the detail
                    // settings to be refreshed for the new data; errors go to Program.SetErr
                    // without a message box.
                    this.Invoke(new Action(() =>
                    {   //开始绘图
                        this.DrawGraphs(true);
                    }));
                }
                catch (Exception e)
                {
                    Program.SetErr(e);
                }
                finally
                {   //自动处理标志置为false
                    this.DoAutoUpdate = false;
                }
            });
        }

        private bool DoAutoUpdate { get; set; } = false;

        /// <summary>
        /// 设置按钮点击事件响应方法。
        /// </summary>
        private void btnAndonConfig_Click(object sender, EventArgs e)
        {   
            //调用设置画面
            if (Seq.ShowAndonConfigFrm(this).Not())
            {
                // When the settings screen reports no change, nothing is redrawn.
                return;
            }

            //图表绘制
            this.DrawGraphs();
        }

        private void btnDataRefresh_Click(object sender, EventArgs e)
        {
            //没设置设备则为错误
            if (this.Config.McIds.Count <= 0)
            {
                // Without selected machines the search is skipped and the ResStr(2) message is
                // shown.
                MsgBox.Show(ResStr(2), ResStr(3));
                return;
            }

            RefreshDataAndGraph();
        }

        private void btnMcSelect_Click(object sender, EventArgs e)
        {
            if (Seq.SelectMcs(this).Not())
            {
                return;
            }

            // Only the side controls are refreshed here; no search or DrawGraphs runs.
            editor.Update(false);
        }

        private void btnSlideShowPlay_Click(object sender, EventArgs e)
        {
            SlideShowEnabled = SlideShowEnabled.Not();
            // Resetting the time means the first automatic switch comes a full interval after the
            // show starts.
            BefoSlideShowSwitchDate = DateTime.Now;

            editor.Update();
        }

        private void btnSwitchCtrl_Click(object sender, EventArgs e)
        {
            // After the switch, DrawGraphs computes data for whichever view is now visible.
            DashboardVisible = DashboardVisible.Not();

            editor.Update();

            DrawGraphs();
        }

        private void ctrl_change(object sender, EventArgs e)
        {
            editor.Update();
        }

        private void ctrlDashboard_DisplayMcChange(object sender, McChangeEventArgs e)
        {
            // ToNext says which way to move; if Seq does not move, nothing is redrawn.
            if (Seq.ToNextMc(e.ToNext).Not())
            {
                return;
            }

            DrawGraphs();
        }

        private void ctrlDashboard_GraphValueChange(object sender, GraphValueChangeEventArgs e)
        {
            // The chosen value type is stored per trend type in Config, so later redraws keep it.
            Config.GraphValueTypes[e.TrendType] = e.ValueType;

            DrawGraphs();
        }

        private void ctrlMcStatus_McStatusValueChange(object sender, McStatusValueChangeEventArgs e)
        {
            // DrawGraphs reads ctrlMcStatus.TrendType when it calculates the list data.
            ctrlMcStatus.TrendType = e.TrendType;

            DrawGraphs();
        }

        private void DoSlideShow()
        {
            //没启动幻灯片则立即返回
            if (SlideShowEnabled.Not())
            {
                return;
            }

            //上次切换在幻灯间隔内则立即返回
            if ((DateTime.Now - BefoSlideShowSwitchDate).TotalSeconds <= Config.SlideShowInterval)
            {
                // Example: with SlideShowInterval 10, a tick 10 s after the last switch returns
                // here because 10 <= 10; the next tick, at about 11 s, moves on.
                return;
            }

            //已经切换到最后一个则立即返回
            if (Seq.ToNextMc(true).Not())
            {
                // When Seq does not move, the time is left unchanged, so the move is tried again
                // on the next tick.
                return;
            }

            Skin.Progress(ResStr(4), () =>
            {
                DrawGraphs();
            });

            // The time is reset after drawing, so a slow draw does not shorten the next interval.
            BefoSlideShowSwitchDate = DateTime.Now;
        }

        /// <summary>
        /// 画面表示を更新する。
        /// </summary>
        private void Draw()
        {
            // Draw refreshes the side panel and visibility from Seq and Config; it computes no
            // graph data.
            var mcInfos = Seq.GetSelectedMcInfos();

            ctrlDashboard.Draw();

            var mcInfo = mcInfos.FirstOrDefault();
            // With no machines the text is ResStr(5); with three, ResStr(6) gets the first
            // machine's McStr(",") and 2, the count minus one.
            var mcLabel = mcInfos.Count <= 0 ? ResStr(5) : string.Format(ResStr(6)
                , mcInfo.McStr(","), mcInfos.Count - 1);

            lblSelectedMcs.Text = mcLabel;

            btnSlideShowPlay.Image = SlideShowEnabled ? SlideShowStopImg : SlideShowPlayImg;

            SlideShowDisableControls.ForEach(x => x.Enabled = SlideShowEnabled.Not());
            btnSlideShowPlay.Enabled = true;

            // The slide show panel is shown only in dashboard mode.
            pnlSlideShow.Visible = DashboardVisible;
            btnSwitchCtrl.Text = DashboardVisible ? ResStr(7) : ResStr(8);

            ctrlDashboard.Visible = this.DashboardVisible;
            ctrlMcStatus.Visible = this.DashboardVisible.Not();

            lblStartDate.Text = Config.StartDate.ToYYYYMMDD(false);
            lblEndDate.Text = Config.EndDate.ToYYYYMMDD(false);
        }

        /// <summary>
        /// 图形绘制。
        /// </summary>
        /// <param name="forceRefreshDetConfig">強制的に詳細設定情報を再設定するかどうか。</param>
        private void DrawGraphs(bool forceRefreshDetConfig = false)
        {
            //判定対象設備情報がない場合は選択している設備情報から選択		
            //顯示設備没有或者显示设备不在判定设备列表里面
            if (Config.CurrentMcId.IsNullOrEmpty() || Config.McIds.Contains(Config.CurrentMcId).Not())
            {
                // If the current machine is unset or no longer selected, the first selected
                // machine is used. With no machines selected, it is left unset.
                Config.CurrentMcId = Config.McIds.FirstOrDefault();
            }

            //グラフが描画できない場合は処理しない
            if (Seq.CanGraphDraw.Not())
            {
                // CurrentMcId has already been corrected above even when drawing stops here.
                return;
            }

            //判定詳細設定情報の再設定
            Seq.RefreshDetConfig(forceRefreshDetConfig);

            //グラフ表示
            if (DashboardVisible)
            {   //ダッシュボード作成
                // The dashboard branch draws only the current machine, while the list branch
                // covers the selected machines for ctrlMcStatus.TrendType.
                Seq.CalcDashboardGraphData();

                ctrlDashboard.DisplayMc = Seq.CurrentMcInfo;
                ctrlDashboard.DrawGraph(Seq.DashboardGraphData);
            }
            else
            {
                //設備一覧グラフデータの計算
                Seq.CalcMcListGraphData(ctrlMcStatus.TrendType);

                ctrlMcStatus.Draw(true, Seq.McListGraphData);
            }
        }

        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            // Values are set with the ranges from Config; the Draw call at the end makes each
            // ConfigToCtl pass refresh the side panel.
            this.numSlideShowInterval.SetValue(this.Config.SlideShowInterval, this.Config.SlideShowIntervalRange);
            numDisplayDaySpan.SetValue(this.Config.DisplayDaySpan, this.Config.DisplayDaySpanRange);
            chkAutoRefresh.Checked = AutoRefreshEnabled;

            Draw();
        }

        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            // Numeric values are read back as integers into Config, and the auto refresh flag
            // stays on the form.
            this.Config.SlideShowInterval = numSlideShowInterval.Value.ToInt();
            this.Config.DisplayDaySpan = numDisplayDaySpan.Value.ToInt();

            AutoRefreshEnabled = chkAutoRefresh.Checked;
        }

        /// <summary>
        /// データの初期化処理。
        /// </summary>
        /// <returns></returns>
        private bool Init()
        {
            try
            {
                // Machines, detail settings and the export list are loaded in this order under one
                // progress display; an exception is recorded and turned into a false result.
                Skin.Progress(ResStr(9), () =>
                {   
                    //设备信息
                    Seq.RefreshMcs();
                    //评价设定
                    Seq.RefreshDetConfig(true);
                    //输出要件定义文件清单
                    Seq.RefreshExpList();
                });
                
                return true;
            }
            catch (Exception e)
            {
                Program.SetErr(e);

                return false;
            }
        }

        /// <summary>
        /// 对象设备点击事件处理。
        /// </summary>
        private void lblSelectedMcs_DoubleClick(object sender, EventArgs e)
        {
            //选择中设备
            var ml = Seq.GetSelectedMcInfos();
            //选择中设备为空则直接跳出
            if (ml.Count <= 0)
            {
                return;
            }

            // Each selected machine is listed on its own line.
            MsgBox.Show(ml.Select(x => x.McStr(",")).JoinStr("\n"), ResStr(10));
        }

        private void RefreshDataAndGraph(bool ignoreProgress = false)
        {
            // The search comes before the forced redraw so graphs use the new data; ignoreProgress
            // runs it without the progress display.
            Action act = new Action(() =>
            {
                Seq.SearchData();
                this.DrawGraphs(true);
            });

            if (ignoreProgress)
            {
                act();
                return;
            }

            Skin.Progress(ResStr(11), () =>
            {
                act();
            });
        }

        private void timer_Tick(object sender, EventArgs e)
        {
            // Ticks do nothing unless Program.Viewer.ActiveMdiChildren contains this form.
            if (Program.Viewer.ActiveMdiChildren.Contains(this).Not())
            {
                return;
            }

            // Auto refresh is checked before the slide show on each tick.
            AutoUpdate();

            DoSlideShow();
        }
        
        #endregion

        #region & Private Method & 

        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get("AndonForm", no);
        }

        #endregion
    }
}
