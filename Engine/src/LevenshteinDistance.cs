/*
 * Measures how far apart two strings are: Compute gives the edit distance, and SimilarityScore
 * normalises two phrases into sorted lowercase word lists and sums, for each word of the shorter
 * list, its smallest distance to any word of the other. Lower scores mean closer matches, and 0
 * means every word of the shorter list appears in the other.
 */
using System;
using System.Linq;
using System.Text.RegularExpressions;

namespace Engine
{
    public static class LevenshteinDistance
    {
        public static int Compute(string s, string t)
        {
            var n = s.Length;
            var m = t.Length;
            // d[i, j] holds the distance between the first i characters of s and the first j of t;
            // row 0 and column 0 are filled below with the cost of inserting or deleting
            // everything.
            var d = new int[n + 1, m + 1];

            if (n == 0)
            {
                return m;
            }

            if (m == 0)
            {
                return n;
            }

            for (var i = 0; i <= n; d[i, 0] = i++)
            {
            }

            for (var j = 0; j <= m; d[0, j] = j++)
            {
            }

            for (var i = 1; i <= n; i++)
            {
                for (var j = 1; j <= m; j++)
                {
                    var cost = t[j - 1] == s[i - 1] ? 0 : 1;

                    // Takes the cheapest of deletion, insertion, or substitution or match; for
                    // "kitten" and "sitting" this ends with d[6, 7] = 3.
                    d[i, j] =
                        Math.Min(Math.Min(d[i - 1, j] + 1, d[i, j - 1] + 1), d[i - 1, j - 1] + cost);
                }
            }

            return d[n, m];
        }

        public static int SimilarityScore(string source, string target)
        {
            source = source.Replace("|", " ");
            target = target.Replace("|", " ");

            source = Regex.Replace(source, "[^0-9A-Za-z ]", "").ToString();
            target = Regex.Replace(target, "[^0-9A-Za-z ]", "").ToString();

            // By now "Foo|Bar, baz" has become "foo bar baz"; a leading or trailing space still
            // gives an empty word on the split, which sorts first.
            source = Regex.Replace(source, @"\s+", " ").ToString().ToLower();
            target = Regex.Replace(target, @"\s+", " ").ToString().ToLower();

            var s = source.Split(' ').ToList();
            s.Sort();
            source = string.Join(" ", s);

            var t = target.Split(' ').ToList();
            t.Sort();
            target = string.Join(" ", t);

            // Swaps so the loop walks the shorter list and searches the longer one; with equal
            // counts no swap happens and source drives the loop.
            if (s.Count > t.Count)
            {
                var temp = t;
                t = s;
                s = temp;
            }
            
            var totscore = 0;

            foreach (var item in s)
            {
                var score = t.Select(x => Compute(x, item)).ToList().Min();
                totscore += score;
            }

            return totscore;
        }
    }
}
