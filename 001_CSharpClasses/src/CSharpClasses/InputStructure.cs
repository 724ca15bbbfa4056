/*
 * Plain data holders for a mail message's header summary with read flag and attachment count, and
 * for one attachment's position, path and name.
 */
using System;

namespace CSharpClasses
{
    public class MailEnvelop
    {
        public string id; // UNIQUE Id
        public DateTime date; // Mon, 24 Jul 2006 00:48:51
        public string from;
        public string subject;
        public bool unread;
        public int atts;
    }

    public class MailAttach
    {
        public int position;
        public string path;
        public string name;
    }
}
