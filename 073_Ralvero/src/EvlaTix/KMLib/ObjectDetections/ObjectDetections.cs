using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using Ralvero.Common.Data;

namespace EvlaTix.KMLib.ObjectDetections
{
    /// <summary>A count of the object detection: how many of an object (ObjectNo) stood in an area (AreaNo) when it was counted (Date)</summary>
    public class ObjectDetectionItem
    {
        public int AreaNo { get; set; }
        public int ObjectNo { get; set; }
        public int Count { get; set; }
        public DateTime Date { get; set; }
    }

    /// <summary>The detection over a span of time: the counts of each area and object, and the picture's brightness</summary>
    public class ObjectDetectionStatus : IDateTimeRange
    {
        public DateTime BeginDate { get; set; }
        public DateTime EndDate { get; set; }
        public double Brightness { get; set; }
        public List<ObjectDetectionItem> Items { get; set; } = new List<ObjectDetectionItem>();

        /// <summary>The count of the object in the area; null when the span has none</summary>
        public ObjectDetectionItem this[int areaNo, int objectNo] => Items.FirstOrDefault(x => x.AreaNo == areaNo && x.ObjectNo == objectNo);

        /// <summary>The picture was too dark or too bright for the detection's limits</summary>
        public bool IsBrightnessError(DetectionConfig detection) =>
            Brightness < detection.MinBrightness || Brightness > detection.MaxBrightness;

        /// <summary>An obstruction (an object of ObstructionObjectNos) stood in the area and hid it</summary>
        public bool IsObstructionError(DetectionConfig detection, int areaNo) =>
            Items.Any(x => x.AreaNo == areaNo && x.Count > 0 && detection.ObstructionObjectNos.Contains(x.ObjectNo));
    }

    /// <summary>A day's detection spans, in time order</summary>
    public class ObjectDetectionStatusList : List<ObjectDetectionStatus>
    {
        /// <summary>
        /// The spans of one area's object, each holding only that count: a span too dark or too bright to count
        /// is left out, and a span that goes on from the one before with the same count joins it.
        /// </summary>
        public ObjectDetectionStatusList GetSimple(int areaNo, int objectNo, DetectionConfig detection)
        {
            var list = new ObjectDetectionStatusList();
            foreach (var st in this.Where(x => x.IsBrightnessError(detection).Not()))
            {
                var item = st[areaNo, objectNo];
                if (item == null) continue;
                var last = list.LastOrDefault();
                if (last != null && last.EndDate == st.BeginDate && last.Items[0].Count == item.Count)
                {
                    last.EndDate = st.EndDate;
                    continue;
                }
                list.Add(new ObjectDetectionStatus { BeginDate = st.BeginDate, EndDate = st.EndDate, Brightness = st.Brightness, Items = { item } });
            }
            return list;
        }
    }

    /// <summary>What the detection counts: the objects' names (No 0 stands for all objects together), which of them are no longer detected and which hide an area</summary>
    public class DetectionConfig
    {
        public Dictionary<int, string> ObjectNames { get; set; } = new Dictionary<int, string>();
        public List<int> UndetectedObjectNos { get; set; } = new List<int>();
        public List<int> ObstructionObjectNos { get; set; } = new List<int>();
        /// <summary>The brightness of a picture that can be counted</summary>
        public double MinBrightness { get; set; }
        public double MaxBrightness { get; set; } = double.MaxValue;

        public Dictionary<int, string> GetAllObjectNames() => ObjectNames;

        public Dictionary<int, string> GetObjectNames(bool showUndetected, bool showCountOf0) =>
            ObjectNames.Where(x => (showUndetected || UndetectedObjectNos.Contains(x.Key).Not()) && (showCountOf0 || x.Key != 0))
                .ToDictionary(x => x.Key, x => x.Value);
    }

    /// <summary>The detection's settings: the areas' names (No 0 stands for the whole picture) and what is counted</summary>
    public class ObjectDetectionConfig
    {
        public Dictionary<int, string> AreaNames { get; set; } = new Dictionary<int, string>();
        public DetectionConfig Detection { get; set; } = new DetectionConfig();

