namespace GalleVio.AzureDb
{
    /// <summary>The process a program diff belongs to: its process name and the work's part name and number</summary>
    public class ProcessInfoKey
    {
        public string ProcessName { get; set; } = "";
        public string WorkPartsName { get; set; } = "";
        public string WorkPartsNo { get; set; } = "";
    }
}
