/*
 * States of an accident record, None (0) through NotEdited and Started to Completed (3), each with
 * a Name entry.
 */
using Ralvero.Common.Data;

namespace GalleVio.McAccidentStatus
{
    public enum McAccidentState
    {
        [KeyValue("Name", 1)]
        None = 0,

        [KeyValue("Name", 2)]
        NotEdited = 1,

        [KeyValue("Name", 3)]
        Started = 2,

        [KeyValue("Name", 4)]
        Completed = 3,
    }
}
