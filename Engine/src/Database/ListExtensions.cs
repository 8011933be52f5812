/*
 * Appends a value to a list only when a predicate says so. FindOrAdd returns the first match, or
 * the value it has just appended.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace Engine.Database
{
    public static class ListExtensions
    {
        public static T FindOrAdd<T>(this List<T> list, T value, Predicate<T> match)
        {
            var index = list.FindIndex(match);
            if (index == -1)
            {
                list.Add(value);
                index = list.Count - 1;
            }

            return list[index];
        }

        public static T AddIfNotLast<T>(this List<T> list, T value, Predicate<T> match)
        {
            // On an empty list the value is appended here and is then tested below as the new last
            // element.
            if(list.LastOrDefault() == null)
                list.Add(value);

            if (!match(list.LastOrDefault()))
                list.Add(value);

            return value;
        }
    }
}
