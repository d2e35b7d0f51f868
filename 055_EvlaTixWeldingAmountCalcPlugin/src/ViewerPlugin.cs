/*
 * Plugin entry point. It adds a welding-amount menu entry when the server reports an accessible
 * machine, and it opens the calculator directly, prefilled with a welding condition, unless the
 * menu ID is disabled. It also holds the static settings object and resource table that the other
 * classes share.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.ViewerPluginBase;
using GalleVio.AzureDb;
using System.Collections.Generic;
using static EvlaTix.ViewerPluginBase.Program;

namespace EvlaTix.WeldingAmountCalcPlugin
{
    //
    // ===ViewerPlugin
    //

    public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase
    {
        public override string Name => GetType( ).GetAssemblyName( );

        /// <summary>
        /// Shared resource table. Each class looks up strings under its own class name with a
        /// number.
        /// </summary>
        public static ResString ResStr { get; } = new ResString( Resources.CommonResString.ResourceManager );

        public override IList<MenuItem> GetMenuItems( )
        {
            // Returning null rather than an empty list when no accessible machine exists.
            if ( Viewer.ServerInfo.AccessableMcExists.Not( ) ) return null;

            return new List<MenuItem>( )
            {
                new MenuItem( ResStr2( 1 ), ( ) => new WeldingAmountCalcSeq( ).Show( ),
                    Properties.Resources.WeldingAmountCalc, 1000d, default( MenuCategory ),
                    ResStr2( 2 ), MenuId ),
            };
        }

        /// <summary>
        /// Assembly name followed by the resource name. The same value is checked against the
        /// viewer's disabled-menu list.
        /// </summary>
        public static string MenuId => typeof( ViewerPlugin ).GetAssemblyName( ) + nameof( Properties.Resources.WeldingAmountCalc );

        public override bool Init( ) => true;
        public override bool Term( ) => true;
        public override ConfigBase GetConfig( ) => Config;

        /// <summary>
        /// Shared by every calculator window. Each window copies from it when created and writes
        /// back when closed.
        /// </summary>
        internal static Config Config { get; } = new Config( );

        static string ResStr2( int no ) => ResStr.Get( nameof( ViewerPlugin ), no );

        // 説明： 溶接量計算
        public override bool WeldingAmountCalcSupport => Viewer.DisableAppMenuIds.Contains( MenuId ).Not( );

        /// <summary>
        /// Returns without opening anything when the menu is disabled, so callers do not need to
        /// check WeldingAmountCalcSupport first.
        /// </summary>
        public override void ShowWeldingAmountCalc( WeldingCondition condition )
        {
            if ( WeldingAmountCalcSupport.Not( ) ) return;
            new WeldingAmountCalcSeq( ).Show( condition );
        }
    }
}
