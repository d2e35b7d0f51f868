/*
 * Reads a Shift_JIS robot motion file whose JSON top level is an array of records, and turns each
 * record into LanmevelJSONData entries with a sequence number, a step number and axis angles. The
 * classes nested in LanmevelJSONFile mirror the JSON shape for Newtonsoft deserialization.
 * getTeachPoint yields one entry per record, while getAllPoint first emits the interpolated points
 * packed in each record's data array and then that record's own point. Both methods clear and
 * refill one list field and return that same list object, so a list returned earlier changes on
 * the next call.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.IO;
using System.Text.RegularExpressions;
using Newtonsoft.Json;


namespace RenreLor
{
#region クラス宣言
    /*
        LanmevelJSONファイルから取得したデータを
        インスタンス化するクラス
    */
    public class LanmevelJSONData
    {
        /// <summary>
        /// Index of the entry in the returned list, counted from 0 across all records of the file.
        /// </summary>
        public int renban //! 連番
        {
            get;
            set;
        } 

        /// <summary>
        /// Digits after the first "TP" in the record description, -1 when there is none, and -9999
        /// for interpolated points.
        /// </summary>
        public int stepNo //! Step番号
        {
            get;
            set;
        }

        /// <summary>
        /// getTeachPoint keys by position in statevalues; interpolated points from getAllPoint key
        /// by the group's joint index.
        /// </summary>
        public Dictionary<int, double> axisDic { // 軸No，角度
            get;
            set;
        } 

        public LanmevelJSONData()
        {
            axisDic = new Dictionary<int, double>();
        }
    } 

    /*
        教示点情報確認用
    */
    public class LanmevelJSONDefine
    {
        /// <summary>
        /// Position in the flat data array where the first interpolated point starts.
        /// </summary>
        public int offset
        {
            get;
            set;
        }

        public string type
        {
            get;
            set;
        }

        public int dof
        {
            get;
            set;
        }

        /// <summary>
        /// Number of interpolated points, copied from data.count.
        /// </summary>
        public int Tcount
        {
            get;
            set;
        }

        /// <summary>
        /// Values stored per interpolated point, derived in getAllPoint.
        /// </summary>
        public int parCount
        {
            get;
            set;
        }

        /// <summary>
        /// Filled in joint_indices order, so keys run 0, 1, 2 and so on.
        /// </summary>
        public Dictionary<int, int> axisDef{ // dataの番号，軸番号
             get;
            set;
        }

        public LanmevelJSONDefine()
        {
            axisDef = new Dictionary<int, int>();
        }
    }
#endregion

#region LanmevelJSONファイル情報格納用クラス

    /*
        LanmevelJSONファイルを読み込むためのクラス
        LanmevelJSONFileのオブジェクト変数として使用する
    */
    public class LanmevelJSONFile
    {
        /*ロボット軸角度情報格納用クラス*/
        public class Statevalue
        {
            public int dof { get; set; }
            /// <summary>
            /// Axis angles of the record's own point; only statevalues[0] is read.
            /// </summary>
            public List<double> values { get; set; }
            public string bodyname { get; set; }
        }

        public class Data
        {
            public int count { get; set; }
            /// <summary>
            /// Flat array holding every interpolated point, parCount values each, starting at
            /// offset.
            /// </summary>
            public List<double> data { get; set; }
        }

        public class Group
        {
            public int dof { get; set; }
            public string interpolation { get; set; }
            public string type { get; set; }
            public int offset { get; set; }
            /// <summary>
            /// Joint index for each value slot of an interpolated point.
            /// </summary>
            public List<int> joint_indices { get; set; }
            public string object_name { get; set; }
            public string grabbing_object_name { get; set; }
            public List<double> transform { get; set; }
            public string grabbed_object_name { get; set; }
            public int link_index { get; set; }
        }

        public class Startstatevalue
        {
            public int dof { get; set; }
            public IList<double> values { get; set; }
            public string bodyname { get; set; }
        }

        public class RootObject
        {
            /// <summary>
            /// Newtonsoft binds these properties by JSON key name, so renaming one leaves it
            /// unfilled.
            /// </summary>
            public List<Statevalue> statevalues { get; set; }
            public Data data { get; set; }
            public string description { get; set; }
            public List<Group> groups { get; set; }
            public List<Startstatevalue> startstatevalues { get; set; }
        }
    }
