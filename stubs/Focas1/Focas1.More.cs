// Stand-in for FANUC's FOCAS library class Focas1 (see Focas1.cs): the reads of the CNC's settings, speeds, loads,
// diagnoses and panel, answered from the simulated CNC's state (parameters a CNC has not set read 0).
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using Focas1Sim;

public partial class Focas1
{
    private static int Param(Session s, int no) => s.Cnc.Params.TryGetValue(no, out var v) ? v : 0;

    public static short cnc_rdparam(ushort h, short no, short axis, short length, IODBPSD_1 a) => With(h, s =>
    {
        var v = Param(s, no);
        a.datano = no; a.type = axis;
        a.cdata = (byte)v; a.idata = (short)v; a.ldata = v;
        a.cdatas = Enumerable.Repeat((byte)v, a.cdatas.Length).ToArray();
        return Ok;
    });

    public static short cnc_rdparam(ushort h, short no, short axis, short length, IODBPSD_INF a) => With(h, s =>
    {
        a.datano = no; a.type = axis;
        var v = BitConverter.GetBytes(Param(s, no));
        a.datas = new byte[Math.Max(4, length - 4)];
        for (var i = 0; i + 4 <= a.datas.Length; i += 4) Array.Copy(v, 0, a.datas, i, 4);
        return Ok;
    });

    public static short cnc_rdparam3(ushort h, short no, short axis, short length, short mode, IODBPSD_3 a) => With(h, s =>
    {
        a.datano = no; a.type = axis;
        a.cdatas = Enumerable.Repeat((byte)Param(s, no), a.cdatas.Length).ToArray();
        return Ok;
    });

    public static short cnc_diagnoss(ushort h, short no, short axis, short length, ODBDGN_3 a) => With(h, s =>
    {
        var v = Param(s, 100000 + no);
        a.datano = no; a.type = axis;
        a.cdatas = Enumerable.Repeat((byte)v, a.cdatas.Length).ToArray();
        a.ldatas = Enumerable.Repeat(v, a.ldatas.Length).ToArray();
        return Ok;
    });

    public static short cnc_diagnoss(ushort h, short no, short axis, short length, ODBDGN_2 a) => With(h, s =>
    {
        a.datano = no; a.type = axis;
        a.rdata = new REALDGN { dgn_val = Param(s, 100000 + no), dec_val = 0 };
        return Ok;
    });

    public static short cnc_rddiaginfo(ushort h, short no, ushort count, ODBDIAGIF a) => With(h, s => { a.info_no = 0; return Ok; });

    /// <summary>Decimal places of each axis's positions (type 0, the CNC's 1/1000 mm) and commands</summary>
    public static short cnc_getfigure(ushort h, short type, out short count, short[] inFigs, short[] outFigs)
    {
        short n = 0;
        var r = With(h, s =>
        {
            n = (short)s.Cnc.Axes.Count;
            for (var i = 0; i < outFigs.Length; i++) { outFigs[i] = 3; if (i < inFigs.Length) inFigs[i] = 3; }
            return Ok;
        });
        count = n;
        return r;
    }

    public static short cnc_modal(ushort h, short type, short block, ODBMDL a) => With(h, s =>
    {
        a.datano = type;
        // -1: every group's modal code; -4: the one-shot codes, of which none is commanded
        if (type == -1) a.g_rdata = (byte[])s.Cnc.ModalG.Clone();
        if (type == -4) a.g_1shot = new byte[4];
        return Ok;
    });

    public static short cnc_rdgcode(ushort h, short type, short block, ref short num, ODBGCD a)
    {
        short n = num;
        var r = With(h, s => { n = 0; return Ok; });
        num = n;
        return r;
    }

    public static short cnc_rdcommand(ushort h, short type, short block, ref short num, ODBCMD a)
    {
        num = 0;
        return With(h, s => Ok);
    }

    public static short cnc_rdspeed(ushort h, short type, ODBSPEED a) => With(h, s =>
    {
        a.actf.data = s.Cnc.Feed; a.actf.unit = 0;
        a.acts.data = s.Cnc.Spindle; a.acts.unit = 2;
        return Ok;
    });

