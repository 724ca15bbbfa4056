using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Runtime.InteropServices;

namespace CSharpClasses
{
    /// <summary>
    /// Sends a mail through the system's Simple MAPI (MAPI32.DLL): Logon, AddRecip and Attach for
    /// each recipient and file, Send, Logoff. A MAPI error throws a Win32Exception with the MAPI
    /// code; where MAPI32.DLL is missing the first call throws DllNotFoundException.
    /// </summary>
    public class RoMapi
    {
        private const int MAPI_TO = 1;
        private const int MAPI_CC = 2;
        private const int SUCCESS_SUCCESS = 0;

        private IntPtr _session = IntPtr.Zero;
        private IntPtr _windowHandle = IntPtr.Zero;
        private readonly List<MapiRecipDesc> _recipients = new List<MapiRecipDesc>();
        private readonly List<string> _attachments = new List<string>();

        /// <summary>
        /// Opens a MAPI session for the window hwnd (IntPtr.Zero: no owner window).
        /// </summary>
        public void Logon(IntPtr hwnd)
        {
            _windowHandle = hwnd;
            Check(MAPILogon(hwnd, null, null, 0, 0, ref _session));
        }

        /// <summary>
        /// Adds a recipient. With address null MAPI resolves the name; cc true makes it a copy.
        /// </summary>
        public void AddRecip(string name, string address, bool cc)
        {
            var recipient = new MapiRecipDesc
            {
                recipClass = cc ? MAPI_CC : MAPI_TO,
                name = name,
                address = address
            };
            _recipients.Add(recipient);
        }

        /// <summary>
        /// Adds a file to send with the mail.
        /// </summary>
        public void Attach(string path)
        {
            _attachments.Add(path);
        }

        /// <summary>
        /// Sends the mail with the recipients and files added so far, then forgets them.
        /// </summary>
        public void Send(string subject, string noteText)
        {
            var message = new MapiMessage
            {
                subject = subject,
                noteText = noteText
            };
            IntPtr recipients = IntPtr.Zero;
            IntPtr files = IntPtr.Zero;
            try
            {
                recipients = ToArray(_recipients, out message.recipCount);
                message.recips = recipients;

                var fileDescs = new List<MapiFileDesc>();
                foreach (string path in _attachments)
                {
                    fileDescs.Add(new MapiFileDesc
                    {
                        position = -1,
                        path = path,
                        name = System.IO.Path.GetFileName(path)
                    });
                }
                files = ToArray(fileDescs, out message.fileCount);
                message.files = files;

                Check(MAPISendMail(_session, _windowHandle, message, 0, 0));
            }
            finally
            {
                FreeArray<MapiRecipDesc>(recipients, _recipients.Count);
                FreeArray<MapiFileDesc>(files, _attachments.Count);
                _recipients.Clear();
                _attachments.Clear();
            }
        }

        /// <summary>
        /// Closes the session that Logon opened.
        /// </summary>
        public void Logoff()
        {
            if (_session != IntPtr.Zero)
            {
                IntPtr session = _session;
                _session = IntPtr.Zero;
                Check(MAPILogoff(session, _windowHandle, 0, 0));
            }
        }

        private static void Check(int code)
        {
            if (code != SUCCESS_SUCCESS)
            {
                throw new Win32Exception(code, "MAPI error " + code);
            }
        }

        private static IntPtr ToArray<T>(List<T> items, out int count)
        {
            count = items.Count;
            if (count == 0)
            {
                return IntPtr.Zero;
            }
            int size = Marshal.SizeOf(typeof(T));
            IntPtr block = Marshal.AllocHGlobal(size * count);
            for (int index = 0; index < count; index++)
            {
                Marshal.StructureToPtr(items[index], new IntPtr(block.ToInt64() + index * size), false);
            }
            return block;
        }

        private static void FreeArray<T>(IntPtr block, int count)
        {
            if (block == IntPtr.Zero)
            {
                return;
            }
            int size = Marshal.SizeOf(typeof(T));
            for (int index = 0; index < count; index++)
            {
                Marshal.DestroyStructure(new IntPtr(block.ToInt64() + index * size), typeof(T));
            }
            Marshal.FreeHGlobal(block);
        }

        [DllImport("MAPI32.DLL", CharSet = CharSet.Ansi)]
        private static extern int MAPILogon(IntPtr hwnd, string profileName, string password, int flags, int reserved, ref IntPtr session);

        [DllImport("MAPI32.DLL", CharSet = CharSet.Ansi)]
        private static extern int MAPISendMail(IntPtr session, IntPtr hwnd, MapiMessage message, int flags, int reserved);

        [DllImport("MAPI32.DLL", CharSet = CharSet.Ansi)]
        private static extern int MAPILogoff(IntPtr session, IntPtr hwnd, int flags, int reserved);

        [StructLayout(LayoutKind.Sequential, CharSet = CharSet.Ansi)]
        private class MapiMessage
        {
            public int reserved;
            public string subject;
            public string noteText;
            public string messageType;
            public string dateReceived;
            public string conversationID;
            public int flags;
            public IntPtr originator;
            public int recipCount;
            public IntPtr recips;
            public int fileCount;
            public IntPtr files;
        }

        [StructLayout(LayoutKind.Sequential, CharSet = CharSet.Ansi)]
        private class MapiRecipDesc
        {
            public int reserved;
            public int recipClass;
            public string name;
            public string address;
            public int eIDSize;
            public IntPtr entryID;
        }

        [StructLayout(LayoutKind.Sequential, CharSet = CharSet.Ansi)]
        private class MapiFileDesc
        {
            public int reserved;
            public int flags;
            public int position;
            public string path;
            public string name;
            public IntPtr type;
        }
    }
}
