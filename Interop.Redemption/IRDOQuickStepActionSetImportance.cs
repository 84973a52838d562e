/*
 * Set-importance action interface derived from the base action. Delete is its sole member,
 * redeclared with new under the shared DispId.
 */
namespace Interop.Redemption
{
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;

    [ComImport, TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable), Guid("D907BB8D-542D-4E71-9C2D-49E81809BAA2")]
    public interface IRDOQuickStepActionSetImportance : IRDOQuickStepAction
    {
        [DispId(0x6002000d), MethodImpl(MethodImplOptions.InternalCall)]
        new void Delete();
    }
}
