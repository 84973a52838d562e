namespace Interop.Redemption
{
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;

    /// <summary>
    /// The MAPI session: logon, default folders, the store list and the lookups by path, entry ID
    /// or host object. Optional parameters are VARIANTs and arrive as Missing when left out.
    /// </summary>
    [ComImport, Guid("2DC1B810-802E-4AF9-A9FE-C6E02E5DA764"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    public interface IRDOSession
    {
        [DispId(0x65), MethodImpl(MethodImplOptions.InternalCall)]
        void Logon([In, Optional, MarshalAs(UnmanagedType.Struct)] object ProfileName, [In, Optional, MarshalAs(UnmanagedType.Struct)] object Password, [In, Optional, MarshalAs(UnmanagedType.Struct)] object ShowDialog, [In, Optional, MarshalAs(UnmanagedType.Struct)] object NewSession, [In, Optional, MarshalAs(UnmanagedType.Struct)] object ParentWndHandle, [In, Optional, MarshalAs(UnmanagedType.Struct)] object NoMailbox);
        [DispId(0x66), MethodImpl(MethodImplOptions.InternalCall)]
        void Logoff();
        [DispId(0x67), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Interface)]
        RDOFolder GetDefaultFolder([In] rdoDefaultFolders FolderType);
        RDOStores Stores { [DispId(0x68), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Interface)] get; }
        /// <summary>
        /// Path in the form \\Store\Folder\Subfolder; an unknown path raises an error.
        /// </summary>
        [DispId(0x69), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Interface)]
        RDOFolder GetFolderFromPath([In, MarshalAs(UnmanagedType.BStr)] string FolderPath);
        [DispId(0x6a), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Interface)]
        RDOMail GetMessageFromID([In, MarshalAs(UnmanagedType.BStr)] string EntryID, [In, Optional, MarshalAs(UnmanagedType.Struct)] object EntryIDStore);
        /// <summary>
        /// Returns the session's own object for a host object (for a host mail item, its RDOMail).
        /// </summary>
        [DispId(0x6b), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.IDispatch)]
        object GetRDOObjectFromOutlookObject([In, MarshalAs(UnmanagedType.IDispatch)] object OutlookObject);
        /// <summary>
        /// Shows the folder picker; returns null when the user cancels. FolderToSelect may be
        /// null; Flags takes an rdoPickFolderFlags, ItemType an rdoItemType.
        /// </summary>
        [DispId(0x6c), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Interface)]
        RDOFolder PickFolder([In, Optional, MarshalAs(UnmanagedType.Struct)] object FolderToSelect, [In, Optional, MarshalAs(UnmanagedType.Struct)] object Caption, [In, Optional, MarshalAs(UnmanagedType.Struct)] object ParentWnd, [In, Optional, MarshalAs(UnmanagedType.Struct)] object Flags, [In, Optional, MarshalAs(UnmanagedType.Struct)] object ItemType);
    }

    /// <summary>
    /// There is no creatable session class here: sessions come from RedemptionLoader.new_RDOSession.
    /// </summary>
    [ComImport, Guid("D3A41B75-8B77-48CC-8BE3-07CC0D649C8D")]
    public interface RDOSession : IRDOSession { }
}
