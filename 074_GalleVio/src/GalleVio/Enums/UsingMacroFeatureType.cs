/*
 * Macro-using features, each with a Name entry equal to its value from 1 to 14; None (0) is the
 * only member whose Name entry is a string rather than a number.
 */
using Ralvero.Common.Data;

namespace GalleVio.Enums
{
    public enum UsingMacroFeatureType
    {
        [KeyValue("Name", "")]
        None = 0,

        [KeyValue("Name", 1)]
        ReadingPartNumbers = 1,

        [KeyValue("Name", 2)]
        HobCondition = 2,

        [KeyValue("Name", 3)]
        MacroValueNotification = 3,

        [KeyValue("Name", 4)]
        ProcessEndSendMacro = 4,

        [KeyValue("Name", 5)]
        TcodeSource = 5,

        [KeyValue("Name", 6)]
        ToolChange = 6,

        [KeyValue("Name", 7)]
        ProcessEndMacro = 7,

        [KeyValue("Name", 8)]
        MachineryPhoto = 8,

        [KeyValue("Name", 9)]
        ChipFragParamAutoTune = 9,

        [KeyValue("Name", 10)]
        MultiWorkProcessSupport = 10,

        [KeyValue("Name", 11)]
        AiAlarm = 11,

        [KeyValue("Name", 12)]
        HighSampling = 12,

        [KeyValue("Name", 13)]
        ImageJudge = 13,

        /// <summary>
        /// CsvLinkage is the last value, 14; a new feature would follow the pattern with 15 as both
        /// value and Name.
        /// </summary>
        [KeyValue("Name", 14)]
        CsvLinkage = 14,
    }
}
