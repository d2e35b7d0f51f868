/*
 * Maps each AdminConfigType value to the text, image and image resource name that describe it in
 * the admin menu. Every mapping is a Switch chain that lists the same four values and ends in
 * Exception(), so a value with no Case reaches that terminator and gets no result. Display text is
 * looked up by index in the "AdminAccountMixin" section of Program.ResStr, through ResStr.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMV.Properties;
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Drawing;

namespace EvlaTix.KMV.AdminFuncs
{
  static class AdminAccountMixin
  {
    #region 定義

    /// <summary>マスター情報一覧を取得する</summary>
    public static List<AdminConfigType> GetAll() { return EnumMixIn.GetAll<AdminConfigType>(); }

    /// <summary>設定名</summary>
    public static string ConfigName(this AdminConfigType type, string language = null)
    {
      // Resource indexes 1 to 4 give the names in enum order, and the optional language is passed
      // on to ResStr.
      return type.Switch()
        .Case<string>(AdminConfigType.AdminAccount, () => ResStr(1, language))
        .Case(AdminConfigType.GlobalIpConfig, () => ResStr(2, language))
        .Case(AdminConfigType.EventHub, () => ResStr(3, language))
        .Case(AdminConfigType.ToolsUnited, () => ResStr(4, language))
        .Exception();
    }

    /// <summary>設定画像</summary>
    public static Bitmap Image(this AdminConfigType type)
    {
      return type.Switch()
        .Case<Bitmap>(AdminConfigType.AdminAccount, () => Properties.Resources.Administrator)
        .Case(AdminConfigType.GlobalIpConfig, () => Properties.Resources.AccountRestriction)
        .Case(AdminConfigType.EventHub, () => Properties.Resources.AtcEvent)
        .Case(AdminConfigType.ToolsUnited, () => Properties.Resources.ToolCatalogSetting)
        .Exception();
    }

    /// <summary>設定の概要</summary>
    public static string Summary(this AdminConfigType type)
    {
      // Indexes 5 to 8 give the summaries, and unlike ConfigName these always use the current
      // ResString.Language.
      return type.Switch()
        .Case<string>(AdminConfigType.AdminAccount, () => ResStr(5))
        .Case(AdminConfigType.GlobalIpConfig, () => ResStr(6))
        .Case(AdminConfigType.EventHub, () => ResStr(7))
        .Case(AdminConfigType.ToolsUnited, () => ResStr(8))
        .Exception();
    }

    /// <summary>設定画像名</summary>
    public static string ImageName(this AdminConfigType type)
    {
      // nameof gives the names of the same resource properties that Image returns, so the two stay
      // paired if a resource is renamed.
      return type.Switch()
        .Case<string>(AdminConfigType.AdminAccount, () => nameof(Properties.Resources.Administrator))
        .Case(AdminConfigType.GlobalIpConfig, () => nameof(Properties.Resources.AccountRestriction))
        .Case(AdminConfigType.EventHub, () => nameof(Properties.Resources.AtcEvent))
        .Case(AdminConfigType.ToolsUnited, () => nameof(Properties.Resources.ToolCatalogSetting))
        .Exception();
    }

    #endregion

    #region リソース文字列

    /// <summary>リソース文字列を取得する</summary>
    public static string ResStr(int index, string language = null)
    {
      // A null language falls back to the current ResString.Language before the lookup.
      if (language == null) language = ResString.Language;
      return Program.ResStr.Get("AdminAccountMixin", index, language);
    }

    #endregion
  }
}
