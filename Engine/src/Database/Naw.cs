/*
 * Exposes contact and business details as read-only properties. Each property calls
 * DatabaseController.GetSetting with its own key and an empty-string default on every access.
 */
using System.Text.RegularExpressions;

namespace Engine.Database
{
    public class Naw
    {
        public string FirstName => DatabaseController.GetSetting("FirstName", "");
        public string LastName => DatabaseController.GetSetting("LastName", "");
        public string Address => DatabaseController.GetSetting("Address", "");
        public string City => DatabaseController.GetSetting("City", "");
        public string Zipcode => DatabaseController.GetSetting("Zipcode", "");
        /// <summary>
        /// The pattern is not anchored, so any matching substring counts: "1234 AB" and "x1234ABx"
        /// both match, while "0123 AB" fails because of the leading zero.
        /// </summary>
        public bool IsZipCodeDutch => Regex.IsMatch(Zipcode, @"[1-9][0-9]{3}[\s]?[A-Za-z]{2}", RegexOptions.IgnorePatternWhitespace);
        public string Phone => DatabaseController.GetSetting("Phone", "");
        public string Mail => DatabaseController.GetSetting("Mail", "");
        public string Kvk => DatabaseController.GetSetting("Kvk", "");
        public string Btw => DatabaseController.GetSetting("Btw", "");
        public string Iban => DatabaseController.GetSetting("Iban", "");
        public string Web => DatabaseController.GetSetting("Web", "");
        public string Facebook => DatabaseController.GetSetting("Facebook", "");
        public string Twitter => DatabaseController.GetSetting("Twitter", "");
    }
}
