/*
 * Builds the list of process-end macro values from the config. Values already in
 * res.LastMacroValues are reused. The other macro numbers are read from the NC through the two
 * callbacks, and consecutive numbers are grouped so that each run needs one multi-read call. Any
 * exception is logged and reported as a failure with an empty list.
 */
using EvlaTix.KMLL;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KML.Configs;
using EvlaTix.KMLib.Work;
using EvlaTix.NcLib;
using GalleVio.AzureDb;
using GalleVio.Enums;
using System;
using System.Collections.Generic;
using System.Linq;

namespace EvlaTix.FanucLib
{
	/// <summary>
	/// 加工終了情報記録値を取得する処理
	/// </summary>
	public static class ProcessEndMacroFunc
	{
		/// <summary>
		/// 加工終了マクロ変数を取得する（取得できなかったものはnullになる）
		/// </summary>
		public static SuccessAnd<List<ProcessEndMacroInfo>> GetProcessEndMacro(CutResult res, FanucConfig config, Func<int, SuccessAnd<double>> oneMacroValFunc, Func<int, int, SuccessAnd<Dictionary<int, double>>> multiMacroValFunc)
		{
			try
			{
				// 加工終了マクロ変数群の取得
				var dic = new System.Func<Dictionary<int, double>>(() =>
				{
					var resultDic = new Dictionary<int, double>();

					// FanucConfig.ProcessEndSendMacroEnabledがfalseの場合
					if (false == config.ProcessEndSendMacroEnabled) { return resultDic; }

					// 加工終了マクロ変数群の取得
					var mmInfos = config.ProcessEndMacroInfos.
						Where(x => x.IsValid()).ToList();

					// With no valid infos the dictionary stays empty, and every entry below gets
					// double.MinValue.
					if (false == mmInfos.Any()) { return resultDic; }

					// NCから取得する情報（無い値のみ）
					var infoFromNc = mmInfos.Where(x => false ==
					res.LastMacroValues.ContainsKey(x.MacroNum)).ToList();

					// 現在の結果から取得する情報（既存のもの）
					var infoExisting = mmInfos.Where(x => res.LastMacroValues
					.ContainsKey(x.MacroNum)).ToList();

					// 範囲設定
					var rangeSet = GetRangeSet(infoFromNc.Select(x => x.MacroNum));

					foreach (var range in rangeSet)
					{
						(int startNum, int endNum) = range;

						if (startNum == endNum)
						{
							// 単一取得
							var result = oneMacroValFunc(startNum);

							// 取得できた場合は追加する（既存のDicは上書きしない）
							if (false == result.IsFail)
							{
								// If a single read fails, that number is simply left out of the
								// dictionary.
								resultDic.Add(startNum, result.Value);
							}
						}
						else
						{
							// 複数取得
							var result = multiMacroValFunc(startNum, endNum);

							if (false == result.IsFail)
							{
								resultDic.AddMany(result.Value.ToArray());
							}
						}
					}

					foreach (var info in infoExisting)
					{
						// These numbers were kept out of infoFromNc, so they are never among the
						// keys read from the NC.
						resultDic.Add(info.MacroNum, res.LastMacroValues[info.MacroNum]);
					}

					return resultDic;

				}).Invoke();

				// 最終的なListを生成
				var resultList = config.ProcessEndMacroInfos.RemoveNull().ToList(x =>
				{
					// Any number without a value, whether it failed IsValid or failed to read,
					// gets double.MinValue.
					return new ProcessEndMacroInfo(x.MacroName, dic.ValueOrDefault(x.MacroNum, double.MinValue), x.MacroNum);
				});

				return new SuccessAnd<List<ProcessEndMacroInfo>>(true, resultList);
			}
			catch (Exception ex)
			{
				Program.SetErr(ex);
				return new SuccessAnd<List<ProcessEndMacroInfo>>(false, new List<ProcessEndMacroInfo>());
			}
		}

		/// <summary>
		/// Splits the sorted, distinct numbers into inclusive runs of consecutive values. For
		/// example, {5, 3, 4, 8, 10, 11} becomes (3,5), (8,8) and (10,11).
		/// </summary>
		private static List<KeyValuePair<int, int>> GetRangeSet(IEnumerable<int> values)
		{
			var result = new List<KeyValuePair<int, int>>();

			// int.MinValue in both fields marks that no run is open yet.
			int startValue = int.MinValue;
			int endValue = int.MinValue;

			var valuesList = values.Distinct().OrderBy(x => x).ToList();

			foreach (var value in valuesList)
			{
				if (startValue.Equals(int.MinValue) && endValue.Equals(int.MinValue))
				{
					startValue = value;
					endValue = value;
				}
				// 定義の最終値（Last）と取得値が一致した場合は連続する値である
				else if ((endValue + 1).Equals(value))
				{
					endValue = value;
				}
				else
				{
					// A gap ends the current run, and the value that follows it starts a new run.
					result.Add(new KeyValuePair<int, int>(startValue, endValue));
					startValue = value;
					endValue = value;
				}
			}

			// LastにまだInfoがあるか、かつ
			// ResultにLastのものもadd済みではないなら追加
			if (false == startValue.Equals(int.MinValue) && false == endValue.Equals(int.MinValue))
			{
				result.Add(new KeyValuePair<int, int>(startValue, endValue));
			}

			return result;

		}
	}
}
