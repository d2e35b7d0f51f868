// Stand-in for the data records of FANUC's FOCAS library class Focas1: the fields FanucLib reads and writes,
// laid out sequentially so that the Marshal.SizeOf lengths the callers pass stay meaningful.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.InteropServices;
using System.Text;

public partial class Focas1
{
    [StructLayout(LayoutKind.Sequential, Pack = 4)]
    public class ODBSYS
    {
        public short addinfo, max_axis;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 2)] public char[] cnc_type = new char[2];
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 2)] public char[] mt_type = new char[2];
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 4)] public char[] series = new char[4];
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 4)] public char[] version = new char[4];
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 2)] public char[] axes = new char[2];
    }

    [StructLayout(LayoutKind.Sequential, Pack = 4)]
    public class ODBST
    {
        public short hdck, tmmode, aut, run, motion, mstb, emergency, alarm, edit;
    }

    [StructLayout(LayoutKind.Sequential, Pack = 4)]
    public struct POSVALUES
    {
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 128)] public int[] values;
    }

    [StructLayout(LayoutKind.Sequential, Pack = 4)]
    public class ODBDY2_1
    {
        public short dummy, axis;
        public int alarm, prgnum, prgmnum, seqnum, actf, acts;
        public POSVALUES pos = new POSVALUES { values = new int[128] };
    }

    [StructLayout(LayoutKind.Sequential, Pack = 4)]
    public class ODBAXIS
    {
        public short dummy, type;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 32)] public int[] data = new int[32];
    }

    public class ODBAXISNAME_data
    {
        public byte name, suff;
        public string AxisName => Encoding.ASCII.GetString(new[] { name, suff }).TrimEnd('\0', ' ');
    }

    public class ODBAXISNAME
    {
        private readonly ODBAXISNAME_data[] items = Enumerable.Range(0, 32).Select(_ => new ODBAXISNAME_data()).ToArray();
        public ODBAXISNAME_data this[int i] => items[i];
    }

    public class ODBALM_data
    {
        public int alm_no;
        public short type, axis, msg_len;
        public string alm_msg = "";
    }

    public class ODBALMMSG2
    {
        private readonly ODBALM_data[] items = Enumerable.Range(0, 10).Select(_ => new ODBALM_data()).ToArray();
        public ODBALM_data this[int i] => items[i];
    }

    public class ODBALMMSG
    {
        private readonly ODBALM_data[] items = Enumerable.Range(0, 10).Select(_ => new ODBALM_data()).ToArray();
        public ODBALM_data this[int i] => items[i];
    }

    [StructLayout(LayoutKind.Sequential, Pack = 4)]
    public class ODBM
    {
        public short datano, dummy;
        public int mcr_val;
        public short dec_val;
    }

    public class IODBMR_data
    {
        public int mcr_val;
        public short dec_val;
    }

    public class IODBMR_Inf_data
    {
        public IODBMR_data[] data = new IODBMR_data[0];
    }

    public class IODBMR_Inf
    {
        public short datano_s, dummy, datano_e;
        public IODBMR_Inf_data data = new IODBMR_Inf_data();
    }

    [StructLayout(LayoutKind.Sequential, Pack = 4)]
    public class ODBPRO { public short dummy1, dummy2, data, mdata; }

    [StructLayout(LayoutKind.Sequential, Pack = 4)]
    public class ODBPRO_8 { public short dummy1, dummy2; public int data, mdata; }

    [StructLayout(LayoutKind.Sequential, Pack = 4)]
    public class ODBSEQ { public short dummy1, dummy2; public int data; }

    public class PRGDIR3_data_inf
    {
        public int number, length, page;
    }

    public class PRGDIR3_date
    {
        public short year, month, day, hour, minute, dummy;
    }

    public class PRGDIR3_data
    {
        public int number, length, page;
        public PRGDIR3_date mdate = new PRGDIR3_date();
    }

    public class PRGDIR3
    {
        public PRGDIR3_data dir1 = new PRGDIR3_data();
    }

    public class ODBUP
    {
        public short dummy1, dummy2;
        public char[] data = new char[256];
    }

    /// <summary>PMC data of any type as its bytes; the IODBPMCn views read them as bytes, words, longs, floats, doubles.</summary>
    public abstract class IODBPMC
    {
        public short type_a, type_d, datano_s, datano_e;
        public abstract void SetBytes(byte[] b);
        public abstract byte[] GetBytes();
    }

    public class IODBPMC0 : IODBPMC
    {
        public byte[] cdata = new byte[5];
        public override void SetBytes(byte[] b) { cdata = b.Concat(new byte[Math.Max(0, 5 - b.Length)]).ToArray(); }
        public override byte[] GetBytes() => cdata;
    }

    public class IODBPMC0_256 : IODBPMC
    {
        public byte[] cdata = new byte[256];
        public override void SetBytes(byte[] b) { cdata = b.Concat(new byte[Math.Max(0, 256 - b.Length)]).ToArray(); }
        public override byte[] GetBytes() => cdata;
    }

    public class IODBPMC1 : IODBPMC
    {
        public short[] idata = new short[5];
        public override void SetBytes(byte[] b) { idata = Enumerable.Range(0, 5).Select(i => i * 2 + 1 < b.Length ? BitConverter.ToInt16(b, i * 2) : (short)0).ToArray(); }
        public override byte[] GetBytes() => idata.SelectMany(BitConverter.GetBytes).ToArray();
    }

    public class IODBPMC2 : IODBPMC
    {
        public int[] ldata = new int[5];
        public float[] fdata = new float[5];
        public double[] dfdata = new double[5];
        public override void SetBytes(byte[] b)
        {
            ldata = Enumerable.Range(0, 5).Select(i => i * 4 + 3 < b.Length ? BitConverter.ToInt32(b, i * 4) : 0).ToArray();
            fdata = Enumerable.Range(0, 5).Select(i => i * 4 + 3 < b.Length ? BitConverter.ToSingle(b, i * 4) : 0).ToArray();
            dfdata = Enumerable.Range(0, 5).Select(i => i * 8 + 7 < b.Length ? BitConverter.ToDouble(b, i * 8) : 0).ToArray();
        }
        public override byte[] GetBytes()
            => type_d == 4 ? fdata.SelectMany(BitConverter.GetBytes).ToArray()
             : type_d == 5 ? dfdata.SelectMany(BitConverter.GetBytes).ToArray()
             : ldata.SelectMany(BitConverter.GetBytes).ToArray();
    }

    public class IODBPMC3 : IODBPMC2 { }
    public class IODBPMC4 : IODBPMC2 { }

    public class ODBPMCALM_data { public string almmsg = ""; }

    public class ODBPMCALM
    {
        private readonly ODBPMCALM_data[] items = Enumerable.Range(0, 10).Select(_ => new ODBPMCALM_data()).ToArray();
        public ODBPMCALM_data this[int i] => items[i];
    }

    // ---- operation history: ten records of the older series, laid out for Marshal.SizeOf
    [StructLayout(LayoutKind.Sequential)]
    public class ODBHIS_data
    {
        public short rec_type;
        public short alm_alm_grp, alm_alm_no;
        public byte alm_axis_no;
        public byte mdi_key_code, mdi_pw_flag;
        public short sgn_sig_name, sgn_sig_no;
        public byte sgn_sig_old, sgn_sig_new;
        public short date_year, date_month, date_day, date_pw_flag;
        public short time_hour, time_minute, time_second, time_pw_flag;
    }

    [StructLayout(LayoutKind.Sequential)]
    public class ODBHIS_list
    {
        public ODBHIS_data data1 = new ODBHIS_data(), data2 = new ODBHIS_data(), data3 = new ODBHIS_data(), data4 = new ODBHIS_data(),
            data5 = new ODBHIS_data(), data6 = new ODBHIS_data(), data7 = new ODBHIS_data(), data8 = new ODBHIS_data(),
            data9 = new ODBHIS_data(), data10 = new ODBHIS_data();
    }

    [StructLayout(LayoutKind.Sequential)]
    public class ODBHIS
    {
        public ushort s_no, e_no;
        public ODBHIS_list data = new ODBHIS_list();
    }

    // the 30i series' records (cnc_rdophistry4): each as long as its kind (rec_len), read through the union ODBOPHIS4
    public struct REC_MDI4 { public byte key_code, pw_flag, pth_no, ex_flag; public short hour, minute, second; }
    public struct REC_SGN4 { public short sig_name, sig_no; public byte sig_old, sig_new, pmc_no, pth_no; public short hour, minute, second; }
    public struct REC_DATE4 { public short evnt_type, year, month, day, hour, minute, second; }
    public struct REC_OPM4 { }

    public struct REC_HEAD4 { public short rec_len, rec_type; }
    public struct REC4_MDI { public short rec_len, rec_type; public REC_MDI4 data; }
    public struct REC4_SGN { public short rec_len, rec_type; public REC_SGN4 data; }
    public struct REC4_DATE { public short rec_len, rec_type; public REC_DATE4 data; }
    public struct REC4_OPM { public short rec_len, rec_type; public REC_OPM4 data; }

    [StructLayout(LayoutKind.Explicit)]
    public class ODBOPHIS4
    {
        [FieldOffset(0)] public REC_HEAD4 rec_head;
        [FieldOffset(0)] public REC4_MDI rec_mdi;
        [FieldOffset(0)] public REC4_SGN rec_sgn;
        [FieldOffset(0)] public REC4_DATE rec_date;
        [FieldOffset(0)] public REC4_OPM rec_opm;
    }

    // ---- parameters and diagnoses: the value bytes of one parameter (a byte/word/long per axis)
    public class IODBPSD_INF
    {
        public short datano, type;
        public byte[] datas = new byte[4 + 8 * 32];

        public T GetValue<T>()
        {
            object v;
            var t = typeof(T);
            if (t == typeof(byte)) v = datas[0];
            else if (t == typeof(bool)) v = datas[0] != 0;
            else if (t == typeof(short)) v = BitConverter.ToInt16(datas, 0);
            else if (t == typeof(int)) v = BitConverter.ToInt32(datas, 0);
            else if (t == typeof(float)) v = BitConverter.ToSingle(datas, 0);
            else if (t == typeof(double)) v = BitConverter.ToDouble(datas, 0);
            else if (t == typeof(List<byte>)) v = datas.ToList();
            else if (t == typeof(List<short>)) v = Enumerable.Range(0, datas.Length / 2).Select(i => BitConverter.ToInt16(datas, i * 2)).ToList();
            else if (t == typeof(List<int>)) v = Enumerable.Range(0, datas.Length / 4).Select(i => BitConverter.ToInt32(datas, i * 4)).ToList();
            else if (t == typeof(List<float>)) v = Enumerable.Range(0, datas.Length / 4).Select(i => BitConverter.ToSingle(datas, i * 4)).ToList();
            else if (t == typeof(List<double>)) v = Enumerable.Range(0, datas.Length / 8).Select(i => BitConverter.ToDouble(datas, i * 8)).ToList();
            else v = default(T);
            return (T)v;
        }
    }

    [StructLayout(LayoutKind.Sequential, Pack = 4)]
    public class IODBPSD_1
    {
        public short datano, type;
        public byte cdata;
        public short idata;
        public int ldata;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 32)] public byte[] cdatas = new byte[32];
    }

    public class IODBPSD_3
    {
        public short datano, type;
        public byte[] cdatas = new byte[36];
    }

    public class ODBDGN_3
    {
        public short datano, type, type1, type2;
        public byte[] cdatas = new byte[32];
        public int[] ldatas = new int[32];
    }

    public class REALDGN { public int dgn_val, dec_val; }

    public class ODBDGN_2
    {
        public short datano, type;
        public REALDGN rdata = new REALDGN();
    }

    // ---- G codes, modal data, commands
    public class ODBGCD_data
    {
        public short group, flag;
        public string code = "";
    }

    public class ODBGCD
    {
        public ODBGCD_data gcd0 = new ODBGCD_data(), gcd1 = new ODBGCD_data(), gcd2 = new ODBGCD_data(), gcd3 = new ODBGCD_data(),
            gcd4 = new ODBGCD_data(), gcd5 = new ODBGCD_data(), gcd6 = new ODBGCD_data(), gcd7 = new ODBGCD_data(),
            gcd8 = new ODBGCD_data(), gcd9 = new ODBGCD_data(), gcd10 = new ODBGCD_data(), gcd11 = new ODBGCD_data(),
            gcd12 = new ODBGCD_data(), gcd13 = new ODBGCD_data(), gcd14 = new ODBGCD_data(), gcd15 = new ODBGCD_data(),
            gcd16 = new ODBGCD_data(), gcd17 = new ODBGCD_data(), gcd18 = new ODBGCD_data(), gcd19 = new ODBGCD_data(),
            gcd20 = new ODBGCD_data(), gcd21 = new ODBGCD_data(), gcd22 = new ODBGCD_data(), gcd23 = new ODBGCD_data(),
            gcd24 = new ODBGCD_data(), gcd25 = new ODBGCD_data(), gcd26 = new ODBGCD_data(), gcd27 = new ODBGCD_data(),
            gcd28 = new ODBGCD_data(), gcd29 = new ODBGCD_data(), gcd30 = new ODBGCD_data(), gcd31 = new ODBGCD_data(),
            gcd32 = new ODBGCD_data(), gcd33 = new ODBGCD_data(), gcd34 = new ODBGCD_data(), gcd35 = new ODBGCD_data(),
            gcd36 = new ODBGCD_data();
    }

    public class MODAL_AUX { public int aux_data; public byte flag1, flag2; }

    public class MODAL_RAUX1
    {
        public MODAL_AUX data1 = new MODAL_AUX(), data2 = new MODAL_AUX(), data3 = new MODAL_AUX(), data4 = new MODAL_AUX(),
            data5 = new MODAL_AUX(), data6 = new MODAL_AUX(), data7 = new MODAL_AUX(), data8 = new MODAL_AUX(),
            data9 = new MODAL_AUX(), data10 = new MODAL_AUX(), data11 = new MODAL_AUX(), data12 = new MODAL_AUX(),
            data13 = new MODAL_AUX(), data14 = new MODAL_AUX(), data15 = new MODAL_AUX(), data16 = new MODAL_AUX(),
            data17 = new MODAL_AUX(), data18 = new MODAL_AUX(), data19 = new MODAL_AUX(), data20 = new MODAL_AUX(),
            data21 = new MODAL_AUX(), data22 = new MODAL_AUX(), data23 = new MODAL_AUX(), data24 = new MODAL_AUX(),
            data25 = new MODAL_AUX(), data26 = new MODAL_AUX(), data27 = new MODAL_AUX();
    }

    public class ODBMDL
    {
        public short datano, type;
        public byte[] cdata = new byte[32];
        public MODAL_AUX aux = new MODAL_AUX();
        public MODAL_RAUX1 raux1 = new MODAL_RAUX1();
        public byte[] g_1shot = new byte[4];
        public byte[] g_rdata = new byte[32];
    }

    public class ODBMDL_2 : ODBMDL { }
    public class ODBMDL_3 : ODBMDL { }
    public class ODBMDL_4 : ODBMDL { }

    public class ODBCMD_data { public int cmd_val, dec_val; public byte flag; }

    public class ODBCMD
    {
        public ODBCMD_data cmd0 = new ODBCMD_data();
        public MODAL_RAUX1 raux1 = new MODAL_RAUX1();
    }

    // ---- speeds and loads
    public class LOADELM { public int data; public short dec; public int unit; public byte name, suff1, suff2, suff; }

    public class ODBSPEED
    {
        public LOADELM actf = new LOADELM(), acts = new LOADELM();
        public int[] data = new int[0];
    }

    public class ODBSPLOAD_data { public LOADELM spload = new LOADELM(), spspeed = new LOADELM(); }

    public class ODBSPLOAD
    {
        private readonly ODBSPLOAD_data[] items = Enumerable.Range(0, 8).Select(_ => new ODBSPLOAD_data()).ToArray();
        public ODBSPLOAD_data this[int i] => items[i];
        public ODBSPLOAD_data spload1 => items[0];
    }

    public class ODBSVLOAD
    {
        private readonly LOADELM[] items = Enumerable.Range(0, 32).Select(_ => new LOADELM()).ToArray();
        public LOADELM this[int i] => items[i];
    }

    public class ODBLOAD { public short datano, type; public ushort[] data = new ushort[32]; }
    public class ODBACT { public short dummy1, dummy2; public int data; }
    public class ODBACT2 { public short datano, type; public int[] data = new int[8]; }

    public class ODBSPDLNAME_data
    {
        public byte name, suff1, suff2, suff3;
        public string SpindleName => Encoding.ASCII.GetString(new[] { name, suff1, suff2 }).TrimEnd('\0', ' ');
    }

    public class ODBSPDLNAME
    {
        public ODBSPDLNAME_data[] datas = Enumerable.Range(0, 4).Select(_ => new ODBSPDLNAME_data()).ToArray();
        public ODBSPDLNAME_data data1 => datas[0];
        public ODBSPDLNAME_data data2 => datas[1];
    }

    public class IODBZOFS { public short datano, type; public int[] data = new int[32]; }
    public class ODBERR { public short err_no, err_dtno; }
    public class PRGPNT { public int prog_no, blk_no; }
    public class ODBLOPDT { public short slct, pwr_mon, pwr_ofs, pwr_act, feed_act; }

    public class ODBDIAGIF_data { public short diag_no, diag_type; }

    public class ODBDIAGIF_info
    {
        public List<ODBDIAGIF_data> InfoList = new List<ODBDIAGIF_data>();
    }

    public class ODBDIAGIF
    {
        public ushort info_no; public short prev_no, next_no;
        public ODBDIAGIF_info info = new ODBDIAGIF_info();
        public short slct, pwr_mon, pwr_ofs, pwr_act, feed_act;
    }

    public class IODBSGNL { public short datano, type, blck_del; }

    public class OPMSG3_data { public short datano, type, char_num; public string data = ""; }
    public class OPMSG3 { public List<OPMSG3_data> Msg3List = new List<OPMSG3_data>(); }

    // ---- tool management
    public class ODBTLIFE1 { public short dummy, type; public int data; }
    public class ODBTLIFE2 { public short dummy1, dummy2; public int data; }

    public class IODBTR_data
    {
        public int life, count, tool_no;
        public string ToStr() => $"{tool_no}:{count}/{life}";
    }

    public class IODBTR_items
    {
        public int[] item = new int[0];
        public List<IODBTR_data> ItemDataList { get; private set; } = new List<IODBTR_data>();
        public void ResizeData(int length)
        {
            ItemDataList = Enumerable.Range(0, length).Where(i => i * 3 + 2 < item.Length)
                .Select(i => new IODBTR_data { tool_no = item[i * 3], life = item[i * 3 + 1], count = item[i * 3 + 2] }).ToList();
        }
    }

    public class IODBTR2 { public short datano_s, dummy, datano_e; public IODBTR_items data = new IODBTR_items(); }

    public class IODBPR_data { public int mcr_val; public short dec_val; }
    public class IODBPR_list { public List<IODBPR_data> DataList = new List<IODBPR_data>(); }
    public class IODBPR { public int datano_s, datano_e; public IODBPR_list data = new IODBPR_list(); }

    // ---- program data files (PDF)
    public class IDBPDFADIR { public string path = ""; public int req_num; public short size_kind, type; public string nam_flt = ""; }

    [StructLayout(LayoutKind.Sequential, Pack = 4, CharSet = CharSet.Ansi)]
    public struct ODBPDFADIR
    {
        public short data_kind, year, mon, day, hour, min, sec, dummy;
        public int dummy2, size, attr;
        [MarshalAs(UnmanagedType.ByValTStr, SizeConst = 36)] public string d_f;
        [MarshalAs(UnmanagedType.ByValTStr, SizeConst = 52)] public string comment;
        [MarshalAs(UnmanagedType.ByValTStr, SizeConst = 8)] public string o_time;
    }

    [StructLayout(LayoutKind.Sequential, Pack = 4, CharSet = CharSet.Ansi)]
    public struct ODBPDFADIR2
    {
        public short data_kind, year, mon, day, hour, min, sec, dummy;
        public int dummy2, size, attr;
        [MarshalAs(UnmanagedType.ByValTStr, SizeConst = 36)] public string d_f;
        [MarshalAs(UnmanagedType.ByValTStr, SizeConst = 52)] public string comment;
        [MarshalAs(UnmanagedType.ByValTStr, SizeConst = 8)] public string o_time;
    }

    public class ODBPDFDRV
    {
        public short max_num, dummy;
        public string[] drives = new string[16];
        public string drive1 { get => drives[0]; set => drives[0] = value; }
        public string this[int i] => drives[i];
    }

    public class ODBPDFNFIL { public short dir_num, file_num; }

    // ---- high-speed sampling
    public class IDBSDTCHAN { public short chno, type, shift, axis; }
    /// <summary>One channel's read buffer: the caller's pinned sample array and sample count</summary>
    public struct ODBSDStruct { public IntPtr chadata, count; }
}
