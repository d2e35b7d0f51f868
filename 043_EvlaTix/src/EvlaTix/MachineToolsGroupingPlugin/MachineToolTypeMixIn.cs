/*
 * Maps each MachineToolType to its display name, icon, stroke labels and work-size axis letter,
 * and picks a machine's stroke pair for that type. None gives empty, zero or placeholder values.
 * Any value outside the enum throws ArgumentOutOfRangeException. Text comes from the plugin's
 * shared resource lookup, under the key "MachineToolType" and a number.
 */
using System.Collections.Generic;
using System;

using Ralvero.Common.Data;
using GalleVio;
using EvlaTix.KMLib;
using GalleVio.SqlServerModel;
using EvlaTix.KMLib.Mc;
using System.Linq;
using System.Drawing;
using Res = EvlaTix.MachineToolsGroupingPlugin.Properties.Resources;

namespace EvlaTix.MachineToolsGroupingPlugin
{
	public static class MachineToolTypeMixIn
	{
		public static List<MachineToolType> GetAll() => EnumMixIn.GetAll<MachineToolType>();

		public static string GetName( this MachineToolType type ) => type switch {
			MachineToolType.None => "",
			MachineToolType.Machining => ResStr(1),
			MachineToolType.Lathe => ResStr(2),
			_ => throw new ArgumentOutOfRangeException( nameof(type), type, null )
		};

		/// <summary>
		/// None never matches a machine, so filtering by None yields nothing.
		/// </summary>
		public static bool MatchType( this MachineInfo mc, MachineToolType type ) => type switch {
			MachineToolType.None => false,
			MachineToolType.Machining => mc.GetMtType().IsMachining(),
			MachineToolType.Lathe => mc.GetMtType().IsLathe(),
			_ => throw new ArgumentOutOfRangeException( nameof(type), type, null )
		};

		public static ( string,string ) GetStrokeNames( this MachineToolType type ) =>
			bs( type switch {
				MachineToolType.None => ( "", "" ),
				MachineToolType.Machining => ( ResStr( 3 ), ResStr( 4 ) ),
				MachineToolType.Lathe => ( ResStr( 5 ), ResStr( 6 ) ),
				_ => throw new ArgumentOutOfRangeException( nameof( type ), type, null )
			} );
		/// <summary>
		/// Adds the "[mm]" unit to both labels, so None still yields ("[mm]", "[mm]").
		/// </summary>
		internal static (string,string) bs((string,string) name) => (name.Item1 + "[mm]", name.Item2 + "[mm]");

		/// <summary>
		/// Uses only the first stroke record, or (0, 0, 0) when there is none. Machining pairs X
		/// with Y and Lathe pairs X with Z. For example, strokes (500, 400, 300) give (500, 400)
		/// for Machining and (500, 300) for Lathe.
		/// </summary>
		public static ( double, double ) GetStrokes( this MachineInfo mc, MachineToolType type ) {
			( double x, double y, double z ) =
				((MachineInfoKey)mc).Strokes.FirstOrDefault()?.CalcStrokes() ?? ( 0, 0, 0 );
			return type switch {
				MachineToolType.None => ( 0, 0 ),
				MachineToolType.Machining => ( x, y ),
				MachineToolType.Lathe => ( x, z ),
				_ => throw new ArgumentOutOfRangeException( nameof( type ), type, null )
			};
		}

		/// <summary>
		/// None builds a new 1x1 bitmap on every call.
		/// </summary>
		public static Bitmap GetIcon( this MachineToolType type ) => type switch {
			MachineToolType.None => new Bitmap( 1, 1 ),
			MachineToolType.Machining => Res.MachiningBig,
			MachineToolType.Lathe => Res.LatheBig,
			_ => throw new ArgumentOutOfRangeException( nameof( type ), type, null )
		};

		public static string GetWorkSizeSecondValueLiteral(this MachineToolType type) {
			return type switch {
				MachineToolType.None => "",
				MachineToolType.Machining => "Y",
				MachineToolType.Lathe => "Z",
				_ => throw new ArgumentOutOfRangeException("type", type, null)
			};
		}

		private static string ResStr( int no ) => ViewerPlugin.ResStr.Get( nameof( MachineToolType ), no );
	}
}
