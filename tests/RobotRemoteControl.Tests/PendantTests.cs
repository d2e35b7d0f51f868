using System;
using System.Collections.Generic;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;
using System.Windows.Forms;
using System.Drawing;
using RobotRemoteControl;
using RobotRemoteControl.Properties;
using Xunit;

namespace RobotRemoteControl.Tests
{
    /// <summary>
    /// The pendant against a controller played by the test on 127.0.0.1. One class, so the
    /// tests (which share the program's static tables) run one after another.
    /// </summary>
    public class PendantTests
    {
        /// <summary>Connects the pendant's SocketCommunication to a listener of the test.</summary>
        private static (SocketCommunication socket, NetworkStream controller) Connect()
        {
            var listener = new TcpListener(IPAddress.Loopback, 0);
            listener.Start();
            Common.IPAddress = "127.0.0.1";
            Common.PortNumber = ((IPEndPoint)listener.LocalEndpoint).Port;
            Common.TimeOut = 5;
            var socket = new SocketCommunication();
            socket.MessageBoxUpdateEvent += msg => { };
            socket.Connection();
            Assert.True(Common.ConnectFlag);
            NetworkStream controller = listener.AcceptTcpClient().GetStream();
            listener.Stop();
            controller.ReadTimeout = 5000;
            return (socket, controller);
        }

        private static void WaitFor(Func<bool> done)
        {
            for (int i = 0; i < 100 && !done(); i++)
            {
                Thread.Sleep(50);
            }
        }

        [Fact]
        public void ReceivedLcdRowAndLedFramesUpdateTheTablesTheFormDraws()
        {
            var (socket, controller) = Connect();
            new Thread(socket.DataReception) { IsBackground = true }.Start();
            byte[] text = Encoding.GetEncoding("Shift_JIS").GetBytes("ABC教");
            // 0x18 row 2, column 5: length | (column & 3) << 6, row << 4 | column >> 2
            var row = new List<byte> { 0xFF, 0x18, (byte)(text.Length | (1 << 6)), (2 << 4) | 1 };
            row.AddRange(text);
            byte[] led = { 0xFF, 0x1F, 0x41, 0x00, 0x08, 0x00, 0x00 };
            controller.Write(row.Concat(led).ToArray(), 0, row.Count + led.Length);

            WaitFor(() => DataManagement.MonitorLEDInfoGetting() && FormMain.TPOutputTbl.LEDOnOff?[0] == 0x41 && FormMain.TPOutputTbl.LcdItem[2][5].cChar == 'A');
            socket.DisConnection();

            Assert.Equal("ABC教 ", new string(FormMain.TPOutputTbl.LcdItem[2].Skip(5).Take(5).Select(i => i.cChar).ToArray()));
            Assert.Equal("     ABC教", FormMain.LcdText().ElementAt(2));
            Assert.Equal(new byte[] { 0x41, 0x00, 0x08, 0x00, 0x00 }, FormMain.TPOutputTbl.LEDOnOff);
            Assert.True(FormMain.TPOutputTbl.cDirty);
        }

        [Fact]
        public void KeyPressSendsTheButtonFrameWithThatKeysBit()
        {
            var form = new FormMain();
            var (socket, controller) = Connect();
            new Thread(socket.ButtonDataSending) { IsBackground = true }.Start();
            Control f1 = form.Controls.Find("roundButtonF1", true)[0];
            int bit = Array.IndexOf(FormMain.KeyNames, "roundButtonF1");

            form.ButtonMouseDown(f1, new MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0));
            byte[] down = Read(controller, 10);
            form.ButtonMouseUp(f1, new MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0));
            byte[] up = Read(controller, 10);
            socket.DisConnection();

