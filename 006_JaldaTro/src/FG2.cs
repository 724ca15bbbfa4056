/*
 * Drives a network interface over a plain TCP text protocol to discover attached devices and to
 * read or change their parameters, clocks, log memory and firmware. Each public method wraps a
 * private worker, and every worker talks through Tranceive, which sends one newline-terminated
 * command and collects replies until a "$RES:" or "$ERROR" marker or a timeout. Device commands
 * follow one sequence: select the device with "s$1d 0 $netId $serial", pick an area with a "g"
 * command, run the operation, send "p" when it succeeded, then send DEFAULT_SETUP_STRING. All of
 * this shares one socket, so Connect must succeed before any other call, and calls must not
 * overlap.
 */
using JaldaTro.Model;
using System;
using System.Collections.Generic;
using System.Net.Sockets;
using System.Text;
using System.Threading;
namespace JaldaTro {
    public class FG2 {
        public static readonly int DEFAULT_PORT = 8766;
        private static readonly string LOG_NAME = "fg2log.txt";
        /// <summary>
        /// Sent before each hello scan and as the last step of every device command sequence, even
        /// after a failure, so the next operation starts from the same interface setup.
        /// </summary>
        private static readonly string DEFAULT_SETUP_STRING = "s7 0 $1 $0";
        private static readonly string DEFAULT_SETUP_STRING_OLD = "s5 0 $1 $0";
        private Socket _Client;
        private string _Address;
        private int _Port;
        /// <summary>
        /// Environment.TickCount value recorded when the socket was last closed; InternalConnect
        /// reads it to keep at least 2000 ms between a close and the next connect.
        /// </summary>
        private int _LastClose;
        /// <summary>
        /// Filled only by a successful InternalConnect and cleared when connecting fails; the
        /// par-file, parameter-write and CO2 methods refuse to run while it is null.
        /// </summary>
        public InterfaceEntry InterfaceInfos {
            get;
            private set;
        }
        private bool? WriteProt;
        public FG2(string addr, int port) {
            _Address = addr;
            _Port = port;
            _LastClose = 0;
        }

        public FG2(string addr) : this(addr, DEFAULT_PORT) { }
        public bool Connect() {
            return InternalConnect();
        }
        public void Disconnect() {
            InternalDisconnect();
        }
        public InterfaceEntry ReadInterfaceInfos() {
            //接続したときに保存される情報で済ますことにした
            return InterfaceInfos;
        }
        public List<HelloEntry> ReadHelloList() {
            return GetHelloList(2000);
        }
        /// <summary>
        /// h1は機械固有のユニックスタイムを出力しているだけなので、時刻の調整とかはやらない
        /// </summary>
        /// <returns></returns>
        public List<HelloLiveEntry> ReadHelloLiveList() {
            return GetHelloLiveList(2000);
        }

        /// <summary>
        /// The interface serial from the connect greeting names the directory searched for the
        /// newest par file, so this returns null until Connect has succeeded.
        /// </summary>
        public ProBoxFileParameters ReadProBoxNetParameters() {
            if (InterfaceInfos != null) {
                return GetDeviceParametersFromParFile(InterfaceInfos.Serial);
            }
            return null;
        }

        /// <summary>
        /// The &amp;&amp; short-circuits, so nothing is sent while no interface is known and the
        /// result is false.
        /// </summary>
        public bool WriteProBoxNetParameters(ProBoxFileParameters proboxparams) {
            return (InterfaceInfos != null) && ProgrammParametersFromParFile(InterfaceInfos.Serial, proboxparams);
        }

        public bool WriteInterfaceTime(DateTime dt) {
            return ProgrammInterfaceTime(dt);
        }

        public DeviceParameters ReadDeviceParameters(uint serial, uint netId) {
            return GetDeviceParameters(serial, netId);
        }
        /// <summary>
        /// Sプレフィックスなしのデバイスの識別
        /// </summary>
        /// <param name="serial"></param>
        /// <param name="netId"></param>
        /// <returns></returns>
        public IdentifyEntry ReadIdentifyDevice(uint serial, uint netId) {
            return GetIdentifyDevice(serial, netId);
        }
        public bool WriteDeviceTime(uint serial, uint netId, DateTime dt) {
            return ProgrammDeviceTime(serial, netId, dt);
        }
        public bool WriteParameters(uint serial, uint netId, DeviceParameters devparams) {
            return ProgrammParameters(serial, netId, devparams);
        }
        /// <summary>
        /// ZOパネルのCO2校正
        /// </summary>
        /// <param name="serial"></param>
        /// <param name="netId"></param>
        /// <param name="refValue"></param>
        /// <returns></returns>
        public bool AdjustCO2(uint serial, uint netId, int refValue) {
            return (InterfaceInfos != null) && WriteAdjustCO2(serial, netId, refValue);
        }
        /// <summary>
        /// Succeeds only when the raw log was fetched to a file path and the decoder turned that
        /// file into a non-null LogFile; on any failure logfile is null and the result is false.
        /// </summary>
        public bool ReadLogFile(uint serial, uint netId, out LogFile logfile, Action<int> progressCallback = null) {
            string filePath = null;
            if (GetDeviceLogData(serial, netId, out filePath, progressCallback) && (filePath != null)) {
                logfile = Decode.DecodeLogfile(filePath);
                return (logfile != null);
            }
            logfile = null;
            return false;
        }

