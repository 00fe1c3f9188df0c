/*
 * Declares managed views of a Messenger COM type library so .NET code can call the Messenger
 * client through late-bound dispatch. The enums give names to the integer codes that cross the COM
 * boundary: status, phone, property and window keys, option pages, and HRESULT results. The three
 * ComImport interfaces describe how the runtime marshals each call. Collection objects hand back
 * services and groups as IDispatch objects, which callers cast to the matching interface. An
 * MSGRConstants value can be compared with the HResult of a COMException thrown by any of these
 * calls.
 */
namespace MessengerAPI {
    using System.Reflection;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    public enum MMESSENGERPROPERTY {
        MMESSENGERPROP_VERSION = 0,
        MMESSENGERPROP_PLCID = 1,
    }

    /// <summary>
    /// The only named member is the invalid marker, so any real key passed to the IMessengerService
    /// indexer has to be an integer cast to this enum.
    /// </summary>
    public enum MSERVICEPROPERTY {
        MSERVICEPROP_INVALID_PROPERTY = -1,
    }

    /// <summary>
    /// Every online-type value here (2, 6, 10, 14, 18, 34, 50, 66) has the 2 bit set, while UNKNOWN
    /// (0) and OFFLINE (1) do not; for example 34 is binary 100010.
    /// </summary>
    public enum MISTATUS {
        MISTATUS_UNKNOWN = 0,
        MISTATUS_OFFLINE = 1,
        MISTATUS_ONLINE = 2,
        MISTATUS_INVISIBLE = 6,
        MISTATUS_BUSY = 10,
        MISTATUS_BE_RIGHT_BACK = 14,
        MISTATUS_IDLE = 18,
        MISTATUS_AWAY = 34,
        MISTATUS_ON_THE_PHONE = 50,
        MISTATUS_OUT_TO_LUNCH = 66,

        /// <summary>
        /// The local connection states are multiples of 256, so they sit above the low byte that
        /// holds the other status values and cannot collide with them.
        /// </summary>
        MISTATUS_LOCAL_FINDING_SERVER = 256,
        MISTATUS_LOCAL_CONNECTING_TO_SERVER = 512,
        MISTATUS_LOCAL_SYNCHRONIZING_WITH_SERVER = 768,
        MISTATUS_LOCAL_DISCONNECTING_FROM_SERVER = 1024
    }

    public enum MPHONE_TYPE {
        /// <summary>
        /// ALL is -1 so it cannot clash with the concrete types, which run from 0 to 3.
        /// </summary>
        MPHONE_TYPE_ALL = -1,
        MPHONE_TYPE_HOME = 0,
        MPHONE_TYPE_WORK = 1,
        MPHONE_TYPE_MOBILE = 2,
        MPHONE_TYPE_CUSTOM = 3
    }

    public enum MCONTACTPROPERTY {
        /// <summary>
        /// -1 marks an invalid key, following the same pattern as the service and window property
        /// enums.
        /// </summary>
        MCONTACTPROP_INVALID_PROPERTY = -1,
        MCONTACTPROP_GROUPS_PROPERTY = 0,
        MCONTACTPROP_EMAIL = 1
    }