    public static short cnc_acts(ushort h, ODBACT a) => With(h, s => { a.data = s.Cnc.Spindle; return Ok; });
    public static short cnc_acts2(ushort h, short sp, ODBACT2 a) => With(h, s => { a.data = new[] { s.Cnc.Spindle }.Concat(new int[7]).ToArray(); return Ok; });

    public static short cnc_rdspmeter(ushort h, short type, ref short num, ODBSPLOAD a)
    {
        short n = num;
        var r = With(h, s => { n = 1; a[0].spspeed.data = s.Cnc.Spindle; a[0].spload.data = 0; return Ok; });
        num = n;
        return r;
    }

    public static short cnc_rdsvmeter(ushort h, ref short num, ODBSVLOAD a)
    {
        short n = num;
        var r = With(h, s =>
        {
            n = (short)Math.Min(n, s.Cnc.Axes.Count);
            for (var i = 0; i < n; i++) { a[i].data = s.Cnc.Axes[i].Load; a[i].name = (byte)s.Cnc.Axes[i].Name[0]; }
            return Ok;
        });
        num = n;
        return r;
    }

    public static short cnc_loadtorq(ushort h, short sp, short type, short length, ODBLOAD a) => With(h, s => Ok);

    public static short cnc_rdspdlname(ushort h, ref short num, ODBSPDLNAME a)
    {
        short n = num;
        var r = With(h, s => { n = 1; a.datas[0].name = (byte)'S'; return Ok; });
        num = n;
        return r;
    }

    public static short cnc_rdzofs(ushort h, short no, short axis, short length, IODBZOFS a) => With(h, s =>
    {
        a.datano = no; a.type = axis;
        a.data = Enumerable.Range(0, 32).Select(i => Param(s, 200000 + no * 100 + i)).ToArray();
        return Ok;
    });

    public static short cnc_rdexecpt(ushort h, PRGPNT pact, PRGPNT pnext) => With(h, s =>
    {
        pact.prog_no = s.Cnc.PrgNo; pact.blk_no = s.Cnc.SeqNo;
        pnext.prog_no = s.Cnc.PrgNo; pnext.blk_no = s.Cnc.SeqNo + 1;
        return Ok;
    });

    public static short cnc_getdtailerr(ushort h, ODBERR a) => With(h, s => { a.err_no = 0; a.err_dtno = 0; return Ok; });
    public static short cnc_getlockstat(ushort h, ushort kind, out uint data) { data = 0; return With(h, s => Ok); }

    public static short cnc_rdetherinfo(ushort h, out short type, out short device) { type = 0; device = 0; return With(h, s => Ok); }

    public static short cnc_rdopnlsgnl(ushort h, short select, IODBSGNL a) => With(h, s => { a.datano = select; a.blck_del = 0; return Ok; });

    public static short cnc_rdopmsg3(ushort h, short type, ref short num, OPMSG3 a)
    {
        num = 0;
        return With(h, s => { a.Msg3List = new List<OPMSG3_data>(); return Ok; });
    }

    public static short cnc_rdlpwrdat(ushort h, ODBLOPDT a) => NoOpt(h);
    public static short cnc_rdgrpid(ushort h, short toolNo, ODBTLIFE1 a) => NoOpt(h);
    public static short cnc_rdngrp(ushort h, ODBTLIFE2 a) => With(h, s => { a.data = 0; return Ok; });
    public static short cnc_rdtoolrng(ushort h, short start, short end, short length, IODBTR2 a) => NoOpt(h);
    public static short cnc_rdpmacror(ushort h, int start, int end, ushort length, IODBPR a) => NoOpt(h);
    public static short cnc_rdmacror2(ushort h, int start, ref int num, IntPtr data) => NoOpt(h);

    // ---- program data files: CNC_MEM/USER/PATHn/ holds the programs of the path
    public static short cnc_rdpdf_drive(ushort h, ODBPDFDRV a) => With(h, s => { a.max_num = 1; a.drives[0] = "CNC_MEM"; return Ok; });

    public static short cnc_rdpdf_subdirn(ushort h, byte[] path, ODBPDFNFIL a) => With(h, s =>
    {
        a.dir_num = 0;
        a.file_num = (short)s.Cnc.Programs.Count;
        return Ok;
    });

    public static short cnc_rdpdf_alldir(ushort h, ref short num, IDBPDFADIR a, byte[] output)
    {
        num = 0;
        return With(h, s => Ok);
    }
}
