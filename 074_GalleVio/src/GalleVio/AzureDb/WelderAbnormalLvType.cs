namespace GalleVio.AzureDb {
    /// <summary>
    /// Ordinal values 0 to 3 follow declaration order; reordering changes stored numbers.
    /// The colour and Normal names the welder andon uses are the same levels.
    /// </summary>
    public enum WelderAbnormalLvType {
        Lv0,
        Lv1,
        Lv2,
        Lv3,
        Normal = Lv0,
        Green = Lv0,
        Yellow = Lv1,
        Orange = Lv2,
        Red = Lv3,
    }
}
