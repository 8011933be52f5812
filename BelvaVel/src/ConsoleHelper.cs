/*
 * Prints status lines with a coloured marker in front. The text is written first, then the
 * caller's callback decides the outcome, and the marker is drawn back into a gap left before the
 * text. The four marker methods write a symbol in colour, restore the previous colour and then run
 * an optional callback for uncoloured text. On a Windows console whose code page is neither UTF-16
 * nor UTF-8, ASCII markers are used and the gap grows from 2 to 4 columns to fit them.
 */
using System;
using System.Threading.Tasks;

namespace BelvaVel
{
    public static class ConsoleHelper
    {
        /// <summary>
        /// Code pages 1200 and 65001 are UTF-16 and UTF-8, which can display the symbol markers.
        /// </summary>
        public static bool ShouldFallback =>
            Environment.OSVersion.Platform == PlatformID.Win32NT &&
            (System.Console.OutputEncoding.CodePage != 1200 && System.Console.OutputEncoding.CodePage != 65001);

        /// <summary>
        /// Index into each two-entry marker array: 0 picks the symbol and 1 the ASCII form.
        /// </summary>
        public static int FallBackIndex() => (ShouldFallback ? 1 : 0);

        public static void Info(Action callback = null)
        {
            var previousForeground = System.Console.ForegroundColor;
            System.Console.ForegroundColor = ConsoleColor.Blue;
            // Each marker and its trailing space fill the gap that PrintResult reserves: a symbol
            // and a space take 2 columns, while [i] and a space take 4.
            System.Console.Write(new string[] {"ℹ", "[i]"}[FallBackIndex()] + " ");
            System.Console.ForegroundColor = previousForeground;

            // Runs after the colour is restored, so its text prints in the normal colour.
            callback?.Invoke();
        }

        public static void Warning(Action callback = null)
        {
            var previousForeground = System.Console.ForegroundColor;
            System.Console.ForegroundColor = ConsoleColor.Yellow;

            System.Console.Write(new string[] {"⚠", "[!]"}[FallBackIndex()] + " ");
            System.Console.ForegroundColor = previousForeground;

            callback?.Invoke();
        }

        public static void Success(Action callback = null)
        {
            var previousForeground = System.Console.ForegroundColor;
            System.Console.ForegroundColor = ConsoleColor.Green;
            
            System.Console.Write(new string[] {"✔", " O "}[FallBackIndex()] + " ");
            System.Console.ForegroundColor = previousForeground;
            
            callback?.Invoke();
        }

        public static void Fail(Action callback = null)
        {
            var previousForeground = System.Console.ForegroundColor;
            System.Console.ForegroundColor = ConsoleColor.Red;
            
            System.Console.Write(new string[] {"✖", " X "}[FallBackIndex()] + " ");
            System.Console.ForegroundColor = previousForeground;
            
            callback?.Invoke();
        }

        /// <summary>
        /// The text stays on the current line without a newline, so the gap and marker from
        /// PrintResult follow it on that same line.
        /// </summary>
        public static void Print(string text, Func<EConsoleResult> callback)
        {
            System.Console.Write(text);
            PrintResult(callback);
        }

        public static void PrintNewLine(string text, Func<EConsoleResult> callback)
        {
            System.Console.WriteLine(text);
            PrintResult(callback);
        }

        public static void PrintResult(Func<EConsoleResult> callback)
        {
            // The position before the gap is where the marker is drawn later.
            var previousLeft = System.Console.CursorLeft;
            var previousTop = System.Console.CursorTop;
            System.Console.Write(new string(' ', ShouldFallback ? 4 : 2));

            // The callback runs after the gap is written, so any output it makes comes after the
            // gap; its result then picks which marker fills the gap.
            switch (callback())
            {
                case EConsoleResult.Info:
                    Print(() => { Info(); }, previousLeft, previousTop);
                    break;
                case EConsoleResult.Warning:
                    Print(() => { Warning(); }, previousLeft, previousTop);
                    break;
                case EConsoleResult.Success:
                    Print(() => { Success(); }, previousLeft, previousTop);
                    break;
                case EConsoleResult.Fail:
                    Print(() => { Fail(); }, previousLeft, previousTop);
                    break;
            }
        }

