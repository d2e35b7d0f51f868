// Stand-in for the server's welding coefficient (GetWeldingCoefficient): the melting rate coefficients A and B of the row
// of welding_coefficients.csv with the machine key's wire diameter, wire type, gas and protruding length; null when no row has them.
using System.Linq;
using System.ServiceModel;
using GalleVio;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetWeldingCoefficient", ReplyAction = MainServiceNs.Ns + "/IMainService/GetWeldingCoefficientResponse")]
        WeldingCoefficient GetWeldingCoefficient(string loginKey, MachineInfoKey mcInfo);
    }

    public partial class MainService
    {
        /// <summary>A row of welding_coefficients.csv (wire type and gas by key or name)</summary>
        public class WeldingCoefficientRow
        {
            public double WireDiameter { get; set; }
            public string WireType { get; set; } = "";
            public string Gas { get; set; } = "";
            public double ProtrudingLength { get; set; }
            public double A { get; set; }
            public double B { get; set; }
        }

        public WeldingCoefficient GetWeldingCoefficient(string loginKey, MachineInfoKey mcInfo)
        {
            Get(loginKey);
            var row = ReadRecords<WeldingCoefficientRow>("welding_coefficients.csv").FirstOrDefault(x =>
                x.WireDiameter == double.Parse(mcInfo.WireDiameter) && x.ProtrudingLength == double.Parse(mcInfo.ProtrudingLength)
                && WireTypeMixIn.FromString(x.WireType) == WireTypeMixIn.FromString(mcInfo.WireType)
                && GasMixIn.FromString(x.Gas) == GasMixIn.FromString(mcInfo.Gas));
            return row == null ? null : new WeldingCoefficient { A = row.A, B = row.B };
        }
    }
}