    /// <summary>
    /// Collection of services. The DefaultMember attribute together with DispId(0) on Item makes
    /// Item the default member, so COM clients see it as the indexed value. The enumerator at
    /// DispId(-4) lets a C# foreach walk the collection.
    /// </summary>
    [ComImport, TypeLibType(4160), DefaultMember("Item"), Guid("2E50547B-A8AA-4F60-B57E-1F414711007B")]
    public interface IMessengerServices : System.Collections.IEnumerable {
        /// <summary>
        /// The getter returns a raw IDispatch object; callers cast it to IMessengerService to read
        /// its properties.
        /// </summary>
        [DispId(2176)]
        object PrimaryService {
            [MethodImplAttribute(MethodImplOptions .InternalCall), DispId(2176)]
            [return: MarshalAs(UnmanagedType .IDispatch)]
            get;
        }
        [DispId(2177)]
        int Count {
            [MethodImplAttribute(MethodImplOptions .InternalCall), DispId(2177)]
            get;
        }
        /// <summary>
        /// Index is passed as a plain int. Its range and base are set by the COM server, not
        /// checked here.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions .InternalCall), DispId(0)]
        [return: MarshalAs(UnmanagedType .IDispatch)]
        object Item([In] int Index);
        /// <summary>
        /// DispId(-4) is the standard COM enumerator slot. The custom marshaler wraps the returned
        /// IEnumVARIANT as a managed IEnumerator. The new modifier hides IEnumerable.GetEnumerator
        /// so that this dispatch member is the one bound. FRestricted hides it from scripting
        /// clients.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions .InternalCall), TypeLibFunc(TypeLibFuncFlags.FRestricted), DispId(-4)]
        [return: MarshalAs(UnmanagedType .CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new System.Collections.IEnumerator GetEnumerator();
    }

    /// <summary>
    /// Each getter is an InternalCall, so the runtime forwards it to the COM object. Strings come
    /// back as BSTRs, which the marshaler copies into managed strings.
    /// </summary>
    [ComImport, TypeLibType(4160), Guid("2E50547C-A8AA-4F60-B57E-1F414711007B")]
    public interface IMessengerService {
        [DispId(2178)]
        string ServiceName {
            [MethodImplAttribute(MethodImplOptions .InternalCall), DispId(2178)]
            [return: MarshalAs(UnmanagedType .BStr)]
            get;
        }
        [DispId(2183)]
        string ServiceId {
            [MethodImplAttribute(MethodImplOptions .InternalCall), DispId(2183)]
            [return: MarshalAs(UnmanagedType .BStr)]
            get;
        }
        [DispId(2179)]
        string MyFriendlyName {
            [MethodImplAttribute(MethodImplOptions .InternalCall), DispId(2179)]
            [return: MarshalAs(UnmanagedType .BStr)]
            get;
        }
        /// <summary>
        /// ComAliasName records the type-library name of the enum. The wire value is still the int
        /// from MISTATUS.
        /// </summary>
        [ComAliasName("MessengerAPI.MISTATUS"), DispId(2181)]
        MISTATUS MyStatus {
            [MethodImplAttribute(MethodImplOptions .InternalCall), DispId(2181)]
            [return: ComAliasName("MessengerAPI.MISTATUS")]
            get;
        }
        [DispId(2184)]
        string MySigninName {
            [MethodImplAttribute(MethodImplOptions .InternalCall), DispId(2184)]
            [return: MarshalAs(UnmanagedType .BStr)]
            get;
        }
        /// <summary>
        /// IndexerName gives the C# indexer the name Property for other languages. The get and set
        /// share DispId 2182 as COM property-get and property-put. UnmanagedType.Struct marshals
        /// the object as a VARIANT.
        /// </summary>
        [IndexerName("Property"), DispId(2182)]
        object this[[In, ComAliasName("MessengerAPI.MSERVICEPROPERTY")] MSERVICEPROPERTY ePropType] {
            [MethodImplAttribute(MethodImplOptions .InternalCall), DispId(2182)]
            [return: MarshalAs(UnmanagedType .Struct)]
            get;
            // The value goes in as a VARIANT. Whether a given key can be written is decided by the
            // COM server.
            [MethodImplAttribute(MethodImplOptions .InternalCall), DispId(2182)]
            [param: In, MarshalAs(UnmanagedType .Struct)]
            set;
        }
    }

    /// <summary>
    /// Works the same way as IMessengerServices. Item at DispId(0) is the default member and
    /// DispId(-4) supplies the foreach enumerator. It adds Remove, which takes a group object that
    /// the collection handed out.
    /// </summary>
    [ComImport, TypeLibType(4160), Guid("E1AF1028-B884-44CB-A535-1C3C11A3D1DB"), DefaultMember("Item")]
    public interface IMessengerGroups : System.Collections.IEnumerable {
        /// <summary>
        /// pGroup is passed as IDispatch, so it must be a COM object such as one returned by Item.
        /// A plain managed object would be wrapped rather than recognised as a group.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions .InternalCall), DispId(1665)]
        void Remove([In, MarshalAs(UnmanagedType .IDispatch)] object pGroup);
        [DispId(1666)]
        int Count { [MethodImplAttribute(MethodImplOptions .InternalCall), DispId(1666)]
        get; }
        [DispId(0), MethodImplAttribute(MethodImplOptions .InternalCall)]
        [return: MarshalAs(UnmanagedType .IDispatch)]
        object Item([In] int Index);
        /// <summary>
        /// Same marshaler pattern as IMessengerServices.GetEnumerator: IEnumVARIANT is converted to
        /// IEnumerator for foreach.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions .InternalCall), TypeLibFunc(TypeLibFuncFlags.FRestricted), DispId(-4)]
        [return: MarshalAs(UnmanagedType .CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new System.Collections.IEnumerator GetEnumerator();
    }

    /// <summary>
    /// No explicit values are given, so C# numbers these 0 to 7 in declaration order. Reordering
    /// the members would change the integers sent to COM.
    /// </summary>
    public enum MOPTIONPAGE {
        MOPT_GENERAL_PAGE,
        MOPT_PRIVACY_PAGE,
        MOPT_EXCHANGE_PAGE,
        MOPT_ACCOUNTS_PAGE,
        MOPT_CONNECTION_PAGE,
        MOPT_PREFERENCES_PAGE,
        MOPT_SERVICES_PAGE,
        MOPT_PHONE_PAGE
    }

    public enum MUAFOLDER {
        MUAFOLDER_INBOX = 0,
        MUAFOLDER_ALL_OTHER_FOLDERS = 1
    }

    public enum MUASORT {
        MUASORT_GROUPS = 0,
        MUASORT_ONOFFLINE = 1
    }

    /// <summary>
    /// Wraps a Messenger window. Each position and size property has a getter and setter that share
    /// one DispId, as COM property-get and property-put do.
    /// </summary>
    [ComImport, Guid("D6B0E4C8-FAD6-4885-B271-0DC5A584ADF8"), TypeLibType(4160)]
    public interface IMessengerWindow {
        [DispId(2053), MethodImplAttribute(MethodImplOptions .InternalCall)]
        void Close();
        /// <summary>
        /// The window handle is exposed as an int and is read-only.
        /// </summary>
        [DispId(2048)]
        int HWND { [MethodImplAttribute(MethodImplOptions .InternalCall), DispId(2048)]
        get; }
        [DispId(2049)]
        int Left { [MethodImplAttribute(MethodImplOptions .InternalCall), DispId(2049)]
        get; [MethodImplAttribute(MethodImplOptions .InternalCall), DispId(2049)] [param: In]
        set; }
        [DispId(2050)]
        int Top { [MethodImplAttribute(MethodImplOptions .InternalCall), DispId(2050)]
        get; [param: In] [MethodImplAttribute(MethodImplOptions .InternalCall), DispId(2050)]
        set; }
        [DispId(2051)]
        int Width { [DispId(2051), MethodImplAttribute(MethodImplOptions .InternalCall)]
        get; [param: In] [MethodImplAttribute(MethodImplOptions .InternalCall), DispId(2051)]
        set; }
        [DispId(2052)]
        int Height { [MethodImplAttribute(MethodImplOptions .InternalCall), DispId(2052)]
        get; [DispId(2052), MethodImplAttribute(MethodImplOptions .InternalCall)] [param: In]
        set; }
        [DispId(2055)]
        bool IsClosed { [MethodImplAttribute(MethodImplOptions .InternalCall), DispId(2055)]
        get; }
        [DispId(2054), MethodImplAttribute(MethodImplOptions .InternalCall)]
        void Show();
        /// <summary>
        /// This indexer uses the same VARIANT and IndexerName pattern as IMessengerService, with
        /// keys taken from MWINDOWPROPERTY.
        /// </summary>
        [IndexerName("Property"), DispId(2056)]
        object this[[In, ComAliasName("MessengerAPI.MWINDOWPROPERTY")] MWINDOWPROPERTY ePropType] { [MethodImplAttribute(MethodImplOptions .InternalCall), DispId(2056)]
        [return: MarshalAs(UnmanagedType .Struct)]
        get; [MethodImplAttribute(MethodImplOptions .InternalCall), DispId(2056)]
        [param: In, MarshalAs(UnmanagedType .Struct)]
        set; }
    }

    public enum MWINDOWPROPERTY {
        MWINDOWPROP_INVALID_PROPERTY = -1,
        MWINDOWPROP_VIEW_SIDEBAR = 0,
        MWINDOWPROP_VIEW_TOOLBAR = 1
    }

    /// <summary>
    /// Result codes as signed ints so they compare directly with COMException.HResult. The negative
    /// MSGR_E_ values have the high bit set, which marks failure under the COM HRESULT convention.
    /// The E_ codes rise by one per member.
    /// </summary>
    public enum MSGRConstants {
        MSGR_E_CONNECT = -2130705663,
        MSGR_E_INVALID_SERVER_NAME = -2130705662,
        MSGR_E_INVALID_PASSWORD = -2130705661,
        MSGR_E_ALREADY_LOGGED_ON = -2130705660,
        MSGR_E_SERVER_VERSION = -2130705659,
        MSGR_E_LOGON_TIMEOUT = -2130705658,
        MSGR_E_LIST_FULL = -2130705657,
        MSGR_E_AI_REJECT = -2130705656,
        MSGR_E_AI_REJECT_NOT_INST = -2130705655,
        MSGR_E_USER_NOT_FOUND = -2130705654,
        MSGR_E_ALREADY_IN_LIST = -2130705653,
        MSGR_E_DISCONNECTED = -2130705652,
        MSGR_E_UNEXPECTED = -2130705651,
        MSGR_E_SERVER_TOO_BUSY = -2130705650,
        MSGR_E_INVALID_AUTH_PACKAGES = -2130705649,
        MSGR_E_NEWER_CLIENT_AVAILABLE = -2130705648,
        MSGR_E_AI_TIMEOUT = -2130705647,
        MSGR_E_CANCEL = -2130705646,
        MSGR_E_TOO_MANY_MATCHES = -2130705645,
        MSGR_E_SERVER_UNAVAILABLE = -2130705644,
        MSGR_E_LOGON_UI_ACTIVE = -2130705643,
        MSGR_E_OPTION_UI_ACTIVE = -2130705642,
        MSGR_E_CONTACT_UI_ACTIVE = -2130705641,
        MSGR_E_PRIMARY_SERVICE_NOT_LOGGED_ON = -2130705640,
        MSGR_E_LOGGED_ON = -2130705639,
        MSGR_E_CONNECT_PROXY = -2130705638,
        MSGR_E_PROXY_AUTH = -2130705637,
        MSGR_E_PROXY_AUTH_TYPE = -2130705636,
        MSGR_E_INVALID_PROXY_NAME = -2130705635,
        MSGR_E_NOT_LOGGED_ON = -2130705634,
        MSGR_E_NOT_PRIMARY_SERVICE = -2130705632,
        MSGR_E_TOO_MANY_SESSIONS = -2130705631,
        MSGR_E_TOO_MANY_MESSAGES = -2130705630,
        MSGR_E_REMOTE_LOGIN = -2130705629,
        MSGR_E_INVALID_FRIENDLY_NAME = -2130705628,
        MSGR_E_SESSION_FULL = -2130705627,
        MSGR_E_NOT_ALLOWING_NEW_USERS = -2130705626,
        MSGR_E_INVALID_DOMAIN = -2130705625,
        MSGR_E_TCP_ERROR = -2130705624,
        MSGR_E_SESSION_TIMEOUT = -2130705623,
        MSGR_E_MULTIPOINT_SESSION_BEGIN_TIMEOUT = -2130705622,
        MSGR_E_MULTIPOINT_SESSION_END_TIMEOUT = -2130705621,
        MSGR_E_REVERSE_LIST_FULL = -2130705620,
        MSGR_E_SERVER_ERROR = -2130705619,
        MSGR_E_SYSTEM_CONFIG = -2130705618,
        MSGR_E_NO_DIRECTORY = -2130705617,
        MSGR_E_RETRY_SET = -2130705616,
        MSGR_E_CHILD_WITHOUT_CONSENT = -2130705615,
        MSGR_E_USER_CANCELLED = -2130705614,
        MSGR_E_CANCEL_BEFORE_CONNECT = -2130705613,
        MSGR_E_VOICE_IM_TIMEOUT = -2130705612,
        MSGR_E_NOT_ACCEPTING_PAGES = -2130705611,
        MSGR_E_EMAIL_PASSPORT_NOT_VALIDATED = -2130705610,
        MSGR_E_AUDIO_UI_ACTIVE = -2130705609,
        MSGR_E_NO_HARDWARE = -2130705608,
        MSGR_E_PAGING_UNAVAILABLE = -2130705607,
        MSGR_E_PHONE_INVALID_NUMBER = -2130705606,
        MSGR_E_PHONE_NO_FUNDS = -2130705605,
        MSGR_E_VOICE_NO_ANSWER = -2130705604,
        MSGR_E_VOICE_WAVEIN_DEVICE = -2130705603,
        MSGR_E_FT_TIMEOUT = -2130705602,
        MSGR_E_MESSAGE_TOO_LONG = -2130705601,
        MSGR_E_VOICE_FIREWALL = -2130705600,
        MSGR_E_VOICE_NETCONN = -2130705599,
        MSGR_E_PHONE_CIRCUITS_BUSY = -2130705598,
        MSGR_E_SERVER_PROTOCOL = -2130705597,
        MSGR_E_UNAVAILABLE_VIA_HTTP = -2130705596,
        MSGR_E_PHONE_INVALID_PIN = -2130705595,
        MSGR_E_PHONE_PINPROCEED_TIMEOUT = -2130705594,
        MSGR_E_SERVER_SHUTDOWN = -2130705593,
        MSGR_E_CLIENT_DISALLOWED = -2130705592,
        MSGR_E_PHONE_CALL_NOT_COMPLETE = -2130705591,
        MSGR_E_GROUPS_NOT_ENABLED = -2130705590,
        MSGR_E_GROUP_ALREADY_EXISTS = -2130705589,
        MSGR_E_TOO_MANY_GROUPS = -2130705588,
        MSGR_E_GROUP_DOES_NOT_EXIST = -2130705587,
        MSGR_E_USER_NOT_GROUP_MEMBER = -2130705586,
        MSGR_E_GROUP_NAME_TOO_LONG = -2130705585,
        MSGR_E_GROUP_NOT_EMPTY = -2130705584,
        MSGR_E_BAD_GROUP_NAME = -2130705583,
        MSGR_E_PHONESERVICE_UNAVAILABLE = -2130705582,
        MSGR_E_CANNOT_RENAME = -2130705581,
        MSGR_E_CANNOT_DELETE = -2130705580,
        MSGR_E_INVALID_SERVICE = -2130705579,
        MSGR_E_POLICY_RESTRICTED = -2130705578,
        /// <summary>
        /// The positive MSGR_S_ values are success codes. A call returning one of these does not
        /// throw, so callers must read the returned HRESULT to see them.
        /// </summary>
        MSGR_S_ALREADY_IN_THE_MODE = 0x01000301,
        MSGR_S_TRANSFER_SEND_BEGUN = 0x01000302,
        MSGR_S_TRANSFER_SEND_FINISHED = 0x01000303,
        MSGR_S_TRANSFER_RECEIVE_BEGUN = 0x01000304,
        MSGR_S_TRANSFER_RECEIVE_FINISHED = 0x01000305,
        MSGR_S_GROUP_ALREADY_EXISTS = 0x01000306,
        /// <summary>
        /// MSGR_E_FAIL is the generic COM failure code, and MSGR_S_OK (0) is plain success.
        /// </summary>
        MSGR_E_FAIL = -2147467259,
        MSGR_S_OK = 0
    }
}
