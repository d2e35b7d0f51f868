using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using EvlaTix.KMLib.Forms;
using GalleVio.AzureDb;
using GalleVio.SqlServerModel;
using Ralvero.Common.Data;

namespace EvlaTix.KMLib.TimeBasedMaintenances
{
    /// <summary>A completed inspection: the machine, the item and what the inspection recorded</summary>
    public class InspectionResultForm : KmDialogBase
    {
        readonly PictureBox pic = new PictureBox { Dock = DockStyle.Left, Width = 160, SizeMode = PictureBoxSizeMode.Zoom };
        readonly Label lblInfo = new Label { Name = "lblInfo", Dock = DockStyle.Fill };

        /// <summary>Opened on the machine's logger (else on the viewer)</summary>
        public bool IsForLogger { get; set; }

        public InspectionResultForm()
        {
            Width = 600;
            Height = 340;
            pnlMain.Controls.Add(lblInfo);
            pnlMain.Controls.Add(pic);
            AddOkCancel(pnlMenu);
        }

        /// <summary>withCancel: keeps the Cancel button (else OK alone closes it)</summary>
        public void Init(MachineInfo mc, Bitmap img, McMaintenanceItem item, McInspection inspection, bool withCancel)
        {
            Text = App.ResStr.Get(nameof(InspectionResultForm), 1) + " - " + mc.Name;
            pic.Image = img;
            lblInfo.Text = Describe(mc, item, inspection);
            pnlMenu.Controls[1].Visible = withCancel;
        }

        /// <summary>The machine, the item and the inspection as lines of text</summary>
        public static string Describe(MachineInfo mc, McMaintenanceItem item, McInspection inspection)
        {
            string Date(DateTime d) => d.IsDefault() ? "-" : d.ToString("yyyy/MM/dd HH:mm");
            string S(int no) => App.ResStr.Get(nameof(InspectionResultForm), no);
            return new List<string>
            {
                $"{mc.Name}  {item.MaintenanceName}  ({item.McPartsName})",
                item.Content,
                $"{S(2)}: {inspection.ScheduledDate:yyyy/MM/dd}   {S(3)}: {inspection.State}",
                $"{S(4)}: {Date(inspection.StartDate)}   {S(5)}: {Date(inspection.EndDate)}",
                $"{S(6)}: {inspection.Result}   {S(7)}: {inspection.ActualManHours}",
                $"{S(8)}: {inspection.Remarks}",
            }.JoinStr(Environment.NewLine);
        }
    }
}
