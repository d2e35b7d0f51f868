using System;
using System.Windows.Forms;

namespace Ralvero.Common.Data
{
    /// <summary>
    /// Passed with a log line and whether that line is an error.
    /// </summary>
    public class LogAddedEventArgs : System.EventArgs
    {
        /// <summary>
        /// エラーメッセージ
        /// </summary>
        public string Message { get; }

        /// <summary>
        /// メッセージがエラーを表すかどうかを示す値
        /// </summary>
        public bool IsError { get; }

        /// <summary>
        /// LogAddedEventArgsクラスの新しいインスタンスを初期化する
        /// </summary>
        /// <param name="message">エラーメッセージ</param>
        /// <param name="isError">メッセージがエラーを表すかどうかを示す値</param>
        public LogAddedEventArgs(string message, bool isError)
        {
            Message = message;
            IsError = isError;
        }
    }
}
