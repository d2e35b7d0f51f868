namespace GalleVio.AzureDb {
    /// <summary>
    /// Ordinal values 0 to 3 follow declaration order; reordering changes stored numbers.
    /// </summary>
    public enum WelderAbnormalLvType {
        Lv0,
        Lv1,
        Lv2,
        Lv3,
    }
}
