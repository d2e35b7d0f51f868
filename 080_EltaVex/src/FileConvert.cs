/*
 * Converts a list of robot points into a tab-separated PTXT file. startParse runs the stages in a
 * fixed order, and each stage reads state left by the one before. setRobotSpec reads the robot and
 * work CSV files into robotSpec, which holds the name, tool offsets and ordered axis letters.
 * setKinematics uses that name and those offsets to create and configure one of four kinematic
 * objects. JsonParse then loads the point entries and set123456 maps each entry's positional
 * values into PTXTData rows; Cptob passes each row's six joint values through the chosen kinematic
 * object to fill sp and X to C, and writeResult writes every row.
 */
using System;
using System.Text;
using System.Collections.Generic;
using System.IO;
using System.Text.RegularExpressions;
using RenreLor;
using Kinematics;

namespace EltaVex
{
    class FileConvert
    {
        /// <summary>
        /// Column indexes into a comma-split CSV row. HEADDER, KIND and AXIS read axis rows of the
        /// robot and work files, while TX to TC read the ###RobotInfo### row. In that row B comes
        /// from column 4 and A from column 6, so columns 3 and 4 mean different things depending on
        /// the row type.
        /// </summary>
        int HEADDER = 0;
        int KIND = 3;
        int AXIS = 4;
        int TX = 1;
        int TY = 2;
        int TZ = 3;
        int TA = 6;
        int TB = 4;
        int TC = 7;

        /// <summary>
        /// Paths of the robot CSV, the work CSV and the point JSON. analysisType selects the
        /// loader: 0 uses getTeachPoint, 1 uses getAllPoint, and any other value leaves JSON as the
        /// empty list from the constructor.
        /// </summary>
        public string pathROBO { get; set; }
        public string pathWORK { get; set; }
        public string pathJSON { get; set; }
        public int analysisType { get; set; }
        
        public JSONParse JsonParse { get; set; }
        /// <summary>
        /// JSON holds the parsed point entries and PTXT holds the output rows built from them, one
        /// row per entry in the same order.
        /// </summary>
        public List<LanmevelJSONData> JSON { get; set; }
        public List<PTXTData> PTXT { get; set; }
        ////RobotSpec
        public RobotSpec robotSpec { get; set; }
        /// <summary>
        /// setKinematics creates only the kinematic object that matches robotSpec.type; Cptob then
        /// uses only that one.
        /// </summary>
        public CKinematicG KinematicG { get; set; }
        public CKinematicS KinematicS { get; set; }
        public CKinematicEG KinematicEG { get; set; }
        public CKinematicES KinematicES { get; set; }


        /// <summary>
        /// Only stores the inputs and creates empty collections; no file is read until startParse.
        /// </summary>
        public FileConvert(string r,string w,string j,int type)
        {
            pathROBO = r;
            pathWORK= w;
            pathJSON = j;
            analysisType = type;

            PTXT = new List<PTXTData>();
            JsonParse = new JSONParse();
            JSON = new List<LanmevelJSONData>();
            robotSpec = new RobotSpec();
            PTXT.Clear();
            JSON.Clear();
        }
        
        public void startParse()
        {
            try
            {
                // setRobotSpec must run first because setKinematics matches rows on robotSpec.name
                // and copies its tool offsets.
                setRobotSpec();
                setKinematics();
                if (analysisType == 0)
                {
                    JSON=JsonParse.getTeachPoint(pathJSON);
                }
                else if (analysisType == 1)
                {
                    JSON = JsonParse.getAllPoint(pathJSON);
                }
                set123456();
                Cptob();

                writeResult();
            }
            catch
            {
                // Rethrows without change; each stage has already appended its own method name to
                // the message.
                throw;
            }
                
        }

