using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace IPAddressControlLib
{
    /// <summary>
    /// An edit box for an IPv4 address: four numeric fields with dots between them. Text gives
    /// and takes the address as "a.b.c.d" ("..." when it is empty); a change of any field raises
    /// FieldChangedEvent and TextChanged.
    /// </summary>
    public class IPAddressControl : UserControl
    {
        public const int FieldCount = 4;

        public event FieldChangedEventHandler FieldChangedEvent;

        private readonly FieldControl[] _fieldControls = new FieldControl[FieldCount];
        private readonly Rectangle[] _dotBounds = new Rectangle[FieldCount - 1];
        private bool _allowInternalTab;
        private bool _autoHeight = true;
        private bool _readOnly;

        public IPAddressControl()
        {
            BackColor = SystemColors.Window;
            BorderStyle = BorderStyle.Fixed3D;

            SuspendLayout();
            for (int index = 0; index < FieldCount; index++)
            {
                var fieldControl = new FieldControl(index);
                fieldControl.CedeFocusEvent += OnCedeFocus;
                fieldControl.TextChangedEvent += OnFieldTextChanged;
                _fieldControls[index] = fieldControl;
                Controls.Add(fieldControl);
            }
            UpdateTabStops();
            UpdateColors();
            ResumeLayout(false);
            AdjustSize();
            LayoutControls();
        }

        /// <summary>
        /// True: the Tab key moves from field to field inside the control. False: Tab leaves the
        /// control, and the fields are reached by typing, the arrow keys or the mouse.
        /// </summary>
        [DefaultValue(false)]
        public bool AllowInternalTab
        {
            get { return _allowInternalTab; }
            set
            {
                _allowInternalTab = value;
                UpdateTabStops();
            }
        }

        /// <summary>
        /// True: the height follows the font, as a text box's does.
        /// </summary>
        [DefaultValue(true)]
        public bool AutoHeight
        {
            get { return _autoHeight; }
            set
            {
                _autoHeight = value;
                AdjustSize();
            }
        }

        [DefaultValue(false)]
        public bool ReadOnly
        {
            get { return _readOnly; }
            set
            {
                _readOnly = value;
                foreach (FieldControl fieldControl in _fieldControls)
                {
                    fieldControl.ReadOnly = value;
                }
            }
        }

        /// <summary>
        /// The address as its four fields joined by dots. Setting it splits the text at the dots;
        /// fields without a part are left empty.
        /// </summary>
        [Bindable(true)]
        [Browsable(true)]
        [EditorBrowsable(EditorBrowsableState.Always)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
        public override string Text
        {
            get
            {
                if (_fieldControls[FieldCount - 1] == null)
                {
                    return base.Text;
                }
                string[] parts = new string[FieldCount];
                for (int index = 0; index < FieldCount; index++)
                {
                    parts[index] = _fieldControls[index].Text;
                }
                return string.Join(".", parts);
            }
            set
            {
                if (_fieldControls[FieldCount - 1] == null)
                {
                    base.Text = value;
                    return;
                }
                string[] parts = (value ?? string.Empty).Split('.');
                for (int index = 0; index < FieldCount; index++)
                {
                    _fieldControls[index].Text = index < parts.Length ? parts[index].Trim() : string.Empty;
                }
            }
        }

        protected override void OnBackColorChanged(EventArgs e)
        {
            base.OnBackColorChanged(e);
            UpdateColors();
        }

        protected override void OnForeColorChanged(EventArgs e)
        {
            base.OnForeColorChanged(e);
            UpdateColors();
        }

        /// <summary>
        /// Draws the dots between the fields.
        /// </summary>
        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            foreach (Rectangle dot in _dotBounds)
            {
                TextRenderer.DrawText(e.Graphics, ".", Font, dot, ForeColor, BackColor,
                    TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter | TextFormatFlags.NoPadding);
            }
        }

        protected override void OnFontChanged(EventArgs e)
        {
            base.OnFontChanged(e);
            AdjustSize();
            LayoutControls();
        }

        protected override void OnSizeChanged(EventArgs e)
        {
            base.OnSizeChanged(e);
            LayoutControls();
        }

        protected override void OnGotFocus(EventArgs e)
        {
            base.OnGotFocus(e);
            _fieldControls[0].Focus();
        }

        protected override void SetBoundsCore(int x, int y, int width, int height, BoundsSpecified specified)
        {
            if (_autoHeight && _fieldControls[FieldCount - 1] != null)
            {
                height = CalculatedHeight();
            }
            base.SetBoundsCore(x, y, width, height, specified);
        }

        private void OnCedeFocus(int fieldIndex, Direction direction, Selection selection, Action action)
        {
            int next = direction == Direction.Forward ? fieldIndex + 1 : fieldIndex - 1;
            if (next < 0 || next >= FieldCount)
            {
                return;
            }
            _fieldControls[next].TakeFocus(selection, action);
        }

        private void OnFieldTextChanged(int fieldIndex, string newText)
        {
            FieldChangedEvent?.Invoke(this, new FieldChangedEventArgs(fieldIndex, newText));
            OnTextChanged(EventArgs.Empty);
        }

        private int CalculatedHeight()
        {
            int border = 0;
            switch (BorderStyle)
            {
                case BorderStyle.Fixed3D:
                    border = SystemInformation.Border3DSize.Height * 2;
                    break;
                case BorderStyle.FixedSingle:
                    border = SystemInformation.BorderSize.Height * 2;
                    break;
            }
            return _fieldControls[0].PreferredHeight + border + 3;
        }

        private void AdjustSize()
        {
            if (_autoHeight && _fieldControls[FieldCount - 1] != null)
            {
                Height = CalculatedHeight();
            }
        }

        /// <summary>
        /// Places the fields and dots in a row, centred in the client area; where the area is too
        /// narrow, the fields share its width.
        /// </summary>
        private void LayoutControls()
        {
            if (_fieldControls[FieldCount - 1] == null)
            {
                return;
            }
            int fieldWidth = TextRenderer.MeasureText("888", Font, Size.Empty, TextFormatFlags.NoPadding).Width + 4;
            int dotWidth = TextRenderer.MeasureText(".", Font, Size.Empty, TextFormatFlags.NoPadding).Width + 2;
            int fieldHeight = _fieldControls[0].PreferredHeight;
            fieldWidth = Math.Min(fieldWidth, (ClientSize.Width - (FieldCount - 1) * dotWidth) / FieldCount);
            int totalWidth = FieldCount * fieldWidth + (FieldCount - 1) * dotWidth;

            int x = Math.Max(0, (ClientSize.Width - totalWidth) / 2);
            int y = Math.Max(0, (ClientSize.Height - fieldHeight) / 2);

            for (int index = 0; index < FieldCount; index++)
            {
                _fieldControls[index].SetBounds(x, y, Math.Max(0, fieldWidth), fieldHeight);
                x += fieldWidth;
                if (index < FieldCount - 1)
                {
                    _dotBounds[index] = new Rectangle(x, y, dotWidth, fieldHeight);
                    x += dotWidth;
                }
            }
            Invalidate();
        }

        private void UpdateTabStops()
        {
            for (int index = 0; index < FieldCount; index++)
            {
                _fieldControls[index].TabStop = index == 0 || _allowInternalTab;
            }
        }

        private void UpdateColors()
        {
            foreach (FieldControl fieldControl in _fieldControls)
            {
                if (fieldControl != null)
                {
                    fieldControl.BackColor = BackColor;
                    fieldControl.ForeColor = ForeColor;
                }
            }
        }
    }
}
