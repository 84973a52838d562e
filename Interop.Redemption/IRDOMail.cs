namespace Interop.Redemption
{
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;

    /// <summary>
    /// A message. EntryID together with Store.EntryID reopens it through
    /// RDOSession.GetMessageFromID.
    /// </summary>
    [ComImport, Guid("2945E6DD-C66C-4B65-9D91-F69E004CFFD7"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    public interface IRDOMail
    {
        string EntryID { [DispId(0x191), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)] get; }
        RDOStore Store { [DispId(0x192), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Interface)] get; }
        string SenderName { [DispId(0x193), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)] get; }
        string SenderEmailAddress { [DispId(0x194), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)] get; }
        string Subject { [DispId(0x195), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)] get; }
        /// <summary>
        /// Same DispId as IRDOPostItem.Move. The entry ID changes with the move.
        /// </summary>
        [DispId(0x44), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Interface)]
        RDOMail Move([MarshalAs(UnmanagedType.Interface), In] RDOFolder DestFolder);
    }

    [ComImport, Guid("D2C83C14-0E7A-4521-A8DB-C9C72B46636B")]
    public interface RDOMail : IRDOMail { }

    /// <summary>
    /// RDORecipientClass declares its members itself, so the interface only names the type.
    /// </summary>
    [ComImport, Guid("13DB1027-EF0B-4BB0-9554-4BE14ED6A4F1"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    public interface IRDORecipient { }

    [ComImport, Guid("2F7B74EE-9D14-45D3-8F6F-C957E250475D"), CoClass(typeof(RDORecipientClass))]
    public interface RDORecipient : IRDORecipient { }

    /// <summary>
    /// Result types of the property and nickname calls; no caller reads their members.
    /// </summary>
    [ComImport, Guid("639D6050-C6BA-4DCE-BBE4-E04D674E2D59")]
    public interface NamedProperty { }

    [ComImport, Guid("6A7F1C80-3396-45D2-92B9-A374962F9450")]
    public interface PropList { }

    [ComImport, Guid("C70B80BE-E9B3-4C0E-9DFE-9711748A4A70")]
    public interface RDONicknames { }
}
