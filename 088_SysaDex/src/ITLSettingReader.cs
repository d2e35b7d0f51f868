/*
 * Loads the ITL setting file named in the config, reads it with the configured encoding and maps
 * the JSON onto ITLSetting with LitJson. It then checks that every non-empty UVSteady names an
 * existing rule. Each failure first records an error message through Logger and then throws, so
 * the caller gets an exception and Logger.GetError holds the text.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.IO;
using LitJson;

namespace SysaDex
{
	public class ITLRule
	{
		public string Method;
		/// <summary>
		/// The Method of another rule, used in place of this one when the UV angles have not
		/// changed; empty means no such rule.
		/// </summary>
		public string UVSteady;
		public List<string> ITL;

		public ITLRule()
		{
			Method = "";
			UVSteady = "";
			ITL = new List<string>();
		}
	}

	public class ITLSetting
	{
		public List<string> Headers;
		public List<ITLRule> Rules;

		public ITLSetting()
		{
			Headers = new List<string>();
			Rules = new List<ITLRule>();
		}

		/// <summary>
		/// Matching ignores case. With duplicate methods, the first rule in list order wins; null
		/// is returned when none matches.
		/// </summary>
		public ITLRule SearchRule(string interpolation)
		{
			string targetMethod = interpolation.ToUpper();

			ITLRule rule = null;
			foreach(ITLRule item in Rules)
			{
				if (item.Method.ToUpper() == targetMethod)
				{
					rule = item;
					break;
				}
			}
			return rule;
		}
	}

	public class ITLSettingReader
	{
		public static ITLSetting ReadSetting(ConfigData config)
		{
			string itlSettingPath = config.ITLSetting;

			string strLines;
            try
            {
                strLines = File.ReadAllText(FileUtil.GetITLSettingFilePath(itlSettingPath), Encoding.GetEncoding(Consts.ITLSettingFileEncoding));
            }
            catch (Exception exception)
            {
                Logger.SetErrorMessage(String.Format(Properties.Resources.ErrITLSettingNotExist, itlSettingPath));
                throw;
            }

            ITLSetting itlSetting = null;
            try
            {
                itlSetting = JsonMapper.ToObject<ITLSetting>(strLines);
            }
            catch (Exception exception)
            {
				Logger.SetErrorMessage(String.Format(Properties.Resources.ErrITLSettingInvalidJSON, itlSettingPath));
				throw;
			}
            // A null mapping result is reported the same way as unparseable JSON.
            if (itlSetting == null)
            {
                Logger.SetErrorMessageAndThrow(String.Format(Properties.Resources.ErrITLSettingInvalidJSON, itlSettingPath));
            }

			// validation of uvsteady
			foreach (ITLRule rule in itlSetting.Rules)
			{
				if (!String.IsNullOrEmpty(rule.UVSteady))
				{
					// Rejects any rule whose UVSteady target does not exist, so WriteITLFile can
					// rely on the lookup succeeding.
					if (itlSetting.SearchRule(rule.UVSteady) == null)
					{
						Logger.SetErrorMessageAndThrow(String.Format(Properties.Resources.ErrITLSettingUVSteadyNotExist
							, itlSettingPath, rule.UVSteady));
					}
				}
			}

			return itlSetting;
		}
	}
}
