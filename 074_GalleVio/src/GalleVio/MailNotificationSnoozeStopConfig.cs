/*
 * Snooze stop setting that serializes through ConfigBase using an IniFlow over its four properties
 * and can travel in a URL. GetUrlStr encrypts its config string and URL-encodes the result, and
 * SetUrlStr decrypts such text and applies it.
 */
using Ralvero.Common.Data;
using GalleVio.Enums;
using System;
using System.Web;

namespace GalleVio
{
    /// <summary>
    /// Snoozeの一時停止（暫くの間停止させられるやつ）の設定です。
    /// </summary>
    public class MailNotificationSnoozeStopConfig : ConfigBase
    {
        /// <summary>
        /// どのSnoozeデータに対する停止なのか。
        /// </summary>
        public Guid SnoozeId { get; set; } = new Guid();

        /// <summary>
        /// 停止に対するイベント種別。
        /// </summary>
        public MailNotificationType EventType { get; set; }

        /// <summary>
        /// このSnooze止め作業だけに適用される（ターゲットの決まっている）機械のID。
        /// 送信先として画面に表示される機械とは別物だし、ならないようにするように。
        /// </summary>
        public string McId { get; set; } = "";

        /// <summary>
        /// 止める期限。
        /// </summary>
        public DateTimeOffset Date { get; set; }

        #region ConfigBase 関連

        /// <summary>
        /// Ini読み込みフロー
        /// </summary>
        IniFlow<MailNotificationSnoozeStopConfig> Flow
        {
            get
            {
                // A fresh flow bound to this instance is built on every Read and Write. Each Add
                // pairs a property with its default value, and the event type defaults to Alarm.
                IniFlow<MailNotificationSnoozeStopConfig> flow = new IniFlow<MailNotificationSnoozeStopConfig>(this);
                flow.Add(x => x.SnoozeId, new Guid());
                flow.Add(x => x.EventType, MailNotificationType.Alarm); //デフォルトの停止イベント種別はアラーム
                flow.Add(x => x.McId, "");
                flow.Add(x => x.Date, new DateTimeOffset());
                return flow;
            }
        }

        /// <summary>
        /// 設定読込
        /// </summary>
        /// <param name="ini"></param>
        /// <returns></returns>
        protected override bool ReadInner(IniBase ini)
        {
            return Flow.Read(ini);
        }

        /// <summary>
        /// 設定書込
        /// </summary>
        /// <param name="ini"></param>
        /// <param name="all"></param>
        /// <returns></returns>
        protected override bool WriteInner(IniBase ini, bool all)
        {
            return Flow.Write(ini, all);
        }

        #endregion


        /// <summary>
        /// 暗号化するときに使う秘密鍵です。
        /// </summary>
        string CryptoKey => "CRYPTO_KEY_PLACEHOLDER";

        /// <summary>
        /// URLに乗せる形式にして取得します。
        /// </summary>
        /// <returns></returns>
        public string GetUrlStr()
        {
            // The order is config string, then encryption with CryptoKey, then URL encoding.
            // SetUrlStr must reverse the first two steps with the same key.
            return HttpUtility.UrlEncode(CryptoString.Encrypto(this.ToConfigString(), this.CryptoKey));
        }

        /// <summary>
        /// URLから来たデータを適用します。
        /// </summary>
        /// <param name="urlData"></param>
        public void SetUrlStr(string urlData)
        {
            // Only decryption is done here, so urlData must already be URL-decoded.
            // FromConfigString then applies the decrypted text over this instance's properties.
            var decrypted = CryptoString.Decrypto(urlData, this.CryptoKey);
            this.FromConfigString(decrypted);
        }
    }
}
