using System;
using System.Collections.Generic;
using System.Configuration;
using System.Drawing;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Text;
using System.Threading;
using System.Windows.Forms;
using RobotRemoteControl.MyForm;
using RobotRemoteControl.MyForm.Parts;
using RobotRemoteControl.Properties;
using static RobotRemoteControl.Common;

namespace RobotRemoteControl
{
    /// <summary>
    /// ロボットリモコン: behaviour of the teach pendant window (settings, communication threads,
    /// LCD and lamp drawing, keys, remote route mode).
    /// </summary>
    public partial class FormMain : Form
    {
        #region 画面部品
        private MenuStrip menuStrip;
        private ToolStripMenuItem FileToolStripMenuItem, TPDisplaySaveToolStripMenuItem, FinishToolStripMenuItem;
        private ToolStripSeparator DelimiterLineToolStripMenuItem;
        private ToolStripMenuItem ConfigToolStripMenuItem, LcdBackgroundColorSettingToolStripMenuItem, WordColorSettingToolStripMenuItem;
        private TextBox textBoxMessageDisplay;
        private Button buttonStart;
        private Panel panel1, panel2;
        private TableLayoutPanel tableLayoutPanel1, tableLayoutPanel2;
        private PictureBox pictureBoxLcd1, pictureBoxLcd2, pictureBoxLcd3, pictureBoxLcd4, pictureBoxLcd5, pictureBoxLcd6, pictureBoxLcd7, pictureBoxLcd8, pictureBoxLcd9;
        private PictureBox pictureBoxBlinkLcd1, pictureBoxBlinkLcd2, pictureBoxBlinkLcd3, pictureBoxBlinkLcd4, pictureBoxBlinkLcd5, pictureBoxBlinkLcd6, pictureBoxBlinkLcd7, pictureBoxBlinkLcd8, pictureBoxBlinkLcd9;
        private Label labelEmg, label0, label1, label2, label3, label4, label5, label6, label7, label8, label9, labelDot, labelMinus;
        private LumpPictureBox lumpPictureBoxSearch, lumpPictureBoxElimination, lumpPictureBoxAmendment, lumpPictureBoxAdd, lumpPictureBoxConsecutive,
            lumpPictureBoxWork, lumpPictureBoxInterferenceRelease, lumpPictureBoxOutput3, lumpPictureBoxOutput2, lumpPictureBoxOutput1;
        private RoundButton roundButtonNumberMinus, roundButtonNumberDot, roundButtonNumber0, roundButtonNumber1, roundButtonNumber2, roundButtonNumber3,
            roundButtonNumber4, roundButtonNumber5, roundButtonNumber6, roundButtonNumber7, roundButtonNumber8, roundButtonNumber9;
        private RoundButton roundButtonOutput3, roundButtonComeback, roundButtonConsecutive, roundButtonWork, roundButtonAdvance2, roundButtonRetreat,
            roundButtonMemory, roundButtonIndicationPointMovement, roundButtonInterferenceRelease, roundButtonWire2, roundButtonWire1, roundButtonSearch,
            roundButtonElimination, roundButtonAmendment, roundButtonAdd, roundButtonAction, roundButtonAxis, roundButtonTool2, roundButtonTool1,
            roundButtonLowSpeed, roundButtonHighSpeed, roundButtonEmergencyStopRelease, roundButtonServoOn;
        private RoundButton roundButtonOperation1, roundButtonOperation2, roundButtonOperation3, roundButtonOperation4, roundButtonOperation5, roundButtonOperation6,
            roundButtonOperation7, roundButtonOperation8, roundButtonOperation9, roundButtonOperation10, roundButtonOperation11, roundButtonOperation12;
        private TriangleButton triangleButtonUnder, triangleButtonRight, triangleButtonUpper, triangleButtonRight2, triangleButtonLeft, triangleButtonLeft2;
        private RoundButton roundButtonReturn, roundButtonF1, roundButtonF2, roundButtonF3, roundButtonF4, roundButtonF5, roundButtonMonitor,
            roundButtonOutput2, roundButtonOutput1, roundButtonAdvance, roundButtonEmergencyStopLump;
        #endregion

        #region 共有データ
        /// <summary>モニター表示状態 (DataManagement hands a copy over when the controller sent something new)</summary>
        public static TPOutputTable TPOutputTbl;

        /// <summary>ボタン押下情報 (9 bytes, one bit a key)</summary>
        public static TPInputTable TPInputTbl;

        /// <summary>LCD色情報</summary>
        public static LcdColorInformation LcdColorInfo;

        /// <summary>送信スレッドを起こすセマフォ (named "semaphore{ExecuteNum}", opened by SocketCommunication)</summary>
        public static Semaphore SemaphoreSendData;
        /// <summary>The form's own handle of the send semaphore: the sending thread opens
        /// SemaphoreSendData by name only while that field is null.</summary>
        private static Semaphore ownSendSemaphore;
        #endregion

        #region 定数
        /// <summary>LCD 1文字の幅と高さ(px)</summary>
        private const int CharWidth = 12, CharHeight = 20;

