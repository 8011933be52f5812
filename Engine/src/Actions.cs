/*
 * Runs a delegate until it succeeds or its attempts run out, in synchronous and task-based forms,
 * with or without a result. Each form counts attempts in a local counter and catches any
 * exception. After a failure it either sleeps msPause milliseconds and tries again or, once the
 * counter exceeds numberOfRetries, rethrows or returns a default value depending on
 * throwExceptions.
 */
using System;
using System.Threading;
using System.Threading.Tasks;

namespace Engine
{
    public class Actions
    {
        public delegate void RetryDelegate();
        public delegate T RetryDelegate<T>();

        /// <summary>
        /// Makes at most numberOfRetries plus one attempts. With numberOfRetries 2, the counter
        /// reaches 3 on the third failure and 3 &gt; 2 ends the loop; zero or a negative value
        /// allows a single attempt. When throwExceptions is false, a run that never succeeds
        /// returns default(T).
        /// </summary>
        public static T Retry<T>(RetryDelegate<T> del, int numberOfRetries, int msPause, bool throwExceptions)
        {
            int c = 0;
            while (true)
            {
                try
                {
                    // Only the increment matters here; the Math.Max result is discarded, so the
                    // counter rises by one before each attempt.
                    Math.Max(Interlocked.Increment(ref c), c - 1);
                    return del();
                }
                catch (Exception)
                {
                    if (c > numberOfRetries)
                    {
                        if (throwExceptions)
                            throw;
                        return default(T);
                    }
                    Thread.Sleep(msPause);
                }
            }
        }

        /// <summary>
        /// Follows the same attempt rule as the generic Retry, returning true on success and false
        /// when attempts run out and throwExceptions is false.
        /// </summary>
        public static bool Retry(RetryDelegate del, int numberOfRetries, int msPause, bool throwExceptions)
        {
            int c = 0;
            while (true)
            {
                try
                {
                    Math.Max(Interlocked.Increment(ref c), c - 1);
                    del();
                    return true;
                }
                catch (Exception)
                {
                    if (c > numberOfRetries)
                    {
                        if (throwExceptions)
                            throw;
                        return false;
                    }
                    Thread.Sleep(msPause);
                }
            }
        }

        public static async Task<T> RetryAsync<T>(Func<Task<T>> del, int numberOfRetries, int msPause,
            bool throwExceptions, Func<Exception, bool> onRetry = null)
        {
            int counter = 0;
            while (true)
            {
                try
                {
                    Math.Max(Interlocked.Increment(ref counter), counter - 1);

                    return await del();
                }
                catch (Exception e)
                {
                    if (counter > numberOfRetries)
                    {
                        if (throwExceptions)
                            throw;
                        return default(T);
                    }

                    // onRetry sees each failure that still has attempts left, but not the final
                    // one; returning true stops retrying at once with default(T).
                    if (onRetry != null && onRetry(e))
                        return default(T);

                    // The pause blocks the calling thread rather than awaiting a delay.
                    Thread.Sleep(msPause);
                }
            }
        }

        public static async Task<bool> RetryAsync(Func<Task> del, int numberOfRetries, int msPause, bool throwExceptions)
        {
            int counter = 0;
            while (true)
            {
                try
                {
                    Math.Max(Interlocked.Increment(ref counter), counter - 1);

                    await del();

                    return true;
                }
                catch (Exception)
                {
                    if (counter > numberOfRetries)
                    {
                        if (throwExceptions)
                            throw;
                        return false;
                    }
                    Thread.Sleep(msPause);
                }
            }
        }
    }
}
