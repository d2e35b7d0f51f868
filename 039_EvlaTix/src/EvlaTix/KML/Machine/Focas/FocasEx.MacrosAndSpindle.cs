/*
 * Reads CNC data through the Focas1 library for this partial class: alarm details, macro
 * variables, spindle load and speed, the path count, dynamic axis positions and the current M
 * code. Every method returns true with its default outputs when IsConnect is false. Most return
 * false when Retry reports a failed library call. When CanUseDll is false, most methods fill the
 * library structures with random or fixed values instead; GetMcData and GetMCode always call the
 * library and overwrite the results only when Debug is set. Scaled numbers are decoded as raw *
 * 10^-dec, and each method writes what it read through AddLog or AddDetailLog.
 */
using EvlaTix.KMLL;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.InteropServices;
using System.Text;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.NcLib;
using EvlaTix.KMLib;

namespace EvlaTix.KML.Machine.Focas
{
    public partial class FocasEx : IFocasEx
    {
        /// <summary>
        /// Fills alms with one display line per alarm of almType. Returns true when disconnected,
        /// leaving alms empty, and false only when the library read fails. It also appends one
        /// abnormality flag per alarm to CncAlmIsAbnormality, which this method never clears.
        /// </summary>
        public bool GetCncAlmDetails(short almType, out List<string> alms)
        {
            alms = new List<string>();

            if (IsConnect.Not())
            {
                return true;
            }

            // alarmCount is in/out. It requests up to 10 alarms and is replaced by the number actually
            // read, which bounds the loops below.
            short alarmCount = 10;
            var cncAlmDetails = new List<CncAlmDet>();

            // These CNC types use cnc_rdalmmsg2 with the ODBALMMSG2 layout; other types with the
            // library loaded fall through to cnc_rdalmmsg.
            if (Info.CncType.EqualsAny(CncType.S0, CncType.PM, CncType.S30, CncType.S31, CncType.S32, CncType.S35) && CanUseDll)
            {
                var cncAlmMsgs = new Focas1.ODBALMMSG2();
                // On failure alms stays empty and nothing is added to CncAlmIsAbnormality.
                if (Retry(() => Focas1.cnc_rdalmmsg2(Hndl, almType, ref alarmCount, cncAlmMsgs), "GetCncAlmDetails").Not())
                {
                    return false;
                }
                // Indexing stops at the count the library wrote back, so unused slots of the
                // 10-entry buffer are never read.
                for (int i = 0; i < alarmCount; i++)
                {
                    cncAlmDetails.Add(new CncAlmDet(cncAlmMsgs[i].alm_no, cncAlmMsgs[i].type, cncAlmMsgs[i].axis, cncAlmMsgs[i].msg_len, cncAlmMsgs[i].alm_msg.DeleteNullBack()));
                }
                AddDetailLog("cnc_rdalmmsg2 Type={0} No={1} ValuesCount={2}".FormatStr(almType, alarmCount, cncAlmDetails.Select(x => x.ToLogStr()).JoinStr(",")));

            }
            else if (CanUseDll)
            {
                var cncAlmMsgs = new Focas1.ODBALMMSG();
                if (Retry(() => Focas1.cnc_rdalmmsg(Hndl, almType, ref alarmCount, cncAlmMsgs), "GetCncAlmDetails").Not())
                {
                    return false;
                }
                for (int i = 0; i < alarmCount; i++)
                {
                    cncAlmDetails.Add(new CncAlmDet(cncAlmMsgs[i].alm_no, cncAlmMsgs[i].type, cncAlmMsgs[i].axis, cncAlmMsgs[i].msg_len, cncAlmMsgs[i].alm_msg.DeleteNullBack()));
                }
                AddDetailLog("cnc_rdalmmsg Type={0} No={1} ValuesCount={2}".FormatStr(almType, alarmCount, cncAlmDetails.Select(x => x.ToLogStr()).JoinStr(",")));
            }
            else
            {
                // Without the library, a single alarm is simulated from the debug alarm number for
                // this path; a number outside 1..5 adds nothing, so alms ends up empty.
                var alarmNo = Program.Logger.GetNcPathDebug(DataTargetPathNo).CncAlarmNo;
                // An even random result gives type 9 and an odd one gives type 2.
                System.Func<short> getAlarmType = () => 1.GetRandom(10) % 2 == 0 ? (short)9 : (short)2;
                switch (alarmNo)
                {
                    case 1:
                        cncAlmDetails.Add(new CncAlmDet(1, getAlarmType(), 1, 10, ResStr(3)));
                        break;
                    case 2:
                        cncAlmDetails.Add(new CncAlmDet(2, getAlarmType(), 2, 10, ResStr(4)));
                        break;
                    case 3:
                        cncAlmDetails.Add(new CncAlmDet(3, getAlarmType(), 3, 10, ResStr(5)));
                        break;
                    case 4:
                        cncAlmDetails.Add(new CncAlmDet(1, getAlarmType(), 4, 10, ResStr(6)));
                        break;
                    case 5:
                        cncAlmDetails.Add(new CncAlmDet(1, getAlarmType(), 6, 10, ResStr(8)));
                        break;
                }
            }

            foreach (var cncAlmDetail in cncAlmDetails)
            {
                // Validate runs before the fields are formatted, so the display text is built from
                // the validated values.
                cncAlmDetail.Validate();

                var axis = new List<string>();
                axis.Add("CNC");
                // An axis number of 0 adds no axis label, so the prefix is just "CNC".
                if (cncAlmDetail.Axis != 0)
                {
                    axis.Add(ResStr(11).FormatStr(cncAlmDetail.Axis));
                }

                var disp = ResStr(12).FormatStr(cncAlmDetail.AlmNo, cncAlmDetail.AlmMsg.DeleteNullBack());
                // Commas in the formatted text are replaced, which keeps a later comma join of the
                // alarm lines unambiguous.
                disp = disp.Replace(",", ResStr(13));

                // For example, axis 2 with type 9 gives "[CNC <axis label>] <text> TYPE(9)", where
                // the label comes from ResStr(11).
                alms.Add(string.Format("[{0}] {1} TYPE({2})", axis.JoinStr(" "), disp, cncAlmDetail.Type));

                CncAlmIsAbnormality.Add(cncAlmDetail.AlmIsAbnormality(Info.CncType));
            }

            // This debug switch replaces the whole result with one blank string after the flags
            // have been recorded, so CncAlmIsAbnormality still holds the real entries.
            if (DebugCncAlmEmpty)
            {
                alms = new List<string> { "                           " };
            }

            return true;
        }