        /// <summary>
        /// Keys in the order the Designer lists them; a key's index is its bit in the 9-byte button
        /// frame (byte = index / 8, bit = index % 8). The tree gives no key layout, so this order is
        /// the protocol both this program and the stand-in use.
        /// </summary>
        internal static readonly string[] KeyNames =
        {
            "buttonStart",
            "roundButtonNumberMinus", "roundButtonNumberDot", "roundButtonNumber0", "roundButtonNumber3", "roundButtonNumber2", "roundButtonNumber1",
            "roundButtonNumber6", "roundButtonNumber5", "roundButtonNumber4", "roundButtonNumber9", "roundButtonNumber8", "roundButtonNumber7",
            "roundButtonOutput3", "roundButtonComeback", "roundButtonConsecutive", "roundButtonWork", "roundButtonAdvance2", "roundButtonRetreat",
            "roundButtonMemory", "roundButtonIndicationPointMovement", "roundButtonInterferenceRelease", "roundButtonWire2", "roundButtonWire1",
            "roundButtonSearch", "roundButtonElimination", "roundButtonAmendment", "roundButtonAdd", "roundButtonAction", "roundButtonAxis",
            "roundButtonTool2", "roundButtonTool1", "roundButtonLowSpeed", "roundButtonHighSpeed", "roundButtonEmergencyStopRelease",
            "roundButtonOperation12", "roundButtonOperation10", "roundButtonOperation8", "roundButtonOperation6", "roundButtonOperation4", "roundButtonOperation2",
            "roundButtonOperation11", "roundButtonOperation9", "roundButtonOperation7", "roundButtonOperation5", "roundButtonOperation3", "roundButtonOperation1",
            "triangleButtonUnder", "triangleButtonRight", "triangleButtonUpper", "triangleButtonRight2", "triangleButtonLeft", "triangleButtonLeft2",
            "roundButtonReturn", "roundButtonF5", "roundButtonF4", "roundButtonF2", "roundButtonF3", "roundButtonMonitor", "roundButtonF1",
            "roundButtonOutput2", "roundButtonOutput1", "roundButtonAdvance",
        };

        /// <summary>
        /// Lamps by LED bit (byte = index / 8, bit = index % 8 of the 5-byte LED data). Bit 6 is the
        /// emergency stop, as SocketCommunication reads it; the others follow the order the Designer
        /// lists the lamps.
        /// </summary>
        internal static readonly string[] LampNames =
        {
            "lumpPictureBoxSearch", "lumpPictureBoxElimination", "lumpPictureBoxAmendment", "lumpPictureBoxAdd", "lumpPictureBoxConsecutive",
            "lumpPictureBoxWork", "roundButtonEmergencyStopLump", "lumpPictureBoxInterferenceRelease", "lumpPictureBoxOutput3", "lumpPictureBoxOutput2",
            "roundButtonServoOn", "lumpPictureBoxOutput1",
        };

        /// <summary>Bit of the emergency stop lamp</summary>
        private const int LedEmergencyStop = 6;

        /// <summary>Setting defaults and ranges</summary>
        private const string DefaultIPAddress = "127.0.0.1";
        private const int DefaultPort = 10001, DefaultTimeOut = 5, DefaultWDCycle = 1000, DefaultWDDisConnectionTime = 5000, DefaultLogPeriod = 30;
        #endregion

        #region メンバ変数
        private readonly NLog.Logger log = NLog.LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType.FullName);
        private readonly Dictionary<Control, int> keyBits = new Dictionary<Control, int>();
        private readonly Dictionary<Keys, Control> keyboardKeys = new Dictionary<Keys, Control>();
        private PictureBox[] lcdBoxes, blinkBoxes;
        private SocketCommunication socket;
        private Thread connectionThread;
        private readonly System.Windows.Forms.Timer displayTimer = new System.Windows.Forms.Timer { Interval = 50 };
        private readonly System.Windows.Forms.Timer blinkTimer = new System.Windows.Forms.Timer { Interval = 500 };
        private readonly System.Windows.Forms.Timer watchDogTimer = new System.Windows.Forms.Timer();
        private DateTime lastReceived = DateTime.Now;
        private readonly Font lcdFont = new Font(FontFamily.GenericMonospace, 15f, GraphicsUnit.Pixel);
        private readonly Font modeFont = new Font(FontFamily.GenericSansSerif, 12f, GraphicsUnit.Pixel);
        private bool anyBlink;

        /// <summary>Function-key guide on the last LCD row: five 8-character fields</summary>
        private FunctionInfo[] functionInfos;

        /// <summary>Mode names on the 9th row; LEDOn holds the MOVE_MODE the name stands for</summary>
        private FinalLineInfo[] finalLineInfos;

        /// <summary>Remote route mode</summary>
        private REMOTE_ADV remoteAdv = REMOTE_ADV.Unexecuted;
        private int routeStep;
        #endregion

