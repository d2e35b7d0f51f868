namespace EvlaTix.KML.NcParamBackup
{
    /// <summary>
    /// The NC data a backup reads (BackupDataTypeMixin gives each its cnc_upstart3 data type); the short names the
    /// debug data reader uses stand for the same kinds.
    /// </summary>
    public enum BackupDataType
    {
        NcPg,
        ToolOffset,
        NcParameter,
        PitchError,
        CustomMacroValue,
        WorkOriginOffset,
        RotaryTableOffset,
        Prg = NcPg,
        Offset1 = ToolOffset,
        Param = NcParameter,
        Pitch = PitchError,
        Macro1 = CustomMacroValue,
        Macro2 = WorkOriginOffset,
        Pmc = RotaryTableOffset,
    }
}