        //robot.csv work.csvの情報取得
        public void setRobotSpec()
        {
            try
            {
                // Reads the robot CSV as Shift_JIS text, splitting each line on commas with no
                // quoting or trimming.
                using (StreamReader r_robo = new StreamReader(pathROBO, Encoding.GetEncoding("Shift_JIS")))
                {
                    while (!r_robo.EndOfStream)
                    {
                        string[] infoROBO = r_robo.ReadLine().Split(',');

                        // Rows whose first field is "0" describe axes. These rows add axis letters
                        // in the order they appear in the file, and that order decides which
                        // positional value feeds which axis. Such a row with fewer than five
                        // fields throws.
                        if (infoROBO[HEADDER] == "0")                        
                        {
                            // KIND 1 with AXIS 1 to 6 adds that joint digit, and KIND 2 with AXIS
                            // 7, 8 or 9 adds R, S or T; any other pairing adds nothing.
                            if (infoROBO[KIND] == "1" & infoROBO[AXIS] == "1")
                            {
                                robotSpec.axis.Add("1");
                            }
                            else if (infoROBO[KIND] == "1" & infoROBO[AXIS] == "2")
                            {
                                robotSpec.axis.Add("2");
                            }
                            else if (infoROBO[KIND] == "1" & infoROBO[AXIS] == "3")
                            {
                                robotSpec.axis.Add("3");
                            }
                            else if (infoROBO[KIND] == "1" & infoROBO[AXIS] == "4")
                            {
                                robotSpec.axis.Add("4");
                            }
                            else if (infoROBO[KIND] == "1" & infoROBO[AXIS] == "5")
                            {
                                robotSpec.axis.Add("5");
                            }
                            else if (infoROBO[KIND] == "1" & infoROBO[AXIS] == "6")
                            {
                                robotSpec.axis.Add("6");
                            }
                            else if (infoROBO[KIND] == "2" & infoROBO[AXIS] == "7")
                            {
                                robotSpec.axis.Add("R");
                            }
                            else if (infoROBO[KIND] == "2" & infoROBO[AXIS] == "8")
                            {
                                robotSpec.axis.Add("S");
                            }
                            else if (infoROBO[KIND] == "2" & infoROBO[AXIS] == "9")
                            {
                                robotSpec.axis.Add("T");
                            }
                        }

                        // Any row whose first field contains ###RobotInfo### supplies the name and
                        // tool offsets; if several rows do, the last one wins.
                        Regex r = new Regex("###RobotInfo###");
                        if (r.Match(infoROBO[HEADDER]).Success)
                        {
                            // Only the prefix with a leading apostrophe is removed from the name.
                            // Every tool field must parse as a double under the current culture,
                            // or the method fails.
                            robotSpec.name = infoROBO[HEADDER].Replace("'###RobotInfo###", "");
                            robotSpec.toolx = double.Parse(infoROBO[TX]);
                            robotSpec.tooly = double.Parse(infoROBO[TY]);
                            robotSpec.toolz = double.Parse(infoROBO[TZ]);
                            robotSpec.toola = double.Parse(infoROBO[TA]);
                            robotSpec.toolb = double.Parse(infoROBO[TB]);
                            robotSpec.toolc = double.Parse(infoROBO[TC]);

                        }
                    }
                }

                // The work CSV can add a T axis ahead of joint axis 1.
                using (StreamReader r_work = new StreamReader(pathWORK, Encoding.GetEncoding("Shift_JIS")))
                {
                    while (!r_work.EndOfStream)
                    {
                        string[] infoWORK = r_work.ReadLine().Split(',');

                        // A row with header 0, kind 2 and axis 9 inserts T only if joint 1 is
                        // already in the list, and each such row inserts another T.
                        if (infoWORK[HEADDER] == "0" &&
                            infoWORK[KIND] == "2"    &
                            infoWORK[AXIS] == "9"    &&
                            robotSpec.axis.Contains("1"))                 
                        {

                            // Example: the list 1,2,3,4,5,6 becomes T,1,2,3,4,5,6, so set123456
                            // reads T from position 2 and joint 1 from position 3.
                            robotSpec.axis.Insert(robotSpec.axis.IndexOf("1"), "T");
                        }
                    }
                }
            }
            catch(Exception ex)
            {
                // Failures are rethrown as a plain Exception whose message is the original text
                // followed directly by the method name; the original type and stack trace are not
                // kept.
                throw new Exception(ex.Message+ "setRobotSpec");
            }
        }
        //ロボットスペック
        public void setKinematics()
        {
            try
            {
                // Kinematic parameters come from a file named robot.csv resolved against the
                // current working directory, not from pathROBO.
                using (StreamReader rRobot = new StreamReader("robot.csv", System.Text.Encoding.GetEncoding("Shift_JIS")))
                {
                    while (!rRobot.EndOfStream)
                    {
                        string[] kinematicInfo = rRobot.ReadLine().Split(',');
                        // Rows are matched on the name found by setRobotSpec; if no
                        // ###RobotInfo### row was read, name is null and this line throws. When
                        // several rows match, robotSpec.type ends up set from the last one.
                        if (kinematicInfo[0] == robotSpec.name.ToString())
                        {
                            // Column 1 selects the kinematic variant: 11, 12, 21 or 22. Any other
                            // code leaves robotSpec.type at 0, so Cptob converts nothing and the X
                            // to C columns are written as 0.
                            string kinematicType = kinematicInfo[1];
                            switch (kinematicType)
                            {
                                case "11":
                                    KinematicG = new CKinematicG();
                                    robotSpec.type = 11;
                                    // The four cases differ only in which class they configure;
                                    // the tool offsets are narrowed from double to float.
                                    KinematicG.toolx = (float)robotSpec.toolx;
                                    KinematicG.tooly = (float)robotSpec.tooly;
                                    KinematicG.toolz = (float)robotSpec.toolz;
                                    KinematicG.toola = (float)robotSpec.toola;
                                    KinematicG.toolb = (float)robotSpec.toolb;
                                    KinematicG.toolc = (float)robotSpec.toolc;
                                    // Limits for joints 0 to 5 sit in pairs starting at column 12.
                                    // Joint i reads its min from column 12+2i and its max from
                                    // 13+2i; for example, joint 2 uses columns 16 and 17 and joint
                                    // 5 uses columns 22 and 23.
                                    for (short i = 0; i <= 5; i++)
                                    {
                                        KinematicG.set_min(i, float.Parse(kinematicInfo[i * 2 + 12]));
                                        KinematicG.set_max(i, float.Parse(kinematicInfo[i * 2 + 13]));     
                                    }
                                    // set_jiku entries 0 to 10 come from columns 24 to 34 and
                                    // entry 11 from column 35, so the twelve values are
                                    // contiguous.
                                    for (short i = 0; i <= 10; i++)
                                    {
                                        KinematicG.set_jiku(i, float.Parse(kinematicInfo[i + 24]));
                                    }
                                    KinematicG.set_jiku(11, float.Parse(kinematicInfo[35]));

                                    for (short i = 0; i <= 5; i++)
                                    {
                                        // set_slfchk values 0 to 5 come from columns 36 to 41, so
                                        // a matching row needs at least 42 fields or this throws.
                                        KinematicG.set_slfchk(i, float.Parse(kinematicInfo[i + 36]));      
                                    } 

                                    break;
                                case "12":
                                    KinematicS = new CKinematicS();
                                    robotSpec.type = 12;
                                    KinematicS.toolx = (float)robotSpec.toolx;
                                    KinematicS.tooly = (float)robotSpec.tooly;
                                    KinematicS.toolz = (float)robotSpec.toolz;
                                    KinematicS.toola = (float)robotSpec.toola;
                                    KinematicS.toolb = (float)robotSpec.toolb;
                                    KinematicS.toolc = (float)robotSpec.toolc;
                                    for (short i = 0; i <= 5; i++)
                                    {
                                        KinematicS.set_min(i, float.Parse(kinematicInfo[i * 2 + 12]));
                                        KinematicS.set_max(i, float.Parse(kinematicInfo[i * 2 + 13])); 

                                    }
                                    for (short i = 0; i <= 10; i++)
                                    {
                                        KinematicS.set_jiku(i, float.Parse(kinematicInfo[i + 24]));
                                    }
                                    KinematicS.set_jiku(11, float.Parse(kinematicInfo[35]));
                                    for (short i = 0; i <= 5; i++)
                                    {
                                        KinematicS.set_slfchk(i, float.Parse(kinematicInfo[i + 36])); 
                                    }
                                    break;
                                case "21":
                                    KinematicEG = new CKinematicEG();
                                    robotSpec.type = 21;
                                    KinematicEG.toolx = (float)robotSpec.toolx;
                                    KinematicEG.tooly = (float)robotSpec.tooly;
                                    KinematicEG.toolz = (float)robotSpec.toolz;
                                    KinematicEG.toola = (float)robotSpec.toola;
                                    KinematicEG.toolb = (float)robotSpec.toolb;
                                    KinematicEG.toolc = (float)robotSpec.toolc;
                                    for (short i = 0; i <= 5; i++)
                                    {
                                        KinematicEG.set_min(i, float.Parse(kinematicInfo[i * 2 + 12]));
                                        KinematicEG.set_max(i, float.Parse(kinematicInfo[i * 2 + 13]));
                                    }
                                    for (short i = 0; i <= 10; i++)
                                    {
                                        KinematicEG.set_jiku(i, float.Parse(kinematicInfo[i + 24]));
                                    }
                                    KinematicEG.set_jiku(11, float.Parse(kinematicInfo[35]));
                                    for (short i = 0; i <= 5; i++)
                                    {
                                        KinematicEG.set_slfchk(i, float.Parse(kinematicInfo[i + 36]));
                                    }
                                    break;
                                case "22":
                                    KinematicES = new CKinematicES();
                                    robotSpec.type = 22;
                                    KinematicES.toolx = (float)robotSpec.toolx;
                                    KinematicES.tooly = (float)robotSpec.tooly;
                                    KinematicES.toolz = (float)robotSpec.toolz;
                                    KinematicES.toola = (float)robotSpec.toola;
                                    KinematicES.toolb = (float)robotSpec.toolb;
                                    KinematicES.toolc = (float)robotSpec.toolc;
                                    for (short i = 0; i <= 5; i++)
                                    {
                                        KinematicES.set_min(i, float.Parse(kinematicInfo[i * 2 + 12]));
                                        KinematicES.set_max(i, float.Parse(kinematicInfo[i * 2 + 13])); 
                                    }
                                    for (short i = 0; i <= 10; i++)
                                    {
                                        KinematicES.set_jiku(i, float.Parse(kinematicInfo[i + 24]));
                                    }
                                    KinematicES.set_jiku(11, float.Parse(kinematicInfo[35]));
                                    for (short i = 0; i <= 5; i++)
                                    {
                                        KinematicES.set_slfchk(i, float.Parse(kinematicInfo[i + 36]));
                                    }
                                    break;
                                default:
                                    break;
                            }
                        }
                    }
                }
            }
            catch(Exception ex)
            {
                throw new Exception(ex.Message+"setKinematics");
            }
        }

