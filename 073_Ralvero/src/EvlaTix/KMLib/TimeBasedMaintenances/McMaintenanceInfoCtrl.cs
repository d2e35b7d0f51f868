using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

namespace EvlaTix.KMLib.TimeBasedMaintenances
{
    /// <summary>
    /// The shown machine's picture and its maintenance data (maker, model, serial number, manufacture date, management
    /// code; with IsAllDisplayed also the maker's staff, phone and mail). When the machine's data is short, the link
    /// runs the action SetForMcInfoShortage gave.
    /// </summary>
    public class McMaintenanceInfoCtrl : UserControl
    {
        readonly PictureBox pic = new PictureBox { Name = "picMc", Dock = DockStyle.Left, Width = 160, SizeMode = PictureBoxSizeMode.Zoom };
        readonly Label lblInfo = new Label { Name = "lblInfo", Dock = DockStyle.Fill, AutoSize = false };
        readonly LinkLabel lnkShortage = new LinkLabel { Name = "lnkShortage", Dock = DockStyle.Bottom, Height = 22 };

        Action shortageAction;

        /// <summary>Also the maker's staff, phone and mail</summary>
        public bool IsAllDisplayed { get; set; }

        public McMaintenanceInfoCtrl()
        {
            lnkShortage.Text = ResStr(1);
            Controls.Add(lblInfo);
            Controls.Add(lnkShortage);
            Controls.Add(pic);
            lnkShortage.LinkClicked += (s, e) => shortageAction?.Invoke();
        }

        /// <summary>Not sized to its content (its parts are docked, so that would leave them no room)</summary>
        public override bool AutoSize { get => false; set { } }

        /// <summary>At least 120 high</summary>
        protected override void SetBoundsCore(int x, int y, int width, int height, BoundsSpecified specified) =>
            base.SetBoundsCore(x, y, width, Math.Max(height, 120), specified);

        public Image McImage => pic.Image;

        public string InfoText => lblInfo.Text;

        /// <summary>The machine and its picture (the control disposes the picture it held)</summary>
        public void Draw(MachineInfo mc, Bitmap img)
        {
            this.InvokeIfRequired(() =>
            {
                var old = pic.Image;
                pic.Image = img;
                old?.Dispose();
                if (mc == null)
                {
                    lblInfo.Text = "";
                    lnkShortage.Visible = false;
                    return;
                }
                var lines = new List<string>
                {
                    mc.Name,
                    $"{ResStr(2)}: {mc.MachineMakerName}   {ResStr(3)}: {mc.Model}   {ResStr(4)}: {mc.SerialNo}",
                    $"{ResStr(5)}: {(mc.ManufactureDate.IsDefault() ? "" : mc.ManufactureDate.ToString("yyyy/MM/dd"))}   {ResStr(6)}: {mc.ManagementCode}",
                };
                if (IsAllDisplayed)
                {
                    lines.Add($"{ResStr(7)}: {mc.MachineMakerStaffName}   {mc.MachineMakerTell}   {mc.MachineMakerMail}");
                }
                lblInfo.Text = lines.JoinStr(Environment.NewLine);
                lnkShortage.Visible = mc.CheckShortageMcMaintenanceInfo();
            });
        }

        public void SetForMcInfoShortage(Action action) => shortageAction = action;

        static string ResStr(int no) => App.ResStr.Get(nameof(McMaintenanceInfoCtrl), no);
    }

    public static class McMaintenanceInfoMixIn
    {
        /// <summary>Whether the machine's maintenance data (maker, model, serial number, manufacture date) is short</summary>
        public static bool CheckShortageMcMaintenanceInfo(this MachineInfo mc) =>
            mc.MachineMakerName.IsNullOrWhiteSpace() || mc.Model.IsNullOrWhiteSpace() || mc.SerialNo.IsNullOrWhiteSpace() || mc.ManufactureDate.IsDefault();
    }
}
