namespace GalleVio.Enums
{
    /// <summary>
    /// Values are explicit and continuous from 0 to 16; add new kinds at the end.
    /// </summary>
    public enum MailNotificationType
    {
        Alarm = 0,
        ProcessStart = 1,
        ProcessEnd = 2,
        TabletOn = 3,
        TabletOff = 4,
        MachineryOn = 5,
        MachineryOff = 6,
        AiAlarm = 7,
        AbnormalTabletOff = 8,
        EnOceanStop = 9,
        WelderAbnormalDetection = 10,
        MachineryCommunicationError = 11,
        McAbnormalityAlarm = 12,
        McIndicator = 13,
        McProgramChange = 14,
        RemoteCameraCaptureLimit = 15,
        Photo = 16,
        UnusualPcOff,
    }
}
