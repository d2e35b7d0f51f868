namespace EvlaTix.ProductionPlanPlugin.Prints
{
    /// <summary>The code the print sequences draw on their sheets</summary>
    enum BarcodeType
    {
        Code128,
        Qr,
    }
}