            var expected = new byte[10];
            expected[0] = 0xFE;
            expected[1 + bit / 8] = (byte)(1 << (bit % 8));
            Assert.Equal(expected, down);
            Assert.Equal(new byte[] { 0xFE, 0, 0, 0, 0, 0, 0, 0, 0, 0 }, up);
        }

        private static byte[] Read(NetworkStream stream, int count)
        {
            var buf = new byte[count];
            for (int n = 0; n < count; )
            {
                n += stream.Read(buf, n, count - n);
            }
            return buf;
        }

        [Fact]
        public void StepEndFrameLetsTheRouteGoOnAndRouteLinesBecomeCommands()
        {
            var (socket, controller) = Connect();
            new Thread(socket.DataReception) { IsBackground = true }.Start();
            SocketCommunication.OneStepEnd = false;
            controller.Write(new byte[] { 0xFF, 0x35, 0x00 }, 0, 3);
            WaitFor(() => SocketCommunication.OneStepEnd);
            socket.DisConnection();

            Assert.True(SocketCommunication.OneStepEnd);
            Assert.Equal(new byte[] { 0xFD, 1, 11 }.Concat(Encoding.ASCII.GetBytes("1,2,3,4,5,6")), FormMain.RouteCommand("EXMOVJ, 1, 2, 3, 4, 5, 6"));
            Assert.Null(FormMain.RouteCommand("EXMOVX,1,2,3,4,5,6"));
            Assert.Null(FormMain.RouteCommand("EXMOVL,1,2,3"));
        }

        [Fact]
        public void TheBlinkCursorSwatchShowsTheBlinkColourAndAPickedOneIsKeptAndSaved()
        {
            string config = AppDomain.CurrentDomain.SetupInformation.ConfigurationFile;
            string saved = System.IO.File.ReadAllText(config);
            var form = new FormMain();
            Color shown = Color.Empty;
            // The colour dialog: the first colour square that differs from the shown colour, then OK
            Color picked = Color.Empty;
            var picker = new System.Windows.Forms.Timer { Interval = 200 };
            picker.Tick += (s, e) =>
            {
                Form dialog = Application.OpenForms.OfType<Form>().FirstOrDefault(x => x.Visible && x.GetType().FullName.Contains("CommonDialog"));
                if (dialog == null) return;
                picker.Stop();
                foreach (Control colour in All(dialog).Where(x => x.GetType().Name == "SmallColorControl"))
                {
                    typeof(Control).GetMethod("OnClick", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).Invoke(colour, new object[] { EventArgs.Empty });
                    picked = All(dialog).OfType<Panel>().Last().BackColor;
                    if (picked.ToArgb() != shown.ToArgb()) break;
                }
                All(dialog).OfType<Button>().First(x => x.Text == "OK").PerformClick();
            };
            // The character colour screen: the blink cursor swatch is read, then clicked
            var opener = new System.Windows.Forms.Timer { Interval = 200 };
            opener.Tick += (s, e) =>
            {
                var colours = Application.OpenForms.OfType<RobotRemoteControl.MyForm.FormCharacterColorSetting>().FirstOrDefault(x => x.Visible);
                if (colours == null) return;
                opener.Stop();
                Control swatch = colours.Controls.Find("PictureBoxBrinkCursorColorSetting", true).Single();
                shown = swatch.BackColor;
                picker.Start();
                typeof(Control).GetMethod("OnClick", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).Invoke(swatch, new object[] { EventArgs.Empty });
                colours.Close();
            };
            opener.Start();
            try
            {
                form.MainMenuStrip.Items.OfType<ToolStripMenuItem>().SelectMany(x => x.DropDownItems.OfType<ToolStripItem>()).Single(x => x.Name == "WordColorSettingToolStripMenuItem").PerformClick();

                Assert.Equal(Color.FromArgb(255, 255, 0).ToArgb(), shown.ToArgb());
                Assert.NotEqual(shown.ToArgb(), picked.ToArgb());
                Assert.Equal(picked.ToArgb(), FormMain.LcdColorInfo.blinkColor.ToArgb());
                Assert.Contains($"<add key=\"COL_BLINK\" value=\"{picked.R},{picked.G},{picked.B}\" />", System.IO.File.ReadAllText(config));
            }
            finally
            {
                System.IO.File.WriteAllText(config, saved);
            }
        }

        private static IEnumerable<Control> All(Control c) => c.Controls.Cast<Control>().SelectMany(x => new[] { x }.Concat(All(x)));

        [Fact]
        public void MissingOrOutOfRangeSettingsAreRefusedWithTheirMessage()
        {
            var settings = new Dictionary<string, string>
            {
                { "IP_ADDRESS", "127.0.0.1" }, { "TIMEOUT", "5" }, { "WD_CYCLE", "5" }, { "WD_DISCONNECT_TIME", "3000" },
                { "LOG_SAVE_PERIOD", "x" }, { "COL_MONITORBACK", "0,0,64" }, { "COL_ERROR", "300,0,0" },
            };
            List<string> messages = FormMain.ReadSettings(key => settings.TryGetValue(key, out string v) ? v : null);

            Assert.Equal(new[] { Resources.msgFailedToObtainPortNumber, Resources.msgOutOfRangeAliveMonitoringCycle, Resources.msgFailedToObtainLogFileSavePeriod }, messages);
            Assert.Equal(10001, Common.PortNumber);
            Assert.Equal(1000, Common.WDCycle);
            Assert.Equal(3000, Common.WDDisConnectionTime);
            Assert.Equal(System.Drawing.Color.FromArgb(0, 0, 64), FormMain.LcdColorInfo.monitorBackColor);
            Assert.Equal(System.Drawing.Color.Red.ToArgb(), FormMain.LcdColorInfo.errorColor.ToArgb());
        }
    }
}
