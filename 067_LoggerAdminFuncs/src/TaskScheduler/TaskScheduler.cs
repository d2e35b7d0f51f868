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
}