        /// <summary>
        /// コンストラクタ: reads the settings into Common, builds the key and lamp tables.
        /// </summary>
        public FormMain()
        {
            InitializeComponent();

            HomePath = Application.StartupPath;
            DirectoryPath = HomePath;
            LogFolderPath = Path.Combine(HomePath, "Log");
            ExecuteNum = Environment.GetCommandLineArgs().Select(arg => arg.Split('=')).Where(s => s.Length == 2 && s[0].ToLower() == "-machine")
                                    .Select(s => int.TryParse(s[1], out int n) ? n : 0).FirstOrDefault();

            string configFile = AppDomain.CurrentDomain.SetupInformation.ConfigurationFile;
            List<string> messages;
            if (configFile != null && File.Exists(configFile))
            {
                messages = ReadSettings(key => ConfigurationManager.AppSettings[key]);
            }
            else
            {
                ReadSettings(key => null);     // every value at its default
                messages = new List<string> { Resources.msgNotExistSettingFile };
            }
            foreach (string msg in messages)
            {
                log.Warn(msg);
                MessageBox.Show(msg, Resources.Warning, MessageBoxButtons.OK, MessageBoxIcon.Warning);
            }
            DeleteOldLogFiles();

            DataManagement.LcdInfoSetting(LcdColorInfo);
            TPInputTbl.ButtonInfo = new byte[9];
            DataManagement.ButtonInfoSetting();
            TPOutputTbl.LcdItem = Enumerable.Range(0, 9).Select(i => Enumerable.Repeat(new LCDItem { cChar = ' ' }, (int)SCRNCOLUMS).ToArray()).ToArray();
            TPOutputTbl.LEDOnOff = new byte[5];

            lcdBoxes = new[] { pictureBoxLcd1, pictureBoxLcd2, pictureBoxLcd3, pictureBoxLcd4, pictureBoxLcd5, pictureBoxLcd6, pictureBoxLcd7, pictureBoxLcd8, pictureBoxLcd9 };
            blinkBoxes = new[] { pictureBoxBlinkLcd1, pictureBoxBlinkLcd2, pictureBoxBlinkLcd3, pictureBoxBlinkLcd4, pictureBoxBlinkLcd5, pictureBoxBlinkLcd6, pictureBoxBlinkLcd7, pictureBoxBlinkLcd8, pictureBoxBlinkLcd9 };
            for (int i = 0; i < KeyNames.Length; i++)
            {
                keyBits[FindControl(KeyNames[i])] = i;
            }
            foreach (var k in new (Keys key, Control c)[] {
                (Keys.D0, roundButtonNumber0), (Keys.D1, roundButtonNumber1), (Keys.D2, roundButtonNumber2), (Keys.D3, roundButtonNumber3), (Keys.D4, roundButtonNumber4),
                (Keys.D5, roundButtonNumber5), (Keys.D6, roundButtonNumber6), (Keys.D7, roundButtonNumber7), (Keys.D8, roundButtonNumber8), (Keys.D9, roundButtonNumber9),
                (Keys.OemPeriod, roundButtonNumberDot), (Keys.OemMinus, roundButtonNumberMinus), (Keys.Up, triangleButtonUpper), (Keys.Down, triangleButtonUnder),
                (Keys.Left, triangleButtonLeft), (Keys.Right, triangleButtonRight), (Keys.F1, roundButtonF1), (Keys.F2, roundButtonF2), (Keys.F3, roundButtonF3),
                (Keys.F4, roundButtonF4), (Keys.F5, roundButtonF5), (Keys.Escape, roundButtonReturn) })
            {
                keyboardKeys[k.key] = k.c;
            }

            finalLineInfos = new[]
            {
                new FinalLineInfo(Resources.workModeTeach, 1f, (byte)MOVE_MODE.TEACH),
                new FinalLineInfo(Resources.workModeTest, 14f, (byte)MOVE_MODE.TEST),
                new FinalLineInfo(Resources.workModeWork, 27f, (byte)MOVE_MODE.WORK),
            };
            buttonStart.Text = Resources.msgStart;
            Text = $"{Text} No.{ExecuteNum}";

            // The sending thread opens this semaphore by name and waits on it; a key change releases it.
            SemaphoreSendData = ownSendSemaphore = new Semaphore(0, int.MaxValue, $"semaphore{ExecuteNum}");

            displayTimer.Tick += DisplayTimer_Tick;
            blinkTimer.Tick += (s, e) => tableLayoutPanel1.Visible = !anyBlink || !tableLayoutPanel1.Visible;
            watchDogTimer.Tick += WatchDogTimer_Tick;
            watchDogTimer.Interval = WDCycle;
        }

