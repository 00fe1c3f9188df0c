/*
 * Declares a dual COM interface whose method bodies the runtime supplies, forwarding each call to
 * the native object that implements the interface identifier below. Contacts travel as VARIANTs,
 * names and other text as BSTRs, and objects returned by calls such as StartVoice or
 * InstantMessage as IDispatch pointers. The interface holds no state, so callers get an instance
 * from the COM server and call its members directly.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace MessengerAPI;

/// <summary>
/// With ComImport and no interface-type attribute, the runtime treats this as a dual interface, so
/// early-bound calls use vtable slots in declaration order; moving, adding or removing a member
/// shifts every later slot and misroutes calls.
/// </summary>
[ComImport()]
[TypeLibType(4160)]
[Guid("D50C3186-0F89-48F8-B204-3604629DEE10")]
public interface IMessenger
{
    /// <summary>
    /// Each DispId must match the dispatch ID the server publishes for late-bound calls; the IDs do
    /// not follow declaration order, and only declaration order sets the vtable slot.
    /// </summary>
    [DispId(1285)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    void ViewProfile([MarshalAs(UnmanagedType.Struct)][In] object vContact);

    [DispId(1281)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    [return: MarshalAs(UnmanagedType.IDispatch)]
    object StartVoice([MarshalAs(UnmanagedType.Struct)][In] object vContact);

    [DispId(1295)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    [return: MarshalAs(UnmanagedType.IDispatch)]
    object InviteApp([MarshalAs(UnmanagedType.Struct)][In] object vContact, [MarshalAs(UnmanagedType.BStr)][In] string bstrAppID);

    [DispId(1298)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    void SendMail([MarshalAs(UnmanagedType.Struct)][In] object vContact);

    [DispId(1293)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    void OpenInbox();

    [DispId(1292)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    [return: MarshalAs(UnmanagedType.IDispatch)]
    object SendFile([MarshalAs(UnmanagedType.Struct)][In] object vContact, [MarshalAs(UnmanagedType.BStr)][In] string bstrFileName);

    [DispId(1291)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    void Signout();

    /// <summary>
    /// hwndParent is declared as a 32-bit int, so a window handle must be converted to int before
    /// it is passed.
    /// </summary>
    [DispId(1297)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    void Signin([In] int hwndParent, [MarshalAs(UnmanagedType.BStr)][In] string bstrSigninName, [MarshalAs(UnmanagedType.BStr)][In] string bstrPassword);

    [DispId(1286)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    [return: MarshalAs(UnmanagedType.IDispatch)]
    object GetContact([MarshalAs(UnmanagedType.BStr)][In] string bstrSigninName, [MarshalAs(UnmanagedType.BStr)][In] string bstrServiceId);

    [DispId(1287)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    void OptionsPages([In] int hwndParent, [In][ComAliasName("MessengerAPI.MOPTIONPAGE")]MOPTIONPAGE MOPTIONPAGE);

    [DispId(1288)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    void AddContact([In] int hwndParent, [MarshalAs(UnmanagedType.BStr)][In] string bstrEMail);

    [DispId(1289)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    void FindContact([In] int hwndParent, [MarshalAs(UnmanagedType.BStr)][In] string bstrFirstName, [MarshalAs(UnmanagedType.BStr)][In] string bstrLastName, [Optional][MarshalAs(UnmanagedType.Struct)][In] object vbstrCity, [Optional][MarshalAs(UnmanagedType.Struct)][In] object vbstrState, [Optional][MarshalAs(UnmanagedType.Struct)][In] object vbstrCountry);

    [DispId(1290)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    [return: MarshalAs(UnmanagedType.IDispatch)]
    object InstantMessage([MarshalAs(UnmanagedType.Struct)][In] object vContact);

    [DispId(1300)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    [return: MarshalAs(UnmanagedType.IDispatch)]
    object Phone([MarshalAs(UnmanagedType.Struct)][In] object vContact, [In][ComAliasName("MessengerAPI.MPHONE_TYPE")]MPHONE_TYPE ePhoneNumber, [MarshalAs(UnmanagedType.BStr)][In] string bstrNumber);

    [DispId(1301)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    void MediaWizard([In] int hwndParent);

    [DispId(1302)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    [return: MarshalAs(UnmanagedType.IDispatch)]
    object Page([MarshalAs(UnmanagedType.Struct)][In] object vContact);

    [DispId(1299)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    void AutoSignin();

    /// <summary>
    /// SpecialName with the get_ prefix exposes an indexed property getter as a plain method, since
    /// C# cannot declare a property that takes an argument.
    /// </summary>
    [SpecialName]
    [DispId(1296)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    [return: MarshalAs(UnmanagedType.BStr)]
    string get_MyPhoneNumber([In][ComAliasName("MessengerAPI.MPHONE_TYPE")]MPHONE_TYPE PhoneType);

    [SpecialName]
    [DispId(1306)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    [return: MarshalAs(UnmanagedType.Struct)]
    object get_MyProperty([In][ComAliasName("MessengerAPI.MCONTACTPROPERTY")]MCONTACTPROPERTY ePropType);

    /// <summary>
    /// This shares DispId 1306 with get_MyProperty because both are accessors of one COM property;
    /// IDispatch tells them apart by the property-get or property-put flag on the call.
    /// </summary>
    [SpecialName]
    [DispId(1306)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    void set_MyProperty([In][ComAliasName("MessengerAPI.MCONTACTPROPERTY")]MCONTACTPROPERTY ePropType, [MarshalAs(UnmanagedType.Struct)][In] object pvPropVal);
}
