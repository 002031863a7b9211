/*
 * Contract for handlers that each take one raw byte array.
 */
namespace DirectMessageController
{
    public interface IMessageProcessor
    {
        void MessageProcess(byte[] pobjByte);
    }
}
