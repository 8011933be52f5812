/*
 * Registers the SignalR log target type with NLog and changes which levels a named target
 * receives. SetLogLevel visits each logging rule that writes to the target, disables every level
 * from Trace to Fatal, then re-enables from the chosen level upward, and finally reassigns the
 * configuration so NLog applies the change.
 */
using NLog;

namespace Engine.NLog
{
    public static class Helpers
    {
        public static void Register()
        {
            global::NLog.Config.ConfigurationItemFactory.Default.Targets.RegisterDefinition("SignalR", typeof(SignalRTarget));
        }

        public static void SetLogLevel(string targetName, LogLevel activeLogLevel)
        {
            var c = global::NLog.LogManager.Configuration;
            var target = c.FindTargetByName(targetName);

            foreach (var lr in c.LoggingRules)
            {
                if (!lr.Targets.Contains(target)) continue;

                for (int i = LogLevel.Trace.Ordinal; i <= LogLevel.Fatal.Ordinal; i++)
                {
                    lr.DisableLoggingForLevel(LogLevel.FromOrdinal(i));
                }
                // For example, Warn re-enables only Warn, Error and Fatal on that rule.
                for (int i = activeLogLevel.Ordinal; i <= LogLevel.Fatal.Ordinal; i++)
                {
                    lr.EnableLoggingForLevel(LogLevel.FromOrdinal(i));
                }
            }

            global::NLog.LogManager.Configuration = c;
        }
    }
}
