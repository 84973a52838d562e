/*
 * Delete-message action interface. Its Delete is the inherited action member restated with new and
 * forwarded to COM under DispId 0x6002000d.
 */
namespace Interop.Redemption
{
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;

    [ComImport, Guid("757C8E45-50D8-4DF2-ACB0-5C5EE2A2991E"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    public interface IRDOQuickStepActionDeleteMessage : IRDOQuickStepAction
    {
        [DispId(0x6002000d), MethodImpl(MethodImplOptions.InternalCall)]
        new void Delete();
    }
}
