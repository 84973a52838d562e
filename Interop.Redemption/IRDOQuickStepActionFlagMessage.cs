/*
 * Flag-message action interface deriving from the base action. Delete is redeclared under the
 * shared DispId, so both vtable and IDispatch callers reach it.
 */
namespace Interop.Redemption
{
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;

    [ComImport, Guid("4E2BC29A-F6B8-4642-A97F-61EA84C536C4"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    public interface IRDOQuickStepActionFlagMessage : IRDOQuickStepAction
    {
        [DispId(0x6002000d), MethodImpl(MethodImplOptions.InternalCall)]
        new void Delete();
    }
}
