using System;
using System.Runtime.InteropServices;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Collections;

namespace TaskScheduler
{

    /// <summary>Provides access to media that is used to collect information to create a task.</summary>
    [ComImport, DefaultMember("Item"), Guid("02820E19-7B98-4ED2-B2E8-FDCCCEFF619B"), TypeIdentifier]
    public interface IActionCollection : IEnumerable
    {
        /// <summary>Gets an enumerator for the collection that can be walked using a For Each loop.</summary>
        /// <returns>An enumerator for the collection to use in a For Each loop.</returns>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(-4)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new IEnumerator GetEnumerator();

        /// <summary>Creates an action and adds it to the list of actions for the task.</summary>
        /// <param name="Type">
        /// <para>One of the TASK_ACTION_TYPE enumeration values that specifies the type of action that is added to the task.</para>
        /// </param>
        /// <returns>
        /// <para>On successful completion, returns an IAction interface providing access to the created action.</para>
        /// </returns>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(3)]
        [return: MarshalAs(UnmanagedType.Interface)]
        IAction Create([In] _TASK_ACTION_TYPE Type);
    }

    /// <summary>Specifies the path to an executable file.</summary>
    [ComImport, Guid("4C3D624D-FD6B-49A3-B9B7-09CB3CD3F047"), TypeIdentifier]
    public interface IExecAction : IAction
    {
        /// <summary>Gets or sets the path to an executable file.</summary>
        /// <returns>Set this property to the path to an executable file that is being started by the action.</returns>
        [DispId(10)]
        string Path { [MethodImpl(MethodImplOptions.InternalCall), DispId(10)] [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall), DispId(10)] set; }

