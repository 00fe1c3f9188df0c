namespace MessengerAPI
{
    using System.Runtime.InteropServices;

    // The messenger's coclass: the object the host hands to the plug-in's Initialize.
    // Nothing calls its members, so none are declared.
    [ClassInterface(ClassInterfaceType.None)]
    public class MessengerClass
    {
    }
}
