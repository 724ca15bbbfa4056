/*
 * Reads the fields of a logger HELLO message out of the channel dictionary built by
 * Decode.DecodeMemory. HelloEntry takes the age, serial number, signal strength and net id.
 * HelloLiveEntry decodes the same hex string again for measured values, device time and battery
 * data. Each property stays null when its channel is absent.
 */
using System;

namespace JaldaTro.Model
{
    /// <summary>
    /// Dekodieren der Daten aus einem Hygrologger-HELLO
    /// </summary>
    public class HelloEntry
    {
        /// <summary>
        /// Sek. seit letztem HELLO
        /// </summary>
        public uint? AGE_ND { get; set; }

        /// <summary>
        /// Serienummer des Hygrologger
        /// </summary>
        public uint? Serial { get; set; }

        /// <summary>
        /// Aktuelle Signalstärke beim Empfang
        /// </summary>
        public uint? Signal { get; set; }

        /// <summary>
        /// NetId der im Hygrologger konfiguriert ist
        /// </summary>
        public uint? NetId { get; set; }

        /// <summary>
        /// Formatierter Wert der Serien-Nummer
        /// </summary>
        public string SerialString { get { return string.Format("{0:X}", Serial); } }

        /// <summary>
        /// Expects the HELLO payload as a hex string.
        /// </summary>
        public HelloEntry(string hexdata)
        {
            var decodedValues = Decode.DecodeMemory(hexdata);
            if (decodedValues.ContainsKey(Decode.HK_AGE_ND))
            {
                AGE_ND = Convert.ToUInt32(decodedValues[Decode.HK_AGE_ND].ValueInteger.Value);
            }
            if (decodedValues.ContainsKey(Decode.HK_SNO))
            {
                Serial = Convert.ToUInt32(decodedValues[Decode.HK_SNO].ValueInteger.Value);
            }
            if (decodedValues.ContainsKey(Decode.HK_SIGNAL))
            {
                Signal = Convert.ToUInt32(decodedValues[Decode.HK_SIGNAL].ValueInteger.Value);
            }
            if (decodedValues.ContainsKey(Decode.HK_NET))
            {
                NetId = Convert.ToUInt32(decodedValues[Decode.HK_NET].ValueInteger.Value);
            }
        }

    }

    /// <summary>
    /// A HELLO that also carries live measurements and battery state.
    /// </summary>
    public class HelloLiveEntry : HelloEntry
    {
        /// <summary>
        /// Sek. seit letztem HELLO
        /// </summary>
        public uint? AGE { get; set; }
        public DateTime? UpdateDate { get; set; }
        public float? Value0 { get; set; }
        public float? Value1 { get; set; }
        public float? Value2 { get; set; }
        public float? BatteryUsed { get; set; }
        public float? Voltage { get; set; }

        /// <summary>
        /// True when at least one of the three measurement channels was present.
        /// </summary>
        public bool HasValue()
        {
            return Value0.HasValue || Value1.HasValue || Value2.HasValue;
        }

        public HelloLiveEntry(string hexdata)
            : base(hexdata)
        {
            // The base constructor has already decoded the same string; this second decode reads
            // the additional channels.
            var decodedValues = Decode.DecodeMemory(hexdata);
            // Channels 0 to 2 are read as float records.
            if (decodedValues.ContainsKey(0))
            {
                Value0 = decodedValues[0].ValueFloat.Value;
            }
            if (decodedValues.ContainsKey(1))
            {
                Value1 = decodedValues[1].ValueFloat.Value;
            }
            if (decodedValues.ContainsKey(2))
            {
                Value2 = decodedValues[2].ValueFloat.Value;
            }
            if (decodedValues.ContainsKey(Decode.HK_AGE))
            {
                AGE = Convert.ToUInt32(decodedValues[Decode.HK_AGE].ValueInteger.Value);
            }
            if (decodedValues.ContainsKey(Decode.HK_RTC_DEVICE))
            {
                DateTime refDate = new DateTime(1998, 1, 1);
                // The device clock counts two-second units from the fixed reference date, so a raw
                // value of 100 gives 200 seconds after it.
                UpdateDate = refDate.AddSeconds(decodedValues[Decode.HK_RTC_DEVICE].ValueInteger.Value*2);
            }
            if (decodedValues.ContainsKey(Decode.HK_BAT))
            {
                // Millivolts become volts: 3600 gives 3.6.
                Voltage = decodedValues[Decode.HK_BAT].ValueInteger.Value / 1000.0f;
            }
            if (decodedValues.ContainsKey(Decode.HK_BAT_USED))
            {
                // The value is stored in tenths: 125 gives 12.5.
                BatteryUsed = decodedValues[Decode.HK_BAT_USED].ValueInteger.Value / 10f;
            }
        }
    }
}
