/*
 * Extension that reports whether two parts-number records differ in name or material, ignoring all
 * other fields.
 */
using GalleVio.SqlServerModel;

namespace EvlaTix.Parts3DDatabase.Forms
{
    /// <summary>
    /// 品番情報とか工程の情報以外、部品名と部品材料
    /// </summary>
    static class PartsNumsMixin
    {
        public static bool InfoEdited(this PartsNums x1, PartsNums x2)
        {
            // The != operator compares ordinally and case-sensitively, so 'abc' versus 'ABC'
            // counts as an edit.
            if (x1.PartsName != x2.PartsName)
            {
                return true;
            }


            if (x1.PartsMaterial != x2.PartsMaterial)
            {
                return true;
            }

            return false;
        }
    }
}
