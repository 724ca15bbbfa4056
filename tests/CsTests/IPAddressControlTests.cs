using System;
using System.Reflection;
using System.Windows.Forms;
using IPAddressControlLib;
using Xunit;

namespace CsTests
{
    // frmEditNetworkSettings and frmCRP show the address in an IPAddressControl: the user types it
    // field by field and the form reads it back through Text.
    public class IPAddressControlTests
    {
        private const int WM_KEYDOWN = 0x100;
        private const int WM_KEYUP = 0x101;
        private const int WM_CHAR = 0x102;

        // Hands each key to the control that has the focus, as the message loop would.
        private static void Type(Form form, string keys)
        {
            MethodInfo wndProc = typeof(Control).GetMethod("WndProc", BindingFlags.Instance | BindingFlags.NonPublic);
            foreach (char key in keys)
            {
                Control focused = form.ActiveControl;
                while (focused is ContainerControl container && container.ActiveControl != null)
                {
                    focused = container.ActiveControl;
                }
                Keys code = key == '\b' ? Keys.Back : key == '.' ? Keys.OemPeriod : Keys.D0 + (key - '0');
                foreach (var message in new[]
                {
                    Message.Create(focused.Handle, WM_KEYDOWN, (IntPtr)(int)code, IntPtr.Zero),
                    Message.Create(focused.Handle, WM_CHAR, (IntPtr)key, IntPtr.Zero),
                    Message.Create(focused.Handle, WM_KEYUP, (IntPtr)(int)code, IntPtr.Zero)
                })
                {
                    wndProc.Invoke(focused, new object[] { message });
                }
                Application.DoEvents();
            }
        }

        [Fact]
        public void TakesATypedAddressFieldByFieldAndGivesItBackThroughText()
        {
            using (var form = new Form())
            {
                var control = new IPAddressControl { AllowInternalTab = false, Text = "..." };
                int changes = 0;
                control.TextChanged += (s, e) => changes++;
                form.Controls.Add(control);
                form.Show();
                control.Focus();
                Application.DoEvents();

                // A dot and a full third digit both move on to the next field.
                Type(form, "10.0.2167");
                Assert.Equal("10.0.216.7", control.Text);
                Assert.True(changes > 0);

                // Backspace at the start of a field removes the last digit of the field before it.
                Type(form, "\b\b");
                Assert.Equal("10.0.21.", control.Text);
            }
        }

        [Fact]
        public void SetTextSplitsAtTheDotsAndCapsAFieldAt255()
        {
            var control = new IPAddressControl();
            control.Text = "192.168.300.5";
            Assert.Equal("192.168.255.5", control.Text);
            control.Text = "172.16";
            Assert.Equal("172.16..", control.Text);
        }
    }
}
