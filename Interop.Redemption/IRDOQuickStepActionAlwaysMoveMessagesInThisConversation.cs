/*
 * Extends the move-to-folder action interface and redeclares Delete with new and the same DispId,
 * so the call binds through this interface's own GUID and vtable.
 */
namespace Interop.Redemption
{
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;

    [ComImport, TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable), Guid("F275D2A9-881D-4073-A330-4835B9B6E3A5")]
    public interface IRDOQuickStepActionAlwaysMoveMessagesInThisConversation : IRDOQuickStepActionMoveToFolder
    {
        [DispId(0x6002000d), MethodImpl(MethodImplOptions.InternalCall)]
        new void Delete();
    }
}
