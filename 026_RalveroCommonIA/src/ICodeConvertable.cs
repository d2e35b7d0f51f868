using System.Collections.Generic;

namespace Ralvero.Common.IA
{
    /// <summary>A task config that can write itself out as C# code lines</summary>
    public interface ICodeConvertable
    {
        List<string> ToCode();
    }
}