        /// <summary>
        /// Reads one macro variable. value stays double.MinValue when disconnected, so callers can
        /// tell "not read" apart from a real value, because the method still returns true.
        /// </summary>
        public bool GetMacroValue(out double value, int no)
        {
            value = double.MinValue;

            if (IsConnect.Not())
            {
                return true;
            }

            short dSize;
            var odbm = new Focas1.ODBM();

            if (CanUseDll)
            {
                // The buffer length given to cnc_rdmacro is the marshaled size of ODBM, so the two
                // must stay in step.
                dSize = Marshal.SizeOf(odbm).ToShort();
                if (Retry(() => Focas1.cnc_rdmacro(Hndl, no.ToShort(), dSize, odbm), "GetMacroValue").Not())
                {
                    AddDetailLog("cnc_rdmacro error no={0}".FormatStr(no));
                    return false;
                }
            }
            else
            {
                // Without the library, a random value with 0..10 decimals is simulated.
                odbm.mcr_val = (-999999).GetRandom(999999);
                odbm.dec_val = ((short)0).GetRandom((short)10);

                // Numbers 700, 701 and 702 return the current second, minute and hour with no
                // decimals.
                if (no == 700)
                {
                    odbm.mcr_val = DateTime.Now.Second;
                    odbm.dec_val = 0;
                }

                if (no == 701)
                {
                    odbm.mcr_val = DateTime.Now.Minute;
                    odbm.dec_val = 0;
                }

                if (no == 702)
                {
                    odbm.mcr_val = DateTime.Now.Hour;
                    odbm.dec_val = 0;
                }
            }

            // The pair mcr_val 0 and dec_val -1 is reported as NaN rather than decoded as 0 *
            // 10^1.
            if (odbm.mcr_val == 0 && odbm.dec_val == -1)
            {
                value = double.NaN;
            }
            else
            {
                // For example, mcr_val 12345 with dec_val 3 gives 12345 * 10^-3 = 12.345.
                value = odbm.mcr_val * Math.Pow(10, -odbm.dec_val);
            }
            AddDetailLog("cnc_rdmacro no={0} value={1} mcr_val={2} dec_val={3}".FormatStr(no, value, odbm.mcr_val, odbm.dec_val));
            return true;
        }
        
