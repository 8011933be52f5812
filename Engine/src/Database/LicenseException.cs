/*
 * An exception type with a single constructor that passes its message to the base class.
 */
namespace Engine.Database {
    public class LicenseException : System.Exception {
        public LicenseException(string message)
            : base(message) { }
    }
}
