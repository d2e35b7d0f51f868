// Stand-in for FANUC's FOCAS library class Focas1 (Fwlib32/64.dll, Windows only, not to be had here): the
// cnc_*/pmc_* functions and data records FanucLib calls, answered from a simulated CNC (FocasCnc) that a
// handle opened on 127.0.0.1 reaches. Another address gives EW_SOCKET, a freed handle EW_HANDLE.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.InteropServices;
using System.Text;
using Focas1Sim;

public partial class Focas1
{
    public enum focas_ret
    {
        EW_PROTOCOL = -17, EW_SOCKET = -16, EW_NODLL = -15, EW_BUS = -11, EW_SYSTEM2 = -10, EW_HSSB = -9,
        EW_HANDLE = -8, EW_VERSION = -7, EW_UNEXP = -6, EW_SYSTEM = -5, EW_PARITY = -4, EW_MMCSYS = -3,
        EW_RESET = -2, EW_BUSY = -1, EW_OK = 0, EW_FUNC = 1, EW_NOPMC = 1, EW_LENGTH = 2, EW_NUMBER = 3,
        EW_RANGE = 3, EW_ATTRIB = 4, EW_TYPE = 4, EW_DATA = 5, EW_NOOPT = 6, EW_PROT = 7, EW_OVRFLOW = 8,
        EW_PARAM = 9, EW_BUFFER = 10, EW_PATH = 11, EW_MODE = 12, EW_REJECT = 13, EW_DTSRVR = 14,
        EW_ALARM = 15, EW_STOP = 16, EW_PASSWD = 17
    }

    private class Session
    {
        public FocasCnc Cnc;
        public short Path = 1;
        public Queue<byte> Up = new Queue<byte>();
        public StringBuilder Down;
        public int HisNo;
    }

    private static readonly Dictionary<ushort, Session> Sessions = new Dictionary<ushort, Session>();
    private static ushort NextHandle = 1;

    private static short Ok => (short)focas_ret.EW_OK;
    private static short Err(focas_ret r) => (short)r;

    private static bool Get(ushort h, out Session s)
    {
        lock (Sessions) return Sessions.TryGetValue(h, out s);
    }

    private static short With(ushort h, Func<Session, short> f) => Get(h, out var s) ? f(s) : Err(focas_ret.EW_HANDLE);

    public static short cnc_allclibhndl3(string ip, ushort port, int timeout, out ushort handle)
    {
        handle = 0;
        var local = ip == "127.0.0.1" || string.Equals(ip, "localhost", StringComparison.OrdinalIgnoreCase);
        FocasCnc cnc;
        lock (FocasCnc.ByPort)
        {
            if (!local || !FocasCnc.ByPort.TryGetValue(port, out cnc)) return Err(focas_ret.EW_SOCKET);
        }
        lock (Sessions)
        {
            handle = NextHandle++;
            Sessions[handle] = new Session { Cnc = cnc };
        }
        return Ok;
    }

    /// <summary>HSSB (optical link): there is none here.</summary>
    public static short cnc_allclibhndl(out ushort handle)
    {
        handle = 0;
        return Err(focas_ret.EW_HSSB);
    }

    public static short cnc_freelibhndl(ushort h)
    {
        lock (Sessions) return Sessions.Remove(h) ? Ok : Err(focas_ret.EW_HANDLE);
    }

    public static short cnc_settimeout(ushort h, int timeout) => With(h, s => Ok);
    public static short cnc_setdefaulttimeout(ushort h) => With(h, s => Ok);

    public static short cnc_setpath(ushort h, short path) => With(h, s =>
    {
        if (path < 0 || path > s.Cnc.PathCount) return Err(focas_ret.EW_PATH);
        if (path > 0) s.Path = path;
        return Ok;
    });

    public static short cnc_getpath(ushort h, out short path, out short maxPath)
    {
        short p = 0, m = 0;
        var r = With(h, s => { p = s.Path; m = s.Cnc.PathCount; return Ok; });
        path = p; maxPath = m;
        return r;
    }

