/*
 * Declares the COM-imported contact collection, which offers a count, positional access, removal,
 * and enumeration so that foreach can walk the contacts as dispatch objects.
 */
namespace MessengerAPI {
    using System;
    using System.Reflection;
    using System.Runtime.InteropServices;
    using System.Collections;
    
    /// <summary>
    /// DefaultMember together with DispId 0 on Item makes Item the default member, so late-bound
    /// callers can index the collection without naming Item.
    /// </summary>
    [TypeLibType(4160)]
    [DefaultMember("Item")]
    [Guid("E7479A0D-BB19-44A5-968F-6F41D93EE0BC")]
    [ComImport()]
    public interface IMessengerContacts : IEnumerable {
        #region Methods and properties
        // Properties:
        [DispId(1792)]
        int Count {
            [DispId(1792)]
            get;
        }
        
        // Methods:
        [return: MarshalAs(UnmanagedType.IDispatch)]
        [DispId(0)]
        object Item([In] int Index);
        
        [DispId(1793)]
        void Remove([In] [MarshalAs(UnmanagedType.IDispatch)] object pMContact);
        
        /// <summary>
        /// DispId -4 marks the COM enumerator. The custom marshaler wraps the IEnumVARIANT it
        /// returns as an IEnumerator, and new hides IEnumerable.GetEnumerator so that foreach goes
        /// through COM.
        /// </summary>
        [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        [DispId(-4)]
        new IEnumerator GetEnumerator();
        #endregion
    }
}
