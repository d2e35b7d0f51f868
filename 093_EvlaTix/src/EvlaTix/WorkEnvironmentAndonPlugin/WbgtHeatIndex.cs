/*
 * Converts temperature and relative humidity into an integer WBGT value, using a lookup table
 * inside the table's ranges and a linear approximation outside them. A debug method writes a grid
 * of computed values to a CSV file in the document folder.
 */
using System.Collections.Generic;
using System.Linq;
using System.Text;
using Ralvero.Common.Data;

using cf = Ralvero.Common.Data;
using utils = EvlaTix.KMLib.App;

namespace EvlaTix.WorkEnvironmentAndonPlugin
{
    internal static class WbgtHeatIndex
    {
        public static float GetWbgtValue(float temp, float humi)
        {
            // A NaN or otherwise non-value input makes the result NaN, which the WBGT item carries
            // for that time.
            if (temp.IsValue().Not() || humi.IsValue().Not()) return float.NaN;

            // Both inputs are rounded to integers before the range check, so 24.6 °C and 59.4 %
            // are looked up as 25 and 59.
            var tempInt = temp.Round().ToInt();
            var humiInt = humi.Round().ToInt();

            if (WbgtTable.TempRange.Contains(tempInt) && WbgtTable.HumiRange.Contains(humiInt))
            {
                return WbgtTable.Get(tempInt, humiInt);
            }
            // The approximation is rounded to a whole number to match the table's integer values.
            // For example, Get(35, 50) is about 30.47 and is returned as 30.
            return WbgtApprox.Get(tempInt, humiInt).Round().ToInt();
        }

        public static void DebugAllValuesToCsv()
        {
            var humiRange = new cf.Range<int>(0, 100);
            var tempRange = new cf.Range<int>(0, 100, 5);

            var lines = new List<string>();

            // The header row lists the column values 0 to 100 in steps of 5, each followed by "%".
            lines.Add("," + tempRange.GetValues().ToList(x => $"{x}%").JoinStr(","));

            // Rows run from 100 down to 0, one per integer. Each row starts with a label formatted
            // from resource string 1.
            foreach (var temp in humiRange.GetValues().OrderByDescending(x => x))
            {
                lines.Add(Res(1).FormatStr(temp) + tempRange.GetValues().ToList(humi => "{0}".FormatStr(GetWbgtValue(temp, humi))).JoinStr(","));
            }

            System.IO.DirectoryInfo dir = utils.DocPath.ToDir();
            dir.GetFile("WbgtHeatIndex_test.csv").WriteAllText(lines.JoinCRLF(), Encoding.UTF8);
        }

        private static string Res(int no)
        {
            return ViewerPlugin.ResStr.Get(nameof(WbgtHeatIndex), no);
        }
    }

    internal static class WbgtApprox
    {
        public static double SR => 0.29064789;
        public static double WS => 0;
        public static double Get(double ta, double rh)
        {
            return 0.735 * ta + 0.0374 * rh + 0.00292 * ta * rh + 7.619 * SR - 4.557 * SR * SR - 0.0572 * WS - 4.064;
        }
    }
}
