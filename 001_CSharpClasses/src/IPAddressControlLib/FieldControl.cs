using System;
using System.Windows.Forms;

namespace IPAddressControlLib
{
    /// <summary>
    /// One of the four numeric fields of an IPAddressControl. It takes up to three digits with a
    /// value of at most 255 and asks its owner to move the focus on (CedeFocusEvent) when the
    /// caret leaves it by the arrow keys, backspace, a dot or a full field.
    /// </summary>
    internal class FieldControl : TextBox
    {
        public const int MaximumValue = 255;

        public event CedeFocusHandler CedeFocusEvent;
        public event TextChangedHandler TextChangedEvent;

        /// <summary>
        /// Set while a typed digit is being inserted, so that only typing (not setting Text)
        /// moves on to the next field when this one is full.
        /// </summary>
        private bool _typing;

        public FieldControl(int fieldIndex)
        {
            FieldIndex = fieldIndex;
            BorderStyle = BorderStyle.None;
            MaxLength = 3;
            TextAlign = HorizontalAlignment.Center;
        }

        public int FieldIndex { get; }

        /// <summary>
        /// Takes the focus from a neighbour field. Trim removes the last digit (backspace at the
        /// start of the next field), Home and End place the caret, Selection.All selects the text.
        /// </summary>
        public void TakeFocus(Selection selection, Action action)
        {
            Focus();

            switch (action)
            {
                case Action.Trim:
                    if (TextLength > 0)
                    {
                        Text = Text.Substring(0, TextLength - 1);
                    }
                    SelectionStart = TextLength;
                    break;
                case Action.Home:
                    SelectionStart = 0;
                    SelectionLength = 0;
                    break;
                case Action.End:
                    SelectionStart = TextLength;
                    SelectionLength = 0;
                    break;
            }

            if (selection == Selection.All)
            {
                SelectAll();
            }
        }

        protected override void OnKeyDown(KeyEventArgs e)
        {
            base.OnKeyDown(e);

            bool atStart = SelectionStart == 0 && SelectionLength == 0;
            bool atEnd = SelectionStart == TextLength && SelectionLength == 0;

            switch (e.KeyCode)
            {
                case Keys.Left:
                    if (atStart)
                    {
                        SendCedeFocus(Direction.Reverse, Selection.None, Action.End);
                        e.SuppressKeyPress = true;
                    }
                    break;
                case Keys.Right:
                    if (atEnd)
                    {
                        SendCedeFocus(Direction.Forward, Selection.None, Action.Home);
                        e.SuppressKeyPress = true;
                    }
                    break;
                case Keys.Back:
                    if (atStart)
                    {
                        SendCedeFocus(Direction.Reverse, Selection.None, Action.Trim);
                        e.SuppressKeyPress = true;
                    }
                    break;
            }
        }

        protected override void OnKeyPress(KeyPressEventArgs e)
        {
            if (char.IsDigit(e.KeyChar))
            {
                _typing = true;
            }
            else if (e.KeyChar == '.' || e.KeyChar == ' ')
            {
                // A dot ends the field, as it does in a written address.
                if (TextLength > 0 && SelectionLength == 0)
                {
                    SendCedeFocus(Direction.Forward, Selection.All, Action.None);
                }
                e.Handled = true;
            }
            else if (!char.IsControl(e.KeyChar))
            {
                e.Handled = true;
            }

            base.OnKeyPress(e);
        }

        protected override void OnKeyUp(KeyEventArgs e)
        {
            _typing = false;
            base.OnKeyUp(e);
        }

        protected override void OnTextChanged(EventArgs e)
        {
            // Pasted or assigned text keeps its digits only, and a value above 255 becomes 255.
            string digits = string.Empty;
            foreach (char c in Text)
            {
                if (char.IsDigit(c))
                {
                    digits += c;
                }
            }
            if (digits.Length > MaxLength)
            {
                digits = digits.Substring(0, MaxLength);
            }
            if (digits.Length > 0 && int.Parse(digits) > MaximumValue)
            {
                digits = MaximumValue.ToString();
            }
            if (digits != Text)
            {
                Text = digits;
                SelectionStart = TextLength;
                return;
            }

            base.OnTextChanged(e);
            TextChangedEvent?.Invoke(FieldIndex, Text);

            if (_typing && TextLength == MaxLength && SelectionStart == TextLength)
            {
                _typing = false;
                SendCedeFocus(Direction.Forward, Selection.All, Action.None);
            }
        }

        private void SendCedeFocus(Direction direction, Selection selection, Action action)
        {
            CedeFocusEvent?.Invoke(FieldIndex, direction, selection, action);
        }
    }
}
