/*
 * Declares the managed view of a COM post-item object. A cast obtains it from a COM object by
 * querying for the GUID on the interface. Every method is InternalCall with no managed body, so
 * each call passes straight to the COM implementation. The DispIds pair each member with its
 * IDispatch identifier for late-bound callers, and the type-library flags mark the interface as
 * dual, callable through both the vtable and IDispatch.
 */
namespace Interop.Redemption
{
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;

    /// <summary>
    /// Member order sets the vtable slot that each early-bound call uses, so inserting or
    /// reordering members shifts every later slot.
    /// </summary>
    [ComImport, Guid("64B69367-C437-4F24-ADBE-0A22CF0EA1FE"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    public interface IRDOPostItem : IRDOMail
    { 
        /// <summary>
        /// Parameters typed object marshal as VARIANT (UnmanagedType.Struct), so callers may pass
        /// any value the COM side accepts. Strings travel as BSTR.
        /// </summary>
        [DispId(2), MethodImpl(MethodImplOptions.InternalCall)]
        int GetIDsFromNames([In, MarshalAs(UnmanagedType.BStr)] string GUID, [In, MarshalAs(UnmanagedType.Struct)] object ID);
        /// <summary>
        /// When a C# caller omits an Optional object argument, the compiler passes Type.Missing,
        /// which reaches COM as a missing-argument VARIANT rather than as null.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(4)] [return: MarshalAs(UnmanagedType.Interface)]
        PropList GetPropList([In] int Flags, [In, Optional, MarshalAs(UnmanagedType.Struct)] object UseUnicode);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1)] [return: MarshalAs(UnmanagedType.Interface)]
        NamedProperty GetNamesFromIDs([In, MarshalAs(UnmanagedType.IUnknown)] object MAPIProp, [In] int PropTag);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(5)]
        void CopyTo([In, MarshalAs(UnmanagedType.Struct)] object DestObj);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(6)]
        void Save();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(70)]
        void Send();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x47)]
        void Import([In, MarshalAs(UnmanagedType.BStr)] string Path, [In, Optional, MarshalAs(UnmanagedType.Struct)] object Type);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x48)]
        void SaveAs([In, MarshalAs(UnmanagedType.BStr)] string Path, [In, Optional, MarshalAs(UnmanagedType.Struct)] object Type);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x37)]
        void Delete([In, Optional, MarshalAs(UnmanagedType.Struct)] object DeleteFlags);
        [DispId(0x44), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Interface)]
        RDOMail Move([MarshalAs(UnmanagedType.Interface), In] RDOFolder DestFolder);
        [DispId(0x4a), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Interface)]
        RDOMail Reply();
        [DispId(0x4b), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Interface)]
        RDOMail ReplyAll();
        [DispId(0x4c), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Interface)]
        RDOMail Forward();
        [DispId(0x53), MethodImpl(MethodImplOptions.InternalCall)]
        void AbortSubmit();
        [DispId(0x54), MethodImpl(MethodImplOptions.InternalCall)]
        void Display([In, Optional, MarshalAs(UnmanagedType.Struct)] object Modal, [In, Optional, MarshalAs(UnmanagedType.Struct)] object ParentWnd);
        [DispId(0x55), MethodImpl(MethodImplOptions.InternalCall)]
        void PrintOut([In, Optional, MarshalAs(UnmanagedType.Struct)] object ParentWnd);
        [DispId(0x56), MethodImpl(MethodImplOptions.InternalCall)]
        void DoAction([In] rdoMessageAction Action, [In, Optional, MarshalAs(UnmanagedType.Struct)] object ParentWnd);
        [DispId(0x57), MethodImpl(MethodImplOptions.InternalCall)]
        void DesignForm([In, Optional, MarshalAs(UnmanagedType.Struct)] object ParentWnd);
        [DispId(0x600300a2), MethodImpl(MethodImplOptions.InternalCall)]
        Array GetProps([In, MarshalAs(UnmanagedType.Struct)] object Tags);
        /// <summary>
        /// Late-bound callers reach members by these DispId values, so changing one breaks
        /// IDispatch calls while early-bound vtable calls keep working.
        /// </summary>
        [DispId(0x600300a1), MethodImpl(MethodImplOptions.InternalCall)]
        void CreateConversationIndex([MarshalAs(UnmanagedType.Interface), In] RDOMail ParentMessage, [In, Optional, MarshalAs(UnmanagedType.Struct)] object SubjectPrefix);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003009a)]
        void MarkRead([In] bool SuppressReceipt);
    }
}
