// Stand-in for TaskScheduler's task definition types (TaskDefinition, settings, principal, triggers and actions):
// plain holders of what the program sets, read back when a task is listed or updated.
using System;
using System.Collections.Generic;
using System.Diagnostics;

namespace Microsoft.Win32.TaskScheduler
{
    public sealed class TaskDefinition
    {
        public TaskSettings Settings { get; } = new TaskSettings();
        public TaskRegistrationInfo RegistrationInfo { get; } = new TaskRegistrationInfo();
        public TaskPrincipal Principal { get; } = new TaskPrincipal();
        /// <summary>
        /// Plain lists in this stub, where the TaskScheduler library gives TriggerCollection and
        /// ActionCollection objects bound to the task's definition; here nothing is checked or
        /// written when an item is added.
        /// </summary>
        public List<Trigger> Triggers { get; } = new List<Trigger>();
        public List<Action> Actions { get; } = new List<Action>();
    }

    public sealed class TaskSettings
    {
        public bool Enabled { get; set; } = true;
        public ProcessPriorityClass Priority { get; set; } = ProcessPriorityClass.Normal;
        public bool DisallowStartIfOnBatteries { get; set; } = true;
        public bool Hidden { get; set; }
        public TimeSpan RestartInterval { get; set; }
        public bool RunOnlyIfIdle { get; set; }
        public bool StopIfGoingOnBatteries { get; set; } = true;
        public bool StartWhenAvailable { get; set; }
    }

    public sealed class TaskRegistrationInfo
    {
        public string Description { get; set; }
    }

    public sealed class TaskPrincipal
    {
        public string UserId { get; set; }
        public TaskLogonType LogonType { get; set; } = TaskLogonType.InteractiveToken;
        public bool RequiresPassword() => LogonType == TaskLogonType.InteractiveTokenOrPassword || LogonType == TaskLogonType.Password;
    }

    public sealed class RepetitionPattern
    {
        public TimeSpan Duration { get; set; }
        public TimeSpan Interval { get; set; }
    }

    public abstract class Trigger
    {
        public DateTime StartBoundary { get; set; } = DateTime.Now;
        public bool Enabled { get; set; } = true;
        public RepetitionPattern Repetition { get; } = new RepetitionPattern();
    }

    public sealed class TimeTrigger : Trigger { }

    public sealed class DailyTrigger : Trigger
    {
        public DailyTrigger(short daysInterval = 1) { DaysInterval = daysInterval; }
        public short DaysInterval { get; set; }
    }

    public abstract class Action { }

    public sealed class ExecAction : Action
    {
        public ExecAction(string path, string arguments = null, string workingDirectory = null)
        {
            Path = path;
            Arguments = arguments;
            WorkingDirectory = workingDirectory;
        }

        public string Path { get; set; }
        public string Arguments { get; set; }
        public string WorkingDirectory { get; set; }
    }
}
