/*
 * Describes one analog channel and builds its lookup Key from board key, direction and channel
 * number.
 */
using Ralvero.Common.Data;


namespace Ralvero.Common.Device
{
    public class AioCh
    {
        public string AioKey { get; }
        public int No { get; }
        public bool CanWrite { get; }
        public string Name { get; }
        public string Key { get; }

        public AioCh(int no, bool canWrite) : this(no, canWrite, "", "")
        {
        }
        public AioCh(int no, bool canWrite, string name) : this(no, canWrite, name, "")
        {

        }
        public AioCh(int no, bool canWrite, string name, string aioKey)
        {
            AioKey = aioKey;
            No = no;
            CanWrite = canWrite;
            Name = name;
            // Board key "A", output, number 3 gives "A:OUT03"; a null or empty board key drops the
            // prefix, so input number 12 gives "IN12".
            Key = StringMixIn.FormatStr("{0}{1}{2}", StringMixIn.IsNullOrEmpty(AioKey) ? "" : AioKey + ":", CanWrite ? "OUT" : "IN", No.ToString("00"));
        }

        public string FullName
        {
            get { return Key + ":" + Name; }
        }
    }
}
