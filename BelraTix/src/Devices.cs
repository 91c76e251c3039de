/*
 * Declares an empty internal class with no members.
 */
namespace BelraTix
{
    class Devices
    {
    }
}