        /// <summary>
        /// Same as ReadLogFile except that the raw data is fetched with the incremental "m-1"
        /// request, which skips the identify step and the memory end position.
        /// </summary>
        public bool ReadLogFileIncrementalMode(uint serial, uint netId, out LogFile logfile, Action<int> progressCallback = null) {
            string filePath = null;
            if (GetDeviceLogDataIncrementalMode(serial, netId, out filePath, progressCallback) && (filePath != null)) {
                logfile = Decode.DecodeLogfile(filePath);
                return (logfile != null);
            }
            logfile = null;
            return false;
        }

        public bool ClearFlash(uint serial, uint netId) {
            return ClearMemoryFlash(serial, netId);
        }

        /// <summary>
        /// Firmware is uploaded first and the device is told to update only when that upload
        /// succeeded, so a failed upload never triggers an update.
        /// </summary>
        public bool UpdateFirmware(uint serial, uint netId, string file) {
            bool res = UploadDeviceFirmware(serial, file);
            if (res) {
                res = UpdateDeviceFirmware(serial, netId);
            }
            return res;
        }

        private InterfaceEntry GetInterfaceInfos() {
            // Asks the interface for its info block and uses the first line starting with "#0
            // INFO"; the text after its first 9 characters, trimmed, becomes the entry and the
            // whole reply is kept with it; null when no such line appears.
            string[] response = Tranceive("i").Answer.Split(new char[] { '\n' }, StringSplitOptions.RemoveEmptyEntries);
            foreach (string line in response) {
                if (line.StartsWith("#0 INFO")) {
                    return new InterfaceEntry(line.Substring(9).Trim(), string.Join(Environment.NewLine, response));
                }
            }
            return null;
        }

        private InterfaceEntry GetInterfaceInfosFromConnect(string connectText) {
            // A greeting is accepted only if it has a colon and at least one newline; everything
            // after the first colon, trimmed, is passed as the entry text.
            if (!string.IsNullOrEmpty(connectText) && connectText.Contains(":") && connectText.Contains("\n")) {
                return new InterfaceEntry(connectText.Substring(connectText.IndexOf(":") + 1).Trim(), connectText);
            }
            return null;
        }

        private List<HelloEntry> GetHelloList(int sleep) {
            // The setup string is sent first and the wait of sleep milliseconds gives the
            // interface time before "h" is asked for the list; public callers pass 2000.
            TranceiveResult result = Tranceive(DEFAULT_SETUP_STRING);
            if (sleep > 0) {
                Thread.Sleep(sleep);
            }
            string response = Tranceive("h").Answer;
            List<HelloEntry> serials = new List<HelloEntry>();
            string[] lines = response.Split(new char[] { '\n' }, StringSplitOptions.RemoveEmptyEntries);
            foreach (string line in lines) {
                // Only lines starting with a dot are entries; the dot is stripped before parsing,
                // and every other line, including the "$RES:" line, is ignored, so no match gives
                // an empty list.
                if (line.StartsWith(".")) {
                    HelloEntry hello = new HelloEntry(line.Substring(1));
                    serials.Add(hello);
                }
            }
            return serials;
        }

        private List<HelloLiveEntry> GetHelloLiveList(int sleep) {
            TranceiveResult result = Tranceive(DEFAULT_SETUP_STRING);
            if (sleep > 0) {
                Thread.Sleep(sleep);
            }
            // Same sequence as GetHelloList but with the "h1" request and HelloLiveEntry parsing.
            string response = Tranceive("h1").Answer;
            List<HelloLiveEntry> serials = new List<HelloLiveEntry>();
            string[] lines = response.Split(new char[] { '\n' }, StringSplitOptions.RemoveEmptyEntries);
            foreach (string line in lines) {
                if (line.StartsWith(".")) {
                    HelloLiveEntry hello = new HelloLiveEntry(line.Substring(1));
                    serials.Add(hello);
                }
            }
            return serials;
        }

