/*
 * Implements DMessengerEvents as a forwarding sink. Each of its 25 interface methods checks one
 * public delegate field and, if that field is set, calls it with the same arguments, which turns
 * COM events into calls on managed handlers. The constructor is internal, so only code in this
 * assembly creates the sink. That code fills in the fields it needs and keeps the int cookie
 * alongside. Any field left null turns its event into a no-op. Assigning a field replaces the
 * handler already stored there, unless the caller combines delegates itself.
 */
namespace MessengerAPI
{
    using System.Runtime.InteropServices;

    [ClassInterface(ClassInterfaceType.None)]
    public sealed class DMessengerEvents_SinkHelper : DMessengerEvents
    {
        /// <summary>
        /// There is one field per event, each typed by the matching delegate from
        /// DMessengerEvents.cs. A combined (multicast) delegate stored here runs each of its
        /// handlers in order on every event.
        /// </summary>
        public DMessengerEvents_OnUnreadEmailChangeEventHandler m_OnUnreadEmailChangeDelegate;
        public DMessengerEvents_OnContactPhoneChangeEventHandler m_OnContactPhoneChangeDelegate;
        public DMessengerEvents_OnContactPagerChangeEventHandler m_OnContactPagerChangeDelegate;
        public DMessengerEvents_OnContactBlockChangeEventHandler m_OnContactBlockChangeDelegate;
        public DMessengerEvents_OnContactPropertyChangeEventHandler m_OnContactPropertyChangeDelegate;
        public DMessengerEvents_OnContactStatusChangeEventHandler m_OnContactStatusChangeDelegate;
        public DMessengerEvents_OnContactFriendlyNameChangeEventHandler m_OnContactFriendlyNameChangeDelegate;
        public DMessengerEvents_OnMyPropertyChangeEventHandler m_OnMyPropertyChangeDelegate;
        public DMessengerEvents_OnMyPhoneChangeEventHandler m_OnMyPhoneChangeDelegate;
        public DMessengerEvents_OnMyStatusChangeEventHandler m_OnMyStatusChangeDelegate;
        public DMessengerEvents_OnMyFriendlyNameChangeEventHandler m_OnMyFriendlyNameChangeDelegate;
        public DMessengerEvents_OnContactListRemoveEventHandler m_OnContactListRemoveDelegate;
        public DMessengerEvents_OnContactListAddEventHandler m_OnContactListAddDelegate;
        public DMessengerEvents_OnSignoutEventHandler m_OnSignoutDelegate;
        public DMessengerEvents_OnSigninEventHandler m_OnSigninDelegate;
        public DMessengerEvents_OnAppShutdownEventHandler m_OnAppShutdownDelegate;
        public DMessengerEvents_OnIMWindowContactRemovedEventHandler m_OnIMWindowContactRemovedDelegate;
        public DMessengerEvents_OnIMWindowContactAddedEventHandler m_OnIMWindowContactAddedDelegate;
        public DMessengerEvents_OnIMWindowDestroyedEventHandler m_OnIMWindowDestroyedDelegate;
        public DMessengerEvents_OnIMWindowCreatedEventHandler m_OnIMWindowCreatedDelegate;
        public DMessengerEvents_OnContactRemovedFromGroupEventHandler m_OnContactRemovedFromGroupDelegate;
        public DMessengerEvents_OnContactAddedToGroupEventHandler m_OnContactAddedToGroupDelegate;
        public DMessengerEvents_OnGroupNameChangedEventHandler m_OnGroupNameChangedDelegate;
        public DMessengerEvents_OnGroupRemovedEventHandler m_OnGroupRemovedDelegate;
        public DMessengerEvents_OnGroupAddedEventHandler m_OnGroupAddedDelegate;
        /// <summary>
        /// The constructor sets this to 0; no method in this class reads or changes it afterwards.
        /// </summary>
        public int m_dwCookie;

        /// <summary>
        /// The ref parameter is passed straight through, so whatever the handler writes goes back
        /// to the COM caller. For example, if the source passes true and the handler sets false,
        /// the caller sees false. When no delegate is set, the value goes back unchanged. With a
        /// combined delegate, each handler sees the value the previous one left, and the last
        /// handler's value is returned.
        /// </summary>
        public void OnUnreadEmailChange(MUAFOLDER mFolder, int cUnreadEmail, ref bool pBoolfEnableDefault)
        {
            // The null check matters: invoking a null delegate would throw a
            // NullReferenceException into the COM call, instead of quietly ignoring an event no
            // one subscribed to.
            if (this.m_OnUnreadEmailChangeDelegate != null)
            {
                this.m_OnUnreadEmailChangeDelegate(mFolder, cUnreadEmail, ref pBoolfEnableDefault);
            }
        }

