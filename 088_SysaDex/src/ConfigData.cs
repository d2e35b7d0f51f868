using System;
using System.Collections.Generic;
using System.IO;
using System.Text;
using LitJson;
using SysaDex.Properties;

namespace SysaDex
{
    /// <summary>
    /// Conversion settings. The fields are those of the conf file Bridavel writes (its Config
    /// class), so the same JSON file serves as this program's own settings file (SysaDex.conf
    /// beside the exe) and as the conf file Bridavel passes on the command line.
    /// </summary>
    public class ConfigData
    {
        public string RobotFile = "";
        public string WorkFile = "";
        public string TeachingFile = "";
        public string MachineDataFile = "";
        public string ITLSetting = "";
        public string OutputFolder = "";
        public string LANMEVEL_URL = "";
        public string LANMEVEL_User = "";
        public string LANMEVEL_Password = "";
        public double UVChangeThreshold = 0.0;
        public string RobotType = "";
        public List<int> RobotLayers = new List<int>();
        public List<int> WorkLayers = new List<int>();
        public string WorkPartName = "";
        public RSTDefinition R1TravelingAxis = new RSTDefinition();
        public RSTDefinition R2TravelingAxis = new RSTDefinition();
        public UVDefinition UVAxis = new UVDefinition();

        static ConfigData()
        {
            // Bridavel writes its layer lists as strings
            JsonMapper.RegisterImporter<string, int>(s => int.Parse(s));
        }

        /// <summary>
        /// Reads SysaDex.conf beside the exe; defaults when it is missing or unreadable.
        /// </summary>
        public static ConfigData ReadSetting()
        {
            string err;
            ConfigData config = ReadSettingBRIDAVEL(FileUtil.GetAppConfFilePath(), out err);
            return config ?? new ConfigData();
        }

        public static void WriteSetting(ConfigData config)
        {
            JsonWriter writer = new JsonWriter();
            writer.PrettyPrint = true;
            JsonMapper.ToJson(config, writer);
            File.WriteAllText(FileUtil.GetAppConfFilePath(), writer.ToString(), new UTF8Encoding(false));
        }

        /// <summary>
        /// Reads the JSON conf file Bridavel writes. Returns null with the message in err when the
        /// file is missing or not valid.
        /// </summary>
        public static ConfigData ReadSettingBRIDAVEL(string path, out string err)
        {
            err = "";
            if (!File.Exists(path))
            {
                err = string.Format(Resources.ErrConfigBRIDAVELNotExist, path);
                return null;
            }
            ConfigData config = null;
            try
            {
                config = JsonMapper.ToObject<ConfigData>(File.ReadAllText(path, Encoding.UTF8));
            }
            catch (Exception)
            {
                config = null;
            }
            if (config == null)
            {
                err = string.Format(Resources.ErrConfigBRIDAVELInvalidJSON, path);
            }
            return config;
        }

        /// <summary>
        /// checkInput: input files, ITL setting and output folder; checkParams: axis limits;
        /// checkLanmevel: LANMEVEL server settings. Returns false with the first message in err.
        /// </summary>
        public static bool CheckConfig(ConfigData config, bool checkInput, bool checkParams, bool checkLanmevel, out string err)
        {
            err = "";
            if (checkInput)
            {
                err = CheckFile(config.RobotFile, Resources.ErrInputRobotFile, Resources.ErrRobotFileNotExist)
                    ?? CheckFile(config.WorkFile, Resources.ErrInputWorkFile, Resources.ErrWorkFileNotExist)
                    ?? CheckFile(config.TeachingFile, Resources.ErrInputTeachFile, Resources.ErrTeachFileNotExist)
                    ?? (string.IsNullOrEmpty(config.MachineDataFile) ? null
                        : CheckFile(config.MachineDataFile, "", Resources.ErrMachineDataFileNotExist))
                    ?? (string.IsNullOrEmpty(config.ITLSetting) ? Resources.ErrInputITLSetting : null)
                    ?? CheckOutputFolder(config.OutputFolder)
                    ?? "";
                if (err != "")
                {
                    return false;
                }
            }
            if (checkParams)
            {
                RSTDefinition[] rsts = { config.R1TravelingAxis, config.R2TravelingAxis };
                foreach (RSTDefinition rst in rsts)
                {
                    if (rst.R.Min > rst.R.Max || rst.S.Min > rst.S.Max || rst.T.Min > rst.T.Max)
                    {
                        err = Resources.ErrInputRSTNotNumber;
                        return false;
                    }
                }
                if (config.UVAxis.U.Min > config.UVAxis.U.Max || config.UVAxis.V.Min > config.UVAxis.V.Max)
                {
                    err = Resources.ErrInputUVNotNumber;
                    return false;
                }
            }
            if (checkLanmevel)
            {
                Uri uri;
                if (!Uri.TryCreate(config.LANMEVEL_URL, UriKind.Absolute, out uri))
                {
                    err = Resources.ErrInputMUJINURL;
                }
                else if (string.IsNullOrEmpty(config.LANMEVEL_User))
                {
                    err = Resources.ErrInputLANMEVELUser;
                }
                else if (string.IsNullOrEmpty(config.LANMEVEL_Password))
                {
                    err = Resources.ErrInputLANMEVELPassword;
                }
                if (err != "")
                {
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// The checks of the conf file from Bridavel before a batch conversion: the inputs, and the
        /// robot type and work part that stand in for the selection dialogs.
        /// </summary>
        public static bool CheckRoughlyBRIDAVEL(ConfigData config, out string err)
        {
            if (!CheckConfig(config, true, false, false, out err))
            {
                return false;
            }
            if (string.IsNullOrEmpty(config.RobotType))
            {
                err = Resources.ErrInputRobotType;
            }
            else if (string.IsNullOrEmpty(config.WorkPartName))
            {
                err = Resources.ErrInputWorkPartName;
            }
            return err == "";
        }

        private static string CheckFile(string path, string errEmpty, string errNotExist)
        {
            if (string.IsNullOrEmpty(path))
            {
                return errEmpty;
            }
            return File.Exists(path) ? null : string.Format(errNotExist, path);
        }

        private static string CheckOutputFolder(string folder)
        {
            if (string.IsNullOrEmpty(folder))
            {
                return Resources.ErrInputOutputFolder;
            }
            try
            {
                folder = Path.GetFullPath(folder);
            }
            catch (Exception)
            {
                return string.Format(Resources.ErrOutputFolderInvalid, folder);
            }
            return Directory.Exists(folder) ? null : string.Format(Resources.ErrOutputFolderNotExist, folder);
        }
    }
}
