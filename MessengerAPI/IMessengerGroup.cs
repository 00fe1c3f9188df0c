/*
 * Declares the COM-imported contact group, which exposes its contacts as a dispatch object, a
 * renamable name, adding and removing contacts, and its service object.
 */
namespace MessengerAPI {
    using System;
    using System.Runtime.InteropServices;
    
    [TypeLibType(4160)]
    [Guid("E1AF1038-B884-44CB-A535-1C3C11A3D1DB")]
    [ComImport()]
    public interface IMessengerGroup {
        #region Methods and properties
        // Properties:
        [DispId(1667)]
        object Contacts {
            [DispId(1667)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            get;
        }
        /// <summary>
        /// Name has a setter, so assigning it renames the group through a COM property put, with
        /// the new value sent as a BSTR.
        /// </summary>
        [DispId(1668)]
        string Name {
            [DispId(1668)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [DispId(1668)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.BStr)]
            set;
        }
        
        // Methods:
        [DispId(1669)]
        void AddContact([In] [MarshalAs(UnmanagedType.Struct)] object vContact);
        
        /// <summary>
        /// Like AddContact, this takes the contact as a VARIANT, and changes go through the COM
        /// object under DispId 1670.
        /// </summary>
        [DispId(1670)]
        void RemoveContact([In] [MarshalAs(UnmanagedType.Struct)] object vContact);
        
        [DispId(1671)]
        object Service {
            [DispId(1671)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            get;
        }
        #endregion
    }
}
