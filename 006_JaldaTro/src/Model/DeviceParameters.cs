using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;

namespace JaldaTro.Model
{
    /// <summary>
    /// Verwaltung der geräteinternen Parameter sowie der Kanalparameter eines angeschlossenen Hygrologgers
    /// </summary>
    public class DeviceParameters
    {
        /// <summary>
        /// Address of the writable parameter area. Device parameters start 128 bytes after
        /// START_OS_PARAM, at 2176.
        /// </summary>
        public static readonly int START_OS_PARAM = 2048;
        public static readonly int OS_PARAM_LENGTH = 128;
        public static readonly int START_DEV_PARAM = START_OS_PARAM + OS_PARAM_LENGTH;
        public static readonly int DEV_PARAM_LENGTH = 640;
        private static readonly Encoding _UTF = Encoding.UTF8;
        private readonly byte[] _ParamData;
        /// <summary>
        /// A 32-byte channel block. Multi-byte fields are big-endian, and the object shares the
        /// array passed in rather than copying it.
        /// </summary>
        public class ChannelParameter
        {
            private readonly byte[] _Data;
            public float Offset { get { return BitConverter.ToSingle(Tools.SubArray(_Data, 0, 4, true), 0); } set { byte[] temp = BitConverter.GetBytes(value); Array.Reverse(temp); Array.Copy(temp, 0, _Data, 0, 4); } }
            public float AlarmHi { get { return BitConverter.ToSingle(Tools.SubArray(_Data, 14, 4, true), 0); } set { byte[] temp = BitConverter.GetBytes(value); Array.Reverse(temp); Array.Copy(temp, 0, _Data, 14, 4); } }
            public float AlarmLow { get { return BitConverter.ToSingle(Tools.SubArray(_Data, 18, 4, true), 0); } set { byte[] temp = BitConverter.GetBytes(value); Array.Reverse(temp); Array.Copy(temp, 0, _Data, 18, 4); } }
            public byte Action { get { return _Data[24]; } set { _Data[24] = value; } }
            public byte PhysChannel { get { return _Data[25]; } set { _Data[25] = value; } }
            private enum PhysChannelType : byte
            {
                Nothing = 0,
                Temp1 = 1,
                Temp2 = 2,
                RH1 = 3,
                Temp3 = 152,
                RH2 = 153,
                CO21 = 154,
            }

            /// <summary>
            /// The constructor does not check the length. Accessors need at least 26 bytes to work.
            /// </summary>
            public ChannelParameter(byte[] data)
            {
                _Data = data;
            }

            /// <summary>
            /// Gesamte Datenstruktur des Kanals
            /// </summary>
            /// <returns></returns>
            public byte[] GetData()
            {
                return _Data;
            }

            /// <summary>
            /// Prüft ob der Kanal ein Temperatursensor ist
            /// </summary>
            /// <returns></returns>
            public bool IsTemp()
            {
                if (PhysChannel == (int)PhysChannelType.Temp1) return true;
                if (PhysChannel == (int)PhysChannelType.Temp2) return true;
                if (PhysChannel == (int)PhysChannelType.Temp3) return true;
                return false;
            }

            /// <summary>
            /// Prüft ob der Kanal ein Feuchtesensor ist
            /// </summary>
            /// <returns></returns>
            public bool IsHumi()
            {
                if (PhysChannel == (int)PhysChannelType.RH1) return true;
                if (PhysChannel == (int)PhysChannelType.RH2) return true;
                return false;
            }

            /// <summary>
            /// Prüft ob der Kanal ein CO2-Sensor ist
            /// </summary>
            /// <returns></returns>
            public bool IsCO2()
            {
                if (PhysChannel == (int)PhysChannelType.CO21) return true;
                return false;
            }
        }

        /// <summary>
        /// Eindeutiger Identifikator des Hygrologgers
        /// </summary>
        public uint Cookie { get { return BitConverter.ToUInt32(Tools.SubArray(_ParamData, 0, 4, true), 0); } set { byte[] temp = BitConverter.GetBytes(value); Array.Reverse(temp); Array.Copy(temp, 0, _ParamData, 0, 4); } }
        
        /// <summary>
        /// Big-endian value at bytes 4..5.
        /// </summary>
        public ushort LoggerPin { get { return BitConverter.ToUInt16(Tools.SubArray(_ParamData, 4, 2, true), 0); } set { byte[] temp = BitConverter.GetBytes(value); Array.Reverse(temp); Array.Copy(temp, 0, _ParamData, 4, 2); } }