    public static short cnc_sysinfo(ushort h, ODBSYS a) => With(h, s =>
    {
        a.addinfo = 0;
        a.max_axis = s.Cnc.MaxAxis;
        a.cnc_type = s.Cnc.CncType.ToCharArray();
        a.mt_type = s.Cnc.MtType.ToCharArray();
        a.series = s.Cnc.Series.ToCharArray();
        a.version = s.Cnc.Version.ToCharArray();
        a.axes = s.Cnc.Axes.Count.ToString("00").ToCharArray();
        return Ok;
    });

    public static short cnc_statinfo(ushort h, ODBST a) => With(h, s =>
    {
        a.run = (short)s.Cnc.Run;
        a.aut = 1;
        a.motion = (short)(s.Cnc.Run == 3 ? 1 : 0);
        a.alarm = (short)(s.Cnc.Alarms.Count > 0 ? 1 : 0);
        a.emergency = 0;
        return Ok;
    });

    public static short cnc_rdaxisname(ushort h, ref short num, ODBAXISNAME a)
    {
        short n = num;
        var r = With(h, s =>
        {
            n = (short)Math.Min(n, s.Cnc.Axes.Count);
            for (var i = 0; i < n; i++)
            {
                a[i].name = (byte)s.Cnc.Axes[i].Name[0];
                a[i].suff = (byte)(s.Cnc.Axes[i].Name.Length > 1 ? s.Cnc.Axes[i].Name[1] : 0);
            }
            return Ok;
        });
        num = n;
        return r;
    }

    /// <summary>Positions in four blocks of MaxAxis values: absolute, machine, relative, distance to go.</summary>
    public static short cnc_rddynamic2(ushort h, short axis, short length, ODBDY2_1 a) => With(h, s =>
    {
        var c = s.Cnc;
        a.alarm = c.Alarms.Count;
        a.prgnum = c.PrgNo;
        a.prgmnum = c.MainPrgNo;
        a.seqnum = c.SeqNo;
        a.actf = c.Feed;
        a.acts = c.Spindle;
        a.axis = (short)c.Axes.Count;
        a.pos.values = new int[4 * c.MaxAxis];
        for (var i = 0; i < c.Axes.Count; i++)
        {
            a.pos.values[i] = c.Axes[i].Absolute;
            a.pos.values[i + c.MaxAxis] = c.Axes[i].Machine;
            a.pos.values[i + 2 * c.MaxAxis] = c.Axes[i].Relative;
            a.pos.values[i + 3 * c.MaxAxis] = c.Axes[i].Distance;
        }
        return Ok;
    });

    public static short cnc_absolute2(ushort h, short axis, short length, ODBAXIS a) => With(h, s =>
    {
        a.data = s.Cnc.Axes.Select(x => x.Absolute).Concat(new int[Math.Max(0, 32 - s.Cnc.Axes.Count)]).ToArray();
        return Ok;
    });

    /// <summary>CNC alarms of the type asked for (-1 all), at most num; num becomes the count.</summary>
    public static short cnc_rdalmmsg2(ushort h, short type, ref short num, ODBALMMSG2 a)
    {
        short n = num;
        var r = With(h, s =>
        {
            var alms = s.Cnc.Alarms.Where(x => type == -1 || x.Type == type).Take(n).ToList();
            for (var i = 0; i < alms.Count; i++)
            {
                a[i].alm_no = alms[i].No;
                a[i].type = alms[i].Type;
                a[i].axis = alms[i].Axis;
                a[i].msg_len = (short)alms[i].Msg.Length;
                a[i].alm_msg = alms[i].Msg;
            }
            n = (short)alms.Count;
            return Ok;
        });
        num = n;
        return r;
    }

    public static short cnc_rdalmmsg(ushort h, short type, ref short num, ODBALMMSG a)
    {
        short n = num;
        var r = With(h, s =>
        {
            var alms = s.Cnc.Alarms.Where(x => type == -1 || x.Type == type).Take(n).ToList();
            for (var i = 0; i < alms.Count; i++)
            {
                a[i].alm_no = alms[i].No;
                a[i].type = alms[i].Type;
                a[i].axis = alms[i].Axis;
                a[i].msg_len = (short)alms[i].Msg.Length;
                a[i].alm_msg = alms[i].Msg;
            }
            n = (short)alms.Count;
            return Ok;
        });
        num = n;
        return r;
    }

