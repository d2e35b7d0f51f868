/*
 * Collects the error messages found for one hob condition config; HasErr turns true once any
 * message is added.
 */
using System.Collections.Generic;
using System.Linq;


namespace EvlaTix.CalcCutConditionOnHob
{
    class CalcHobConfigErrs
    {
        /// <summary>エラーがあるか</summary>
        public bool HasErr => ErrList.Any();
        /// <summary>エラー情報</summary>
        public List<string> ErrList { get; set; } = new List<string>();
    }
}
