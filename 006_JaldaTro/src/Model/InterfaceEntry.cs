/*
 * Decodes the USB box's answer to an information query into serial number, interface type,
 * firmware version and box clock. It also records how far the box clock is from UTC, so the box's
 * current time can be estimated later.
 */
using System;
using System.Text;

namespace JaldaTro.Model
{
    /// <summary>
    /// Dekodieren der Informationsabfrage beim Einlesen der USB-Box
    /// </summary>
    public class InterfaceEntry
    {
        public enum EInterfaceType
        {
            Unknow = 0,
            USBDongle = 120,
            ProBox = 128,
            ProBox2 = 228
        }
        public enum EInterfaceFreq
        {
            F433MHz,
            F915MHz,
            NOTDEFINED
        }

        public uint Serial { get; set; }
        public EInterfaceType Type { get; set; }
        public EInterfaceFreq Frequency { get; set; }
        public float Version { get; set; }
        public DateTime InterfaceTime { get; set; }
        public TimeSpan SWInterfaceTimeDiff { get; set; }

        /// <summary>
        /// Current box time, estimated as UTC plus the offset measured at decode time. Without
        /// HK_RTC_2 the offset is zero and this equals UtcNow.
        /// </summary>
        public DateTime SWInterfaceTimeLive
        {
            get
            {
                return DateTime.UtcNow + SWInterfaceTimeDiff;
            }
        }

        public InterfaceEntry(string hexdata, string fullInfo)
        {
            // Defaults come first, so an absent channel leaves Unknow, NaN, F433MHz or MinValue.
            Type = EInterfaceType.Unknow;
            Version = float.NaN;
            Frequency = EInterfaceFreq.F433MHz;
            InterfaceTime = DateTime.MinValue;

            var decodedValues = Decode.DecodeMemory(hexdata);
            if (decodedValues.ContainsKey(Decode.HK_DONGLESNO))
            {
                Serial = Convert.ToUInt32(decodedValues[Decode.HK_DONGLESNO].ValueInteger.Value);
            }
            // When both serial channels are present, HK_SNO wins because it is assigned last; with
            // neither, Serial stays 0.
            if (decodedValues.ContainsKey(Decode.HK_SNO))
            {
                Serial = Convert.ToUInt32(decodedValues[Decode.HK_SNO].ValueInteger.Value);
            }
            if (decodedValues.ContainsKey(Decode.HK_TYP_SW))
            {
                byte[] arr = BitConverter.GetBytes(decodedValues[Decode.HK_TYP_SW].ValueInteger.Value);
                string lowVersion = arr[0].ToString("X2");
                float v = 1.0f;
                float.TryParse(lowVersion, out v);
                Version = v/10.0f;
                // Decoded as in IdentifyEntry: the low byte gives the version and the high byte
                // the type, so 228 gives ProBox2.
                Type = Enum.IsDefined(typeof(EInterfaceType), (int)arr[1]) ? (EInterfaceType)arr[1] : EInterfaceType.Unknow;
            }
            if (decodedValues.ContainsKey(Decode.HK_RTC_2))
            {
                DateTime refDate = new DateTime(1998, 1, 1);
                InterfaceTime = refDate.AddSeconds(decodedValues[Decode.HK_RTC_2].ValueInteger.Value * 2);
                // Positive when the box clock is ahead of UTC: a box 30 seconds ahead gives +30
                // seconds.
                SWInterfaceTimeDiff = InterfaceTime - DateTime.UtcNow;
            }
        }

    }
}