    // ---- macro variables: value = mcr_val * 10^-dec_val; an empty variable is mcr_val 0, dec_val -1
    private static void ToMacro(double v, out int mcr, out short dec)
    {
        if (double.IsNaN(v)) { mcr = 0; dec = -1; return; }
        dec = 0;
        while (dec < 8 && Math.Abs(v * Math.Pow(10, dec) - Math.Round(v * Math.Pow(10, dec))) > 1e-9) dec++;
        mcr = (int)Math.Round(v * Math.Pow(10, dec));
    }

    public static short cnc_rdmacro(ushort h, short no, short length, ODBM a) => With(h, s =>
    {
        ToMacro(s.Cnc.GetMacro(no), out a.mcr_val, out a.dec_val);
        a.datano = no;
        return Ok;
    });

    public static short cnc_wrmacro(ushort h, short no, short length, int mcr, short dec) => With(h, s =>
    {
        s.Cnc.Macros[no] = mcr * Math.Pow(10, -dec);
        s.Cnc.RecordOperation($"#{no}={s.Cnc.Macros[no].ToString(System.Globalization.CultureInfo.InvariantCulture)}");
        return Ok;
    });

    public static short cnc_rdmacror_inf(ushort h, short start, short end, int length, IODBMR_Inf a) => With(h, s =>
    {
        a.datano_s = start;
        a.datano_e = end;
        a.data.data = new IODBMR_data[end - start + 1];
        for (var i = start; i <= end; i++)
        {
            ToMacro(s.Cnc.GetMacro(i), out var m, out var d);
            a.data.data[i - start] = new IODBMR_data { mcr_val = m, dec_val = d };
        }
        return Ok;
    });

    // ---- programs
    private static int ParsePrgNo(string text)
    {
        var m = System.Text.RegularExpressions.Regex.Match(text ?? "", @"O(\d+)");
        return m.Success ? int.Parse(m.Groups[1].Value) : -1;
    }

    public static short cnc_rdprgnum(ushort h, ODBPRO a) => With(h, s => { a.data = (short)s.Cnc.PrgNo; a.mdata = (short)s.Cnc.MainPrgNo; return Ok; });
    public static short cnc_rdprgnumo8(ushort h, ODBPRO_8 a) => With(h, s => { a.data = s.Cnc.PrgNo; a.mdata = s.Cnc.MainPrgNo; return Ok; });
    public static short cnc_rdseqnum(ushort h, ODBSEQ a) => With(h, s => { a.data = s.Cnc.SeqNo; return Ok; });

    /// <summary>The program numbers from top on, at most num of them; top becomes the next number to ask for.</summary>
    public static short cnc_rdprogdir3_inf(ushort h, short type, ref int top, ref short num, PRGDIR3_data_inf[] a)
    {
        int t = top; short n = num;
        var r = With(h, s =>
        {
            var nos = s.Cnc.Programs.Keys.Where(x => x >= t).Take(Math.Min(n, a.Length)).ToList();
            for (var i = 0; i < nos.Count; i++) a[i] = new PRGDIR3_data_inf { number = nos[i], length = s.Cnc.Programs[nos[i]].Length };
            n = (short)nos.Count;
            t = nos.Count > 0 ? nos.Last() + 1 : t;
            return Ok;
        });
        top = t; num = n;
        return r;
    }

    public static short cnc_rdprogdir3(ushort h, short type, ref int top, ref short num, PRGDIR3 a)
    {
        int t = top; short n = num;
        var r = With(h, s =>
        {
            var nos = s.Cnc.Programs.Keys.Where(x => x >= t).Take(n).ToList();
            if (nos.Count > 0)
            {
                a.dir1.number = nos[0];
                a.dir1.length = s.Cnc.Programs[nos[0]].Length;
                var d = s.Cnc.Clock;
                a.dir1.mdate = new PRGDIR3_date { year = (short)d.Year, month = (short)d.Month, day = (short)d.Day, hour = (short)d.Hour, minute = (short)d.Minute };
            }
            n = (short)nos.Count;
            t = nos.Count > 0 ? nos.Last() + 1 : t;
            return Ok;
        });
        top = t; num = n;
        return r;
    }

