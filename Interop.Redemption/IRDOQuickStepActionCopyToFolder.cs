/*
 * Copy-to-folder action interface built on the move-to-folder one. Delete is redeclared with new
 * and keeps the DispId 0x6002000d shared across the hierarchy.
 */
namespace Interop.Redemption
{
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;

    [ComImport, Guid("AC578E6F-98C8-4B38-A586-1F6E27AFA2FD"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    public interface IRDOQuickStepActionCopyToFolder : IRDOQuickStepActionMoveToFolder
    {
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6002000d)]
        new void Delete();
    }
}
