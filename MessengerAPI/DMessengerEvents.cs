/*
 * Declares the managed form of an IDispatch-based COM event interface, plus one delegate type for
 * each of its 25 events. A COM source calls DMessengerEvents through IDispatch::Invoke and picks
 * each method by its DispId. Each delegate repeats the parameter list of the interface method with
 * the same event name, so a sink class can pass each call on unchanged. The marshaling attributes
 * on both sides fix how COM values arrive: IDispatch pointers as object, BSTRs as string, VARIANTs
 * as boxed object, and aliased enums as the MessengerAPI enum types.
 */
namespace MessengerAPI
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Security;
    
    
    /// <summary>
    /// ComVisible(false) keeps this delegate, like every delegate below, out of what COM and
    /// type-library export can see; it is used only on the managed side. OnSignin carries a single
    /// int hr, passed on exactly as the COM caller supplied it.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void DMessengerEvents_OnSigninEventHandler([System.Runtime.InteropServices.In()] int hr);
    
    /// <summary>
    /// Takes no arguments, so a handler learns only that the event happened.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void DMessengerEvents_OnSignoutEventHandler();
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void DMessengerEvents_OnAppShutdownEventHandler();
    
    /// <summary>
    /// The group comes before the contact, in the same order as the interface method. Both are
    /// typed object, so a handler that swaps them still compiles but reads the wrong COM object.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void DMessengerEvents_OnContactAddedToGroupEventHandler([System.Runtime.InteropServices.In()] int hr, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pMGroup, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pMContact);
    
    /// <summary>
    /// pBoolBlock is an [In] bool passed by value, so changing it inside a handler has no effect on
    /// the COM caller.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void DMessengerEvents_OnContactBlockChangeEventHandler([System.Runtime.InteropServices.In()] int hr, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pContact, [System.Runtime.InteropServices.In()] bool pBoolBlock);
    
    /// <summary>
    /// bstrPrevFriendlyName is marshaled from a BSTR into a managed string. The contact object is
    /// passed as well, so a handler can read the current name from it and compare.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void DMessengerEvents_OnContactFriendlyNameChangeEventHandler([System.Runtime.InteropServices.In()] int hr, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pMContact, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string bstrPrevFriendlyName);
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void DMessengerEvents_OnContactListAddEventHandler([System.Runtime.InteropServices.In()] int hr, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pMContact);
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void DMessengerEvents_OnContactListRemoveEventHandler([System.Runtime.InteropServices.In()] int hr, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pMContact);
    
    /// <summary>
    /// Same shape as the block-change delegate; pBoolPage is also one-way, and writing to it
    /// reaches nobody.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void DMessengerEvents_OnContactPagerChangeEventHandler([System.Runtime.InteropServices.In()] int hr, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pContact, [System.Runtime.InteropServices.In()] bool pBoolPage);
    
    /// <summary>
    /// ComAliasName records the type-library alias behind the MPHONE_TYPE parameter. The number
    /// itself arrives as a managed string from a BSTR.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void DMessengerEvents_OnContactPhoneChangeEventHandler([System.Runtime.InteropServices.In()] int hr, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pContact, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.ComAliasName("MessengerAPI.MPHONE_TYPE")] MPHONE_TYPE PhoneType, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string bstrNumber);
    
    /// <summary>
    /// vPropVal is marshaled as UnmanagedType.Struct, which means a VARIANT. The handler therefore
    /// gets a boxed object whose runtime type follows the VARIANT's type, and it has to test or
    /// cast that value using ePropType.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void DMessengerEvents_OnContactPropertyChangeEventHandler([System.Runtime.InteropServices.In()] int hr, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pContact, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.ComAliasName("MessengerAPI.MCONTACTPROPERTY")] MCONTACTPROPERTY ePropType, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object vPropVal);
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void DMessengerEvents_OnContactRemovedFromGroupEventHandler([System.Runtime.InteropServices.In()] int hr, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pMGroup, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pMContact);
    
    /// <summary>
    /// Unlike most contact events, this one has no hr parameter, so a handler has no result code to
    /// check.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void DMessengerEvents_OnContactStatusChangeEventHandler([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pMContact, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.ComAliasName("MessengerAPI.MISTATUS")] MISTATUS mStatus);
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void DMessengerEvents_OnGroupAddedEventHandler([System.Runtime.InteropServices.In()] int hr, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pMGroup);
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void DMessengerEvents_OnGroupNameChangedEventHandler([System.Runtime.InteropServices.In()] int hr, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pMGroup);
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void DMessengerEvents_OnGroupRemovedEventHandler([System.Runtime.InteropServices.In()] int hr, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pMGroup);
    
    /// <summary>
    /// The contact comes first and the window second, and both are object. The removal delegate
    /// below uses the same order.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void DMessengerEvents_OnIMWindowContactAddedEventHandler([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pContact, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pIMWindow);
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void DMessengerEvents_OnIMWindowContactRemovedEventHandler([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pContact, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pIMWindow);
    
    /// <summary>
    /// Creation and destruction each pass only the window object, with no hr.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void DMessengerEvents_OnIMWindowCreatedEventHandler([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pIMWindow);
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void DMessengerEvents_OnIMWindowDestroyedEventHandler([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pIMWindow);
    
    /// <summary>
    /// Carries only the previous name and hr; no object is passed, because the change concerns the
    /// local user.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void DMessengerEvents_OnMyFriendlyNameChangeEventHandler([System.Runtime.InteropServices.In()] int hr, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string bstrPrevFriendlyName);
    
    /// <summary>
    /// One of the few events without an hr: the handler gets only the phone type and the new
    /// number.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void DMessengerEvents_OnMyPhoneChangeEventHandler([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.ComAliasName("MessengerAPI.MPHONE_TYPE")] MPHONE_TYPE PhoneType, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string bstrNumber);
    
    /// <summary>
    /// Same VARIANT handling as the contact property delegate, but with no contact object.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void DMessengerEvents_OnMyPropertyChangeEventHandler([System.Runtime.InteropServices.In()] int hr, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.ComAliasName("MessengerAPI.MCONTACTPROPERTY")] MCONTACTPROPERTY ePropType, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object vPropVal);
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void DMessengerEvents_OnMyStatusChangeEventHandler([System.Runtime.InteropServices.In()] int hr, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.ComAliasName("MessengerAPI.MISTATUS")] MISTATUS mMyStatus);
    
    /// <summary>
    /// This is the only delegate with a by-reference parameter. [In][Out] ref bool means the value
    /// a handler leaves in pBoolfEnableDefault is copied back to the COM caller after the handler
    /// returns.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void DMessengerEvents_OnUnreadEmailChangeEventHandler([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.ComAliasName("MessengerAPI.MUAFOLDER")] MUAFOLDER mFolder, [System.Runtime.InteropServices.In()] int cUnreadEmail, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.Out()] ref bool pBoolfEnableDefault);
    
    /// <summary>
    /// ComImport makes the runtime treat this as an existing COM interface, identified by the Guid,
    /// instead of defining a new one, so the Guid must not change. InterfaceIsIDispatch means calls
    /// arrive through Invoke and are matched by DispId. Declaration order here therefore does not
    /// matter, but every DispId must match what the source sends. The TypeLibType flags are carried
    /// over as they stand.
    /// </summary>
    [ComImport()]
    [Guid("C9A6A6B6-9BC1-43A5-B06B-E58874EEBC96")]
    [TypeLibType(4112)]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface DMessengerEvents
    {
        /// <summary>
        /// Every member has these MethodImpl flags and no body; the runtime supplies the call path.
        /// Declaration order does not follow DispId order: the group events at 1045 to 1049 come
        /// first.
        /// </summary>
        [DispId(1045)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OnGroupAdded([In()] int hr, [In()] [MarshalAs(UnmanagedType.IDispatch)] object pMGroup);
        
        [DispId(1046)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OnGroupRemoved([In()] int hr, [In()] [MarshalAs(UnmanagedType.IDispatch)] object pMGroup);
        
        [DispId(1047)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OnGroupNameChanged([In()] int hr, [In()] [MarshalAs(UnmanagedType.IDispatch)] object pMGroup);
        
        /// <summary>
        /// The group and contact objects arrive as IDispatch pointers; managed code sees them as
        /// object.
        /// </summary>
        [DispId(1048)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OnContactAddedToGroup([In()] int hr, [In()] [MarshalAs(UnmanagedType.IDispatch)] object pMGroup, [In()] [MarshalAs(UnmanagedType.IDispatch)] object pMContact);
        
        [DispId(1049)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OnContactRemovedFromGroup([In()] int hr, [In()] [MarshalAs(UnmanagedType.IDispatch)] object pMGroup, [In()] [MarshalAs(UnmanagedType.IDispatch)] object pMContact);
        
        /// <summary>
        /// The IM window events take DispIds 1041 to 1044. None of them carries an hr.
        /// </summary>
        [DispId(1041)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OnIMWindowCreated([In()] [MarshalAs(UnmanagedType.IDispatch)] object pIMWindow);
        
        [DispId(1042)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OnIMWindowDestroyed([In()] [MarshalAs(UnmanagedType.IDispatch)] object pIMWindow);
        
        [DispId(1043)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OnIMWindowContactAdded([In()] [MarshalAs(UnmanagedType.IDispatch)] object pContact, [In()] [MarshalAs(UnmanagedType.IDispatch)] object pIMWindow);
        
        [DispId(1044)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OnIMWindowContactRemoved([In()] [MarshalAs(UnmanagedType.IDispatch)] object pContact, [In()] [MarshalAs(UnmanagedType.IDispatch)] object pIMWindow);
        
        /// <summary>
        /// AppShutdown takes no arguments. Its DispId, 1032, falls between the status and property
        /// events.
        /// </summary>
        [DispId(1032)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OnAppShutdown();
        
        /// <summary>
        /// 1024 is the lowest DispId here; the other members count up from it, in a different order
        /// from how they are declared.
        /// </summary>
        [DispId(1024)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OnSignin([In()] int hr);
        
        [DispId(1025)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OnSignout();
        
        [DispId(1026)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OnContactListAdd([In()] int hr, [In()] [MarshalAs(UnmanagedType.IDispatch)] object pMContact);
        
        [DispId(1027)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OnContactListRemove([In()] int hr, [In()] [MarshalAs(UnmanagedType.IDispatch)] object pMContact);
        
        /// <summary>
        /// The previous friendly name arrives as a BSTR and is marshaled to string.
        /// </summary>
        [DispId(1029)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OnMyFriendlyNameChange([In()] int hr, [In()] [MarshalAs(UnmanagedType.BStr)] string bstrPrevFriendlyName);
        
        [DispId(1031)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OnMyStatusChange([In()] int hr, [In()] [ComAliasName("MessengerAPI.MISTATUS")] MISTATUS mMyStatus);
        
        [DispId(1038)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OnMyPhoneChange([In()] [ComAliasName("MessengerAPI.MPHONE_TYPE")] MPHONE_TYPE PhoneType, [In()] [MarshalAs(UnmanagedType.BStr)] string bstrNumber);
        
        /// <summary>
        /// vPropVal is a VARIANT (UnmanagedType.Struct) whose meaning depends on ePropType.
        /// </summary>
        [DispId(1033)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OnMyPropertyChange([In()] int hr, [In()] [ComAliasName("MessengerAPI.MCONTACTPROPERTY")] MCONTACTPROPERTY ePropType, [In()] [MarshalAs(UnmanagedType.Struct)] object vPropVal);
        
        [DispId(1028)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OnContactFriendlyNameChange([In()] int hr, [In()] [MarshalAs(UnmanagedType.IDispatch)] object pMContact, [In()] [MarshalAs(UnmanagedType.BStr)] string bstrPrevFriendlyName);
        
        /// <summary>
        /// The contact status event has no hr, unlike the other contact events around it.
        /// </summary>
        [DispId(1030)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OnContactStatusChange([In()] [MarshalAs(UnmanagedType.IDispatch)] object pMContact, [In()] [ComAliasName("MessengerAPI.MISTATUS")] MISTATUS mStatus);
        
        [DispId(1034)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OnContactPropertyChange([In()] int hr, [In()] [MarshalAs(UnmanagedType.IDispatch)] object pContact, [In()] [ComAliasName("MessengerAPI.MCONTACTPROPERTY")] MCONTACTPROPERTY ePropType, [In()] [MarshalAs(UnmanagedType.Struct)] object vPropVal);
        
        [DispId(1035)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OnContactBlockChange([In()] int hr, [In()] [MarshalAs(UnmanagedType.IDispatch)] object pContact, [In()] bool pBoolBlock);
        
        [DispId(1036)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OnContactPagerChange([In()] int hr, [In()] [MarshalAs(UnmanagedType.IDispatch)] object pContact, [In()] bool pBoolPage);
        
        [DispId(1037)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OnContactPhoneChange([In()] int hr, [In()] [MarshalAs(UnmanagedType.IDispatch)] object pContact, [In()] [ComAliasName("MessengerAPI.MPHONE_TYPE")] MPHONE_TYPE PhoneType, [In()] [MarshalAs(UnmanagedType.BStr)] string bstrNumber);
        
        /// <summary>
        /// The [In][Out] ref parameter lets the implementation change pBoolfEnableDefault and have
        /// the new value returned to the caller through Invoke.
        /// </summary>
        [DispId(1039)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OnUnreadEmailChange([In()] [ComAliasName("MessengerAPI.MUAFOLDER")] MUAFOLDER mFolder, [In()] int cUnreadEmail, [In()] [Out()] ref bool pBoolfEnableDefault);
    }
}
