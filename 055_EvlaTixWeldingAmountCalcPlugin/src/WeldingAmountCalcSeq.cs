/*
 * Controller for one calculator window. It keeps a working copy of the conditions, owns the form
 * and collects results. The constructor copies the plugin settings, Show adds the form to the
 * viewer, and closing the form copies the working conditions back into the plugin settings. Calc
 * looks up a welding coefficient from the four selections and computes the area, the two leg
 * lengths and the calorie figure. Each result is appended with its own copy of the conditions.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Welders;
using GalleVio;
using GalleVio.AzureDb;
using System.Windows.Forms;
using static EvlaTix.ViewerPluginBase.Program;

namespace EvlaTix.WeldingAmountCalcPlugin
{
    class WeldingAmountCalcSeq
    {
        WeldingAmountCalcForm Form { get; }

        public CalcConfig Config { get; } = new CalcConfig( );

        public CalcResults Results { get; } = new CalcResults( );

        public WeldingAmountCalcSeq( )
        {
            Config.CopyFrom( ViewerPlugin.Config.Calc );
            // Both ratios are reset to 1 on every open, so stored ratios never carry into a new
            // window even though closing saves them.
            Config.LegLengthRatioH = 1;
            Config.LegLengthRatioV = 1;

            Form = new WeldingAmountCalcForm( this );
        }

        public void Validate( )
        {
            Config.Validate( );
        }

        public void Show( )
        {
            Viewer.AddChildForm( Form );

            // The handler is attached after the form has been added, and it removes itself on
            // close.
            Form.FormClosed += Form_FormClosed;
        }

        /// <summary>
        /// Overwrites the four selections and the three numbers from the condition before opening,
        /// and leaves the reset ratios at 1. None of these values are validated here.
        /// </summary>
        public void Show( WeldingCondition condition )
        {
            Config.WireDiameter = condition.WireDiameter;
            Config.WireType = condition.WireType;
            Config.Gas = condition.Gas;
            Config.ProtrudingLength = condition.ProtrudingLength;
            Config.Current = condition.WeldCurrent;
            Config.Volt = condition.WeldVolt;
            Config.Speed = condition.WeldSpeed;

            Show( );
        }

        void Form_FormClosed( object sender, FormClosedEventArgs e )
        {
            Form.FormClosed -= Form_FormClosed;

            // Closing persists the window's conditions, including any ratio changes, into the
            // shared settings.
            ViewerPlugin.Config.Calc.CopyFrom( Config );
        }

        public void Calc( )
        {
            var key = new MachineInfoKey
            {
                WireDiameter = Config.WireDiameter,
                WireType = Config.WireType,
                Gas = Config.Gas,
                ProtrudingLength = Config.ProtrudingLength,
            };

            // The coefficient depends only on the four selections, so current, voltage and speed
            // do not affect which coefficient is fetched.
            var coef = Viewer.Service.GetWeldingCoefficient( key );
            AddLog( this.Method( nameof( Calc ) ), coef.GetDump( ), false );

            var r = new CalcResult( );
            // Copying the conditions into the result keeps it unchanged when the window's
            // conditions are edited later.
            r.Config.CopyFrom( Config );
            r.Area = WelderCalc.CalcArea( coef, Config.Current, Config.Speed );
            // The same function serves both legs with its ratio arguments swapped. With equal
            // ratios the two legs come out equal.
            r.LegLengthV = WelderCalc.CalcLegLength( r.Area, Config.LegLengthRatioV, Config.LegLengthRatioH );
            r.LegLengthH = WelderCalc.CalcLegLength( r.Area, Config.LegLengthRatioH, Config.LegLengthRatioV );
            r.Calorie = WelderCalc.CalcCalorie( Config.Current, Config.Volt, Config.Speed );

            Results.Add( r );

            Toast.Show( ResStr( 1 ) );
        }

        public void DeleteResult( CalcResult result )
        {
            // Removes the first entry equal to the argument. CalcResult does not override Equals,
            // so this matches by reference.
            Results.Remove( result );
        }

        static string ResStr( int no ) => ViewerPlugin.ResStr.Get( nameof( WeldingAmountCalcSeq ), no );
    }
}
