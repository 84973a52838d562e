/*
 * Forward action interface layered on the new-message action interface. It restates Delete with
 * new and uses the same DispId as its ancestors.
 */
namespace Interop.Redemption
{
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;

    [ComImport, TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable), Guid("AA154C98-9411-4E51-99E7-114373E7F21A")]
    public interface IRDOQuickStepActionForward : IRDOQuickStepActionNewMessage
    {
        [DispId(0x6002000d), MethodImpl(MethodImplOptions.InternalCall)]
        new void Delete();
    }
}
