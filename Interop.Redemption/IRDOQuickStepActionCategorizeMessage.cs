/*
 * COM interface for a categorize action. It derives from the base action interface and repeats
 * Delete with new, keeping the base DispId 0x6002000d.
 */
namespace Interop.Redemption
{
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;

    [ComImport, Guid("84A8920B-484B-4D81-990A-A11961A410B5"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    public interface IRDOQuickStepActionCategorizeMessage : IRDOQuickStepAction
    {
        [DispId(0x6002000d), MethodImpl(MethodImplOptions.InternalCall)]
        new void Delete();
    }
}
