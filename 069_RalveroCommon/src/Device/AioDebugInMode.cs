/*
 * Lists the debug waveform modes and gives them a display-name lookup and a list of all values,
 * both served by one shared EnumInfo.
 */
using System.Collections.Generic;
using Ralvero.Common.Data;

namespace Ralvero.Common.Device
{
    /// <summary>디버그 모드에서의 파형</summary>
    enum AioDebugInMode
    {
        /// <summary>직류</summary>
        Dc,
        /// <summary>구형파</summary>
        Square,
        /// <summary>정현파</summary>
        Sine,
        /// <summary>삼각파</summary>
        Triangle,
        /// <summary>CSV/Excel로부터 읽어드림</summary>
        Csv
    }

    static class AioDebugInModeMixIn
    {
        static public IList<AioDebugInMode> GetAll() => Info.GetAll();

        static public string Name(this AioDebugInMode item) => Info[item].Name;

        /// <summary>
        /// Created once and shared by GetAll and Name.
        /// </summary>
        static Ralvero.Common.Data.EnumInfo<AioDebugInMode> Info { get; } = new Ralvero.Common.Data.EnumInfo<AioDebugInMode>();
    }
}
