/*
 * Option enums for the command line; PlaceGroup passes AutoDeleteMode on by its numeric value.
 */
namespace BelvaVel.ConsoleActions
{
    public enum LogLevel
    {
        Off,
        Fatal,
        Error,
        Warning,
        Info,
        Debug,
        Trace,
    }

    public enum AutoDeleteMode
    {
        Off,
        Strict,
        Tolerant
    }
}
