using System.Collections.Concurrent;

namespace Engine.Database {
    /// <summary>
    /// A Queue that has a fixed number of items and expells the oldest
    /// </summary>
    /// <typeparam name="T"></typeparam>
    public class FixedSizedQueue<T> : ConcurrentQueue<T> {
        public int Size { get; private set; }
        private readonly object syncObject = new object();

        /// <summary>
        /// Create a new fixed size queue and specifying the number of items in the queue
        /// </summary>
        /// <param name="size"></param>
        public FixedSizedQueue(int size) {
            Size = size;
        }

        /// <summary>
        /// Add an object to the queue, expell any items if the queue is too large
        /// </summary>
        /// <param name="obj"></param>
        public new void Enqueue(T obj) {
            base.Enqueue(obj);
            lock (syncObject) {
                while (Count > Size) {
                    T outObj;
                    TryDequeue(out outObj);
                }
            }
        }
    }
}
