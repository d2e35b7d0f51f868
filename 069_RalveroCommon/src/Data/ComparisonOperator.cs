/*
 * Defines six comparison operators, each tagged with a Symbol text through a KeyValue attribute.
 * Extension methods read that text through one shared EnumInfo, evaluate an operator on two
 * IComparable values and format a readable expression.
 */
using System;
using System.Collections.Generic;
using Ralvero.Common.Data;


namespace Ralvero.Common.Data
{
    /// <summary>
    /// 比較演算子を表わす列挙型です。
    /// </summary>
    public enum ComparisonOperator
    {
        [KeyValue("Symbol", "=")]
        Equal,
        [KeyValue("Symbol", "<>")]
        NotEqual,
        [KeyValue("Symbol", ">")]
        GreaterThan,
        [KeyValue("Symbol", ">=")]
        GreaterThanOrEqual,
        [KeyValue("Symbol", "<")]
        LessThan,
        [KeyValue("Symbol", "<=")]
        LessThanOrEqual
    }

    public static class ComparisonOperatorMixIn
    {
        static readonly EnumInfo<ComparisonOperator> EnumInfo = new EnumInfo<ComparisonOperator>();

        public static List<ComparisonOperator> GetAll()
        {
            return EnumInfo.GetAll();
        }

        public static string Symbol(this ComparisonOperator op)
        {
            // nameof(Symbol) looks up the attribute key "Symbol", so the attribute keys above must
            // keep exactly that text.
            return EnumInfo[op].GetValue<string>(nameof(Symbol));
        }

        public static bool Evaluate(this ComparisonOperator op, IComparable value1, IComparable value2)
        {
            // The operator is applied to the sign of CompareTo: GreaterThan with 5 and 3 gets a
            // positive result, so it returns true. value1 must not be null, and value2 must be a
            // value that value1's CompareTo accepts.
            var cp = value1.CompareTo(value2);
            switch (op)
            {
                case ComparisonOperator.Equal: return cp == 0;
                case ComparisonOperator.NotEqual: return cp != 0;
                case ComparisonOperator.GreaterThan: return cp > 0;
                case ComparisonOperator.GreaterThanOrEqual: return cp >= 0;
                case ComparisonOperator.LessThan: return cp < 0;
                case ComparisonOperator.LessThanOrEqual: return cp <= 0;
            }
            throw new NotSupportedException();
        }

        public static string Expression(this ComparisonOperator op, object value1, object value2)
        {
            var sv1 = value1.ToString();
            var sv2 = value2.ToString();
            var pattern = @"\s";
            // Operands whose text contains whitespace go through AddBracket with "(" so they stay
            // separate from the spaced symbol. Operands without whitespace are left as they are,
            // so LessThan with 1 and 2 gives "1 < 2".
            if (sv1.IsMatch(pattern))
                sv1 = sv1.AddBracket("(");
            if (sv2.IsMatch(pattern))
                sv2 = sv2.AddBracket("(");
            return sv1 + " " + op.Symbol() + " " + sv2;
        }
    }
}
