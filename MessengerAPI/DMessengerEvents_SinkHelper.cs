namespace MessengerAPI
{
    using System.Runtime.InteropServices;

    [ClassInterface(ClassInterfaceType.None)]
    public sealed class DMessengerEvents_SinkHelper : DMessengerEvents
    {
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
        public int m_dwCookie;

        public void OnUnreadEmailChange(MUAFOLDER a, int b, ref bool c)
        {
            if (this.m_OnUnreadEmailChangeDelegate != null)
            {
                this.m_OnUnreadEmailChangeDelegate(a, b, ref c);
            }
        }

        public void OnContactPhoneChange(int a, object b, MPHONE_TYPE c, string d)
        {
            if (this.m_OnContactPhoneChangeDelegate != null)
            {
                this.m_OnContactPhoneChangeDelegate(a, b, c, d);
            }
        }

        public void OnContactPagerChange(int a, object b, bool c)
        {
            if (this.m_OnContactPagerChangeDelegate != null)
            {
                this.m_OnContactPagerChangeDelegate(a, b, c);
            }
        }

        public void OnContactBlockChange(int a, object b, bool c)
        {
            if (this.m_OnContactBlockChangeDelegate != null)
            {
                this.m_OnContactBlockChangeDelegate(a, b, c);
            }
        }

        public void OnContactPropertyChange(int a, object b, MCONTACTPROPERTY c, object d)
        {
            if (this.m_OnContactPropertyChangeDelegate != null)
            {
                this.m_OnContactPropertyChangeDelegate(a, b, c, d);
            }
        }

        public void OnContactStatusChange(object a, MISTATUS b)
        {
            if (this.m_OnContactStatusChangeDelegate != null)
            {
                this.m_OnContactStatusChangeDelegate(a, b);
            }
        }

        public void OnContactFriendlyNameChange(int a, object b, string c)
        {
            if (this.m_OnContactFriendlyNameChangeDelegate != null)
            {
                this.m_OnContactFriendlyNameChangeDelegate(a, b, c);
            }
        }

        public void OnMyPropertyChange(int a, MCONTACTPROPERTY b, object c)
        {
            if (this.m_OnMyPropertyChangeDelegate != null)
            {
                this.m_OnMyPropertyChangeDelegate(a, b, c);
            }
        }

        public void OnMyPhoneChange(MPHONE_TYPE a, string b)
        {
            if (this.m_OnMyPhoneChangeDelegate != null)
            {
                this.m_OnMyPhoneChangeDelegate(a, b);
            }
        }

        public void OnMyStatusChange(int a, MISTATUS b)
        {
            if (this.m_OnMyStatusChangeDelegate != null)
            {
                this.m_OnMyStatusChangeDelegate(a, b);
            }
        }

        public void OnMyFriendlyNameChange(int a, string b)
        {
            if (this.m_OnMyFriendlyNameChangeDelegate != null)
            {
                this.m_OnMyFriendlyNameChangeDelegate(a, b);
            }
        }

        public void OnContactListRemove(int a, object b)
        {
            if (this.m_OnContactListRemoveDelegate != null)
            {
                this.m_OnContactListRemoveDelegate(a, b);
            }
        }

        public void OnContactListAdd(int a, object b)
        {
            if (this.m_OnContactListAddDelegate != null)
            {
                this.m_OnContactListAddDelegate(a, b);
            }
        }

        public void OnSignout()
        {
            if (this.m_OnSignoutDelegate != null)
            {
                this.m_OnSignoutDelegate();
            }
        }

        public void OnSignin(int a)
        {
            if (this.m_OnSigninDelegate != null)
            {
                this.m_OnSigninDelegate(a);
            }
        }

        public void OnAppShutdown()
        {
            if (this.m_OnAppShutdownDelegate != null)
            {
                this.m_OnAppShutdownDelegate();
            }
        }

        public void OnIMWindowContactRemoved(object a, object b)
        {
            if (this.m_OnIMWindowContactRemovedDelegate != null)
            {
                this.m_OnIMWindowContactRemovedDelegate(a, b);
            }
        }

        public void OnIMWindowContactAdded(object a, object b)
        {
            if (this.m_OnIMWindowContactAddedDelegate != null)
            {
                this.m_OnIMWindowContactAddedDelegate(a, b);
            }
        }

        public void OnIMWindowDestroyed(object a)
        {
            if (this.m_OnIMWindowDestroyedDelegate != null)
            {
                this.m_OnIMWindowDestroyedDelegate(a);
            }
        }

        public void OnIMWindowCreated(object a)
        {
            if (this.m_OnIMWindowCreatedDelegate != null)
            {
                this.m_OnIMWindowCreatedDelegate(a);
            }
        }

        public void OnContactRemovedFromGroup(int a, object b, object c)
        {
            if (this.m_OnContactRemovedFromGroupDelegate != null)
            {
                this.m_OnContactRemovedFromGroupDelegate(a, b, c);
            }
        }

        public void OnContactAddedToGroup(int a, object b, object c)
        {
            if (this.m_OnContactAddedToGroupDelegate != null)
            {
                this.m_OnContactAddedToGroupDelegate(a, b, c);
            }
        }

        public void OnGroupNameChanged(int a, object b)
        {
            if (this.m_OnGroupNameChangedDelegate != null)
            {
                this.m_OnGroupNameChangedDelegate(a, b);
            }
        }

        public void OnGroupRemoved(int a, object b)
        {
            if (this.m_OnGroupRemovedDelegate != null)
            {
                this.m_OnGroupRemovedDelegate(a, b);
            }
        }

        public void OnGroupAdded(int a, object b)
        {
            if (this.m_OnGroupAddedDelegate != null)
            {
                this.m_OnGroupAddedDelegate(a, b);
            }
        }

        internal DMessengerEvents_SinkHelper()
        {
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
