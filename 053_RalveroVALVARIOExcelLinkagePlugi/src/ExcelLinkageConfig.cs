/*
 * Keeps a data search type and its search condition string, and converts them to and from one
 * "[KOM-MICS]type,condition" string. RemoteServer parses an incoming string with FromConfigString,
 * may call Edit so the user can pick a type and adjust the condition in dialogs, then calls
 * CreateResult to collect the data. Type and ConfigStr are the state that each of these steps
 * reads and overwrites. Flow also reads and writes the same two values in an INI file.
 */
using System;
using System.Collections.Generic;
using System.Text.RegularExpressions;

using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.EnOceanSensorInfoPlugin;
using EvlaTix.KMLib;
using EvlaTix.KMLib.DataSearchs;
using EvlaTix.KMLib.Forms;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.ExcelLinkagePlugin
{
	/// <summary>
	/// 検索条件の保持クラス、出力先保持クラス
	/// </summary>
	public class ExcelLinkageConfig : ConfigBase
	{
		public DataSearchType Type
		{
			get;
			set;
		}

		public string ConfigStr
		{
			get;
			set;
		} = "";
		public ExcelLinkageConfig()
		{
			Clear();
		}
		/// <summary>
		/// Flow is rebuilt on each access and bound to this instance. It maps both properties into
		/// the "KOM-MICS" section and stores ConfigStr under the key "Config".
		/// </summary>
		IniFlow<ExcelLinkageConfig> Flow
		{
			get
			{
				IniFlow<ExcelLinkageConfig> flow = new IniFlow<ExcelLinkageConfig>(this);

				flow.AddSection("KOM-MICS");
				flow.Add(x => x.Type);
				flow.Add(x => x.ConfigStr, "Config");

				return flow;
			}
		}

		protected override bool ReadInner(IniBase ini)
		{
			return Flow.Read(ini);
		}

		protected override bool WriteInner(IniBase ini, bool all)
		{
			return Flow.Write(ini, all);
		}

		public override void Validate()
		{
			Type = DataSearchTypeMixIn.GetAll().ValidateValue(Type);

			if (ConfigStr == null)
			{
				ConfigStr = "";
			}
		}

		public void FromConfigString(string str)
		{
			Clear();

			// Clear runs first, so a string that doesn't match leaves the cleared values. For
			// example, "[KOM-MICS]3,abc" sets Type from 3 and ConfigStr to the unescaped "abc".
			// Leading whitespace is allowed.
			Match match = str.Match("^\\s*\\[KOM-MICS\\]([0-9]+),(.*)$");
			if (match.Success)
			{
				Type = match.Groups[1].Value.ToEnum<DataSearchType>();
				ConfigStr = match.Groups[2].Value.Unescape();
			}
		}

		public string ToConfigString()
		{
			// Builds the same layout that FromConfigString parses. Newlines at either end of the
			// condition are trimmed before escaping.
			return $"[KOM-MICS]{Type.ToInt()},{ConfigStr.Trim('\n').Escape()}";
		}

		public void Edit()
		{
			// A default Type means no type has been chosen yet, so the user picks one before the
			// editor opens.
			if (Type == default)
			{
				SelectType();
			}

			using (var seq = NewSeq())
			{
				using (var form = new DataSearchEditForm(seq))
				{
					form.ShowDialog().IfNotOkThenCancel();
				}
				// The condition is copied back from the sequence after the dialog closes, so the
				// edits made in the form are kept.
				ConfigStr = seq.Config.ToConfigString();
			}
		}

		private IDataSearchSeq NewSeq()
		{
			// The viewer can return null for a type it cannot search. That case raises the error
			// from resource message 1.
			var seq = Program.Viewer.NewDataSearchSeq(Type);
			if (seq == null)
			{
				Program.ThrowException(ResStr(1));
			}

			seq.Config.FromConfigString(ConfigStr);

			return seq;
		}

		public ExcelLinkageResult CreateResult()
		{
			if (Type == default)
			{
				Program.ThrowException(ResStr(2));
			}

			using (var seq = NewSeq())
			{
				return CreateResult(seq);
			}
		}

		ExcelLinkageResult CreateResult(IDataSearchSeq seq)
		{
			// The data is collected under a progress display. The result carries the condition
			// string, which the caller can later pass to RefreshData.
			return Skin.Progress(ResStr(3), 0, () =>
			{
				return new ExcelLinkageResult()
				{
					ConfigStr = ToConfigString(),
					Data = seq.CreateData()
				};
			});
		}

		void SelectType()
		{
			var form = new KmSelectForm<DataSearchType>();
			form.TopMost = true;
			form.Message = ResStr(4);
			var types = DataSearchTypeMixIn.GetAll();
			// The default value is removed, so "no type" cannot be selected.
			types.Remove(default);
			form.SetItems(types, x => x.Name());
			form.ShowDialogAndDispose().IfNotOkThenCancel();
			Type = form.SelectedValue;
		}

		static string ResStr(int no)
		{
			return ViewerPlugin.ResStr.Get("ExcelLinkageConfig", no);
		}
	}
}
