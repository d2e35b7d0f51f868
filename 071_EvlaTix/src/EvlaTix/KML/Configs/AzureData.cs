/*
 * Persists grouped alarm records, one last aggregation date per aggregate type and two standalone
 * dates to and from INI data through a single IniFlow built at construction. The constructor
 * creates the collections, registers every key with the flow in CreateFlow, then calls Clear.
 * ReadInner and WriteInner just hand the INI object to that flow. Alarm data sits in an AlmData
 * child holding PathCount and one AlmPathData_i child per list. Each of those holds AlmCount and
 * per-alarm subkeys AlmData_j, whose fields AddAlarmFlow registers.
 */
namespace EvlaTix.KML.Configs
{
    using Ralvero.Common;
    using Ralvero.Common.Data;
    using EvlaTix.KML.AzureSub;
    using EvlaTix.KMLib;
    using GalleVio.AzureDb;
    using System;
    using System.Collections.Generic;
    using System.Linq;

    public class AzureData : ConfigBase
    {
        /// <summary>
        /// The outer list has one entry per AlmPathData_i child and each inner list holds that
        /// child's alarms; a read clears it and rebuilds it in stored order.
        /// </summary>
        public List<List<EvlaTix.KML.BigData.AlmData>> AlmDatas { get; set; }

        /// <summary>
        /// Built once by CreateFlow and used by ReadInner and WriteInner, so it has to exist before
        /// either of them runs.
        /// </summary>
        private IniFlow<AzureData> Flow { get; set; }

        /// <summary>
        /// Holds one date per type returned by AggregateTypeMixin.GetAllWithoutNone, each stored
        /// under the key AggDates_ followed by that type's Key().
        /// </summary>
        public Dictionary<AggregateType, DateTime> AggDates { get; set; }

        /// <summary>
        /// AzureDBへのデータ送信を行った最終の集計日付
        /// </summary>
        public DateTime Min15AggDate { get; set; }

        /// <summary>
        /// AzureDBへのデータ送信を行った最終の集計日付
        /// </summary>
        public DateTime PotentialAggDate { get; set; }

        public AzureData()
        {
            AlmDatas = new List<List<EvlaTix.KML.BigData.AlmData>>();
            AggDates = new Dictionary<AggregateType, DateTime>();
            // The key set is fixed here, before CreateFlow; the flow's AggDates step registers
            // only keys present in the dictionary, so a type missing from this set is neither read
            // nor written.
            AggDates.Initialize(AggregateTypeMixin.GetAllWithoutNone(), x => default(DateTime));
            // CreateFlow runs after both collections exist and before Clear, so Flow is already
            // set if Clear reaches ReadInner or WriteInner.
            this.CreateFlow();
            this.Clear();
        }

