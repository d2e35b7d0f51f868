/*
 * Tracks the smallest and largest value seen for each machine axis. The constructor gives every
 * axis from McAxisTypeMixIn.GetAll a range with both bounds NaN, SetValue widens one range per
 * value, and ToDbStroke maps the X, Y and Z ranges into a McStrokes row for one machine and path.
 */
using Ralvero.Common.Data;
using EvlaTix.KML.Configs;
using EvlaTix.KMLib;
using GalleVio.SqlServerModel;
using System;
using System.Collections.Generic;
using System.Linq;

namespace EvlaTix.KML.Machine
{
	public class McStrokeValues : Dictionary<McAxisType, Range<double>>
	{
		public McStrokeValues( )
		{
			this.Initialize( McAxisTypeMixIn.GetAll( ), x => new Range<double>( double.NaN, double.NaN, 1 ) );
		}

		public void	SetValue( McAxisType axis, double value )
		{
			var v = this[ axis ];
			// A bound failing IsValue is replaced outright; otherwise it only widens, so values 5
			// then 3 give Min 3 and Max 5.
			if ( ! v.Min.IsValue( ) || v.Min > value )
				v.Min = value;
			if ( ! v.Max.IsValue( ) || v.Max < value )
				v.Max = value;
			this[ axis ] = v;
		}

		public void	CopyFrom( McStrokeValues source )
		{
			// Axes absent from source keep their current range.
			foreach ( var key in source.Keys.ToList( ) )
				this[ key ] = source[ key ];
		}

		public McStrokes	ToDbStroke( string mcid, int pathNo )
		{
			return new McStrokes
			{
				McId = mcid
			,	PathNo = pathNo
			,	StrokeXMin = ToNullableValue( this[ McAxisType.X ].Min )
			,	StrokeXMax = ToNullableValue( this[ McAxisType.X ].Max )
			,	StrokeYMin = ToNullableValue( this[ McAxisType.Y ].Min )
			,	StrokeYMax = ToNullableValue( this[ McAxisType.Y ].Max )
			,	StrokeZMin = ToNullableValue( this[ McAxisType.Z ].Min )
			,	StrokeZMax = ToNullableValue( this[ McAxisType.Z ].Max )
			};
		}

		private double?	ToNullableValue( double value )
		{
			// Bounds failing IsValue are written as null rather than as a number.
			if ( ! value.IsValue( ) )
				return ( null );
			return ( value.ToNullable( ) );
		}

		#region AddressByMachineModel

		/// <summary>
		/// Each getter builds a new instance; Exlm2 and Exlm3 share G531 and differ only in bit.
		/// </summary>
		public static McAdress	Exlm1Address
		{
			get
			{
				return ( new McAdress
				{
					Unit		= McAdressUnit.Gselect
				,	AddressNo	= "G007"
				,	Bit			= 6
				} );
			}
		}
		public static McAdress	Exlm2Address
		{
			get
			{
				return ( new McAdress
				{
					Unit		= McAdressUnit.Gselect
				,	AddressNo	= "G531"
				,	Bit			= 6
				} );
			}
		}
		public static McAdress	Exlm3Address
		{
			get
			{
				return ( new McAdress
				{
					Unit		= McAdressUnit.Gselect
				,	AddressNo	= "G531"
				,	Bit			= 7
				} );
			}
		}

		#endregion

		#region helper

		private static string ResStr( int no )
		{
			return ( EvlaTix.FanucLib.FanucApp.ResStr.Get( "McStrokeValue", no ) );
		}

		#endregion
	}
}