        /// <summary>
        /// Reads the inclusive range startNum..endNum in one call. getSuccess becomes true only
        /// after decoding, because the method also returns true when disconnected and leaves values
        /// empty.
        /// </summary>
        public bool GetMacroValues2(out List<double> values, int startNum, int endNum, out bool getSuccess, bool isDetailLog = false)
        {
            values = new List<double>();
            getSuccess = false;

            if (IsConnect.Not())
            {
                return true;
            }

            // For example, startNum 100 and endNum 104 give 5 entries, so length = 12 + 8 * 5 = 52
            // bytes: a 12-byte header plus 8 bytes per entry.
            var dataCount = endNum - startNum + 1;
            short length = (short)(12 + 8 * dataCount);
            
            var odbm = new Focas1.IODBMR_Inf();
            var size = Marshal.SizeOf(odbm);
            // isDetailLog only chooses which log receives the message; it never changes what is
            // read.
            if (isDetailLog.Not())
            {
                AddLog("GetMacroValues2 Size={0} length = {1}".FormatStr(size, length));
            }
            else
            {
                AddDetailLog("GetMacroValues2 Size={0} length = {1}".FormatStr(size, length));
            }

            if (CanUseDll)
            {
                // The numbers are cast to short for the library, so the range must fit in a short.
                if (Retry(() => Focas1.cnc_rdmacror_inf(Hndl, (short)startNum, (short)endNum, length, odbm), "GetMacroValues2").Not())
                {
                    return false;
                }
            }
            else
            {
                // Simulated entries are always non-negative, so the simulation never produces the
                // NaN pair.
                odbm.data.data = new Focas1.IODBMR_data[dataCount];
                for (int i = 0; i < dataCount; i++)
                {
                    odbm.data.data[i] = new Focas1.IODBMR_data();
                    odbm.data.data[i].mcr_val = 0.GetRandom(int.MaxValue);
                    odbm.data.data[i].dec_val = ((short)0).GetRandom((short)10);
                }
            }

            // Exactly dataCount entries are decoded in order, so values[i] belongs to macro number
            // startNum + i.
            for (int i = 0; i < dataCount; i++)
            {
                double value;
                int mcrVal = odbm.data.data[i].mcr_val;
                short decVal = odbm.data.data[i].dec_val;

                // The same 0 / -1 rule as GetMacroValue turns that pair into NaN.
                if (mcrVal == 0 && decVal == -1)
                {
                    value = double.NaN;
                }
                else
                {
                    value = mcrVal * Math.Pow(10, -decVal);
                }

                values.Add(value);
            }

            getSuccess = true;

            var log = "cnc_rdmacror StartNo={0} EndNo={1} d.s={2} d.e={3} Values={4}".FormatStr(
                    startNum,
                    endNum,
                    odbm.datano_s,
                    odbm.datano_e,
                    values.JoinStr(","));

            if (isDetailLog.Not())
            {
                AddLog(log);
            }
            else
            {
                AddDetailLog(log);
            }
            return true;
        }