        private void CreateFlow()
        {
            this.Flow = new IniFlow<AzureData>(this);
            this.Flow.AddSection("AzureData");
            this.Flow.AddAction(() =>
            {
                this.Flow.Ini.DoChild("AlmData", () =>
                {
                    // Set by the read callback from PathCount (0 when missing) or by the write
                    // callback from AlmDatas.Count; the loop below takes its bound from this
                    // value, so it stays 0 and no path child is visited unless one of those
                    // callbacks has already run.
                    int pathCount = 0;
                    this.Flow.AddRead(() =>
                    {
                        pathCount = this.Flow.Ini.GetValue("PathCount", 0);
                        // Clearing here makes a read replace the lists already in memory instead
                        // of appending to them.
                        this.AlmDatas.Clear();
                    });
                    this.Flow.AddWrite(() =>
                    {
                        // Writing keeps the stored PathCount equal to the number of lists, so a
                        // later read visits exactly the children that were written.
                        pathCount = this.AlmDatas.Count;
                        this.Flow.Ini.SetValue("PathCount", this.AlmDatas.Count);
                    });
                    for (var i = 0; i < pathCount; i++)
                    {
                        this.Flow.Ini.DoChild($"AlmPathData_{i}", () =>
                        {
                            // almCount bounds the inner loop the same way pathCount bounds the
                            // outer one; on read datas is a fresh list, and on write it is the
                            // existing list taken from AlmDatas.
                            int almCount = 0;
                            List<EvlaTix.KML.BigData.AlmData> datas = null;
                            this.Flow.AddRead(() =>
                            {
                                almCount = this.Flow.Ini.GetValue("AlmCount", 0);
                                datas = new List<EvlaTix.KML.BigData.AlmData>();
                            });
                            this.Flow.AddWrite(() =>
                            {
                                datas = this.AlmDatas[i];
                                almCount = datas.Count;
                                this.Flow.Ini.SetValue("AlmCount", datas.Count);
                            });
                            for (var j = 0; j < almCount; j++)
                            {
                                // Each alarm's fields go under subkey AlmData_j inside the current
                                // path child, e.g. the third alarm of the second list lands in
                                // AlmPathData_1 under AlmData_2.
                                this.Flow.Ini.SubKey = $"AlmData_{j}";
                                var alm = new EvlaTix.KML.BigData.AlmData();
                                this.Flow.AddWrite(() =>
                                {
                                    alm = datas[j];
                                });
                                this.AddAlarmFlow(alm);
                                // Appending is registered after AddAlarmFlow has registered the
                                // alarm's fields, and the list joins AlmDatas only after its last
                                // alarm, so each object is added once its field steps are in
                                // place.
                                this.Flow.AddRead(() => datas.Add(alm));
                            }
                            this.Flow.AddRead(() => this.AlmDatas.Add(datas));
                        });
                    }
                });
            });
            this.Flow.AddAction(() =>
            {
                // A copy of the keys is iterated so the loop is not disturbed if a registered step
                // stores a value back into AggDates.
                foreach (var key in this.AggDates.Keys.ToList())
                {
                    this.Flow.Add(x => this.AggDates[key], "AggDates_" + key.Key());
                }
            });
            // DateTime.Now.Date is evaluated when CreateFlow runs, so this fallback is midnight of
            // the day the object was constructed, not of the day the data is read.
            this.Flow.Add(x => x.Min15AggDate, DateTime.Now.Date, true);
            // Unlike Min15AggDate, PotentialAggDate falls back to default(DateTime).
            this.Flow.Add(x => x.PotentialAggDate, default(DateTime), true);
        }