    private static short UpStart(ushort h, int prgNo) => With(h, s =>
    {
        if (!s.Cnc.Programs.TryGetValue(prgNo, out var text)) return Err(focas_ret.EW_DATA);
        s.Up = new Queue<byte>(Encoding.ASCII.GetBytes(text));
        return Ok;
    });

    private static short UpStart(ushort h, byte[] name)
    {
        var str = Encoding.ASCII.GetString(name).TrimEnd('\0');
        var no = ParsePrgNo(str.Substring(str.LastIndexOf('/') + 1));
        return UpStart(h, no);
    }

    public static short cnc_upstart(ushort h, short prgNo) => UpStart(h, prgNo);
    public static short cnc_upstarto8(ushort h, int prgNo) => UpStart(h, prgNo);
    public static short cnc_upstart3(ushort h, short type, int start, int end) => UpStart(h, start);
    public static short cnc_upstart4(ushort h, short type, byte[] name) => UpStart(h, name);

    private static short Upload(ushort h, ref int length, byte[] buf)
    {
        int len = length;
        var r = With(h, s =>
        {
            var n = Math.Min(Math.Min(len, buf.Length), s.Up.Count);
            for (var i = 0; i < n; i++) buf[i] = s.Up.Dequeue();
            len = n;
            return Ok;
        });
        length = len;
        return r;
    }

    public static short cnc_upload3(ushort h, ref int length, byte[] buf) => Upload(h, ref length, buf);
    public static short cnc_upload4(ushort h, ref int length, byte[] buf) => Upload(h, ref length, buf);

    public static short cnc_upload(ushort h, ODBUP a, ref ushort length)
    {
        int len = Math.Min(length, a.data.Length);
        var buf = new byte[len];
        var r = Upload(h, ref len, buf);
        for (var i = 0; i < len; i++) a.data[i] = (char)buf[i];
        length = (ushort)len;
        return r;
    }

    private static short UpEnd(ushort h) => With(h, s => { s.Up.Clear(); return Ok; });
    public static short cnc_upend(ushort h) => UpEnd(h);
    public static short cnc_upend3(ushort h) => UpEnd(h);
    public static short cnc_upend4(ushort h) => UpEnd(h);

    public static short cnc_dwnstart3(ushort h, short type) => With(h, s => { s.Down = new StringBuilder(); return Ok; });

    public static short cnc_download3(ushort h, ref int length, byte[] data)
    {
        var len = length;
        var r = With(h, s =>
        {
            if (s.Down == null) return Err(focas_ret.EW_FUNC);
            s.Down.Append(Encoding.ASCII.GetString(data, 0, Math.Min(len, data.Length)));
            return Ok;
        });
        return r;
    }

    public static short cnc_dwnend3(ushort h) => With(h, s =>
    {
        if (s.Down == null) return Err(focas_ret.EW_FUNC);
        var text = s.Down.ToString();
        s.Down = null;
        var no = ParsePrgNo(text);
        if (no < 0) return Err(focas_ret.EW_DATA);
        s.Cnc.Programs[no] = text;
        return Ok;
    });

    public static short cnc_delete(ushort h, short prgNo) => With(h, s => s.Cnc.Programs.Remove(prgNo) ? Ok : Err(focas_ret.EW_DATA));
    public static short cnc_deleteo8(ushort h, int prgNo) => With(h, s => s.Cnc.Programs.Remove(prgNo) ? Ok : Err(focas_ret.EW_DATA));
    public static short cnc_search(ushort h, short prgNo) => cnc_searcho8(h, prgNo);
    public static short cnc_searcho8(ushort h, int prgNo) => With(h, s => s.Cnc.Programs.ContainsKey(prgNo) ? Set(() =>
    {
        s.Cnc.MainPrgNo = s.Cnc.PrgNo = prgNo;
        s.Cnc.RecordOperation($"O{prgNo}");
    }) : Err(focas_ret.EW_DATA));

    private static short Set(Action a) { a(); return Ok; }

