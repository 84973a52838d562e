/*
 * Reply action interface on top of the new-message action interface. Delete is restated, so calls
 * bind through this interface's own GUID and vtable.
 */
namespace Interop.Redemption
{
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;

    [ComImport, Guid("8D883DE2-20EC-42B4-9AC7-950043A4A099"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    public interface IRDOQuickStepActionReply : IRDOQuickStepActionNewMessage
    {
        [DispId(0x6002000d), MethodImpl(MethodImplOptions.InternalCall)]
        new void Delete();
    }
}
