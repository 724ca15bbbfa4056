/*
 * One log row: its timestamp and its measured values in header order.
 */
using System;

namespace JaldaTro.Model
{
    public class LogItem
    {
        public DateTime TimeStamp { get; set; }
        public float[] Values { get; set; }
    }
}
