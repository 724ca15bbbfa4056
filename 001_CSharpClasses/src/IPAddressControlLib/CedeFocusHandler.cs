/*
 * Declares an internal delegate taking a field index, Direction, Selection and Action, plus the
 * two enums it uses.
 */
using System;

namespace IPAddressControlLib
{
    internal delegate void CedeFocusHandler(int fieldIndex, Direction direction, Selection selection, Action action);

    internal enum Selection
    {
        None,
        All
    }

    internal enum Action
    {
        None,
        Trim,
        Home,
        End
    }
}