        private ProBoxFileParameters GetDeviceParametersFromParFile(uint serial) {
            ProBoxFileParameters proboxparams = null;
            string parfile = null;
            // The directory path uses the serial in uppercase hex, for example serial 6699
            // (0x1A2B) gives "\1A2B\par".
            string dir = string.Format("\\{0:X}\\par", serial);
            TranceiveResult result = Tranceive(string.Format("g {0}", dir));
            if (result.RESCode == 1) {
                result = Tranceive("l");
                if (result.RESCode == 1) {
                    string[] lines = result.Answer.Split(new char[] { '\n' }, StringSplitOptions.RemoveEmptyEntries);
                    List<string> oldFiles = new List<string>();
                    foreach (string line in lines) {
                        // A listing line counts only if it starts with a dot and contains the hex
                        // serial; the file name is the text between the first and second double
                        // quote.
                        if (line.StartsWith(".") && line.Contains(string.Format("{0:X}", serial))) {
                            oldFiles.Add(line.Split('\"')[1]);
                        }
                    }
                    // Sorts numerically by the part of the file name after the hex serial and one
                    // separator character, so "1A2B_12" ranks above "1A2B_5" where a text sort
                    // would not; a name whose remainder is not a number makes long.Parse throw out
                    // of this method.
                    oldFiles.Sort((p1, p2) => { return Comparer<long>.Default.Compare((long.Parse(System.IO.Path.GetFileNameWithoutExtension(p1).Substring(string.Format("{0:X}", serial).Length + 1))), (long.Parse(System.IO.Path.GetFileNameWithoutExtension(p2).Substring(string.Format("{0:X}", serial).Length + 1)))); });
                    if (oldFiles.Count > 0) {
                        // After the ascending sort the last element has the highest number and is
                        // the one read.
                        parfile = oldFiles[oldFiles.Count - 1];
                    }
                }
            }
            if (!string.IsNullOrEmpty(parfile)) {
                result = Tranceive(string.Format("g {0}\\{1}", dir, parfile));
                if (result.RESCode == 1) {
                    // "m 0 -1" is sent with -1 as the end value; the reply's dotted lines carry
                    // hex after the first colon, and these pieces are joined in order and
                    // converted into the bytes handed to ProBoxFileParameters.
                    result = Tranceive("m 0 -1");
                    if (result.RESCode == 1) {
                        string[] lines = result.Answer.Split(new char[] { '\n' }, StringSplitOptions.RemoveEmptyEntries);
                        StringBuilder ssb = new StringBuilder();
                        foreach (string line in lines) {
                            if (line.StartsWith(".") && line.IndexOf(":") > 0) {
                                ssb.Append(line.Split(':')[1]);
                            }
                        }
                        proboxparams = new ProBoxFileParameters(Tools.HexStringToByteArray(ssb.ToString()));
                    }
                }
            }
            return proboxparams;
        }

        private bool ProgrammParametersFromParFile(uint serial, ProBoxFileParameters proboxparams) {
            // Always writes to the fixed "{serial}_newpar.f2p" name inside the same par directory
            // used for reading.
            string file = string.Format("\\{0:X}\\par\\{0:X}_newpar.f2p", serial);
            TranceiveResult result = Tranceive(string.Format("g {0}", file));
            if (result.RESCode == 1) {
                result = Tranceive("c");
                if (result.RESCode == 1) {
                    bool success = true;
                    // Each write command must answer with code 1; the first failure stops the loop
                    // and the method returns false without sending "Q".
                    List<string> cmds = proboxparams.CreateWriteParameters();
                    foreach (string cmd in cmds) {
                        result = Tranceive(cmd);
                        if (result.RESCode != 1) {
                            success = false;
                            break;
                        }
                    }
                    if (success) {
                        result = Tranceive("Q");
                        // Success is signalled by result code -5 after "Q", not by 1 as for the
                        // other commands here.
                        return result.RESCode == -5;
                    }
                }
            }
            return false;
        }

        private bool ProgrammInterfaceTime(DateTime time) {
            // Converts the time to whole seconds since the fixed epoch in the code, halved and
            // truncated; 3 s after the epoch gives 1.5 and "t1", 10 s gives "t5", and any time
            // before the epoch is clamped to "t0". The 30000 ms timeout only covers the wait for
            // the first reply data, because Tranceive resets it to 10000 once data arrives.
            ulong secs = (ulong)Math.Max(((time - new DateTime(1998, 1, 1)).TotalSeconds / 2.0), 0.0);
            string cmd = string.Format("t{0}", secs);
            TranceiveResult result = Tranceive(cmd, null, 30000);
            return result.RESCode == 1;
        }

