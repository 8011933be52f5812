/*
 * Coordinates several processes through one named system semaphore whose fixed name makes every
 * process open the same object. Initialize must run first: the process that creates the semaphore
 * (starting at count 0) becomes owner, and every other process adds one count. In WaitAndExit the
 * owner releases a large count so that waiting processes can continue, while each other process
 * blocks until a count is available. WaitAndExitAsync does the same wait on a new thread and
 * completes its task with true afterwards.
 */
using System;
using System.Threading;
using System.Threading.Tasks;

namespace WCF
{
    public static class ForkJoinSemaphore
    {
        private static Semaphore _semaphore = null;
        private static String id = "{D0A0BA08-D44E-43E7-B5DF-36C29473BD22}";
        private static int _maximumCount = 999999999;
        private static bool _owner;

        public static bool IsOwner
        {
            get { return _owner; }
        }


        public static void Initialize()
        {
            // The out parameter is true only for the process that created the named semaphore;
            // later callers open the existing one and get false.
            _semaphore = new Semaphore(0, _maximumCount, id, out _owner);

            if (!_owner)
            {
                _semaphore.Release();
            }
        }

        public static void WaitAndExit()
        {
            if (_owner)
            {
                while (_semaphore.WaitOne(0))
                {
                    _semaphore.Release();
                }
                _semaphore.Release(_maximumCount);
            }
            else
            {
                // Blocks with no timeout until the owner, or another release, makes a count
                // available.
                _semaphore.WaitOne();
            }
        }

        public static Task<bool> WaitAndExitAsync()
        {
            TaskCompletionSource<bool> tcs = new TaskCompletionSource<bool>();
            Thread t = new Thread(() =>
            {
                WaitAndExit();
                tcs.SetResult(true);
            });
            t.Start();
            return tcs.Task;
        }
    }
}