        //Cnv変換用データ作成
        public void set123456()
        {
            try
            {
                // Builds one output row per JSON entry. Each entry's axisDic holds values by
                // position: position 0 feeds u, position 1 feeds v, and positions from 2 on follow
                // the order of robotSpec.axis.
                for (int i = 0; i <= JSON.Count - 1; i++)
                {
                    // PTXT must start empty, as the constructor leaves it, so that PTXT[i] is the
                    // row just added.
                    PTXT.Add(new PTXTData());    
                    PTXT[i].stepNo = JSON[i].stepNo;
                    // j is the position being read; it advances once per axis slot whether or not
                    // a value is present.
                    int j = 0;
                    //Ｘ軸
                    if (JSON[i].axisDic.ContainsKey(j))
                    {
                        PTXT[i].u = JSON[i].axisDic[j];
                    }
                    else if((i >= 1) && JSON[i - 1].axisDic.ContainsKey(j))
                    {
                        // A missing value copies the previous entry's value and also writes it
                        // back into this entry, so a run of missing entries keeps carrying the
                        // last present value forward. If the first entry lacks it, the field stays
                        // 0 and nothing is carried.
                        PTXT[i].u=JSON[i].axisDic[j]=JSON[i-1].axisDic[j];//１つまえの値 
                    }
                    j++;
                    //Ｙ軸
                    if (JSON[i].axisDic.ContainsKey(j))
                    {
                        PTXT[i].v = JSON[i].axisDic[j];
                    }
                    else if ((i >= 1) && JSON[i - 1].axisDic.ContainsKey(j))
                    {
                        PTXT[i].v = JSON[i].axisDic[j] = JSON[i - 1].axisDic[j];
                           
                    }
                    j++;
                    // Example with axis T,1,2,3,4,5,6: positions 2 to 8 feed t, ax1, ax2, ax3,
                    // ax4, ax5 and ax6. A letter listed twice uses two positions, and the later
                    // one wins.
                    foreach (string s in robotSpec.axis)
                    {
                        //Ｒ軸
                        if (s == "R")
                        {
                            if (JSON[i].axisDic.ContainsKey(j))
                            {
                                PTXT[i].r = JSON[i].axisDic[j];
                            }
                            else if ((i >= 1) && JSON[i - 1].axisDic.ContainsKey(j))
                            {
                                PTXT[i].r = JSON[i].axisDic[j] = JSON[i - 1].axisDic[j];
                            }
                            j++;
                        }
                        //Ｓ軸
                        if (s == "S")
                        {
                            if (JSON[i].axisDic.ContainsKey(j))
                            {
                                PTXT[i].s = JSON[i].axisDic[j];
                            }
                            else if ((i >= 1) && JSON[i - 1].axisDic.ContainsKey(j))
                            {
                                PTXT[i].s = JSON[i].axisDic[j] = JSON[i - 1].axisDic[j];
                            }
                            j++;
                        }
                                 
                        //T軸
                        if (s == "T")
                        {
                            // T is read the same way as R and S, including the carry from the
                            // previous entry.
                            if (JSON[i].axisDic.ContainsKey(j))
                            {
                                PTXT[i].t = JSON[i].axisDic[j];
                            }
                            else if ((i >= 1) && JSON[i - 1].axisDic.ContainsKey(j))
                            {
                                PTXT[i].t = JSON[i].axisDic[j] = JSON[i - 1].axisDic[j];
                            }
                            j++;

                        }
                        //１軸
                        if (s == "1")
                        {
                            // Joint values are not carried forward, so a missing position leaves
                            // that joint at 0 for this row.
                            if (JSON[i].axisDic.ContainsKey(j))
                            {
                                PTXT[i].ax1 = JSON[i].axisDic[j];
                            }
                            j++;
                        }
                        //２軸
                        if (s == "2")
                        {
                            if (JSON[i].axisDic.ContainsKey(j))
                            {
                                PTXT[i].ax2 = JSON[i].axisDic[j];
                            }
                            j++;
                        }
                        //3軸
                        if (s == "3")
                        {
                            if (JSON[i].axisDic.ContainsKey(j))
                            {
                                PTXT[i].ax3 = JSON[i].axisDic[j];
                            }
                            j++;
                        }
                        //4軸
                        if (s == "4")
                        {
                            if (JSON[i].axisDic.ContainsKey(j))
                            {
                                PTXT[i].ax4 = JSON[i].axisDic[j];
                            }
                            j++;
                        }
                        //5軸
                        if (s == "5")
                        {
                            if (JSON[i].axisDic.ContainsKey(j))
                            {
                                PTXT[i].ax5 = JSON[i].axisDic[j];
                            }
                            j++;
                        }
                        //6軸
                        if (s == "6")
                        {
                            if (JSON[i].axisDic.ContainsKey(j))
                            {
                                PTXT[i].ax6 = JSON[i].axisDic[j];
                            }
                            j++;
                        }
                    }
                }
            }
            catch(Exception ex)
            {
                throw new Exception(ex.Message+"set123456");
            }
            
        }

