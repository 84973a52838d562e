/*
 * Permanent-delete action interface. Its Delete is the inherited action member, redeclared with
 * new and forwarded to COM under the shared DispId.
 */
namespace Interop.Redemption
{
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;

    [ComImport, Guid("1F7AE8C8-569F-460E-93DD-BDB47A9FEA2E"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    public interface IRDOQuickStepActionPermanentlyDeleteMessage : IRDOQuickStepAction
    {
        [DispId(0x6002000d), MethodImpl(MethodImplOptions.InternalCall)]
        new void Delete();
    }
}
