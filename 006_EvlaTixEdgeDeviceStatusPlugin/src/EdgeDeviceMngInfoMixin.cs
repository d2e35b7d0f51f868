/*
 * Classifies an edge device record for display by the time since its last operation write. Under
 * fifteen minutes it shows as running, a removed PC gets a darkened power-off color, and anything
 * else shows as powered off with optional duration text. The legend reuses the same classifier
 * with fixed spans.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics.Contracts;
using GalleVio.SqlServerModel;
using Ralvero.Common.Data;
using GalleVio;
using System.Windows;
using EvlaTix.KMLib;

namespace EvlaTix.EdgeDeviceStatusPlugin
{
	internal static class EdgeDeviceMngInfoMixin
	{
		/// <summary>
		/// 表示情報を返す
		/// </summary>
		public static EdgeDeviceMngDisplayInfo DisplayInfo( this GalleVio.EdgeDeviceMngInfo info )
		{
			DateTime lastDate = info.OperationWriteUtcTime.ToDateTime();
			// If the first-access year or the last-write year is not after 2000, the span is
			// forced to ten years, so the device never counts as running.
			TimeSpan span = (info.FirstAccessDate.Year > 2000 && lastDate.Year > 2000 ) ? DateTime.UtcNow - lastDate : 10.Year();

			// A removal date counts only when it is later than the database default date.
			return DisplayInfo( info.PcRemovalDate.Ticks > GalleVio.EdgeDeviceMngInfo.DbDefaultDate.Ticks, span, true );
		}

		/// <summary>
		/// 表示情報を返す
		/// </summary>
		/// <param name="span">time span where the pc is not working.</param>
		private static EdgeDeviceMngDisplayInfo DisplayInfo( bool pcRemoval, TimeSpan span, bool detailStateText )
		{
			// get text
			string GetPcPowerOffStateText()
			{
				string res = ResStr( 2 );
				if ( detailStateText.Not() ) return res;

				if ( span < 1.Hour() ) return string.Format( ResStr( 3 ), res, ( span.TotalMinutes ).ToInt() );
				if ( span < 1.Day() ) return string.Format( ResStr( 4 ), res, ( span.TotalHours ).ToInt() );
				if ( span < 7.Day() ) return string.Format( ResStr( 5 ), res );
				if ( span < 30.Day() ) return string.Format( ResStr( 6 ), res );
				return string.Format( ResStr( 7 ), res );
			};

			// 緑
			if ( span < 15.Minute() ) return new EdgeDeviceMngDisplayInfo { StateText = ResStr( 1 ), BackColor = OperationType.StableRun.GraphColor(), NotWorkingTime = span };

			// 黒: No.7 電源OFF
			if ( pcRemoval ) return new EdgeDeviceMngDisplayInfo { StateText = ResStr( 8 ), BackColor = OperationType.ECUVoltage_IG_OFF_24V.GraphColor().Blend( System.Drawing.Color.Black, 0.4 ), NotWorkingTime = 20.Year() };

			// No.7 電源OFF
			return new EdgeDeviceMngDisplayInfo { StateText = GetPcPowerOffStateText(), BackColor = OperationType.ECUVoltage_IG_OFF_24V.GraphColor(), NotWorkingTime = span };
		}

		/// <summary>
		/// マップ中で使用する色に関する情報を返す
		/// </summary>
		public static List<EdgeDeviceMngDisplayInfo> GetLegendDisplayInfos()
		{
			return List.New(
			new EdgeDeviceMngDisplayInfo[]
			{
				EdgeDeviceMngInfoMixin.DisplayInfo(false, 0.Day(), false ) ,
				EdgeDeviceMngInfoMixin.DisplayInfo(false, 1.Day(), false ) ,
				EdgeDeviceMngInfoMixin.DisplayInfo(true, 1.Day(), false ),
			} );
		}

		private static string ResStr( int no ) => ViewerPlugin.ResStr.Get( nameof( EdgeDeviceMngInfoMixin ), no );
	}
}
