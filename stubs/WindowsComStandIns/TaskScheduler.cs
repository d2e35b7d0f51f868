// Stand-in for the Task Scheduler COM service (coclass TaskScheduler, ProgId Schedule.Service),
// which Mono cannot create. Compiled into LoggerAdminFuncs (part 067), since the embedded
// TaskScheduler interfaces it implements cannot cross an assembly boundary.
// Each registered task is a text file, tasks/<task name>.task in the stand-in folder
// (StandInFolder.cs), holding the definition as Name=Value lines (RegistrationInfo.Author=...,
// Actions[0].Path=..., Triggers[0].Delay=..., Settings.RestartCount=...) and the user and logon
// type it was registered for. Only the root folder is kept.
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using TaskScheduler;

namespace WindowsComStandIns {
    [ProgId("Schedule.Service")]
    public class TaskSchedulerStandIn : TaskScheduler.TaskScheduler {
        bool connected;

        public void Connect() => connected = true;

        public ITaskFolder GetFolder(string path) =>
            connected ? new TaskFolderStandIn() : throw new COMException("The Task Scheduler service is not connected.");

        public ITaskDefinition NewTask(uint flags) => new TaskDefinitionStandIn();
    }

    class TaskFolderStandIn : ITaskFolder {
        static string Folder => Directory.CreateDirectory(Path.Combine(StandInFolder.Path, "tasks")).FullName;

        static string FileOf(string name) => Path.Combine(Folder, name + ".task");

        public IRegisteredTaskCollection GetTasks(int flags) =>
            new RegisteredTaskCollectionStandIn(Directory.GetFiles(Folder, "*.task").OrderBy(x => x).Select(file => new RegisteredTaskStandIn(file)));

        public void DeleteTask(string name, int flags) {
            if (!File.Exists(FileOf(name))) throw new FileNotFoundException("No task " + name);
            File.Delete(FileOf(name));
        }

        /// <summary>
        /// Creates or replaces the task's file (the program registers with TASK_CREATE_OR_UPDATE).
        /// </summary>
        public IRegisteredTask RegisterTaskDefinition(string path, ITaskDefinition definition, int flags, object userId, object password, _TASK_LOGON_TYPE logonType, object sddl) {
            var lines = new List<string> { "Name=" + path, "RegisteredUser=" + userId, "RegisteredLogonType=" + logonType };
            Write(lines, "", definition);
            File.WriteAllLines(FileOf(path), lines);
            return new RegisteredTaskStandIn(FileOf(path));
        }

        /// <summary>
        /// Writes the properties of the stand-in objects as Name=Value lines, walking into nested
        /// objects and lists.
        /// </summary>
        static void Write(List<string> lines, string prefix, object obj) {
            foreach (var property in obj.GetType().GetProperties()) {
                var value = property.GetValue(obj);
                if (value is IEnumerable items && !(value is string)) {
                    var i = 0;
                    foreach (var item in items) Write(lines, $"{prefix}{property.Name}[{i++}].", item);
                } else if (value != null && value.GetType().Namespace == typeof(TaskFolderStandIn).Namespace) {
                    Write(lines, prefix + property.Name + ".", value);
                } else {
                    lines.Add(prefix + property.Name + "=" + value);
                }
            }
        }
    }

    class RegisteredTaskCollectionStandIn : IRegisteredTaskCollection {
        readonly List<IRegisteredTask> tasks;
        internal RegisteredTaskCollectionStandIn(IEnumerable<IRegisteredTask> tasks) => this.tasks = tasks.ToList();
        public IEnumerator<IRegisteredTask> GetEnumerator() => tasks.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    /// <summary>
    /// A task read back from its file: its name and its actions' paths, arguments and folders.
    /// </summary>
    class RegisteredTaskStandIn : IRegisteredTask {
        internal RegisteredTaskStandIn(string file) {
            var values = File.ReadAllLines(file).Select(x => x.Split(new[] { '=' }, 2)).Where(x => x.Length == 2).ToList();
            string Value(string key) => values.FirstOrDefault(x => x[0] == key)?[1];
            Name = Value("Name");
            for (var i = 0; Value($"Actions[{i}].Path") != null; i++) {
                var action = (IExecAction)Definition.Actions.Create(_TASK_ACTION_TYPE.TASK_ACTION_EXEC);
                action.Path = Value($"Actions[{i}].Path");
                action.Arguments = Value($"Actions[{i}].Arguments");
                action.WorkingDirectory = Value($"Actions[{i}].WorkingDirectory");
            }
        }
        public string Name { get; }
        public ITaskDefinition Definition { get; } = new TaskDefinitionStandIn();
    }

