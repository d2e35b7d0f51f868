/*
 * Holds one set of welding conditions: four string selections (wire diameter, wire type, gas,
 * protruding length) and five numbers (current, voltage, speed and the two leg-length ratios).
 * Flow maps each property to an INI entry with its default, and ReadInner and WriteInner both go
 * through it. Validate brings each value back into an allowed set. The string options come from a
 * GMAW machine-info key, and the numbers are held to fixed ranges. Wire type and gas are stored as
 * keys but checked through their display names.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using GalleVio;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;

namespace EvlaTix.WeldingAmountCalcPlugin
{
    [TypeConverter( typeof( CommentPropertyConverter ) )]
    class CalcConfig : ConfigBase
    {
        public string WireDiameter { get; set; } = "";
        public string WireType { get; set; } = "";
        public string Gas { get; set; } = "";
        public string ProtrudingLength { get; set; } = "";

        public double Current { get; set; }
        public double Volt { get; set; }
        public double Speed { get; set; }
        public double LegLengthRatioV { get; set; }
        public double LegLengthRatioH { get; set; }

        public CalcConfig( )
        {
            Clear( );
        }

        /// <summary>
        /// Builds a new IniFlow bound to this instance on every access. Numeric defaults are 100
        /// for current, voltage and speed, and 1 for both ratios. String defaults are empty.
        /// </summary>
        IniFlow<CalcConfig> Flow
        {
            get
            {
                var f = new IniFlow<CalcConfig>( this );
                f.Add( x => x.WireDiameter, "" );
                f.Add( x => x.WireType, "" );
                f.Add( x => x.Gas, "" );
                f.Add( x => x.ProtrudingLength, "" );
                f.Add( x => x.Current, 100d );
                f.Add( x => x.Volt, 100d );
                f.Add( x => x.Speed, 100d );
                f.Add( x => x.LegLengthRatioV, 1d );
                f.Add( x => x.LegLengthRatioH, 1d );
                return f;
            }
        }

        protected override bool ReadInner( IniBase ini ) => Flow.Read( ini );

        protected override bool WriteInner( IniBase ini, bool all ) => Flow.Write( ini, all );

        /// <summary>
        /// Wire type and gas are checked by name against the name lists, and the setters then turn
        /// the result back into the stored key. Current, voltage and speed use bounds 0 to 999, and
        /// the ratios use bounds 1 to 999.
        /// </summary>
        public override void Validate( )
        {
            WireDiameter = WireDiameters.ValidateValue( WireDiameter );
            WireTypeName = WireTypeNames.ValidateValue( WireTypeName );
            GasName = GasNames.ValidateValue( GasName );
            ProtrudingLength = ProtrudingLengths.ValidateValue( ProtrudingLength );

            Current = CurrentRange.ValidateValue( Current );
            Volt = VoltRange.ValidateValue( Volt );
            Speed = SpeedRange.ValidateValue( Speed );
            LegLengthRatioV = LegLengthRatioRange.ValidateValue( LegLengthRatioV );
            LegLengthRatioH = LegLengthRatioRange.ValidateValue( LegLengthRatioH );
        }

        /// <summary>
        /// Display name for the stored wire-type key. The setter converts a name back into a key,
        /// so WireType always holds the key form.
        /// </summary>
        public string WireTypeName
        {
            get => WireTypeMixIn.FromString( WireType ).Name( );
            set => WireType = WireTypeMixIn.FromString( value ).Key( );
        }

        public string GasName
        {
            get => GasMixIn.FromString( Gas ).Name( );
            set => Gas = GasMixIn.FromString( value ).Key( );
        }

        /// <summary>
        /// Shared by every instance. It selects the GMAW process, so all four option lists below
        /// come from GMAW machine data.
        /// </summary>
        static MachineInfoKey MachineInfoKey { get; } = new MachineInfoKey( ) { MajorType = MachineMajorType.GMAW };

        /// <summary>
        /// Blank and whitespace entries are removed before the lists are used for validation. A new
        /// list is built on every read.
        /// </summary>
        public List<string> WireDiameters => MachineInfoKey.WireDiameters.RemoveNullOrWhiteSpace( ).ToList( );
        public List<string> WireTypeNames => MachineInfoKey.WireTypeNames.RemoveNullOrWhiteSpace( ).ToList( );
        public List<string> GasNames => MachineInfoKey.GasNames.RemoveNullOrWhiteSpace( ).ToList( );
        public List<string> ProtrudingLengths => MachineInfoKey.ProtrudingLengths.RemoveNullOrWhiteSpace( ).ToList( );

        public Range<double> CurrentRange
        {
            get => Range.New( 0d, 999d, 0.001 );
        }

        public Range<double> VoltRange
        {
            get => Range.New( 0d, 999d, 0.001 );
        }

        public Range<double> SpeedRange
        {
            get => Range.New( 0d, 999d, 0.001 );
        }

        /// <summary>
        /// The lower bound of 1 keeps a ratio from being zero, and the leg-length calculation and
        /// the view divide by these ratios.
        /// </summary>
        public Range<double> LegLengthRatioRange
        {
            get => Range.New( 1d, 999d, 1d );
        }
    }
}
