
/*
 * Carries a logger configuration write request: raw config bytes, target device and machine ids,
 * and options. CreateLockStr joins McId and EdgeDeviceId as the get and search arguments do.
 */
namespace GalleVio.EdgeDevices
{
  public class SetLoggerConfigArgs
  {
    public byte[] ConfigBytes { get; set; } = new byte[0];
    public string EdgeDeviceId { get; set; } = "";
    public string LoginId { get; set; } = "";
    public string McId { get; set; } = "";
    public string McType { get; set; } = "";
    public string CncController { get; set; } = "";
    public LoggerSettingMode Mode { get; set; }
    public bool WorkerLinkageEnabled { get; set; } = false;
    public string CreateLockStr => this.McId + this.EdgeDeviceId;
    public bool MailDisable { get; set; }
  }
}
