/*
 * Event arguments carrying a message object together with its Type.
 */
using System;

namespace DirectMessageController
{
    public class MyEventArgs : EventArgs
    {
        public object objMessage { get; set; }
        public Type objMessageType { get; set; }
    }
}
