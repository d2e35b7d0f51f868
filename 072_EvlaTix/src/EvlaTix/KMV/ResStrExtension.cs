/*
 * Ties ResStrExtensionBase to the program-wide Program.ResStr table, and its constructors pass the
 * number and optional section straight to the base.
 */
using Ralvero.Common.Wpf;

namespace EvlaTix.KMV
{
    public class ResStrExtension : ResStrExtensionBase
    {

        protected override Ralvero.Common.ResString ResString
        {
            get
            {
                return Program.ResStr;
            }
        }

        public ResStrExtension(int no) : base(no) { }
        public ResStrExtension(int no, string section) : base(no, section) { }
    }
}
