/*
 * Gives typed access to a ProBox configuration block held as raw bytes and turns the block back
 * into write commands. Properties read and write directly in the array passed to the constructor,
 * so changes also appear in the caller's array.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net;
using System.Text;

namespace JaldaTro.Model
{
    /// <summary>
    /// Verwaltung der Konfigurationsparameter für die USB-Box bzw der Datendienst-Software
    /// </summary>
    public class ProBoxFileParameters
    {
        private static readonly Encoding _UTF = Encoding.UTF8;
        private readonly byte[] _ParamData;
        /// <summary>
        /// Stored high byte first, hence the reversal.
        /// </summary>
        public uint Cookie { get { return BitConverter.ToUInt32(Tools.SubArray(_ParamData, 128, 4, true), 0); } set { byte[] temp = BitConverter.GetBytes(value); Array.Reverse(temp); Array.Copy(temp, 0, _ParamData, 128, 4); } }
        /// <summary>
        /// Addresses are stored in network order and copied without reversal. The array must reach
        /// at least byte 304 for all properties to work.
        /// </summary>
        public IPAddress IP { get { return new IPAddress(Tools.SubArray(_ParamData, 288, 4, false)); } set { Array.Copy(value.GetAddressBytes(), 0, _ParamData, 288, 4); } }
        public IPAddress Netmask { get { return new IPAddress(Tools.SubArray(_ParamData, 292, 4, false)); } set { Array.Copy(value.GetAddressBytes(), 0, _ParamData, 292, 4); } }
        public IPAddress Gateway { get { return new IPAddress(Tools.SubArray(_ParamData, 296, 4, false)); } set { Array.Copy(value.GetAddressBytes(), 0, _ParamData, 296, 4); } }
        public IPAddress DNS { get { return new IPAddress(Tools.SubArray(_ParamData, 300, 4, false)); } set { Array.Copy(value.GetAddressBytes(), 0, _ParamData, 300, 4); } }
        public bool DHCP { get { return _ParamData[304] == 1; } set { _ParamData[304] = (byte)(value ? 1 : 0); } }

        public ProBoxFileParameters(byte[] paramBytes)
        {
            _ParamData = paramBytes;
        }

        public List<string> CreateWriteParameters()
        {
            List<string> result = new List<string>();
            double blockCount = Math.Ceiling(_ParamData.Length / 128.0);
            for (int i = 0; i < blockCount; i++)
            {
                // Each command is "w :" followed by up to 128 bytes as uppercase hex: 300 bytes
                // give three commands of 128, 128 and 44 bytes.
                string command = "w :";
                for (int j = 0; j < Math.Min(128, _ParamData.Length - i * 128); j++)
                {
                    command += string.Format("{0:X2}", _ParamData[i * 128 + j]);
                }
                result.Add(command);
            }
            return result;
        }
    }
}
