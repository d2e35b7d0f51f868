/*
 * Supplies display names and the full value list for ProductionAccumulationType, both drawn from
 * one static EnumInfo built from PipeApp.ResStr.
 */
using System.Collections.Generic;
using Ralvero.Common.Data;

namespace GalleVio.ProductionPlans {

   /// <summary>
   /// 累積タイプの拡張機能
   /// </summary>
   public static class ProductionAccumulationTypeMixIn {

      /// <summary>
      /// 全項目を取得する
      /// </summary>
      /// <returns>全項目</returns>
      public static List<ProductionAccumulationType> GetAll() {
         return Info.GetAll();
      }

      /// <summary>
      /// 名前を取得する
      /// </summary>
      /// <param name="type">累積タイプ</param>
      /// <returns>名称</returns>
      public static string Name(this ProductionAccumulationType type) {
         // Looks up the value's entry in Info and returns that entry's GetName result.
         return Info[type].GetName();
      }

      /// <summary>
      /// Built once, from PipeApp.ResStr and the string "ProductionAccumulationType".
      /// </summary>
      private static EnumInfo<ProductionAccumulationType> Info { get; } = new EnumInfo<ProductionAccumulationType>(PipeApp.ResStr, ""+nameof(ProductionAccumulationType));
   }
}
