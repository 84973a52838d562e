/*
 * Action interface deriving from the base action. Its redeclared Delete carries the shared DispId
 * and is dispatched straight to the COM object, with no managed body.
 */
namespace Interop.Redemption
{
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;

    [ComImport, Guid("72AB7065-E267-46FD-AAC3-D301D49C1685"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    public interface IRDOQuickStepActionCreateAppointmentWithAttachment : IRDOQuickStepAction
    {
        [DispId(0x6002000d), MethodImpl(MethodImplOptions.InternalCall)]
        new void Delete();
    }
}
