/*
 * Sets which NLog levels a logging rule accepts, from a level object or its name, for one rule or
 * for every rule in the current configuration. Levels are cumulative: choosing a level enables it
 * and every more severe level.
 */
using NLog;
using NLog.Config;

namespace Engine
{
    public class NLogSettings
    {
        /// <summary>
        /// Names are matched case-sensitively; any other text, including "warn", leaves the default
        /// Fatal.
        /// </summary>
        public static void ChangeLoggingRule(LoggingRule rule, string level)
        {
            var logLevel = LogLevel.Fatal;
            switch (level)
            {
                case "Fatal":
                    logLevel = LogLevel.Fatal;
                    break;
                case "Error":
                    logLevel = LogLevel.Error;
                    break;
                case "Warn":
                    logLevel = LogLevel.Warn;
                    break;
                case "Info":
                    logLevel = LogLevel.Info;
                    break;
                case "Debug":
                    logLevel = LogLevel.Debug;
                    break;
                case "Trace":
                    logLevel = LogLevel.Trace;
                    break;
            }
            ChangeLoggingRule(rule, logLevel);
        }

        /// <summary>
        /// All six levels are disabled first so earlier settings do not linger. Levels are then
        /// enabled from Fatal downward, stopping at the requested one, so Warn enables Fatal, Error
        /// and Warn. A level outside these six, such as LogLevel.Off, matches no check and ends
        /// with all six enabled.
        /// </summary>
        public static void ChangeLoggingRule(LoggingRule rule, LogLevel level)
        {
            rule.DisableLoggingForLevel(LogLevel.Info);
            rule.DisableLoggingForLevel(LogLevel.Debug);
            rule.DisableLoggingForLevel(LogLevel.Error);
            rule.DisableLoggingForLevel(LogLevel.Fatal);
            rule.DisableLoggingForLevel(LogLevel.Trace);
            rule.DisableLoggingForLevel(LogLevel.Warn);
            rule.EnableLoggingForLevel(LogLevel.Fatal);
            if (level == LogLevel.Fatal) return;

            rule.EnableLoggingForLevel(LogLevel.Error);
            if (level == LogLevel.Error) return;

            rule.EnableLoggingForLevel(LogLevel.Warn);
            if (level == LogLevel.Warn) return;

            rule.EnableLoggingForLevel(LogLevel.Info);
            if (level == LogLevel.Info) return;

            rule.EnableLoggingForLevel(LogLevel.Debug);
            if (level == LogLevel.Debug) return;

            rule.EnableLoggingForLevel(LogLevel.Trace);
        }

        public static void ChangeAllLoggingRules(LogLevel level)
        {
            foreach (var rule in
                LogManager.GetCurrentClassLogger().Factory.Configuration.LoggingRules)
                ChangeLoggingRule(rule, level);

            // Existing loggers keep their cached settings until this call applies the changed
            // rules.
            LogManager.ReconfigExistingLoggers();
        }

        public static void ChangeAllLoggingRules(string level)
        {
            foreach (var rule in
                LogManager.GetCurrentClassLogger().Factory.Configuration.LoggingRules)
                ChangeLoggingRule(rule, level);

            LogManager.ReconfigExistingLoggers();
        }
    }
}
