using System;

namespace BelvoRo
{

    /// <summary>
    /// QrUtilityLibの例外（メッセージは書式と引数から作成する）
    /// </summary>
    public class QrUtilityException : Exception
    {

        /// <summary>
        /// コンストラクタ
        /// </summary>
        /// <param name="message">メッセージの書式</param>
        /// <param name="args">書式の引数</param>
        public QrUtilityException(string message, params object[] args)
            : base(args.Length == 0 ? message : string.Format(message, args))
        {
        }

    }

}
