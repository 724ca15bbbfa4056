/*
 * Declares an internal delegate receiving a field index and that field's new text.
 */
namespace IPAddressControlLib
{
    internal delegate void TextChangedHandler(int fieldIndex, string newText);
}
