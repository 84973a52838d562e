/*
 * Exposes a COM collection of profile names. Item returns one name by integer index as a
 * BSTR-marshaled string, and GetEnumerator lets foreach walk the collection.
 */
namespace Interop.Redemption
{
    using System;
    using System.Collections;
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;

    [ComImport, Guid("C561C41C-31CE-43CD-9115-6BDFD8FB5849"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    public interface IRDOProfiles : IEnumerable
    {
        [DispId(0x60020002), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)]
        string Item([In] int Index);
        /// <summary>
        /// DispId -4 is the standard enumerator ID. The custom marshaler wraps the COM IEnumVARIANT
        /// as a managed IEnumerator.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(-4)] [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new IEnumerator GetEnumerator();
    }
}