        private bool UploadDeviceFirmware(uint serial, string file) {
            if (System.IO.File.Exists(file)) {
                // When connected to this machine the file is copied into the decoder's
                // nddata\{serial}\par folder, overwriting an older copy, instead of being sent
                // over the socket.
                if (_Address.Equals("127.0.0.1") || _Address.Equals("localhost")) {
                    string dirPath = System.IO.Path.Combine(System.IO.Path.Combine(System.IO.Path.Combine(Decode.DecoderPath, "nddata"), serial.ToString("X")), "par");
                    if (!System.IO.Directory.Exists(dirPath)) {
                        System.IO.Directory.CreateDirectory(dirPath);
                    }
                    System.IO.File.Copy(file, System.IO.Path.Combine(dirPath, string.Format("{0:X}_firmware.bin", serial)), true);
                    return true;
                }
                byte[] data = System.IO.File.ReadAllBytes(file);
                // Builds the remote path "{serial}\par\{serial}_firmware.bin" with the platform
                // separator, and "c" is sent after "g" to prepare that file for the "w" writes.
                string path = System.IO.Path.Combine(string.Format("{0:X}", serial), "par");
                path = System.IO.Path.Combine(path, string.Format("{0:X}_firmware.bin", serial));
                TranceiveResult result = Tranceive(string.Format("g {0}", path));
                if (result.RESCode == 1) {
                    result = Tranceive("c");
                    if (result.RESCode == 1) {
                        // The file is sent in 128-byte chunks, each as "w :" plus two uppercase
                        // hex digits per byte; a 300-byte file gives ceil(300/128) = 3 commands
                        // with 128, 128 and 44 bytes.
                        int num = (int)Math.Ceiling(data.Length / 128.0);
                        for (int i = 0; i < num; i++) {
                            string cmd = "w :";
                            // The Min bound keeps the last chunk from reading past the end of the
                            // data.
                            for (int j = 0; j < Math.Min(128, data.Length - (i * 128)); j++) {
                                cmd += string.Format("{0:X2}", data[(i * 128) + j]);
                            }
                            result = Tranceive(cmd);
                            // A failed chunk stops the upload at once, leaving the remote file
                            // partly written, and the method returns false.
                            if (result.RESCode != 1) {
                                return false;
                            }
                        }
                        return true;
                    }
                }
            }
            return false;
        }

        private IdentifyEntry GetIdentifyDevice(uint serial, uint netId) {
            IdentifyEntry identEntry = null;
            // Selects the device by hex netId and hex serial, for example netId 5 and serial
            // 0x1234 give "s$1d 0 $5 $1234"; the same selector starts every device command
            // sequence in this class.
            string cmd = string.Format("s$1d 0 ${0:X} ${1:X}", netId, serial);
            TranceiveResult result = Tranceive(cmd);
            result = Tranceive("g3");
            string response = Tranceive("m").Answer;
            // The first dotted line of the "m" reply is parsed as the identify entry and "p" is
            // sent only when the reply holds neither "ERROR" nor "CANCELED"; otherwise the result
            // stays null.
            if (!response.Contains("ERROR") && !response.Contains("CANCELED")) {
                string[] lines = response.Split(new char[] { '\n' }, StringSplitOptions.RemoveEmptyEntries);
                foreach (string line in lines) {
                    if (line.StartsWith(".")) {
                        identEntry = new IdentifyEntry(line.Substring(1));
                        break;
                    }
                }
                result = Tranceive("p");
            }
            result = Tranceive(DEFAULT_SETUP_STRING);
            return identEntry;
        }

        private DeviceParameters GetDeviceParameters(uint serial, uint netId) {
            DeviceParameters retDevPar = null;
            string cmd = string.Format("s$1d 0 ${0:X} ${1:X}", netId, serial);
            TranceiveResult result = Tranceive(cmd);
            result = Tranceive("g1");
            byte[] osParam = null;
            byte[] devParam = null;
            // The OS parameter block is read first from a fixed start and length, and its hex text
            // is used only if at least length*2 characters arrived, two per byte.
            int startPos = DeviceParameters.START_OS_PARAM;
            int length = DeviceParameters.OS_PARAM_LENGTH;
            cmd = string.Format("m${0:X4}${1:X4}", startPos, startPos + length);
            result = Tranceive(cmd);
            if (!result.Answer.Contains("ERROR")) {
                if (result.RESCode == 1) {
                    string[] lines = result.Answer.Split(new char[] { '\n' }, StringSplitOptions.RemoveEmptyEntries);
                    StringBuilder ssb = new StringBuilder();
                    foreach (string line in lines) {
                        if (line.StartsWith(".") && line.IndexOf(":") > 0) {
                            ssb.Append(line.Split(':')[1]);
                        }
                    }
                    if (ssb.Length >= length * 2) {
                        osParam = Tools.HexStringToByteArray(ssb.ToString());
                    }
                }
                // The device block is read only when the OS block decoded to exactly 128 bytes;
                // its byte at index 8 sets how long the device block is.
                if ((osParam != null) && (osParam.Length == 128)) {
                    byte devType = osParam[8];
                    // A byte equal to the character code of '0' is treated as type 2.
                    if (devType == '0') {
                        devType = 2;
                    }
                    startPos = DeviceParameters.START_DEV_PARAM;
                    // Each type unit adds 32 bytes to the base length, so type 3 requests
                    // DEV_PARAM_LENGTH + 96 bytes starting at START_DEV_PARAM.
                    length = DeviceParameters.DEV_PARAM_LENGTH + (devType * 32);
                    cmd = string.Format("m${0:X4}${1:X4}", startPos, startPos + length);
                    result = Tranceive(cmd);
                    if (result.RESCode == 1) {
                        string[] lines = result.Answer.Split(new char[] { '\n' }, StringSplitOptions.RemoveEmptyEntries);
                        StringBuilder ssb = new StringBuilder();
                        foreach (string line in lines) {
                            if (line.StartsWith(".") && line.IndexOf(":") > 0) {
                                ssb.Append(line.Split(':')[1]);
                            }
                        }
                        if (ssb.Length >= length * 2) {
                            devParam = Tools.HexStringToByteArray(ssb.ToString());
                        }
                    }
                }
                // "p" is sent whenever the first reply held no "ERROR", even if one of the blocks
                // turned out short.
                result = Tranceive("p");
            }
            result = Tranceive(DEFAULT_SETUP_STRING);
            // Both blocks must have been read, but only the device block is passed to
            // DeviceParameters; the OS block serves only for the checks and the type byte.
            if ((osParam != null) && (devParam != null)) {
                retDevPar = new DeviceParameters(devParam);
            }
            return retDevPar;
        }