    public static short cnc_exeprgname2(ushort h, byte[] name) => With(h, s =>
    {
        var b = Encoding.ASCII.GetBytes($"//CNC_MEM/USER/PATH{s.Path}/O{s.Cnc.PrgNo:0000}");
        Array.Copy(b, name, Math.Min(b.Length, name.Length));
        return Ok;
    });

    public static short cnc_pdf_rdmain(ushort h, byte[] name) => With(h, s =>
    {
        var b = Encoding.ASCII.GetBytes($"//CNC_MEM/USER/PATH{s.Path}/O{s.Cnc.MainPrgNo:0000}");
        Array.Copy(b, name, Math.Min(b.Length, name.Length));
        return Ok;
    });

    public static short cnc_rdactpt(ushort h, out int prgNo, out int blkNo)
    {
        int p = 0, b = 0;
        var r = With(h, s => { p = s.Cnc.PrgNo; b = s.Cnc.SeqNo; return Ok; });
        prgNo = p; blkNo = b;
        return r;
    }

    public static short cnc_pdf_rdactpt(ushort h, byte[] name, out int blkNo)
    {
        int b = 0;
        var r = With(h, s =>
        {
            var bytes = Encoding.ASCII.GetBytes($"//CNC_MEM/USER/PATH{s.Path}/O{s.Cnc.PrgNo:0000}");
            Array.Copy(bytes, name, Math.Min(bytes.Length, name.Length));
            b = s.Cnc.SeqNo;
            return Ok;
        });
        blkNo = b;
        return r;
    }

    // ---- PMC: areas of bytes; data type 0 byte, 1 word, 2 long, 4 float, 5 double
    private static int Size(short dataType) => dataType == 0 ? 1 : dataType == 1 ? 2 : dataType == 5 ? 8 : 4;

    public static short pmc_rdpmcrng(ushort h, short adrType, short dataType, ushort start, ushort end, ushort length, IODBPMC a) => With(h, s =>
    {
        a.type_a = adrType;
        a.type_d = dataType;
        a.datano_s = (short)start;
        a.datano_e = (short)end;
        var bytes = new byte[end - start + 1];
        for (var i = 0; i < bytes.Length; i++) bytes[i] = s.Cnc.GetPmc(adrType, start + i);
        a.SetBytes(bytes);
        return Ok;
    });

    public static short pmc_wrpmcrng(ushort h, short length, IODBPMC a) => With(h, s =>
    {
        var bytes = a.GetBytes();
        for (var i = 0; i < bytes.Length && a.datano_s + i <= a.datano_e; i++) s.Cnc.Pmc[(a.type_a, a.datano_s + i)] = bytes[i];
        return Ok;
    });

    public static short pmc_rdalmmsg(ushort h, short start, ref short num, out short exist, ODBPMCALM a)
    {
        exist = 0;
        num = 0;
        return With(h, s => Ok);
    }

    // ---- operation history (records the CNC keeps while it is on)
    public static short cnc_startophis(ushort h) => With(h, s => { s.Cnc.OpHistoryStopped = false; return Ok; });
    public static short cnc_stopophis(ushort h) => With(h, s => { s.Cnc.OpHistoryStopped = true; return Ok; });

    public static short cnc_rdophisno(ushort h, out ushort hisno)
    {
        ushort n = 0;
        var r = With(h, s => { n = (ushort)s.Cnc.OpHistory.Count; return Ok; });
        hisno = n;
        return r;
    }

