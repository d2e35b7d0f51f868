using System;
using System.IO;
using System.Runtime.Serialization;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLL.Configs;
using GalleVio.Remotes;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// What the image judge configs (tool wear, chip detection) share: machine, camera, timing, photo
    /// search range, filter and the judge's on/off, with the checks the config editors call.
    /// </summary>
    public abstract class ImageJudgeConfigBase : ConfigBase, IImageJudgeConfig
    {
        public string Id { get; set; } = DateGuid.NewStr();
        public string McId { get; set; } = "";
        public string Name { get; set; } = "";
        public DateTimeOffset UpdateDate { get; set; } = DateTimeOffset.Now;
        public int ToolNo { get; set; } = -1;
        public string CameraName { get; set; } = "";
        public int CameraIndex { get; set; }
        public RemoteCameraTiming Timing { get; set; } = RemoteCameraTiming.ProcessEnd;
        public bool JudgeEnabled { get; set; }
        public int MacroValue { get; set; }
        public DateTimeOffset SearchBeginDate { get; set; } = DateTimeOffset.Now.Date.AddDays(-7);
        public DateTimeOffset SearchEndDate { get; set; } = DateTimeOffset.Now.Date;
        public string RemoteMcId { get; set; } = "";
        public ImageJudgeFilterConfig Filter { get; set; } = new ImageJudgeFilterConfig();

        public abstract ImageJudgeType ImageJudgeType { get; }
        public Range<int> MacroValueRange => new Range<int>(0, 99999999);
        public virtual string StateText => "";
        public virtual void ResetState() { }

        public void ValidateMcId()
        {
            if (McId.IsNullOrEmpty()) PipeApp.ThrowException(ResStr("ImageJudgeConfig", 1));
        }

        public void ValidateCamera()
        {
            if (CameraName.IsNullOrEmpty()) PipeApp.ThrowException(ResStr("ImageJudgeConfig", 2));
        }

        public void ValidateTool()
        {
            if (ImageJudgeType.ToolSupport() && ToolNo < 0) PipeApp.ThrowException(ResStr("ImageJudgeConfig", 3));
        }

        public override void Validate()
        {
            MacroValue = MacroValueRange.ValidateValue(MacroValue);
        }

        public virtual void ValidateAll()
        {
            Validate();
            if (Name.IsNullOrEmpty()) PipeApp.ThrowException(ResStr("ImageJudgeConfig", 4));
            ValidateMcId();
            ValidateTool();
            ValidateCamera();
        }

        /// <summary>A deep copy (the filter and the lists too): ConfigBase's copy through the ini, which holds the config's bytes</summary>
        IImageJudgeConfig IImageJudgeConfig.Clone() => (IImageJudgeConfig)Clone();

        protected override bool ReadInner(IniBase ini)
        {
            var text = ini.GetValue("Config", "");
            if (text != "") FromConfigBytes(Convert.FromBase64String(text));
            return true;
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            ini.SetValue("Config", Convert.ToBase64String(ToConfigBytes()));
            return true;
        }

        public byte[] ToConfigBytes()
        {
            using (var stream = new MemoryStream())
            {
                new DataContractSerializer(GetType()).WriteObject(stream, this);
                return stream.ToArray();
            }
        }

        public void FromConfigBytes(byte[] bytes)
        {
            using (var stream = new MemoryStream(bytes))
            {
                var read = new DataContractSerializer(GetType()).ReadObject(stream);
                foreach (var p in GetType().GetProperties())
                    if (p.CanWrite && p.CanRead && p.GetIndexParameters().Length == 0) p.SetValue(this, p.GetValue(read));
            }
        }

        protected static string ResStr(string section, int no) => PipeApp.ResStr.Get(section, no);
    }
}