        private bool GetDeviceLogData(uint serial, uint netId, out string logFilePath, Action<int> progressCallback = null) {
            logFilePath = null;
            // An identify call comes first because its MemPos gives the end of the memory range to
            // read; if identify fails nothing more is sent and the result is false.
            IdentifyEntry identEntry = GetIdentifyDevice(serial, netId);
            if (identEntry != null) {
                string cmd = string.Format("s$1d 0 ${0:X} ${1:X}", netId, serial);
                TranceiveResult result = Tranceive(cmd);
                Tranceive("g2");
                int startPos = 0;
                // Reads from address 0 up to MemPos, both as four-digit hex, and the caller's
                // progress callback gets the "$P:" percentages during this long read.
                cmd = string.Format("m${0:X4}${1:X4}", startPos, startPos + identEntry.MemPos);
                result = Tranceive(cmd, progressCallback);
                // "p" and the setup string are sent before the reply is parsed, so the device
                // session is closed even when the read failed.
                Tranceive("p");
                Tranceive(DEFAULT_SETUP_STRING);
                if (result.RESCode == 1) {
                    string[] lines = result.Answer.Split(new char[] { '\n' }, StringSplitOptions.RemoveEmptyEntries);
                    foreach (string line in lines) {
                        if (line.StartsWith("#0 MEM2")) {
                            // The file name is the text from index 11 up to the last double quote
                            // on the "#0 MEM2" line, with forward slashes turned into backslashes;
                            // a line with no quote past index 11 makes Substring throw.
                            string fileName = line.Substring(11, line.LastIndexOf("\"") - 11);
                            fileName = fileName.Replace("/", "\\");
                            // On a local connection the named file is already on disk below the
                            // decoder path, so that path is returned without any transfer.
                            if (_Address.Equals("127.0.0.1") || _Address.Equals("localhost")) {
                                fileName = System.IO.Path.Combine(Decode.DecoderPath, fileName);
                                logFilePath = fileName;
                                break;
                            }
                            // Otherwise the remote file is opened with "g" and dumped with "m 0
                            // -1"; its hex lines are joined and decoded into bytes.
                            cmd = "g " + fileName;
                            result = Tranceive(cmd);
                            cmd = "m 0 -1";
                            result = Tranceive(cmd);
                            if (result.RESCode == 1) {
                                string[] dataLines = result.Answer.Split(new char[] { '\n' }, StringSplitOptions.RemoveEmptyEntries);
                                StringBuilder ssb = new StringBuilder();
                                foreach (string dataLine in dataLines) {
                                    if (dataLine.StartsWith(".") && dataLine.IndexOf(":") > 0) {
                                        ssb.Append(dataLine.Split(':')[1]);
                                    }
                                }
                                byte[] data = Tools.HexStringToByteArray(ssb.ToString());
                                // The bytes are written to the user's temp folder under the remote
                                // file's own name, replacing any file already there.
                                string tempfile = System.IO.Path.Combine(System.IO.Path.GetTempPath(), System.IO.Path.GetFileName(fileName));
                                System.IO.File.WriteAllBytes(tempfile, data);
                                logFilePath = tempfile;
                            }
                            // Only the first "#0 MEM2" line is handled, whether or not its
                            // download worked.
                            break;
                        }
                    }
                }
            }
            return (logFilePath != null);
        }

