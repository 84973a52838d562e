/*
 * Ignore-conversation action interface. Its single member, Delete, hides the base one with new and
 * is bound to DispId 0x6002000d.
 */
namespace Interop.Redemption
{
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;

    [ComImport, Guid("5DF59EEE-F2FB-41CB-94CF-072A227A3C41"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    public interface IRDOQuickStepActionIgnoreMessagesInThisConversation : IRDOQuickStepAction
    {
        [DispId(0x6002000d), MethodImpl(MethodImplOptions.InternalCall)]
        new void Delete();
    }
}
