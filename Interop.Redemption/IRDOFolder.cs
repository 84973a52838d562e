namespace Interop.Redemption
{
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;

    /// <summary>
    /// A folder of a store. FolderPath has the form \\Store\Folder\Subfolder and is accepted by
    /// RDOSession.GetFolderFromPath.
    /// </summary>
    [ComImport, Guid("5D1AF33F-14D3-4A3B-BB54-03A6FEFFD2FB"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    public interface IRDOFolder
    {
        string Name { [DispId(0x12d), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)] get; }
        string FolderPath { [DispId(0x12e), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)] get; }
        /// <summary>
        /// An rdoItemType value: 0 (olMailItem) for mail folders.
        /// </summary>
        int DefaultItemType { [DispId(0x12f), MethodImpl(MethodImplOptions.InternalCall)] get; }
        RDOStore Store { [DispId(0x130), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Interface)] get; }
        RDOFolders Folders { [DispId(0x131), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Interface)] get; }
    }

    [ComImport, Guid("BB3F736F-40BD-4EC7-88BA-6AEF15E84C40")]
    public interface RDOFolder : IRDOFolder { }

    /// <summary>
    /// Extended folder; derives from RDOFolder so it is accepted wherever an RDOFolder is expected.
    /// </summary>
    [ComImport, Guid("A615D7F0-7F3B-4C42-8A27-FDAA26513386")]
    public interface RDOFolder2 : RDOFolder { }

    [ComImport, Guid("E22C8B1C-5D6F-4FC5-A3AE-856424DD76D1"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    public interface IRDOFolders
    {
        /// <summary>
        /// Creates a subfolder; an existing name raises an error. Type is an item type (0 mail).
        /// </summary>
        [DispId(0x13b), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Interface)]
        RDOFolder Add([In, MarshalAs(UnmanagedType.BStr)] string Name, [In, Optional, MarshalAs(UnmanagedType.Struct)] object Type);
    }

    [ComImport, Guid("CE85BC4E-61CC-451D-8627-0436B21FB261")]
    public interface RDOFolders : IRDOFolders { }
}
