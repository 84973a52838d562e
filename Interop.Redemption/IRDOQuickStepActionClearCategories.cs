/*
 * Clear-categories action interface. It inherits the base action and redeclares Delete, so the
 * runtime calls Delete through this interface's own vtable slot.
 */
namespace Interop.Redemption
{
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;

    [ComImport, Guid("E4430F23-21E8-4256-8704-FDB1A05F2AC0"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    public interface IRDOQuickStepActionClearCategories : IRDOQuickStepAction
    {
        [DispId(0x6002000d), MethodImpl(MethodImplOptions.InternalCall)]
        new void Delete();
    }
}