#endregion

    /*
        ロボットモーションファイルから教示点情報を取得するクラス
    */
    public class JSONParse
    {

        /// <summary>
        /// Cleared at the start of each public call and returned itself, not a copy.
        /// </summary>
        private List<LanmevelJSONData> JsonData = new List<LanmevelJSONData>();
        private string jsonString;

        public JSONParse(){}

        /*
             Json情報オブジェクト取得関数
            -----------------------------------
             説明
             モーションファイルから
        */
        public List<LanmevelJSONData> getTeachPoint(String filePath)
        {
             JsonData.Clear(); // Listの初期化
             // Encoding.GetEncoding("Shift_JIS") throws on .NET Core unless the code pages
             // provider is registered.
             using (StreamReader sr = new StreamReader(filePath, Encoding.GetEncoding("Shift_JIS")))
             {
                 jsonString = sr.ReadToEnd();
             }

            // A null result, as from an empty file, makes the foreach below throw.
            List<LanmevelJSONFile.RootObject> rootObject =
                     JsonConvert.DeserializeObject<List<LanmevelJSONFile.RootObject>>(jsonString);

            int loopCount = 0;
            foreach (LanmevelJSONFile.RootObject rObject in rootObject)
            {
                JsonData.Add(new LanmevelJSONData());
                JsonData[loopCount].renban = loopCount;
                JsonData[loopCount].stepNo = getStepNo(rObject.description);
                int axisCounter = 0;
                // A record without statevalues or with an empty list throws here.
                foreach (double tmp in rObject.statevalues[0].values)
                {
                    JsonData[loopCount].axisDic.Add(axisCounter, rObject.statevalues[0].values[axisCounter]);
                    axisCounter++;
                }
                loopCount++;
            }
            return JsonData;
        }

        /*
            モーションファイルからTPに依存しない教示点を含む、
            全教示点情報オブジェクトを確保する関数
            -------------------------------------
            説明
            モーションファイルより全教示点確保

        */
        public List<LanmevelJSONData> getAllPoint(String filePath)
        {
             // Reused for every record; axisDef is cleared per record, but offset and dof keep
             // their last values when a record has no joint_values group.
             LanmevelJSONDefine JsonDefine = new LanmevelJSONDefine();
             JsonData.Clear(); // Listの初期化

             using (StreamReader sr = new StreamReader(filePath, Encoding.GetEncoding("Shift_JIS")))
             {
                 jsonString = sr.ReadToEnd();
             }

             List<LanmevelJSONFile.RootObject> rootObject =
                     JsonConvert.DeserializeObject<List<LanmevelJSONFile.RootObject>>(jsonString);

             int loopCount = 0;

             foreach (LanmevelJSONFile.RootObject rObject in rootObject)
             {
                 int groupTgt = 0;
                 JsonDefine.axisDef.Clear();

                 // 補完情報の検索
                 foreach (LanmevelJSONFile.Group Ginfo in rObject.groups)
                 {
                     // Only the first joint_values group counts; the break ends the search.
                     if (Ginfo.type == "joint_values")
                     {
                         JsonDefine.offset = Ginfo.offset;
                         JsonDefine.dof = Ginfo.dof;
                         int counter = 0;
                         foreach (int rIndex in rObject.groups[groupTgt].joint_indices)
                         {
                             JsonDefine.axisDef.Add(counter, rIndex);
                             counter++;
                         }
                         break;
                     }
                     groupTgt++;
                 }

                 // データの数を確保
                 JsonDefine.Tcount = rObject.data.count;
                 // Values per record; for example 60 values with count 10 give 6. Integer
                 // division, so any remainder is dropped; a count of 0 gives 0 and no
                 // interpolated points are read.
                 JsonDefine.parCount = JsonDefine.Tcount == 0 ? 0 : rObject.data.data.Count / JsonDefine.Tcount;

                 // 軸No(KEY)でソート
                int[] hashKey, hashVal;
                // Keys and values are copied to arrays and sorted together by key so slots are
                // read in ascending order; since keys are filled as 0, 1, 2, the order normally
                // stays the same.
                hashKey = new int[JsonDefine.axisDef.Count];
                hashVal = new int[JsonDefine.axisDef.Count];
                JsonDefine.axisDef.Keys.CopyTo(hashKey, 0);
                JsonDefine.axisDef.Values.CopyTo(hashVal, 0);   

                Array.Sort(hashKey, hashVal);   

                Dictionary<int, int> sortedAxisDef;
                sortedAxisDef = new Dictionary<int, int>(hashKey.Length);
                for (int i = 0; i < hashKey.Length; i++)
                    sortedAxisDef[hashKey[i]] = hashVal[i];

                 // 全教示点情報
                 int opCounter = 0, counter2 = 0;
                 try
                 {

                 foreach (double tmp2 in rObject.data.data)
                 {
                     // A point starts when the running index reaches offset + parCount *
                     // opCounter; with offset 2, parCount 6 and keys 0-5, the first point reads
                     // data[2..7] and the second data[8..13], each value stored under its joint
                     // index.
                     if (JsonDefine.Tcount > 0 && counter2 == JsonDefine.offset + JsonDefine.parCount * opCounter)
                     {
                         JsonData.Add(new LanmevelJSONData());
                         foreach (KeyValuePair<int, int> o in sortedAxisDef)
                         {
                             JsonData[loopCount].axisDic.Add(o.Value, rObject.data.data[o.Key + JsonDefine.offset + JsonDefine.parCount * opCounter]);
                         }

                        JsonData[loopCount].renban = loopCount;
                        JsonData[loopCount].stepNo = -9999; // 補間作業ステップを無効化(スキップ指令として扱う) 
                         opCounter++;
                         loopCount++;
                     }
                     counter2++;
                 }
                 }
                 catch
                 {
                     throw;
                 }
                 // The record's own point comes after its interpolated points and carries its TP
                 // step number.
                 JsonData.Add(new LanmevelJSONData());
                 JsonData[loopCount].renban = loopCount;
                 JsonData[loopCount].stepNo = getStepNo(rObject.description);
                 int axisCounter = 0;
                 foreach (double tmp in rObject.statevalues[0].values)
                 {
                     JsonData[loopCount].axisDic.Add(axisCounter, tmp);
                     axisCounter++;
                 }
                 loopCount++;

            }
             return JsonData;
        }

        // 作業ステップ番号(TP[0-9]+)を取得する関数
        private int getStepNo(string Words)
        {
            // Only the first match counts, so "TP12 to TP3" gives 12; a null Words makes Match
            // throw, and more digits than int holds make int.Parse throw.
            string pattern = @"TP\d+";
            Regex rep = new Regex(pattern);
            Match tgt = rep.Match(Words);
            if(tgt.Success){
                string mactedStr = tgt.Value;
                mactedStr = mactedStr.Replace("TP","");
                int ret = int.Parse(mactedStr);
                return ret;
            }else{
                return -1;
            }
            
            
        }
    }
}
