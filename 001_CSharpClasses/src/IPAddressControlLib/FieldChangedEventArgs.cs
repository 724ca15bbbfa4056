namespace IPAddressControlLib
{
    /// <summary>
    /// Handler for changes to one field's value.
    /// </summary>
    public delegate void FieldChangedEventHandler(object sender, FieldChangedEventArgs e);
}
