/*
 * Turns raw device answers into values. DecodeMemory converts a hex string into bytes and reads
 * them as a chain of tagged records. Each tag byte picks a channel number and says whether a
 * 2-byte integer, a 4-byte integer or a 4-byte float follows. The first record per channel goes
 * into a dictionary, which the HELLO, identify and interface entry classes query by the HK_
 * channel numbers. DecodeLogfile instead runs an external decoder program on a log file and parses
 * the CSV it writes into a LogFile, so DecoderPath and DecoderExecutable must be set before
 * calling it.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Globalization;
using System.IO;
using System.Linq;

namespace JaldaTro.Model
{
    /// <summary>
    /// Implementierung des Decoders der USB Neo-Box
    /// </summary>
    public static class Decode
    {
        #region Konstanten
        /// <summary>
        /// Speichergröße des Geräts (4 Byte)
        /// </summary>
        internal static readonly int HK_MAX_MEM = 128;
        /// <summary>
        /// Speicheradresse des Schreibzeigers
        /// </summary>
        internal static readonly int HK_SAPOS_MEM = 130;
        /// <summary>
        /// Seit dem letzten HELLO sind die übergebenen MWs alt (4 Byte)
        /// </summary>
        internal static readonly int HK_AGE_ND = 136;
        /// <summary>
        /// Aktuelle Gerätezeit (4 Byte)
        /// </summary>
        internal static readonly int HK_RTC_DEVICE = 137;
        /// <summary>
        /// Gerätespezifische Kennung (4 Byte)
        /// </summary>
        internal static readonly int HK_DONGLESNO = 139;
        /// <summary>
        /// Energieverbrauchsmesserlesen
        /// </summary>
        internal static readonly int HK_ENERGY_CNT = 140;
        /// <summary>
        /// Seriennummer des Geräts (4 Byte)
        /// </summary>
        internal static readonly int HK_SNO = 141;
        /// <summary>
        /// Cookie des Geräts (4 Byte)
        /// </summary>
        internal static readonly int HK_COOKIE = 142;
        /// <summary>
        /// Aktuelle Zeit des Geräts (4 Byte)
        /// </summary>
        internal static readonly int HK_RTC_2 = 143;
        /// <summary>
        /// Verbrauchte Energie (2 Byte)
        /// </summary>
        internal static readonly int HK_BAT_USED = 147;
        /// <summary>
        /// Netz-Id (2 Byte)
        /// </summary>
        internal static readonly int HK_NET = 149;
        /// <summary>
        /// Sek. seit letzem HELLO (2 Byte)
        /// </summary>
        internal static readonly int HK_AGE = 152;
        /// <summary>
        /// Batteriespannung (2 Byte)
        /// </summary>
        internal static readonly int HK_BAT = 155;
        /// <summary>
        /// Code des Geräts u. Version des Prgr. (2 Byte)
        /// </summary>
        internal static readonly int HK_TYP_SW = 156;
        /// <summary>
        /// Signal Strength (2 Byte)
        /// </summary>
        internal static readonly int HK_SIGNAL = 159;
        #endregion

        /// <summary>
        /// Returns a map from channel number to decoded entry. An empty string yields an empty
        /// dictionary: the loop body runs once, ReadByte returns -1 and nothing is added.
        /// </summary>
        internal static Dictionary<int, ChannelEntry> DecodeMemory(string hex)
        {
            // Tools.HexStringToByteArray drops an odd trailing hex digit, since it converts only
            // whole pairs.
            byte[] data = Tools.HexStringToByteArray(hex);
            Dictionary<int, ChannelEntry> result = new Dictionary<int, ChannelEntry>();

            int decodeErrors = 0;
            MemoryStream tempStream = new MemoryStream(data);
            do
            {
                // Each record starts with one tag byte. The Get...Entry call then consumes the
                // value bytes, so the next pass starts on the next tag.
                int nr = tempStream.ReadByte();

                // At the end of the stream ReadByte returns -1, and nothing is added for it.
                if (nr >= 0 && nr <= 255)
                {
                    // Tags 0xC0 to 0xFF carry 2-byte values. The low six bits give 0 to 63, and 48
                    // to 63 are shifted to 144 to 159. Example: 0xF3 gives 51, then 147
                    // (HK_BAT_USED).
                    if (nr >= 192)
                    {
                        nr = nr & 0x3F;
                        if (nr >= 0x30)
                        {
                            nr = nr + 96;
                        }
                        // Only shifted numbers can reach 136 here, because unshifted ones are at
                        // most 47. So channels 144 to 159 decode as unsigned and channels 0 to 47
                        // as signed.
                        if (nr >= 136)
                        {
                            ChannelEntry uShortEntry = GetUShortEntry(nr, tempStream);
                            decodeErrors += SafeAddDictionary(uShortEntry, result);
                        }
                        else
                        {
                            ChannelEntry shortEntry = GetShortEntry(nr, tempStream);
                            decodeErrors += SafeAddDictionary(shortEntry, result);
                        }
                    }
                    else if (nr < 127)
                    {
                        // Tags 0 to 126 carry a 4-byte float for the channel with the same number;
                        // the mask leaves them unchanged.
                        nr = nr & 0x7F;

                        ChannelEntry floatEntry = GetFloatEntry(nr, tempStream);
                        decodeErrors += SafeAddDictionary(floatEntry, result);
                    }
                    else
                    {
                        // Tags 127 to 191 carry 4-byte signed integers. The low six bits give 0 to
                        // 63, and 48 to 63 move to 128 to 143. Example: 0xB0 gives 48, then 128
                        // (HK_MAX_MEM); 0x8D gives channel 13.
                        nr = nr & 0x3F;
                        if (nr >= 48)
                        {
                            nr = 80 + nr;
                        }

                        ChannelEntry intEntry = GetIntEntry(nr, tempStream);
                        decodeErrors += SafeAddDictionary(intEntry, result);
                    }
                }
            } while (tempStream.Position < tempStream.Length);

            return result;

        }

        /// <summary>
        /// Keeps the first entry for a channel number. A later record with the same number is
        /// dropped and reported as 1 instead of 0.
        /// </summary>
        private static int SafeAddDictionary(ChannelEntry entry, Dictionary<int, ChannelEntry> result)
        {
            if (!result.ContainsKey(entry.Nr))
            {
                result.Add(entry.Nr, entry);
                return 0;
            }
            return 1;
        }

        /// <summary>
        /// Reads a 2-byte value stored high byte first and maps it from offset binary to signed:
        /// raw 0x8000 gives 0, and raw 0x0000 gives -32768.
        /// </summary>
        private static ChannelEntry GetShortEntry(int nr, Stream ms)
        {
            byte[] buffer = new byte[2];

            // If the stream ends early, the unread bytes of the fresh buffer stay zero.
            ms.Read(buffer, 0, buffer.Length);
            // On a little-endian machine, reversing puts the first byte read into the high
            // position for BitConverter.
            Array.Reverse(buffer);
            int value = BitConverter.ToUInt16(buffer, 0);

            // The raw value is read unsigned, so this result stays within short range. For
            // example, raw 0x7FFF (32767) decodes to -1.
            value = value - short.MaxValue - 1;
            return new ChannelEntry() { Nr = nr, ValueInteger = value };
        }

        /// <summary>
        /// Uses the same byte order and offset as GetShortEntry, but masks the result back into 0
        /// to 65535.
        /// </summary>
        private static ChannelEntry GetUShortEntry(int nr, Stream ms)
        {
            byte[] buffer = new byte[2];

            ms.Read(buffer, 0, buffer.Length);
            Array.Reverse(buffer);
            int value = BitConverter.ToUInt16(buffer, 0);

            // Subtracting 32768 and keeping the low 16 bits flips the top bit: raw 0x0000 gives
            // 32768, raw 0x8000 gives 0, and raw 0x7FFF gives 65535.
            value = (value - short.MaxValue - 1) & 0xFFFF;
            return new ChannelEntry() { Nr = nr, ValueInteger = value };
        }

        /// <summary>
        /// Reads 4 bytes, high byte first, as a two's complement integer with no offset.
        /// </summary>
        private static ChannelEntry GetIntEntry(int nr, Stream ms)
        {
            byte[] buffer = new byte[4];

            ms.Read(buffer, 0, buffer.Length);
            Array.Reverse(buffer);
            int value = BitConverter.ToInt32(buffer, 0);

            return new ChannelEntry() { Nr = nr, ValueInteger = value };
        }

        /// <summary>
        /// Reads 4 bytes, high byte first, as an IEEE 754 single-precision float.
        /// </summary>
        private static ChannelEntry GetFloatEntry(int nr, Stream ms)
        {
            byte[] buffer = new byte[4];

            ms.Read(buffer, 0, buffer.Length);
            Array.Reverse(buffer);
            float value = BitConverter.ToSingle(buffer, 0);

            return new ChannelEntry() { Nr = nr, ValueFloat = value };
        }

        /// <summary>
        /// Runs the external decoder on the given file and expects it to write a CSV with the same
        /// base name in the same folder. Returns null when no decoder path is set or no CSV
        /// appears.
        /// </summary>
        internal static LogFile DecodeLogfile(string filename)
        {
            if (string.IsNullOrEmpty(DecoderPath)) return null;

            string decoderPath = Path.Combine(DecoderPath, DecoderExecutable);
            string outputPath = Path.GetDirectoryName(filename);
            // For an input named log.bin, the expected output is log.csv next to it.
            outputPath = Path.Combine(outputPath, Path.GetFileNameWithoutExtension(filename) + ".csv");

            // The file name is wrapped in quotes so that a path with spaces reaches the decoder as
            // one argument.
            Process decoder = Process.Start(
                new ProcessStartInfo()
                {
                    FileName = decoderPath,
                    Arguments = string.Format("\"{0}\"", filename),
                    CreateNoWindow = true,
                    UseShellExecute = false,
                    RedirectStandardOutput = true
                });
            // Output is redirected and read to the end before waiting for the process to exit, so
            // large output cannot fill the pipe and block the process.
            decoder.StandardOutput.ReadToEnd();
            decoder.WaitForExit();

            if (File.Exists(outputPath))
            {
                string[] lines = File.ReadAllLines(outputPath);
                // Both the input file and the CSV are deleted once the lines are in memory. When
                // no CSV exists, the input file is left in place.
                File.Delete(filename);
                File.Delete(outputPath);

                return ParseCSVFile(lines);

            }

            return null;

        }

        /// <summary>
        /// The first line starting with "no", in any letter case, becomes the header. Lines
        /// starting with "&lt;" and any later header lines are skipped, and every other line is a
        /// data line.
        /// </summary>
        private static LogFile ParseCSVFile(string[] lines)
        {
            List<string> dataLines = new List<string>();
            string header = "";
            foreach (string line in lines)
            {
                if (line.StartsWith("<")) continue;
                if (line.ToLower().StartsWith("no"))
                {
                    if (string.IsNullOrEmpty(header))
                    {
                        header = line;
                    }
                    continue;
                }
                dataLines.Add(line);
            }

            // Values use a comma as decimal separator, so "21,5" parses as 21.5.
            NumberFormatInfo floatingPointInfo = new NumberFormatInfo();
            floatingPointInfo.NumberDecimalSeparator = ",";

            LogFile result = new LogFile();
            // Empty header fields are removed, while data lines keep their empty fields so column
            // positions stay in place.
            result.HeaderItems = header.Split(new char[] { ';' }, StringSplitOptions.RemoveEmptyEntries);

            foreach (string line in dataLines)
            {
                // Column 1 holds the timestamp and columns 2 onward hold the values. Column 0 is
                // not used. A line with fewer than two columns is skipped.
                string[] items = line.Split(new char[] { ';' }, StringSplitOptions.None);
                if (items.Length < 2) continue;
                LogItem logItem = new LogItem();
                // A timestamp that does not match dd.MM.yyyy HH:mm:ss leaves MinValue.
                logItem.TimeStamp = DateTime.MinValue;
                DateTime value;
                if (DateTime.TryParseExact(items[1], "dd.MM.yyyy HH:mm:ss", CultureInfo.InvariantCulture, DateTimeStyles.AssumeLocal, out value))
                {
                    logItem.TimeStamp = value;
                }
                // The first two header items match column 0 and the timestamp, so there is one
                // value per remaining header item. Example: a header with 5 items gives 3 values
                // from columns 2 to 4, and a missing or unparsable cell stays NaN.
                logItem.Values = new float[result.HeaderItems.Length - 2];
                for (int i = 0; i < logItem.Values.Length; i++)
                {
                    logItem.Values[i] = float.NaN;

                    float floatValue;
                    if (items.Length > i + 2 && float.TryParse(items[i + 2], NumberStyles.Float, floatingPointInfo, out floatValue))
                    {
                        logItem.Values[i] = floatValue;
                    }
                }

                result.LogEntries.Add(logItem);
            }

            return result;
        }

        /// <summary>
        /// One decoded record, where Nr is the channel number. ValueInteger is set for 2- and
        /// 4-byte integer records and ValueFloat for float records, while the other stays null, so
        /// a reader must use the property that matches the record type.
        /// </summary>
        internal class ChannelEntry
        {
            public int Nr { get; set; }
            public int? ValueInteger { get; set; }
            public float? ValueFloat { get; set; }
        }

        /// <summary>
        /// Folder of the external decoder; DecodeLogfile returns null while this is null or empty.
        /// </summary>
        public static string DecoderPath { get; set; }

        /// <summary>
        /// File name of the decoder program, combined with DecoderPath.
        /// </summary>
        public static string DecoderExecutable { get; set; }
    }
}
