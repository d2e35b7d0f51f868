/*
 * Holds one row of process-end data for a grid and graph view. Each column is a property whose
 * GridDisplay and GraphDisplay attributes carry its order, resource key, detail flag, visibility,
 * sortability and format, and the values arrive through plain setters. Many raw values are paired
 * with a read-only companion: the raw property is flagged hidden but sortable, and the companion
 * turns it into display text, blanking negative counts, missing nullable values, or macro values
 * at or below a large negative threshold. GetProcessInfo copies five identity columns into a
 * PipeProcessInfo and validates it, and explicit interface members answer IProcessColumns and
 * IWattMeterColumns queries from this row. Every derived getter reads only the current property
 * values, so display text follows the latest setter call and setters may be called in any order.
 */
using GalleVio.EnOceans;
using System;
using System.Collections.Generic;
using System.Data.OleDb;
using System.Windows;
using Ralvero.Common.Data;
using EvlaTix.KMV.Columns;
using GalleVio;
using GalleVio.ChipFragmentationPrgs;
namespace EvlaTix.KMV.DataSources
{
  /// <summary>
  /// Combines the ColumnsBase row with three column interfaces; the IProcessColumns and IMcColumns
  /// members are grouped under regions named after those interfaces. The class holds data and
  /// display getters only, with no loading or calculation of its own.
  /// </summary>
  public class ProcessEndColumns : ColumnsBase, IProcessColumns, IMcColumns, IWattMeterColumns
  {
    #region マクロ変数全般
    #region マクロ変数 1
    /// <summary>
    /// マクロ変数1：名称
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数1：名称||", ResourceEn = "MacroVariable1:Name",
      IsDisplay = true,
      IsSortEnable = true)]
    public string ProcessEndMacroName1 { get; set; }

    /// <summary>
    /// マクロ変数1：値
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数1：値||", ResourceEn = "MacroVariable1:Value",
      IsDisplay = false,
      IsSortEnable = true)]
    public double ProcessEndMacroValue1 { get; set; }

    /// <summary>
    /// マクロ変数1：値
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数1：値||", ResourceEn = "MacroVariable1:Value",
      IsDisplay = true,
      IsSortEnable = false)]
    public object ProcessEndMacroValue1Val
    {
      // Returns object instead of double so it can yield either the empty string or the boxed
      // number. The name is checked first, so a value with no name is never shown. Example: name
      // "M1" with value 1500 returns 1500, name "" with value 1500 returns "", and name "M1" with
      // value -2e307 returns "".
      get
      {
        // A missing name blanks the column whatever the value holds, so the value test below only
        // runs for named variables.
        if (ProcessEndMacroName1.IsNullOrEmpty()) return "";
        // Values at or below this large negative threshold are displayed as blank. Because the
        // test is <=, the threshold itself is blanked as well, while an ordinary negative such as
        // -5 passes through unchanged.
        if (ProcessEndMacroValue1 <= -1.7976931348623158e+307) return "";
        // Hands back the double boxed as object; this column sets no Format string, so number
        // formatting is left to whatever displays the returned object.
        return ProcessEndMacroValue1;
      }
    }
    #endregion

    #region マクロ変数 2

    /// <summary>
    /// マクロ変数2：名称
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数2：名称||", ResourceEn = "MacroVariable2:Name",
      IsDisplay = true,
      IsSortEnable = true)]
    public string ProcessEndMacroName2 { get; set; }

    /// <summary>
    /// マクロ変数2：値
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数2：値||", ResourceEn = "MacroVariable2:Value",
      IsDisplay = false,
      IsSortEnable = true)]
    public double ProcessEndMacroValue2 { get; set; }

    /// <summary>
    /// マクロ変数2：値
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数2：値||", ResourceEn = "MacroVariable2:Value",
      IsDisplay = true,
      IsSortEnable = false)]
    public object ProcessEndMacroValue2Val
    {
      // Applies the same two checks to Name2 and Value2. With name "M2" and value 0 it returns 0,
      // because zero is far above the threshold.
      get
      {
        if (ProcessEndMacroName2.IsNullOrEmpty()) return "";
        if (ProcessEndMacroValue2 <= -1.7976931348623158e+307) return "";
        return ProcessEndMacroValue2;
      }
    }
    #endregion

    #region マクロ変数 3

    /// <summary>
    /// マクロ変数3：名称
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数3：名称||", ResourceEn = "MacroVariable3:Name",
      IsDisplay = true,
      IsSortEnable = true)]
    public string ProcessEndMacroName3 { get; set; }

    /// <summary>
    /// マクロ変数3：値
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数3：値||", ResourceEn = "MacroVariable3:Value",
      IsDisplay = false,
      IsSortEnable = true)]
    public double ProcessEndMacroValue3 { get; set; }

    /// <summary>
    /// マクロ変数3：値
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数3：値||", ResourceEn = "MacroVariable3:Value",
      IsDisplay = true,
      IsSortEnable = false)]
    public object ProcessEndMacroValue3Val
    {
      // Name3 is tested before Value3, so an empty Name3 returns "" even when Value3 holds a
      // normal reading such as 12.5.
      get
      {
        if (ProcessEndMacroName3.IsNullOrEmpty()) return "";
        if (ProcessEndMacroValue3 <= -1.7976931348623158e+307) return "";
        return ProcessEndMacroValue3;
      }
    }
    #endregion
    #region マクロ変数 4

    /// <summary>
    /// マクロ変数4：名称
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数4：名称||", ResourceEn = "MacroVariable4:Name",
      IsDisplay = true,
      IsSortEnable = true)]
    public string ProcessEndMacroName4 { get; set; }

    /// <summary>
    /// マクロ変数4：値
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数4：値||", ResourceEn = "MacroVariable4:Value",
      IsDisplay = false,
      IsSortEnable = true)]
    public double ProcessEndMacroValue4 { get; set; }

    /// <summary>
    /// マクロ変数4：値
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数4：値||", ResourceEn = "MacroVariable4:Value",
      IsDisplay = true,
      IsSortEnable = false)]
    public object ProcessEndMacroValue4Val
    {
      // Follows the same order for variable 4. With Name4 set and Value4 at -1 it returns -1,
      // because only values near the bottom of the double range are blanked.
      get
      {
        if (ProcessEndMacroName4.IsNullOrEmpty()) return "";
        if (ProcessEndMacroValue4 <= -1.7976931348623158e+307) return "";
        return ProcessEndMacroValue4;
      }
    }
    #endregion
    #region マクロ変数 5

    /// <summary>
    /// マクロ変数5：名称
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数5：名称||", ResourceEn = "MacroVariable5:Name",
      IsDisplay = true,
      IsSortEnable = true)]
    public string ProcessEndMacroName5 { get; set; }

    /// <summary>
    /// マクロ変数5：値
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数5：値||", ResourceEn = "MacroVariable5:Value",
      IsDisplay = false,
      IsSortEnable = true)]
    public double ProcessEndMacroValue5 { get; set; }

    /// <summary>
    /// マクロ変数5：値
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数5：値||", ResourceEn = "MacroVariable5:Value",
      IsDisplay = true,
      IsSortEnable = false)]
    public object ProcessEndMacroValue5Val
    {
      // The result can be a string or a boxed double, so this companion is marked not sortable.
      // The hidden raw ProcessEndMacroValue5 is the one flagged sortable.
      get
      {
        if (ProcessEndMacroName5.IsNullOrEmpty()) return "";
        if (ProcessEndMacroValue5 <= -1.7976931348623158e+307) return "";
        return ProcessEndMacroValue5;
      }
    }
    #endregion
    #region マクロ変数 6

    /// <summary>
    /// マクロ変数6：名称
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数6：名称||", ResourceEn = "MacroVariable6:Name",
      IsDisplay = true,
      IsSortEnable = true)]
    public string ProcessEndMacroName6 { get; set; }

    /// <summary>
    /// マクロ変数6：値
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数6：値||", ResourceEn = "MacroVariable6:Value",
      IsDisplay = false,
      IsSortEnable = true)]
    public double ProcessEndMacroValue6 { get; set; }

    /// <summary>
    /// マクロ変数6：値
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数6：値||", ResourceEn = "MacroVariable6:Value",
      IsDisplay = true,
      IsSortEnable = false)]
    public object ProcessEndMacroValue6Val
    {
      // A row whose Name6 was assigned "" returns "" regardless of Value6, so a name must be set
      // before the value can appear.
      get
      {
        if (ProcessEndMacroName6.IsNullOrEmpty()) return "";
        if (ProcessEndMacroValue6 <= -1.7976931348623158e+307) return "";
        return ProcessEndMacroValue6;
      }
    }
    #endregion
    #region マクロ変数 7

    /// <summary>
    /// マクロ変数7：名称
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数7：名称||", ResourceEn = "MacroVariable7:Name",
      IsDisplay = true,
      IsSortEnable = true)]
    public string ProcessEndMacroName7 { get; set; }

    /// <summary>
    /// マクロ変数7：値
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数7：値||", ResourceEn = "MacroVariable7:Value",
      IsDisplay = false,
      IsSortEnable = true)]
    public double ProcessEndMacroValue7 { get; set; }

    /// <summary>
    /// マクロ変数7：値
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数7：値||", ResourceEn = "MacroVariable7:Value",
      IsDisplay = true,
      IsSortEnable = false)]
    public object ProcessEndMacroValue7Val
    {
      // If Value7 equals the threshold itself, the getter returns "" because the comparison
      // includes equality. A value just above it, such as -1e307, is returned as a number.
      get
      {
        if (ProcessEndMacroName7.IsNullOrEmpty()) return "";
        if (ProcessEndMacroValue7 <= -1.7976931348623158e+307) return "";
        return ProcessEndMacroValue7;
      }
    }
    #endregion
    #region マクロ変数 8

    /// <summary>
    /// マクロ変数8：名称
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数8：名称||", ResourceEn = "MacroVariable8:Name",
      IsDisplay = true,
      IsSortEnable = true)]
    public string ProcessEndMacroName8 { get; set; }

    /// <summary>
    /// マクロ変数8：値
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数8：値||", ResourceEn = "MacroVariable8:Value",
      IsDisplay = false,
      IsSortEnable = true)]
    public double ProcessEndMacroValue8 { get; set; }

    /// <summary>
    /// マクロ変数8：値
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数8：値||", ResourceEn = "MacroVariable8:Value",
      IsDisplay = true,
      IsSortEnable = false)]
    public object ProcessEndMacroValue8Val
    {
      // Every macro column, variable 8 included, uses ColumnOrder 110, so ColumnOrder alone gives
      // no order among them.
      get
      {
        if (ProcessEndMacroName8.IsNullOrEmpty()) return "";
        if (ProcessEndMacroValue8 <= -1.7976931348623158e+307) return "";
        return ProcessEndMacroValue8;
      }
    }
    #endregion
    #region マクロ変数 9

    /// <summary>
    /// マクロ変数9：名称
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数9：名称||", ResourceEn = "MacroVariable9:Name",
      IsDisplay = true,
      IsSortEnable = true)]
    public string ProcessEndMacroName9 { get; set; }

    /// <summary>
    /// マクロ変数9：値
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数9：値||", ResourceEn = "MacroVariable9:Value",
      IsDisplay = false,
      IsSortEnable = true)]
    public double ProcessEndMacroValue9 { get; set; }

    /// <summary>
    /// マクロ変数9：値
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数9：値||", ResourceEn = "MacroVariable9:Value",
      IsDisplay = true,
      IsSortEnable = false)]
    public object ProcessEndMacroValue9Val
    {
      // With Name9 "M9" and Value9 3.25 this returns a boxed 3.25. A caller that needs the double
      // back must check the type first, since the other branch returns a string.
      get
      {
        if (ProcessEndMacroName9.IsNullOrEmpty()) return "";
        if (ProcessEndMacroValue9 <= -1.7976931348623158e+307) return "";
        return ProcessEndMacroValue9;
      }
    }
    #endregion
    #region マクロ変数 10

    /// <summary>
    /// マクロ変数10：名称
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数10：名称||", ResourceEn = "MacroVariable10:Name",
      IsDisplay = true,
      IsSortEnable = true)]
    public string ProcessEndMacroName10 { get; set; }

    /// <summary>
    /// マクロ変数10：値
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数10：値||", ResourceEn = "MacroVariable10:Value",
      IsDisplay = false,
      IsSortEnable = true)]
    public double ProcessEndMacroValue10 { get; set; }

    /// <summary>
    /// マクロ変数10：値
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数10：値||", ResourceEn = "MacroVariable10:Value",
      IsDisplay = true,
      IsSortEnable = false)]
    public object ProcessEndMacroValue10Val
    {
      // Variable 10 uses the same logic. Apart from the property names, only the Resource and
      // ResourceEn strings tell these columns apart.
      get
      {
        if (ProcessEndMacroName10.IsNullOrEmpty()) return "";
        if (ProcessEndMacroValue10 <= -1.7976931348623158e+307) return "";
        return ProcessEndMacroValue10;
      }
    }
    #endregion

    #region マクロ変数 11

    /// <summary>
    /// マクロ変数11：名称
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数11：名称||", ResourceEn = "MacroVariable11:Name",
      IsDisplay = true,
      IsSortEnable = true)]
    public string ProcessEndMacroName11 { get; set; }

    /// <summary>
    /// マクロ変数11：値
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数11：値||", ResourceEn = "MacroVariable11:Value",
      IsDisplay = false,
      IsSortEnable = true)]
    public double ProcessEndMacroValue11 { get; set; }

    /// <summary>
    /// マクロ変数11：値
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数11：値||", ResourceEn = "MacroVariable11:Value",
      IsDisplay = true,
      IsSortEnable = false)]
    public object ProcessEndMacroValue11Val
    {
      // Variable 11: a named variable whose value is positive or an ordinary negative is returned
      // unchanged, for example 42 returns 42.
      get
      {
        if (ProcessEndMacroName11.IsNullOrEmpty()) return "";
        if (ProcessEndMacroValue11 <= -1.7976931348623158e+307) return "";
        return ProcessEndMacroValue11;
      }
    }
    #endregion
    #region マクロ変数 12

    /// <summary>
    /// マクロ変数12：名称
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数12：名称||", ResourceEn = "MacroVariable12:Name",
      IsDisplay = true,
      IsSortEnable = true)]
    public string ProcessEndMacroName12 { get; set; }

    /// <summary>
    /// マクロ変数12：値
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数12：値||", ResourceEn = "MacroVariable12:Value",
      IsDisplay = false,
      IsSortEnable = true)]
    public double ProcessEndMacroValue12 { get; set; }

    /// <summary>
    /// マクロ変数12：値
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数12：値||", ResourceEn = "MacroVariable12:Value",
      IsDisplay = true,
      IsSortEnable = false)]
    public object ProcessEndMacroValue12Val
    {
      // Variable 12: the raw Value12 keeps the threshold number even when this getter hides it, so
      // sorting on the raw column still places such rows at the low end.
      get
      {
        if (ProcessEndMacroName12.IsNullOrEmpty()) return "";
        if (ProcessEndMacroValue12 <= -1.7976931348623158e+307) return "";
        return ProcessEndMacroValue12;
      }
    }
    #endregion
    #region マクロ変数 13

    /// <summary>
    /// マクロ変数13：名称
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数13：名称||", ResourceEn = "MacroVariable13:Name",
      IsDisplay = true,
      IsSortEnable = true)]
    public string ProcessEndMacroName13 { get; set; }

    /// <summary>
    /// マクロ変数13：値
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数13：値||", ResourceEn = "MacroVariable13:Value",
      IsDisplay = false,
      IsSortEnable = true)]
    public double ProcessEndMacroValue13 { get; set; }

    /// <summary>
    /// マクロ変数13：値
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数13：値||", ResourceEn = "MacroVariable13:Value",
      IsDisplay = true,
      IsSortEnable = false)]
    public object ProcessEndMacroValue13Val
    {
      // Variable 13 uses the same rule. Changing the threshold means editing it in all twenty
      // getters, because each repeats the literal.
      get
      {
        if (ProcessEndMacroName13.IsNullOrEmpty()) return "";
        if (ProcessEndMacroValue13 <= -1.7976931348623158e+307) return "";
        return ProcessEndMacroValue13;
      }
    }
    #endregion

    #region マクロ変数 14

    /// <summary>
    /// マクロ変数14：名称
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数14：名称||", ResourceEn = "MacroVariable14:Name",
      IsDisplay = true,
      IsSortEnable = true)]
    public string ProcessEndMacroName14 { get; set; }

    /// <summary>
    /// マクロ変数14：値
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数14：値||", ResourceEn = "MacroVariable14:Value",
      IsDisplay = false,
      IsSortEnable = true)]
    public double ProcessEndMacroValue14 { get; set; }

    /// <summary>
    /// マクロ変数14：値
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数14：値||", ResourceEn = "MacroVariable14:Value",
      IsDisplay = true,
      IsSortEnable = false)]
    public object ProcessEndMacroValue14Val
    {
      // Variable 14: changing Name14 or Value14 changes this result on the next read, since
      // nothing is cached.
      get
      {
        if (ProcessEndMacroName14.IsNullOrEmpty()) return "";
        if (ProcessEndMacroValue14 <= -1.7976931348623158e+307) return "";
        return ProcessEndMacroValue14;
      }
    }
    #endregion
    #region マクロ変数 15

    /// <summary>
    /// マクロ変数15：名称
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数15：名称||", ResourceEn = "MacroVariable15:Name",
      IsDisplay = true,
      IsSortEnable = true)]
    public string ProcessEndMacroName15 { get; set; }

    /// <summary>
    /// マクロ変数15：値
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数15：値||", ResourceEn = "MacroVariable15:Value",
      IsDisplay = false,
      IsSortEnable = true)]
    public double ProcessEndMacroValue15 { get; set; }

    /// <summary>
    /// マクロ変数15：値
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数15：値||", ResourceEn = "MacroVariable15:Value",
      IsDisplay = true,
      IsSortEnable = false)]
    public object ProcessEndMacroValue15Val
    {
      // Variable 15: when both checks pass the double is boxed; with name "M15" and value -0.5 the
      // getter returns -0.5.
      get
      {
        if (ProcessEndMacroName15.IsNullOrEmpty()) return "";
        if (ProcessEndMacroValue15 <= -1.7976931348623158e+307) return "";
        return ProcessEndMacroValue15;
      }
    }
    #endregion

    #region マクロ変数 16

    /// <summary>
    /// マクロ変数16：名称
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数16：名称||", ResourceEn = "MacroVariable16:Name",
      IsDisplay = true,
      IsSortEnable = true)]
    public string ProcessEndMacroName16 { get; set; }

    /// <summary>
    /// マクロ変数16：値
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数16：値||", ResourceEn = "MacroVariable16:Value",
      IsDisplay = false,
      IsSortEnable = true)]
    public double ProcessEndMacroValue16 { get; set; }

    /// <summary>
    /// マクロ変数16：値
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数16：値||", ResourceEn = "MacroVariable16:Value",
      IsDisplay = true,
      IsSortEnable = false)]
    public object ProcessEndMacroValue16Val
    {
      // Variable 16: the name check comes first, so an empty name returns "" and Value16 is never
      // compared.
      get
      {
        if (ProcessEndMacroName16.IsNullOrEmpty()) return "";
        if (ProcessEndMacroValue16 <= -1.7976931348623158e+307) return "";
        return ProcessEndMacroValue16;
      }
    }
    #endregion
    #region マクロ変数 17

    /// <summary>
    /// マクロ変数17：名称
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数17：名称||", ResourceEn = "MacroVariable17:Name",
      IsDisplay = true,
      IsSortEnable = true)]
    public string ProcessEndMacroName17 { get; set; }

    /// <summary>
    /// マクロ変数17：値
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数17：値||", ResourceEn = "MacroVariable17:Value",
      IsDisplay = false,
      IsSortEnable = true)]
    public double ProcessEndMacroValue17 { get; set; }

    /// <summary>
    /// マクロ変数17：値
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数17：値||", ResourceEn = "MacroVariable17:Value",
      IsDisplay = true,
      IsSortEnable = false)]
    public object ProcessEndMacroValue17Val
    {
      // Variable 17: the result is either the empty string or the number, never a formatted string
      // of the number.
      get
      {
        if (ProcessEndMacroName17.IsNullOrEmpty()) return "";
        if (ProcessEndMacroValue17 <= -1.7976931348623158e+307) return "";
        return ProcessEndMacroValue17;
      }
    }
    #endregion
    #region マクロ変数 18

    /// <summary>
    /// マクロ変数18：名称
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数18：名称||", ResourceEn = "MacroVariable18:Name",
      IsDisplay = true,
      IsSortEnable = true)]
    public string ProcessEndMacroName18 { get; set; }

    /// <summary>
    /// マクロ変数18：値
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数18：値||", ResourceEn = "MacroVariable18:Value",
      IsDisplay = false,
      IsSortEnable = true)]
    public double ProcessEndMacroValue18 { get; set; }

    /// <summary>
    /// マクロ変数18：値
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数18：値||", ResourceEn = "MacroVariable18:Value",
      IsDisplay = true,
      IsSortEnable = false)]
    public object ProcessEndMacroValue18Val
    {
      // Variable 18: with name "M18" and value 1e300 the getter returns 1e300; the rule puts no
      // upper bound on the value.
      get
      {
        if (ProcessEndMacroName18.IsNullOrEmpty()) return "";
        if (ProcessEndMacroValue18 <= -1.7976931348623158e+307) return "";
        return ProcessEndMacroValue18;
      }
    }
    #endregion
    #region マクロ変数 19

    /// <summary>
    /// マクロ変数19：名称
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数19：名称||", ResourceEn = "MacroVariable19:Name",
      IsDisplay = true,
      IsSortEnable = true)]
    public string ProcessEndMacroName19 { get; set; }

    /// <summary>
    /// マクロ変数19：値
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数19：値||", ResourceEn = "MacroVariable19:Value",
      IsDisplay = false,
      IsSortEnable = true)]
    public double ProcessEndMacroValue19 { get; set; }

    /// <summary>
    /// マクロ変数19：値
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数19：値||", ResourceEn = "MacroVariable19:Value",
      IsDisplay = true,
      IsSortEnable = false)]
    public object ProcessEndMacroValue19Val
    {
      // Variable 19: the visible companion and the hidden raw column share the same Resource text,
      // so both describe the same value.
      get
      {
        if (ProcessEndMacroName19.IsNullOrEmpty()) return "";
        if (ProcessEndMacroValue19 <= -1.7976931348623158e+307) return "";
        return ProcessEndMacroValue19;
      }
    }
    #endregion

    #region マクロ変数 20

    /// <summary>
    /// マクロ変数20：名称
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数20：名称||", ResourceEn = "MacroVariable20:Name",
      IsDisplay = true,
      IsSortEnable = true)]
    public string ProcessEndMacroName20 { get; set; }

    /// <summary>
    /// マクロ変数20：値
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数20：値||", ResourceEn = "MacroVariable20:Value",
      IsDisplay = false,
      IsSortEnable = true)]
    public double ProcessEndMacroValue20 { get; set; }

    /// <summary>
    /// マクロ変数20：値
    /// </summary>
    [GridDisplay(IsDetail = true, ColumnOrder = 110, Resource = "||マクロ変数20：値||", ResourceEn = "MacroVariable20:Value",
      IsDisplay = true,
      IsSortEnable = false)]
    public object ProcessEndMacroValue20Val
    {
      // Variable 20 is the last macro pair. A new pair would need a name property, a raw value
      // property and a companion getter built the same way.
      get
      {
        if (ProcessEndMacroName20.IsNullOrEmpty()) return "";
        if (ProcessEndMacroValue20 <= -1.7976931348623158e+307) return "";
        return ProcessEndMacroValue20;
      }
    }
    #endregion

    #endregion 

    /// <summary>
    /// Overrides the base hook with a constant: it returns null for every graphItemInfo and never
    /// reads the argument, so this row supplies no value through this path.
    /// </summary>
    public override object BeforeGetGraphValue(GraphItemInfo graphItemInfo)
    {
      return null;
    }




    #region IProcessColumns のメンバー

    /// <summary>
    /// Explicit implementation, reachable only through an IProcessColumns reference. It forwards
    /// StartDate, so the process begin date and the grid's start column always agree, and assigning
    /// StartDate changes what this returns.
    /// </summary>
    DateTime IProcessColumns.ProcessBeginDate
    {
      get { return StartDate; }
    }

    /// <summary>
    /// Builds a new PipeProcessInfo on every call from the current column values. Nothing is
    /// cached, so later setter calls do not affect objects already returned.
    /// </summary>
    public PipeProcessInfo GetProcessInfo()
    {
      // The properties are mapped by role, not by matching names: PrgName comes from MainPrgNo,
      // PartsName from WorkPartsName, PartsNum from WorkPartsNo, and Material and ProcessName
      // carry over directly.
      var pi = new PipeProcessInfo()
      {
        Material = Material,
        PrgName = MainPrgNo,
        PartsName = WorkPartsName,
        PartsNum = WorkPartsNo,
        ProcessName = ProcessName
      };
      // Validate runs before the object leaves this method, so callers only receive an instance
      // that has passed through it. If it throws, the exception propagates and nothing is
      // returned.
      pi.Validate();
      return pi;
    }

    #endregion

    #region IMcColumns のメンバー

    /// <summary>
    /// Uses a two-digit year and 24-hour time in its Format, so a start at 14:05:09 shows its time
    /// part as 14:05:09. This property also backs IProcessColumns.ProcessBeginDate.
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 1, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true, Format = "yy/MM/dd HH:mm:ss")]
    [GraphDisplay(IsLineX = true)]
    public DateTime StartDate { get; set; }

    /// <summary>
    /// Uses the same format as StartDate. The two are set independently, and nothing in this class
    /// derives one from the other.
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 2, ColumnOrder = 2, IsDisplay = true, IsSortEnable = true, Format = "yy/MM/dd HH:mm:ss")]
    [GraphDisplay(IsLineX = true)]
    public DateTime EndDate { get; set; }


    /// <summary>
    /// ワークパーツ番号
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 4, ColumnOrder = 3, IsDisplay = true, IsSortEnable = true)]
    [GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
    public string WorkPartsNo { get; set; }

    /// <summary>
    /// ワークパーツ名称
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 5, ColumnOrder = 4, IsDisplay = true, IsSortEnable = true)]
    [GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
    public string WorkPartsName { get; set; }

    /// <summary>
    /// 工程名
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 42, ColumnOrder = 5, IsDisplay = true, IsSortEnable = true)]
    [GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
    public string ProcessName { get; set; }

    /// <summary>
    /// Like the other counts further down, this integer count is flagged for the point axes, the
    /// line Y axis and circle aggregation rather than for grouping.
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 6, ColumnOrder = 6, IsDisplay = true,
      IsSortEnable = true)]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public int CommentCount { get; set; }

    /// <summary>
    /// Nullable, unlike the other time columns, so a row can carry no cycle time at all instead of
    /// a zero.
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 7, ColumnOrder = 7, IsDisplay = true,
      IsSortEnable = true, Format = "0.000")]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public double? CycleTime { get; set; }



    /// <summary>
    /// Material is one of the five columns GetProcessInfo copies, so a change to what it holds also
    /// changes the PipeProcessInfo built from this row.
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 8, ColumnOrder = 8, IsDisplay = true,
      IsSortEnable = true)]
    [GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
    public string Material { get; set; }

    /// <summary>
    /// 熱処理符号
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 9, ColumnOrder = 9, IsDisplay = true, IsSortEnable = true)]
    [GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
    public string HeatTreatmentSymbol { get; set; }

    /// <summary>
    /// ワークID
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 3, ColumnOrder = 10, IsDisplay = true, IsSortEnable = true)]
    [GraphDisplay(IsLineX = true, IsCircleGroup = true)]
    public string WorkId { get; set; }

    /// <summary>
    /// プログラム名
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 10, ColumnOrder = 11, IsDisplay = true, IsSortEnable = true)]
    [GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
    public string MainPrgNo { get; set; }

    /// <summary>
    /// Marked IsDetail = true and given no GraphDisplay flags, unlike the location columns after
    /// it, which are all grouping and label candidates.
    /// </summary>
    [GridDisplay(IsDetail = true, Resource = 11, ColumnOrder = 12, IsDisplay = true, IsSortEnable = true)]
    public string McId { get; set; }

    /// <summary>
    /// 国名
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 12, ColumnOrder = 13, IsDisplay = true, IsSortEnable = true)]
    [GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
    public string Country { get; set; }

    /// <summary>
    /// 会社名
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 13, ColumnOrder = 14, IsDisplay = true, IsSortEnable = true)]
    [GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
    public string Company { get; set; }

    /// <summary>
    /// 工場名
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 14, ColumnOrder = 15, IsDisplay = true, IsSortEnable = true)]
    [GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
    public string Factory { get; set; }

    /// <summary>
    /// 建屋名
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 15, ColumnOrder = 16, IsDisplay = true, IsSortEnable = true)]
    [GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
    public string Building { get; set; }

    /// <summary>
    /// ライン名
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 17, ColumnOrder = 17, IsDisplay = true, IsSortEnable = true)]
    [GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
    public string LineName { get; set; }


    /// <summary>
    /// 設備名（マルチチャネル）
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 18, ColumnOrder = 18, IsDisplay = true, IsSortEnable = true)]
    [GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
    public string EquipmentName { get; set; }

    /// <summary>
    /// 設備番号（マルチチャネル）（0 始まり）
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 151, ColumnOrder = 18, IsDisplay = false, IsSortEnable = true)]
    public int SystemNo { get; set; }

    /// <summary>
    /// 設備番号（マルチチャネル）（0 始まり）
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 152, ColumnOrder = 18, IsDisplay = true, IsSortEnable = false)]
    public string SystemNoStr
    {
      // Non-negative numbers are shown as-is, zero included, since numbering starts at 0; any
      // negative such as -1 becomes "". The raw SystemNo stays hidden but sortable, and this
      // companion is shown but not sortable.
      get { return (SystemNo >= 0) ? SystemNo.ToString() : ""; }
    }

    /// <summary>
    /// 設備名/型名
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 16, ColumnOrder = 19, IsDisplay = true, IsSortEnable = true)]
    [GraphDisplay(IsLineX = true, IsCircleGroup = true)]
    public string EquipmentType { get; set; }

    /// <summary>
    /// 装置の機種
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 19, ColumnOrder = 20, IsDisplay = true, IsSortEnable = true)]
    [GraphDisplay(IsLineX = true, IsCircleGroup = true)]
    public string MachineType { get; set; }

    /// <summary>
    /// Stored as plain text with no parsing or checking, so any string the loader supplies is kept
    /// as given.
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 20, ColumnOrder = 21, IsDisplay = true, IsSortEnable = true)]
    [GraphDisplay(IsLineX = true, IsCircleGroup = true)]
    public string IpAddress { get; set; }

    /// <summary>
    /// Also plain text, kept apart from IpAddress. Either may be empty without affecting the other.
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 21, ColumnOrder = 22, IsDisplay = true, IsSortEnable = true)]
    [GraphDisplay(IsLineX = true, IsCircleGroup = true)]
    public string WirelessIpAddress { get; set; }

    /// <summary>
    /// Free text with the grouping flags, so rows can be grouped by it like the other identity
    /// strings.
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 22, ColumnOrder = 23, IsDisplay = true, IsSortEnable = true)]
    [GraphDisplay(IsLineX = true, IsCircleGroup = true)]
    public string LoggerVersion { get; set; }

    /// <summary>
    /// Plain text; it takes no part in GetProcessInfo or any getter in this class.
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 23, ColumnOrder = 24, IsDisplay = true, IsSortEnable = true)]
    [GraphDisplay(IsLineX = true, IsCircleGroup = true)]
    public string PcName { get; set; }

    /// <summary>
    /// 工程終了タイプ
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 24, ColumnOrder = 25, IsDisplay = false,
      IsSortEnable = true)]
    [GraphDisplay(IsLineX = true)]
    public int ProcessEndType { get; set; }

    /// <summary>
    /// 工程終了
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 24, ColumnOrder = 25, IsDisplay = true, IsSortEnable = false)]
    [GraphDisplay(IsLineX = true, IsCircleGroup = true)]
    public string ProcessEndTypeStr
    {
      // Turns the stored integer into text through CommonColumns.To with the CutEndTypeStrings
      // table. It shares Resource 24 and ColumnOrder 25 with ProcessEndType, which is hidden but
      // sortable, while this text is shown but not sortable.
      get { return CommonColumns.To(ProcessEndType, CommonColumns.CutEndTypeStrings); }
    }

    /// <summary>
    /// Shown as given. The separate WorkerId column further down holds the identifier, and nothing
    /// here links the two.
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 25, ColumnOrder = 26, IsDisplay = true, IsSortEnable = true)]
    [GraphDisplay(IsLineX = true, IsCircleGroup = true)]
    public string WorkerName { get; set; }

    /// <summary>
    /// 工具種類判定機能（ツール有無）
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 26, ColumnOrder = 27, IsDisplay = false, IsSortEnable = true)]
    public bool ToolPresence { get; set; }

    /// <summary>
    /// 工具種類判定機能（ツール有無）
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 26, ColumnOrder = 27, IsDisplay = true, IsSortEnable = false)]
    [GraphDisplay(IsLineX = true, IsCircleGroup = true)]
    public string ToolPresenceStr
    {
      // Turns the flag into display text through CommonColumns.ToTF. The same helper serves every
      // presence and comment flag below, so their text stays consistent.
      get { return CommonColumns.ToTF(ToolPresence); }
    }

    /// <summary>
    /// 工具種類判定機能（トルク有無）
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 27, ColumnOrder = 28, IsDisplay = false, IsSortEnable = true)]
    public bool TorquePresence { get; set; }

    /// <summary>
    /// 工具種類判定機能（トルク有無）
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 27, ColumnOrder = 28, IsDisplay = true, IsSortEnable = false)]
    [GraphDisplay(IsLineX = true, IsCircleGroup = true)]
    public string TorquePresenceStr
    {
      // Same pattern for torque presence: the raw bool stays hidden and sortable, and this text is
      // shown but not sortable.
      get { return CommonColumns.ToTF(TorquePresence); }
    }

    /// <summary>
    /// 部品リスト対応機能（品番コメント）
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 28, ColumnOrder = 29, IsDisplay = false, IsSortEnable = true)]
    public bool PartNumComment { get; set; }


    /// <summary>
    /// Text form of PartNumComment. It shares Resource 28 and ColumnOrder 29 with the raw flag, so
    /// the two describe a single column.
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 28, ColumnOrder = 29, IsDisplay = true, IsSortEnable = false)]
    [GraphDisplay(IsLineX = true, IsCircleGroup = true)]
    public string PartNumCommentStr
    {
      // Recomputed from PartNumComment on every read, so it cannot fall out of step with the flag.
      get { return CommonColumns.ToTF(PartNumComment); }
    }

    /// <summary>
    /// 部品リスト対応機能（品名コメント）
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 29, ColumnOrder = 30, IsDisplay = false, IsSortEnable = true)]
    public bool PartNameComment { get; set; }

    /// <summary>
    /// 部品リスト対応機能（品名コメント）
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 29, ColumnOrder = 30, IsDisplay = true, IsSortEnable = false)]
    [GraphDisplay(IsLineX = true, IsCircleGroup = true)]
    public string PartNameCommentStr
    {
      // Text form of PartNameComment through ToTF, following the same hidden-raw and shown-text
      // split.
      get { return CommonColumns.ToTF(PartNameComment); }
    }


    /// <summary>
    /// プロブラムコメント機能（工程コメント）
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 30, ColumnOrder = 31, IsDisplay = false, IsSortEnable = true)]
    public bool ProcessComment { get; set; }

    /// <summary>
    /// プロブラムコメント機能（工程コメント）
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 30, ColumnOrder = 31, IsDisplay = true, IsSortEnable = false)]
    [GraphDisplay(IsLineX = true, IsCircleGroup = true)]
    public string ProcessCommentStr
    {
      // Text form of ProcessComment. Only the raw bool can be assigned, since this property has no
      // setter.
      get { return CommonColumns.ToTF(ProcessComment); }
    }

    /// <summary>
    /// プロブラムコメント機能（材質コメント）
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 31, ColumnOrder = 32, IsDisplay = false, IsSortEnable = true)]
    public bool MaterialComment { get; set; }

    /// <summary>
    /// プロブラムコメント機能（材質コメント）
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 31, ColumnOrder = 32, IsDisplay = true, IsSortEnable = false)]
    [GraphDisplay(IsLineX = true, IsCircleGroup = true)]
    public string MaterialCommentStr
    {
      // Text form of MaterialComment through the shared ToTF helper.
      get { return CommonColumns.ToTF(MaterialComment); }
    }

    /// <summary>
    /// プロブラムコメント機能（一時停止理由コメント）
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 32, ColumnOrder = 33, IsDisplay = false, IsSortEnable = true)]
    [GraphDisplay(IsLineX = true, IsCircleGroup = true)]
    public bool PauseReasonComment { get; set; }

    /// <summary>
    /// プロブラムコメント機能（一時停止理由コメント）
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 32, ColumnOrder = 33, IsDisplay = true, IsSortEnable = false)]
    [GraphDisplay(IsLineX = true, IsCircleGroup = true)]
    public string PauseReasonCommentStr
    {
      // Text form of PauseReasonComment. Here the raw bool also carries GraphDisplay flags, so
      // both forms can appear as graph grouping choices.
      get { return CommonColumns.ToTF(PauseReasonComment); }
    }

    /// <summary>
    /// 準備準備未登録工具
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 33, ColumnOrder = 34, IsDisplay = true, IsSortEnable = true)]
    [GraphDisplay(IsLineX = true, IsCircleGroup = true)]
    public string UnregisteredTools { get; set; }

    /// <summary>
    /// 事前準備未登録
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 34, ColumnOrder = 35, IsDisplay = true, IsSortEnable = true)]
    [GraphDisplay(IsLineX = true, IsCircleGroup = true)]
    public string UsedTools { get; set; }

    /// <summary>
    /// Like the time columns that follow, this is a plain double with three decimals, stored as
    /// given; none of them is derived from StartDate and EndDate here. It has no IsLineX flag,
    /// unlike the four columns that follow.
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 69, ColumnOrder = 36, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public double RunningTime { get; set; }

    /// <summary>
    /// NC稼働時間
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 35, ColumnOrder = 37, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleAggregate = true)]
    public new double CutTime { get; set; }

    /// <summary>
    /// FastFeedTime, OtherTime, WarmUpTime and PauseTime carry IsLineX as well as the point and
    /// line Y flags, so they can be used on either line axis.
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 36, ColumnOrder = 38,
      IsDisplay = true, IsSortEnable = true, Format = "0.000")]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleAggregate = true)]
    public double FastFeedTime { get; set; }

    /// <summary>
    /// Shares the 0.000 format and full graph flags with FastFeedTime. Its value is not computed
    /// from the other time columns.
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 37, ColumnOrder = 39,
      IsDisplay = true, IsSortEnable = true, Format = "0.000")]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleAggregate = true)]
    public double OtherTime { get; set; }

    /// <summary>
    /// Uses ColumnOrder 39, the same as OtherTime, so ColumnOrder alone does not decide which of
    /// the two comes first.
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 90, ColumnOrder = 39,
      IsDisplay = true, IsSortEnable = true, Format = "0.000")]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleAggregate = true)]
    public double WarmUpTime { get; set; }

    /// <summary>
    /// The last of the time columns that carry GraphDisplay flags before the grid-only time columns
    /// begin.
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 38, ColumnOrder = 40, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleAggregate = true)]
    public double PauseTime { get; set; }

    /// <summary>
    /// 溶接時間
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 44, ColumnOrder = 41, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
    public double WeldTime { get; set; }

    /// <summary>
    /// 移動時間
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 45, ColumnOrder = 42, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
    public double MoveTime { get; set; }

    /// <summary>
    /// 待ち
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 46, ColumnOrder = 43, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
    public double WaitTime { get; set; }

    /// <summary>
    /// 教示
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 47, ColumnOrder = 44, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
    public double TeachingTime { get; set; }

    /// <summary>
    /// 洗浄
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 48, ColumnOrder = 45, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
    public double CleanerTime { get; set; }

    /// <summary>
    /// ワイヤーカット
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 49, ColumnOrder = 46, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
    public double WireCutTime { get; set; }

    /// <summary>
    /// Resource 56 sits out of sequence between WireCutTime (49) and SearchTime (50), but
    /// ColumnOrder 47 still places the column between them.
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 56, ColumnOrder = 47, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
    public double ChipChangeTime { get; set; }



    /// <summary>
    /// SearchTime and the stop and tool times after it carry only GridDisplay. Several share
    /// ColumnOrder 50, so their relative order is not fixed by that number.
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 50, ColumnOrder = 48, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
    public double SearchTime { get; set; }

    /// <summary>
    /// 計画停止
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 51, ColumnOrder = 49, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
    public double PlanStopTime { get; set; }

    /// <summary>
    /// エラー停止
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 52, ColumnOrder = 50, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
    public double ErrorStopTime { get; set; }

    /// <summary>
    /// ガウジング
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 91, ColumnOrder = 50, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
    public double GougingTime { get; set; }

    /// <summary>
    /// グラインダ時間
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 92, ColumnOrder = 50, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
    public double GrinderTime { get; set; }

    /// <summary>
    /// チゼル時間
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 93, ColumnOrder = 50, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
    public double ChiselTime { get; set; }

    /// <summary>
    /// エア時間
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 94, ColumnOrder = 50, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
    public double AirTime { get; set; }

    /// <summary>
    /// ポジショニング時間
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 95, ColumnOrder = 50, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
    public double PositioningTime { get; set; }

    /// <summary>
    /// 移動及び待機
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 96, ColumnOrder = 50, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
    public double MoveAndWaitTime { get; set; }

    /// <summary>
    /// リングセンサー
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 100, ColumnOrder = 50, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
    public double RingSensorTime { get; set; }

    /// <summary>
    /// 消費電力計測
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 101, ColumnOrder = 50, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
    public double PowerMeasTime { get; set; }

    /// <summary>
    /// ネットワーク通信
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 104, ColumnOrder = 50, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
    public double NetWorkTime { get; set; }

    /// <summary>
    /// 付加工程
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 105, ColumnOrder = 50, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
    public double AncillaryWorkTime { get; set; }

    /// <summary>
    /// 滞留時間
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 106, ColumnOrder = 50, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
    public double StagnationInWorkTime { get; set; }

    /// <summary>
    /// 自動計時最大時間
    /// </summary>
    [GridDisplay(IsDetail = true, Resource = 89, ColumnOrder = 50, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
    public double AutomaticTimeMax { get; set; }

    /// <summary>
    /// 除去時間合計
    /// </summary>
    [GridDisplay(IsDetail = true, Resource = 170, ColumnOrder = 50, IsDisplay = true, IsSortEnable = true, Format = "0.000; ;0;")]
    public double ChipDischargeEstValueSum { get; set; }


    /// <summary>
    /// 計測データ名
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 39, ColumnOrder = 51, IsDisplay = true, IsSortEnable = true)]
    [GraphDisplay(IsLineX = true, IsCircleGroup = true)]
    public string LinkExcelName { get; set; }

    /// <summary>
    /// 負荷平準化起動回数
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 40, ColumnOrder = 52, IsDisplay = true, IsSortEnable = true)]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleAggregate = true)]
    public int? LoadEqualizeCount { get; set; }

    /// <summary>
    /// 負荷平準化バージョン
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 41, ColumnOrder = 53, IsDisplay = true, IsSortEnable = true)]
    [GraphDisplay(IsLineX = true, IsCircleGroup = true)]
    public string LoadEqualizeVersion { get; set; }

    /// <summary>
    /// 切屑破砕起動回数 (1 から始まる)
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 161, ColumnOrder = 53, IsDisplay = false, IsSortEnable = false)]
    public int ChipFragPrgCount { set; get; }

    /// <summary>
    /// 切屑破砕起動回数 (1 から始まる)
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 162, ColumnOrder = 53, IsDisplay = true, IsSortEnable = true)]
    public string ChipFragPrgCountStr
    {
      // Non-negative counts are shown and negatives become "". Unlike most pairs, the raw
      // ChipFragPrgCount is marked not sortable while this string is sortable.
      get { return (ChipFragPrgCount >= 0) ? ChipFragPrgCount.ToString() : ""; }
    }

    /// <summary>
    /// 切屑破砕タイプ
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 163, ColumnOrder = 53, IsDisplay = false, IsSortEnable = false)]
    public ChipFragPrgType ChipFragPrgType { get; set; }

    /// <summary>
    /// 切屑破砕タイプ
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 164, ColumnOrder = 53, IsDisplay = true, IsSortEnable = true)]
    public string ChipFragPrgTypeStr
    {
      // Names the ChipFragPrgType value through ChipFragPrgTypeMixIn.Name. The full namespace
      // qualification behaves the same as the shorter form used for ChatterSupPrgTypeStr.
      get { return GalleVio.ChipFragmentationPrgs.ChipFragPrgTypeMixIn.Name(ChipFragPrgType); }
    }

    /// <summary>
    /// 切屑破砕バージョン (-1 がデフォルト)
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 165, ColumnOrder = 53, IsDisplay = false, IsSortEnable = false)]
    public double ChipFragPrgVersion { get; set; }

    /// <summary>
    /// 切屑破砕バージョン
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 166, ColumnOrder = 53, IsDisplay = true, IsSortEnable = true)]
    public string ChipFragPrgVersionStr
    {
      // A negative version such as -1 shows blank, while 0 and above go through double.ToString
      // with the current culture, so 1.5 may read 1,5 under a comma-decimal culture.
      get { return (ChipFragPrgVersion < 0) ? "" : ChipFragPrgVersion.ToString(); }
    }



    /// <summary>
    /// Plain text with the grouping flags; it is unrelated to the UsedTools and UnregisteredTools
    /// strings.
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 43, ColumnOrder = 54, IsDisplay = true, IsSortEnable = true)]
    [GraphDisplay(IsLineX = true, IsCircleGroup = true)]
    public string ToolId { get; set; }

    /// <summary>
    /// 平均送り速度オーバーライド
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 53, ColumnOrder = 55, IsDisplay = false, IsSortEnable = true, Format = "0.000")]
    public double? AverageFeedOverride { get; set; }

    /// <summary>
    /// A null AverageFeedOverride makes ?. yield null, and ?? turns that into "". A value of 98.25
    /// becomes "98.250" using the current culture's decimal separator.
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 53, ColumnOrder = 55, IsDisplay = true, IsSortEnable = false)]
    public string AverageFeedOverrideStr
    {
      // The format is applied here, so the Format on the raw property does not affect this text.
      get { return (AverageFeedOverride?.ToString("0.000") ?? ""); }
    }

    /// <summary>
    /// 平均主軸オーバーライド
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 54, ColumnOrder = 56, IsDisplay = false, IsSortEnable = true, Format = "0.000")]
    public double? AverageMainAxisOverride { get; set; }

    /// <summary>
    /// 平均主軸オーバーライド
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 54, ColumnOrder = 56, IsDisplay = true, IsSortEnable = false)]
    public string AverageMainAxisOverrideStr
    {
      // Same pattern for the spindle override: null gives "" and 100 gives "100.000".
      get { return (AverageMainAxisOverride?.ToString("0.000") ?? ""); }
    }

    /// <summary>
    /// 作業者ＩＤ
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 55, ColumnOrder = 57, IsDisplay = true, IsSortEnable = true,
    EnableSingleCotInEXCEL = true)]
    public string WorkerId { get; set; }


    /// <summary>
    /// An integer count flagged for aggregation. No code here ties it to AlarmFrequency.
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 57, ColumnOrder = 58, IsDisplay = true, IsSortEnable = true)]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public int AlarmCount { get; set; }

    /// <summary>
    /// Stored as given with three decimals; nothing here computes it from AlarmCount and the times.
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 58, ColumnOrder = 59, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public double AlarmFrequency { get; set; }

    /// <summary>
    /// Counts planned stops, separately from PlanStopTime, which holds their duration.
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 59, ColumnOrder = 60, IsDisplay = true, IsSortEnable = true)]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public int PlanStopCount { get; set; }

    /// <summary>
    /// Pause count, kept apart from PauseTime; the two are set independently.
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 60, ColumnOrder = 61, IsDisplay = true, IsSortEnable = true)]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public int PauseCount { get; set; }

    /// <summary>
    /// A stored double; this class does not compute it from the stop counts.
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 61, ColumnOrder = 62, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public double AverageStopInterval { get; set; }

    /// <summary>
    /// Stored with three decimals and full aggregation flags, like WeldingEfficiency after it.
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 62, ColumnOrder = 63, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public double WeldingAmount { get; set; }

    /// <summary>
    /// A stored value; nothing here derives it from WeldingAmount or WeldTime.
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 63, ColumnOrder = 64, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public double WeldingEfficiency { get; set; }

    /// <summary>
    /// P3 is the percent format: the stored fraction is multiplied by 100 and shown with three
    /// decimals, so 0.0425 displays as 4.250 with a culture-placed percent sign. Store fractions,
    /// not percentages, or the display will be 100 times too large.
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 64, ColumnOrder = 65, IsDisplay = true, IsSortEnable = true, Format = "P3")]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public double CycleTimeExcessRate { get; set; }

    /// <summary>
    /// Also P3, so a stored 1 shows as 100.000 percent and 0.5 as 50.000 percent.
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 65, ColumnOrder = 66, IsDisplay = true, IsSortEnable = true, Format = "P3")]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public double ArcTimeRate { get; set; }

    /// <summary>
    /// Shown with 0.000, not as a percentage, unlike the rate columns around it.
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 66, ColumnOrder = 67, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public double ProductionEfficiency { get; set; }

    /// <summary>
    /// All four air-cut rates use P3 and ColumnOrder 68. F1 to F3 use Resources 108 to 110, while
    /// F4 uses 67.
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 108, ColumnOrder = 68, IsDisplay = true, IsSortEnable = true, Format = "P3")]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public double AirCutF1Rate { get; set; }

    /// <summary>
    /// Second air-cut rate, shown as a fraction times 100 under P3.
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 109, ColumnOrder = 68, IsDisplay = true, IsSortEnable = true, Format = "P3")]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public double AirCutF2Rate { get; set; }

    /// <summary>
    /// Third air-cut rate, under the same P3 percent rule as F1 and F2.
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 110, ColumnOrder = 68, IsDisplay = true, IsSortEnable = true, Format = "P3")]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public double AirCutF3Rate { get; set; }

    /// <summary>
    /// Shares ColumnOrder 68 with the other three air-cut rates despite its lower Resource number.
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 67, ColumnOrder = 68, IsDisplay = true, IsSortEnable = true, Format = "P3")]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public double AirCutF4Rate { get; set; }

    /// <summary>
    /// The four search-band rates use P3 and share ColumnOrder 69 with the set-current times below.
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 111, ColumnOrder = 69, IsDisplay = true, IsSortEnable = true, Format = "P3")]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public double Search0To20Rate { get; set; }

    /// <summary>
    /// Second search-band rate; stored as a fraction and shown as a percentage.
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 112, ColumnOrder = 69, IsDisplay = true, IsSortEnable = true, Format = "P3")]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public double Search20To40Rate { get; set; }

    /// <summary>
    /// Third band, under the same P3 rule.
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 113, ColumnOrder = 69, IsDisplay = true, IsSortEnable = true, Format = "P3")]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public double Search40To60Rate { get; set; }

    /// <summary>
    /// Top band; nothing here checks that the four band rates add up to 1.
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 114, ColumnOrder = 69, IsDisplay = true, IsSortEnable = true, Format = "P3")]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public double Search60Rate { get; set; }

    /// <summary>
    /// The set-current bands are times in 0.000 format, not rates, even though they share
    /// ColumnOrder 69 with the search rates.
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 115, ColumnOrder = 69, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public double SetCurrent200UnderTime { get; set; }

    /// <summary>
    /// Second current band time; each band is stored and shown on its own.
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 116, ColumnOrder = 69, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public double SetCurrent200To250Time { get; set; }

    [GridDisplay(IsDetail = false, Resource = 117, ColumnOrder = 69, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public double SetCurrent250To300Time { get; set; }

    [GridDisplay(IsDetail = false, Resource = 118, ColumnOrder = 69, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public double SetCurrent300To350Time { get; set; }

    [GridDisplay(IsDetail = false, Resource = 119, ColumnOrder = 69, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public double SetCurrent350To400Time { get; set; }

    [GridDisplay(IsDetail = false, Resource = 120, ColumnOrder = 69, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public double SetCurrent400To450Time { get; set; }

    [GridDisplay(IsDetail = false, Resource = 121, ColumnOrder = 69, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public double SetCurrent450To500Time { get; set; }

    [GridDisplay(IsDetail = false, Resource = 122, ColumnOrder = 69, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public double SetCurrent500To550Time { get; set; }

    /// <summary>
    /// Top current band. No code here checks that the band times add up to WeldTime.
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 123, ColumnOrder = 69, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public double SetCurrent550OverTime { get; set; }

    /// <summary>
    /// Total retry time. The E662, E663 and E666 variants after it are IsDetail = true, while this
    /// total is not.
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 70, ColumnOrder = 70, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public double RetryTime { get; set; }

    /// <summary>
    /// Retry time for code E662, a detail column. It is not subtracted from or added to RetryTime
    /// here.
    /// </summary>
    [GridDisplay(IsDetail = true, Resource = 71, ColumnOrder = 71,
      IsDisplay = true, IsSortEnable = true, Format = "0.000")]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public double RetryTimeE662 { get; set; }

    [GridDisplay(IsDetail = true, Resource = 72, ColumnOrder = 72,
      IsDisplay = true, IsSortEnable = true, Format = "0.000")]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public double RetryTimeE663 { get; set; }

    [GridDisplay(IsDetail = true, Resource = 73, ColumnOrder = 73,
      IsDisplay = true, IsSortEnable = true, Format = "0.000")]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public double RetryTimeE666 { get; set; }

    /// <summary>
    /// Counts follow the same split: RetryCount, RetrySuccessCount and RetryFailCount are
    /// non-detail totals, and their per-code variants are detail columns. Nothing here enforces
    /// that the parts match the totals.
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 74, ColumnOrder = 74, IsDisplay = true, IsSortEnable = true)]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public int RetryCount { get; set; }

    [GridDisplay(IsDetail = true, Resource = 75, ColumnOrder = 75, IsDisplay = true, IsSortEnable = true)]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public int RetryCountE662 { get; set; }

    [GridDisplay(IsDetail = true, Resource = 76, ColumnOrder = 76, IsDisplay = true, IsSortEnable = true)]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public int RetryCountE663 { get; set; }

    [GridDisplay(IsDetail = true, Resource = 77, ColumnOrder = 77, IsDisplay = true, IsSortEnable = true)]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public int RetryCountE666 { get; set; }

    /// <summary>
    /// Success total; success plus fail is not checked against RetryCount anywhere in this class.
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 78, ColumnOrder = 78, IsDisplay = true, IsSortEnable = true)]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public int RetrySuccessCount { get; set; }

    [GridDisplay(IsDetail = true, Resource = 79, ColumnOrder = 79, IsDisplay = true, IsSortEnable = true)]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public int RetrySuccessCountE662 { get; set; }

    [GridDisplay(IsDetail = true, Resource = 80, ColumnOrder = 80, IsDisplay = true, IsSortEnable = true)]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public int RetrySuccessCountE663 { get; set; }

    [GridDisplay(IsDetail = true, Resource = 81, ColumnOrder = 81, IsDisplay = true, IsSortEnable = true)]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public int RetrySuccessCountE666 { get; set; }

    /// <summary>
    /// Failure total, a non-detail column paired with the detail per-code counts below.
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 82, ColumnOrder = 82, IsDisplay = true, IsSortEnable = true)]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public int RetryFailCount { get; set; }

    [GridDisplay(IsDetail = true, Resource = 83, ColumnOrder = 83, IsDisplay = true, IsSortEnable = true)]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public int RetryFailCountE662 { get; set; }

    [GridDisplay(IsDetail = true, Resource = 84, ColumnOrder = 84, IsDisplay = true, IsSortEnable = true)]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public int RetryFailCountE663 { get; set; }

    [GridDisplay(IsDetail = true, Resource = 85, ColumnOrder = 85, IsDisplay = true, IsSortEnable = true)]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public int RetryFailCountE666 { get; set; }

    #region ポテンシャル

    /// <summary>
    /// ポテンシャル（エアーカットポテンシャル）
    /// </summary>
    [GridDisplay(IsDetail = true, Resource = 124, ColumnOrder = 86, IsDisplay = true,
      IsSortEnable = true, Format = "0.000")]
    public double PotentialAirCut { get; set; }

    /// <summary>
    /// ポテンシャル（サーチ40mmポテンシャル）
    /// </summary>
    [GridDisplay(IsDetail = true, Resource = 125, ColumnOrder = 86, IsDisplay = true,
      IsSortEnable = true, Format = "0.000")]
    public double PotentialSearch40 { get; set; }

    /// <summary>
    /// ポテンシャル（サーチ60mmポテンシャル）
    /// </summary>
    [GridDisplay(IsDetail = true, Resource = 126, ColumnOrder = 86, IsDisplay = true,
      IsSortEnable = true, Format = "0.000")]
    public double PotentialSearch60 { get; set; }

    /// <summary>
    /// ポテンシャル（ポジショナー並行ポテンシャル）
    /// </summary>
    [GridDisplay(IsDetail = true, Resource = 127, ColumnOrder = 86, IsDisplay = true,
      IsSortEnable = true, Format = "0.000")]
    public double PotentialPositionerParallel { get; set; }

    /// <summary>
    /// ポテンシャル（溶接時間）
    /// </summary>
    [GridDisplay(IsDetail = true, Resource = 171, ColumnOrder = 86, IsDisplay = true,
      IsSortEnable = true, Format = "0.000")]
    public double PotentialWelding { get; set; }

    /// <summary>
    /// 改善ポテンシャル
    /// </summary>
    [GridDisplay(IsDetail = true, Resource = 86, ColumnOrder = 86, IsDisplay = true,
      IsSortEnable = true, Format = "0.000")]
    public double ImpPotential { get; set; }

    #endregion

    /// <summary>
    /// 標準ＣＣ作成者
    /// </summary>
    [GridDisplay(IsDetail = true, Resource = 87, ColumnOrder = 86, IsDisplay = true, IsSortEnable = true)]
    public string StandardCCCreator { get; set; } = "";

    /// <summary>
    /// 標準ＣＣ作成日時
    /// </summary>
    [GridDisplay(IsDetail = true, Resource = 88, ColumnOrder = 86, IsDisplay = false, IsSortEnable = true)]
    public DateTimeOffset StandardCCCreateDate { get; set; } = new DateTimeOffset(2000, 1, 1, 0, 0, 0, new TimeSpan(0));

    /// <summary>
    /// 標準ＣＣ作成日時
    /// </summary>
    [GridDisplay(IsDetail = true, Resource = 88, ColumnOrder = 86, IsDisplay = true, IsSortEnable = false, Format = "yy/MM/dd HH:mm:ss")]
    public string StandardCCCreateDateStr
    {
      // Dates at or before PipeApp.DbDefaultDateTimeOffset show as blank. DateTimeOffset
      // comparison uses the UTC instant, so offsets do not matter. Later dates are formatted by
      // ToYYMMDD_HHMMSS with false; the Format on this property applies to text that is already
      // formatted.
      get { return (StandardCCCreateDate <= PipeApp.DbDefaultDateTimeOffset) ? "" : DateTimeOffsetMixIn.ToYYMMDD_HHMMSS(StandardCCCreateDate, false); }
    }

    /// <summary>
    /// リングセンサー算出サイズ（ワーク切削面方向X）
    /// </summary>
    [GridDisplay(IsDetail = true, Resource = 97, ColumnOrder = 87,
      IsDisplay = true, IsSortEnable = true, Format = "0.000")]
    public double EstWorkSizeX { get; set; } = -1.0;

    /// <summary>
    /// リングセンサー算出サイズ（ワーク切削面方向Y）
    /// </summary>
    [GridDisplay(IsDetail = true, Resource = 98, ColumnOrder = 88,
      IsDisplay = true, IsSortEnable = true, Format = "0.000")]
    public double EstWorkSizeY { get; set; } = -1.0;

    /// <summary>
    /// リングセンサー算出サイズ（ワーク切削深さ方向Z）
    /// </summary>
    [GridDisplay(IsDetail = true, Resource = 99, ColumnOrder = 89,
      IsDisplay = true, IsSortEnable = true, Format = "0.000")]
    public double EstWorkSizeZ { get; set; } = -1.0;

    /// <summary>
    /// リングセンサー計測平均
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 102, ColumnOrder = 89, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleAggregate = true)]
    public double RingSensorAvg { get; set; }

    /// <summary>
    /// 消費電力計測（以下、パワーメータ）計測平均（W)
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 103, ColumnOrder = 89, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleAggregate = true)]
    public double PowerMeterAvg { get; set; }

    /// <summary>
    /// カウント
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 107, ColumnOrder = 89, IsDisplay = true, IsSortEnable = true, Format = "0")]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleAggregate = true)]
    public double CountValue { get; set; }

    /// <summary>
    /// Hidden and not sortable. It backs TotalSumEnergy, so it must stay non-null: assigning null
    /// makes that getter throw a NullReferenceException.
    /// </summary>
    [GridDisplay(IsDetail = true, IsDisplay = false, IsSortEnable = false)]
    public ElectricEnergyCh TotalEnergy { set; get; } = new ElectricEnergyCh();

    /// <summary>
    /// Starts as "" rather than null, so readers get a string even before it is set.
    /// </summary>
    [GridDisplay(IsDetail = true, IsDisplay = false, IsSortEnable = false)]
    public string WattMeterNames { set; get; } = "";

    /// <summary>
    /// Starts as an empty fixed list from AsFixed on a new List, so a row always has a list even
    /// when no channels are recorded.
    /// </summary>
    [GridDisplay(IsDetail = true, IsDisplay = false, IsSortEnable = false)]
    public FixedList<ElectricEnergyCh> Energies { get; set; } = new List<ElectricEnergyCh>().AsFixed();

    /// <summary>
    /// Reads TotalEnergy.Sum on every access with no setter, so replacing TotalEnergy changes this
    /// value immediately.
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 128, ColumnOrder = 89, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public double TotalSumEnergy { get { return TotalEnergy.Sum; } }

    /// <summary>
    /// A stored total, paired with NetWorkSupport below, which reports true.
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 129, ColumnOrder = 89, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public double TotalNetWorkEnergy { get; set; }

    /// <summary>
    /// Explicit interface member, visible only through IWattMeterColumns. It always reports network
    /// energy as supported for this row type.
    /// </summary>
    bool IWattMeterColumns.NetWorkSupport => true;

    [GridDisplay(IsDetail = false, Resource = 130, ColumnOrder = 89, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public double TotalStagnationInWorkEnergy { get; set; }
    /// <summary>
    /// Always true, matching the stored TotalStagnationInWorkEnergy column above.
    /// </summary>
    bool IWattMeterColumns.StagnationInWorkSupport => true;

    /// <summary>
    /// Always false for this row type, unlike the other two support flags.
    /// </summary>
    bool IWattMeterColumns.StagnationSupport => false;

    /// <summary>
    /// 切削電力量
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 172, ColumnOrder = 89, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public double TotalCutEnergy { get; set; }

    /// <summary>
    /// 早送り電力量
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 173, ColumnOrder = 89, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public double TotalFastFeedEnergy { get; set; }

    /// <summary>
    /// その他電力量
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 174, ColumnOrder = 89, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public double TotalOtherEnergy { get; set; }

    /// <summary>
    /// 暖機運転電力量
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 175, ColumnOrder = 89, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public double TotalWarmUpEnergy { get; set; }

    /// <summary>
    /// オーバーライド変動回数
    /// </summary>
    [GridDisplay(IsDetail = true, Resource = 153, ColumnOrder = 89, IsDisplay = false, IsSortEnable = true)]
    public int OverrideChangeCount { get; set; }

    /// <summary>
    /// オーバーライド変動回数
    /// </summary>
    [GridDisplay(IsDetail = true, Resource = 154, ColumnOrder = 89, IsDisplay = true, IsSortEnable = false)]
    public string OverrideChangeCountStr
    {
      // Non-negative counts are shown as numbers and negatives become "". The raw count is a
      // hidden detail column and this text is the visible one.
      get { return (OverrideChangeCount >= 0) ? OverrideChangeCount.ToString() : ""; }
    }

    /// <summary>
    /// 総合評価
    /// </summary>
    [GridDisplay(IsDetail = true, Resource = 155, ColumnOrder = 89, IsDisplay = true, IsSortEnable = true, Format = "0; ")]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public int ProgramEvaluatioOfTotal { get; set; }

    /// <summary>
    /// サイクルタイム評価
    /// </summary>
    [GridDisplay(IsDetail = true, Resource = 156, ColumnOrder = 89, IsDisplay = true, IsSortEnable = true, Format = "0; ")]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public int ProgramEvaluatioOfCycleTime { get; set; }

    /// <summary>
    /// プログラム評価
    /// </summary>
    [GridDisplay(IsDetail = true, Resource = 157, ColumnOrder = 89, IsDisplay = true, IsSortEnable = true, Format = "0; ")]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public int ProgramEvaluatioOfPrg { get; set; }

    /// <summary>
    /// 機能評価
    /// </summary>
    [GridDisplay(IsDetail = true, Resource = 158, ColumnOrder = 89, IsDisplay = true, IsSortEnable = true, Format = "0; ")]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public int ProgramEvaluatioOfFeature { get; set; }

    /// <summary>
    /// コメント評価
    /// </summary>
    [GridDisplay(IsDetail = true, Resource = 159, ColumnOrder = 89, IsDisplay = true, IsSortEnable = true, Format = "0; ")]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public int ProgramEvaluatioOfComment { get; set; }

    /// <summary>
    /// 機能編集日時
    /// </summary>
    [GridDisplay(IsDetail = true, Resource = 160, ColumnOrder = 89, IsDisplay = true, IsSortEnable = true, Format = "yy/MM/dd HH:mm:ss")]
    public DateTimeOffset FeatureEditedDate { get; set; }

    /// <summary>
    /// 室内荷重平均
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 167, ColumnOrder = 90, IsDisplay = true, IsSortEnable = true, Format = "0.00000")]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public double Pm1Avg { get; set; }

    /// <summary>
    /// 室内荷重平均
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 168, ColumnOrder = 90, IsDisplay = true, IsSortEnable = true, Format = "0.00000")]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public double NetWorkPm1Avg { get; set; }

    /// <summary>
    /// 室内荷重平均
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 169, ColumnOrder = 90, IsDisplay = true, IsSortEnable = true, Format = "0.00000")]
    [GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
    public double StagnationInWorkPm1Avg { get; set; }

    /// <summary>
    /// メインプログラム0101=" 未補正 | 補正有"
    /// </summary>
    [GridDisplay(IsDetail = true, Resource = 176, ColumnOrder = 91, IsDisplay = true, IsSortEnable = true, Format = "0; ;0;")]
    public int MainAxisOverrideChangeCount { get; set; } = -1;

    /// <summary>
    /// The Format "0; ;0;" uses .NET section rules: positives print as an integer and negatives use
    /// the second section, a single space, so -1 shows blank. MainAxisOverrideChangeCount, which
    /// starts at -1 under the same Format, also shows blank until it is set.
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 178, ColumnOrder = 93, IsDisplay = true, IsSortEnable = true, Format = "0; ;0;")]
    public int ChatterSupPrgCount { set; get; }

    /// <summary>
    /// プログラムタイプ
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 179, ColumnOrder = 93, IsDisplay = false, IsSortEnable = false)]
    public ChipFragPrgType ChatterSupPrgType { get; set; }

    /// <summary>
    /// プログラムタイプ
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 180, ColumnOrder = 93, IsDisplay = true, IsSortEnable = true)]
    public string ChatterSupPrgTypeStr
    {
      // ChatterSupPrgType reuses the ChipFragPrgType enum, so its name comes from the same
      // ChipFragPrgTypeMixIn.Name lookup as ChipFragPrgTypeStr.
      get { return ChipFragPrgTypeMixIn.Name(ChatterSupPrgType); }
    }

    /// <summary>
    /// プログラムバージョン
    /// </summary>
    [GridDisplay(IsDetail = false, Resource = 181, ColumnOrder = 93, IsDisplay = true, IsSortEnable = true, Format = "0.0; ;0.0;")]
    public double ChatterSupPrgVersion { set; get; }

    /// <summary>
    /// びびり振動ポテンシャル
    /// </summary>
    [GridDisplay(IsDetail = true, Resource = 177, ColumnOrder = 92, IsDisplay = true,
      IsSortEnable = true, Format = "0.000; ;0.000;")]
    public double ChatterVibrationPotential { set; get; } = -1.0;

    /// <summary>
    /// データ取得成功パーセント
    /// </summary>
    [GridDisplay(IsDetail = true, Resource = 182, ColumnOrder = 94, IsDisplay = true,
      IsSortEnable = true, Format = "0.000; ;0.000;")]
    public double DataGetSuccessPercent { set; get; } = -1.0;

    /// <summary>
    /// 使用プログラム番号リスト ("|" 区切りで末尾には | が付いている)
    /// </summary>
    [GridDisplay(IsDetail = true, Resource = 183, ColumnOrder = 95, IsDisplay = false, IsSortEnable = true)]
    public string UsedPrgNos { set; get; } = "";

    /// <summary>
    /// 使用プログラム番号リスト
    /// </summary>
    [GridDisplay(IsDetail = true, Resource = 184, ColumnOrder = 95, IsDisplay = true, IsSortEnable = false)]
    public string UsedPrgNosStr
    {
      // A null UsedPrgNos is treated as "". Splitting on '|' with RemoveEmptyEntries drops the
      // trailing bar's empty piece, so "12|34|" yields "12" and "34", which are passed to JoinStr
      // with " , ". An empty string yields no pieces.
      get { return (UsedPrgNos ?? "").Split(new[]{'|'}, StringSplitOptions.RemoveEmptyEntries).JoinStr(" , "); }
    }

    #endregion
  }
}
