/*
 * CalcData holds one cutting-condition row. Its per-state sample counts become minutes using the
 * data interval, and cutting length, cutting speed and feed per revolution and per tooth are
 * derived from rpm, feed and the tool. CutResultHeaderNos finds where each needed column sits in a
 * header row. A column that is absent gets -1 because FindIndex returns -1 when nothing matches.
 */
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.KMLib;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Media.Media3D;
using System.Windows;
using Microsoft.VisualBasic;
using System.Drawing.Text;
using System.Dynamic;
using Ralvero.Common.Data;
using OfficeOpenXml.ConditionalFormatting;

namespace EvlaTix.KMV.CutResults.ForMacro
{
    class CalcData
    {
        private ToolInfo _tool;
        public ToolInfo Tool
        {
            // A default ToolInfo is created on first read, so Tool never returns null even after
            // null is assigned.
            get => _tool ??= new ToolInfo();
            set => _tool = value;
        }

        public string PRGNo { get; set; }
        public double BAxis { get; set; }
        public double GCode { get; set; }

        /// <summary>
        /// Feed per minute times cutting minutes. For example, F 500 for 2 min gives 1000.
        /// </summary>
        public double CuttingLength => F * CuttingTime;
        public double Rpm { get; set; }
        /// <summary>
        /// Cutting speed from diameter and rpm. For example, diameter 10 at 1000 rpm gives
        /// π·10·1000/1000 ≈ 31.4.
        /// </summary>
        public double V => Math.PI * Tool.Diameter * Rpm / 1000;
        public double F { get; set; }
        /// <summary>
        /// Zero rpm yields 0 instead of a division error. For example, F 600 at 1200 rpm gives 0.5,
        /// and with 4 cutters fz is 0.125.
        /// </summary>
        public double fr => Rpm == 0 ? 0 : F / Rpm;
        public double fz => Tool.CutterNum == 0 ? 0 : fr / Tool.CutterNum;
        public int CuttingCount { get; set; }
        public int FeedCount { get; set; }
        public int AtcApcCount { get; set; }
        public double DataIntervalSec { get; set; }
        /// <summary>
        /// Sample count times the interval in seconds, divided by 60 for minutes. For example, 120
        /// samples at 0.5 s give 1.0 min.
        /// </summary>
        public double CuttingTime => CuttingCount * DataIntervalSec / 60;
        public double FeedTime => FeedCount * DataIntervalSec / 60;
        public double AtcApcTime => AtcApcCount * DataIntervalSec / 60;

        public CalcData(MacroStateParam param, ToolInfo tool, bool forOmMfg)
        {
            Tool = tool;
            PRGNo = param.PRGNo;
            // The forOmMfg flag divides the raw rpm value by 10. For example, 12000 becomes 1200.
            Rpm = forOmMfg ? param.RpmNum / 10 : param.RpmNum;
            F = param.FeedSpeed;
            CuttingCount = param.ProcessCount;
            FeedCount = param.RapidFeedCount;
            AtcApcCount = param.ATCCount;
            DataIntervalSec = param.DataIntervalSec;
            BAxis = param.BAxis;
            GCode = param.GCode;
        }

        /// <summary>
        /// Only the three counts are summed. Rpm, feed, program, B axis and G code keep the values
        /// from construction.
        /// </summary>
        public void AddCount(MacroStateParam param)
        {
            CuttingCount += param.ProcessCount;
            FeedCount += param.RapidFeedCount;
            AtcApcCount += param.ATCCount;
        }
    }

    class CutResultHeaderNos
    {
        static readonly string OperationTypeStr = "||稼働状況||".RemoveWPipe();
        static readonly string ToolNoStr = "||現在の工具番号||".RemoveWPipe();
        static readonly string PrgStr = "||現在のプログラム||".RemoveWPipe();
        /// <summary>
        /// F, S and B each accept two header spellings. These are matched with exact Contains,
        /// while the single-spelling headers use EqualsIgnoreCase.
        /// </summary>
        static readonly string[] ModalFStrs = new[] { "||モーダルF単位無||", "||モーダルF[単位無]||" }.Select(x => x.RemoveWPipe()).ToArray();
        static readonly string[] ModalSStrs = new[] { "||モーダルS単位無||", "||モーダルS[単位無]||" }.Select(x => x.RemoveWPipe()).ToArray();
        static readonly string[] AxisBStrs = new[] { "||機械座標B度||", "||機械座標B[度]||" }.Select(x => x.RemoveWPipe()).ToArray();
        static readonly string ModalGStr = "||モーダルGコード||".RemoveWPipe();

        public readonly int Operation;
        public readonly int Tool;
        public readonly int PRG;
        public readonly int ModalF;
        public readonly int ModalS;
        public readonly int AxisB;
        public readonly int ModalG;

        public CutResultHeaderNos(List<string> cutResultHeaders)
        {
            // Each field is the 0-based position of its header in the list, or -1 when no header
            // matches.
            Operation = cutResultHeaders.FindIndex(x => x.EqualsIgnoreCase(OperationTypeStr));
            Tool = cutResultHeaders.FindIndex(x => x.EqualsIgnoreCase(ToolNoStr));
            PRG = cutResultHeaders.FindIndex(x => x.EqualsIgnoreCase(PrgStr));
            ModalF = cutResultHeaders.FindIndex(x => ModalFStrs.Contains(x));
            ModalS = cutResultHeaders.FindIndex(x => ModalSStrs.Contains(x));
            AxisB = cutResultHeaders.FindIndex(x => AxisBStrs.Contains(x));
            ModalG = cutResultHeaders.FindIndex(x => x.EqualsIgnoreCase(ModalGStr));
        }
    }
}
