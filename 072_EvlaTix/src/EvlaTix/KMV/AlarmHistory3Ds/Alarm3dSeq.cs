/*
 * Holds the state for viewing alarm history in 3D. It picks a machine and a process from an
 * existing alarm search result, queries the alarm store again for just that machine and process,
 * and turns the returned alarms into angle choices, legend strings and 3D points. ShowAlarm3DForm
 * creates the sequence, calls SetDefault to preselect the machine and process with the most
 * alarms, and opens Alarm3dForm. Search3dTargetAlarms needs McInfo and TargetProcessInfo to be set
 * and fills AlarmsFor3D. The legend, point and angle methods then read AlarmsFor3D, using one of
 * three coordinate systems chosen by McAxisCoordinate.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Media.Media3D;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Km3D;
using EvlaTix.KMLib.CutResults.CutPaths;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.OperationForecasts;
using EvlaTix.KMV.DataSources;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;

namespace EvlaTix.KMV.AlarmHistory3Ds;

public class Alarm3dSeq
{
    public List<MachineInfo> McInfos { get; set; }
    public List<AlarmColumns> SearchAlarms { get; set; } 
    public AlarmSearchCondition Config { get; set; } 
    public MachineInfo McInfo { get; set; }
    /// <summary>
    /// Rebuilt by RefreshProcessList from SearchAlarms for the current McInfo, so it goes stale if
    /// McInfo changes without a refresh.
    /// </summary>
    public List<PipeProcessInfo> ProcessList { get; set; } = new List<PipeProcessInfo>();
    
    
    /// <summary>
    /// Only SetDefault assigns this here, and only when the chosen machine has alarms.
    /// Search3dTargetAlarms, CreateTargetStr and GetParts3D read its members without a null check.
    /// </summary>
    public PipeProcessInfo TargetProcessInfo { get; set; }
    
    public List<Alarm> AlarmsFor3D { get; set; } = new List<Alarm>();
    /// <summary>
    /// Total hit count reported by the search, which can be larger than AlarmsFor3D.Count because
    /// at most AlarmDataLimit rows are fetched.
    /// </summary>
    public int AlarmsFor3DMaxCount { get; set; } = 0;
    public int AlarmDataLimit => 1000;

    
    public static void ShowAlarm3DForm(AlarmSearchCondition config, List<AlarmColumns> clms, List<MachineInfo> mcs)
    {
        // Search3dTargetAlarms overwrites the filter fields of Config, so the caller's condition
        // goes through CloneAndCast instead of being stored directly.
        var alarmSeq = new Alarm3dSeq()
        {
            Config = config.CloneAndCast<AlarmSearchCondition>(),
            SearchAlarms = clms,
            McInfos = mcs
        };
        alarmSeq.SetDefault();
        Program.AddChildForm(new Alarm3dForm(alarmSeq));
    }

    public void RefreshProcessList()
    {
        ProcessList.Clear();
        // With no machine chosen, the list stays empty.
        if (McInfo == null) return;
        // Only alarms of the current machine that have a main program number count. Rows differing
        // only in other columns then collapse through the Distinct comparer below.
        var tmp = SearchAlarms
            .Where(x=>x.McId == McInfo.McId && (x.MainPrgNo.IsNullOrEmpty().Not()))
            .Select(x => new PipeProcessInfo()
            {
                PrgName = x.MainPrgNo,
                PartsNum = x.PartsNum,
                ProcessName = x.ProcessName
            });
        
        //重複殺して登録
        ProcessList.AddRange(tmp.Distinct((x,y)=>x.EqualsProcessInfoForModel(y)).OrderBy(x=>x.GetIProcessComparisonStr()));

    }

    public List<MachineInfo> GetSelectMcs()
    {
        
        // Keeps the order of McInfos and drops machines with no alarm in the search result.
        var alarmMcIds = SearchAlarms.Select(x => x.McId).Distinct().ToList();
        return McInfos.Where(x => alarmMcIds.Contains(x.McId)).ToList();
    }
    public KmNavigationPage CreateFirstPage()
    {
        return new Alarm3dMcSelect(){Seq = this};
    }

    public void SetDefault()
    {
        // Picks the McId with the most alarms; for example, M1, M2, M2 gives M2. OrderByDescending
        // is stable, so a tie goes to the group seen first. If SearchAlarms is empty the key is
        // null and McInfo ends up null.
        var mcId = SearchAlarms.GroupBy(x => x.McId)
            .OrderByDescending(x => x.Count())
            .Select(x => x.Key)
            .FirstOrDefault();
        
        this.McInfo = McInfos.FirstOrDefault(x => x.McId == mcId);
        if (this.McInfo != null)
        {
            RefreshProcessList();
            // Groups on the anonymous type of the three fields, which compares by value, and takes
            // the most frequent combination. Unlike RefreshProcessList, this does not exclude an
            // empty MainPrgNo, so the default target can have an empty PrgName.
            var pg = SearchAlarms
                .Where(x =>x.McId == this.McInfo.McId)
                .GroupBy(x => new { x.MainPrgNo , x.PartsNum , x.ProcessName })
                .OrderByDescending(x => x.Count())
                .Select(x => x.Key)
                .FirstOrDefault();
            if (pg != null)
            {
                TargetProcessInfo = new PipeProcessInfo() {PartsNum = pg.PartsNum , PrgName = pg.MainPrgNo , ProcessName = pg.ProcessName};
            }
        }
    }

    public void Search3dTargetAlarms()
    {
        AlarmsFor3D.Clear();
        // Narrows the search to exactly one machine, one process name and one parts number. A null
        // process or parts value becomes "", so each filter list still holds one entry.
        Config.McIdFilterEnabled = true;
        Config.SelectedMcIdList = new List<string>() { this.McInfo.McId };
        
        Config.ProcessNameFilterEnabled = true;
        Config.SelectedProcessNameList = new List<string>() { TargetProcessInfo.ProcessName ?? "" };
        
        Config.WorkPartsNoFilterEnabled = true;
        Config.SelectedWorkPartsNoList = new List<string>() { TargetProcessInfo.PartsNum ?? "" };
        
        // Results come newest first by AlarmStartDate, so when more than AlarmDataLimit rows
        // match, the most recent ones are fetched.
        Config.Acending = false;
        Config.SortColumn = nameof(AlarmColumns.AlarmStartDate);
        
        var searchResult = Program.Service.SearchDwhAlarm(Config, AlarmDataLimit, 0);
        // A non-empty message is passed to Program.ThrowException before any result is added to
        // AlarmsFor3D.
        if (searchResult.Message.IsNullOrEmpty().Not())
        {
            Program.ThrowException(searchResult.Message);
        }
        AlarmsFor3D.AddRange(searchResult.ResultList);
        AlarmsFor3DMaxCount = searchResult.Count;
    }

    public string CreateTargetStr(Alarm3DPageType type)
    {
        // The machine-selection page shows no target text. Other pages get the machine block and
        // the process block, separated by "*****" lines. Parts, process and program lines appear
        // only when their value is non-empty.
        if (type == Alarm3DPageType.MachineSelect) return "";
        var strs = new List<string>();
        strs.Add("*****");
        strs.Add(ResStr(1));
        strs.Add(this.McInfo.ToDisplayString("\n"));
        strs.Add("*****");
        strs.Add(ResStr(2));
        var pi = TargetProcessInfo;
        if (pi.PartsNum.IsNullOrEmpty().Not())
        {
            strs.Add(ResStr(3).FormatStr(pi.PartsNum));
        }
        
        if (pi.ProcessName.IsNullOrEmpty().Not())
        {
            strs.Add(ResStr(4).FormatStr(pi.ProcessName));
        }
        
        if (pi.PrgName.IsNullOrEmpty().Not())
        {
            strs.Add(ResStr(5).FormatStr(pi.PrgName));
        }
        
        strs.Add("*****");
        
        

        return strs.JoinStr("\n");
        
        
        
        // Entries 1 to 5 of the string resource stored under this class name supply the captions
        // and format strings.
        static string ResStr(int no) => Program.ResStr.Get(nameof(Alarm3dSeq), no);
    }


    public List<AngleAxisValue> CreateAngleAxisValues(McAxisCoordinate coordType)
    {
        var res = new List<AngleAxisValue>();
        // AllViewValue always stays in the list, even when AlarmsFor3D is empty. Each alarm then
        // adds its rounded angles, and Distinct removes repeats using AngleAxisValue's own
        // equality.
        res.Add(AngleAxisValue.AllViewValue);
        foreach (var alarm in AlarmsFor3D)
        {
            res.Add(ToAxisValue(alarm));
        }
        
        res = res.Distinct().OrderBy(x => x.A).ThenBy(x => x.B).ThenBy(x => x.C).ToList();

        return res;


        AngleAxisValue ToAxisValue(Alarm alarm)
        {
            var (a,b,c) = GetAbcFromAlarm(alarm, coordType);
            return new AngleAxisValue(a,b,c);
        }


    }

    int ToAngleStructValue(double value)
    {
        // Rounds to a whole number, so 89.6 and 90.2 both become 90 and fall under the same angle
        // choice.
        return value.Round(0).ToInt();
    }

    (int a, int b, int c) GetAbcFromAlarm(Alarm alarm, McAxisCoordinate target)
    {
        int a, b, c;
        switch (target)
        {
            case McAxisCoordinate.AbsoluteCoordinate:
                
                a = ToAngleStructValue( alarm.AbsoluteA);
                b = ToAngleStructValue(alarm.AbsoluteB);
                c = ToAngleStructValue(alarm.AbsoluteC);
                break;
            
            case McAxisCoordinate.MachineCoordinate:
                a = ToAngleStructValue( alarm.MachineA);
                b = ToAngleStructValue(alarm.MachineB);
                c = ToAngleStructValue(alarm.MachineC);
                break;
            
            case McAxisCoordinate.ToolOffsetMachineCoordinate:
                
                a = ToAngleStructValue( alarm.TOffsetMachineA);
                b = ToAngleStructValue(alarm.TOffsetMachineB);
                c = ToAngleStructValue(alarm.TOffsetMachineC);
                break;

            // An unknown coordinate type yields (0, 0, 0) here, whereas GetPtList throws for the
            // same case.
            default: a = b = c = 0;
                break;
        }

        return (a, b, c);
    }

    public List<string> CreateLegends(Alarm3DViewConfig config)
    {
        var alarms = AlarmsFor3D;
        // A specific angle selection keeps only alarms whose rounded angles in the chosen
        // coordinate system equal it. Legends are "AlarmNo:AlarmContent" strings ordered from most
        // to least frequent.
        if (config.AngleAxisValue.Equals(AngleAxisValue.AllViewValue).Not())
        {
            alarms = AlarmsFor3D.Where(x =>
            {
                var (a, b, c) = GetAbcFromAlarm(x, config.TargetCoordinate);
                return config.AngleAxisValue.EqualsAbc(a,b,c);

            }).ToList();
        }
        return alarms.GroupBy(x => GetAlarmStr(x))
            .OrderByDescending(x => x.Count())
            .Select(x => x.Key)
            .ToList();
    }

    /// <summary>
    /// Uses the same angle filter as CreateLegends, so the points and the legends describe the same
    /// alarms.
    /// </summary>
    public KeyValueList<string, Point3DF> CreateViewPt3d(Alarm3DViewConfig config)
    {
        var alarms = AlarmsFor3D;
        if (config.AngleAxisValue.Equals(AngleAxisValue.AllViewValue).Not())
        {
            alarms = AlarmsFor3D.Where(x =>
            {
                var (a, b, c) = GetAbcFromAlarm(x, config.TargetCoordinate);
                return config.AngleAxisValue.EqualsAbc(a,b,c);

            }).ToList();
        }
        return GetPtList(alarms, config.TargetCoordinate);
    }

    string GetAlarmStr(Alarm alarm)
    {
        return alarm.AlarmNo + ":" + alarm.AlarmContent;
    }

    public KeyValueList<string, Point3DF> GetPtList(List<Alarm> alarms , McAxisCoordinate target)
    {

        Point3DF ToPt(Alarm alarm)
        {
            float x, y, z;
            switch (target)
            {
                case McAxisCoordinate.AbsoluteCoordinate:
                    x = alarm.AbsoluteX.ToFloat();
                    y = alarm.AbsoluteY.ToFloat();
                    z = alarm.AbsoluteZ.ToFloat();
                    break;
                case McAxisCoordinate.MachineCoordinate:
                    x = alarm.MachineX.ToFloat();
                    y = alarm.MachineY.ToFloat();
                    z = alarm.MachineZ.ToFloat();
                    break;
                case McAxisCoordinate.ToolOffsetMachineCoordinate:
                    x = alarm.TOffsetMachineX.ToFloat();
                    y = alarm.TOffsetMachineY.ToFloat();
                    z = alarm.TOffsetMachineZ.ToFloat();
                    break;
                default:
                    throw new ArgumentOutOfRangeException();
            }

            return new Point3DF(x, y, z);
        }

        var points = new KeyValueList<string, Point3DF>();
        foreach (var alarm in alarms)
        {
            var pt = ToPt(alarm);
            // Skips an alarm only when an entry with the same alarm string (ignoring case) sits at
            // distance 0, that is, at the identical point. The same alarm at two different points
            // gives two entries with the same key.
            if (points.Any(x => x.Key.EqualsIgnoreCase(GetAlarmStr(alarm))
                                     && Math.Abs(x.Value.GetDistance(pt)) <= 0d)) continue;
            points.Add(GetAlarmStr(alarm), pt);
        }

        return points;
    }


    public Parts3DEntitySource GetParts3D()
    {
        // DataAttributeStr holds comma-separated numbers. These are merged across all alarms
        // without duplicates, so "3,5" and "5,7" give 3, 5 and 7. They are passed with the target
        // parts number to build the workpiece model.
        var nos = AlarmsFor3D.SelectMany(x => x.DataAttributeStr.Split(',').Select(y => y.ToInt())).Distinct().ToList();
        
        return CutPathWork3D.GetPathWork3dModel(TargetProcessInfo.PartsNum, nos);
    }

    /// <summary>
    /// Returns the largest span over X, Y and Z, but at least 1000. Spans of 200, 50 and 10 give
    /// 1000, while a 1500 span gives 1500. An empty list returns 0 instead.
    /// </summary>
    public float WidthMost(KeyValueList<string, Point3DF> setList)
    {
        if (setList.Count == 0) return 0f;
        
        
        var xmax = setList.Max(x => x.Value.X);
        var xmin = setList.Min(x => x.Value.X);
        
        var ymax = setList.Max(x => x.Value.Y);
        var ymin = setList.Min(x => x.Value.Y);
        
        var zmax = setList.Max(x => x.Value.Z);
        var zmin = setList.Min(x => x.Value.Z);

        var xLength = Math.Abs(xmax - xmin);
        var yLength = Math.Abs(ymax - ymin);
        var zLength = Math.Abs(zmax - zmin);

        var max = Math.Max(new List<float>(){xLength, yLength, zLength}.Max() , 1000);

        return max;
    }
    

    /// <summary>
    /// Uses only each axis's minimum and maximum, so the number of points clustered on one side
    /// does not shift the result. An empty list gives the origin.
    /// </summary>
    public (float x , float y , float z) CalcCenter(KeyValueList<string, Point3DF> setList)
    {
        if (setList.Count == 0) return (0f, 0f, 0f);
        
        
        var xmax = setList.Max(x => x.Value.X);
        var xmin = setList.Min(x => x.Value.X);
        
        var ymax = setList.Max(x => x.Value.Y);
        var ymin = setList.Min(x => x.Value.Y);
        
        var zmax = setList.Max(x => x.Value.Z);
        var zmin = setList.Min(x => x.Value.Z);

        return (
            Range.New(xmin , xmax).Center,
            Range.New(ymin , ymax).Center,
            Range.New(zmin , zmax).Center);
    }

}
