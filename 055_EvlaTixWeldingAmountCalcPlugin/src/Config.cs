/*
 * Plugin-wide settings. Its only content is the calculation conditions, which are read and written
 * as a child section named "Calc", and validation is passed on to that child.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using System.ComponentModel;

namespace EvlaTix.WeldingAmountCalcPlugin
{
    [TypeConverter( typeof( CommentPropertyConverter ) )]
    class Config : ConfigBase
    {
        public CalcConfig Calc { get; } = new CalcConfig( );

        public Config( )
        {
            Clear( );
        }

        IniFlow<Config> Flow
        {
            get
            {
                var f = new IniFlow<Config>( this );
                f.AddChildConfig( Calc, nameof( Calc ) );
                return f;
            }
        }

        /// <summary>
        /// Returns an empty string here rather than a fixed path of its own.
        /// </summary>
        protected override string DefaultFilePath => "";
        protected override bool ReadInner( IniBase ini ) => Flow.Read( ini );
        protected override bool WriteInner( IniBase ini, bool all ) => Flow.Write( ini, all );

        public override void Validate( )
        {
            Calc.Validate( );
        }
    }
}