        public void Cptob()
        {
            try
            {
                // Converts each row with the kinematic object chosen by setKinematics. For type 0
                // or any other code no case matches, and rows keep zero sp and X to C.
                int kinematicType = robotSpec.type;
                switch (kinematicType)
                {

                    case 11:
                        foreach (PTXTData ptxt in PTXT)
                        {
                            // One object serves every row; all six indexer slots are overwritten
                            // before each call, so the previous row's joints do not carry over.
                            // Values are narrowed to float.
                            KinematicG[0] = (float)ptxt.ax1;
                            KinematicG[1] = (float)ptxt.ax2;
                            KinematicG[2] = (float)ptxt.ax3;
                            KinematicG[3] = (float)ptxt.ax4;
                            KinematicG[4] = (float)ptxt.ax5;
                            KinematicG[5] = (float)ptxt.ax6;
                            // The results are copied from the object's properties right after its
                            // Cptob call, before the next row overwrites the inputs.
                            KinematicG.Cptob();
                            ptxt.sp = KinematicG.sp;
                            ptxt.x = KinematicG.x;
                            ptxt.y = KinematicG.y;
                            ptxt.z = KinematicG.z;
                            ptxt.a = KinematicG.a;
                            ptxt.b = KinematicG.b;
                            ptxt.c = KinematicG.c;
                        }
                        break;
                    case 12:
                        foreach (PTXTData ptxt in PTXT)
                        {
                            KinematicS[0] = (float)ptxt.ax1;
                            KinematicS[1] = (float)ptxt.ax2;
                            KinematicS[2] = (float)ptxt.ax3;
                            KinematicS[3] = (float)ptxt.ax4;
                            KinematicS[4] = (float)ptxt.ax5;
                            KinematicS[5] = (float)ptxt.ax6;
                            KinematicS.Cptob();
                            ptxt.sp = KinematicS.sp;
                            ptxt.x = KinematicS.x;
                            ptxt.y = KinematicS.y;
                            ptxt.z = KinematicS.z;
                            ptxt.a = KinematicS.a;
                            ptxt.b = KinematicS.b;
                            ptxt.c = KinematicS.c;
                        }
                        break;
                    case 21:
                        foreach (PTXTData ptxt in PTXT)
                        {
                            KinematicEG[0] = (float)ptxt.ax1;
                            KinematicEG[1] = (float)ptxt.ax2;
                            KinematicEG[2] = (float)ptxt.ax3;
                            KinematicEG[3] = (float)ptxt.ax4;
                            KinematicEG[4] = (float)ptxt.ax5;
                            KinematicEG[5] = (float)ptxt.ax6;
                            KinematicEG.Cptob();
                            ptxt.sp = KinematicEG.sp;
                            ptxt.x = KinematicEG.x;
                            ptxt.y = KinematicEG.y;
                            ptxt.z = KinematicEG.z;
                            ptxt.a = KinematicEG.a;
                            ptxt.b = KinematicEG.b;
                            ptxt.c = KinematicEG.c;
                        }
                        break;
                    case 22:
                        foreach (PTXTData ptxt in PTXT)
                        {
                            KinematicES[0] = (float)ptxt.ax1;
                            KinematicES[1] = (float)ptxt.ax2;
                            KinematicES[2] = (float)ptxt.ax3;
                            KinematicES[3] = (float)ptxt.ax4;
                            KinematicES[4] = (float)ptxt.ax5;
                            KinematicES[5] = (float)ptxt.ax6;
                            KinematicES.Cptob();
                            ptxt.sp = KinematicES.sp;
                            ptxt.x = KinematicES.x;
                            ptxt.y = KinematicES.y;
                            ptxt.z = KinematicES.z;
                            ptxt.a = KinematicES.a;
                            ptxt.b = KinematicES.b;
                            ptxt.c = KinematicES.c;
                        }
                        break;

                }
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message+"Cptob");
            }
        }

