/*
 * Holds the record of one learning run: its status string, error details, counters and
 * evaluation-value lists, on top of the shared fields inherited from InfoBase. ReadInner and
 * WriteInner both go through one IniFlow key list, so reading and writing use the same keys. The
 * status properties pass Status to the static string checks in LearningStatus. The
 * evaluation-phase methods compare CompletedCount with ParamEvaluationLearnCount and
 * ModelEvaluation.BlockCount, read through GetLearningConfig, to tell which phase a run is in and
 * which list slot to fill. LearningResultKey carries the Name, No and Id triple that InfoBase.Key
 * reads and writes.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using GalleVio.ServerConfigs;
using System;
using System.Collections.Generic;
using System.Linq;

namespace GalleVio.Ai
{
	/// <summary>
	/// 学習結果情報
	/// </summary>
	public class LearningResultInfo : InfoBase
	{
		/// <summary>
		/// ステータス                                                                               
		/// </summary>
		public string Status { get; set; } = "";

		/// <summary>
		/// エラー情報
		/// </summary>
		public ErrorInfo Error { get; set; } = new ErrorInfo();

		/// <summary>
		/// ユーザーログインID
		/// </summary>
		public string UserLoginId { get; set; } = "";

		/// <summary>
		/// 別会社で作成かどうか
		/// </summary>
		public bool AnotherCompanyCreated { get; set; }

		/// <summary>
		/// 推論可能かどうか
		/// </summary>
		public bool InferenceEnabled { get; set; }

		/// <summary>
		/// サーバー側で処理にかかった時間
		/// </summary>
		public TimeSpan CalcTime { get; set; }

		/// <summary>
		/// サブフォルダ名
		/// </summary>
		public string SubFolderName { get; set; } = "";

		/// <summary>
		/// モデル評価値（[0～n-1]が探索評価値、[n]がパラメーター探索における最終学習時の評価値（＝モデル評価の最終値））(n=BlockCount)
		/// </summary>
		public List<double> ModelEvaluationValues { get; set; } = new List<double>();

		/// <summary>
		/// 完成した学習回数
		/// </summary>
		public int CompletedCount { get; set; }

		/// <summary>
		/// 終了後に学習する回数（最初の学習結果を含むので最低１）
		/// </summary>
		public int LearningCount { get; set; }

		/// <summary>
		/// パラメータ評価値（[0～n-1]が探索評価値、[n]がパラメーター探索における最終学習時の評価値（＝モデル評価の最終値（＝パラメーター探索。毎回（＝試し切り１回ごとに）実行し尺度の低いmodelを採用する）））(n=BlockCount)
		/// </summary>
		public List<double> ParamEvaluationValues { get; set; } = new List<double>();

		/// <summary>
		/// 一部の評価値（あとで追加のプロパティが増えてもignoreでいいように）
		/// </summary>
		public Dictionary<AiEvaluationValueType, double> EvaluationValues { get; set; } = new Dictionary<AiEvaluationValueType, double>();

		/// <summary>
		/// 再作成時の元の評価値情報
		/// </summary>
		public Dictionary<AiEvaluationValueType, double> RecreateOriginalEvaluationValues { get; set; } = new Dictionary<AiEvaluationValueType, double>();

		#region 変換
		/// <summary>
		/// フロー                                                                               
		/// </summary>
		IniFlow<LearningResultInfo> Flow
		{
			get
			{
				// A new IniFlow is built every time this property is read. The order of the Add
				// calls below is the key order for both Flow.Read and Flow.Write, so adding or
				// removing an entry changes both directions at once.
				var ret = new IniFlow<LearningResultInfo>(this);

				// The second argument of Add is the default value handed to the flow for that key.
				ret.Add(x => x.DisplayName, "");
				ret.Add(x => x.Name, "");
				ret.Add(x => x.No);
				ret.Add(x => x.Id, "");
				// This goes through the ExperimentId property, whose getter returns Id while
				// _ExperimentId is empty. A write therefore stores Id in that case, and reading
				// the record back sets _ExperimentId to that same value.
				ret.Add(x => x.ExperimentId, "");
				ret.Add(x => x.Status, "");
				// The Error fields are kept under the "Error" sub key, and ErrorInfo's own flow
				// lays them out.
				ret.AddActionWithSubKey("Error", () =>
				{
					ret.AddConfig(Error);
				});
				ret.Add(x => x.CreateDate);
				// Only the seven User fields listed here are stored under the "User" sub key. Any
				// other PersonalInfo member is not handled by this flow.
				ret.AddActionWithSubKey("User", () =>
				{
					ret.Add(x => x.User.UserCompanyName, "");
					ret.Add(x => x.User.Place, "");
					ret.Add(x => x.User.Department, "");
					ret.Add(x => x.User.Group, "");
					ret.Add(x => x.User.Division, "");
					ret.Add(x => x.User.PersonalName, "");
					ret.Add(x => x.User.UserMailAddress, "");
				});
				ret.AddActionWithSubKey("Mc", () =>
				{
					ret.AddConfig(Mc);
				});
				// ProcessInfo needs separate read and write actions because its Write also takes
				// the flow's All flag. Both actions work inside the "ProcessInfo" child section.
				ret.AddRead(() =>
					ret.Ini.DoChild("ProcessInfo", () => ProcessInfo.Read(ret.Ini))
				);
				ret.AddWrite(() =>
					ret.Ini.DoChild("ProcessInfo", () => ProcessInfo.Write(ret.Ini, ret.All))
				);
				ret.Add(x => x.ToolNo, ToolHelper.InvalidNo);
				ret.Add(x => x.ToolName, "");
				ret.Add(x => x.LogNo, -1);
				ret.Add(x => x.SearchConfigBytes, new byte[0]);
				// This uses the public LearningConfigBytes property, so a read drops the cached
				// LearningConfig in InfoBase. The next GetLearningConfig call then rebuilds it
				// from the bytes just read.
				ret.Add(x => x.LearningConfigBytes, new byte[0]);
				ret.Add(x => x.InferenceEnabled);
				ret.Add(x => x.CalcTime, TimeSpan.Zero);
				// AnotherCompanyCreated and UserLoginId are only handled when ret.All is true.
				// WriteInner passes its all argument on to Flow.Write.
				ret.AddAction(() =>
				{
					if (ret.All)
					{
						ret.Add(x => x.AnotherCompanyCreated);
						ret.Add(x => x.UserLoginId, "");
					}
				});
				ret.Add(x => x.IsAutoCreated);
				ret.Add(x => x.ExcludeDelay);
				ret.Add(x => x.SubFolderName, "");
				ret.Add(x => x.ModelEvaluationValues, new List<double>());
				// The default is taken from Status when the flow reaches this key. Because Status is added
				// earlier in the flow, an old record without this key gets 1 if it is already
				// Completed and 0 otherwise.
				ret.AddAction(() =>
				{
					ret.Add(x => x.CompletedCount, IsCompleted?1:0);
				});
				// LearningCount falls back to 1, which is the count that already includes the
				// first learning result.
				ret.Add(x => x.LearningCount, 1);
				ret.Add(x => x.ParamEvaluationValues, new List<double>());
				ret.Add(x => x.RecreateDate);
				ret.Add(x => x.RecreateOriginalDisplayName, "");
				ret.Add(x => x.EvaluationValues, new Dictionary<AiEvaluationValueType, double>());
				ret.Add(x => x.RecreateOriginalEvaluationValues, new Dictionary<AiEvaluationValueType, double>());
				return ret;
			}
		}

		/// <summary>
		/// 読み込み処理実装                                                                     
		/// </summary>
		/// <param name="ini">読込元</param>
		/// <returns>読み込めた場合はtrue、それ以外はfalse</returns>
		protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

		/// <summary>
		/// 保存処理実装                                                                         
		/// </summary>
		/// <param name="ini">保存先</param>
		/// <param name="all">全部書込むかどうか</param>
		/// <returns>読み込めた場合はtrue、それ以外はfalse</returns>
		protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
		#endregion

		#region 処理
		/// <summary>
		/// 完了かどうか
		/// </summary>
		public bool IsCompleted => LearningStatus.IsCompleted(Status);

		/// <summary>
		/// 次の学習を開始するか
		/// </summary>
		public bool IsNextLearn => LearningStatus.IsNextLearn(Status);

		/// <summary>
		/// 失敗しているかどうか
		/// </summary>
		public bool IsFailed => LearningStatus.IsFailed(Status);

		/// <summary>
		/// 処理中であるかどうか
		/// </summary>
		public bool IsBusy => LearningStatus.IsBusy(Status);

		/// <summary>
		/// 学習結果との同期待ち
		/// </summary>
		public bool IsResultWait => LearningStatus.IsResultWait(Status);

		/// <summary>
		/// ステータスの内容を取得
		/// </summary>
		public string StatusText => LearningStatus.GetText(Status);

		/// <summary>
		/// モデル評価（学習済み（学習順１を除く）パラメータセットを実データを用いてモデル評価する毎回の処理）中かどうか。
		/// </summary>
		/// <returns></returns>
		public bool IsModelEvaluation()
		{
			// The run is in model evaluation while CompletedCount minus ParamEvaluationLearnCount
			// is from 0 up to BlockCount - 1. For example, with ParamEvaluationLearnCount 3 and
			// BlockCount 2, CompletedCount 3 and 4 give true and 5 gives false.
			var config = GetLearningConfig();
			if (config.ModelEvaluation.Enabled.Not())
			{
				return false;
			}
			return (CompletedCount - config.ParamEvaluationLearnCount).IsBetween(0, config.ModelEvaluation.BlockCount - 1);
		}

		/// <summary>
		/// モデル評価（最終学習モデルを実データを用いてモデル評価する最終学習後の処理）後かどうか
		/// </summary>
		/// <returns></returns>
		public bool IsAfterModelEvaluation()
		{
			var config = GetLearningConfig();
			if (config.ModelEvaluation.Enabled.Not())
			{
				return false;
			}
			// ParamEvaluationEnabled is not checked here, so ParamEvaluationLearnCount is
			// subtracted either way. With ParamEvaluationLearnCount 3 and BlockCount 2, this is
			// true from CompletedCount 5 onward.
			return (CompletedCount - config.ParamEvaluationLearnCount - config.ModelEvaluation.BlockCount) >= 0;
		}

		/// <summary>
		/// ModelEvaluationValuesの配列インデックスを取得する
		/// </summary>
		/// <returns></returns>
		public int GetModelEvaluationIndex()
		{
			var config = GetLearningConfig();
			// Outside model evaluation this returns 0, the same value as the first block. Callers
			// must check IsModelEvaluation themselves to tell the two cases apart.
			if (IsModelEvaluation().Not())
			{
				return 0;
			}
			return CompletedCount - config.ParamEvaluationLearnCount;
		}

		/// <summary>
		/// 最後の学習が完了しているかどうか
		/// </summary>
		/// <returns>完了ならtrue</returns>
		public bool IsLastLearn() => (CompletedCount == (LearningCount - 1));

		/// <summary>
		/// 学習済み（学習順１を除く）パラメータセットを実データを用いてモデル評価する毎回の処理。討ち切りBlockCount回数毎回実行し尺度の低いmodelを採用するパラメータ検索処理中かどうか。
		/// </summary>
		/// <returns></returns>
		public bool IsParamEvaluation()
		{
			var config = GetLearningConfig();
			if (config.ParamEvaluationEnabled.Not())
			{
				return false;
			}
			// The parameter search covers the first ParamEvaluationLearnCount completions. For
			// example, with a count of 3, CompletedCount 0, 1 and 2 give true.
			return (CompletedCount).IsBetween(0, config.ParamEvaluationLearnCount - 1);
		}

		/// <summary>
		/// ParamEvaluationValuesの配列インデックスを取得する
		/// </summary>
		/// <returns></returns>
		public int GetParamEvaluationIndex()
		{
			if (IsParamEvaluation().Not())
			{
				return 0;
			}
			// During the parameter search the list index is just the number of completed
			// learnings.
			return CompletedCount;
		}

		/// <summary>
		/// 学習済み（学習順１を除く）パラメータセットを実データを用いてモデル評価する毎回の処理。討ち切りBlockCount回数毎回実行しを過ぎたか（＝最終学習モデル評価中#か）。
		/// </summary>
		/// <returns></returns>
		public bool IsAfterParamEvaluation()
		{
			var config = GetLearningConfig();
			if (config.ParamEvaluationEnabled.Not())
			{
				return false;
			}
			// With ParamEvaluationLearnCount 3, this is true from CompletedCount 3 onward, which
			// is also where IsModelEvaluation's offset starts at 0.
			return (CompletedCount - config.ParamEvaluationLearnCount) >= 0;
		}

		/// <summary>
		/// パラメータ検索（の#処理。最終学習モデル評価）後で
		/// </summary>
		/// <returns>ParamEvaluationValuesの配列インデックスを取得する</returns>
		public int GetBestParamEvaluationIndex()
		{
			var config = GetLearningConfig();
			if (config.ParamEvaluationEnabled.Not())
			{
				return 0;
			}
			// When NgItemKeys has entries, SetParamEvaluationValue stores F1 scores and the
			// highest one is picked. Otherwise it stores the standard deviation of MaxY and the
			// lowest one is picked.
			if (config.NgItemKeys.Any())
			{
				return ParamEvaluationValues.GetMaxIndex();
			}
			else
			{
				return ParamEvaluationValues.GetMinIndex();
			}
		}

		/// <summary>
		/// モデル評価値設定（学習済み（学習順１を除く）パラメータセットを実データを用いてモデル評価する毎回の処理用）
		/// </summary>
		public void SetModelEvaluationValue(LearningResult result, int index)
		{
			// The model evaluation value is the average of each item's MaxY, and it is 0 when
			// there are no items. The log call records the id, the value and the MaxY values it
			// came from.
			var ys = result.Items.ToList(x => x.MaxY);
			var val = ys.AverageOrDefault(0);
			ModelEvaluationValues.TrySet(index, val);
			PipeApp.AddLog(
				this.Method("SetModelEvaluationValue"),
				new
				{
					id = result.Info.Id,
					val = val,
					count = ys.Count,
					ys = ys
				}.GetDump()
			);
		}

		/// <summary>
		/// モデル評価値をすべて初期化（1つ前の学習時の再計算を避ける）（学習済み（学習順１を除く）パラメータセットを実データを用いてモデル評価する毎回の処理用）
		/// </summary>
		public void InitModelEvaluationValues(LearningResult result)
		{
			// Fills the list with BlockCount entries of 100000 each. This keeps a value from an
			// earlier learning from being taken as the result of the current block.
			ModelEvaluationValues.Initialize(result.Config.ModelEvaluation.BlockCount, _ => 100000d);
		}

		/// <summary>
		/// パラメータ評価値を設定（学習済み（学習順１を除く）パラメータセットを実データを用いてモデル評価する毎回の処理用）（＝パラメータ検索）
		/// </summary>
		/// <param name="result">学習結果</param>
		/// <param name="index">設定する学習回数</param>
		public void SetParamEvaluationValue(LearningResult result, int index)
		{
			double val;
			if (result.Config.NgItemKeys.Any())
			{
				// F1 is used whenever NgItemKeys has entries, and in that case nothing is logged.
				val = result.CalcF1();
			}
			else
			{
				var ys = result.Items.ToList(x => x.MaxY);
				// The standard deviation is converted with ToValue(100000), the same 100000 that
				// InitParamEvaluationValues puts into unset slots.
				val = new Statistics(ys).Sd.ToValue(100000);
				PipeApp.AddLog(
					this.Method("SetParamEvaluationValue"),
					new
					{
						id = result.Info.Id,
						val = val,
						count = ys.Count,
						ys = ys
					}.GetDump()
				);
			}
			ParamEvaluationValues.TrySet(index, val);
		}

		/// <summary>
		/// パラメータ評価値をすべて初期化（学習済み（学習順１を除く）パラメータセットを実データを用いてモデル評価する毎回の処理用）（＝パラメータ検索）
		/// </summary>
		public void InitParamEvaluationValues(LearningResult result)
		{
			// The starting value depends on which way GetBestParamEvaluationIndex selects. Under
			// max selection, a slot still at 0 is only chosen if no set value is above 0. Under
			// min selection, a slot still at 100000 is only chosen if no set value is below it.
			var val = result.Config.NgItemKeys.Any() ? 0 : 100000;
			ParamEvaluationValues.Initialize(result.Config.ParamEvaluationLearnCount, _ => val);
		}

		/// <summary>
		/// 変化率を計算する
		/// </summary>
		/// <param name="currentValue">現在の値</param>
		/// <param name="orgValue">棄却前の再作成時の元モデルの値</param>
		/// <returns>変化率</returns>
		public double CalcChangeRate(double currentValue, double orgValue)
		{
			// A NaN in either input gives NaN instead of a rate, so a missing evaluation value
			// shows up as NaN.
			if (currentValue.IsNaN())
			{
				return double.NaN;
			}
			if (orgValue.IsNaN())
			{
				return double.NaN;
			}
			// The result is a percentage change. For example, current 120 and original 100 give
			// 1.2 * 100 - 100 = 20, and current 80 gives -20.
			return (currentValue.Div(orgValue, 0) * 100) - 100;
		}

		/// <summary>
		/// 	現在の値と、棄却前の再作成時の元モデルの値の変化率を値テーブルの項目ごとに算出する
		/// </summary>
		/// <returns>現在の値と、棄却前の再作成時の元モデルの値の変化率を値テーブル</returns>
		public Dictionary<AiEvaluationValueType, double> CalcChangeRates()
		{
			// Each type returned by GetAll gets an entry. A type that is missing from either
			// dictionary is looked up as NaN, so its rate comes out as NaN.
			return AiEvaluationValueTypeMixIn.GetAll().ToDictionary(type => type, type =>
				CalcChangeRate(EvaluationValues.ValueOrDefault(type, double.NaN), RecreateOriginalEvaluationValues.ValueOrDefault(type, double.NaN))
			);
		}
		#endregion
	}

	/// <summary>
	/// エラー情報クラス
	/// </summary>
	public class ErrorInfo : ConfigBase
	{
		#region 変換
		/// <summary>
		/// 読み込み処理実装                                                                     
		/// </summary>
		/// <param name="ini">読込元</param>
		/// <returns>読み込めた場合はtrue、それ以外はfalse</returns>
		protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

		/// <summary>
		/// 保存処理実装                                                                         
		/// </summary>
		/// <param name="ini">保存先</param>
		/// <param name="all">全部書込むかどうか</param>
		/// <returns>読み込めた場合はtrue、それ以外はfalse</returns>
		protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
		#endregion

		#region プロパティー
		/// <summary>
		/// フロー                                                                               
		/// </summary>
		IniFlow<ErrorInfo> Flow
		{
			get
			{
				// Three string keys, each with an empty default, in this order.
				var ret = new IniFlow<ErrorInfo>(this);

				ret.Add(x => x.Code, "");
				ret.Add(x => x.Message, "");
				ret.Add(x => x.StackTrace, "");

				return ret;
			}
		}
		#endregion

		#region インターフェース
		/// <summary>
		/// エラーコード
		/// </summary>
		public string Code { get; set; } = "";

		/// <summary>
		/// エラーメッセージ
		/// </summary>
		public string Message { get; set; } = "";

		/// <summary>
		/// スタックトレース
		/// </summary>
		public string StackTrace { get; set; } = "";

		/// <summary>
		/// フルメッセージ
		/// </summary>
		public string FullMessage
		{
			get
			{
				// Each non-blank part adds three lines: a translated heading, the text and an
				// empty line. If both Message and StackTrace are blank, the result is an empty
				// string.
				var ret = new List<string>();

				if (Message.IsNullOrWhiteSpace().Not())
				{
					// The heading strings come from resources 9 and 10 in the LearningResultInfo
					// group. Each call looks the text up again.
					ret.Add(ResStr(9));
					ret.Add(Message);
					ret.Add("");
				}

				if (StackTrace.IsNullOrWhiteSpace().Not())
				{
					ret.Add(ResStr(10));
					ret.Add(StackTrace);
					ret.Add("");
				}

				// The lines are joined with CRLF. Then each two-character sequence of backslash
				// and n (the verbatim literal) is replaced with CRLF, so escaped line breaks
				// stored in Message or StackTrace become real ones.
				return ret.JoinStr("\r\n").Replace(@"\n", "\r\n");
			}
		}

		/// <summary>
		/// 翻訳済み文字列を返す（遅延を防ぐために生成したらキャッシュしておくこと）
		/// </summary>
		static string ResStr(int no) => PipeApp.ResStr.Get(nameof(LearningResultInfo), no);
		#endregion
	}

	/// <summary>
	/// 学習ステータス
	/// </summary>
	public static class LearningStatus
	{
		/// <summary>
		/// 送信中                                                                               
		/// </summary>
		public static string Sending => "Sending";

		/// <summary>
		/// 開始待ち                                                                             
		/// </summary>
		public static string Queued => "Queued";

		/// <summary>
		/// 実行中の準備中
		/// </summary>
		public static string Preparing => "Preparing";

		/// <summary>
		/// 実行中                                                                               
		/// </summary>
		public static string Running => "Running";

		/// <summary>
		/// 終了                                                                                 
		/// </summary>
		public static string Completed => "Completed";

		/// <summary>
		/// 失敗                                                                                 
		/// </summary>
		public static string Failed => "Failed";

		/// <summary>
		/// キャンセル中
		/// </summary>
		public static string Canceled => "Canceled";

		/// <summary>
		/// キャンセル要求
		/// </summary>
		public static string CancelRequested => "CancelRequested";

		/// <summary>
		/// 最終処理
		/// </summary>
		public static string Finalizing => "Finalizing";

		/// <summary>
		/// 失敗待ち（ステータスの概念的には失敗と同じであるが、再学習するために、通常失敗と異なる処理を行うためのステータス）
		/// </summary>
		public static string NextLearn => "NextLearn";

		/// <summary>
		/// 指定したステータスから文字列に変換する
		/// </summary>
		public static string GetText(string status)
		{
			// Queued and Preparing share one display text, and NextLearn uses resource 11
			// directly. A status that matches no case is returned unchanged as its own text.
			return status.Switch<string>()
				.Case(Sending, SendingText)
				.Case(x => ObjectMixIn.EqualsAny(x, Queued, Preparing), QueuedText)
				.Case(Running, RunningText)
				.Case(Completed, CompletedText)
				.Case(Failed, FailedText)
				.Case(Canceled, CanceledText)
				.Case(CancelRequested, CancelRequestedText)
				.Case(Finalizing, FinalizingText)
				.Case(NextLearn, ResStr(11))
				.Default(status)
			;
		}

		/// <summary>
		/// 送信中文字列（繰り返し参照するものは一時変数に入れておくこと）
		/// </summary>
		public static string SendingText => ResStr(1);

		/// <summary>
		/// 開始待ち文字列（繰り返し参照するものは一時変数に入れておくこと）
		/// </summary>
		public static string QueuedText => ResStr(2);

		/// <summary>
		/// 実行中文字列（繰り返し参照するものは一時変数に入れておくこと）
		/// </summary>
		public static string RunningText => ResStr(3);

		/// <summary>
		/// 終了文字列（繰り返し参照するものは一時変数に入れておくこと）
		/// </summary>
		public static string CompletedText => ResStr(4);

		/// <summary>
		/// 失敗文字列（繰り返し参照するものは一時変数に入れておくこと）
		/// </summary>
		public static string FailedText => ResStr(5);

		/// <summary>
		/// キャンセル文字列（繰り返し参照するものは一時変数に入れておくこと）
		/// </summary>
		public static string CanceledText => ResStr(6);

		/// <summary>
		/// キャンセル要求文字列（繰り返し参照するものは一時変数に入れておくこと）
		/// </summary>
		public static string CancelRequestedText => ResStr(7);

		/// <summary>
		/// 最終処理文字列（繰り返し参照するものは一時変数に入れておくこと）
		/// </summary>
		public static string FinalizingText => ResStr(8);


		/// <summary>
		/// 翻訳済み文字列を返す（遅延を防ぐために生成したらキャッシュしておくこと）
		/// </summary>
		static string ResStr(int no) => PipeApp.ResStr.Get(nameof(LearningResultInfo), no);

		/// <summary>
		/// ステータスから指定したステータスになったかどうかを返す
		/// </summary>
		/// <param name="status">検査するステータス</param>
		/// <returns>完了ならtrue</returns>
		public static bool IsCompleted(string status)
		{
			// This is an exact, case-sensitive string comparison with "Completed".
			return (status == Completed);
		}

		/// <summary>
		/// 次の学習を開始するかを返す
		/// </summary>
		/// <param name="status">検査するステータス</param>
		/// <returns>次の学習なら</returns>
		public static bool IsNextLearn(string status)
		{
			// NextLearn counts as busy in IsBusy, because it is neither completed nor failed.
			return (status == NextLearn);
		}

		/// <summary>
		/// 失敗しているかどうかを返す
		/// </summary>
		/// <param name="status">検査するステータス</param>
		/// <returns>失敗しているなら</returns>
		public static bool IsFailed(string status)
		{
			// Canceled counts as a failure, but CancelRequested does not, so a run waiting on a
			// cancel request is still busy.
			return ObjectMixIn.EqualsAny(status, Failed, Canceled);
		}

		/// <summary>
		/// 処理中であるかどうかを返す
		/// </summary>
		/// <param name="status">検査するステータス</param>
		/// <returns>処理中なら</returns>
		public static bool IsBusy(string status)
		{
			// Any status other than Completed, Failed or Canceled counts as busy, including
			// Sending, Finalizing, NextLearn, an empty string and any unknown text.
			return IsCompleted(status).Not() && IsFailed(status).Not();
		}

		/// <summary>
		/// 学習結果との同期待ちかどうか
		/// </summary>
		/// <param name="status">検査するステータス</param>
		/// <returns>同期待ちなら</returns>
		public static bool IsResultWait(string status)
		{
			// For example, "Running" gives true and "NextLearn" gives false. "Completed", "Failed"
			// and "Canceled" give false because they are not busy.
			return IsBusy(status) && IsNextLearn(status).Not();
		}
	}

	/// <summary>
	/// 学習結果キー
	/// </summary>
	public struct LearningResultKey
	{
		/// <summary>
		/// 名称
		/// </summary>
		public string Name { get; set; }

		/// <summary>
		/// 結果選択リストのNo
		/// </summary>
		public int No { get; set; }

		/// <summary>
		/// ID                                                                                    
		/// </summary>
		public string Id { get; set; }

		/// <summary>
		/// コンストラクター
		/// </summary>
		/// <param name="name">名称</param>
		/// <param name="no">結果選択リストのNo</param>
		/// <param name="id">ID</param>
		public LearningResultKey(string name, int no, string id)
		{
			// The values are stored as given, with no checks. A null or blank id makes Valid
			// false.
			Name = name;
			No = no;
			Id = id;
		}

		/// <summary>
		/// 空
		/// </summary>
		public static LearningResultKey Empty
		{
			get
			{
				// The empty key has an empty Id, so Valid is false for it.
				return new LearningResultKey("", 0, "");
			}
		}

		/// <summary>
		/// 有効か
		/// </summary>
		public bool Valid => Id.IsNullOrWhiteSpace().Not();
	}

}
