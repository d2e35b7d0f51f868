/*
 * Describes one readable data point. GetKey joins the function number and the address with an
 * underscore, so function 4 at address 30001 gives "4_30001", and the same address under another
 * function number gets a different key. DataType is parsed again from DataTypeStr on every access.
 */
using Ralvero.Common.Data;

namespace EvlaTix.KMLL.TransferRobots
{
    public class TransferDataInfo
    {
        public TransferDataInfo(byte funcCode, ushort address, string jpName, string enName, string unit = "", string dataTypeStr = "")
        {
            FunctionNo = funcCode;
            // Only the Japanese name goes through RemoveWPipe; the English name is kept as given.
            NameJp = jpName.RemoveWPipe();
            NameEn = enName;
            DataAddress = address;
            Unit = unit;
            DataTypeStr = dataTypeStr;
        }

        public byte FunctionNo { get; set; }
        public ushort DataAddress { get; set; }
        public string Unit { get; set; } = "";
        public string NameJp { get; set; } = "";
        public string NameEn { get; set; } = "";
        public string DataTypeStr { get; set; } = "";

        public string GetKey() => $"{FunctionNo}_{DataAddress}";
        public TransferDataType DataType => DataTypeStr.ToDataType();
    }
}
