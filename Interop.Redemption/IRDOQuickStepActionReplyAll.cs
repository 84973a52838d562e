/*
 * Reply-all action interface, a sibling of the reply one under the new-message interface, with
 * Delete redeclared under the same DispId.
 */
namespace Interop.Redemption
{
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;

    [ComImport, Guid("F646F369-E96B-45DE-9059-1E3134C93BD1"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    public interface IRDOQuickStepActionReplyAll : IRDOQuickStepActionNewMessage
    {
        [DispId(0x6002000d), MethodImpl(MethodImplOptions.InternalCall)]
        new void Delete();
    }
}