        #region 設定
        /// <summary>
        /// Reads every setting into Common; a missing, unreadable or out-of-range value gets its
        /// default. Returns the messages that tell of each refused value.
        /// </summary>
        internal static List<string> ReadSettings(Func<string, string> get)
        {
            var messages = new List<string>();
            string ip = get("IP_ADDRESS");
            if (string.IsNullOrWhiteSpace(ip) || !System.Net.IPAddress.TryParse(ip.Trim(), out _))
            {
                messages.Add(Resources.msgFailedToObtainIPAddress);
                ip = DefaultIPAddress;
            }
            IPAddress = ip.Trim();
            PortNumber = ReadInt(get("PORT_NO"), 1, 65535, DefaultPort, Resources.msgFailedToObtainPortNumber, Resources.msgOutOfRangePortNumber, messages);
            TimeOut = ReadInt(get("TIMEOUT"), 1, 60, DefaultTimeOut, Resources.msgFailedToObtainTimeOut, Resources.msgOutOfRangeTimeOut, messages);
            WDCycle = ReadInt(get("WD_CYCLE"), 100, 10000, DefaultWDCycle, Resources.msgFailedToObtainAliveMonitoringCycle, Resources.msgOutOfRangeAliveMonitoringCycle, messages);
            WDDisConnectionTime = ReadInt(get("WD_DISCONNECT_TIME"), 1000, 60000, DefaultWDDisConnectionTime,
                                          Resources.msgFailedToObtainDisconnectDetectionTime, Resources.msgOutOfRangeDisconnectionDetectionTime, messages);
            LogFileSavePeriod = ReadInt(get("LOG_SAVE_PERIOD"), 1, 3650, DefaultLogPeriod,
                                        Resources.msgFailedToObtainLogFileSavePeriod, Resources.msgOutofRangeLogFileSavePeriod, messages);

            LcdColorInfo = new LcdColorInformation
            {
                normalBackColor = ReadColor(get("COL_NOMALBACK"), Color.Black),
                monitorBackColor = ReadColor(get("COL_MONITORBACK"), Color.Lime),
                overrideBackColor = ReadColor(get("COL_OVERRIDEBACK"), Color.Blue),
                characterColor = ReadColor(get("COL_CHARACTER"), Color.White),
                functionColor1 = ReadColor(get("COL_FUNCTION1"), Color.White),
                functionColor2 = ReadColor(get("COL_FUNCTION2"), Color.Black),
                underlineColor = ReadColor(get("COL_UNDERLINE"), Color.White),
                reversalColor = ReadColor(get("COL_REVERSE"), Color.White),
                blinkColor = ReadColor(get("COL_BLINK"), Color.White),
                errorColor = ReadColor(get("COL_ERROR"), Color.Red),
            };
            return messages;
        }

        private static int ReadInt(string value, int min, int max, int def, string failed, string outOfRange, List<string> messages)
        {
            if (!int.TryParse(value, NumberStyles.Integer, CultureInfo.InvariantCulture, out int n))
            {
                messages.Add(failed);
                return def;
            }
            if (n < min || max < n)
            {
                messages.Add(outOfRange);
                return def;
            }
            return n;
        }

        /// <summary>"R,G,B" as the colour forms write it</summary>
        private static Color ReadColor(string value, Color def)
        {
            var rgb = (value ?? "").Split(',').Select(s => int.TryParse(s.Trim(), out int n) && n >= 0 && n <= 255 ? n : -1).ToArray();
            return rgb.Length == 3 && rgb.All(n => n >= 0) ? Color.FromArgb(rgb[0], rgb[1], rgb[2]) : def;
        }

        private void DeleteOldLogFiles()
        {
            try
            {
                if (!Directory.Exists(LogFolderPath))
                {
                    return;
                }
                foreach (string file in Directory.GetFiles(LogFolderPath, "*.log").Where(f => File.GetLastWriteTime(f) < DateTime.Now.AddDays(-LogFileSavePeriod)))
                {
                    File.Delete(file);
                }
            }
            catch (Exception ex)
            {
                log.Warn(ex);
            }
        }
        #endregion

        #region 通信
        /// <summary>
        /// Connects, runs the reception and sending threads until the link drops, then connects
        /// again, until the program ends.
        /// </summary>
        private void ConnectionLoop()
        {
            while (!SoftFinishFlg)
            {
                socket.Connection();
                if (!ConnectFlag)
                {
                    Thread.Sleep(1000);
                    continue;
                }
                lastReceived = DateTime.Now;
                var reception = new Thread(socket.DataReception) { IsBackground = true, Name = "DataReception" };
                var sending = new Thread(socket.ButtonDataSending) { IsBackground = true, Name = "ButtonDataSending" };
                reception.Start();
                sending.Start();
                SendButtons();
                while (ConnectFlag && !SoftFinishFlg)
                {
                    Thread.Sleep(100);
                }
                SendButtons();     // wakes the sending thread so that it sees the end
                reception.Join(2000);
                sending.Join(2000);
                if (!SoftFinishFlg)
                {
                    Thread.Sleep(1000);
                }
            }
        }

        /// <summary>Wakes the sending thread, which sends the current button table.</summary>
        private static void SendButtons()
        {
            try
            {
                ownSendSemaphore?.Release();
            }
            catch (SemaphoreFullException)
            {
            }
        }

        private void Socket_MessageBoxUpdateEvent(string msg)
        {
            if (IsDisposed || !IsHandleCreated)
            {
                return;
            }
            BeginInvoke(() => ShowMessage(msg));
        }

