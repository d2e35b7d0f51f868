/*
 * Helpers for exceptions, including WCF FaultException<ExceptionDetail>. They pick a user-facing
 * message by unwrapping AggregateException and fault details, and collect type names across whole
 * chains. They also keep two values in Exception.Data: a log-disable flag and a substitute inner
 * exception. GetInnerException prefers the stored substitute, and GetLogDisable walks that chain.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.ServiceModel;

namespace Ralvero.Common.Data
{
    public static class ExceptionMixIn
    {
        private const string LogDisableKey = "LogDisable";
        private const string InnerExceptionKey = "InnerException";

        /// <summary>
        /// A fault with a detail reports the detail's message; any other exception reports Message.
        /// </summary>
        private static string FormattedMessageForCustom(this Exception ex)
        {
            if (ex is FaultException<ExceptionDetail> fe && fe.Detail is not null)
            {
                return fe.Detail.FormattedMessage();
            }
            else
            {
                return ex.Message;
            }
        }

        /// <summary>
        /// Compares the Type string with AggregateException's full name and, if it matches,
        /// recurses into the single InnerException the detail carries.
        /// </summary>
        public static string FormattedMessage(this ExceptionDetail ex)
        {
            if (ex.Type == typeof(AggregateException).FullName &&
                ex.InnerException is not null)
            {
                return ex.InnerException.FormattedMessage();
            }
            else
            {
                return ex.Message;
            }
        }

        /// <summary>
        /// Collects names depth-first: self, InnerException, each inner of an AggregateException,
        /// then the fault detail. Distinct keeps first-seen order, which removes the repeat from
        /// AggregateException's InnerException also being its first inner.
        /// </summary>
        public static List<string> GetAllTypeFullNames(this Exception ex)
        {
            List<string> ls = new List<string>();

            if (ex is null)
            {
                return ls;
            }

            ls.Add(ex.GetType().FullName);
            if (ex.InnerException is not null)
            {
                ls.AddRange(ex.InnerException.GetAllTypeFullNames());
            }

            if (ex is AggregateException ae)
            {
                foreach (var inEx in ae.InnerExceptions)
                {
                    ls.AddRange(inEx.GetAllTypeFullNames());
                }
            }

            if (ex is FaultException<ExceptionDetail> fe && fe.Detail is not null)
            {
                ls.AddRange(fe.Detail.GetAllTypeFullNames());
            }

            ls = ls.Distinct().ToList();

            return ls;
        }

        public static List<string> GetAllTypeFullNames(this ExceptionDetail ex)
        {
            var ls = new List<string>();

            if (ex == null)
            {
                return ls;
            }

            ls.Add(ex.Type);
            if (ex.InnerException != null)
            {
                ls.AddRange(ex.InnerException.GetAllTypeFullNames());
            }

            ls = ls.Distinct().ToList();

            return ls;
        }

        public static bool GetLogDisable(this Exception ex,
            bool withInnerException = false)
        {
            // A flag on the exception itself wins, even when false. The cast throws if something
            // other than a bool was stored under the key.
            if (ex.Data.Contains(LogDisableKey))
            {
                return (bool)ex.Data[LogDisableKey];
            }
            else if (withInnerException && ex.GetInnerException() is not null)
            {
                return ex.GetInnerException().GetLogDisable(true);
            }

            return false;
        }

        public static void SetLogDisable(this Exception ex, bool disable)
        {
            if (ex.Data.Contains(LogDisableKey))
            {
                ex.Data[LogDisableKey] = disable;
            }
            else
            {
                ex.Data.Add(LogDisableKey, disable);
            }
        }

        public static void SetInnerException(this Exception ex,
            Exception innerException)
        {
            Skin.ExceptionIgnore(() =>
            {
                ex.Data[InnerExceptionKey] = innerException;
            });
        }

        public static Exception GetInnerException(
            this Exception ex)
        {
            // If the key exists but holds null or a non-Exception, null is returned instead of
            // falling back to InnerException.
            if (ex.Data.Contains(InnerExceptionKey))
            {
                return ex.Data[InnerExceptionKey] as Exception;
            }
            else
            {
                return ex.InnerException;
            }
        }

        public static string FormattedMessage(this Exception ex)
        {
            // Uses only the first inner exception, recursively.
            if (ex is AggregateException ae && ae.InnerExceptions.Any())
            {
                return ae.InnerExceptions.FirstOrDefault()
                    .FormattedMessage();
            }
            else
            {
                return ex.FormattedMessageForCustom();
            }
        }

        /// <summary>
        /// An exception whose formatted message is empty or whitespace counts as a cancellation.
        /// </summary>
        public static bool IsCancel(this Exception ex)
        {
            return ex.FormattedMessage().IsNullOrWhiteSpace();
        }
    }
}
