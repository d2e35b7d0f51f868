using System.Runtime.Serialization;
using System.Xml.Serialization;
using Ralvero.Common;
using Ralvero.Common.Data;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// A sensing-tool setting row with its detail (the process, program blocks and tool it measures),
    /// kept as the bytes of DetailsByte; its columns are taken from the detail when it is saved.
    /// </summary>
    public partial class SensingToolSetting : ConfigBase, IMachineFullName
    {
        [XmlIgnore, IgnoreDataMember]
        SensingToolDetail _Detail;

        /// <summary>The detail, read from DetailsByte on first use; setting it writes DetailsByte</summary>
        [XmlIgnore, IgnoreDataMember]
        public SensingToolDetail Detail
        {
            get
            {
                if (_Detail == null)
                {
                    _Detail = new SensingToolDetail();
                    _Detail.FromConfigBytes(DetailsByte);
                }
                return _Detail;
            }
            set
            {
                _Detail = value;
                DetailsByte = value.ToConfigBytes();
            }
        }

        /// <summary>The tool number as shown; "" when no tool is set</summary>
        [XmlIgnore, IgnoreDataMember]
        public string ToolNoStr => ToolNo.ToInt(-1) < 0 ? "" : ToolNo;

        [XmlIgnore, IgnoreDataMember]
        string IMachineFullName.Name { get => EquipmentName; set => EquipmentName = value; }

        /// <summary>The row to save for a detail on its machine</summary>
        public static SensingToolSetting FromDetail(SensingToolDetail detail, IMachineFullName mcInfo)
        {
            var setting = new SensingToolSetting
            {
                Id = detail.Id,
                McId = detail.McId,
                UpdateTime = System.DateTime.Now,
                SettingName = detail.Name,
                WorkPartsNo = detail.WorkPartsNo,
                ProcessName = detail.ProcessName,
                MainPrgNo = detail.MainPrgNo,
                ToolNo = detail.ToolNo.ToString(),
                IsEnabled = detail.IsEnabled,
                Detail = detail,
            };
            setting.CopyMachineFullNameFrom(mcInfo);
            return setting;
        }

        IniFlow<SensingToolSetting> Flow
        {
            get
            {
                var f = new IniFlow<SensingToolSetting>(this);
                f.Add(x => x.Id, "");
                f.Add(x => x.Country, "");
                f.Add(x => x.Company, "");
                f.Add(x => x.Factory, "");
                f.Add(x => x.Building, "");
                f.Add(x => x.LineName, "");
                f.Add(x => x.EquipmentName, "");
                f.Add(x => x.McId, "");
                f.Add(x => x.UpdateTime, default(System.DateTime));
                f.Add(x => x.SettingName, "");
                f.Add(x => x.WorkPartsNo, "");
                f.Add(x => x.ProcessName, "");
                f.Add(x => x.MainPrgNo, "");
                f.Add(x => x.ToolNo, "");
                f.Add(x => x.IsEnabled, false);
                f.AddSetGet<string>(v => { DetailsByte = System.Convert.FromBase64String(v); _Detail = null; },
                    () => System.Convert.ToBase64String(DetailsByte), nameof(DetailsByte), () => "");
                return f;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }
}
