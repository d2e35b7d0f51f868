/*
 * Reads the conversion inputs, passes them to a writer that produces the output project, and can
 * then upload that project. DoConvertStep1 reads the ITL setting, the robot definition CSV, the
 * robot and work models, the teaching points and optional machining data into fields. It then
 * trims the robot model to the robot number named in the teaching file and collects robot info,
 * the torch part and the used layers. DoConvertStep2 hands those fields, plus the caller's robot
 * definition, layer and work part choices, to a VirfitWriter. DoUpload and GetITLFullpath depend
 * on state from the earlier steps, so calls must go Step1, Step2, then upload.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using System.IO;

using LANMEVEL;

namespace SysaDex
{
    //
    //変換クラス
    //
    public class Converter
    {
        //変換情報
        ConfigData				 Config = null;

		//情報
        public string OutputFullpath;
        /// <summary>
        /// Set in DoConvertStep1 to the last folder name of the output path after trailing
        /// separators are trimmed, e.g. "out/Job1/" gives "Job1"; it names the XML file and the ITL
        /// path.
        /// </summary>
        public string ProjName;

        ITLSetting				 ITLSettingInfo        = null;

        TeachPointFile			 TeachingPoints        = null;
        MachineData				 MacData               = null;		//Machining
        
		public List<RobotDefinition> RobotDefs         = null;

        OLTPart					 RobotModel            = null;		//ロボットモデル
        public OLTPart           WorkModel             = null;		//ワークモデル
        int                      RobotNo;

        public OLTModelInfoRobotInfo RobotInfo;

        OLTPart					 Torch;								//トーチ

        /// <summary>
        /// Filled by GetUsedLayer during DoConvertStep1; a fresh list is made on each run, so
        /// layers do not pile up across runs.
        /// </summary>
        public List<int>         RobotLayers           = null;		//ロボットモデルの使用レイヤー
        public List<int>         WorkLayers            = null;		//ワークモデルの使用レイヤー

        public VirfitWriter		 virfitWriter		   = null;

        /// <summary>
        /// Joint values the teaching point reader collects while parsing; kept only to pass to the
        /// writer's axis dump in DoConvertStep2.
        /// </summary>
        List<double[]>           jointValues			   = null;
        /// <summary>
        /// コンストラクタ
        /// </summary>
        /// <param name="config"></param>
        public Converter(ConfigData config)
        {
            this.Config					    = config;		//変換情報を設定
        }

        /// <summary>
        /// Reads all inputs into the fields and prepares the robot model; DoConvertStep2 relies on
        /// every field set here except MacData, which may stay null.
        /// </summary>
        public void DoConvertStep1()
        {
            //開始
            Logger.PrintTraceMessage(Properties.Resources.LogTraceConvStart);

            //入力ファイルを表示
            Logger.PrintInfoMessage(string.Format(Properties.Resources.LogInfoInputFiles, Config.RobotFile, Config.WorkFile, Config.TeachingFile, Config.MachineDataFile, Config.ITLSetting));
            
			//出力フォルダ
			Logger.PrintInfoMessage(string.Format(Properties.Resources.LogInfoOutputFolder, Config.OutputFolder));


			//出力フォルダ情報
			OutputFullpath               = Path.GetFullPath(Config.OutputFolder);
			//プロジェクト名
			ProjName                     = Path.GetFileName(OutputFullpath.TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar));

            //ITL設定の読込
            ITLSettingInfo               = ITLSettingReader.ReadSetting(Config);

            //ロボットCSVの読込
			RobotCSVReader robotCSVReader = new RobotCSVReader();
			// The robot definition CSV is looked up next to the executable, not beside the input
			// files.
			RobotDefs					 = robotCSVReader.ReadRobotCSV(FileUtil.GetRobotCSVFilePath());

            //ロボットモデルの読込(ロボット情報であることを指定)
            OLTModelReader robotModelReader    = new OLTModelReader(false);
            OLTModelFile oltRobotModelFile     = robotModelReader.ReadModelFile(Config.RobotFile);
            //部品リストに変換
            RobotModel                         = oltRobotModelFile.ToPartTree();

            //ワークモデルの読込(ワーク情報であることを指定)
            OLTModelReader workModelReader     = new OLTModelReader(true);
            OLTModelFile oltWorkModelFile      = workModelReader.ReadModelFile(Config.WorkFile);
            //部品リストに変換
            WorkModel                          = oltWorkModelFile.ToPartTree();

            //教示点ファイルの読込
            PTXTReader ptxtReader              = new PTXTReader(ITLSettingInfo);
            TeachingPoints                     = ptxtReader.ReadPTXT(Config.TeachingFile);
            // The robot number from the teaching file drives the model check, the tree filter and
            // the R1/R2 log label below.
            RobotNo                            = TeachingPoints.GetRobotNo();
            jointValues						 = ptxtReader.jointValues;

			//マシニング情報の読込
			if (!string.IsNullOrEmpty(Config.MachineDataFile))
			{
				// MacData is only set when a machining file is configured; otherwise it stays null
				// and is passed on as null in DoConvertStep2.
				MachineDataReader macDataReader							= new MachineDataReader();
				MacData													= macDataReader.ReadMachineData(Config.MachineDataFile);
			}


            //**********************

            //表示
			string strRobotNo            = RobotNo == 1 ? "R1" : "R2";
			// Any robot number other than 1 is labelled R2 here and filtered as robot 2 below.
			Logger.PrintInfoMessage(string.Format(Properties.Resources.LogInfoTargetRobotNo, strRobotNo));

            //教示点ファイルのロボットNoとロボットモデルを照合する
            RobotModel.CheckRobotNoByTeachPointFile(RobotNo);

            //ロボットモデルをロボットNoでフィルタする

			//R1の場合
            if(RobotNo == 1)
            {
                RobotModel.LeaveOnlyTargetRobotTree(1);
            }
			//R2の場合
            else
            {
                // Filtering runs before the later queries, so RobotInfo, Torch and RobotLayers are
                // taken from the trimmed tree.
                RobotModel.LeaveOnlyTargetRobotTree(2);
            }

            //**********************

            //TravelingアームとWorkを、Robotに移動する
            OLTPart.MoveTravelingToRobot(RobotModel, WorkModel);

            //**********************


            //ロボットの情報取得(RobotModelを使用する)
            RobotInfo               = RobotModel.GetRobotInfo();

            //**********************

            //トーチのPartを取得
            Torch                   = RobotModel.GetTorch();

            //**********************

            //ロボットモデルのレイヤー情報の取得(RobotModelを使用する)
            RobotLayers             = new List<int>();
            // GetUsedLayer adds the layers found into the list it is given.
            RobotModel.GetUsedLayer(RobotLayers);

			//ワークモデルのレイヤーを取得
			WorkLayers              = new List<int>();
            WorkModel.GetUsedLayer(WorkLayers);
        }
        /// <summary>
        /// 選択されたロボット定義でXMLファイル、BTXファイルを作成する
        /// </summary>
        public void DoConvertStep2(int selectedRobotDef, List<int> targetRobotLayers, List<int> targetWorkLayers, OLTPart workPart)
        {
            //**********************
            //ロボット種類の表示
            Logger.PrintInfoMessage(string.Format(Properties.Resources.LogInfoRobotType, RobotDefs[selectedRobotDef].RobotName));

            //表示
            string strWorkLayers     = "[" + Logger.ToCSV(targetRobotLayers) + "]";
            string strEquLayers      = "[" + Logger.ToCSV(targetWorkLayers) + "]";
            Logger.PrintInfoMessage(string.Format(Properties.Resources.LogInfoTargetRobotLayer, strWorkLayers));
            Logger.PrintInfoMessage(string.Format(Properties.Resources.LogInfoTargetWorkLayer, strEquLayers));
            Logger.PrintInfoMessage(string.Format(Properties.Resources.LogInfoWorkPartName, workPart.PartInfo.Name));

            //**********************

			virfitWriter               = new VirfitWriter();

            // The writer gets a back reference to this converter along with the state from
            // DoConvertStep1; selectedRobotDef must be a valid index into RobotDefs, or the list
            // indexer throws.
            virfitWriter.Conv          = this;
            //出力フォルダ
            virfitWriter.OutputFolder  = OutputFullpath;
            //プロジェクト名
            virfitWriter.Project       = ProjName;			
            virfitWriter.MacData       = MacData;

            //ロボット定義情報
            virfitWriter.RobotDef      =RobotDefs[selectedRobotDef];
            //変換情報
            virfitWriter.Config        = Config;
            virfitWriter.RobotNo       = RobotNo;

            //モデル情報
            virfitWriter.RobotModel    = RobotModel;
            virfitWriter.TorchPart     = Torch;
            virfitWriter.WorkModel     = WorkModel;
            virfitWriter.WorkPart      = workPart;
            //教示点ファイル
            virfitWriter.TeachingPoints   = TeachingPoints;
            //レイヤー情報
            virfitWriter.TargetRobotLayers = targetRobotLayers;
            virfitWriter.TargetWorkLayers = targetWorkLayers;

            // All writer inputs are set before WriteXMLFile, which also produces the BTX files
            // that DoUpload later reads from BTXFiles.
            virfitWriter.itlSetting    = this.ITLSettingInfo;

			//**********************
            //XMLファイル、BTXファイルの作成
            virfitWriter.WriteXMLFile();

			//軸ログ
			virfitWriter.DebugDumpAxis(this.jointValues);

            //終了
            Logger.PrintTraceMessage(Properties.Resources.LogTraceConvSuccess);
        }

        /// <summary>
        /// Needs DoConvertStep2 to have run, since virfitWriter and the file list come from it.
        /// </summary>
        public void DoUpload()
        {
            //開始
            Logger.PrintTraceMessage(Properties.Resources.LogTraceUploadStart);
            Logger.PrintInfoMessage(string.Format(Properties.Resources.LogInfoLANMEVEL, this.Config.LANMEVEL_URL, this.Config.LANMEVEL_User));

			//アップロードファイル群
			List<string>             files	   = new List<string>();
			//XMLファイル
			files.Add(ProjName + ".xml");
			//BTXファイル
			files.AddRange(virfitWriter.BTXFiles);

			//アップロード
			Uploader           uploader        = new Uploader(this.Config.LANMEVEL_URL, this.Config.LANMEVEL_User, this.Config.LANMEVEL_Password);
			// File names are relative to OutputFullpath: the project XML plus every BTX file the
			// writer made.
			uploader.Upload(ProjName, OutputFullpath, files);

            //終了
            Logger.PrintTraceMessage(Properties.Resources.LogTraceUploadSuccess);
        }

		/// <summary>
		/// ITLファイルのフルパス
		///            　拡張子が.itlでは    固定で必ず.itl
		///              .itlの場合のみ     .と残りを除外する
		///              .ip****.itlの場合  .itl固定で必ず.itl
		/// </summary>
        public string GetITLFullpath()
        {
            // Builds "<output folder>/<project name><suffix>", where the suffix is everything from
            // the first dot of the ITL setting name, followed by "itl".
            string itlSettingIn          = this.Config.ITLSetting;
            int i                        = itlSettingIn.IndexOf(".", System.StringComparison.OrdinalIgnoreCase);
            string strItlKakuchoshi      = "";
            // With no dot the suffix stays empty and becomes ".itl" below.
            if (i >= 0)
            {
                strItlKakuchoshi         = itlSettingIn.Substring(i);
            }
            //.itlの場合
            if (strItlKakuchoshi.Length == 1)
            {
                strItlKakuchoshi         = strItlKakuchoshi + "itl";
            }
            //それ以外の場合
            else
            {
                // Any longer suffix keeps its text and gains ".itl", e.g. setting "set.ip2" with
                // project "Job1" gives "Job1.ip2.itl".
                strItlKakuchoshi         = strItlKakuchoshi + ".itl";
            }


            return OutputFullpath + System.IO.Path.DirectorySeparatorChar + ProjName + strItlKakuchoshi;
        }
    }
}
