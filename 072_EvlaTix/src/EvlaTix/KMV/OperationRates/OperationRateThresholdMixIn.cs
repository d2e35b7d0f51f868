/*
 * Gives the threshold for an operation rate value type, taken from local config when
 * UseLocalConfig is set and otherwise from a server dictionary loaded once on first use.
 * ServerThresholds reads the same lazy value, so touching it loads from the server even under
 * local config. A type missing from the server dictionary throws KeyNotFoundException.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using GalleVio;
using GalleVio.OperationRates;
using AzureDb = GalleVio.AzureDb;
using System;
using System.Collections.Generic;

namespace EvlaTix.KMV.OperationRates
{
    internal static class OperationRateThresholdMixIn
    {
        public static Dictionary<AzureDb.OperationRateValueType, OperationRateThreshold> ServerThresholds => ServerThresholdsLazy.Value;

        public static OperationRateThreshold GetThreshold(this AzureDb.OperationRateValueType type)
        {
            if (Program.Config.OperationRate.UseLocalConfig)
            {
                return Program.Config.OperationRate.LocalThresholds[type];
            }
            else
            {
                return ServerThresholdsLazy.Value[type];
            }
        }

        /// <summary>
        /// クラウドサーバからしきい値情報を取得します。
        /// 初回アクセスで取得するので、ローカル設定を使用する場合は取得しません。
        /// </summary>
        private static Lazy<Dictionary<AzureDb.OperationRateValueType, OperationRateThreshold>> ServerThresholdsLazy { get; }
            = Lazy.New(() =>
            {
                return Program.Service.GetOperationRateThresholds();
            });
    }
}
