/*
 * Declares the COM-imported conversation window. It exposes the window handle, position and size,
 * showing and closing, a property indexer keyed by window property type, the participants, the
 * text history, and adding a contact to the conversation.
 */
namespace MessengerAPI {
    using System;
    using System.Runtime.InteropServices;
    
    /// <summary>
    /// Members are listed in vtable order, which differs from DispId order (Close, at 2053, comes
    /// first). Early-bound calls depend on this sequence staying as it is.
    /// </summary>
    [TypeLibType(4160)]
    [Guid("D6B0E4C9-FAD6-4885-B271-0DC5A584ADF8")]
    [ComImport()]
    public interface IMessengerConversationWnd : IMessengerWindow {
        #region Properties and methods
        // Methods:
        [DispId(2053)]
        void Close();
        
        // Properties:
        [DispId(2048)]
        int HWND {
            [DispId(2048)]
            get;
        }
        [DispId(2049)]
        int Left {
            [DispId(2049)]
            get;
            [DispId(2049)]
            [param: In()]
            set;
        }
        [DispId(2050)]
        int Top {
            [DispId(2050)]
            get;
            [DispId(2050)]
            [param: In()]
            set;
        }
        [DispId(2051)]
        int Width {
            [DispId(2051)]
            get;
            [DispId(2051)]
            [param: In()]
            set;
        }
        [DispId(2052)]
        int Height {
            [DispId(2052)]
            get;
            [DispId(2052)]
            [param: In()]
            set;
        }
        [DispId(2055)]
        bool IsClosed {
            [DispId(2055)]
            get;
        }
        [DispId(2054)]
        void Show();
        /// <summary>
        /// IndexerName exposes the indexer as Property, and values cross as VARIANTs in both
        /// directions under DispId 2056.
        /// </summary>
        [System.Runtime.CompilerServices.IndexerName("Property")]
        [DispId(2056)]
        object this[[In] [ComAliasName("MessengerAPI.MWINDOWPROPERTY")] MWINDOWPROPERTY ePropType] {
            [DispId(2056)]
            [return: MarshalAs(UnmanagedType.Struct)]
            get;
            [DispId(2056)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.Struct)]
            set;
        }
        /// <summary>
        /// Contacts returns a bare dispatch object, which the caller must cast or call late-bound.
        /// </summary>
        [DispId(2057)]
        object Contacts {
            [DispId(2057)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            get;
        }
        [DispId(2058)]
        string History {
            [DispId(2058)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
        }
        [DispId(2059)]
        void AddContact([In] [MarshalAs(UnmanagedType.Struct)] object vContact);
        #endregion
    }
}
