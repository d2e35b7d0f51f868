/*
 * Shows one mail notification type as a checkbox and, once it is checked, the settings panel that
 * fits that type: alarm numbers, process entries, sensor types, power-off days, AI recipients or
 * image judge types. Values move from the public properties into the controls through the editor's
 * ConfigToCtl event, and back through CtlToConfig; both run the steps built by Flow. Every edit
 * (the header checkbox, a validated grid cell, the numeric box or an AI checkbox) calls
 * editor.Update and then raises CtrlChange so the owner can react. Type should be set before Load,
 * because Load puts its name on the header checkbox.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Linq;
using System.Linq.Expressions;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLL.Configs;
using EvlaTix.ViewerPluginBase;
using GalleVio.Enums;
using GalleVio.SqlServerModel;

namespace EvlaTix.MailNotifications
{
    public partial class NotiTypeControl : UserControl
    {
        /// <summary>
        /// Starts with an empty delegate so OnCtrlChange can raise the event without a null check.
        /// </summary>
        public event EventHandler CtrlChange = delegate { };

        public NotiTypeControl()
        {
            InitializeComponent();
            // In the designer the constructor stops after layout, so Gui.Init and the resource
            // lookups below never run there.
            if (Program.IsDesignMode)
            {
                return;
            }
            Gui.Init(this);

            // Resource numbers 1 to 10 replace the placeholder texts the designer set on the
            // captions, labels and AI checkboxes.
            caption1.Text = ResStr(1);
            caption2.Text = ResStr(2);
            caption3.Text = ResStr(3);
            label5.Text = ResStr(4);
            label3.Text = ResStr(5);
            label2.Text = ResStr(6);
            label1.Text = ResStr(7);
            chkAiForUser.Text = ResStr(8);
            chkAiForAdmin.Text = ResStr(9);
            caption4.Text = ResStr(10);
        }

        /// <summary>
        /// Every panel-visibility step in Flow requires this to be true, so unchecking hides all
        /// detail panels.
        /// </summary>
        public bool Checked
        {
            get => chk.Checked;
            set => chk.Checked = value;
        }

        public MailNotificationType Type { get; set; }

        public List<string> AlarmNos { get; set; } = new List<string>();
        public List<string> ProcessList { get; set; } = new List<string>();
        [Browsable(false)]
        internal List<EnOceanSensorType> EnOceanSensorTypes { get; set; } = new List<EnOceanSensorType>();
        public int PcOffDays { get; set; }
        /// <summary>
        /// The 0 to 99 range, step 1, is passed with PcOffDays to numPowerOffDays.SetValue when the
        /// stored value is shown.
        /// </summary>
        private Range<int> PcOffDayRange => new Range<int>(0, 99, 1);

        public bool AiForUser { get; set; }
        public bool AiForAdmin { get; set; }
        [Browsable(false)]
        public List<ImageJudgeType> ImageJudgeTypes { get; set; } = new List<ImageJudgeType>();

        private void NotiTypeControl_Load(object sender, EventArgs e)
        {
            if (Program.IsDesignMode)
            {
                return;
            }
            // Painted here because Gui.LightBackColor is only read at runtime.
            panel2.BorderColor = pnlEnOceanSensorTypeInner.BorderColor = pnlImageJudgeTypeInner.BorderColor = panel3.BorderColor = Gui.LightBackColor;
            chk.Text = Type.Name();
            // With doCtlToConfig false, the stored properties are shown first instead of being
            // replaced by the controls' designer values, such as the 99 in the numeric box.
            editor.Update(doCtlToConfig: false);
        }

        /// <summary>
        /// Lets the owner choose whether control values are read into the properties before the
        /// controls are refreshed.
        /// </summary>
        public void EditorUpdate(bool doCtrlToConfig)
        {
            if (Program.IsDesignMode)
            {
                return;
            }
            editor.Update(doCtlToConfig: doCtrlToConfig);
        }

        /// <summary>
        /// Shared by numPowerOffDays.Validated and both AI checkboxes' CheckedChanged.
        /// </summary>
        private void ctrl_Change(object sender, EventArgs e)
        {
            if (Program.IsDesignMode)
            {
                return;
            }
            editor.Update();
            OnCtrlChange();
        }


        /// <summary>
        /// A new flow is built on every access, so the closures always read the current Type,
        /// Checked and lists.
        /// </summary>
        private EditorFlow<NotiTypeControl> Flow
        {
            get
            {
                var flow = new EditorFlow<NotiTypeControl>(this);
                flow.AddConfigToCtl(() =>
                {
                    // Null lists become empty lists so the Count and Contains calls below cannot
                    // throw.
                    AlarmNos = AlarmNos ?? new List<string>();
                    ProcessList = ProcessList ?? new List<string>();
                    EnOceanSensorTypes = EnOceanSensorTypes ?? new List<EnOceanSensorType>();
                    ImageJudgeTypes = ImageJudgeTypes ?? new List<ImageJudgeType>();
                    pnlAlarmConfig.Visible = Checked && Type.EqualsAny( MailNotificationType.UnExcpectedAction);
                    // One extra row holds the grid's new-row placeholder. For example, with 2
                    // alarm numbers the grid gets 3 rows: rows 0 and 1 are filled and row 2, the
                    // NewRowIndex, is skipped.
                    dgvAlarm.RowCount = AlarmNos.Count + 1;
                    for (int i = 0; i < dgvAlarm.RowCount; i++)
                    {
                        if (dgvAlarm.NewRowIndex != i)
                        {
                            dgvAlarm[clmAlarmNo, i].Value = AlarmNos[i];
                        }
                    }
                    dgvAlarm.ResizeAutoHeight();
                    pnlProcessConfig.Visible = Checked && Type.IsProcessListType();
                    dgvProcess.RowCount = ProcessList.Count + 1;
                    for (int i = 0; i < dgvProcess.RowCount; i++)
                    {
                        if (dgvProcess.NewRowIndex != i)
                        {
                            dgvProcess[clmProcess, i].Value = ProcessList[i];
                        }
                    }
                    dgvProcess.ResizeAutoHeight();
                    pnlEnOceanSensorType.Visible = Checked && Type.EqualsAny(MailNotificationType.EnOceanSensorRemindSubscribeCancel);
                    // Adds one row per value from GetAll, ticked when that value is in
                    // EnOceanSensorTypes. CtlToConfig later reads each row's tag back as the
                    // sensor type.
                    dgvEnOceanSensorType.RefreshRows(EnOceanSensorTypeMixIn.GetAll(), (row, type) =>
                    {
                        row.Cell(clmEnOceanUse).AsCheckEx().Text = type.Name();
                        row.Cell(clmEnOceanUse).Value = EnOceanSensorTypes.Contains(type);
                    });
                    dgvEnOceanSensorType.ResizeAutoHeight();

                    // The same power-off panel serves both BackupPcOff and ExceptionTerminated.
                    pnlPcOffConfig.Visible = Checked && Type.EqualsAny(MailNotificationType.BackupPcOff, MailNotificationType.ExceptionTerminated);
                    numPowerOffDays.SetValue(PcOffDays, PcOffDayRange);

                    pnlImageJudgeType.Visible = Checked && Type.EqualsAny(MailNotificationType.AbnomalImage);
                    dgvImageJudgeType.RefreshRows(ImageJudgeTypeMixIn.GetAll(), (row, type) =>
                    {
                        row.Cell(clmImageJudgeTypeUse).AsCheckEx().Text = type.Name();
                        row.Cell(clmImageJudgeTypeUse).Value = ImageJudgeTypes.Contains(type);
                    });
                    dgvImageJudgeType.ResizeAutoHeight();
                });

                flow.AddCtlToConfig(() =>
                {
                    // An empty cell is stored as "", not dropped, so the list keeps one entry for
                    // every row except the new row.
                    List<string> alarmNos = new List<string>();
                    for (int i = 0; i < dgvAlarm.RowCount; i++)
                    {
                        if (dgvAlarm.NewRowIndex != i)
                        {
                            string no = dgvAlarm[clmAlarmNo, i].Value?.ToString() ?? "";
                            alarmNos.Add(no);
                        }
                    }
                    AlarmNos = alarmNos;
                    var boardIds = new List<string>();
                    for (int i = 0; i < dgvProcess.RowCount; i++)
                    {
                        if (dgvProcess.NewRowIndex != i)
                        {
                            string no = dgvProcess[clmProcess, i].Value?.ToString() ?? "";
                            boardIds.Add(no);
                        }
                    }
                    ProcessList = boardIds;
                    List<EnOceanSensorType> sensorTypes = new List<EnOceanSensorType>();
                    // GetValue(false) counts a cell with no value as unticked, so only ticked rows
                    // are collected.
                    foreach (DataGridViewRow row in dgvEnOceanSensorType.Rows.ToList())
                    {
                        if (row.Cell(clmEnOceanUse).GetValue(false))
                        {
                            sensorTypes.Add(row.TagOrDefault< EnOceanSensorType>());
                        }
                    }
                    EnOceanSensorTypes = sensorTypes;
                    // Reads the number box's decimal Value as an int.
                    PcOffDays = numPowerOffDays.Value.ToInt();
                    
                    var imageJudgeTypes = new List<ImageJudgeType>();
                    foreach (DataGridViewRow row in dgvImageJudgeType.Rows.ToList())
                    {
                        if (row.Cell(clmImageJudgeTypeUse).GetValue(false))
                        {
                            imageJudgeTypes.Add(row.TagOrDefault<ImageJudgeType>());
                        }
                    }
                    ImageJudgeTypes = imageJudgeTypes;
                });

                flow.Add(() =>
                {
                    // The AI recipient panel appears for only one type, and only while the header
                    // checkbox is checked.
                    pnlAi.Visible = Checked && this.Type == MailNotificationType.管理者向け通知_AI異常度;
                });

                // Links each AI checkbox to its bool property through the flow.
                flow.Add(chkAiForUser, x => x.AiForUser);
                flow.Add(chkAiForAdmin, x => x.AiForAdmin);

                return flow;
            }
        }
        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            if (Program.IsDesignMode)
            {
                return;
            }
            Flow.ConfigToCtl();
        }

        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            if (Program.IsDesignMode)
            {
                return;
            }
            Flow.CtlToConfig();
        }

        /// <summary>
        /// Handles CellValidated for all four grids, so a committed cell edit is reported the same
        /// way as other control changes.
        /// </summary>
        private void kmDataGridView1_CellValidated(object sender, DataGridViewCellEventArgs e)
        {
            if (Program.IsDesignMode)
            {
                return;
            }
            editor.Update();
            OnCtrlChange();
        }

        /// <summary>
        /// The header checkbox changes which panels are visible, so the editor is updated before
        /// the owner is told.
        /// </summary>
        private void chk_CheckedChanged(object sender, EventArgs e)
        {
            if (Program.IsDesignMode)
            {
                return;
            }
            editor.Update();
            OnCtrlChange();
        }

        /// <summary>
        /// Always passes this control as the sender, so one handler can serve several
        /// NotiTypeControl instances.
        /// </summary>
        protected virtual void OnCtrlChange()
        {
            CtrlChange(this, EventArgs.Empty);
        }

        /// <summary>
        /// Returns an empty string in the designer. At runtime it looks the text up under the
        /// "NotiTypeControl" key.
        /// </summary>
        private static string ResStr(int no) => Program.IsDesignMode ? "" : ViewerPlugin.ResStr.Get("NotiTypeControl", no);
    }
}
