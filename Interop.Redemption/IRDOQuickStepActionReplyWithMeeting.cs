/*
 * Extends the new-meeting action interface. Like its ancestors, it declares only Delete, hidden
 * with new and kept at DispId 0x6002000d.
 */
namespace Interop.Redemption
{
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;

    [ComImport, TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable), Guid("AF202B4E-DDF8-49AB-AB7C-FA4ED4EBEE3A")]
    public interface IRDOQuickStepActionReplyWithMeeting : IRDOQuickStepActionNewMeeting
    {
        [DispId(0x6002000d), MethodImpl(MethodImplOptions.InternalCall)]
        new void Delete();
    }
}