        /// <summary>Writes a line to the message display, newest at the bottom.</summary>
        private void ShowMessage(string msg)
        {
            log.Info(msg);
            textBoxMessageDisplay.AppendText($"{DateTime.Now:HH:mm:ss} {msg}{Environment.NewLine}");
        }

        /// <summary>
        /// Watchdog: each cycle sends the button table as the alive signal, and ends the link when
        /// the controller has sent nothing for the disconnect detection time.
        /// </summary>
        private void WatchDogTimer_Tick(object sender, EventArgs e)
        {
            if (!ConnectFlag)
            {
                return;
            }
            if ((DateTime.Now - lastReceived).TotalMilliseconds > WDDisConnectionTime)
            {
                ShowMessage(Resources.msgConnectionWithRobotDisconnected);
                try
                {
                    socket.DisConnection();
                }
                catch (Exception ex)
                {
                    log.Debug(ex);
                }
                return;
            }
            SendButtons();
        }
        #endregion

        #region 表示
        private void DisplayTimer_Tick(object sender, EventArgs e)
        {
            DataManagement.MonitorLEDInfoGetting();
            if (TPOutputTbl.cDirty)
            {
                TPOutputTbl.cDirty = false;
                lastReceived = DateTime.Now;
                DrawLcd();
                DrawLamps();
            }
            RouteTick();
            if (!ConnectFlag && remoteAdv != REMOTE_ADV.Unexecuted && remoteAdv != REMOTE_ADV.Completed)
            {
                AbortRoute(Resources.msgConnectionWithRobotDisconnected);
            }
        }

        /// <summary>LCD背景色の変更を反映 (colours from the two colour forms, then redraw)</summary>
        public void ChangeBackColor()
        {
            var back = FormLcdBackgroundColorSetting.LcdColorInfo;
            var chars = FormCharacterColorSetting.LcdColorInfo;
            LcdColorInfo.normalBackColor = back.normalBackColor;
            LcdColorInfo.monitorBackColor = back.monitorBackColor;
            LcdColorInfo.overrideBackColor = back.overrideBackColor;
            LcdColorInfo.characterColor = chars.characterColor;
            LcdColorInfo.functionColor1 = chars.functionColor1;
            LcdColorInfo.functionColor2 = chars.functionColor2;
            LcdColorInfo.underlineColor = chars.underlineColor;
            LcdColorInfo.reversalColor = chars.reversalColor;
            LcdColorInfo.blinkColor = chars.blinkColor;
            LcdColorInfo.errorColor = chars.errorColor;
            DataManagement.LcdInfoSetting(LcdColorInfo.Clone());
            DrawLcd();
        }

        /// <summary>Background by the monitor mode the controller's LCD commands set</summary>
        private Color CurrentBackColor()
        {
            switch ((MONITOR_TYPE)TPOutputTbl.cMonitorMode)
            {
                case MONITOR_TYPE.MONITOR_3:
                case MONITOR_TYPE.MONITOR_6:
                    return LcdColorInfo.monitorBackColor;
                case MONITOR_TYPE.OVERRIDE_OFF:
                case MONITOR_TYPE.OVERRIDE_3:
                    return LcdColorInfo.overrideBackColor;
                default:
                    return LcdColorInfo.normalBackColor;
            }
        }

        /// <summary>
        /// Draws the 8 LCD rows and the mode row twice: the normal layer, and the blink layer under
        /// it where blinking characters are left out; the blink timer shows one and then the other.
        /// </summary>
        private void DrawLcd()
        {
            Color back = CurrentBackColor();
            bool error = TPOutputTbl.moveMode.mode == MOVE_MODE.EMERGENCY_STOP;
            functionInfos = Enumerable.Range(0, 5).Select(i => new FunctionInfo(i * 8, 8, new SolidBrush(LcdColorInfo.functionColor1))).ToArray();
            anyBlink = false;
            for (int row = 0; row < lcdBoxes.Length; row++)
            {
                for (int layer = 0; layer < 2; layer++)
                {
                    PictureBox box = layer == 0 ? lcdBoxes[row] : blinkBoxes[row];
                    var bmp = new Bitmap(Math.Max(1, box.Width), Math.Max(1, box.Height));
                    using (Graphics g = Graphics.FromImage(bmp))
                    {
                        g.Clear(back);
                        if (row < SCRNLINES)
                        {
                            DrawRow(g, row, back, error, layer == 1);
                        }
                        else
                        {
                            DrawFinalLine(g, back);
                        }
                    }
                    box.BackColor = back;
                    box.Image?.Dispose();
                    box.Image = bmp;
                }
            }
            if (!anyBlink)
            {
                tableLayoutPanel1.Visible = true;
            }
        }