        /// <summary>
        /// Returns per-spindle load in value and the speed of the spindload1 entry in rev. Laser
        /// machine types return true with an empty list and rev 0.
        /// </summary>
        public bool GetMainAxisLoad(out List<int> value, out int rev)
        {
            value = new List<int>();
            rev = 0;

            if (IsConnect.Not())
            {
                return true;
            }

            if (Info.MtType.IsLaser())
            {
                return true;
            }

            var load = new Focas1.ODBSPLOAD();
            // dataNum is in/out: it asks for up to 8 spindles and is replaced by the number the
            // library returned.
            Int16 dataNum = 8;

            if (CanUseDll)
            {
                short result;
                // -1 is passed as the spindle selector.
                if (Retry(() => Focas1.cnc_rdspmeter(Hndl, -1, ref dataNum, load), out result, "GetMainAxisLoad").Not())
                {
                    return false;
                }
            }
            else
            {
                // The simulation reports three spindles; the third has zero load and speed.
                dataNum = 3;

                load[0].spload.data = 1000.GetRandom(999999);
                load[0].spload.dec = 3;
                load[0].spload.unit = 0;
                load[0].spload.name = SJis.Encoding.GetBytes("1")[0];
                load[0].spload.suff1 = SJis.Encoding.GetBytes("1")[0];
                load[0].spload.suff2 = SJis.Encoding.GetBytes("1")[0];
                load[0].spspeed.data = 1000.GetRandom(999999);
                load[0].spspeed.dec = 3;
                load[0].spspeed.unit = 0;
                load[0].spspeed.name = SJis.Encoding.GetBytes("S")[0];
                load[0].spspeed.suff1 = SJis.Encoding.GetBytes("S")[0];
                load[0].spspeed.suff2 = SJis.Encoding.GetBytes("S")[0];
                load[1].spload.data = 1000.GetRandom(999999);
                load[1].spload.dec = 3;
                load[1].spload.unit = 0;
                load[1].spload.name = SJis.Encoding.GetBytes("1")[0];
                load[1].spload.suff1 = SJis.Encoding.GetBytes("1")[0];
                load[1].spload.suff2 = SJis.Encoding.GetBytes("1")[0];
                load[1].spspeed.data = 1000.GetRandom(999999);
                load[1].spspeed.dec = 3;
                load[1].spspeed.unit = 0;
                load[1].spspeed.name = SJis.Encoding.GetBytes("S")[0];
                load[1].spspeed.suff1 = SJis.Encoding.GetBytes("S")[0];
                load[1].spspeed.suff2 = SJis.Encoding.GetBytes("S")[0];
                load[2].spload.data = 0;
                load[2].spload.dec = 3;
                load[2].spload.unit = 0;
                load[2].spload.name = SJis.Encoding.GetBytes("1")[0];
                load[2].spload.suff1 = SJis.Encoding.GetBytes("1")[0];
                load[2].spload.suff2 = SJis.Encoding.GetBytes("1")[0];
                load[2].spspeed.data = 0;
                load[2].spspeed.dec = 3;
                load[2].spspeed.unit = 0;
                load[2].spspeed.name = SJis.Encoding.GetBytes("S")[0];
                load[2].spspeed.suff1 = SJis.Encoding.GetBytes("S")[0];
                load[2].spspeed.suff2 = SJis.Encoding.GetBytes("S")[0];
            }
            var list = new List<string>();
            // At most four spindles are decoded and logged, whatever count was returned.
            dataNum = Math.Min(dataNum, (short)4);
            var tmpValues = new List<int>();
            for (int i = 0; i < dataNum; i++)
            {
                var set = load[i];

                var spload = set.spload;
                var spspeed = set.spspeed;

                // Decimals are truncated toward zero, so data 123456 with dec 3 gives 123.456 and
                // then 123.
                var val = (int)(spload.data * Math.Pow(10, -spload.dec));
                tmpValues.Add(val);

                var s = "num={0}\n".FormatStr(i);
                s += "spload[data={0},dec={1},unit={2},name={3},suff1={4},suff2={5}]\n".FormatStr(
                    spload.data,
                    spload.dec,
                    spload.unit,
                    SJis.Encoding.GetString(new[] { spload.name }),
                    SJis.Encoding.GetString(new[] { spload.suff1 }),
                    SJis.Encoding.GetString(new[] { spload.suff2 }));
                s += "speed[data={0},dec={1},unit={2},name={3},suff1={4},suff2={5}]\n".FormatStr(
                    spspeed.data,
                    spspeed.dec,
                    spspeed.unit,
                    SJis.Encoding.GetString(new[] { spspeed.name }),
                    SJis.Encoding.GetString(new[] { spspeed.suff1 }),
                    SJis.Encoding.GetString(new[] { spspeed.suff2 }));
                list.Add(s);
            }

            value = tmpValues;

            // rev is taken from the spload1 field instead of the loop, so it is set even when
            // dataNum is 0.
            var spspeed1 = load.spload1.spspeed;
            var spspeed1value = (int)(spspeed1.data * Math.Pow(10, -spspeed1.dec));
            rev = spspeed1value;

            AddDetailLog("cnc_rdspmeter dataNum={2} value={1} rev={3}\n{0}".FormatStr(list.JoinStr("\n"), value.FirstOrDefault(), dataNum, rev));

            return true;
        }

