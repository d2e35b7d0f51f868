/*
 * Describes PLC device addresses as typed values and converts between those values and the raw
 * units a PLC holds: bools for bit devices and 16-bit shorts for word devices. Each concrete
 * address class sets how many consecutive device units it spans (Length) and how Offset steps to
 * the next array element. It also sets how GetDeviceValue and GetRealValue pack and unpack its
 * value, and GetValueStr shows the value next to its raw hex words. The shared base builds an
 * identifying Key and can expand any address into single-unit device addresses. Address blocks
 * group addresses of one PLC key and device by number, so that nearby addresses within a
 * configurable gap can be handled as one contiguous range.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;

namespace Ralvero.Common.Device {
    /// <summary>PLCデバイスアドレスの抽象クラス。</summary>
    /// <typeparam name="TValue">値の型。</typeparam>
    /// <typeparam name="TDeviceValue">デバイス値の型。</typeparam>
    public abstract class PlcAdr<TAdr, TValue, TDeviceAdr, TDeviceValue> : IPlcAdr<TAdr, TValue, TDeviceAdr, TDeviceValue>
    where TAdr : IPlcAdr<TAdr, TValue, TDeviceAdr, TDeviceValue>
    where TDeviceAdr : IDevicePlcAdr<TDeviceAdr, TDeviceValue> {
        /// <summary>対象プラットフォームのキー。</summary>
        public string PlcKey { get; private set; }
        /// <summary>デバイス。</summary>
        public PlcDevice Device { get; private set; }
        /// <summary>デバイス内における順番。</summary>
        public int No { get; private set; }
        /// <summary>書込みの可否を示す値。</summary>
        public bool CanWrite { get; private set; }
        /// <summary>値の名前。</summary>
        public string Name { get; private set; }
        /// <summary>配列の要素数。</summary>
        public abstract int Length { get; }
        /// <summary>キー。</summary>
        public string Key { get; private set; }
        protected PlcAdr(int no, PlcDevice device, bool canWrite, string name, string plcKey) {
            PlcKey = plcKey;
            Device = device;
            No = no;
            CanWrite = canWrite;
            Name = name;
            // Key is built once from PlcKey, Device.Name and Device.AdrNoToStr(No), so Device must
            // be non-null here. When PlcKey is null or empty the prefix is dropped; otherwise it
            // is followed by a colon, so PlcKey "P1" puts "P1:" before the device part. ToString
            // returns this Key and FullName extends it with ":" and Name.
            Key = ("{0}{1}{2}".FormatStr(
                (PlcKey.IsNullOrEmpty() ? "" : PlcKey + ":"),
                Device.Name, Device.AdrNoToStr(No)));
        }
        /// <summary>フルネーム (キー付き名前)。</summary>
        public string FullName { get { return Key + ":" + Name; } }
        /// <summary>配列の先頭以外の新アドレスオブジェクトを作成して返す。</summary>
        /// <param name="offset">この値加算されたアドレス (配列対応)。</param>
        public abstract TAdr Offset(int offset);
        /// <summary>最終の番号（アルゴリズム用）。</summary>
        public int LastNo { get { return No + Length - 1; } }
        /// <summary>
        /// The explicit interface members hand callers that hold only an interface the typed result
        /// of the abstract Offset; they add no logic of their own.
        /// </summary>
        IPlcAdr<TDeviceAdr, TDeviceValue> IPlcAdr<TDeviceAdr, TDeviceValue>.Offset(int offset) { return Offset(offset); }
        IPlcAdr<TAdr, TValue, TDeviceAdr, TDeviceValue> IPlcAdr<TAdr, TValue, TDeviceAdr, TDeviceValue>.Offset(int offset) { return Offset(offset); }
        /// <summary>配列の先頭以外の新アドレスオブジェクトを作成して返す。</summary>
        public TAdr Next() { return Offset(1); }
        /// <summary>
        /// Next and Prev step by one element, not one device unit. For a two-word address the
        /// concrete Offset multiplies by Length, so Next of an address at 82 starts at 84.
        /// </summary>
        IPlcAdr<TDeviceAdr, TDeviceValue> IPlcAdr<TDeviceAdr, TDeviceValue>.Next() { return Next(); }
        IPlcAdr<TAdr, TValue, TDeviceAdr, TDeviceValue> IPlcAdr<TAdr, TValue, TDeviceAdr, TDeviceValue>.Next() { return Next(); }
        /// <summary>配列の先頭以外の新アドレスオブジェクトを作成して返す。</summary>
        public TAdr Prev() { return Offset(-1); }
        IPlcAdr<TDeviceAdr, TDeviceValue> IPlcAdr<TDeviceAdr, TDeviceValue>.Prev() { return Prev(); }
        IPlcAdr<TAdr, TValue, TDeviceAdr, TDeviceValue> IPlcAdr<TAdr, TValue, TDeviceAdr, TDeviceValue>.Prev() { return Prev(); }
        /// <summary>
        /// Factory used by GetDeviceAdrs to build one single-unit address per device unit; the bit
        /// and word subclasses below return PlcBitAdr and PlcWordAdr.
        /// </summary>
        protected abstract TDeviceAdr NewDeviceAdr(int no, PlcDevice device, bool canWrite, string name, string plcKey);
        /// <summary>デバイスアドレスのリストを取得する。</summary>
        public List<TDeviceAdr> GetDeviceAdrs() {
            var res = new List<TDeviceAdr>();
            // Produces Length entries numbered No through No+Length-1, each carrying this
            // address's Device, CanWrite, Name and PlcKey. For example, a two-word address at 82
            // yields word addresses 82 and 83, and a one-unit address yields a list holding only
            // its own number.
            for (int i = 0; i < Length; i++) {
                res.Add(NewDeviceAdr(No + i, Device, CanWrite, Name, PlcKey));
            }
            return res;
        }
        /// <summary>値を文字列にして返す。</summary>
        public abstract string GetValueStr(TValue value);
        /// <summary>デバイスの値のリストを取得する。</summary>
        public abstract List<TDeviceValue> GetDeviceValue(TValue value);
        /// <summary>値を文字列にして返す。</summary>
        /// <param name="values">デバイスの値のリスト。</param>
        public string GetValueStr(List<TDeviceValue> values) { return GetValueStr(GetRealValue(values)); }
        /// <summary>値を取得する。</summary>
        /// <param name="values">デバイスの値のリスト。</param>
        public abstract TValue GetRealValue(List<TDeviceValue> values);
        
        /// <summary>文字列表現を取得する。</summary>
        public override string ToString() { return Key; }

        /// <summary>
        /// Two addresses share a block only when their PlcKey and device name match and their
        /// ranges No..LastNo, where LastNo is No+Length-1, overlap or are separated by at most
        /// maxGap unused numbers.
        /// </summary>
        bool IPlcAdr<TDeviceAdr, TDeviceValue>.IsSameBlock(IPlcAdr<TDeviceAdr, TDeviceValue> adr2,
            int maxGap) {
            if (PlcKey != adr2.PlcKey) return false;
            if (Device.Name != adr2.Device.Name) return false;
            // Rejects adr2 when it ends more than maxGap numbers before this address starts.
            if (adr2.LastNo < No - maxGap - 1) return false;
            // Example with this at 10..10 and maxGap 0: adr2 at 11 passes because 11 is not above
            // 11, while adr2 at 12 fails. With maxGap 2 the limit becomes 13, so adr2 at 13 still
            // passes.
            if (adr2.No > LastNo + maxGap + 1) return false;
            return true;
        }

        /// <summary>
        /// Builds a block of count consecutive elements starting at this address; the bit and word
        /// subclasses route it to their own block types.
        /// </summary>
        public abstract IPlcAdrBlock<TDeviceAdr, TDeviceValue> ToBlock(int count = 1);
    }

    /// <summary>BITデバイスのアドレス。</summary>
    public abstract class BitDevicePlcAdr<TAdr, TValue> :
        PlcAdr<TAdr, TValue, PlcBitAdr, bool>, IBitDevicePlcAdr
        where TAdr : IPlcAdr<TAdr, TValue, PlcBitAdr, bool>, IBitDevicePlcAdr {
        protected BitDevicePlcAdr(int no, PlcDevice device, bool canWrite, string name, string plcKey)
            : base(no, device, canWrite, name, plcKey) { }
        /// <summary>
        /// Bit addresses decompose into PlcBitAdr units holding bool device values.
        /// </summary>
        protected override PlcBitAdr NewDeviceAdr(int no, PlcDevice device, bool canWrite, string name, string plcKey) {
            return new PlcBitAdr(no, device, canWrite, name, plcKey);
        }
        /// <summary>
        /// count counts elements, not bits; the block steps from this address with Offset.
        /// </summary>
        internal PlcBitAdrBlock ToBitBlock(int count = 1) {
            return new PlcBitAdrBlock(this, count);
        }
        public override IPlcAdrBlock<PlcBitAdr, bool> ToBlock(int count = 1) {
            return ToBitBlock(count);
        }
    }

    /// <summary>WORDデバイスのアドレス。</summary>
    public abstract class WordDevicePlcAdr<TAdr, TValue> :
        PlcAdr<TAdr, TValue, PlcWordAdr, short>, IWordDevicePlcAdr
        where TAdr : IPlcAdr<TAdr, TValue, PlcWordAdr, short>, IWordDevicePlcAdr {
        protected WordDevicePlcAdr(int no, PlcDevice device, bool canWrite, string name, string plcKey)
            : base(no, device, canWrite, name, plcKey) { }
        /// <summary>
        /// Word addresses decompose into PlcWordAdr units holding short values, which is how
        /// GetDeviceAdrs splits multi-word types such as the 32-bit and string addresses.
        /// </summary>
        protected override PlcWordAdr NewDeviceAdr(int no, PlcDevice device, bool canWrite, string name, string plcKey) {
            return new PlcWordAdr(no, device, canWrite, name, plcKey);
        }
        /// <summary>
        /// Passes this address and count to PlcWordAdrBlock; count counts elements, so three
        /// two-word addresses span six words.
        /// </summary>
        internal PlcWordAdrBlock ToWordBlock(int count = 1) {
            return new PlcWordAdrBlock(this, count);
        }
        public override IPlcAdrBlock<PlcWordAdr, short> ToBlock(int count = 1) {
            return ToWordBlock(count);
        }
    }

    /// <summary>bit型PLCコントローラ .NET側のアドレス情報 を保持のためのクラス。
    /// 例：PlcBitAdr MODE0 = new PlcBitAdr(0, "M", true, "システムモード0x1");
    ///     bool val = MODE0.GetValue();   //値を取得
    ///     MODE0.SetValue(false);         //値を設定する (CanWrite=trueだった場合)</summary>
    public class PlcBitAdr : BitDevicePlcAdr<PlcBitAdr, bool>, IDevicePlcAdr<PlcBitAdr, bool> {
        /// <summary>コンストラクタ。</summary>
        public PlcBitAdr(int no, string deviceName, bool canWrite, string name = "", string plcKey = "")
            : this(no, new PlcDevice(deviceName, false), canWrite, name, plcKey) { }
        /// <summary>コンストラクタ。</summary>
        /// <remarks>数値はbitデバイスの番地(10進)。</remarks>
        public PlcBitAdr(int no, PlcDevice device, bool canWrite, string name = "", string plcKey = "")
            : base(no, device, canWrite, name, plcKey) { }

        /// <summary>配列の先頭以外の新アドレスオブジェクトを作成して返す。</summary>
        /// <param name="offset">この値加算されたアドレス (配列対応)。</param>
        public override PlcBitAdr Offset(int offset) {
            // Bit addresses advance one number per element because Length is 1; the new address
            // keeps Device, CanWrite, Name and PlcKey.
            return new PlcBitAdr(No + offset, Device, CanWrite, Name, PlcKey);
        }
        /// <summary>配列の要素数。</summary>
        public override int Length { get { return 1; } }
        /// <summary>値を文字列にして返す。</summary>
        public override string GetValueStr(bool value) { return value.ToOnOff(); }
        /// <summary>デバイスの値のリストを取得する。</summary>
        public override List<bool> GetDeviceValue(bool value) {
            // A bit value maps to exactly one device bool.
            return new List<bool> { value };
        }
        /// <summary>値を取得する。</summary>
        /// <param name="values">デバイスの値のリスト。</param>
        public override bool GetRealValue(List<bool> values) {
            // Only the first entry is read, so the list must hold at least one element; extra
            // entries are ignored.
            return values[0];
        }
    }

    /// <summary>word型PLCコントローラ .NET側のアドレス情報 を保持するためのクラス。
    ///          16bit符号ありの値を2の補数表現で取得、設定するもの。
    /// 例：PlcWordAdr PCREV = new PlcWordAdr(80, "D", true, "PCREV_256親");
    ///     short val = PCREV.GetValue();   //値を取得
    ///     PCREV.SetValue(0);              //値を設定する (CanWrite=trueだった場合)</summary>
    public class PlcWordAdr : WordDevicePlcAdr<PlcWordAdr, short>, IDevicePlcAdr<PlcWordAdr, short> {
        /// <summary>コンストラクタ。</summary>
        public PlcWordAdr(int no, string deviceName, bool canWrite, string name = "", string plcKey = "")
            : this(no, new PlcDevice(deviceName, false), canWrite, name, plcKey) { }
        /// <summary>コンストラクタ。</summary>
        public PlcWordAdr(int no, PlcDevice device, bool canWrite, string name, string plcKey = "")
            : base(no, device, canWrite, name, plcKey) { }

        /// <summary>配列の先頭以外の新アドレスオブジェクトを作成して返す。</summary>
        /// <param name="offset">この値加算されたアドレス (配列対応)。</param>
        public override PlcWordAdr Offset(int offset) {
            // One word per element, keeping every other setting of this address.
            return new PlcWordAdr(No + offset, Device, CanWrite, Name, PlcKey);
        }
        /// <summary>配列の要素数。</summary>
        public override int Length { get { return 1; } }
        /// <summary>値を文字列にして返す。</summary>
        public override string GetValueStr(short value) {
            // Prints the signed value followed by its device word in four hex digits. Negative
            // values show their two's complement, so -1 prints as "-1 (FFFF)h".
            return value + " (" +
                GetDeviceValue(value).Select(x => x.ToString("X4")).ToList().JoinStr(",")
                + ")h";
        }
        /// <summary>デバイスの値のリストを取得する。</summary>
        public override List<short> GetDeviceValue(short value) {
            return new List<short> { value };
        }
        /// <summary>値を取得する。</summary>
        /// <param name="values">デバイスの値のリスト。</param>
        public override short GetRealValue(List<short> values) {
            // Reads values[0] unchanged; the list must be non-empty.
            return values[0];
        }
    }

    /// <summary>16bit符号ありword型PLCコントローラ .NET側のアドレス情報 を保持するためのクラス。
    /// 例：PlcWordAdr PCREV = new PlcWordAdr(80, "D", true, "PCREV_256親");
    ///     short val = PCREV.GetValue();   //値を取得
    ///     PCREV.SetValue(0);              //値を設定する (CanWrite=trueだった場合)</summary>
    public class PlcScalableWordAdr : WordDevicePlcAdr<PlcScalableWordAdr, double> {
        /// <summary>
        /// Coe converts between the raw signed word and the scaled double. GetRealValue applies
        /// Calc to the device word, and GetDeviceValue applies CalcInverse to the real value.
        /// </summary>
        FirstOrderCoe Coe { get; set; }

        /// <summary>コンストラクタ。</summary>
        public PlcScalableWordAdr(int no, PlcDevice device, bool canWrite,
            string name, 
            double srcValue1, double destValue1, double srcValue2, double destValue2,
            string plcKey="")
            : base(no, device, canWrite, name, plcKey) {
            // The coefficient is built from two (source, destination) value pairs passed straight
            // to FirstOrderCoe.
            Coe = new FirstOrderCoe(srcValue1, destValue1, srcValue2, destValue2);
        }

        /// <summary>コンストラクタ。</summary>
        public PlcScalableWordAdr(int no, PlcDevice device, bool canWrite,
            string name,
            FirstOrderCoe coe, string plcKey = "")
            : base(no, device, canWrite, name, plcKey) {
            Coe = coe;
        }

        /// <summary>配列の先頭以外の新アドレスオブジェクトを作成して返す。</summary>
        /// <param name="offset">この値加算されたアドレス (配列対応)。</param>
        public override PlcScalableWordAdr Offset(int offset) {
            // Advances one word per element and gives the new address Coe.Clone() rather than the
            // same Coe reference.
            return new PlcScalableWordAdr(No + offset, Device,
                CanWrite, Name,
                Coe.Clone() as FirstOrderCoe, PlcKey);
        }

        /// <summary>配列の要素数。</summary>
        public override int Length { get { return 1; } }

        /// <summary>値を文字列にして返す。</summary>
        public override string GetValueStr(double value) {
            // Shows the double next to the rounded device word that writing it would produce, so a
            // value that does not map exactly to an integer word displays the word actually
            // written.
            return value + " (" +
                GetDeviceValue(value).Select(x => x.ToString("X4")).ToList().JoinStr(",")
                + ")h";
        }

        /// <summary>デバイスの値のリストを取得する。</summary>
        public override List<short> GetDeviceValue(double value) {
            // The inverse-scaled value is rounded to zero decimals and converted to short, and the
            // result is stored as the single device word.
            var v = Coe.CalcInverse(value).Round(0).ToShort();
            return new List<short> { v };
        }
        /// <summary>値を取得する。</summary>
        /// <param name="values">デバイスの値のリスト。</param>
        public override double GetRealValue(List<short> values) {
            // Scaling is applied to the first device word only.
            return Coe.Calc(values[0]);
        }
    }

    /// <summary>16bit符号なしword型PLCコントローラ .NET側のアドレス情報 を保持するためのクラス。
    /// 例：PlcUWordAdr PCREV = new PlcUWordAdr(80, "D", true, "PCREV_256親");
    ///     ushort val = PCREV.GetValue();  //値を取得
    ///     PCREV.SetValue(0);              //値を設定する (CanWrite=trueだった場合)</summary>
    public class PlcUWordAdr : WordDevicePlcAdr<PlcUWordAdr, ushort> {
        /// <summary>コンストラクタ。</summary>
        public PlcUWordAdr(int no, string deviceName, bool canWrite, string name = "", string plcKey = "")
            : this(no, new PlcDevice(deviceName, false), canWrite, name, plcKey) { }
        /// <summary>コンストラクタ。</summary>
        public PlcUWordAdr(int no, PlcDevice device, bool canWrite, string name, string plcKey = "")
            : base(no, device, canWrite, name, plcKey) { }

        /// <summary>配列の先頭以外の新アドレスオブジェクトを作成して返す。</summary>
        /// <param name="offset">この値加算されたアドレス (配列対応)。</param>
        public override PlcUWordAdr Offset(int offset) {
            // One word per element.
            return new PlcUWordAdr(No + offset, Device, CanWrite, Name, PlcKey);
        }
        /// <summary>配列の要素数。</summary>
        public override int Length { get { return 1; } }
        /// <summary>値を文字列にして返す。</summary>
        public override string GetValueStr(ushort value) {
            // Prints the unsigned value followed by its word in hex; for example, 65535 prints as
            // "65535 (FFFF)h".
            return value + " (" +
                GetDeviceValue(value).Select(x => x.ToString("X4")).ToList().JoinStr(",")
                + ")h";
        }
        /// <summary>デバイスの値のリストを取得する。</summary>
        public override List<short> GetDeviceValue(ushort value) {
            // In the default unchecked context the cast reinterprets the same 16 bits as signed,
            // so 65535 is stored as -1 and 32768 as -32768.
            return new List<short> { (short)value };
        }
        /// <summary>値を取得する。</summary>
        /// <param name="values">デバイスの値のリスト。</param>
        public override ushort GetRealValue(List<short> values) {
            // The reverse cast restores the unsigned reading, so a device word of -1 reads back as
            // 65535.
            return (ushort)values[0];
        }
    }

    /// <summary>32bit符号ありword型PLCコントローラ .NET側のアドレス情報 を保持のためのクラス。
    /// 例　：PlcDWordAdr SYSMC = new PlcDWordAdr(82, "D", true, "SYSMC_下1の2");
    ///       int val = SYSMC.GetValue();   //値を取得
    ///       SYSMC.SetValue(1);            //値を設定する (CanWrite=trueだった場合)</summary>
    public class PlcDWordAdr : WordDevicePlcAdr<PlcDWordAdr, int> {
        /// <summary>コンストラクタ。</summary>
        public PlcDWordAdr(int no, string deviceName, bool canWrite, string nameBase = "", string plcKey = "")
            : this(no, new PlcDevice(deviceName, false), canWrite, nameBase, plcKey) { }
        /// <summary>コンストラクタ。</summary>
        public PlcDWordAdr(int no, PlcDevice device, bool canWrite, string nameBase, string plcKey = "")
            : base(no, device, canWrite, nameBase, plcKey) { }

        /// <summary>配列の先頭以外の新アドレスオブジェクトを作成して返す。</summary>
        /// <param name="offset">この値加算されたアドレス (配列対応)。</param>
        public override PlcDWordAdr Offset(int offset) {
            // Each element spans Length (2) words, so offset 1 from number 82 starts at 84 and
            // offset -1 at 80.
            return new PlcDWordAdr(No + offset * Length, Device, CanWrite, Name, PlcKey);
        }
        /// <summary>配列の要素数。</summary>
        public override int Length { get { return 2; } }
        /// <summary>値を文字列にして返す。</summary>
        public override string GetValueStr(int value) {
            // The value is followed by both device words in list order. On a little-endian machine
            // 0x12345678 prints as "305419896 (5678,1234)h".
            return value + " (" +
                GetDeviceValue(value).Select(x => x.ToString("X4")).ToList().JoinStr(",")
                + ")h";
        }
        /// <summary>デバイスの値のリストを取得する。</summary>
        public override List<short> GetDeviceValue(int value) {
            // BitConverter uses the machine byte order. On a little-endian machine, bytes 0-1 are
            // the low 16 bits and become the word at No, and bytes 2-3 are the high 16 bits and
            // become the word at No+1.
            var bytes = BitConverter.GetBytes(value);
            return new List<short> {
                BitConverter.ToInt16(bytes, 0),
                BitConverter.ToInt16(bytes, 2)
            };
        }
        /// <summary>値を取得する。</summary>
        /// <param name="values">デバイスの値のリスト。</param>
        public override int GetRealValue(List<short> values) {
            // Reverses GetDeviceValue: word 0 supplies the first two bytes and word 1 the next
            // two, so (0x5678, 0x1234) rebuilds 0x12345678. The list needs at least two entries,
            // and later ones are ignored.
            var bytes = new List<byte>();
            bytes.AddRange(BitConverter.GetBytes(values[0]));
            bytes.AddRange(BitConverter.GetBytes(values[1]));
            return BitConverter.ToInt32(bytes.ToArray(), 0);
        }
    }

    /// <summary>32bit符号ありword型PLCコントローラ .NET側のアドレス情報 を保持のためのクラス。
    /// 例　：PlcDWordAdr SYSMC = new PlcDWordAdr(82, "D", true, "SYSMC_下1の2");
    ///       int val = SYSMC.GetValue();   //値を取得
    ///       SYSMC.SetValue(1);            //値を設定する (CanWrite=trueだった場合)</summary>
    public class PlcScalableDWordAdr : WordDevicePlcAdr<PlcScalableDWordAdr, double> {
        /// <summary>
        /// Same role as in the scaled word address, but applied to a 32-bit integer spread over two
        /// words.
        /// </summary>
        FirstOrderCoe Coe { get; set; }

        /// <summary>コンストラクタ。</summary>
        public PlcScalableDWordAdr(int no, PlcDevice device, bool canWrite,
            string name,
            double srcValue1, double destValue1, double srcValue2, double destValue2,
            string plcKey = "")
            : base(no, device, canWrite, name, plcKey) {
            // The coefficient is built from two (source, destination) value pairs passed straight
            // to FirstOrderCoe.
            Coe = new FirstOrderCoe(srcValue1, destValue1, srcValue2, destValue2);
        }

        /// <summary>コンストラクタ。</summary>
        public PlcScalableDWordAdr(int no, PlcDevice device, bool canWrite,
            string name,
            FirstOrderCoe coe, string plcKey)
            : base(no, device, canWrite, name, plcKey) {
            Coe = coe;
        }

        /// <summary>配列の先頭以外の新アドレスオブジェクトを作成して返す。</summary>
        /// <param name="offset">この値加算されたアドレス (配列対応)。</param>
        public override PlcScalableDWordAdr Offset(int offset) {
            // Steps two words per element and hands each new address a clone of Coe.
            return new PlcScalableDWordAdr(No + offset * Length, Device,
                CanWrite, Name,
                Coe.Clone() as FirstOrderCoe, PlcKey);
        }

        /// <summary>配列の要素数。</summary>
        public override int Length { get { return 2; } }

        /// <summary>値を文字列にして返す。</summary>
        public override string GetValueStr(double value) {
            // The hex part shows the two words actually written after scaling and rounding.
            return value + " (" +
                GetDeviceValue(value).Select(x => x.ToString("X4")).ToList().JoinStr(",")
                + ")h";
        }

        /// <summary>デバイスの値のリストを取得する。</summary>
        public override List<short> GetDeviceValue(double value) {
            // CalcInverse maps the real value to device units. The result is rounded to zero
            // decimals, converted to int and split into two words in machine byte order, low word
            // first on little-endian.
            var bytes = BitConverter.GetBytes(Coe.CalcInverse(value).Round(0).ToInt());
            return new List<short> {
                BitConverter.ToInt16(bytes, 0),
                BitConverter.ToInt16(bytes, 2)
            };
        }
        /// <summary>値を取得する。</summary>
        /// <param name="values">デバイスの値のリスト。</param>
        public override double GetRealValue(List<short> values) {
            var bytes = new List<byte>();
            bytes.AddRange(BitConverter.GetBytes(values[0]));
            bytes.AddRange(BitConverter.GetBytes(values[1]));
            // Rebuilds the signed 32-bit integer from word 0 and word 1; Calc then scales that raw
            // integer back into the real value.
            var value = BitConverter.ToInt32(bytes.ToArray(), 0);
            return Coe.Calc(value);
        }
    }


    /// <summary>32bit符号なしword型PLCコントローラ .NET側のアドレス情報 を保持のためのクラス。
    /// 例　：PlcUDWordAdr SYSMC = new PlcUDWordAdr(82, "D", true, "SYSMC_下1の2");
    ///       uint val = SYSMC.GetValue();  //値を取得
    ///       SYSMC.SetValue(1);            //値を設定する (CanWrite=trueだった場合)</summary>
    public class PlcUDWordAdr : WordDevicePlcAdr<PlcUDWordAdr, uint> {
        /// <summary>コンストラクタ。</summary>
        public PlcUDWordAdr(int no, string deviceName, bool canWrite, string nameBase = "", string plcKey = "")
            : this(no, new PlcDevice(deviceName, false), canWrite, nameBase, plcKey) { }
        /// <summary>コンストラクタ。</summary>
        public PlcUDWordAdr(int no, PlcDevice device, bool canWrite, string nameBase, string plcKey = "")
            : base(no, device, canWrite, nameBase, plcKey) { }

        /// <summary>配列の先頭以外の新アドレスオブジェクトを作成して返す。</summary>
        /// <param name="offset">この値加算されたアドレス (配列対応)。</param>
        public override PlcUDWordAdr Offset(int offset) {
            // Two words per element, as in the signed 32-bit address.
            return new PlcUDWordAdr(No + offset * Length, Device, CanWrite, Name, PlcKey);
        }
        /// <summary>配列の要素数。</summary>
        public override int Length { get { return 2; } }
        /// <summary>値を文字列にして返す。</summary>
        public override string GetValueStr(uint value) {
            return value + " (" +
                GetDeviceValue(value).Select(x => x.ToString("X4")).ToList().JoinStr(",")
                + ")h";
        }
        /// <summary>デバイスの値のリストを取得する。</summary>
        public override List<short> GetDeviceValue(uint value) {
            // Uses the same split as the signed 32-bit address. A value above int.MaxValue such as
            // 0xFFFFFFFF yields two words of -1 each, shown as FFFF,FFFF.
            var bytes = BitConverter.GetBytes(value);
            return new List<short> {
                BitConverter.ToInt16(bytes, 0),
                BitConverter.ToInt16(bytes, 2)
            };
        }
        /// <summary>値を取得する。</summary>
        /// <param name="values">デバイスの値のリスト。</param>
        public override uint GetRealValue(List<short> values) {
            var bytes = new List<byte>();
            bytes.AddRange(BitConverter.GetBytes(values[0]));
            bytes.AddRange(BitConverter.GetBytes(values[1]));
            // ToUInt32 reads the same four bytes as unsigned, so two words of -1 read back as
            // 4294967295.
            return BitConverter.ToUInt32(bytes.ToArray(), 0);
        }
    }

    /// <summary>word型PLCコントローラ .NET側のアドレス情報 を保持のためのクラス。
    /// 例　：PlcStrAdr product = new PlcStrAdr(6412, "D", false, 16, true, "品格見通側");
    ///       string val = product.GetValue();   //値を取得
    ///       product.SetValue("HC(4)-D16/40B-ATC"); //値を設定する (CanWrite=trueだった場合)</summary>
    public class PlcStrAdr : WordDevicePlcAdr<PlcStrAdr, string> {
        /// <summary>文字数。</summary>
        public int CharCount { get; private set; }
        /// <summary>バイト順番を逆にするかどうか？</summary>
        public bool ByteOrderReverse { get; private set; }

        /// <summary>コンストラクタ。</summary>
        public PlcStrAdr(int no, string deviceName, bool canWrite,
            int charCount, bool byteOrderReverse, string plcKey = "")
            : this(no, new PlcDevice(deviceName, false), canWrite, "", charCount,
            byteOrderReverse, plcKey) { }

        /// <summary>コンストラクタ。</summary>
        public PlcStrAdr(int no, PlcDevice device, bool canWrite, string name, int charCount,
            bool byteOrderReverse, string plcKey = "")
            : base(no, device, canWrite, name, plcKey) {
            CharCount = charCount;
            ByteOrderReverse = byteOrderReverse;
            // CharCount must be positive. The check runs after both properties are assigned, and a
            // zero or negative count throws ArgumentException from the constructor.
            if (CharCount <= 0) throw new ArgumentException();
        }

        /// <summary>配列の先頭以外の新アドレスオブジェクトを作成して返す。</summary>
        /// <param name="offset">この値加算されたアドレス (配列対応)。</param>
        public override PlcStrAdr Offset(int offset) {
            // Strings are laid out back to back, each element occupying Length = (CharCount+1)/2
            // words; with CharCount 16 the next string starts 8 words later.
            return new PlcStrAdr(No + offset * Length, Device, CanWrite, Name, CharCount, ByteOrderReverse, PlcKey);
        }

        /// <summary>配列の要素数。</summary>
        public override int Length { get { return (CharCount + 1) / 2; } }

        /// <summary>値を文字列にして返す。</summary>
        public override string GetValueStr(string value) {
            // Shows the string followed by every word written for it, padding words included.
            return value + " (" +
                GetDeviceValue(value).Select(x => x.ToString("X4")).ToList().JoinStr(",")
                + ")h";
        }

        /// <summary>デバイスの値のリストを取得する。</summary>
        public override List<short> GetDeviceValue(string value) {
            // Encodes with SJis.Encoding, then applies Resize with CharCount and again with
            // Length*2, using a zero fill byte, so the buffer is sized to whole words. With
            // CharCount 5, Length is (5+1)/2 = 3 and the final buffer has 6 bytes.
            var bytes = SJis.Encoding.GetBytes(value).ToList();
            bytes.Resize(CharCount, (byte)0);
            bytes.Resize(Length * 2, (byte)0);

            var devValues = new List<short>();
            // Each word takes two consecutive bytes, and ByteOrderReverse swaps them within the
            // word. On a little-endian machine "AB" (bytes 0x41, 0x42) becomes word 0x4241 without
            // reversal and 0x4142 with it.
            for (int i = 0; i < Length; i++) {
                var adrBytes = bytes.GetRange(i * 2, 2);
                if (ByteOrderReverse) adrBytes.Reverse();
                devValues.Add(BitConverter.ToInt16(adrBytes.ToArray(), 0));
            }
            return devValues;
        }
        /// <summary>値を取得する。</summary>
        /// <param name="values">デバイスの値のリスト。</param>
        public override string GetRealValue(List<short> values) {
            var bytes = new List<byte>();
            foreach (var x in values) {
                // Each word is turned back into two bytes and swapped when ByteOrderReverse is
                // set, mirroring GetDeviceValue so that a written string reads back in the same
                // byte order.
                var xx = BitConverter.GetBytes(x) as IEnumerable<byte>;
                if (ByteOrderReverse) xx = xx.Reverse();
                bytes.AddRange(xx);
            }
            // The collected bytes are sized to CharCount with Resize before decoding, and
            // DeleteNullBack is applied to the decoded text.
            bytes.Resize(CharCount, (byte)0);
            return SJis.Encoding.GetString(bytes.ToArray()).DeleteNullBack();
        }
    }

    /// <summary>16ビットを16ビットリストに展開して返す、16ビットデバイス。</summary>
    public class PlcBitListWordAdr :
    WordDevicePlcAdr<PlcBitListWordAdr, List<bool>> {
        /// <summary>コンストラクタ。</summary>
        /// <param name="no">配列開始地。</param>
        /// <param name="device">PLCデバイス。</param>
        /// <param name="canWrite">書き込み権限あり？</param>
        public PlcBitListWordAdr(int no,
            PlcDevice device, bool canWrite, string name, 
            string plcKey = "")
            : base(no, device,
            canWrite, name, plcKey) {
        }

        /// <summary>配列の先頭以外の新アドレスオブジェクトを作成して返す。</summary>
        /// <param name="offset">この値加算されたアドレス (配列対応)。</param>
        public override PlcBitListWordAdr Offset(int offset) {
            // One word per element.
            return new PlcBitListWordAdr(No + offset, Device,
                CanWrite, Name, PlcKey);
        }

        /// <summary>配列の要素数。</summary>
        public override int Length { get { return 1; } }

        /// <summary>値を文字列にして返す。</summary>
        public override string GetValueStr(List<bool> value) {
            // Renders the packed word as two 8-bit binary groups, high byte first on a
            // little-endian machine, followed by hex. A list whose entries 0 and 2 are true prints
            // "00000000_00000101 (0005)h".
            var deviceValue = GetDeviceValue(value)[0];
            var bytes = BitConverter.GetBytes(deviceValue);
            return Convert.ToString(bytes[1], 2).PadLeft(8, '0')
                + "_"
                + Convert.ToString(bytes[0], 2).PadLeft(8, '0')
                + " (" + deviceValue.ToString("X4") + ")h";
        }

        /// <summary>デバイスの値のリストを取得する。</summary>
        public override List<short> GetDeviceValue(List<bool> value) {
            // Entry i sets bit i of the word, with entry 0 as the least significant bit, and each
            // entry is read with ValueOrDefault. The sum is kept in a ushort so that bit 15
            // (32768) fits, and the final cast reinterprets it as signed, so a list with only
            // entry 15 true gives -32768.
            ushort res = 0;
            foreach (var i in (16).Times()) {
                if (!!value.ValueOrDefault(i)) {
                    res += (ushort)(1 << i);
                }
            }
            return new List<short> { (short)res };
        }
        /// <summary>値を取得する。</summary>
        /// <param name="values">デバイスの値のリスト。</param>
        public override List<bool> GetRealValue(List<short> values) {
            // The word is read as unsigned and each single-bit mask 1<<i is tested in turn from
            // bit 0, so entry i of the result mirrors bit i; only values[0] is used.
            ushort intValue = (ushort)values[0];
            var res = new List<bool>();
            foreach (var i in (16).Times()) {
                var bitValue = intValue.AllBitOn((ushort)(1 << i));
                res.Add(bitValue);
            }
            return res;
        }
    }

    /// <summary>配列型のアドレスブロック。</summary>
    internal abstract class PlcAdrBlock<TAdr, TDeviceAdr, TDeviceValue>
    :IPlcAdrBlock<TDeviceAdr, TDeviceValue>
    where TAdr: class, IPlcAdr<TDeviceAdr, TDeviceValue>
    where TDeviceAdr: IDevicePlcAdr<TDeviceAdr, TDeviceValue> {
        /// <summary>
        /// Maps each element's starting number No to the element; numbers inside a multi-unit
        /// element are not keys.
        /// </summary>
        private Dictionary<int, TAdr> AdrDic { get; set; }
        /// <summary>開始アドレス。</summary>
        public TDeviceAdr BeginAdr { get; private set; }
        /// <summary>終了アドレス。</summary>
        public TDeviceAdr LastAdr { get; private set; }

        protected PlcAdrBlock(IEnumerable<TAdr> adrs) {
            // ToList takes a copy of the input, so the caller may reuse or clear its own
            // collection afterwards; NewList relies on this when it clears its working list.
            var second = adrs.ToList();
            // An empty input, or one that mixes device names or PLC keys, throws
            // ArgumentException.
            if (second.IsNullOrEmpty() ) throw new ArgumentException();

            var deviceName = second.First().Device.Name;
            if (second.Any(adr => adr.Device.Name != deviceName)) throw new ArgumentException();

            var plcKey = second.First().PlcKey;
            if (second.Any(adr => adr.PlcKey != plcKey)) throw new ArgumentException();

            AdrDic = new Dictionary<int, TAdr>();
            // Elements that share a start number overwrite each other, and the last one in the
            // input wins.
            foreach (var adr in second) AdrDic[adr.No] = adr;

            // BeginAdr is the first unit of the element with the lowest No, and LastAdr the final
            // unit of the element reaching furthest. A one-word address at 10 and a two-word
            // address at 14 give BeginAdr 10, LastAdr 15 and Length 6, the unused 11..13 included.
            BeginAdr = AdrDic.Values.GetMinItem(adr => adr.No).GetDeviceAdrs().First();
            LastAdr = AdrDic.Values.GetMaxItem(adr => adr.LastNo).GetDeviceAdrs().Last();
        }

        /// <summary>
        /// Builds count consecutive elements by calling Offset(0) through Offset(count-1) on
        /// beginAdr. A null start or a count of zero or less throws ArgumentException.
        /// </summary>
        protected PlcAdrBlock(TAdr beginAdr, int count) {
            if (beginAdr == null) throw new ArgumentException();
            if (count <= 0) throw new ArgumentException();

            AdrDic = new Dictionary<int, TAdr>();
            for (int i = 0; i < count; i++) {
                var adr = (TAdr)beginAdr.Offset(i);
                AdrDic.Add(adr.No, adr);
            }

            // With a two-word start at 100 and count 3, the elements begin at 100, 102 and 104, so
            // BeginAdr is 100 and LastAdr is the second word of the element at 104, which is 105.
            BeginAdr = beginAdr.GetDeviceAdrs().First();
            LastAdr = AdrDic.Last().Value.GetDeviceAdrs().Last();
        }

        /// <summary>
        /// Counts device units from BeginAdr to LastAdr inclusive, gaps included.
        /// </summary>
        public int Length { get { return LastAdr.No - BeginAdr.No + 1; } }
        /// <summary>
        /// Looks up start numbers only: with a two-word element at 100, Contains(100) is true and
        /// Contains(101) is false. The indexer throws KeyNotFoundException for a number that is not
        /// a key.
        /// </summary>
        public bool Contains(int adrNo) { return AdrDic.ContainsKey(adrNo); }
        public TAdr this[int adrNo] { get { return AdrDic[adrNo]; } }

        /// <summary>
        /// Splits mixed addresses into blocks. It keeps only elements of type TAdr, sorts them,
        /// then walks them in order and starts a new block whenever the next element fails
        /// IsSameBlock with maxGap.
        /// </summary>
        protected static List<TBlock> NewList<TBlock>(
            IEnumerable<IPlcAdr> adrs, 
            Func<List<TAdr>, TBlock> createBlock,
            int maxGap) {

            // 適切でない要素を除く。
            var s1 = new List<TAdr>();
            foreach (var adr in adrs)
                if (!!(adr is TAdr)) s1.Add(adr as TAdr);

            // Sorts by ordinal PLC key, then ordinal device name, then No, which places addresses
            // that can share a block next to each other.
            if (s1.Any()) s1.Sort((x, y) => {
                if (x.PlcKey != y.PlcKey) return String.Compare(x.PlcKey, y.PlcKey, StringComparison.Ordinal);
                if (x.Device.Name != y.Device.Name) return String.Compare(x.Device.Name, y.Device.Name, StringComparison.Ordinal);
                return x.No.CompareTo(y.No);
            });

            var sameBlockAdrs = new List<TAdr>();
            var blocks = new List<TBlock>();
            for (int i = 0; i < s1.Count; i++) {
                sameBlockAdrs.Add(s1[i]);
                // A block closes at the last element, or when the following element is on another
                // PLC key or device, or lies more than maxGap unused numbers past the current one.
                // With maxGap 0, words at 10, 11 and 13 form the blocks 10..11 and 13, because
                // only adjacent pairs are compared.
                if (i == s1.Count - 1 || !s1[i].IsSameBlock(s1[i + 1], maxGap)) {
                    blocks.Add(createBlock(sameBlockAdrs));
                    // Clearing does not affect the block just created, because its constructor
                    // copied the list.
                    sameBlockAdrs.Clear();
                }
            }

            // An input with no TAdr elements returns an empty list.
            return blocks;
        }

        /// <summary>
        /// The PLC key and device come from the first unit. The list constructor checks that every
        /// element shares them, and Offset keeps them unchanged.
        /// </summary>
        public string PlcKey { get { return BeginAdr.PlcKey; } }
        public PlcDevice Device { get { return BeginAdr.Device; } }
        public IEnumerable<TAdr> Adrs { get { return AdrDic.Values; } }
        /// <summary>
        /// Exposes the same elements through the interface type.
        /// </summary>
        IEnumerable<IPlcAdr<TDeviceAdr, TDeviceValue>> IPlcAdrBlock<TDeviceAdr, TDeviceValue>.Adrs { get { return Adrs; } }
    }

    /// <summary>コイル型のアドレスブロック。</summary>
    internal class PlcBitAdrBlock : PlcAdrBlock<IBitDevicePlcAdr, PlcBitAdr, bool> {
        /// <summary>
        /// Called only from NewList, which passes each grouped run of bit addresses.
        /// </summary>
        private PlcBitAdrBlock(IEnumerable<IBitDevicePlcAdr> adrs)
            : base(adrs) { }
        public PlcBitAdrBlock(IBitDevicePlcAdr beginAdr, int count)
            : base(beginAdr, count) { }

        /// <summary>
        /// Groups bit addresses from a mixed collection into blocks; the type filter in the base
        /// NewList drops addresses that are not bit addresses.
        /// </summary>
        public static List<PlcBitAdrBlock> NewList(IEnumerable<IPlcAdr> adrs, int maxGap) {
            return NewList(adrs,
                adrsX => new PlcBitAdrBlock(adrsX), maxGap);
        }
    }
}
