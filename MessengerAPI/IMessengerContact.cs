/*
 * Declares the COM-imported view of a single contact. It holds read-only identity and presence
 * values, a writable blocked flag, phone numbers looked up by type, and a typed property bag read
 * and written through a shared DispId. Strings cross as BSTRs, and status, phone type and property
 * keys cross as the enums the type library names.
 */
namespace MessengerAPI {
    using System;
    using System.Runtime.InteropServices;
    
    [TypeLibType(4160)]
    [Guid("E7479A0F-BB19-44A5-968F-6F41D93EE0BC")]
    [ComImport()]
    public interface IMessengerContact {
        #region Properties
        // Properties:
        [DispId(1536)]
        string FriendlyName {
            [DispId(1536)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
        }
        [ComAliasName("MessengerAPI.MISTATUS")]
        [DispId(1537)]
        MISTATUS Status {
            [DispId(1537)]
            [return: ComAliasName("MessengerAPI.MISTATUS")]
            get;
        }
        [DispId(1538)]
        string SigninName {
            [DispId(1538)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
        }
        [DispId(1539)]
        string ServiceName {
            [DispId(1539)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
        }
        /// <summary>
        /// Blocked is the only property here with a setter; assigning it issues a COM property put
        /// under DispId 1540.
        /// </summary>
        [DispId(1540)]
        bool Blocked {
            [DispId(1540)]
            get;
            [DispId(1540)]
            [param: In()]
            set;
        }
        [DispId(1543)]
        bool CanPage {
            [DispId(1543)]
            get;
        }
        /// <summary>
        /// IndexerName exposes the indexer under the name PhoneNumber, so contact[type] reads the
        /// number of that MPHONE_TYPE through DispId 1544.
        /// </summary>
        [System.Runtime.CompilerServices.IndexerName("PhoneNumber")]
        [DispId(1544)]
        string this[[In] [ComAliasName("MessengerAPI.MPHONE_TYPE")] MPHONE_TYPE PhoneType] {
            [DispId(1544)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
        }
        [DispId(1541)]
        bool IsSelf {
            [DispId(1541)]
            get;
        }
        [return: MarshalAs(UnmanagedType.Struct)]
        [DispId(1542)]
        object get_Property([In] [ComAliasName("MessengerAPI.MCONTACTPROPERTY")] MCONTACTPROPERTY ePropType);
        
        /// <summary>
        /// This pairs with get_Property under DispId 1542 to form one COM property keyed by
        /// MCONTACTPROPERTY, with values passed as VARIANTs.
        /// </summary>
        [DispId(1542)]
        void set_Property(
            [In] [ComAliasName("MessengerAPI.MCONTACTPROPERTY")] MCONTACTPROPERTY ePropType, 
            [In] [MarshalAs(UnmanagedType.Struct)] object pvPropVal);
        
        [DispId(1545)]
        string ServiceId {
            [DispId(1545)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
        }
        #endregion
    }
}
