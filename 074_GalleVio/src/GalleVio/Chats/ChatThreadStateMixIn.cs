using System.Drawing;
using Ralvero.Common;
using Ralvero.Common.Data;

namespace GalleVio.Chats
{
    public static class ChatThreadStateMixIn
    {
        /// <summary>The state's name in the viewer's language</summary>
        public static string Name(this ChatThreadState state)
        {
            var info = KeyValueAttribute.GetDictionary(state);
            return (ResString.Language == "JP" ? info.ValueOrDefault("NameJp") : info.ValueOrDefault("NameEn"))?.ToString().Trim('|') ?? state.ToString();
        }

        /// <summary>The state's colour (the colours of the maker chat form's state buttons)</summary>
        public static Color Color(this ChatThreadState state)
        {
            switch (state)
            {
                case ChatThreadState.EstimationWait: return System.Drawing.Color.DodgerBlue;
                case ChatThreadState.Estimated: return System.Drawing.Color.Green;
                case ChatThreadState.Ordered: return System.Drawing.Color.DarkOrange;
                case ChatThreadState.Approval: return System.Drawing.Color.Gold;
                default: return System.Drawing.Color.FromArgb(255, 45, 44);
            }
        }
    }
}
