/*
 * Two kinds of chat thread, with fixed values 0 and 1.
 */
namespace GalleVio.Chats
{
    public enum ChatThreadType
    {
        KomMicsOption = 0,
        ToolConsulting = 1
    }
}
