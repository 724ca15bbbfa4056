/*
 * Decodes an identify response into device type, firmware version, device time, memory size, write
 * position and energy counter, using the channels from Decode.DecodeMemory. Any channel that is
 * absent leaves its property null.
 */
using System;
using System.Text;

namespace JaldaTro.Model
{
    public class IdentifyEntry
    {
        /// <summary>
        /// Device codes as carried in the high byte of HK_TYP_SW; any other code maps to Unkown.
        /// </summary>
        public enum DeviceType
        {
            Unkown = 0,
            NEO_PROBOX = 100,
            HLRCB = 109,
            HLRCT = 110,
            NEO_MINI_RHT = 111,
            NEO_MINI_T = 112,
            NEO_MIDI = 115
        }
        public uint? Cookie { get; set; }
        public DateTime? DeviceTime { get; set; }
        public DeviceType? Type { get; set; }
        public float? Version { get; set; }
        public uint? MemMax { get; set; }
        public uint? MemPos { get; set; }
        public uint? EnergyCounter { get; set; }

        public IdentifyEntry(string hexdata)
        {
            var decodedValues = Decode.DecodeMemory(hexdata);
            if (decodedValues.ContainsKey(Decode.HK_COOKIE))
            {
                Cookie = Convert.ToUInt32(decodedValues[Decode.HK_COOKIE].ValueInteger.Value);
            }
            if (decodedValues.ContainsKey(Decode.HK_RTC_2))
            {
                DateTime refDate = new DateTime(1998, 1, 1);
                // Uses the same two-second units from the reference date as the HELLO device time.
                DeviceTime = refDate.AddSeconds(decodedValues[Decode.HK_RTC_2].ValueInteger.Value * 2);
            }
            if (decodedValues.ContainsKey(Decode.HK_TYP_SW))
            {
                // On a little-endian machine, arr[0] is the low byte and arr[1] the high byte. The
                // low byte's two hex digits are read as a decimal number and divided by ten: raw
                // 0x6F23 gives version 2.3 and type 111, NEO_MINI_RHT.
                byte[] arr = BitConverter.GetBytes(decodedValues[Decode.HK_TYP_SW].ValueInteger.Value);
                string lowVersion = arr[0].ToString("X2");
                float v = 1.0f;
                // If the digits include A to F, TryParse fails and sets v to 0, so Version becomes
                // 0.
                float.TryParse(lowVersion, out v);
                Version = v/10.0f;
                int tp = arr[1];
                if (Enum.IsDefined(typeof(DeviceType), tp))
                {
                    Type = (DeviceType)tp;
                }
                else
                {
                    Type = DeviceType.Unkown;
                }
            }
            if (decodedValues.ContainsKey(Decode.HK_SAPOS_MEM))
            {
                MemPos = Convert.ToUInt32(decodedValues[Decode.HK_SAPOS_MEM].ValueInteger.Value);
            }
            if (decodedValues.ContainsKey(Decode.HK_MAX_MEM))
            {
                MemMax = Convert.ToUInt32(decodedValues[Decode.HK_MAX_MEM].ValueInteger.Value);
            }
            if (decodedValues.ContainsKey(Decode.HK_ENERGY_CNT))
            {
                EnergyCounter = Convert.ToUInt32(decodedValues[Decode.HK_ENERGY_CNT].ValueInteger.Value);
            }
        }
    }
}
