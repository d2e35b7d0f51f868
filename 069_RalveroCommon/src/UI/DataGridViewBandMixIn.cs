using System.Windows.Forms;

namespace Ralvero.Common.UI
{
    /// <summary>
    /// DataGridViewBand 객체를 쉽게 사용하기 위한 기능들을 제공하는 정적 클래스입니다.
    /// </summary>
    public static class DataGridViewBandMixIn
    {
        /// <summary>
        /// 태그 속성의 내용을 반환합니다.
        /// </summary>
        /// <typeparam name="T">Tag의 형식</typeparam>
        public static T TagOrDefault<T>(this DataGridViewBand ctl) { return ctl.TagOrDefault<T>(default(T)); }
        /// <summary>
        /// 태그 속성의 내용을 반환합니다.
        /// </summary>
        /// <typeparam name="T">Tag의 형식</typeparam>
        public static T TagOrDefault<T>(this DataGridViewBand ctl, T def)
        {
            // Returns def when Tag is null or not of type T, so a null Tag never yields null
            // unless def is null.
            if (ctl.Tag is T) return (T)ctl.Tag;
            return def;
        }
    }
}
