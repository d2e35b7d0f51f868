/*
 * Mail notification kinds, each paired with a Name entry one above its own value, from Alarm (0,
 * Name 1) up to UnusualPcOff (23, Name 24).
 */
using Ralvero.Common.Data;

namespace GalleVio.Enums
{
    /// <summary>
    /// Values are explicit and continuous from 0 to 22; add new kinds at the end. Names are GalleVio's
    /// MailNotificationType texts (MailNotificationTypeMixin).
    /// </summary>
    public enum MailNotificationType
    {
        /// <summary>
        /// Every value is set explicitly, so reordering the lines does not change what a number
        /// means, but changing a number does.
        /// </summary>
        [KeyValue("Name", 1)]
        Alarm = 0,
        [KeyValue("Name", 2)]
        ProcessStart = 1,
        [KeyValue("Name", 3)]
        ProcessEnd = 2,
        [KeyValue("Name", 4)]
        TabletOn = 3,
        [KeyValue("Name", 5)]
        TabletOff = 4,
        [KeyValue("Name", 6)]
        MachineryOn = 5,
        [KeyValue("Name", 7)]
        MachineryOff = 6,
        [KeyValue("Name", 8)]
        AiAlarm = 7,
        [KeyValue("Name", 9)]
        AbnormalTabletOff = 8,
        [KeyValue("Name", 10)]
        EnOceanStop = 9,
        [KeyValue("Name", 11)]
        WelderAbnormalDetection = 10,
        [KeyValue("Name", 12)]
        MachineryCommunicationError = 11,
        [KeyValue("Name", 13)]
        McAbnormalityAlarm = 12,
        [KeyValue("Name", 14)]
        McIndicator = 13,
        [KeyValue("Name", 15)]
        McProgramChange = 14,
        [KeyValue("Name", 16)]
        RemoteCameraCaptureLimit = 15,
        [KeyValue("Name", 17)]
        Photo = 16,
        // Members the mail notification settings (part 077) name.
        [KeyValue("Name", 18)]
        UnExcpectedAction = 17,
        [KeyValue("Name", 19)]
        EnOceanSensorRemindSubscribeCancel = 18,
        [KeyValue("Name", 20)]
        BackupPcOff = 19,
        [KeyValue("Name", 21)]
        ExceptionTerminated = 20,
        [KeyValue("Name", 22)]
        AbnomalImage = 21,
        /// <summary>
        /// C# accepts this Unicode identifier as written; code must refer to it by this exact name.
        /// </summary>
        [KeyValue("Name", 23)]
        管理者向け通知_AI異常度 = 22,
        /// <summary>
        /// UnusualPcOff (23) is the last value; following the pattern, a new kind would take 24
        /// with Name 25.
        /// </summary>
        [KeyValue("Name", 24)]
        UnusualPcOff = 23,
    }
}