        public static void PrintResult(string value, Func<EConsoleResult> callback)
        {
            var previousLeft = System.Console.CursorLeft;
            var previousTop = System.Console.CursorTop;
            System.Console.Write(new string(' ', ShouldFallback ? 4 : 2));
            // Each further line of a multi-line value is indented by the same gap, so it lines up
            // under the first line.
            System.Console.WriteLine(value.Replace("\r\n", "\r\n" + new string(' ', ShouldFallback ? 4 : 2)));
            var newTop = System.Console.CursorTop;

            switch (callback())
            {
                case EConsoleResult.Info:
                    // If WriteLine left CursorTop unchanged, the console scrolled at its bottom
                    // row and the text moved up one row, so the marker goes to previousTop - 1.
                    Print(() => { Info(); }, previousLeft, newTop == previousTop ? previousTop - 1 : previousTop);
                    break;
                case EConsoleResult.Warning:
                    Print(() => { Warning(); }, previousLeft, newTop == previousTop ? previousTop - 1 : previousTop);
                    break;
                case EConsoleResult.Success:
                    Print(() => { Success(); }, previousLeft, newTop == previousTop ? previousTop - 1 : previousTop);
                    break;
                case EConsoleResult.Fail:
                    Print(() => { Fail(); }, previousLeft, newTop == previousTop ? previousTop - 1 : previousTop);
                    break;
            }
        }

        /// <summary>
        /// Maps true to the Success marker and false to Fail.
        /// </summary>
        public static void PrintResult(string value, Func<bool> callback) =>
            PrintResult(value, () => ToConsoleResult(callback()));
        
        /// <summary>
        /// The text is on screen before the callback is awaited, so the line shows while the work
        /// runs and gets its marker when the work ends. On a UTF-8 console the line starts with two
        /// blanks that later become ✔ and a space.
        /// </summary>
        public static async Task PrintResult(string value, Func<Task<bool>> callback)
        {
            var previousLeft = System.Console.CursorLeft;
            var previousTop = System.Console.CursorTop;
            System.Console.Write(new string(' ', ShouldFallback ? 4 : 2));
            System.Console.WriteLine(value.Replace("\r\n", "\r\n" + new string(' ', ShouldFallback ? 4 : 2)));
            var newTop = System.Console.CursorTop;

            switch (ToConsoleResult(await callback()))
            {
                case EConsoleResult.Info:
                    Print(() => { Info(); }, previousLeft, newTop == previousTop ? previousTop - 1 : previousTop);
                    break;
                case EConsoleResult.Warning:
                    Print(() => { Warning(); }, previousLeft, newTop == previousTop ? previousTop - 1 : previousTop);
                    break;
                case EConsoleResult.Success:
                    Print(() => { Success(); }, previousLeft, newTop == previousTop ? previousTop - 1 : previousTop);
                    break;
                case EConsoleResult.Fail:
                    Print(() => { Fail(); }, previousLeft, newTop == previousTop ? previousTop - 1 : previousTop);
                    break;
            }
        }

        /// <summary>
        /// Moves the cursor to the saved spot, draws there, then puts the cursor back so later
        /// output continues where it left off.
        /// </summary>
        private static void Print(Action printAction, int startLeft, int startTop)
        {
            var oldCursorLeft = System.Console.CursorLeft;
            var oldCursorTop = System.Console.CursorTop;

            System.Console.CursorLeft = startLeft;
            System.Console.CursorTop = startTop;

            printAction();

            System.Console.CursorLeft = oldCursorLeft;
            System.Console.CursorTop = oldCursorTop;
        }

        public static EConsoleResult ToConsoleResult(this bool result) => result ? EConsoleResult.Success : EConsoleResult.Fail;

        /// <summary>
        /// The bool-based overloads only ever produce Success or Fail; Info and Warning come only
        /// from callers that return this enum directly.
        /// </summary>
        public enum EConsoleResult
        {
            Info,
            Warning,
            Success,
            Fail
        }
    }
}