        private void DrawRow(Graphics g, int row, Color back, bool error, bool blinkLayer)
        {
            LCDItem[] items = TPOutputTbl.LcdItem[row];
            bool functionRow = row == SCRNLINES - 1;
            if (functionRow)
            {
                foreach (FunctionInfo f in functionInfos.Where(f => Enumerable.Range(f.Position.First, f.Position.Length).Any(c => items[c].cChar > ' ')))
                {
                    g.FillRectangle(f.Brush, f.Position.First * CharWidth + 1, 1, f.Position.Length * CharWidth - 2, CharHeight - 2);
                }
            }
            for (int col = 0; col < SCRNCOLUMS; col++)
            {
                LCDItem item = items[col];
                Color fore = error ? LcdColorInfo.errorColor : functionRow && item.cChar > ' ' ? LcdColorInfo.functionColor2 : LcdColorInfo.characterColor;
                var cell = new Rectangle(col * CharWidth, 0, CharWidth, CharHeight);
                if ((item.cAttrib & CHAR_REVERSE) != 0)
                {
                    using (var b = new SolidBrush(LcdColorInfo.reversalColor))
                    {
                        g.FillRectangle(b, cell);
                    }
                    fore = back;
                }
                if ((item.cAttrib & CHAR_BLINK) != 0)
                {
                    anyBlink = true;
                    fore = LcdColorInfo.blinkColor;
                    if (blinkLayer)
                    {
                        continue;
                    }
                }
                if (item.cChar > ' ')
                {
                    using (var b = new SolidBrush(fore))
                    {
                        g.DrawString(item.cChar.ToString(), lcdFont, b, cell.X - 1, cell.Y + 1);
                    }
                }
                if ((item.cAttrib & CHAR_ULINE) != 0)
                {
                    using (var p = new Pen(LcdColorInfo.underlineColor, 2))
                    {
                        g.DrawLine(p, cell.Left, cell.Bottom - 2, cell.Right, cell.Bottom - 2);
                    }
                }
            }
        }

        /// <summary>9th row: the mode names, the controller's current mode reversed</summary>
        private void DrawFinalLine(Graphics g, Color back)
        {
            foreach (FinalLineInfo info in finalLineInfos)
            {
                float x = info.Num * CharWidth;
                SizeF size = g.MeasureString(info.Str, modeFont);
                bool on = (byte)TPOutputTbl.moveMode.mode == info.LEDOn;
                using (var b = new SolidBrush(on ? LcdColorInfo.characterColor : back))
                using (var f = new SolidBrush(on ? back : LcdColorInfo.characterColor))
                {
                    g.FillRectangle(b, x - 2, 0, size.Width + 4, CharHeight);
                    g.DrawString(info.Str, modeFont, f, x, 2);
                }
            }
        }

        /// <summary>Each lamp lit by its LED bit</summary>
        private void DrawLamps()
        {
            for (int bit = 0; bit < LampNames.Length; bit++)
            {
                bool on = TPOutputTbl.LEDOnOff != null && ((TPOutputTbl.LEDOnOff[bit / 8] >> (bit % 8)) & 1) == 1;
                Control lamp = FindControl(LampNames[bit]);
                if (lamp is LumpPictureBox lump)
                {
                    lump.BodyColor = on ? Color.Orange : Color.White;
                }
                else if (lamp is RoundButton round)
                {
                    round.BodyColor = on ? (bit == LedEmergencyStop ? Color.Red : Color.Lime) : (bit == LedEmergencyStop ? Color.White : Color.Silver);
                }
            }
        }

        private Control FindControl(string name)
        {
            return Controls.Find(name, true).First();
        }
        #endregion

        #region キー
        /// <summary>Sets or clears a key's bit and has the sending thread send the button frame.</summary>
        private void SetKey(Control key, bool down)
        {
            if (!keyBits.TryGetValue(key, out int bit))
            {
                return;
            }
            byte mask = (byte)(1 << (bit % 8));
            bool isDown = (TPInputTbl.ButtonInfo[bit / 8] & mask) != 0;
            if (isDown == down)
            {
                return;
            }
            if (down)
            {
                TPInputTbl.ButtonInfo[bit / 8] |= mask;
            }
            else
            {
                TPInputTbl.ButtonInfo[bit / 8] &= (byte)~mask;
            }
            DataManagement.ButtonInfoSetting();
            SendButtons();
            if (down && key == buttonStart)
            {
                StartRoute();
            }
        }

        /// <summary>Releases every key (focus lost, window closing).</summary>
        private void ReleaseAllKeys()
        {
            if (TPInputTbl.ButtonInfo.Any(b => b != 0))
            {
                Array.Clear(TPInputTbl.ButtonInfo, 0, TPInputTbl.ButtonInfo.Length);
                DataManagement.ButtonInfoSetting();
                SendButtons();
            }
        }

        internal void ButtonMouseDown(object sender, MouseEventArgs e)
        {
            if (e.Button == MouseButtons.Left)
            {
                SetKey((Control)sender, true);
            }
        }

        internal void ButtonMouseUp(object sender, MouseEventArgs e)
        {
            SetKey((Control)sender, false);
        }

        /// <summary>A drag out of a pressed key releases it.</summary>
        private void ButtonMouseMove(object sender, MouseEventArgs e)
        {
            var key = (Control)sender;
            if (e.Button == MouseButtons.Left && !key.ClientRectangle.Contains(e.Location))
            {
                SetKey(key, false);
            }
        }

        /// <summary>The small labels on the number keys act as their key.</summary>
        private Control LabelKey(object label)
        {
            return FindControl("roundButtonNumber" + ((Control)label).Name.Substring("label".Length));
        }

