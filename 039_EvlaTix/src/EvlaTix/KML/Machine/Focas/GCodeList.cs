/*
 * Loads a table of G-code numbers from a CSV file into a map keyed first by type and then by code,
 * and answers lookups and membership checks against it. Init either derives the file name from the
 * CNC and machine types or takes a path directly. Both routes go through Read, which rebuilds the
 * whole table, so the indexer and ContainsKey methods only see rows from the last Read.
 */
using EvlaTix.KMLL;
using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KML.Machine;
using EvlaTix.KMLib;
using EvlaTix.NcLib;

namespace EvlaTix.KML.Machine.Focas
{
	public class GCodeList
	{
		/// <summary>
		/// The outer key is the first CSV column, the inner key the second, and the value the
		/// third; a row "1,3,2.5" ends up as Items[1][3] = 2.5.
		/// </summary>
		private Dictionary<int, Dictionary<int, double>> Items { get; } = new Dictionary<int, Dictionary<int, double>>();

        /// <summary>
        /// Throws KeyNotFoundException when either key is absent, so check with ContainsKey first.
        /// </summary>
        public double this[int type, int gData] => Items[type][gData];

        /// <summary>
        /// When no file name matches the combination, the error is reported and shown, and 16.csv
        /// is loaded instead, so a table still loads.
        /// </summary>
        public bool Init(CncType cncType, MtType mtType, GCodeType gType = GCodeType.名称)
		{
			return Skin.ExceptionResult(delegate
			{
				string fileType = CreateFileTypeStr(cncType, mtType, gType);
				if (fileType == "")
				{
					Program.SetErr(ResStr(1));
					Toast.Show(ResStr(1));
					fileType = "16";
				}
				if (!Read($"{Program.Logger.ExeResourcesDir}\\GCodeList\\{fileType}.csv"))
				{
					Program.ThrowException();
				}
			});
		}
        
		public bool Init(string filePath)
		{
			return Skin.ExceptionResult(delegate
			{
				if (!Read(filePath))
				{
					Program.ThrowException();
				}
			});
		}

		/// <summary>
		/// T16I maps S15 to "15", S16/S18/S21/S0/PM to "16", the S30 group to "30" and other CNCs
		/// to cncType.Str. UAWシリーズ/UAXシリーズ add "T_" plus the gType text, so S31 gives "30T_"
		/// followed by gType.GCodeTypeToStr(). Lシリーズ gives "L" for any CNC, and everything else
		/// gives "".
		/// </summary>
		private static string CreateFileTypeStr(CncType cncType, MtType mtType, GCodeType gType)
		{
            if (mtType.Equals(MtType.T16I) && cncType.EqualsAny(new CncType[]{ CncType.S15 }))
            {
                return "15";
            }
            else if(mtType.Equals(MtType.T16I) && cncType.EqualsAny(new CncType[]{ CncType.S16, CncType.S18,CncType.S21, CncType.S0, CncType.PM }))
            {
                return "16";
            }
            else if( mtType.Equals(MtType.T16I) && cncType.EqualsAny(new CncType[]{ CncType.S30, CncType.S31, CncType.S32, CncType.S35, CncType.PD,CncType.PH }))
            {
                return "30";
            }
            else if( mtType.Equals(MtType.T16I))
            {
                return cncType.Str;
            }
            else if ( mtType.EqualsAny(new MtType[]{ MtType.UAWシリーズ , MtType.UAXシリーズ}) && cncType.EqualsAny(new CncType[]{ CncType.S16,CncType.S18,CncType.S21,CncType.S0,CncType.PM}))
            {
                return $"16T_{gType.GCodeTypeToStr()}";
            }
            else if ( mtType.EqualsAny(new MtType[]{ MtType.UAWシリーズ , MtType.UAXシリーズ}) && cncType.EqualsAny(new CncType[]{ CncType.S15}))
            {
                return $"15T_{gType.GCodeTypeToStr()}";
            }
            else if ( mtType.EqualsAny(new MtType[]{ MtType.UAWシリーズ , MtType.UAXシリーズ}) && cncType.EqualsAny(new CncType[]{ CncType.S30 ,CncType.S31 , CncType.S32 , CncType.S35 , CncType.PD , CncType.PH }))
            {
                return $"30T_{gType.GCodeTypeToStr()}";
            }
            else if( mtType.EqualsAny(new MtType[]{ MtType.Lシリーズ}))
            {
                return "L";
            }
            return "";
        }

		private bool Read(string path)
		{
			return Skin.ExceptionResult(delegate
			{
				Program.AddLog("GCodeList.Read " + path, false);
				Csv csv = new Csv();
				if (!csv.Read(path))
				{
					Program.ThrowException(ResStr(2) + path);
				}
				// Old entries are dropped first, so a later Read replaces the table instead of
				// merging into it.
				Items.Clear();
				// Skip(1) drops the header row, and rows with fewer than two cells, such as blank
				// lines, are ignored.
				IEnumerable<List<string>> rows = from p in csv.Skip(1)
					where p.Count > 1
					select p;
				foreach (List<string> item in rows)
				{
					if (!item[0].IsInt() || !item[1].IsInt() || !item[2].IsDbl())
					{
						Program.ThrowException(ResStr(3));
					}
					int type = item[0].ToInt();
					int gData = item[1].ToInt();
					double value = item[2].ToDbl();
					if (!Items.ContainsKey(type))
					{
						Items.Add(type, new Dictionary<int, double>());
					}
					// A repeated type/code pair overwrites the earlier value, so the last row
					// wins.
					Items[type][gData] = value;
				}
			});
		}

		public bool ContainsKey(int type, int gData)
		{
			if (!Items.ContainsKey(type))
			{
				return false;
			}
			if (!Items[type].ContainsKey(gData))
			{
				return false;
			}
			return true;
		}
		
		/// <summary>
		/// Searches the values of one type, not its keys, by exact double comparison in a linear
		/// scan.
		/// </summary>
		public bool ContainsKey_Value(int type, double gcode)
		{
			if (!Items.ContainsKey(type))
			{
				return false;
			}
			if (!Items[type].ContainsValue(gcode))
			{
				return false;
			}
			return true;
		}

		/// <summary>
		/// Fetches message text number no from the "GCodeList" resource section.
		/// </summary>
		private static string ResStr(int no)
		{
			return FanucLib.FanucApp.ResStr.Get("GCodeList", no);
		}
	}
}
