/*
 * Builds localized label/value lists that describe an object AI learning project and its learning
 * result for display. CreateResult starts from CreateProject's list and appends the state, epoch
 * progress and dates. CreateProject appends the learning condition only once learning has started.
 * Labels come from the "InfoStrings" resource table, and dates equal to
 * ObjectAiLearnProjectConfig.DbDefault show as empty text.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using Ralvero.Valvario.KMC.Plugin;
using EvlaTix.ViewerPluginBase;
using GalleVio.SqlServerModel;
using System;
using System.Collections.Generic;


namespace EvlaTix.ObjectAiLearnPlugin
{
    internal static class InfoStrings
    {
        public static KeyValueList<string, string> CreateProject(IObjectAiLearnProject prj)
        {
            var x = new KeyValueList<string, string>();
            // A project with no name yields an empty list, so nothing else is shown for it.
            if (prj.ProjectName.IsNullOrEmpty()) return x;

            x.Add(ResStr(1), prj.ProjectName);

            // Anything that is not an ObjectAiLearnProjectConfig makes the cast null, which falls
            // back to true, so dates and counts are shown; a config shows them only once it is
            // saved.
            if((prj as ObjectAiLearnProjectConfig)?.IsSaved ?? true)
            {
                x.Add(ResStr(2), DateStr(prj.CreateDate));
                x.Add(ResStr(3), DateStr(prj.UpdateDate));
                x.Add(ResStr(4), prj.ImageCount.ToString());
                x.Add(ResStr(5), prj.AnnotatedCount.ToString());
            }

            if (prj.LearnCond.IsLearnStarted) x.AddRange(LearnCondition(prj.LearnCond));
            return x;
        }

        public static KeyValueList<string, string> CreateResult(ObjectAiLearnResult result)
        {
            var x = new KeyValueList<string, string>();
            x.AddRange(CreateProject(result));
            
            x.Add(ResStr(6), result.State.Name());
            // Example: progress 3 of 10 epochs gives "3 / 10".
            x.Add(ResStr(7), "{0} / {1}".FormatStr(result.EpochProgress, result.LearnCond.EpochNum));
            x.Add(ResStr(8), DateStr(result.BeginDate));
            x.Add(ResStr(9), DateStr(result.CompleteDate));
            return x;
        }

        private static KeyValueList<string, string> LearnCondition(ObjectAiLearnCondition cond) {
            var x = new KeyValueList<string, string>();
            x.Add(ResStr(10), cond.UseBrightness.ToOnOff());
            x.Add(ResStr(11), cond.Tags.Count.ToString());
            // The ratio is shown with one decimal place: 0.8 gives "0.8" and 1 gives "1.0".
            x.Add(ResStr(12), cond.TrainDataRatio.ToString("0.0"));
            x.Add(ResStr(13), cond.UseShuffle ? ResStr(14) : ResStr(15));
            x.Add(ResStr(16), cond.Model.Name());
            x.Add(ResStr(17), cond.EpochNum.ToString());
            x.Add(ResStr(18), cond.BatchSize.ToString());
            return x;
        }


        public static string DateStr(this DateTimeOffset date)
        {
            if (date == ObjectAiLearnProjectConfig.DbDefault) return "";
            return date.ToYYMMDD_HHMMSS(false);
        }
        private static string ResStr(int no) { return ViewerPlugin.ResStr.Get("InfoStrings", no); }
    }
}
