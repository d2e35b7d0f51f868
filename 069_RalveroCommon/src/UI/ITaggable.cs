namespace Ralvero.Common.UI
{
    /// <summary>An item that carries a caller's object, as a control's Tag does</summary>
    public interface ITaggable
    {
        object Tag { get; set; }
    }

    public static class ITaggableMixIn
    {
        /// <summary>The item's Tag as a T, or T's default when it holds something else</summary>
        public static T TagOrDefault<T>(this ITaggable item) => item?.Tag is T tag ? tag : default(T);
    }
}
