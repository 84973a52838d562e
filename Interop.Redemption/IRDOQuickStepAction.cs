/*
 * Base COM interface for quick-step actions, carrying only Delete at dispatch ID 0x6002000d, which
 * every derived action interface here redeclares.
 */
namespace Interop.Redemption
{
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;

    [ComImport, Guid("73D034E7-AD07-4BAD-986F-813E758DDDB6"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    public interface IRDOQuickStepAction
    {
        [DispId(0x6002000d), MethodImpl(MethodImplOptions.InternalCall)]
        void Delete();
    }
}
