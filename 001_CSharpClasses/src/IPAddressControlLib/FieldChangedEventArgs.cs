namespace IPAddressControlLib
{
    /// <summary>
    /// Handler for changes to one field's value.
    /// </summary>
    public delegate void FieldChangedEventHandler(object sender, FieldChangedEventArgs e);

    /// <summary>
    /// Names the field whose text changed and gives its new text.
    /// </summary>
    public class FieldChangedEventArgs : System.EventArgs
    {
        public FieldChangedEventArgs(int fieldIndex, string text)
        {
            FieldIndex = fieldIndex;
            Text = text;
        }

        public int FieldIndex { get; }

        public string Text { get; }
    }
}