        public Dictionary<int, string> GetAreaNames(bool showCountOf0) =>
            AreaNames.Where(x => showCountOf0 || x.Key != 0).ToDictionary(x => x.Key, x => x.Value);
    }

    /// <summary>
    /// A machine's day of object detection (RemoteFiles.ObjectDetection, an SQLite file): table Counts holds a row
    /// per span and count (BeginDate, EndDate, Brightness, AreaNo, ObjectNo, Count, Date), table Configs the
    /// settings as they were set at Date (Kind Area: No, Name; Object: No, Name, Value1 1 when no longer detected,
    /// Value2 1 for an obstruction; Brightness: Value1 to Value2).
    /// </summary>
    public class ObjectDetectionFile : IDisposable
    {
        SimpleSQLite db;

        SimpleSQLite Open(FileInfo file)
        {
            if (db?.FilePath != file.FullName)
            {
                db?.Dispose();
                db = new SimpleSQLite(file.FullName);
            }
            return db;
        }

        /// <summary>The day's spans in time order</summary>
        public ObjectDetectionStatusList ReadAllStatus(FileInfo file, DateTime date)
        {
            var list = new ObjectDetectionStatusList();
            using (var cmd = Open(file).CreateCommand("SELECT BeginDate, EndDate, Brightness, AreaNo, ObjectNo, Count, Date FROM Counts WHERE BeginDate >= ? AND BeginDate < ? ORDER BY BeginDate"))
            {
                cmd.Parameters.AddWithValue("a", date.Date.ToString("yyyy-MM-dd"));
                cmd.Parameters.AddWithValue("b", date.Date.AddDays(1).ToString("yyyy-MM-dd"));
                using (var reader = cmd.ExecuteReader())
                {
                    while (reader.Read())
                    {
                        var begin = DateTime.Parse(reader.GetString(0));
                        var st = list.LastOrDefault();
                        if (st?.BeginDate != begin)
                        {
                            st = new ObjectDetectionStatus { BeginDate = begin, EndDate = DateTime.Parse(reader.GetString(1)), Brightness = reader.GetDouble(2) };
                            list.Add(st);
                        }
                        st.Items.Add(new ObjectDetectionItem { AreaNo = reader.GetInt32(3), ObjectNo = reader.GetInt32(4), Count = reader.GetInt32(5), Date = DateTime.Parse(reader.GetString(6)) });
                    }
                }
            }
            return list;
        }

        /// <summary>The settings as they stood at the end of the day (the last ones set before it ended)</summary>
        public ObjectDetectionConfig ReadLastConfig(FileInfo file, DateTime date)
        {
            var config = new ObjectDetectionConfig();
            var detection = config.Detection;
            using (var cmd = Open(file).CreateCommand("SELECT Kind, No, Name, Value1, Value2 FROM Configs WHERE Date = (SELECT MAX(Date) FROM Configs WHERE Date < ?)"))
            {
                cmd.Parameters.AddWithValue("a", date.Date.AddDays(1).ToString("yyyy-MM-dd"));
                using (var reader = cmd.ExecuteReader())
                {
                    while (reader.Read())
                    {
                        var (no, name, value1, value2) = (reader.GetInt32(1), reader.GetString(2), reader.GetDouble(3), reader.GetDouble(4));
                        switch (reader.GetString(0))
                        {
                            case "Area":
                                config.AreaNames[no] = name;
                                break;
                            case "Object":
                                detection.ObjectNames[no] = name;
                                if (value1 == 1) detection.UndetectedObjectNos.Add(no);
                                if (value2 == 1) detection.ObstructionObjectNos.Add(no);
                                break;
                            case "Brightness":
                                (detection.MinBrightness, detection.MaxBrightness) = (value1, value2);
                                break;
                        }
                    }
                }
            }
            return config;
        }

        public void Dispose() => db?.Dispose();
    }
}