        /// <summary>Gets or sets the arguments associated with the command line action.</summary>
        /// <returns>Set this property to an optional list of arguments that can be specified inside an XML configuration file.</returns>
        [DispId(11)]
        string Arguments { [MethodImpl(MethodImplOptions.InternalCall), DispId(11)] [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall), DispId(11)] set; }

        /// <summary>Gets or sets the directory that contains either the executable file or the files that are used by the executable file.</summary>
        /// <returns>Set this property to the directory that contains the program to be started. If this item is not specified, it can be found using the PATH environment variable.</returns>
        [DispId(12)]
        string WorkingDirectory { [MethodImpl(MethodImplOptions.InternalCall), DispId(12)] [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall), DispId(12)] set; }
    }

    /// <summary>Specifies how the Task Scheduler performs tasks when the computer is in an idle state.</summary>
    [ComImport, Guid("84594461-0053-4342-A8FD-088FABF11F32"), TypeIdentifier]
    public interface IIdleSettings
    {
        /// <summary>Gets or sets a Boolean value that indicates that the task will be terminated if the computer goes off idle.</summary>
        /// <returns>Set this property to true to stop the task associated with the idle condition if the computer stops idling; otherwise, set this property to false.</returns>
        [DispId(3)]
        bool StopOnIdleEnd { [MethodImpl(MethodImplOptions.InternalCall), DispId(3)] get; [param: In] [MethodImpl(MethodImplOptions.InternalCall), DispId(3)] set; }
    }

    /// <summary>Represents the conditions that fire an action when a user logs on. The UserId property is used to identify the user.</summary>
    [ComImport, Guid("72DADE38-FAE4-4B3E-BAF4-5D009AF02B1C"), TypeIdentifier]
    public interface ILogonTrigger : ITrigger
    {
        /// <summary>Gets or sets how often the task is run and how long the repetition pattern is repeated after the task is started.</summary>
        /// <returns>
        /// <para>Set this property to the retetition pattern that is applied to the task.</para>
        /// </returns>
        [DispId(3)]
        new IRepetitionPattern Repetition { [MethodImpl(MethodImplOptions.InternalCall), DispId(3)] [return: MarshalAs(UnmanagedType.Interface)] get; [param: In, MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall), DispId(3)] set; }

        /// <summary>Gets or sets the maximum amount of time that the task launched by this trigger is allowed to run.</summary>
        /// <returns>
        /// <para>Set this property to the amount of time that is allowed to complete the task.</para>
        /// </returns>
        [DispId(4)]
        new string ExecutionTimeLimit { [MethodImpl(MethodImplOptions.InternalCall), DispId(4)] [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall), DispId(4)] set; }

        /// <summary>Gets or sets the date and time of when the trigger is deactivated.</summary>
        /// <returns>
        /// <para>Set this property to the date and time that specifies when the trigger is deactivated.</para>
        /// </returns>
        [DispId(6)]
        new string EndBoundary { [MethodImpl(MethodImplOptions.InternalCall), DispId(6)] [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall), DispId(6)] set; }

        /// <summary>Gets or sets a Boolean value that indicates that something is enabled.</summary>
        /// <returns>
        /// <para>Set this property to true to enable the trigger; otherwise, set this property to false to disable the trigger.</para>
        /// </returns>
        [DispId(7)]
        new bool Enabled { [MethodImpl(MethodImplOptions.InternalCall), DispId(7)] get; [param: In] [MethodImpl(MethodImplOptions.InternalCall), DispId(7)] set; }

        /// <summary>Gets or sets a delay time that is randomly added to the start time of the trigger.</summary>
        /// <returns>
        /// <para>Set this property to the amount of time to be randomly added to the start of the task.</para>
        /// </returns>
        [DispId(20)]
        string Delay { [MethodImpl(MethodImplOptions.InternalCall), DispId(20)] [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall), DispId(20)] set; }

        /// <summary>Gets or sets the user identifier for which the trigger fires the task.</summary>
        /// <returns>
        /// <para>Set this property to the user identifier for which the trigger fires the task.</para>
        /// </returns>
        [DispId(21)]
        string UserId { [MethodImpl(MethodImplOptions.InternalCall), DispId(21)] [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall), DispId(21)] set; }
    }

    // The declarations below carry only the members StartUp calls.

    /// <summary>The Task Scheduler service coclass; Mono has no COM, so <c>new TaskScheduler()</c> makes the stand-in in stubs/WindowsComStandIns.</summary>
    [ComImport, Guid("2FABA4C7-4DA9-4013-9697-20CC3FD40F85"), CoClass(typeof(WindowsComStandIns.TaskSchedulerStandIn))]
    public interface TaskScheduler : ITaskService
    {
    }

    /// <summary>Provides access to the Task Scheduler service for managing registered tasks.</summary>
    [ComImport, Guid("2FABA4C7-4DA9-4013-9697-20CC3FD40F85"), TypeIdentifier]
    public interface ITaskService
    {
        /// <summary>Gets the folder of registered tasks at the path ("" or "\" is the root folder).</summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        ITaskFolder GetFolder([In, MarshalAs(UnmanagedType.BStr)] string Path);

        /// <summary>Returns an empty task definition to fill in and register.</summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        ITaskDefinition NewTask([In] uint flags);

        /// <summary>Connects to the Task Scheduler service of the local computer.</summary>
        void Connect();
    }

    /// <summary>A folder of registered tasks.</summary>
    [ComImport, Guid("8CFAC062-A080-4C15-9A88-AA7C2AF80DFC"), TypeIdentifier]
    public interface ITaskFolder
    {
        [return: MarshalAs(UnmanagedType.Interface)]
        IRegisteredTaskCollection GetTasks([In] int flags);

        void DeleteTask([In, MarshalAs(UnmanagedType.BStr)] string Name, [In] int flags);

        /// <summary>Registers (creates or updates) the task definition under the name.</summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        IRegisteredTask RegisterTaskDefinition([In, MarshalAs(UnmanagedType.BStr)] string Path, [In, MarshalAs(UnmanagedType.Interface)] ITaskDefinition pDefinition, [In] int flags, [In, MarshalAs(UnmanagedType.Struct)] object UserId, [In, MarshalAs(UnmanagedType.Struct)] object password, [In] _TASK_LOGON_TYPE LogonType, [In, Optional, MarshalAs(UnmanagedType.Struct)] object sddl);
    }

    /// <summary>The registered tasks of a folder.</summary>
    [ComImport, Guid("86627EB4-42A7-41E4-A4D9-AC33A72F2D52"), TypeIdentifier]
    public interface IRegisteredTaskCollection : System.Collections.Generic.IEnumerable<IRegisteredTask>
    {
    }

    /// <summary>A registered task.</summary>
    [ComImport, Guid("9C86F320-DEE3-4DD1-B972-A303F26B061E"), TypeIdentifier]
    public interface IRegisteredTask
    {
        string Name { [return: MarshalAs(UnmanagedType.BStr)] get; }

        ITaskDefinition Definition { [return: MarshalAs(UnmanagedType.Interface)] get; }
    }

    /// <summary>Defines all the components of a task.</summary>
    [ComImport, Guid("F5BC8FC5-536D-4F77-B852-FBC1356FDEB6"), TypeIdentifier]
    public interface ITaskDefinition
    {
        IRegistrationInfo RegistrationInfo { [return: MarshalAs(UnmanagedType.Interface)] get; [param: In, MarshalAs(UnmanagedType.Interface)] set; }

        ITriggerCollection Triggers { [return: MarshalAs(UnmanagedType.Interface)] get; }

        ITaskSettings Settings { [return: MarshalAs(UnmanagedType.Interface)] get; [param: In, MarshalAs(UnmanagedType.Interface)] set; }

        IActionCollection Actions { [return: MarshalAs(UnmanagedType.Interface)] get; }

        IPrincipal Principal { [return: MarshalAs(UnmanagedType.Interface)] get; }
    }

    /// <summary>Administrative information of a task.</summary>
    [ComImport, Guid("416D8B73-CB41-4EA1-805C-9BE9A5AC4A74"), TypeIdentifier]
    public interface IRegistrationInfo
    {
        string Description { [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] set; }

        string Author { [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] set; }
    }

    /// <summary>The security credentials the task runs with.</summary>
    [ComImport, Guid("D98D51E5-C9B4-496A-A9C1-18980261CF0F"), TypeIdentifier]
    public interface IPrincipal
    {
        string UserId { [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] set; }

        _TASK_LOGON_TYPE LogonType { get; [param: In] set; }

        _TASK_RUNLEVEL RunLevel { get; [param: In] set; }
    }

    /// <summary>An action of a task; IExecAction is the one StartUp makes.</summary>
    [ComImport, Guid("BAE54997-48B1-4CBE-9965-D6BE263EBEA4"), TypeIdentifier]
    public interface IAction
    {
    }

    /// <summary>The triggers of a task.</summary>
    [ComImport, Guid("85DF5081-1B24-4F32-878A-D9D14DF4CB77"), TypeIdentifier]
    public interface ITriggerCollection
    {
        [return: MarshalAs(UnmanagedType.Interface)]
        ITrigger Create([In] _TASK_TRIGGER_TYPE2 Type);
    }

    /// <summary>A trigger of a task; ILogonTrigger is the one StartUp makes.</summary>
    [ComImport, Guid("09941815-EA89-4B5B-89E0-2A773801FAC3"), TypeIdentifier]
    public interface ITrigger
    {
        IRepetitionPattern Repetition { [return: MarshalAs(UnmanagedType.Interface)] get; [param: In, MarshalAs(UnmanagedType.Interface)] set; }

        string ExecutionTimeLimit { [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] set; }

        string EndBoundary { [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] set; }

        bool Enabled { get; [param: In] set; }
    }

    /// <summary>How often a task repeats after its trigger fires.</summary>
    [ComImport, Guid("7FB9ACF1-26BE-400E-85B5-294B9C75DFD6"), TypeIdentifier]
    public interface IRepetitionPattern
    {
        string Interval { [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] set; }

        string Duration { [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] set; }

        bool StopAtDurationEnd { get; [param: In] set; }
    }

    /// <summary>How the Task Scheduler runs the task.</summary>
    [ComImport, Guid("8FD4711D-2D02-4C8C-87E3-EFF699DE127E"), TypeIdentifier]
    public interface ITaskSettings
    {
        bool AllowDemandStart { get; [param: In] set; }

        string RestartInterval { [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] set; }

        int RestartCount { get; [param: In] set; }

        _TASK_INSTANCES_POLICY MultipleInstances { get; [param: In] set; }

        bool StopIfGoingOnBatteries { get; [param: In] set; }

        bool DisallowStartIfOnBatteries { get; [param: In] set; }

        bool AllowHardTerminate { get; [param: In] set; }

        bool StartWhenAvailable { get; [param: In] set; }

        bool RunOnlyIfNetworkAvailable { get; [param: In] set; }

        string ExecutionTimeLimit { [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] set; }

        string DeleteExpiredTaskAfter { [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] set; }

        IIdleSettings IdleSettings { [return: MarshalAs(UnmanagedType.Interface)] get; }

        bool RunOnlyIfIdle { get; [param: In] set; }

        bool WakeToRun { get; [param: In] set; }

        bool Hidden { get; [param: In] set; }
    }

    public enum _TASK_ACTION_TYPE
    {
        TASK_ACTION_EXEC = 0,
    }

    public enum _TASK_LOGON_TYPE
    {
        TASK_LOGON_INTERACTIVE_TOKEN = 3,
        TASK_LOGON_GROUP = 4,
    }

    public enum _TASK_RUNLEVEL
    {
        TASK_RUNLEVEL_LUA = 0,
    }

    public enum _TASK_TRIGGER_TYPE2
    {
        TASK_TRIGGER_LOGON = 9,
    }

    public enum _TASK_INSTANCES_POLICY
    {
        TASK_INSTANCES_IGNORE_NEW = 2,
    }

    public enum _TASK_CREATION
    {
        TASK_CREATE_OR_UPDATE = 6,
    }
}
