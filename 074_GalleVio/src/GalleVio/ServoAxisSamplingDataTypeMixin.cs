/*
 * Metadata helpers for ServoAxisSamplingDataType. Display names come from the application
 * resources through Info, numbered labels combine the underlying integer with either that name or
 * the enum identifier, and IsRecommended marks the recommended sampling types.
 */
using Ralvero.Common.Data;
using GalleVio.Properties;

namespace GalleVio
{
    /// <summary>
    /// サーボ軸サンプリングの種別
    /// </summary>
    public static class ServoAxisSamplingDataTypeMixin
    {
        public static System.Collections.Generic.List<ServoAxisSamplingDataType> GetAll()
        {
            return Info.GetAll();
        }

        /// <summary>
        /// 名称取得
        /// </summary>
        /// <param name="type"></param>
        /// <returns></returns>
        public static string Name(this ServoAxisSamplingDataType type)
        {
            return Info[type].GetName();
        }

        /// <summary>
        /// 推奨取得
        /// </summary>
        /// <param name="type"></param>
        /// <returns></returns>
        public static bool IsRecommended(this ServoAxisSamplingDataType type, bool isAbnormalLoadDetOption)
        {
            // PosFb and SPEED are always recommended. The option flag picks exactly one more type:
            // DTRQ when it is true, TCMD when it is false.
            if (type == ServoAxisSamplingDataType.PosFb) { return true; }
            if (type == ServoAxisSamplingDataType.SPEED) { return true; }
            if (isAbnormalLoadDetOption)
            {
                if (type == ServoAxisSamplingDataType.DTRQ) { return true; }
            }
            else
            {
                if (type == ServoAxisSamplingDataType.TCMD) { return true; }
            }
            return false;
        }

        /// <summary>
        /// 番号(略式対応)付き名称を取得
        /// </summary>
        /// <param name="type"></param>
        /// <returns></returns>
        public static string NameWithNo(this ServoAxisSamplingDataType type)
        {
            // A value that is not a defined enum member gives "" without any lookup. A defined
            // member with underlying value n gives "n:" followed by its resource name.
            if (!System.Enum.IsDefined(typeof(ServoAxisSamplingDataType), type)) { return ""; }
            return $"{(int)type}:{Info[type].GetName()}";
        }

        /// <summary>
        /// 番号(略式対応)付き短縮名称を取得
        /// </summary>
        /// <param name="type"></param>
        /// <returns></returns>
        public static string ShortNameWithNo(this ServoAxisSamplingDataType type)
        {
            if (!System.Enum.IsDefined(typeof(ServoAxisSamplingDataType), type)) { return ""; }
            // Uses the enum identifier in place of the resource name, giving for example
            // "n:PosFb".
            return $"{(int)type}:{type.ToString()}";
        }


        /// <summary>
        /// Names are looked up in PipeApp.ResStr under "ServoAxisSamplingDataType". Initializing
        /// this class therefore also initializes PipeApp's static members.
        /// </summary>
        private static EnumInfo<ServoAxisSamplingDataType> Info { get; } =
            new EnumInfo<ServoAxisSamplingDataType>(PipeApp.ResStr, ("ServoAxisSamplingDataType"));
    }
}