        /// <summary>
        /// Returns spindle speeds from cnc_acts2. Laser types return true with an empty list.
        /// </summary>
        public bool GetMainAxisRev(out List<int> value)
        {
            value = new List<int>();

            if (IsConnect.Not())
            {
                return true;
            }

            if (Info.MtType.IsLaser())
            {
                return true;
            }

            var odbact2 = new Focas1.ODBACT2();

            if (CanUseDll)
            {
                short result;
                if (Retry(() => Focas1.cnc_acts2(Hndl, -1, odbact2), out result, "GetMainAxisRev").Not())
                {
                    return false;
                }
            }
            else
            {
                // The simulation supplies two random speeds.
                odbact2.data = new int[2];
                odbact2.data[0] = 0.GetRandom(999999);
                odbact2.data[1] = 0.GetRandom(999999);
            }

            List<int> values = odbact2.data.ToList();
            // The list is passed to Resize with Info.ValidSpindleNum, so its length follows the
            // configured spindle count rather than the buffer size.
            values.Resize(Info.ValidSpindleNum);
            value = values;

            // Only the raw array is shown; the first format argument is unused by the format
            // string.
            AddDetailLog("GetMainAxisRev values={1}".FormatStr(value, odbact2.data.JoinStr(",")));

            return true;
        }

        /// <summary>
        /// Reads a single spindle speed through cnc_acts and resizes it like GetMainAxisRev. Unlike
        /// that method, it has no laser check.
        /// </summary>
        public bool GetMainAxisRevHssb(out List<int> value)
        {
            value = new List<int>();

            if (IsConnect.Not())
            {
                return true;
            }

            var odbact = new Focas1.ODBACT();

            if (CanUseDll)
            {
                short result;
                if (Retry(() => Focas1.cnc_acts(Hndl, odbact), out result, "cnc_acts").Not())
                {
                    return false;
                }
            }
            else
            {
                odbact.data = 0.GetRandom(999999);
            }

            var values = new List<int> { odbact.data };
            values.Resize(Info.ValidSpindleNum);
            value = values;

            AddDetailLog("GetMainAxisRev values={1}".FormatStr(value, values.JoinStr(",")));

            return true;
        }

        /// <summary>
        /// Reports the number of paths. maxPath is -1 when disconnected.
        /// </summary>
        public bool GetMaxPath(out short maxPath)
        {
            maxPath = -1;

            if (IsConnect.Not())
            {
                return true;
            }

            short currentPath = 0;
            short maxPath2 = 0;

            if (CanUseDll)
            {
                // Unlike the other readers, a failure here calls Program.ThrowException instead of
                // returning false.
                if (Retry(() => Focas1.cnc_getpath(Hndl, out currentPath, out maxPath2), "GetMaxPath").Not())
                {
                    Program.ThrowException();
                }
                maxPath = maxPath2;
            }
            else
            {
                // The simulation always reports 2 paths, and currentPath stays 0 in the log.
                maxPath = 2;
            }

            AddLog("cnc_getpath path_no={0} maxpath={1}".FormatStr(currentPath, maxPath));
            return true;
        }