        private void LabelMouseDown(object sender, MouseEventArgs e)
        {
            if (e.Button == MouseButtons.Left)
            {
                SetKey(LabelKey(sender), true);
            }
        }

        private void LabelMouseMove(object sender, MouseEventArgs e)
        {
            if (e.Button == MouseButtons.Left && !((Control)sender).ClientRectangle.Contains(e.Location))
            {
                SetKey(LabelKey(sender), false);
            }
        }

        private void LabelMouseUp(object sender, MouseEventArgs e)
        {
            SetKey(LabelKey(sender), false);
        }

        private void FormMain_KeyDown(object sender, KeyEventArgs e)
        {
            if (keyboardKeys.TryGetValue(e.KeyCode, out Control key))
            {
                SetKey(key, true);
                e.Handled = true;
            }
        }

        private void FormMain_KeyUp(object sender, KeyEventArgs e)
        {
            if (keyboardKeys.TryGetValue(e.KeyCode, out Control key))
            {
                SetKey(key, false);
                e.Handled = true;
            }
        }

        /// <summary>The start button keeps its text readable whatever its state.</summary>
        private void button_RePaint(object sender, PaintEventArgs e)
        {
            var button = (Button)sender;
            TextRenderer.DrawText(e.Graphics, button.Text, button.Font, button.ClientRectangle,
                                  button.Enabled ? Color.White : button.ForeColor, button.BackColor,
                                  TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter);
        }
        #endregion

        #region フォームのイベント
        private void FormMain_Shown(object sender, EventArgs e)
        {
            DataManagement.LcdInfoGetting();
            DrawLcd();
            DrawLamps();
            socket = new SocketCommunication();
            socket.MessageBoxUpdateEvent += Socket_MessageBoxUpdateEvent;
            connectionThread = new Thread(ConnectionLoop) { IsBackground = true, Name = "Connection" };
            connectionThread.Start();
            displayTimer.Start();
            blinkTimer.Start();
            watchDogTimer.Start();
        }

        /// <summary>LCD の枠</summary>
        private void FormMain_Paint(object sender, PaintEventArgs e)
        {
            Rectangle r = panel1.Bounds;
            r.Inflate(3, 3);
            using (var p = new Pen(Color.DimGray, 3))
            {
                e.Graphics.DrawRectangle(p, r);
            }
        }

        private void FormMain_Deactivate(object sender, EventArgs e)
        {
            ReleaseAllKeys();
        }

