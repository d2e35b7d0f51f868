// Stand-in for a FANUC CNC reached through FOCAS: the state a CNC holds (axes, alarms, programs, macro
// variables, PMC, operation history), which the Focas1 stand-in answers from. One CNC a port on 127.0.0.1.
using System;
using System.Collections.Generic;
using System.Linq;

namespace Focas1Sim
{
    public class FocasAxis
    {
        public string Name;
        /// <summary>Positions in the CNC's least input increment (1/1000 mm).</summary>
        public int Absolute, Machine, Relative, Distance;
        public int Load;
        public FocasAxis(string name) { Name = name; }
    }

    public class FocasAlarm
    {
        public int No;
        public short Type, Axis;
        public string Msg;
    }

    /// <summary>A record of the operation history: 0 a key pressed on the MDI panel, 2 an alarm, 3 the date and time</summary>
    public class FocasOpRecord
    {
        public short Type;
        public DateTime Time;
        public byte Key;
        public FocasAlarm Alarm;
    }

    public enum SdtState { Idle, Sampling, Ended }

    public class FocasCnc
    {
        /// <summary>The CNCs by port; a connection to 127.0.0.1 on another port finds none.</summary>
        public static Dictionary<int, FocasCnc> ByPort { get; } = new Dictionary<int, FocasCnc>();

        public string CncType = "31", MtType = "T16I", Series = "D4F1", Version = "30.0";
        public short MaxAxis = 8, PathCount = 1;
        public List<FocasAxis> Axes { get; } = new List<FocasAxis> { new FocasAxis("X"), new FocasAxis("Y"), new FocasAxis("Z") };
        public List<FocasAlarm> Alarms { get; } = new List<FocasAlarm>();
        /// <summary>Programs by number, their text as the CNC sends it ("%\nO1000\n...\n%").</summary>
        public SortedDictionary<int, string> Programs { get; } = new SortedDictionary<int, string>();
        public Dictionary<int, double> Macros { get; } = new Dictionary<int, double>();
        /// <summary>PMC bytes by area type (0 G, 1 F, 2 Y, 3 X, 4 A, 5 R, 9 D ...) and address.</summary>
        public Dictionary<(short type, int adr), byte> Pmc { get; } = new Dictionary<(short, int), byte>();
        public int MainPrgNo, PrgNo, SeqNo, Run, Feed, Spindle;
        public DateTime Clock = DateTime.Now;
        public Dictionary<int, int> Params { get; } = new Dictionary<int, int>();
        /// <summary>The modal G code of each group, as the number of the group's code (0: its first, G00, G17, G90 ... G54)</summary>
        public byte[] ModalG { get; } = new byte[32];

        /// <summary>The high-speed sampling channels set, and whether sampling runs</summary>
        public List<Focas1.IDBSDTCHAN> SdtChannels { get; } = new List<Focas1.IDBSDTCHAN>();
        public SdtState SdtState;

        /// <summary>The operation history, oldest first; cnc_stopophis pauses its recording, cnc_startophis resumes it</summary>
        public List<FocasOpRecord> OpHistory { get; } = new List<FocasOpRecord>();
        public bool OpHistoryStopped;

        /// <summary>Records an operation as it is keyed in on the MDI panel: the date and time, then each key</summary>
        public void RecordOperation(string keys) =>
            Record(keys.Select(k => new FocasOpRecord { Type = 0, Key = (byte)k }));

        /// <summary>Raises an alarm, which the operation history records</summary>
        public void RaiseAlarm(FocasAlarm alarm)
        {
            Alarms.Add(alarm);
            Record(new[] { new FocasOpRecord { Type = 2, Alarm = alarm } });
        }

        private void Record(IEnumerable<FocasOpRecord> recs)
        {
            if (OpHistoryStopped) return;
            var now = DateTime.Now;
            OpHistory.Add(new FocasOpRecord { Type = 3, Time = now });
            foreach (var r in recs) { r.Time = now; OpHistory.Add(r); }
        }

        public byte GetPmc(short type, int adr) => Pmc.TryGetValue((type, adr), out var b) ? b : (byte)0;
        public double GetMacro(int no) => Macros.TryGetValue(no, out var v) ? v : double.NaN;
    }
}
