/*
 * Also derives from the new-message action interface and redeclares Delete, keeping dispatch ID
 * 0x6002000d so late-bound calls match the base.
 */
namespace Interop.Redemption
{
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;

    [ComImport, Guid("676A330B-BF7D-4F95-A0CB-D0F9F670BCCA"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    public interface IRDOQuickStepActionForwardAsAttachment : IRDOQuickStepActionNewMessage
    {
        [DispId(0x6002000d), MethodImpl(MethodImplOptions.InternalCall)]
        new void Delete();
    }
}
