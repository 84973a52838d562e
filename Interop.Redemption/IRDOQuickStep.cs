/*
 * Declares a COM interface for a quick step whose Delete and Save calls pass straight to the COM
 * object, since neither method has a managed body.
 */
namespace Interop.Redemption
{
    using System;
    using System.Runtime.InteropServices;
    using System.Reflection;
    using System.Runtime.CompilerServices;

    [ComImport, Guid("93CE860A-51E9-4634-93F4-CEE6D29C99CB"), DefaultMember("Name"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    public interface IRDOQuickStep
    { 
        [DispId(0x60020006), MethodImpl(MethodImplOptions.InternalCall)]
        void Delete();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60020007)]
        void Save();
    }
}
