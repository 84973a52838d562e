/*
 * Mark-as-read action interface, dual like the base. Its redeclared Delete forwards straight to
 * the COM object under the shared DispId.
 */
namespace Interop.Redemption
{
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;

    [ComImport, TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable), Guid("8A61CC64-C9A1-4EF3-A4E1-FF091582878C")]
    public interface IRDOQuickStepActionMarkAsRead : IRDOQuickStepAction
    {
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6002000d)]
        new void Delete();
    }
}
