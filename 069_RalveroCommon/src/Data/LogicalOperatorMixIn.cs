/*
 * Extension helpers for LogicalOperator: the name and the "Symbol" value come from one shared
 * EnumInfo lookup, Evaluate applies And or Or, and Expression joins two values around the symbol.
 */
using System;
using System.Collections.Generic;

namespace Ralvero.Common.Data
{
	public static class LogicalOperatorMixIn
	{
		private static readonly EnumInfo<LogicalOperator> EnumInfo = new EnumInfo<LogicalOperator>();

		public static List<LogicalOperator> GetAll()
		{
			return EnumInfo.GetAll();
		}

		public static string Name(this LogicalOperator op)
		{
			return EnumInfo[op].GetName();
		}

		public static string Symbol(this LogicalOperator op)
		{
			return EnumInfo[op].GetValue<string>("Symbol");
		}

		public static bool Evaluate(this LogicalOperator op, bool value1, bool value2)
		{
			switch (op)
			{
				case LogicalOperator.And:
					return value1 & value2;
				case LogicalOperator.Or:
					return value1 | value2;
				default:
					// Only And and Or are handled; every other operator throws.
					throw new NotSupportedException();
			}
		}

		public static string Expression(this LogicalOperator op, object value1, object value2)
		{
			// ToString is called on both arguments, so a null argument throws here.
			var v1 = value1.ToString();
			var v2 = value2.ToString();

			// 演算対象として指定した値が空白文字を含む場合、括弧で囲む
			var matchSpace = @"\s";
			if (v1.IsMatch(matchSpace)) v1 = v1.AddBracket("(");
			if (v2.IsMatch(matchSpace)) v2 = v2.AddBracket("(");

			return v1 + " " + op.Symbol() + " " + v2;
		}
	}
}
