// Stand-in for TaskScheduler's TaskService, TaskFolder and Task (the Windows Task Scheduler service is not on
// these machines): registered tasks are kept in this process, by folder path and name, so the program can create,
// list, find, update and delete its scheduled tasks. Nothing is started at a trigger's time. Only the members
// Lorvimex calls.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text.RegularExpressions;

namespace Microsoft.Win32.TaskScheduler
{
    public enum TaskState { Unknown, Disabled, Queued, Ready, Running }
    public enum TaskCreation { Create = 2, Update = 4, Disable = 8, DontAddPrincipalAce = 0x10, IgnoreRegistrationTriggers = 0x20, CreateOrUpdate = 6 }
    public enum TaskLogonType { None, Password, S4U, InteractiveToken, Group, ServiceAccount, InteractiveTokenOrPassword }

    public sealed class TaskService : IDisposable
    {
        internal static readonly List<Task> Registered = new List<Task>();

        public TaskFolder RootFolder => new TaskFolder(this, "");

        public TaskDefinition NewTask() => new TaskDefinition();

        public Task[] FindAllTasks(Regex filter, bool searchAllFolders = true)
        {
            lock (Registered)
                return Registered.Where(t => (searchAllFolders || t.Folder.Path == "\\") && filter.IsMatch(t.Name)).ToArray();
        }

        public Task FindTask(string name, bool searchAllFolders = true)
        {
            lock (Registered)
                return Registered.FirstOrDefault(t => (searchAllFolders || t.Folder.Path == "\\") && t.Name == name);
        }

        public void Dispose() { }
    }

    public sealed class TaskFolder
    {
        private readonly TaskService _service;
        private readonly string _path;

        internal TaskFolder(TaskService service, string path)
        {
            _service = service;
            _path = path.Trim('\\');
        }

        public string Path => "\\" + _path;
        public string Name => _path.Length == 0 ? "\\" : _path.Substring(_path.LastIndexOf('\\') + 1);

        private string FullPath(string path) => Path.TrimEnd('\\') + "\\" + path.Trim('\\');

        /// <summary>
        /// The sddl argument is ignored here, whereas the library hands it to the service as the
        /// task's security descriptor.
        /// </summary>
        public Task RegisterTaskDefinition(string path, TaskDefinition definition, TaskCreation createType, string userId,
            string password = null, TaskLogonType logonType = TaskLogonType.S4U, string sddl = null)
        {
            var full = FullPath(path);
            // As the Windows service does: a task that runs under a password needs that password.
            if (logonType == TaskLogonType.Password && string.IsNullOrEmpty(password))
                throw new UnauthorizedAccessException("The user name or password is incorrect.");
            lock (TaskService.Registered)
            {
                var existing = TaskService.Registered.FirstOrDefault(t => t.Path.Equals(full, StringComparison.OrdinalIgnoreCase));
                if (existing != null && (createType & TaskCreation.Update) == 0)
                    throw new InvalidOperationException($"The task {full} exists already.");
                if (existing == null && (createType & TaskCreation.Create) == 0)
                    throw new System.IO.FileNotFoundException($"The task {full} does not exist.");
                if (existing != null) TaskService.Registered.Remove(existing);
                // The registered task keeps this same definition object, not a copy. Later edits
                // to it therefore show at once in the listed task, while with the library they
                // take effect only once the definition is registered again.
                definition.Principal.UserId = userId ?? definition.Principal.UserId;
                definition.Principal.LogonType = logonType;
                var folder = full.Substring(0, full.LastIndexOf('\\'));
                var task = new Task(full.Substring(full.LastIndexOf('\\') + 1), full, new TaskFolder(_service, folder), definition);
                TaskService.Registered.Add(task);
                return task;
            }
        }

        public void DeleteTask(string name, bool exceptionOnNotExists = true)
        {
            var full = FullPath(name);
            lock (TaskService.Registered)
            {
                var removed = TaskService.Registered.RemoveAll(t => t.Path.Equals(full, StringComparison.OrdinalIgnoreCase));
                if (removed == 0 && exceptionOnNotExists)
                    throw new System.IO.FileNotFoundException($"The task {full} does not exist.");
            }
        }
    }

    public sealed class Task
    {
        internal Task(string name, string path, TaskFolder folder, TaskDefinition definition)
        {
            Name = name;
            Path = path;
            Folder = folder;
            Definition = definition;
        }

        public string Name { get; }
        public string Path { get; }
        public TaskFolder Folder { get; }
        public TaskDefinition Definition { get; }
        /// <summary>
        /// This is worked out from Settings.Enabled alone, so a task here is only ever Ready or
        /// Disabled. In the library, the service reports the state, and a task can also be Running
        /// or Queued.
        /// </summary>
        public TaskState State => Definition.Settings.Enabled ? TaskState.Ready : TaskState.Disabled;
    }
}
