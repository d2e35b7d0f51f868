/*
 * Extension methods let objects typed as GalleVio.AzureDb.Plugin interfaces use the column
 * converters in EvlaTix.KMV.DataSources.CommonColumns. Each one casts to the concrete type and
 * delegates, so an object of another implementing type throws InvalidCastException.
 */
using Ralvero.Common.Data;
using GalleVio.AzureDb;
using System;

namespace EvlaTix.KMV.DataSources.Plugin
{
	public static class CommonColumns
	{
		public static AlarmColumns ToColumns(this GalleVio.AzureDb.Plugin.IAlarm source)
		{
			return EvlaTix.KMV.DataSources.CommonColumns.ToColumns((Alarm)source);
		}

		public static AggregateColumns ToColumns(this GalleVio.AzureDb.Plugin.IAggregate source)
		{
			return EvlaTix.KMV.DataSources.CommonColumns.ToColumns((Aggregate)source);
		}

		public static ProcessPauseColumns ToColumns(this GalleVio.AzureDb.Plugin.IProcessPause source)
		{
			return EvlaTix.KMV.DataSources.CommonColumns.ToColumns((ProcessPause)source);
		}

		public static ProcessEndColumns ToColumns(this GalleVio.AzureDb.Plugin.IProcessEnd source)
		{
			return EvlaTix.KMV.DataSources.CommonColumns.ToColumns((ProcessEnd)source);
		}

		public static MeasStartEndColumns ToColumns(this GalleVio.AzureDb.Plugin.IMeasStartEnd source)
		{
			return EvlaTix.KMV.DataSources.CommonColumns.ToColumns((MeasStartEnd)source);
		}

		private static string ResStr(Type type, int no)
		{
			// Drops the first character of the type name before the lookup, so IAlarm gives the
			// key Alarm.
			return EvlaTix.KMV.Program.ResStr.Get(type.Name.Substring(1), no);
		}
	}
}