        private bool GetDeviceLogDataIncrementalMode(uint serial, uint netId, out string logFilePath, Action<int> progressCallback = null) {
            logFilePath = null;
            string cmd = string.Format("s$1d 0 ${0:X} ${1:X}", netId, serial);
            TranceiveResult result = Tranceive(cmd);
            Tranceive("g2");
            // "m-1" stands in for the explicit address range, so no identify call or MemPos is
            // needed; the rest matches GetDeviceLogData.
            result = Tranceive("m-1", progressCallback);
            Tranceive("p");
            Tranceive(DEFAULT_SETUP_STRING);
            if (result.RESCode == 1) {
                string[] lines = result.Answer.Split(new char[] { '\n' }, StringSplitOptions.RemoveEmptyEntries);
                foreach (string line in lines) {
                    if (line.StartsWith("#0 MEM2")) {
                        string fileName = line.Substring(11, line.LastIndexOf("\"") - 11);
                        fileName = fileName.Replace("/", "\\");
                        if (_Address.Equals("127.0.0.1") || _Address.Equals("localhost")) {
                            fileName = System.IO.Path.Combine(Decode.DecoderPath, fileName);
                            logFilePath = fileName;
                            break;
                        }
                        cmd = "g " + fileName;
                        result = Tranceive(cmd);
                        cmd = "m 0 -1";
                        result = Tranceive(cmd);
                        if (result.RESCode == 1) {
                            string[] dataLines = result.Answer.Split(new char[] { '\n' }, StringSplitOptions.RemoveEmptyEntries);
                            StringBuilder ssb = new StringBuilder();
                            foreach (string dataLine in dataLines) {
                                if (dataLine.StartsWith(".") && dataLine.IndexOf(":") > 0) {
                                    ssb.Append(dataLine.Split(':')[1]);
                                }
                            }
                            byte[] data = Tools.HexStringToByteArray(ssb.ToString());
                            string tempfile = System.IO.Path.Combine(System.IO.Path.GetTempPath(), System.IO.Path.GetFileName(fileName));
                            System.IO.File.WriteAllBytes(tempfile, data);
                            logFilePath = tempfile;
                        }
                        break;
                    }
                }
            }
            return logFilePath != null;
        }

        private bool ProgrammDeviceTime(uint serial, uint netId, DateTime time) {
            string cmd = string.Format("s$1d 0 ${0:X} ${1:X}", netId, serial);
            TranceiveResult result = Tranceive(cmd);
            // Uses the same halved-seconds conversion as ProgrammInterfaceTime, but sends it after
            // the device selector so the device clock is set rather than the interface clock.
            ulong secs = (ulong)Math.Max(((time - new DateTime(1998, 1, 1)).TotalSeconds / 2.0), 0.0);
            cmd = string.Format("t{0}", secs);
            result = Tranceive(cmd);
            // "p" is skipped when the time command answered with "ERROR"; the setup string is sent
            // in either case and the result is the time command's code.
            if (!result.Answer.Contains("ERROR")) {
                Tranceive("p");
            }
            Tranceive(DEFAULT_SETUP_STRING);
            return result.RESCode == 1;
        }

        private bool ProgrammParameters(uint serial, uint netId, DeviceParameters devparams) {
            string cmd = string.Format("s$1d 0 ${0:X} ${1:X}", netId, serial);
            TranceiveResult result = Tranceive(cmd);
            result = Tranceive("g1");
            // Write commands come from the parameter object and run in order; the first answer
            // other than 1 stops the loop and then "p" is not sent.
            List<string> cmds = devparams.CreateWriteParameters();
            bool success = true;
            foreach (string cmd0 in cmds) {
                result = Tranceive(cmd0);
                if (result.RESCode != 1) {
                    success = false;
                    break;
                }
            }
            if (success) {
                result = Tranceive("p");
            }
            result = Tranceive(DEFAULT_SETUP_STRING);
            return success;
        }

        private bool ClearMemoryFlash(uint serial, uint netId) {
            string cmd = string.Format("s$1d 0 ${0:X} ${1:X}", netId, serial);
            TranceiveResult result = Tranceive(cmd);
            result = Tranceive("g2");
            // Clearing is given a 45000 ms wait for its first reply, which Tranceive drops to
            // 10000 once reply data begins.
            result = Tranceive("c", null, 45000);
            if (!result.Answer.Contains("ERROR")) {
                Tranceive("p");
            }
            Tranceive(DEFAULT_SETUP_STRING);
            return result.RESCode == 1;
        }

        private bool UpdateDeviceFirmware(uint serial, uint netId) {
            string cmd = string.Format("s$1d 0 ${0:X} ${1:X}", netId, serial);
            TranceiveResult result = Tranceive(cmd);
            // "o" is sent before and after the "g4" and "w-2" steps, and the returned code is the
            // one from "w-2".
            result = Tranceive("o");
            result = Tranceive("g4");
            result = Tranceive("w-2");
            Tranceive("o");
            Tranceive(DEFAULT_SETUP_STRING);
            return result.RESCode == 1;
        }

