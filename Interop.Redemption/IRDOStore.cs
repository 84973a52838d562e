namespace Interop.Redemption
{
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;

    /// <summary>
    /// Base of every store. It declares no members: RDOPstStoreClass implements IRDOPstStore and
    /// would then have to implement them too. The store properties callers read are in IRDOStore2.
    /// </summary>
    [ComImport, Guid("BA3A0903-70C4-4A64-BE5E-31A9543C7C1B"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    public interface IRDOStore { }

    [ComImport, Guid("B3507A73-64CC-4B47-8E3E-F9C77BD4A029"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    public interface IRDOStore2 : IRDOStore
    {
        /// <summary>
        /// Pass this with a message's entry ID to RDOSession.GetMessageFromID.
        /// </summary>
        string EntryID { [DispId(0xc9), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)] get; }
        TxStoreKind StoreKind { [DispId(0xca), MethodImpl(MethodImplOptions.InternalCall)] get; }
        /// <summary>
        /// Top of the store's visible folder tree; new top-level folders are added to its Folders.
        /// </summary>
        RDOFolder IPMRootFolder { [DispId(0xcb), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Interface)] get; }
    }

    [ComImport, Guid("1452CA63-3B2E-499B-9937-8639CC51B800")]
    public interface RDOStore : IRDOStore2 { }

    [ComImport, Guid("36FFCEF0-4434-4C72-A760-D92EB7F86173"), CoClass(typeof(RDOPstStoreClass))]
    public interface RDOPstStore : IRDOPstStore { }

    [ComImport, Guid("6C42AB5F-10EE-49DC-9A15-1ED0025B6147"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    public interface IRDOStores
    {
        RDOStore DefaultStore { [DispId(0xd3), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Interface)] get; }
    }

    [ComImport, Guid("57E13696-A8F5-4782-9CB9-59BD33F53F68")]
    public interface RDOStores : IRDOStores { }

    /// <summary>
    /// Managed side of the store's event source (named in RDOPstStoreClass's ComSourceInterfaces).
    /// No events are subscribed anywhere, so none are declared.
    /// </summary>
    [ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public interface IRDOStoreEvents_Event { }
}
