/*
 * A fixed-size error dialog with a message label, the shell's stock error icon and an OK button
 * that closes it. When the dialog is shown, GetShieldIcon fetches the icon from shell32, and the
 * handler turns it into a bitmap for the picture box. The shared ErrorMsgBoxCount goes up on Shown
 * and down on FormClosing, so other code can read how many of these dialogs are open.
 */
using System;
using System.Drawing;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using System.ComponentModel;

namespace RobotRemoteControl.MyForm
{
    public class ErrorMessageBox : Form
    {
        /// <summary>
        /// Native layout for the stock icon query, with sequential Unicode fields and a
        /// 260-character inline path buffer, so that Marshal.SizeOf yields the size the shell
        /// expects in cbSize.
        /// </summary>
        [StructLayout(LayoutKind.Sequential, CharSet = CharSet.Unicode)]
        private struct SHSTOCKICONINFO
        {
            public uint cbSize;

            public nint hIcon;

            public int iSysIconIndex;

            public int iIcon;

            [MarshalAs(UnmanagedType.ByValTStr, SizeConst = 260)]
            public string szPath;
        }

        private const int MAX_PATH = 260;

        private const uint SIID_ERROR = 80u;

        private const uint SHGSI_ICON = 256u;

        private const uint SHGSI_LARGEICON = 0u;

        private const uint SHGSI_SMALLICON = 1u;

        /// <summary>
        /// Shared by every instance and never reset here, so it only stays balanced if each shown
        /// box also passes through FormClosing.
        /// </summary>
        public static int ErrorMsgBoxCount;

        private IContainer components;

        private Button buttonOK;

        private Label labelRobotError;

        private PictureBox pictureBoxErrorIcon;

        [DllImport("shell32.dll")]
        private static extern int SHGetStockIconInfo(uint siid, uint uFlags, ref SHSTOCKICONINFO sii);

        [DllImport("user32.dll")]
        private static extern bool DestroyIcon(nint hIcon);

        public ErrorMessageBox()
        {
            InitializeComponent();
        }

        private void ErrorMessageBox_Shown(object sender, EventArgs e)
        {
            Bitmap image;
            // The icon is disposed once ToBitmap has made its own bitmap, which is why the picture
            // box keeps only the bitmap.
            using (Icon icon = GetShieldIcon(false))
            {
                image = icon.ToBitmap();
            }
            pictureBoxErrorIcon.Image = image;
            ErrorMsgBoxCount++;
        }

        /// <summary>
        /// Returns the large or small stock error icon as an Icon the caller owns. It clones the
        /// handle-based icon, then destroys the native handle. If shell32 cannot be loaded, it
        /// returns SystemIcons.Error instead.
        /// </summary>
        public static Icon GetShieldIcon(bool smallSize)
        {
            SHSTOCKICONINFO psii = default(SHSTOCKICONINFO);
            // cbSize must be filled in before the call because the shell uses it to check the
            // structure.
            psii.cbSize = (uint)Marshal.SizeOf(typeof(SHSTOCKICONINFO));
            try
            {
                SHGetStockIconInfo(SIID_ERROR, SHGSI_ICON | (smallSize ? SHGSI_SMALLICON : SHGSI_LARGEICON), ref psii);
            }
            catch (DllNotFoundException)
            {
                return SystemIcons.Error;   // no shell32 (Mono)
            }
            Icon icon;
            using (Icon stockIcon = Icon.FromHandle(psii.hIcon))
            {
                icon = (Icon)stockIcon.Clone();
            }
            // Icon.FromHandle does not take ownership of the handle, so it is destroyed here after
            // the clone.
            DestroyIcon(psii.hIcon);
            return icon;
        }

        private void buttonOK_Click(object sender, EventArgs e)
        {
            Close();
        }

        private void ErrorMessageBox_FormClosing(object sender, FormClosingEventArgs e)
        {
            // Matches the increment in ErrorMessageBox_Shown.
            ErrorMsgBoxCount--;
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ErrorMessageBox));
            buttonOK = new System.Windows.Forms.Button();
            labelRobotError = new System.Windows.Forms.Label();
            pictureBoxErrorIcon = new System.Windows.Forms.PictureBox();
            ((ISupportInitialize)pictureBoxErrorIcon).BeginInit();
            SuspendLayout();
            resources.ApplyResources(buttonOK, "buttonOK");
            buttonOK.Name = "buttonOK";
            buttonOK.UseVisualStyleBackColor = true;
            buttonOK.Click += new System.EventHandler(buttonOK_Click);
            resources.ApplyResources(labelRobotError, "labelRobotError");
            labelRobotError.Name = "labelRobotError";
            resources.ApplyResources(pictureBoxErrorIcon, "pictureBoxErrorIcon");
            pictureBoxErrorIcon.Name = "pictureBoxErrorIcon";
            pictureBoxErrorIcon.TabStop = false;
            resources.ApplyResources(this, "$this");
            AutoScaleMode = AutoScaleMode.Font;
            Controls.Add(pictureBoxErrorIcon);
            Controls.Add(labelRobotError);
            Controls.Add(buttonOK);
            FormBorderStyle = FormBorderStyle.FixedSingle;
            MaximizeBox = false;
            MinimizeBox = false;
            Name = "ErrorMessageBox";
            ShowIcon = false;
            FormClosing += new System.Windows.Forms.FormClosingEventHandler(ErrorMessageBox_FormClosing);
            Shown += new System.EventHandler(ErrorMessageBox_Shown);
            ((ISupportInitialize)pictureBoxErrorIcon).EndInit();
            ResumeLayout(false);
            PerformLayout();
        }
    }
}
