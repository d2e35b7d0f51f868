namespace Ralvero.Common.UI
{
    /// <summary>An item that carries a caller's object, as a control's Tag does</summary>
    public interface ITaggable
    {
        object Tag { get; set; }
    }
}
