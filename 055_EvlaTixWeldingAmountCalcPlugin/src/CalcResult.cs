/*
 * One calculation result. It holds its own copy of the input conditions along with the computed
 * area, the two leg lengths and the heat input. Display strings use one decimal place for the area
 * and leg lengths, and digit grouping for the calorie figure.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using static EvlaTix.ViewerPluginBase.Program;

namespace EvlaTix.WeldingAmountCalcPlugin
{
    class CalcResult
    {
        public CalcConfig Config { get; } = new CalcConfig( );

        public double Area { get; set; }
        public double LegLengthV { get; set; }
        public double LegLengthH { get; set; }
        public double Calorie { get; set; }

        public string AreaStr => Area.ToString( "f1", "0" );
        public string LegLengthVStr => LegLengthV.ToString( "f1", "0" );
        public string LegLengthHStr => LegLengthH.ToString( "f1", "0" );
        public string CalorieStr => Calorie.ToString( "#,0", "0" );
    }
}
