/*
 * Action interface whose type-library flags mark it as dispatchable and non-extensible rather than
 * dual. Its redeclared Delete carries no DispId attribute.
 */
namespace Interop.Redemption
{
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;

    [ComImport, TypeLibType(TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable), Guid("0CBA7529-325F-4C3C-84D0-F58891C3B48D")]
    public interface IRDOQuickStepActionCreateAppointmentWithTextOfMessage : IRDOQuickStepAction
    {
        [MethodImpl(MethodImplOptions.InternalCall)]
        new void Delete();
    }
}
