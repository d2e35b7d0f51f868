using System.Runtime.Serialization;
using System.Xml.Serialization;
using Ralvero.Common.Data;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// A high-speed sampling setting row with its detail, kept as the bytes of DetailsByte.
    /// </summary>
    public partial class HighSpeedSamplingSetting : ConfigBase
    {
        [XmlIgnore, IgnoreDataMember]
        HighSpeedSamplingDetail _Detail;

        /// <summary>The detail, read from DetailsByte on first use; setting it writes DetailsByte</summary>
        [XmlIgnore, IgnoreDataMember]
        public HighSpeedSamplingDetail Detail
        {
            get
            {
                if (_Detail == null)
                {
                    _Detail = new HighSpeedSamplingDetail();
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

        /// <summary>The measuring device, kept as its number in MeasDeviceTypeInt</summary>
        [XmlIgnore, IgnoreDataMember]
        public HighSamplingMeasDevice MeasDeviceType
        {
            get => (HighSamplingMeasDevice)MeasDeviceTypeInt.ToInt(0);
            set => MeasDeviceTypeInt = ((int)value).ToString();
        }

        /// <summary>The row of a detail on the machine named (its names copied from it)</summary>
        public static HighSpeedSamplingSetting FromDetail(HighSpeedSamplingDetail detail, MachineInfoKey mcInfo)
        {
            var setting = new HighSpeedSamplingSetting
            {
                Id = detail.Id,
                McId = detail.McId,
                Country = mcInfo.Country,
                Company = mcInfo.Company,
                Factory = mcInfo.Factory,
                Building = mcInfo.Building,
                LineName = mcInfo.LineName,
                EquipmentName = mcInfo.Name,
                UpdateTime = System.DateTime.Now,
                SettingName = detail.Name,
                WorkPartsNo = detail.WorkPartsNo,
                ProcessName = detail.ProcessName,
                MainPrgNo = detail.MainPrgNo,
                IsEnabled = detail.IsEnabled,
                IsEnabledThreshold = detail.IsEnabledThreshold,
                MeasDeviceType = detail.MeasDevice,
            };
            setting.Detail = detail;
            return setting;
        }

        IniFlow<HighSpeedSamplingSetting> Flow
        {
            get
            {
                var f = new IniFlow<HighSpeedSamplingSetting>(this);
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
                f.Add(x => x.IsEnabled, false);
                f.Add(x => x.IsEnabledThreshold, false);
                f.Add(x => x.MeasDeviceTypeInt, "");
                // the detail as it stands (a detail changed in place is written too)
                f.AddSetGet<string>(v => { DetailsByte = System.Convert.FromBase64String(v); _Detail = null; },
                    () => System.Convert.ToBase64String(_Detail?.ToConfigBytes() ?? DetailsByte), nameof(DetailsByte), () => "");
                return f;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }
}