        private bool WriteAdjustCO2(uint serial, uint netId, int refValue) {
            string cmd = string.Format("s$1d 0 ${0:X} ${1:X}", netId, serial);
            TranceiveResult result = Tranceive(cmd);
            // The reference value goes in decimal after "acz", for example 400 gives "acz400", and
            // the result is that command's code; no "p" is sent here.
            cmd = string.Format("acz{0}", refValue);
            result = Tranceive(cmd);
            cmd = DEFAULT_SETUP_STRING;
            Tranceive(cmd);
            return result.RESCode == 1;
        }

        private bool IsOpen() {
            // Reports the socket's state from its last operation, so a peer that closed quietly
            // can still look open here.
            return (_Client != null) && _Client.Connected;
        }

        private bool InternalConnect() {
            try {
                if (IsOpen()) {
                    return true;
                }
                // Waits out the rest of 2000 ms since the last close, for example 1500 ms after a
                // close it sleeps 500 ms; a negative difference after TickCount wraps skips the
                // wait.
                int millisecs = Environment.TickCount - _LastClose;
                if (millisecs >= 0 && millisecs < 2000) {
                    Thread.Sleep(2000 - millisecs);
                }
                // Throws if no connection is made within 5000 ms; the catch below turns that into
                // a false result with state reset.
                _Client = ConnectToServer(_Address, _Port, 5000);
                Thread.Sleep(50);
                bool flag = _Client.Connected;
                Thread.Sleep(50);
                if (_Client.Connected) {
                    // Receive calls now give up after 2000 ms, which lets ReadPendingTCPBytes
                    // collect the greeting without waiting forever.
                    _Client.ReceiveTimeout = 2000;
                    string pendingData = ReadPendingTCPBytes();
                    //現在は作動中ブリッジも旧型ブリッジも以下の情報を含めてくれているので、識別はこの情報から読み取る
                    if (pendingData.Contains("OK") && pendingData.Contains(":")) {
                        // The greeting is parsed first and the separate "i" request is used only
                        // if that parse returns null.
                        InterfaceEntry ent = GetInterfaceInfosFromConnect(pendingData);

                        //以下は出来るだけ使わないようにして作動中ブリッジで未対応のバージョンがあることがわかった時に
                        //けっしてアクティブにならない条件を追加することで使わないでいけるようにする、
                        if (ent == null) {
                            ent = GetInterfaceInfos();
                        }

                        // Only here does the connection count as established; every other path
                        // falls through to reset InterfaceInfos and _Client.
                        if (ent != null) {
                            InterfaceInfos = ent;
                            WriteProtEnt("<Connected>");
                            return true;
                        }
                    }
                }
            } catch (Exception) {
            }
            //ここにきたら失敗
            InterfaceInfos = null;
            _Client = null;
            WriteProtEnt("<Connect failed>");
            return false;
        }

        private void InternalDisconnect() {
            try {
                if (IsOpen()) {
                    // Code 3 to "x" starts a wait of up to 5000 ms, polling every 100 ms until the
                    // socket is readable with no bytes available, which is how a peer close shows.
                    if (Tranceive("x", null, 5000).RESCode == 3) {
                        int stopwatch = Environment.TickCount;
                        bool read;
                        do {
                            read = _Client.Poll(100, SelectMode.SelectRead);
                            read = read && (_Client.Available == 0);
                            Thread.Sleep(100);
                        }
                        while (!read && Environment.TickCount - stopwatch < 5000);
                    }
                }
            } catch (Exception) {
            }
            try {
                if (_Client != null) {
                    // The 500 ms pause follows every close before _LastClose is stamped, and any
                    // exception from closing is ignored.
                    _Client.Close();
                    Thread.Sleep(500);
                }
            } catch (Exception) {
            }
            WriteProtEnt("<Disconnected>");

            _Client = null;

            // InternalConnect measures from this stamp, so a reconnect right after this waits
            // about 2000 ms.
            _LastClose = Environment.TickCount;
        }
        /// <summary>
        /// 保留データを検出し、文字列に変換して返す。その際TCP読み捨てもTCPスレッド開始前にやる
        /// </summary>
        /// <returns>保留データがあれば文字列になって返される</returns>
        private string ReadPendingTCPBytes() {
            StringBuilder pendingData = new StringBuilder();
            try {
                Byte[] bytes = new Byte[1024];

                int available = 0;

                // Each pass blocks until data arrives or the 2000 ms receive timeout throws; the
                // loop continues only while more bytes are already buffered, so one call returns
                // what arrived in a single burst.
                do {
                    FixNet20();
                    available = _Client.Receive(bytes);
                    string read = Encoding.UTF8.GetString(bytes, 0, available);
                    pendingData.Append(read);
                    FixNet20();
                } while (_Client.Available > 0);
                FixNet20();
            } catch (Exception) {
            }

            return pendingData.ToString();
        }