        /// <summary>
        /// Benutzerdefinierter Beschreibungstext des Hygrologgers 
        /// </summary>
        public string Description { get { List<byte> brr = new List<byte>(); for (int i = 24; i < 44; i++) { if (_ParamData[i] == 255 || _ParamData[i] == 0) break; brr.Add(_ParamData[i]); } return _UTF.GetString(brr.ToArray()).Trim(); } set { byte[] content = _UTF.GetBytes(value.Trim()); for (int i = 0; i < 20; i++) { if (content.Length > i) { _ParamData[24 + i] = content[i]; } else { _ParamData[24 + i] = 0xff; } } if (content.Length < 20) { _ParamData[24 + content.Length] = 0x00; } } }
        
        /// <summary>
        /// NetId des Datenaustausches (momentan auf 1)
        /// </summary>
        public byte HFNet { get { return _ParamData[9]; } set { _ParamData[9] = value; } }

        /// <summary>
        /// Messintervall in dem Messwerte ausgelesen werden
        /// </summary>
        public ushort LogPeriode2Sec { get { return BitConverter.ToUInt16(Tools.SubArray(_ParamData, 10, 2, true), 0); } set { byte[] temp = BitConverter.GetBytes(value); Array.Reverse(temp); Array.Copy(temp, 0, _ParamData, 10, 2); } }
        
        /// <summary>
        /// Bestimmt ob der Hygrologger bei einem HELLO-Update die Zeit von der USB-Box abgleichen soll.
        /// </summary>
        public byte HkBits { get { return _ParamData[23]; } set { _ParamData[23] = value; } }
        
        /// <summary>
        /// Lesezugriff Zeitabstand in Sekunden
        /// </summary>
        public byte HkdReload { get { return _ParamData[21]; } set { _ParamData[21] = value; } }
        
        /// <summary>
        /// Setzt den Hygrologger in einen STOP-Modus.
        /// </summary>
        /// <remarks>
        /// Der Hygrologger lässt sich im STOP-Modus nicht von einer USB-Box aus ansprechen.
        /// Erst nach erneutem setzen über den Hygrologger-Button ist der Hygrologger wieder zugänglich.
        /// </remarks>
        public byte StopMode { get { return _ParamData[45]; } set { _ParamData[45] = value; } }

        /// <summary>
        /// Setzt den Hygrologger in einen LIVE-Modus bei dem regelmäßig ein Messwert gespeichert wird.
        /// </summary>
        public byte LiveMode { get { return _ParamData[44]; } set { _ParamData[44] = value; } }
        
        /// <summary>
        /// Batterie-Gesamtkapazität der verbauten Batterie
        /// </summary>
        public uint Battery_Total { get { return BitConverter.ToUInt32(Tools.SubArray(_ParamData, 128, 4, true), 0); } set { byte[] temp = BitConverter.GetBytes(value); Array.Reverse(temp); Array.Copy(temp, 0, _ParamData, 128, 4); } }
        /// <summary>
        /// Big-endian value at bytes 132..133, used by CalculateRemainingBatteryLife as the
        /// per-tick consumption factor.
        /// </summary>
        public ushort Tick_Uas { get { return BitConverter.ToUInt16(Tools.SubArray(_ParamData, 132, 2, true), 0); } set { byte[] temp = BitConverter.GetBytes(value); Array.Reverse(temp); Array.Copy(temp, 0, _ParamData, 132, 2); } }
        /// <summary>
        /// Big-endian value at bytes 134..135, passed to CalculateRemainingBatteryLife as
        /// sec2sleep.
        /// </summary>
        public ushort Sec2_Sleep { get { return BitConverter.ToUInt16(Tools.SubArray(_ParamData, 134, 2, true), 0); } set { byte[] temp = BitConverter.GetBytes(value); Array.Reverse(temp); Array.Copy(temp, 0, _ParamData, 134, 2); } }

        /// <summary>
        /// Energieverbrauch beim Auslesen des entsprechenden Kanals
        /// </summary>
        public ushort Energy_Meas { get { return BitConverter.ToUInt16(Tools.SubArray(_ParamData, 138, 2, true), 0); } set { byte[] temp = BitConverter.GetBytes(value); Array.Reverse(temp); Array.Copy(temp, 0, _ParamData, 138, 2); } }
        /// <summary>
        /// Big-endian value at bytes 140..141, passed to CalculateRemainingBatteryLife as en3zfp,
        /// where it is weighted by 0.2.
        /// </summary>
        public ushort En3_Zfp { get { return BitConverter.ToUInt16(Tools.SubArray(_ParamData, 140, 2, true), 0); } set { byte[] temp = BitConverter.GetBytes(value); Array.Reverse(temp); Array.Copy(temp, 0, _ParamData, 140, 2); } }
        
