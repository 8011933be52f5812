/*
 * Splits a list into consecutive chunks of chunkSize items, the last possibly shorter; e.g. 7
 * items with size 3 give 3, 3 and 1. A chunkSize of 0 throws DivideByZeroException for a non-empty
 * list.
 */
using System.Collections.Generic;
using System.Linq;

namespace Engine
{
    public static class ListExtensions
    {
        public static List<List<T>> ChunkBy<T>(this List<T> source, int chunkSize)
        {
            return source.Select((x, i) => new { Index = i, Value = x })
                .GroupBy(x => x.Index / chunkSize)
                .Select(x => x.Select(v => v.Value).ToList())
                .ToList();
        }
    }
}
