using System;
using System.Diagnostics;

namespace Engine
{
    public static class ExceptionExtensions
    {
        /// <summary>
        /// The extended stack trace of the exception: its frames with file names and line numbers where known.
        /// </summary>
        public static string StackTraceEx(this Exception exception)
        {
            return new StackTrace(exception, true).ToString();
        }
    }
}