    /// <summary>The records s_no to e_no (numbered from 1, oldest first), at most ten, in the older series' form</summary>
    public static short cnc_rdophistry(ushort h, ushort s_no, ushort e_no, ushort length, ODBHIS a) => With(h, s =>
    {
        var his = s.Cnc.OpHistory;
        if (s_no < 1 || e_no < s_no || s_no > his.Count) return Err(focas_ret.EW_NUMBER);
        var e = Math.Min(Math.Min(e_no, his.Count), s_no + 9);
        var slots = new[] { a.data.data1, a.data.data2, a.data.data3, a.data.data4, a.data.data5, a.data.data6, a.data.data7, a.data.data8, a.data.data9, a.data.data10 };
        for (var no = s_no; no <= e; no++)
        {
            var r = his[no - 1];
            var d = slots[no - s_no];
            // the date and time stand as a time record
            d.rec_type = r.Type == 3 ? (short)4 : r.Type;
            d.mdi_key_code = r.Key;
            d.time_hour = (short)r.Time.Hour; d.time_minute = (short)r.Time.Minute; d.time_second = (short)r.Time.Second;
            d.alm_alm_grp = r.Alarm?.Type ?? 0;
            d.alm_alm_no = (short)(r.Alarm?.No ?? 0);
            d.alm_axis_no = (byte)(r.Alarm?.Axis ?? 0);
        }
        a.s_no = s_no;
        a.e_no = (ushort)e;
        return Ok;
    });
    public static short cnc_rdophistry(ushort h, ushort s_no, ushort e_no, ushort length, ref ODBHIS a) => cnc_rdophistry(h, s_no, e_no, length, a);

    /// <summary>An alarm record of the 30i series</summary>
    private struct REC4_ALM { public short rec_len, rec_type, alm_grp, alm_no, axis_no, hour, minute, second; }

    private static byte[] RecBytes<T>(T rec) where T : struct
    {
        var n = Marshal.SizeOf(typeof(T));
        var ptr = Marshal.AllocHGlobal(n);
        try
        {
            Marshal.StructureToPtr(rec, ptr, false);
            var bytes = new byte[n];
            Marshal.Copy(ptr, bytes, 0, n);
            return bytes;
        }
        finally { Marshal.FreeHGlobal(ptr); }
    }

    private static byte[] Rec4Bytes(FocasOpRecord r, short path)
    {
        short hh = (short)r.Time.Hour, mm = (short)r.Time.Minute, ss = (short)r.Time.Second;
        switch (r.Type)
        {
            case 0:
                return RecBytes(new REC4_MDI { rec_len = (short)Marshal.SizeOf(typeof(REC4_MDI)), rec_type = 0,
                    data = new REC_MDI4 { key_code = r.Key, pth_no = (byte)path, hour = hh, minute = mm, second = ss } });
            case 2:
                return RecBytes(new REC4_ALM { rec_len = (short)Marshal.SizeOf(typeof(REC4_ALM)), rec_type = 2, alm_grp = r.Alarm.Type,
                    alm_no = (short)r.Alarm.No, axis_no = r.Alarm.Axis, hour = hh, minute = mm, second = ss });
            default:
                return RecBytes(new REC4_DATE { rec_len = (short)Marshal.SizeOf(typeof(REC4_DATE)), rec_type = 3,
                    data = new REC_DATE4 { year = (short)r.Time.Year, month = (short)r.Time.Month, day = (short)r.Time.Day, hour = hh, minute = mm, second = ss } });
        }
    }

    /// <summary>
    /// The records s_no to e_no (numbered from 1, oldest first) one after another into a, as many as length bytes
    /// hold; e_no and length become the last record and the bytes given.
    /// </summary>
    public static short cnc_rdophistry4(ushort h, ushort s_no, ref ushort e_no, ref ushort length, byte[] a)
    {
        ushort e = e_no, len = length;
        var r = With(h, s =>
        {
            var his = s.Cnc.OpHistory;
            if (s_no < 1 || e < s_no || s_no > his.Count) return Err(focas_ret.EW_NUMBER);
            var offset = 0;
            var last = s_no - 1;
            for (var no = s_no; no <= Math.Min(e, his.Count); no++)
            {
                var bytes = Rec4Bytes(his[no - 1], s.Path);
                if (offset + bytes.Length > Math.Min(len, a.Length)) break;
                Array.Copy(bytes, 0, a, offset, bytes.Length);
                offset += bytes.Length;
                last = no;
            }
            e = (ushort)last;
            len = (ushort)offset;
            return Ok;
        });
        e_no = e; length = len;
        return r;
    }

    // ---- what this CNC does not have (no such option): EW_NOOPT, outputs left empty
    private static short NoOpt(ushort h) => With(h, s => Err(focas_ret.EW_NOOPT));
}

