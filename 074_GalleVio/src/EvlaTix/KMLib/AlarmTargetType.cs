/*
 * Lists the kinds of alarm target. Each member carries a Name and a Description read by key, and
 * on every member these two strings are the same. The values run from 0 to 7 in declaration order.
 */
using Ralvero.Common.Data;

namespace EvlaTix.KMLib
{
    public enum AlarmTargetType
    {
        [KeyValue("Name","NcAlarm")]
        [KeyValue("Description","NcAlarm")]
        NcAlarm,
        [KeyValue("Name","Pause")]
        [KeyValue("Description","Pause")]
        Pause,
        [KeyValue("Name","ToolWear")]
        [KeyValue("Description","ToolWear")]
        Stop,
        [KeyValue("Name","PcOff")]
        [KeyValue("Description","PcOff")]
        PcOff,
        [KeyValue("Name","AiAlarm")]
        [KeyValue("Description","AiAlarm")]
        AiAlarm,
        [KeyValue("Name","MacroValueChange")]
        [KeyValue("Description","MacroValueChange")]
        MacroValueChange,
        /// <summary>
        /// Unlike the other entries, this member's strings are Japanese text, not its member name.
        /// </summary>
        [KeyValue("Name","インジケータ信号")]
        [KeyValue("Description","インジケータ信号")]
        Indicator,
        [KeyValue("Name","ImageJudgement")]
        [KeyValue("Description","ImageJudgement")]
        Photo,
    }
}