        /// <summary>
        /// hr is forwarded without being inspected; deciding what a given value means is left to
        /// the handler.
        /// </summary>
        public void OnContactPhoneChange(int hr, object pContact, MPHONE_TYPE PhoneType, string bstrNumber)
        {
            if (this.m_OnContactPhoneChangeDelegate != null)
            {
                this.m_OnContactPhoneChangeDelegate(hr, pContact, PhoneType, bstrNumber);
            }
        }

        public void OnContactPagerChange(int hr, object pContact, bool pBoolPage)
        {
            if (this.m_OnContactPagerChangeDelegate != null)
            {
                this.m_OnContactPagerChangeDelegate(hr, pContact, pBoolPage);
            }
        }

        public void OnContactBlockChange(int hr, object pContact, bool pBoolBlock)
        {
            if (this.m_OnContactBlockChangeDelegate != null)
            {
                this.m_OnContactBlockChangeDelegate(hr, pContact, pBoolBlock);
            }
        }

        public void OnContactPropertyChange(int hr, object pContact, MCONTACTPROPERTY ePropType, object vPropVal)
        {
            if (this.m_OnContactPropertyChangeDelegate != null)
            {
                this.m_OnContactPropertyChangeDelegate(hr, pContact, ePropType, vPropVal);
            }
        }

        /// <summary>
        /// No hr reaches this handler, matching the interface method.
        /// </summary>
        public void OnContactStatusChange(object pMContact, MISTATUS mStatus)
        {
            if (this.m_OnContactStatusChangeDelegate != null)
            {
                this.m_OnContactStatusChangeDelegate(pMContact, mStatus);
            }
        }

        public void OnContactFriendlyNameChange(int hr, object pMContact, string bstrPrevFriendlyName)
        {
            if (this.m_OnContactFriendlyNameChangeDelegate != null)
            {
                this.m_OnContactFriendlyNameChangeDelegate(hr, pMContact, bstrPrevFriendlyName);
            }
        }

        public void OnMyPropertyChange(int hr, MCONTACTPROPERTY ePropType, object vPropVal)
        {
            if (this.m_OnMyPropertyChangeDelegate != null)
            {
                this.m_OnMyPropertyChangeDelegate(hr, ePropType, vPropVal);
            }
        }

        public void OnMyPhoneChange(MPHONE_TYPE PhoneType, string bstrNumber)
        {
            if (this.m_OnMyPhoneChangeDelegate != null)
            {
                this.m_OnMyPhoneChangeDelegate(PhoneType, bstrNumber);
            }
        }

        public void OnMyStatusChange(int hr, MISTATUS mMyStatus)
        {
            if (this.m_OnMyStatusChangeDelegate != null)
            {
                this.m_OnMyStatusChangeDelegate(hr, mMyStatus);
            }
        }

        public void OnMyFriendlyNameChange(int hr, string bstrPrevFriendlyName)
        {
            if (this.m_OnMyFriendlyNameChangeDelegate != null)
            {
                this.m_OnMyFriendlyNameChangeDelegate(hr, bstrPrevFriendlyName);
            }
        }

        public void OnContactListRemove(int hr, object pMContact)
        {
            if (this.m_OnContactListRemoveDelegate != null)
            {
                this.m_OnContactListRemoveDelegate(hr, pMContact);
            }
        }

        public void OnContactListAdd(int hr, object pMContact)
        {
            if (this.m_OnContactListAddDelegate != null)
            {
                this.m_OnContactListAddDelegate(hr, pMContact);
            }
        }

        /// <summary>
        /// The argument-free events are forwarded the same way; only the null check decides whether
        /// anything runs.
        /// </summary>
        public void OnSignout()
        {
            if (this.m_OnSignoutDelegate != null)
            {
                this.m_OnSignoutDelegate();
            }
        }

        /// <summary>
        /// The sign-in hr is passed on as received; the sink does not look at it.
        /// </summary>
        public void OnSignin(int hr)
        {
            if (this.m_OnSigninDelegate != null)
            {
                this.m_OnSigninDelegate(hr);
            }
        }

