/*
 * Exception for login lockouts whose message can carry Japanese and English text joined by
 * Separator. Create builds such a message, and Parse turns it back into an exception that shows
 * only the current language.
 */
using Ralvero.Common;
using System;
using System.Collections.Generic;
using System.Linq;

namespace GalleVio
{
    /// <summary>
    /// ログインロックアウト例外
    /// </summary>
    public class LoginLockoutException : Exception
    {
        /// <summary>
        /// 日本語と英語のメッセージを分ける区切り文字。
        /// </summary>
        public const char Separator = '｜';

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public LoginLockoutException(string msg)
            : base(msg)
        {
        }

        /// <summary>
        /// 日本語と英語のメッセージから生成する
        /// </summary>
        /// <param name="jpMsg"></param>
        /// <param name="enMsg"></param>
        /// <returns></returns>
        public static LoginLockoutException Create(string jpMsg, string enMsg)
        {
            // Create("A","B") yields "A｜\nB", and the newline after the separator puts each
            // language on its own line in the raw message.
            return new LoginLockoutException(
                $"{jpMsg}{Separator}\n" +
                $"{enMsg}"
                );
        }

        /// <summary>
        /// 文字列から解析する
        /// </summary>
        /// <param name="msg"></param>
        /// <returns></returns>
        public static LoginLockoutException Parse(string msg)
        {
            List<string> parts = msg.Split(new char[] { Separator }, StringSplitOptions.RemoveEmptyEntries).ToList();
            if (parts.Count != 2)
            {
                return new LoginLockoutException(msg);
            }

            // Trim strips the newline that Create added, so parsing that message gives "A" when
            // ResString.Language is "JP" and "B" otherwise. A message that does not split into
            // exactly two non-empty parts is kept whole.
            string jp = parts[0].Trim();
            string en = parts[1].Trim();

            return new LoginLockoutException(
                ResString.Language == "JP" ? jp : en
                );
        }

    }
}