        private void FormMain_FormClosing(object sender, FormClosingEventArgs e)
        {
            if (MessageBox.Show(Resources.msgCloseApplication, Resources.Exit, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes)
            {
                e.Cancel = true;
                return;
            }
            ReleaseAllKeys();
            displayTimer.Stop();
            blinkTimer.Stop();
            watchDogTimer.Stop();
            SoftFinishFlg = true;
            SendButtons();
            if (ConnectFlag)
            {
                try
                {
                    socket.DisConnection();
                }
                catch (Exception ex)
                {
                    log.Debug(ex);
                }
            }
        }

        /// <summary>TP画面を保存: the LCD rows as text</summary>
        private void TPDisplaySaveToolStripMenuItem_Click(object sender, EventArgs e)
        {
            using (var dlg = new SaveFileDialog { InitialDirectory = DirectoryPath, Filter = "Text (*.txt)|*.txt", FileName = $"TP{DateTime.Now:yyyyMMddHHmmss}.txt" })
            {
                if (dlg.ShowDialog(this) == DialogResult.OK)
                {
                    File.WriteAllLines(dlg.FileName, LcdText(), Encoding.UTF8);
                    DirectoryPath = Path.GetDirectoryName(dlg.FileName);
                }
            }
        }

        /// <summary>The 8 LCD rows as text (a full-width character takes two columns)</summary>
        internal static IEnumerable<string> LcdText()
        {
            // The column after a full-width character only holds its second half.
            return TPOutputTbl.LcdItem.Take((int)SCRNLINES).Select(row => new string(row.Where((i, c) => c == 0 || row[c - 1].cChar < 0x80 || row[c - 1].cChar > 0xFF60 && row[c - 1].cChar < 0xFFA0)
                                                                                    .Select(i => i.cChar == '\0' ? ' ' : i.cChar).ToArray()).TrimEnd());
        }

        private void FinishToolStripMenuItem_Click(object sender, EventArgs e)
        {
            Close();
        }

        private void LcdColorSettingToolStripMenuItem_Click(object sender, EventArgs e)
        {
            DataManagement.LcdInfoGetting();
            using (var form = new FormLcdBackgroundColorSetting(this))
            {
                form.ShowDialog(this);
            }
        }

        private void CharacterColorSettingToolStripMenuItem_Click(object sender, EventArgs e)
        {
            DataManagement.LcdInfoGetting();
            using (var form = new FormCharacterColorSetting(this))
            {
                form.ShowDialog(this);
            }
        }
        #endregion

        #region リモート(ルート)モード
        /// <summary>
        /// The start key in user mode reads the route file "route{ExecuteNum}.txt" beside the
        /// program (a line: EXMOVL or EXMOVJ and six numbers, comma separated) and has the robot
        /// move along it, one step at a time.
        /// </summary>
        private void StartRoute()
        {
            string error = null;
            if (!ConnectFlag)
            {
                error = Resources.msgCanNotConfirmConnection;
            }
            else if (remoteAdv == REMOTE_ADV.Moving || remoteAdv == REMOTE_ADV.NextStepSetOK)
            {
                error = Resources.msgReadNewPath;
            }
            else if (TPOutputTbl.moveMode.mode == MOVE_MODE.EMERGENCY_STOP)
            {
                error = Resources.msgEmergenncyStopModeActive;
            }
            else if (TPOutputTbl.moveMode.mode != MOVE_MODE.WORK)
            {
                error = Resources.msgRemoteModeCanNotSelectedFromTeachAndTestMode;
            }
            else if (SafeFenceFlg)
            {
                error = Resources.msgSafeFenceOpen;
            }
            if (error != null)
            {
                ShowMessage(error);
                return;
            }

            string file = Path.Combine(DirectoryPath, $"route{ExecuteNum}.txt");
            if (!File.Exists(file))
            {
                ShowMessage(Resources.msgPathFileNotFound);
                return;
            }
            List<string> lines = File.ReadAllLines(file).Where(l => l.Trim().Length > 0).ToList();
            if (lines.Count == 0 || lines.Any(l => RouteCommand(l) == null))
            {
                ShowMessage(Resources.msgPathFileIsCorrupted);
                return;
            }
            DataManagement.RouteInfoSetting(lines);
            ShowMessage(Resources.pmsgReadComplete);
            ShowMessage(Resources.msgEnterRemoteMode);
            ShowMessage(Resources.msgStartAutomaticOperation);
            routeStep = 0;
            SocketCommunication.OneStepEnd = false;
            remoteAdv = REMOTE_ADV.NextStepSetOK;
        }

        /// <summary>
        /// A route line as the command frame: 0xFD, the COMMAND (0 EXMOVL, 1 EXMOVJ), the length of
        /// the text that follows, then the six numbers as ASCII "x,y,z,a,b,c". Null when the line
        /// is not a valid step.
        /// </summary>
        internal static byte[] RouteCommand(string line)
        {
            string[] parts = line.Split(',').Select(s => s.Trim()).ToArray();
            if (parts.Length != 7 || !Enum.TryParse(parts[0], out COMMAND command) || !Enum.IsDefined(typeof(COMMAND), command)
                || parts.Skip(1).Any(p => !double.TryParse(p, NumberStyles.Float, CultureInfo.InvariantCulture, out _)))
            {
                return null;
            }
            byte[] text = Encoding.ASCII.GetBytes(string.Join(",", parts.Skip(1)));
            return new byte[] { 0xfd, (byte)command, (byte)text.Length }.Concat(text).ToArray();
        }

        /// <summary>One route step each time the controller reports the previous one ended (0x35).</summary>
        private void RouteTick()
        {
            if (remoteAdv == REMOTE_ADV.Unexecuted || remoteAdv == REMOTE_ADV.Completed)
            {
                return;
            }
            if (TPOutputTbl.moveMode.mode == MOVE_MODE.EMERGENCY_STOP || ((TPOutputTbl.LEDOnOff[0] >> LedEmergencyStop) & 1) == 1)
            {
                AbortRoute(Resources.msgRobotErrorOccurredDeletePath);
                if (ErrorMessageBox.ErrorMsgBoxCount == 0)
                {
                    new ErrorMessageBox().Show(this);
                }
                return;
            }
            if (SafeFenceFlg)
            {
                AbortRoute(Resources.msgSafeFenceOpenExitRemote);
                return;
            }
            if (remoteAdv == REMOTE_ADV.NextStepSetOK)
            {
                DataManagement.RouteInfoGetting(routeStep, out string line);
                socket.DataSending(RouteCommand(line));
                ShowMessage($"{Resources.pmsgFowardInMotion} ({routeStep + 1}/{DataManagement.RouteFileReadDatas.Count})");
                remoteAdv = REMOTE_ADV.Moving;
            }
            else if (remoteAdv == REMOTE_ADV.Moving && SocketCommunication.OneStepEnd)
            {
                SocketCommunication.OneStepEnd = false;
                remoteAdv = REMOTE_ADV.OneStepOK;
                ShowMessage($"{Resources.pmsgTargetPositionReached} ({routeStep + 1}/{DataManagement.RouteFileReadDatas.Count})");
                routeStep++;
                remoteAdv = routeStep < DataManagement.RouteFileReadDatas.Count ? REMOTE_ADV.NextStepSetOK : REMOTE_ADV.Completed;
            }
        }

        private void AbortRoute(string msg)
        {
            ShowMessage(msg);
            DataManagement.RouteInfoSetting(new List<string>());
            remoteAdv = REMOTE_ADV.Unexecuted;
        }
        #endregion
    }
}
