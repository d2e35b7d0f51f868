/*
 * Document kinds of an accident record, four values with aliases; Images and Inspect are both
 * other names for Quotation (2) and share its Name entry.
 */
using Ralvero.Common.Data;

namespace GalleVio.McAccidentStatus2
{
    public enum McAccident2DocumentType
    {
        [KeyValue("Name", 1)]
        Manual = 0,
        [KeyValue("Name", 1)]
        RequestDoc = Manual,

        [KeyValue("Name", 2)]
        Report = 1,
        [KeyValue("Name", 2)]
        StatusDoc = Report,

        [KeyValue("Name", 3)]
        Quotation = 2,
        [KeyValue("Name", 3)]
        Images = Quotation,
        [KeyValue("Name", 3)]
        Inspect = Quotation,

        [KeyValue("Name", 4)]
        MailAttach = 3,
    }
}
