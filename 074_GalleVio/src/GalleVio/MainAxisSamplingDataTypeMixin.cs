/*
 * Metadata helpers for MainAxisSamplingDataType. Display names come from the application resources
 * through Info, numbered labels combine the underlying integer with either that name or the enum
 * identifier, and IsRecommended marks the recommended sampling types.
 */
using Ralvero.Common.Data;
using GalleVio.Properties;

namespace GalleVio
{
    /// <summary>
    /// メイン軸サンプリングの種別
    /// </summary>
    public static class MainAxisSamplingDataTypeMixin
    {
        public static System.Collections.Generic.List<MainAxisSamplingDataType> GetAll()
        {
            return Info.GetAll();
        }

        /// <summary>
        /// 名称取得
        /// </summary>
        /// <param name="type"></param>
        /// <returns></returns>
        public static string Name(this MainAxisSamplingDataType type)
        {
            return Info[type].GetName();
        }

        /// <summary>
        /// 推奨取得
        /// </summary>
        /// <param name="type"></param>
        /// <returns></returns>
        public static bool IsRecommended(this MainAxisSamplingDataType type, bool isAbnormalLoadDetOption)
        {
            // SPEED and LMDAT are always recommended. The option flag picks exactly one more type:
            // DTRQ when it is true, TCMD when it is false.
            if (type == MainAxisSamplingDataType.SPEED) { return true; }
            if (type == MainAxisSamplingDataType.LMDAT) { return true; }
            if (isAbnormalLoadDetOption)
            {
                if (type == MainAxisSamplingDataType.DTRQ) { return true; }
            }
            else
            {
                if (type == MainAxisSamplingDataType.TCMD) { return true; }
            }
            return false;
        }

        /// <summary>
        /// 番号(略式対応)付き名称を取得
        /// </summary>
        /// <param name="type"></param>
        /// <returns></returns>
        public static string NameWithNo(this MainAxisSamplingDataType type)
        {
            // A value that is not a defined enum member gives "" without any lookup. A defined
            // member with underlying value n gives "n:" followed by its resource name.
            if (!System.Enum.IsDefined(typeof(MainAxisSamplingDataType), type)) { return ""; }
            return $"{(int)type}:{Info[type].GetName()}";
        }

        /// <summary>
        /// 番号(略式対応)付き短縮名称を取得
        /// </summary>
        /// <param name="type"></param>
        /// <returns></returns>
        public static string ShortNameWithNo(this MainAxisSamplingDataType type)
        {
            if (!System.Enum.IsDefined(typeof(MainAxisSamplingDataType), type)) { return ""; }
            // Uses the enum identifier in place of the resource name, giving for example
            // "n:SPEED".
            return $"{(int)type}:{type.ToString()}";
        }


        /// <summary>
        /// Names are looked up in PipeApp.ResStr under "MainAxisSamplingDataType". Initializing
        /// this class therefore also initializes PipeApp's static members.
        /// </summary>
        private static EnumInfo<MainAxisSamplingDataType> Info { get; } =
            new EnumInfo<MainAxisSamplingDataType>(PipeApp.ResStr, ("MainAxisSamplingDataType"));
    }
}
