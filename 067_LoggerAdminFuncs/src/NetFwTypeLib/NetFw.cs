/*
 * Declares the COM interfaces and enums used to reach the Windows Firewall policy: the policy
 * object's Rules collection, new rules added to it with Add, and the rule properties set on them.
 * The interfaces bind to the real COM types by their GUIDs, and TypeIdentifier makes them
 * equivalent to the same types declared in other assemblies. Enum values cross the COM boundary as
 * plain integers: actions are block 0, allow 1 and max 2, and directions are in 1, out 2 and max
 * 3.
 */
namespace NetFwTypeLib
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// NET_FW_ACTION_
    /// </summary>
    [TypeIdentifier("58fbcf7c-e7a9-467c-80b3-fc65e8fcca08", "NetFwTypeLib.NET_FW_ACTION_")]
    public enum NET_FW_ACTION_
    {
        /// <summary>
        /// NET_FW_ACTION_BLOCK
        /// </summary>
        NET_FW_ACTION_BLOCK,
        /// <summary>
        /// NET_FW_ACTION_ALLOW
        /// </summary>
        NET_FW_ACTION_ALLOW,
        /// <summary>
        /// NET_FW_ACTION_MAX
        /// </summary>
        NET_FW_ACTION_MAX
    }

    /// <summary>
    /// NET_FW_RULE_DIRECTION_
    /// </summary>
    [TypeIdentifier("58fbcf7c-e7a9-467c-80b3-fc65e8fcca08", "NetFwTypeLib.NET_FW_RULE_DIRECTION_")]
    public enum NET_FW_RULE_DIRECTION_
    {
        /// <summary>
        /// NET_FW_RULE_DIR_IN
        /// </summary>
        NET_FW_RULE_DIR_IN = 1,
        /// <summary>
        /// NET_FW_RULE_DIR_OUT
        /// </summary>
        NET_FW_RULE_DIR_OUT = 2,
        /// <summary>
        /// NET_FW_RULE_DIR_MAX
        /// </summary>
        NET_FW_RULE_DIR_MAX = 3
    }
    
    /// <summary>
    /// Interface(インターフェース): INetFwPolicy2
    /// </summary>
    [ComImport, Guid("98325047-C671-4174-8D81-DEFCD3F03186"), TypeIdentifier]
    public interface INetFwPolicy2
    {
        /// <summary>
        /// Rules
        /// </summary>
        [DispId(7)]
        INetFwRules Rules
        {
            // The runtime supplies the body as a COM call, and the interface pointer that comes
            // back is wrapped as INetFwRules.
            [MethodImpl(MethodImplOptions.InternalCall), DispId(7)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
        }
    }

    /// <summary>
    /// A ComImport interface's vtable is built only from its own members. INetFwRule2 therefore
    /// redeclares the base properties with new, in the same order, to keep the slots where the COM
    /// type expects them.
    /// </summary>
    [ComImport, Guid("9C27C8DA-189B-4DDE-89F7-8B39A316782C"), TypeIdentifier]
    public interface INetFwRule2 : INetFwRule
    {
        /// <summary>
        /// プロパティ: Name
        /// </summary>
        [DispId(1)]
        new string Name
        {
            // Getter and setter share DispId 1 as the get and put of one dispatch member.
            [MethodImpl(MethodImplOptions.InternalCall), DispId(1)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            // The string is passed in as a BSTR.
            [MethodImpl(MethodImplOptions.InternalCall), DispId(1)]
            [param: In, MarshalAs(UnmanagedType.BStr)]
            set;
        }

        /// <summary>
        /// プロパティ: ApplicationName
        /// </summary>
        [DispId(3)]
        new string ApplicationName
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(3)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(3)]
            [param: In, MarshalAs(UnmanagedType.BStr)]
            set;
        }

        /// <summary>
        /// Protocol
        /// </summary>
        [DispId(5)]
        new int Protocol
        {
            // An int needs no MarshalAs and crosses as a 32-bit value.
            [MethodImpl(MethodImplOptions.InternalCall), DispId(5)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(5)]
            [param: In]
            set;
        }

        /// <summary>
        /// プロパティ: LocalPorts
        /// </summary>
        [DispId(6)]
        new string LocalPorts
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(6)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(6)]
            [param: In, MarshalAs(UnmanagedType.BStr)]
            set;
        }

        /// <summary>
        /// RemotePorts
        /// </summary>
        [DispId(7)]
        new string RemotePorts
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(7)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(7)]
            [param: In, MarshalAs(UnmanagedType.BStr)]
            set;
        }

        /// <summary>
        /// RemoteAddresses
        /// </summary>
        [DispId(9)]
        new string RemoteAddresses
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(9)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(9)]
            [param: In, MarshalAs(UnmanagedType.BStr)]
            set;
        }

        /// <summary>
        /// Direction
        /// </summary>
        [DispId(0x0b)]
        new NET_FW_RULE_DIRECTION_ Direction
        {
            // 0x0b is dispatch id 11. The enum crosses as its integer value, 1 for inbound or 2
            // for outbound.
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x0b)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x0b)]
            [param: In]
            set;
        }
        
        /// <summary>
        /// Enabled
        /// </summary>
        [DispId(14)]
        new bool Enabled
        {
            // A bool in a COM interface marshals by default as VARIANT_BOOL, where true is -1
            // rather than 1.
            [MethodImpl(MethodImplOptions.InternalCall), DispId(14)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(14)]
            [param: In]
            set;
        }
      
        /// <summary>
        /// Action
        /// </summary>
        [DispId(0x12)]
        new NET_FW_ACTION_ Action
        {
            // 0x12 is dispatch id 18. Block is 0 and allow is 1.
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x12)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x12)]
            [param: In]
            set;
        }
    }
    
    /// <summary>
    /// Interface(インターフェース): INetFwRules
    /// </summary>
    [ComImport, Guid("9C4C6277-5027-441E-AFAE-CA1F542DA009"), TypeIdentifier]
    public interface INetFwRules : System.Collections.IEnumerable
    {
        /// <summary>
        /// This takes the rule as an interface pointer. An INetFwRule2 can be passed here because
        /// that interface derives from INetFwRule.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(2)]
        void Add([In, MarshalAs(UnmanagedType.Interface)] INetFwRule rule);
    }

    /// <summary>
    /// Interface(インターフェース): INetFwRule
    /// </summary>
    [ComImport, Guid("AF230D27-BABA-4E42-ACED-F524F22CFCE2"), TypeIdentifier]
    public interface INetFwRule
    {
        /// <summary>
        /// Slot order in INetFwRule follows declaration order. Reordering these properties, or
        /// inserting one between them, would send calls to the wrong vtable entries.
        /// </summary>
        [DispId(1)]
        string Name { [MethodImpl(MethodImplOptions.InternalCall), DispId(1)] [return: MarshalAs(UnmanagedType.BStr)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(1)] [param: In, MarshalAs(UnmanagedType.BStr)] set; }

        [DispId(3)]
        string ApplicationName { [MethodImpl(MethodImplOptions.InternalCall), DispId(3)] [return: MarshalAs(UnmanagedType.BStr)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(3)] [param: In, MarshalAs(UnmanagedType.BStr)] set; }

        /// <summary>
        /// This uses the same dispatch ids and marshaling as the redeclared members of INetFwRule2.
        /// </summary>
        [DispId(5)]
        int Protocol { [MethodImpl(MethodImplOptions.InternalCall), DispId(5)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(5)] [param: In] set; }

        /// <summary>
        /// Port lists are plain strings handed over as BSTRs, and the interface does no parsing or
        /// checking of its own.
        /// </summary>
        [DispId(6)]
        string LocalPorts { [MethodImpl(MethodImplOptions.InternalCall), DispId(6)] [return: MarshalAs(UnmanagedType.BStr)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(6)] [param: In, MarshalAs(UnmanagedType.BStr)] set; }

        [DispId(7)]
        string RemotePorts { [MethodImpl(MethodImplOptions.InternalCall), DispId(7)] [return: MarshalAs(UnmanagedType.BStr)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(7)] [param: In, MarshalAs(UnmanagedType.BStr)] set; }

        [DispId(9)]
        string RemoteAddresses { [MethodImpl(MethodImplOptions.InternalCall), DispId(9)] [return: MarshalAs(UnmanagedType.BStr)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(9)] [param: In, MarshalAs(UnmanagedType.BStr)] set; }

        /// <summary>
        /// The direction enum starts at 1, so a default zero is not one of its members.
        /// </summary>
        [DispId(0x0b)]
        NET_FW_RULE_DIRECTION_ Direction { [MethodImpl(MethodImplOptions.InternalCall), DispId(0x0b)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(0x0b)] [param: In] set; }

        [DispId(14)]
        bool Enabled { [MethodImpl(MethodImplOptions.InternalCall), DispId(14)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(14)] [param: In] set; }

        /// <summary>
        /// The action enum starts at 0, so a default value equals NET_FW_ACTION_BLOCK.
        /// </summary>
        [DispId(0x12)]
        NET_FW_ACTION_ Action { [MethodImpl(MethodImplOptions.InternalCall), DispId(0x12)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(0x12)] [param: In] set; }
    }
}