        /// <summary>
        /// Registers every AlmData field against the given instance, so a read fills that object
        /// and a write takes values from it. Fields from AlmMsg to WelderOperatingMode carry
        /// explicit key names and defaults; the later ones pass only a default or just the member.
        /// </summary>
        private void AddAlarmFlow(EvlaTix.KML.BigData.AlmData alm)
        {
            this.Flow.Add(_ => alm.AlmMsg, "AlmMsg", "");
            this.Flow.Add(_ => alm.AlmNo, "AlmNo", 0);
            this.Flow.Add(_ => alm.StartDt, "StartDt");
            this.Flow.Add(_ => alm.EndDt, "EndDt");
            this.Flow.Add(_ => alm.CurrentFeedOverrideRate, "CurrentFeedOverrideRate", 0d);
            this.Flow.Add(_ => alm.CurrentMainAxisOverride, "CurrentMainAxisOverride", 0d);
            this.Flow.Add(_ => alm.CurrentModelNo1, "CurrentModelNo1", "");
            this.Flow.Add(_ => alm.CurrentModelNo2, "CurrentModelNo2", "");
            this.Flow.Add(_ => alm.CurrentModelNo3, "CurrentModelNo3", "");
            this.Flow.Add(_ => alm.CurrentSeqNo, "CurrentSeqNo", "");
            this.Flow.Add(_ => alm.CurrentToolDiameter, "CurrentToolDiameter", 0d);
            this.Flow.Add(_ => alm.CurrentToolLength, "CurrentToolLength", 0d);
            this.Flow.Add(_ => alm.CurrentToolName, "CurrentToolName", "");
            this.Flow.Add(_ => alm.CurrentToolNameDetails, "CurrentToolNameDetails", "");
            // CurrentToolNo, like PrgRow, falls back to -1 rather than 0 when absent.
            this.Flow.Add(_ => alm.CurrentToolNo, "CurrentToolNo", -1);
            this.Flow.Add(_ => alm.MainPrgNo, "MainPrgNo", "");
            this.Flow.Add(_ => alm.Material, "Material", "");
            this.Flow.Add(_ => alm.NowPrgNo, "NowPrgNo", "");
            this.Flow.Add(_ => alm.NowPrgUpdateDate, "NowPrgUpdateDate", default(DateTime));
            this.Flow.Add(_ => alm.PartsName, "PartsName", "");
            this.Flow.Add(_ => alm.PartsNum, "PartsNum", "");
            this.Flow.Add(_ => alm.PrgRow, "PrgRow", -1);
            this.Flow.Add(_ => alm.ProcessName, "ProcessName", "");
            this.Flow.Add(_ => alm.RunState, "RunState", 0);
            this.Flow.Add(_ => alm.WorkerName, "WorkerName", "");
            this.Flow.Add(_ => alm.WorkId, "WorkId", "");
            this.Flow.Add(_ => alm.WelderOperatingMode, "WelderOperatingMode", default(WelderOperatingMode?));
            this.Flow.Add(_ => alm.ArcTime, 0d);
            this.Flow.Add(_ => alm.CallerJobNo, 0);
            this.Flow.Add(_ => alm.CallerStepNo, 0);
            this.Flow.Add(_ => alm.AbsoluteX, 0d);
            this.Flow.Add(_ => alm.AbsoluteY, 0d);
            this.Flow.Add(_ => alm.AbsoluteZ, 0d);
            this.Flow.Add(_ => alm.MachineX, 0d);
            this.Flow.Add(_ => alm.MachineY, 0d);
            this.Flow.Add(_ => alm.MachineZ, 0d);
            this.Flow.Add(_ => alm.TOffsetMachineX, 0d);
            this.Flow.Add(_ => alm.TOffsetMachineY, 0d);
            this.Flow.Add(_ => alm.TOffsetMachineZ, 0d);
            this.Flow.Add(_ => alm.AbsoluteW, 0d);
            this.Flow.Add(_ => alm.AbsoluteU, 0d);
            this.Flow.Add(_ => alm.AbsoluteV, 0d);
            this.Flow.Add(_ => alm.AbsoluteA, 0d);
            this.Flow.Add(_ => alm.AbsoluteB, 0d);
            this.Flow.Add(_ => alm.AbsoluteC, 0d);
            this.Flow.Add(_ => alm.MachineA, 0d);
            this.Flow.Add(_ => alm.MachineB, 0d);
            this.Flow.Add(_ => alm.MachineC, 0d);
            this.Flow.Add(_ => alm.TOffsetMachineA, 0d);
            this.Flow.Add(_ => alm.TOffsetMachineB, 0d);
            this.Flow.Add(_ => alm.TOffsetMachineC, 0d);
            // From LogNo on, the entries pass neither a key name nor a default.
            this.Flow.Add(_ => alm.LogNo);
            this.Flow.Add(_ => alm.RobotSp);
            this.Flow.Add(_ => alm.RobotX);
            this.Flow.Add(_ => alm.RobotY);
            this.Flow.Add(_ => alm.RobotZ);
            this.Flow.Add(_ => alm.EulerA);
            this.Flow.Add(_ => alm.EulerB);
            this.Flow.Add(_ => alm.EulerC);
            this.Flow.Add(_ => alm.SlideR);
            this.Flow.Add(_ => alm.SlideS);
            this.Flow.Add(_ => alm.SlideT);
            this.Flow.Add(_ => alm.PosU);
            this.Flow.Add(_ => alm.PosV);
            this.Flow.Add(_ => alm.PosW);
            this.Flow.Add(_ => alm.PosJ);
            this.Flow.Add(_ => alm.PosK);
            this.Flow.Add(_ => alm.PosL);
        }

        protected override bool ReadInner(IniBase ini)
        {
            // The flow's result is returned unchanged.
            return this.Flow.Read(ini);
        }

        public override void Validate()
        {
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            return this.Flow.Write(ini, all);
        }

        protected override string DefaultFilePath
        {
            // Null here, while the other configs return an empty string.
            get { return null; }
        }
    }
}
