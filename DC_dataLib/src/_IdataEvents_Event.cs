/*
 * An empty interface with no members and no COM attributes.
 */
namespace DC_dataLib
{
    public interface _IdataEvents_Event
    {
    }
}