        public void writeResult()
        {
            try
            {
                // Writes Lanmevel_cnv.PTXT in the current working directory, replacing any
                // existing file; the path is joined with a backslash separator.
                using (StreamWriter sw = new StreamWriter(Directory.GetCurrentDirectory() + @"\Lanmevel_cnv.PTXT", false, System.Text.Encoding.GetEncoding("shift-jis")))
                {
                    string tab = "\t";
                    // The first line is a fixed #Asix row of tab-separated values.
                    string addLIne = "#Asix" + tab + "1" + tab + "0" + tab + "1" + tab + "0" + tab + "1";
                    sw.WriteLine(addLIne);
                    // Header row: #Name, then 22 columns for each of two robots, then DEV1 to
                    // DEV15 and the J1, J2, Tdm, Trch and S1/S2 groups. Its column count must
                    // match the data rows.
                    addLIne = "#Name" + tab
                              + "RB1 SP" + tab + "RB1 X" + tab + "RB1 Y" + tab + "RB1 Z" + tab + "RB1 A" + tab + "RB1 B" + tab + "RB1 C" + tab
                              + "RB1 1" + tab + "RB1 2" + tab + "RB1 3" + tab + "RB1 4" + tab + "RB1 5" + tab + "RB1 6" + tab
                              + "RB1 R" + tab + "RB1 S" + tab + "RB1 T" + tab + "RB1 U" + tab + "RB1 V" + tab + "RB1 W" + tab
                              + "RB1 J" + tab + "RB1 K" + tab + "RB1 L" + tab
                              + "RB2 SP" + tab + "RB2 X" + tab + "RB2 Y" + tab + "RB2 Z" + tab + "RB2 A" + tab + "RB2 B" + tab + "RB2 C" + tab
                              + "RB2 1" + tab + "RB2 2" + tab + "RB2 3" + tab + "RB2 4" + tab + "RB2 5" + tab + "RB2 6" + tab
                              + "RB2 R" + tab + "RB2 S" + tab + "RB2 T" + tab + "RB2 U" + tab + "RB2 V" + tab + "RB1 W" + tab
                              + "RB2 J" + tab + "RB2 K" + tab + "RB1 L" + tab
                              + "DEV1" + tab + "DEV2" + tab + "DEV3" + tab + "DEV4" + tab + "DEV5" + tab + "DEV6" + tab
                              + "DEV7" + tab + "DEV8" + tab + "DEV9" + tab + "DEV10" + tab + "DEV11" + tab + "DEV12" + tab
                              + "DEV13" + tab + "DEV14" + tab + "DEV15" + tab
                              + "J1 FRAME" + tab + "J1 PX" + tab + "J1 PY" + tab + "J1 PZ" + tab + "J1 NX" + tab + "J1 NY" + tab + "J1 NZ" + tab
                              + "J2 FRAME" + tab + "J2 PX" + tab + "J2 PY" + tab + "J2 PZ" + tab + "J2 NX" + tab + "J2 NY" + tab + "J2 NZ" + tab
                              + "RB1 Tdm" + tab + "RB1 Trch" + tab + "RB2 Tdm" + tab + "RB2 Trch" + tab + "RB3 Tdm" + tab + "RB3 Trch" + tab
                              + "RB1 S1X" + tab + "RB1 S1Y" + tab + "RB1 S1Z" + tab + "RB1 S2X" + tab + "RB1 S2Y" + tab + "RB1 S2Z" + tab
                              + "RB2 S1X" + tab + "RB2 S1Y" + tab + "RB2 S1Z" + tab + "RB2 S2X" + tab + "RB2 S2Y" + tab + "RB2 S2Z";
                    sw.WriteLine(addLIne);
                    // Numbers are concatenated using their default ToString, so the decimal
                    // separator follows the current culture. This class never sets w, j, k or l,
                    // so they print as 0.
                    foreach (PTXTData ptxt in PTXT)
                    {
                        // Each row is the step number, 22 robot-one columns, then 69 fixed zeros
                        // that fill the remaining named columns. If columns are added to the
                        // header, the zero count must change to match.
                        addLIne = ptxt.stepNo + tab
                                + ptxt.sp + tab + ptxt.x + tab + ptxt.y + tab + ptxt.z + tab + ptxt.a + tab + ptxt.b + tab + ptxt.c + tab
                                + ptxt.ax1 + tab + ptxt.ax2 + tab + ptxt.ax3 + tab + ptxt.ax4 + tab + ptxt.ax5 + tab + ptxt.ax6 + tab
                                + ptxt.r + tab + ptxt.s + tab + ptxt.t + tab + ptxt.u + tab + ptxt.v + tab + ptxt.w + tab + ptxt.j + tab + ptxt.k + tab + ptxt.l + tab
                                + "0" + tab + "0" + tab + "0" + tab + "0" + tab + "0" + tab + "0" + tab + "0" + tab + "0" + tab +
                                "0" + tab + "0" + tab + "0" + tab + "0" + tab + "0" + tab + "0" + tab +
                                "0" + tab + "0" + tab + "0" + tab + "0" + tab + "0" + tab + "0" + tab + "0" + tab +
                                "0" + tab + "0" + tab + "0" + tab + "0" + tab + "0" + tab + "0" + tab + "0" + tab +
                                "0" + tab + "0" + tab + "0" + tab + "0" + tab + "0" + tab + "0" + tab +
                                "0" + tab + "0" + tab + "0" + tab + "0" + tab + "0" + tab + "0" + tab +
                                "0" + tab + "0" + tab + "0" + tab + "0" + tab + "0" + tab + "0" + tab + "0" + tab +
                                "0" + tab + "0" + tab + "0" + tab + "0" + tab + "0" + tab + "0" + tab + "0" + tab +
                                "0" + tab + "0" + tab + "0" + tab + "0" + tab + "0" + tab + "0" + tab + "0" + tab +
                                "0" + tab + "0" + tab + "0" + tab + "0" + tab + "0" + tab + "0" + tab + "0" + tab + "0";
      
                        sw.WriteLine(addLIne);
                    }
                }
            }
            catch(Exception ex)
            {
                throw new Exception(ex.Message+"writeResult");
            }
        }

        
    }
}
