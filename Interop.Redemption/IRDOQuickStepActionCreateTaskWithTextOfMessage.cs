/*
 * Derives from the base action and redeclares Delete, so a cast to this interface queries for its
 * own GUID and calls Delete through its vtable.
 */
namespace Interop.Redemption
{
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;

    [ComImport, TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable), Guid("E3FFFE8B-EE1E-4B7B-A268-D7E860FBC5B5")]
    public interface IRDOQuickStepActionCreateTaskWithTextOfMessage : IRDOQuickStepAction
    {
        [DispId(0x6002000d), MethodImpl(MethodImplOptions.InternalCall)]
        new void Delete();
    }
}