        /// <summary>
        /// When no handler is set, shutdown is ignored like any other event.
        /// </summary>
        public void OnAppShutdown()
        {
            if (this.m_OnAppShutdownDelegate != null)
            {
                this.m_OnAppShutdownDelegate();
            }
        }

        public void OnIMWindowContactRemoved(object pContact, object pIMWindow)
        {
            if (this.m_OnIMWindowContactRemovedDelegate != null)
            {
                this.m_OnIMWindowContactRemovedDelegate(pContact, pIMWindow);
            }
        }

        public void OnIMWindowContactAdded(object pContact, object pIMWindow)
        {
            if (this.m_OnIMWindowContactAddedDelegate != null)
            {
                this.m_OnIMWindowContactAddedDelegate(pContact, pIMWindow);
            }
        }

        /// <summary>
        /// The window object is passed as received; the sink keeps no reference to it after the
        /// call.
        /// </summary>
        public void OnIMWindowDestroyed(object pIMWindow)
        {
            if (this.m_OnIMWindowDestroyedDelegate != null)
            {
                this.m_OnIMWindowDestroyedDelegate(pIMWindow);
            }
        }

        public void OnIMWindowCreated(object pIMWindow)
        {
            if (this.m_OnIMWindowCreatedDelegate != null)
            {
                this.m_OnIMWindowCreatedDelegate(pIMWindow);
            }
        }

        public void OnContactRemovedFromGroup(int hr, object pMGroup, object pMContact)
        {
            if (this.m_OnContactRemovedFromGroupDelegate != null)
            {
                this.m_OnContactRemovedFromGroupDelegate(hr, pMGroup, pMContact);
            }
        }

        public void OnContactAddedToGroup(int hr, object pMGroup, object pMContact)
        {
            if (this.m_OnContactAddedToGroupDelegate != null)
            {
                this.m_OnContactAddedToGroupDelegate(hr, pMGroup, pMContact);
            }
        }

        public void OnGroupNameChanged(int hr, object pMGroup)
        {
            if (this.m_OnGroupNameChangedDelegate != null)
            {
                this.m_OnGroupNameChangedDelegate(hr, pMGroup);
            }
        }

        public void OnGroupRemoved(int hr, object pMGroup)
        {
            if (this.m_OnGroupRemovedDelegate != null)
            {
                this.m_OnGroupRemovedDelegate(hr, pMGroup);
            }
        }

        public void OnGroupAdded(int hr, object pMGroup)
        {
            if (this.m_OnGroupAddedDelegate != null)
            {
                this.m_OnGroupAddedDelegate(hr, pMGroup);
            }
        }

        /// <summary>
        /// Being internal, the constructor can be called only from this assembly. The explicit
        /// nulls match the default field values, so a new sink forwards nothing until its fields
        /// are assigned.
        /// </summary>
        internal DMessengerEvents_SinkHelper()
        {
            // The cookie starts at zero.
            this.m_dwCookie = 0;
            this.m_OnUnreadEmailChangeDelegate = null;
            this.m_OnContactPhoneChangeDelegate = null;
            this.m_OnContactPagerChangeDelegate = null;
            this.m_OnContactBlockChangeDelegate = null;
            this.m_OnContactPropertyChangeDelegate = null;
            this.m_OnContactStatusChangeDelegate = null;
            this.m_OnContactFriendlyNameChangeDelegate = null;
            this.m_OnMyPropertyChangeDelegate = null;
            this.m_OnMyPhoneChangeDelegate = null;
            this.m_OnMyStatusChangeDelegate = null;
            this.m_OnMyFriendlyNameChangeDelegate = null;
            this.m_OnContactListRemoveDelegate = null;
            this.m_OnContactListAddDelegate = null;
            this.m_OnSignoutDelegate = null;
            this.m_OnSigninDelegate = null;
            this.m_OnAppShutdownDelegate = null;
            this.m_OnIMWindowContactRemovedDelegate = null;
            this.m_OnIMWindowContactAddedDelegate = null;
            this.m_OnIMWindowDestroyedDelegate = null;
            this.m_OnIMWindowCreatedDelegate = null;
            this.m_OnContactRemovedFromGroupDelegate = null;
            this.m_OnContactAddedToGroupDelegate = null;
            this.m_OnGroupNameChangedDelegate = null;
            this.m_OnGroupRemovedDelegate = null;
            this.m_OnGroupAddedDelegate = null;
        }
    }
}
