/*
 * Declares a COM-imported interface through which managed code drives the messaging client. It
 * covers signing in and out, opening contact and option dialogs, starting chats, calls, video,
 * file transfers and mail, and reading or writing client and self properties. Calls go through the
 * runtime-callable wrapper, which turns strings into BSTRs and object arguments into VARIANTs as
 * the attributes direct. Most actions take a contact as a VARIANT, and several return a dispatch
 * object for the caller to cast or call late-bound. Accessor pairs that share one DispId form a
 * single parameterized COM property.
 */
namespace MessengerAPI {
    using System;
    using System.Runtime.InteropServices;
    
    [TypeLibType(4160)]
    [Guid("D50C3386-0F89-48F8-B204-3604629DEE10")]
    [ComImport()]
    public interface IMessenger3 : IMessenger2 {
        #region Methods
        // Methods:
        [DispId(1285)]
        void ViewProfile([In] [MarshalAs(UnmanagedType.Struct)] object vContact);
        
        /// <summary>
        /// The IDispatch result is wrapped as a plain object; the caller chooses which interface to
        /// cast it to.
        /// </summary>
        [return: MarshalAs(UnmanagedType.IDispatch)]
        [DispId(1281)]
        object StartVoice([In] [MarshalAs(UnmanagedType.Struct)] object vContact);
        
        [return: MarshalAs(UnmanagedType.IDispatch)]
        [DispId(1295)]
        object InviteApp(
            [In] [MarshalAs(UnmanagedType.Struct)] object vContact, 
            [In] [MarshalAs(UnmanagedType.BStr)] string bstrAppID);
        
        [DispId(1298)]
        void SendMail([In] [MarshalAs(UnmanagedType.Struct)] object vContact);
        
        [DispId(1293)]
        void OpenInbox();
        
        [return: MarshalAs(UnmanagedType.IDispatch)]
        [DispId(1292)]
        object SendFile(
            [In] [MarshalAs(UnmanagedType.Struct)] object vContact, 
            [In] [MarshalAs(UnmanagedType.BStr)] string bstrFileName);
        
        [DispId(1291)]
        void Signout();
        
        /// <summary>
        /// The parent window handle crosses as a 32-bit int, and the sign-in name and password
        /// cross as BSTRs.
        /// </summary>
        [DispId(1297)]
        void Signin(
            [In] int hwndParent, 
            [In] [MarshalAs(UnmanagedType.BStr)] string bstrSigninName, 
            [In] [MarshalAs(UnmanagedType.BStr)] string bstrPassword);
        
        [return: MarshalAs(UnmanagedType.IDispatch)]
        [DispId(1286)]
        object GetContact(
            [In] [MarshalAs(UnmanagedType.BStr)] string bstrSigninName, 
            [In] [MarshalAs(UnmanagedType.BStr)] string bstrServiceId);
        
        [DispId(1287)]
        void OptionsPages(
            [In] int hwndParent, 
            [In] [ComAliasName("MessengerAPI.MOPTIONPAGE")] MOPTIONPAGE MOPTIONPAGE);
        
        [DispId(1288)]
        void AddContact(
            [In] int hwndParent, 
            [In] [MarshalAs(UnmanagedType.BStr)] string bstrEMail);
        
        /// <summary>
        /// The last three parameters are optional VARIANTs. A C# caller can omit them, and the
        /// runtime then passes Type.Missing, which COM receives as a missing argument.
        /// </summary>
        [DispId(1289)]
        void FindContact(
            [In] int hwndParent, 
            [In] [MarshalAs(UnmanagedType.BStr)] string bstrFirstName, 
            [In] [MarshalAs(UnmanagedType.BStr)] string bstrLastName, 
            [MarshalAs(UnmanagedType.Struct)] [Optional] [In] object vbstrCity, 
            [MarshalAs(UnmanagedType.Struct)] [Optional] [In] object vbstrState, 
            [MarshalAs(UnmanagedType.Struct)] [Optional] [In] object vbstrCountry);
        
        [return: MarshalAs(UnmanagedType.IDispatch)]
        [DispId(1290)]
        object InstantMessage([In] [MarshalAs(UnmanagedType.Struct)] object vContact);
        
        [return: MarshalAs(UnmanagedType.IDispatch)]
        [DispId(1300)]
        object Phone(
            [In] [MarshalAs(UnmanagedType.Struct)] object vContact, 
            [In] [ComAliasName("MessengerAPI.MPHONE_TYPE")] MPHONE_TYPE ePhoneNumber, 
            [In] [MarshalAs(UnmanagedType.BStr)] string bstrNumber);
        
        [DispId(1301)]
        void MediaWizard([In] int hwndParent);
        
        [return: MarshalAs(UnmanagedType.IDispatch)]
        [DispId(1302)]
        object Page([In] [MarshalAs(UnmanagedType.Struct)] object vContact);
        
        [DispId(1299)]
        void AutoSignin();
        
        /// <summary>
        /// This is a get_ method rather than a property because C# cannot declare a named property
        /// that takes an argument. DispId 1296 still binds it to the COM property.
        /// </summary>
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(1296)]
        string get_MyPhoneNumber([In] [ComAliasName("MessengerAPI.MPHONE_TYPE")] MPHONE_TYPE PhoneType);
        
        [return: MarshalAs(UnmanagedType.Struct)]
        [DispId(1306)]
        object get_MyProperty([In] [ComAliasName("MessengerAPI.MCONTACTPROPERTY")] MCONTACTPROPERTY ePropType);
        
        /// <summary>
        /// This shares DispId 1306 with get_MyProperty, so the two are the read and write halves of
        /// one COM property keyed by ePropType. pvPropVal must be something the VARIANT marshaler
        /// can convert.
        /// </summary>
        [DispId(1306)]
        void set_MyProperty(
            [In] [ComAliasName("MessengerAPI.MCONTACTPROPERTY")] MCONTACTPROPERTY ePropType, 
            [In] [MarshalAs(UnmanagedType.Struct)] object pvPropVal);
        
        [return: MarshalAs(UnmanagedType.IDispatch)]
        [DispId(1310)]
        object StartVideo([In] [MarshalAs(UnmanagedType.Struct)] object vContact);
        
        [return: MarshalAs(UnmanagedType.IDispatch)]
        [DispId(1312)]
        object CreateGroup(
            [In] [MarshalAs(UnmanagedType.BStr)] string bstrName, 
            [In] [MarshalAs(UnmanagedType.Struct)] object vService);
        
        [return: MarshalAs(UnmanagedType.Struct)]
        [DispId(1314)]
        object get_Property([In] [ComAliasName("MessengerAPI.MMESSENGERPROPERTY")] MMESSENGERPROPERTY ePropType);
        
        /// <summary>
        /// This is the write half of the property read by get_Property above. Both use DispId 1314,
        /// so late-bound callers see one property.
        /// </summary>
        [DispId(1314)]
        void set_Property(
            [In] [ComAliasName("MessengerAPI.MMESSENGERPROPERTY")] MMESSENGERPROPERTY ePropType, 
            [In] [MarshalAs(UnmanagedType.Struct)] object pvPropVal);
        #endregion
    }
}