    class TaskDefinitionStandIn : ITaskDefinition {
        public IRegistrationInfo RegistrationInfo { get; set; } = new RegistrationInfoStandIn();
        public IPrincipal Principal { get; } = new PrincipalStandIn();
        public IActionCollection Actions { get; } = new ActionCollectionStandIn();
        public ITriggerCollection Triggers { get; } = new TriggerCollectionStandIn();
        public ITaskSettings Settings { get; set; } = new TaskSettingsStandIn();
    }

    class RegistrationInfoStandIn : IRegistrationInfo {
        public string Author { get; set; }
        public string Description { get; set; }
    }

    class PrincipalStandIn : IPrincipal {
        public string UserId { get; set; }
        public _TASK_LOGON_TYPE LogonType { get; set; }
        public _TASK_RUNLEVEL RunLevel { get; set; }
    }

    class ActionCollectionStandIn : List<IAction>, IActionCollection {
        public IAction Create(_TASK_ACTION_TYPE type) {
            if (type != _TASK_ACTION_TYPE.TASK_ACTION_EXEC) throw new NotSupportedException("Only exec actions are kept: " + type);
            var action = new ExecActionStandIn();
            Add(action);
            return action;
        }
        IEnumerator IActionCollection.GetEnumerator() => GetEnumerator();
    }

    class ExecActionStandIn : IExecAction {
        public string Path { get; set; }
        public string Arguments { get; set; }
        public string WorkingDirectory { get; set; }
    }

    class TriggerCollectionStandIn : List<ITrigger>, ITriggerCollection {
        public ITrigger Create(_TASK_TRIGGER_TYPE2 type) {
            if (type != _TASK_TRIGGER_TYPE2.TASK_TRIGGER_LOGON) throw new NotSupportedException("Only log-on triggers are kept: " + type);
            var trigger = new LogonTriggerStandIn();
            Add(trigger);
            return trigger;
        }
    }

    class LogonTriggerStandIn : ILogonTrigger {
        public string Type => "Logon";
        public string UserId { get; set; }
        public string Delay { get; set; }
        public IRepetitionPattern Repetition { get; set; } = new RepetitionPatternStandIn();
        public string ExecutionTimeLimit { get; set; }
        public string EndBoundary { get; set; }
        public bool Enabled { get; set; }
    }

    class RepetitionPatternStandIn : IRepetitionPattern {
        public string Interval { get; set; }
        public string Duration { get; set; }
        public bool StopAtDurationEnd { get; set; }
    }

    class TaskSettingsStandIn : ITaskSettings {
        public bool Hidden { get; set; }
        public bool RunOnlyIfIdle { get; set; }
        public IIdleSettings IdleSettings { get; } = new IdleSettingsStandIn();
        public bool DisallowStartIfOnBatteries { get; set; }
        public bool StopIfGoingOnBatteries { get; set; }
        public bool WakeToRun { get; set; }
        public bool RunOnlyIfNetworkAvailable { get; set; }
        public bool AllowDemandStart { get; set; }
        public bool StartWhenAvailable { get; set; }
        public string RestartInterval { get; set; }
        public int RestartCount { get; set; }
        public string ExecutionTimeLimit { get; set; }
        public bool AllowHardTerminate { get; set; }
        public string DeleteExpiredTaskAfter { get; set; }
        public _TASK_INSTANCES_POLICY MultipleInstances { get; set; }
    }

    class IdleSettingsStandIn : IIdleSettings {
        public bool StopOnIdleEnd { get; set; }
    }
}
