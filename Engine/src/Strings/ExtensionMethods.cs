/*
 * Provides string extension helpers: splitting on a whole-string separator, expanding %token%
 * placeholders and blanking out mail and web addresses. Resolve fills contact tokens from a new
 * Naw on each call, then %date-format% tokens, then folder, %plugin% and %date% tokens. The first
 * two groups run inside a try that silently stops at the first error and keeps the replacements
 * already made. The address removers print any exception to the console and return the text as far
 * as it had been changed.
 */
using System;
using System.Text.RegularExpressions;
using System.Windows.Forms;
using Engine.Database;
using Microsoft.VisualBasic.CompilerServices;

namespace Engine.Strings
{
    public static class ExtensionMethods
    {
        /// <summary>
        /// Empty entries are kept, so "a,,b" split on "," gives three items, the middle one empty.
        /// </summary>
        public static string[] Split(this string str, string splitter)
        {
            return str.Split(new[] { splitter }, StringSplitOptions.None);
        }
        public static string Resolve(this string value, string replaceValue = "")
        {

            Naw naw = new Naw();
            // Regex.Replace throws on a null replacement, so a null Naw value ends this block and
            // leaves later tokens unreplaced.
            try
            {
                while (value.ToLower().Contains("%firstname%")) value = Regex.Replace(value, "%firstname%", naw.FirstName, RegexOptions.IgnoreCase);
                while (value.ToLower().Contains("%lastname%")) value = Regex.Replace(value, "%lastname%", naw.LastName, RegexOptions.IgnoreCase);
                while (value.ToLower().Contains("%address%")) value = Regex.Replace(value, "%address%", naw.Address, RegexOptions.IgnoreCase);
                while (value.ToLower().Contains("%city%")) value = Regex.Replace(value, "%city%", naw.City, RegexOptions.IgnoreCase);
                while (value.ToLower().Contains("%zipcode%")) value = Regex.Replace(value, "%zipcode%", naw.Zipcode, RegexOptions.IgnoreCase);
                while (value.ToLower().Contains("%phone%")) value = Regex.Replace(value, "%phone%", naw.Phone, RegexOptions.IgnoreCase);
                while (value.ToLower().Contains("%mail%")) value = Regex.Replace(value, "%mail%", naw.Mail, RegexOptions.IgnoreCase);
                while (value.ToLower().Contains("%kvk%")) value = Regex.Replace(value, "%kvk%", naw.Kvk, RegexOptions.IgnoreCase);
                while (value.ToLower().Contains("%btw%")) value = Regex.Replace(value, "%btw%", naw.Btw, RegexOptions.IgnoreCase);
                while (value.ToLower().Contains("%iban%")) value = Regex.Replace(value, "%iban%", naw.Iban, RegexOptions.IgnoreCase);
                while (value.ToLower().Contains("%web%")) value = Regex.Replace(value, "%web%", naw.Web, RegexOptions.IgnoreCase);
                while (value.ToLower().Contains("%facebook%")) value = Regex.Replace(value, "%facebook%", naw.Facebook, RegexOptions.IgnoreCase);
                while (value.ToLower().Contains("%twitter%")) value = Regex.Replace(value, "%twitter%", naw.Twitter, RegexOptions.IgnoreCase);
                // For "%date-yyyyMMdd%", the match is the whole token, removing "%date-" leaves
                // "yyyyMMdd%", and dropping the final % gives the format passed to
                // DateTime.Now.ToString. An unclosed "%date-" yields an empty match, Substring
                // then throws, and the catch ends the loop.
                while (value.ToLower().Contains("%date-"))
                {
                    string toReplace = Regex.Match(value, "%date-.+?%", RegexOptions.IgnoreCase).ToString();
                    string datetime = Regex.Replace(toReplace, "%date-", "", RegexOptions.IgnoreCase);
                    datetime = datetime.Substring(0, datetime.Length - 1);
                    value = Regex.Replace(value, toReplace, DateTime.Now.ToString(datetime), RegexOptions.IgnoreCase);
                }
            }
            catch (Exception)
            {

            }
            // Replacements from here on are outside the try, so their exceptions reach the caller;
            // %date% below gives unpadded day/month/year, for example day 5 of month 3 becomes
            // "5/3/" followed by the year.
            value = Regex.Replace(value, "%localappdata%", Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), RegexOptions.IgnoreCase);
            value = Regex.Replace(value, "%allusersprofile%", Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), RegexOptions.IgnoreCase);
            while (value.ToLower().Contains("%plugin%")) value = Regex.Replace(value, "%plugin%", replaceValue, RegexOptions.IgnoreCase);
            while (value.ToLower().Contains("%date%")) value = Regex.Replace(value, "%date%", Conversions.ToString(DateTime.Now.Day) + @"/" + Conversions.ToString(DateTime.Now.Month) + @"/" + Conversions.ToString(DateTime.Now.Year), RegexOptions.IgnoreCase);

            return value;
        }
        public static string TryRemoveMailAddresses(this string input, string replacement = "")
        {
            try
            {
                var matches = Regex.Matches(input, @"\w+([-+.']\w+)*@\w+([-.]\w+)*\.\w+([-.]\w+)*");
                foreach (Match match in matches)
                {
                    // string.Replace removes every occurrence of the matched text at once, so a
                    // repeated address is blanked on its first match.
                    input = input.Replace(match.Value, replacement);
                }
            }
            catch (Exception e)
            {
                Console.WriteLine(e);
            }

            return input;
        }
        public static string TryRemoveWebAddresses(this string input, string replacement = "")
        {
            try
            {
                input = Regex.Replace(input, @"((([A-Za-z]{3,9}:(?:\/\/)?)(?:[-;:&=\+\$,\w]+@)?[A-Za-z0-9.-]+|(?:www.|[-;:&=\+\$,\w]+@)[A-Za-z0-9.-]+)((?:\/[\+~%\/.\w-_]*)?\??(?:[-\+=&;%@.\w_]*)#?(?:[\w]*))?)", replacement);
            }
            catch (Exception e)
            {
                // The assignment above never completed, so the input is returned unchanged.
                Console.WriteLine(e);
            }

            return input;
        }
    }
}
