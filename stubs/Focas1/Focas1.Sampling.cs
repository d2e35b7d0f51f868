// Stand-in for FANUC's FOCAS library class Focas1 (see Focas1.cs): the high-speed sampling calls (cnc_sdt*). The
// channels set are kept by the simulated CNC; once started, each read gives the samples asked for of each channel's
// axis as the CNC stands: a feed axis (axis number > 0) its load meter, a spindle (axis number < 0) its speed.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.InteropServices;
using Focas1Sim;

public partial class Focas1
{
    public static short cnc_sdtclrchnl(ushort h) => With(h, s =>
    {
        s.Cnc.SdtChannels.Clear();
        s.Cnc.SdtState = SdtState.Idle;
        return Ok;
    });

    /// <summary>Sets num channels; an axis or spindle the CNC lacks or a channel number out of order is EW_DATA.</summary>
    public static short cnc_sdtsetchnl(ushort h, short num, int mode, IDBSDTCHAN[] chans) => With(h, s =>
    {
        var list = chans.Take(num).ToList();
        for (var i = 0; i < list.Count; i++)
        {
            var axis = list[i].axis;
            // feed axes by number from 1, the one spindle as -1
            if (list[i].chno != i + 1 || axis == 0 || axis < -1 || axis > s.Cnc.Axes.Count) return Err(focas_ret.EW_DATA);
        }
        s.Cnc.SdtChannels.Clear();
        s.Cnc.SdtChannels.AddRange(list);
        s.Cnc.SdtState = SdtState.Idle;
        return Ok;
    });

    public static short cnc_sdtstartsmpl(ushort h, short path, int trigger) => With(h, s =>
    {
        if (s.Cnc.SdtChannels.Count == 0) return Err(focas_ret.EW_DATA);
        if (path < 1 || path > s.Cnc.PathCount) return Err(focas_ret.EW_PATH);
        s.Cnc.SdtState = SdtState.Sampling;
        return Ok;
    });

    public static short cnc_sdtcancelsmpl(ushort h) => With(h, s => { s.Cnc.SdtState = SdtState.Idle; return Ok; });
    public static short cnc_sdtendsmpl(ushort h) => With(h, s => { s.Cnc.SdtState = SdtState.Ended; return Ok; });

    /// <summary>
    /// Up to count samples of each channel into the caller's buffers; status -1 while sampling has not started,
    /// 1 while it goes on, 0 once it has ended (no samples then).
    /// </summary>
    public static short cnc_sdtreadsmpl(ushort h, out short status, int count, ODBSDStruct[] data)
    {
        short st = -1;
        var r = With(h, s =>
        {
            var c = s.Cnc;
            st = (short)(c.SdtState == SdtState.Sampling ? 1 : c.SdtState == SdtState.Ended ? 0 : -1);
            for (var i = 0; i < data.Length; i++)
            {
                var n = st == 1 && i < c.SdtChannels.Count ? Math.Max(count, 0) : 0;
                if (n > 0)
                {
                    var axis = c.SdtChannels[i].axis;
                    var value = (short)(axis > 0 ? c.Axes[axis - 1].Load : c.Spindle);
                    Marshal.Copy(Enumerable.Repeat(value, n).ToArray(), 0, data[i].chadata, n);
                }
                Marshal.WriteInt32(data[i].count, n);
            }
            return Ok;
        });
        status = st;
        return r;
    }
}
