// Stand-in for MarkdownSharp.Markdown (MarkdownSharp, not served by a registry): Markdown text to
// HTML, handing on to Markdig.
using Markdig;

namespace MarkdownSharp
{
    public class Markdown
    {
        /// <summary>Whether a single line break in the text becomes an HTML line break</summary>
        public bool AutoNewLines { get; set; }

        /// <summary>The HTML of the Markdown text</summary>
        public string Transform(string text)
        {
            var builder = new MarkdownPipelineBuilder().UseAdvancedExtensions();
            if (AutoNewLines) builder = builder.UseSoftlineBreakAsHardlineBreak();
            return Markdig.Markdown.ToHtml(text ?? "", builder.Build());
        }
    }
}
