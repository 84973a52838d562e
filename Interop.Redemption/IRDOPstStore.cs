/*
 * Declares the COM interface for a store object, through which callers fetch folders and messages
 * by entry-ID strings, look up default folders and compare entry IDs. Each member is InternalCall,
 * so calls pass directly to the COM implementation. Member order fixes the vtable slot that each
 * early-bound call uses.
 */
namespace Interop.Redemption
{
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;

    [ComImport, Guid("B78DFF17-ABA1-4DC6-8FBD-F9C17E82033F"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    public interface IRDOPstStore : IRDOStore
    {
        [DispId(2), MethodImpl(MethodImplOptions.InternalCall)]
        int GetIDsFromNames([In, MarshalAs(UnmanagedType.BStr)] string GUID, [In, MarshalAs(UnmanagedType.Struct)] object ID);
        [DispId(4), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Interface)]
        PropList GetPropList([In] int Flags, [In, Optional, MarshalAs(UnmanagedType.Struct)] object UseUnicode);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1)] [return: MarshalAs(UnmanagedType.Interface)]
        NamedProperty GetNamesFromIDs([In, MarshalAs(UnmanagedType.IUnknown)] object MAPIProp, [In] int PropTag);
        [DispId(5), MethodImpl(MethodImplOptions.InternalCall)]
        void CopyTo([In, MarshalAs(UnmanagedType.Struct)] object DestObj);
        [DispId(6), MethodImpl(MethodImplOptions.InternalCall)]
        void Save();
        /// <summary>
        /// FolderType is an rdoDefaultFolders enum value, passed by value in its integer form.
        /// </summary>
        [DispId(0x69), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Interface)]
        RDOFolder GetDefaultFolder([In] rdoDefaultFolders FolderType);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6a)]
        void AbortSubmit([In, MarshalAs(UnmanagedType.BStr)] string MessageEntryID);
        /// <summary>
        /// CompareEntryIDs, GetMessageFromID and GetFolderFromID take entry IDs as strings. C#
        /// callers can omit the optional Flags VARIANT, and the compiler then passes Type.Missing.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6c)]
        bool CompareEntryIDs([In, MarshalAs(UnmanagedType.BStr)] string EntryID1, [In, MarshalAs(UnmanagedType.BStr)] string EntryID2);
        [DispId(7), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Interface)]
        RDOMail GetMessageFromID([In, MarshalAs(UnmanagedType.BStr)] string EntryID, [In, Optional, MarshalAs(UnmanagedType.Struct)] object Flags);
        [DispId(8), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Interface)]
        RDOFolder GetFolderFromID([In, MarshalAs(UnmanagedType.BStr)] string EntryID, [In, Optional, MarshalAs(UnmanagedType.Struct)] object Flags);
        [DispId(11), MethodImpl(MethodImplOptions.InternalCall)]
        void Remove();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60040001)]
        void ValidateIPMTree();
        /// <summary>
        /// Members in the 0x6004xxxx DispId range follow this interface's dispatch numbering, and
        /// late-bound callers depend on these exact values.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60040004)] [return: MarshalAs(UnmanagedType.Interface)]
        RDONicknames GetNicknames();
    }
}