        /// <summary>
        /// Zeitpunkt an dem die letzte Batterie eingesetzt wurde
        /// </summary>
        public DateTime LastBatteryChange { get { uint temp = BitConverter.ToUInt32(Tools.SubArray(_ParamData, 154, 4, true), 0); if (temp == 0) return DateTime.MinValue; return new DateTime(1998, 1, 1).AddSeconds(temp); } set { byte[] temp = BitConverter.GetBytes(Convert.ToUInt32(Math.Max((value - new DateTime(1998, 1, 1)).TotalSeconds, 0))); Array.Reverse(temp); Array.Copy(temp, 0, _ParamData, 154, 4); } }
        
        /// <summary>
        /// Batterietyp im Logger (16 Byte)
        /// </summary>
        /// <remarks>
        /// Datenstruktur nicht klar
        /// </remarks>
        public byte[] BatBytes { get { return Tools.SubArray(_ParamData, 340, 16, false); } set { Array.Copy(value, 0, _ParamData, 340, 16); } }
        
        /// <summary>
        /// Liste der Kanäle des Hygrologgers
        /// </summary>
        public List<ChannelParameter> Channels { get; set; }

        /// <summary>
        /// The first 640 bytes are device parameters; shorter input is zero-padded. Every complete
        /// 32-byte block after that becomes a channel. A leftover partial block is ignored, and
        /// input of 640 bytes or less gives no channels.
        /// </summary>
        public DeviceParameters(byte[] paramBytes)
        {
            _ParamData = new byte[DEV_PARAM_LENGTH];

            Array.Copy(paramBytes, 0, _ParamData, 0, Math.Min(DEV_PARAM_LENGTH, paramBytes.Length));

            Channels = new List<ChannelParameter>();
            int channelCount = (paramBytes.Length - DEV_PARAM_LENGTH) / 32;
            for (int i = 0; i < channelCount; i++)
            {
                byte[] channelBytes = new byte[32];
                // Each channel gets its own copy, so later edits do not touch paramBytes.
                Array.Copy(paramBytes, DEV_PARAM_LENGTH + i * 32, channelBytes, 0, 32);
                Channels.Add(new ChannelParameter(channelBytes));
            }
        }

        /// <summary>
        /// Erzeitgt eine Liste von Schreib-Kommandos zum Einstellen aller Parameter.
        /// </summary>
        /// <returns></returns>
        public List<string> CreateWriteParameters()
        {
            // Concatenates the device parameters and channel blocks in the same order the
            // constructor reads them. The block offsets below depend on this order.
            byte[] paramBytes = null;

            using (MemoryStream stream = new MemoryStream(DEV_PARAM_LENGTH + Channels.Count * 32))
            {
                stream.Write(this._ParamData, 0, this._ParamData.Length);
                foreach (ChannelParameter channel in Channels)
                {
                    stream.Write(channel.GetData(), 0, channel.GetData().Length);
                }
                paramBytes = stream.ToArray();
            }

            List<string> result = new List<string>();
            // Splits the data into blocks of up to 128 bytes. For example, 640 plus 3×32 is 736
            // bytes, which makes 6 blocks, the last one 96 bytes.
            double blockCount = Math.Ceiling(paramBytes.Length / 128.0);
            for (int i = 0; i < blockCount; i++)
            {
                // The command format is "w$", a 4-digit hex address, "$", then the data as hex.
                // The first address is 0x0880 (2176), and each block advances it by 128.
                string command = string.Format("w${0:X4}$", START_DEV_PARAM + i * 128);
                for (int j = 0; j < Math.Min(128, paramBytes.Length - i * 128); j++)
                {
                    command += string.Format("{0:X2}", paramBytes[i * 128 + j]);
                }
                result.Add(command);
            }

            return result;
        }

        /// <summary>
        /// Gesamter Parameterspeicher des Hygrologgers als Bytearray
        /// </summary>
        /// <returns></returns>
        public byte[] GetParamBytes()
        {
            // Produces the same layout as CreateWriteParameters, without splitting it into blocks.
            byte[] result = new byte[_ParamData.Length + Channels.Count * 32];
            Array.Copy(_ParamData, result, _ParamData.Length);

            for (int i = 0; i < Channels.Count; i++)
            {
                Array.Copy(Channels[i].GetData(), 0, result, _ParamData.Length + i * 32, 32);
            }

            return result;
        }
    }
}