        private TranceiveResult Tranceive(string cmd, Action<int> progressCallback = null, int timeout = 10000) {
            FixNet20();
            // Every command is terminated with two newlines before sending.
            byte[] bytes = Encoding.UTF8.GetBytes(cmd + "\n\n");
            _Client.Send(bytes);
            WriteProtEnt(Encoding.UTF8.GetString(bytes));
            string data = "";
            StringBuilder ssb = new StringBuilder();
            int stopwatch = Environment.TickCount;
            do {
                data = ReadPendingTCPBytes();
                WriteProtEnt(data, false);
                ssb.Append(data);
                // Reply data that starts with '.', '#' or '$', or holds a line starting with '.',
                // restarts the clock and sets the limit to 10000 ms, so a long reply keeps going
                // as long as it keeps producing such data.
                if (!string.IsNullOrEmpty(data) && ((".#$".Contains(data.Substring(0, 1)) || data.Contains("\n.")) || data.Contains("\r."))) {
                    stopwatch = Environment.TickCount;
                    timeout = 10000;
                }
                UpdateTranceiveProgress(progressCallback, data);
            } while (!data.Contains("$RES:") && !data.Contains("$ERROR") && Environment.TickCount - stopwatch <= timeout && !data.Contains("$RES:"));
            // The callback gets 100 once the exchange ends, whether it finished or timed out.
            if (progressCallback != null) {
                progressCallback(100);
            }
            return new TranceiveResult(ssb.ToString());
        }

        private void UpdateTranceiveProgress(Action<int> progressCallback, string data) {
            if (progressCallback == null) {
                return;
            }
            if (data == null) {
                return;
            }
            // Uses the last "$P:" in the chunk and the digits up to the next '%', for example
            // "$P:10%...$P:42%" reports 42; a value that is not a number is skipped, and a missing
            // '%' throws inside the try and is ignored.
            if (data.Contains("$P:")) {
                try {
                    string part = data.Substring(data.LastIndexOf("$P:"));
                    part = part.Substring(3, part.IndexOf("%") - 3);
                    int progress = -1;
                    if (int.TryParse(part, out progress)) {
                        progressCallback(progress);
                    }
                } catch (Exception) {
                }
            }
        }

        /// <summary>
        /// Keeps the whole raw reply and the numeric code that followed "$RES:"; the code stays 0
        /// when no "$RES" marker appears, as after a timeout.
        /// </summary>
        private class TranceiveResult {
            public string Answer { get; set; }

            public int RESCode { get; set; }

            public TranceiveResult(string result) {
                Answer = result;
                if (Answer.Contains("$RES")) {
                    // Takes everything from the first "$RES:" to the end, trims it and removes the
                    // marker, so "...$RES:1\n" gives 1.
                    string resCode = Answer.Substring(Answer.IndexOf("$RES:")).Trim().Replace("$RES:", "");
                    int code = 0;
                    // Any text left after the code, or a code that is not a number, gives -999.
                    if (!int.TryParse(resCode, out code)) {
                        code = -999;
                    }
                    RESCode = code;
                }
            }
        }

        private static Socket ConnectToServer(string ip, int port, int timeoutMs) {
            var tcpSocket = new Socket(System.Net.Sockets.AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp);

            try {
                tcpSocket.Blocking = false; // make socket asynchronous
                tcpSocket.Connect(ip, port);
                // use SelectWrite to catch even failure cases
                const int microSecsPerMs = 1000;
                int microSecs = timeoutMs * microSecsPerMs;
                // Waits for the socket to become writable within the timeout; if it does not, the
                // socket is closed and a general exception is thrown.
                if (!tcpSocket.Poll(microSecs, SelectMode.SelectWrite)) {
                    tcpSocket.Close();
                    throw new Exception("The host failed to connect");
                }
                tcpSocket.Blocking = true;
                return tcpSocket;
            } catch (SocketException ex) {
                // Error code 10035 (WSAEWOULDBLOCK) is normal for non-blocking
                if (ex.ErrorCode != 10035) {
                    tcpSocket.Close();
                    throw;
                }
                // Else, still trying to connect - use select to wait.
                const int microSecsPerMs = 1000;
                int microSecs = timeoutMs * microSecsPerMs;
                if (!tcpSocket.Poll(microSecs, SelectMode.SelectWrite)) {
                    tcpSocket.Close();
                    throw new Exception("The host failed to connect");
                }
                // Blocking mode is restored before returning, since the rest of the class depends
                // on blocking Send and Receive with timeouts.
                tcpSocket.Blocking = true;
                return tcpSocket;
            }
        }

        private void FixNet20() {
            // Runs before and after each receive and before each send, and changes only runtimes
            // whose major version is below 4.
            if (Environment.Version.Major < 4) {
                if (_Client != null) {
                    _Client.Blocking = true; // FIXES BUG .NET 2.0
                }
            }
        }

        private void WriteProtEnt(string buffer, bool outgoing = true) {
        }
    }
}
