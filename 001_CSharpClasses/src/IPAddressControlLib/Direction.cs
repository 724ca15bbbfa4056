/*
 * Two-valued direction, Forward or Reverse, taken by CedeFocusHandler.
 */
namespace IPAddressControlLib
{
    internal enum Direction
    {
        Forward,
        Reverse
    }
}
