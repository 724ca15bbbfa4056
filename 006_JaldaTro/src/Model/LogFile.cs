/*
 * Holds the header column names and the parsed rows of a decoded log file.
 */
using System.Collections.Generic;

namespace JaldaTro.Model
{
    public class LogFile
    {
        public string[] HeaderItems { get; set; }
        public List<LogItem> LogEntries { get; set; }

        public LogFile()
        {
            this.LogEntries = new List<LogItem>();
        }
    }
}
