/*
 * Defines an NLog target registered under the name "SignalR", with a required Host setting that
 * defaults to localhost. Each event is rendered through the configured layout.
 */
using NLog;
using NLog.Config;
using NLog.Targets;

namespace Engine.NLog
{
    // ReSharper disable once RedundantNameQualifier
    // ReSharper disable once ClassNeverInstantiated.Global
    [global::NLog.Targets.Target("SignalR")]
    public sealed class SignalRTarget : TargetWithLayout
    {
        public SignalRTarget()
        {
            // Defaults
            Host = "localhost";
        }

        [RequiredParameter]
        public string Host { get; set; }

        protected override void Write(LogEventInfo logEvent)
        {
            Layout.Render(logEvent);
        }
    }
}
