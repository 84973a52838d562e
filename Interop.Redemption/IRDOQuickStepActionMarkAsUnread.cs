/*
 * Mark-as-unread action interface flagged for OLE Automation and dispatch instead of dual. Its
 * redeclared Delete has no DispId attribute.
 */
namespace Interop.Redemption
{
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;

    [ComImport, Guid("8E975BD1-F2D9-4197-A519-F8A1A4243AFC"), TypeLibType(TypeLibTypeFlags.FOleAutomation | TypeLibTypeFlags.FDispatchable)]
    public interface IRDOQuickStepActionMarkAsUnread : IRDOQuickStepAction
    {
        [MethodImpl(MethodImplOptions.InternalCall)]
        new void Delete();
    }
}