        /// <summary>
        /// Reads alarm, program and sequence numbers plus absolute and machine positions per axis,
        /// and stores additional-axis positions in AddAxisAbsolute. All outputs start at -1 or 0.0
        /// for every axis including ABC, so a disconnected call returns usable defaults.
        /// </summary>
        public bool GetMcData(out int almNo, out int mainPrgNo, out int prgNo, out int seqNo, out Dictionary<McAxisType, double> absolute, out Dictionary<McAxisType, double> machine)
        {
            almNo = -1;
            mainPrgNo = -1;
            prgNo = -1;
            seqNo = -1;

            absolute = new Dictionary<McAxisType, double>();
            absolute.Initialize(McAxisTypeMixIn.GetAllWithABC(), 0.0);

            machine = new Dictionary<McAxisType, double>();
            machine.Initialize(McAxisTypeMixIn.GetAllWithABC(), 0.0);

            var info = new Focas1.ODBDY2_1();
            // The structure size is passed as the read length, so ODBDY2_1 must match what
            // cnc_rddynamic2 writes.
            var axisSize = (short)Marshal.SizeOf(info);

            if (IsConnect.Not())
            {
                return true;
            }

            short result;
            // This library call is made even when CanUseDll is false; Debug only overwrites the
            // result afterwards.
            if (Retry(() => Focas1.cnc_rddynamic2(Hndl, -1, axisSize, info), out result, "GetMcData").Not())
            {
                return false;
            }

            if (Debug)
            {
                // Debug replaces the read data with three axes, no alarm, a random main program
                // number, DebugSeqNo and 128 generated positions.
                info.axis = 3;
                info.alarm = -1;
                info.prgmnum = 0.GetRandom(100);
                info.seqnum = DebugSeqNo;
                info.pos.values = new int[128];
                for (int i = 0; i < info.pos.values.Length; i++)
                {
                    info.pos.values[i] = GetRandomForAxis("GetMcData_" + i, i);
                }
            }

            almNo = info.alarm;
            prgNo = info.prgnum;
            seqNo = info.seqnum;
            mainPrgNo = info.prgmnum;

            // [McAxisType]
            var rel = new Dictionary<McAxisType, double>();
            rel.Initialize(McAxisTypeMixIn.GetAllWithABC(), 0.0);

            var distance = new Dictionary<McAxisType, double>();
            distance.Initialize(McAxisTypeMixIn.GetAllWithABC(), 0.0);

            // pos.values holds four consecutive blocks of MaxAxis entries: absolute, machine,
            // relative and distance. For example, with AxisToIndex(mc) = 1 and MaxAxis = 32, the
            // indices are 1, 33, 65 and 97, and each value is divided by AxisCoes[mc].
            foreach (var mc in McAxisTypeMixIn.GetAllWithABC())
            {
                if (AxisEnableds[mc].Not())
                {
                    // 存在しない軸はデータが0になるため現在位置計算を行わない
                    continue;
                }

                absolute[mc] = info.pos.values[AxisToIndex(mc)].ToDbl() / AxisCoes[mc];
                machine[mc] = info.pos.values[AxisToIndex(mc) + MaxAxis].ToDbl() / AxisCoes[mc];
                rel[mc] = info.pos.values[AxisToIndex(mc) + 2 * MaxAxis].ToDbl() / AxisCoes[mc];
                distance[mc] = info.pos.values[AxisToIndex(mc) + 3 * MaxAxis].ToDbl() / AxisCoes[mc];
            }

            // [int, string]
            var addAxisAbsolute = new Dictionary<string, float>();
            // Every configured additional axis starts at 0, so an index past the end of pos.values
            // leaves its entry at 0 rather than dropping it.
            addAxisAbsolute.Initialize(this.Info.AddAxisIndexNamePairs.Values, _ => 0.0f);
            
            // The additional-axis loop runs inside Skin.ExceptionResult.
            Skin.ExceptionResult(() =>
            {
                foreach (var (index, name) in this.Info.AddAxisIndexNamePairs)
                {
                    if (info.pos.values.ContainsIndex(index).Not())
                    {
                        continue;
                    }
                    addAxisAbsolute[name] = (info.pos.values[index].ToDbl() / AddAxisCoes[index]).ToFloat();
                }
            });
            // The dictionary is replaced as a whole after it is filled, never updated in place.
            this.AddAxisAbsolute = addAxisAbsolute;

            // The relative and distance positions are only logged; no output carries them.
            AddDetailLog("cnc_rddynamic2 axis={0} alarm={1} prgmnum={2} prgnum={3} seqnum={4} absolute={5} machine={6} rel={7} distance={8} acts={9} actf={10}".FormatStr(
                info.axis,
                info.alarm,
                mainPrgNo,
                prgNo,
                info.seqnum,
                absolute.JoinStr(","),
                machine.JoinStr(","),
                rel.JoinStr(","),
                distance.JoinStr(","),
                info.acts,
                info.actf));

            AddDetailLog("cnc_rddynamic2 RawData PosValues={0}".FormatStr(info.pos.values.JoinStr(",")));

            return true;
        }

        /// <summary>
        /// Returns the current M code and whether it belongs to the block now executing. mCode
        /// stays -1 when disconnected.
        /// </summary>
        public bool GetMCode(out int mCode, out bool isNowBlock)
        {
            mCode = -1;
            isNowBlock = false;

            if (IsConnect.Not())
            {
                return true;
            }

            var data = new Focas1.ODBMDL_3();
            // The same 106 and 0 arguments select the auxiliary data read into ODBMDL_3.
            if (Retry(() => Focas1.cnc_modal(Hndl, 106, 0, data), "GetMCode").Not())
            {
                return false;
            }

            mCode = data.aux.aux_data;
            // isNowBlock is true when bit 7 (0x80) of flag1 is set.
            isNowBlock = data.aux.flag1.AnyBitOn(0x80);   // bit7

            // Debug forces M20 flagged as the current block, whatever the CNC returned.
            if (Debug)
            {
                mCode = 20;
                isNowBlock = true;
            }

            AddDetailLog("cnc_modal M={0} isNowBlock={1}".FormatStr(mCode, isNowBlock));

            return true;
        }
    }
}
