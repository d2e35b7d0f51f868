namespace GalleVio.Enums
{
    /// <summary>
    /// Kinds of recipients for maintenance detail data.
    /// </summary>
    public enum DetailDataForMaintenanceAddressType
    {
        Client = 0,
        MachineryAdmin = 1,
        KomMicsAdmin = 2,
    }
}
