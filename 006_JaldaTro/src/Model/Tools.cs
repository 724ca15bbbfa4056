using System;
using System.Collections.Generic;
using System.Linq;

namespace JaldaTro.Model
{
    public static class Tools
    {
        /// <summary>
        /// Essentielle Funktion zum umwandeln von einem HEX-String in ein konkretes Bytearray
        /// </summary>
        /// <param name="instr">Zu wandelnder HEX-String</param>
        /// <returns></returns>
        public static byte[] HexStringToByteArray(string instr)
        {
            List<byte> retval = new List<byte>();
            // Reads two hex characters per byte; an odd final character is ignored. Non-hex
            // characters make Convert.ToByte throw.
            for (int i = 0; i < (instr.Length / 2); i++)
            {
                retval.Add(Convert.ToByte(instr.Substring(i * 2, 2), 16));
            }
            return retval.ToArray();
        }

        /// <summary>
        /// Ausschneiden von Bytes aus einem Bytearray
        /// </summary>
        /// <param name="data">Ursprüngliche Daten</param>
        /// <param name="start">Startindex</param>
        /// <param name="length">Gesamtlänge</param>
        /// <param name="reverse">Wendet die Daten an (für Endianität)</param>
        /// <returns></returns>
        public static byte[] SubArray(byte[] data, int start, int length, bool reverse = false)
        {
            byte[] temp = new byte[length];
            Array.Copy(data, start, temp, 0, length);
            if (reverse) Array.Reverse(temp);
            return temp;
        }

        /// <summary>
        /// Berechnet die aktuell verbleibende Lebensdauer
        /// </summary>
        /// <param name="energyCount">Von Hygrologger ausgelesenener Zählerstand der Batterieentladung</param>
        /// <param name="battTotal">Gesamtkapazität der Batterie</param>
        /// <param name="energyMeas">Stromverbrauch bei einer Messung</param>
        /// <param name="sec2sleep">Zeit im Schlafmodus</param>
        /// <param name="en3zfp">diverser Stromverbrauch</param>
        /// <param name="logPeriode2Sec">aktuelles Messintervall in Sekunden</param>
        /// <param name="batOffset">Offset der je nach Batterie auf den tatsächlichen Ladezustand hinzugerechnet wird.</param>
        /// <returns></returns>
        public static TimeSpan CalculateRemainingBatteryLife(uint energyCount, uint battTotal, ushort energyMeas, ushort sec2sleep, ushort en3zfp, ushort logPeriode2Sec, uint batOffset = 0)
        {
            // In Prozent umgewandelter Entladestand
            double batUsed = (double)energyCount / (double)battTotal;

            // Im Gerät verbliebene Reserve der Batterie
            double batLeft = (double)battTotal * (1 - batUsed - batOffset / 100.0);

            // Stromverbrauch pro Messung
            double watt = energyMeas + ((double)sec2sleep + (en3zfp * 0.2)) * (double)logPeriode2Sec;
            // Clamped to at least 1 to avoid dividing by zero.
            watt = Math.Max(1, watt);

            // Anzahl der noch möglichen Messungen
            double time = batLeft / (watt);

            // Verbleibende Zeit in der der Hygrologger noch läuft
            return TimeSpan.FromSeconds(Math.Max(((double)logPeriode2Sec * 2 * time), 0));
        }
    }
}
