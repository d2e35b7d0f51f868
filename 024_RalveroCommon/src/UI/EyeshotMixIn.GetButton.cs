using System.Linq;
using devDept.Eyeshot;

namespace Ralvero.Common.UI
{
    public static partial class EyeshotMixIn
    {
        /// <summary>The toolbar's button of the type T; null when it has none</summary>
        public static T GetButton<T>(ToolBar toolBar) where T : ToolBarButton => toolBar.Buttons.OfType<T>().FirstOrDefault();
    }
}
