/*
 * Names a PLC device type and formats address numbers for it, either in decimal or in hexadecimal,
 * zero-padded to Digit digits.
 */
namespace Ralvero.Common.Device
{
    public class PlcDevice
    {
        public string Name { get; }
        public bool IsHex { get; }
        public int Digit { get; }
        public PlcDevice(string name, bool isHex = false, int digit = 4)
        {
            Name = name;
            IsHex = isHex;
            Digit = digit;
        }
        /// <summary>
        /// With Digit 4, the number 26 gives "0026", or "001A" when IsHex is set. Longer numbers
        /// are not truncated.
        /// </summary>
        public string AdrNoToStr(int no)
            => no.ToString((IsHex ? "X" : "D") + Digit.ToString());
        public override string ToString()
            => Name;
    }
}
