namespace GalleVio.AzureDb.Plugin
{
    /// <summary>
    /// The machine a cutting-condition record (<see cref="AzureDb.CuttingCondition"/>) belongs to,
    /// as the plug-ins read it.
    /// </summary>
    public interface ICuttingCondition
    {
        string McId { get; }
        string Country { get; }
        string Company { get; }
        string Factory { get; }
        string Building { get; }
        string LineName { get; }
        string EquipmentName { get; }
        string EquipmentType { get; }
    }
}
