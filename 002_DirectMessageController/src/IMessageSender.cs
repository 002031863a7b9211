/*
 * Two-step contract: FillMessage loads a source object, then GetMessage formats it.
 */
using System;

namespace DirectMessageController
{
    public interface IMessageSender
    {
        void FillMessage(object pobjMessage, Type pobjMessageType);
        string GetMessage();
    }
}
