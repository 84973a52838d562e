/*
 * Action interface derived from the base action. Delete is restated with new under the same DispId
 * 0x6002000d and has no managed body.
 */
namespace Interop.Redemption
{
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;

    [ComImport, TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable), Guid("B89D9324-6B2B-4695-A854-5497CB889615")]
    public interface IRDOQuickStepActionCreateTaskWithAttachment : IRDOQuickStepAction
    {
        [DispId(0x6002000d), MethodImpl(MethodImplOptions.InternalCall)]
        new void Delete();
    }
}
