/*
 * Finds devices on the local IPv4 networks by sending a fixed UDP broadcast request on port 3384
 * from each usable Ethernet or Wi‑Fi interface and collecting the replies for about three seconds.
 * Each reply that passes a length and framing check is decoded from fixed byte offsets into a
 * DiscoveryResult. All interfaces add to one shared result list, which is returned once every
 * interface has been probed.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Net.NetworkInformation;
using System.Net;
using System.Net.Sockets;
using System.Threading;

namespace JaldaTro
{
    public class Discovery
    {
        /// <summary>
        /// Returns an empty list when no interface qualifies or no device answers; the same device
        /// can appear more than once if it replies more than once or is reached through several
        /// interfaces.
        /// </summary>
        public static List<DiscoveryResult> Discover()
        {
            List<DiscoveryResult> res = new List<DiscoveryResult>();
            NetworkInterface[] all = NetworkInterface.GetAllNetworkInterfaces();
            for (int i = 0; i < all.Length; i++)
            {
                NetworkInterface iface = all[i];
                // The lambda captures iface, which is declared inside the loop body, so each
                // thread sees its own interface.
                Thread thr = new Thread(new ThreadStart(() =>
                    {
                        // Only interfaces that are Ethernet or 802.11, operationally up and able
                        // to report IPv4 properties are probed; any other interface makes the
                        // thread return without adding anything.
                        if (iface.NetworkInterfaceType != NetworkInterfaceType.Ethernet && iface.NetworkInterfaceType != NetworkInterfaceType.Wireless80211)
                            return;
                        if (iface.OperationalStatus != OperationalStatus.Up)
                            return;
                        if (iface.GetIPProperties().GetIPv4Properties() == null)
                            return;
                        // The first IPv4 unicast address is used both as the bind address and as
                        // the filter for the interface's own echoed broadcast.
                        IPAddress local = null;
                        foreach (UnicastIPAddressInformation addr in iface.GetIPProperties().UnicastAddresses)
                        {
                            if (addr.Address.AddressFamily == AddressFamily.InterNetwork)
                            {
                                local = addr.Address;
                                break;
                            }
                        }
                        if (local == null)
                            return;
                        // The request is a constant packet built byte by byte; the replies checked
                        // below end with the same trailing bytes 10 and 13.
                        List<byte> _data = new List<byte>();
                        _data.Add((byte)'S');
                        _data.Add((byte)'C');
                        _data.Add((byte)'+');
                        _data.AddRange(new byte[] { 255, 255, 255, 255, 255, 255 });
                        _data.Add((byte)144);
                        _data.Add((byte)10);
                        _data.Add((byte)13);
                        byte[] data = _data.ToArray();
                        UdpClient client;
                        try
                        {
                            // Binding to the local address on port 3384 can fail, for example when
                            // that port is already taken on this machine; the interface is then
                            // skipped silently.
                            client = new UdpClient(new IPEndPoint(local, 3384));
                        }
                        catch (SocketException)
                        {
                            return;
                        }
                        using (client)
                        {
                            client.EnableBroadcast = true;
                            client.Send(data, data.Length, new IPEndPoint(IPAddress.Broadcast, 3384));
                            
                            // The 500 ms receive timeout makes Receive throw regularly, so the
                            // loop condition is re-checked and the 3000 ms listening window ends
                            // even when nobody answers.
                            client.Client.ReceiveTimeout = 500;
                            int start = System.Environment.TickCount;
                            do
                            {
                                IPEndPoint remote = new IPEndPoint(IPAddress.Any, 3384);
                                try
                                {
                                    byte[] resp = client.Receive(ref remote);
                                    // A continue inside do-while jumps to the time check, so
                                    // ignored packets still count against the window.
                                    if (remote.Address.Equals(local))
                                        continue;
                                    if (resp.Length < 57)
                                        continue;
                                    // A valid reply is at least 57 bytes, starts with '+' and
                                    // carries bytes 10 and 13 at offsets 55 and 56; bytes past
                                    // offset 56 are ignored.
                                    if (resp[0] != '+' || resp[55] != 10 || resp[56] != 13)
                                        continue;
                                    byte[] _mac = new byte[6];
                                    byte[] _ip = new byte[4];
                                    byte[] _netmask = new byte[4];
                                    byte[] _gw = new byte[4];
                                    byte[] _dns = new byte[4];
                                    byte[] _name = new byte[16];
                                    byte[] _socket = new byte[2];
                                    byte[] _ver = new byte[2];
                                    byte[] _typ = new byte[2];
                                    byte[] _fw = new byte[8];
                                    byte[] _dhcp = new byte[1];
                                    // Layout after the leading '+': MAC at 1–6, IPv4 address 8–11,
                                    // netmask 12–15, gateway 16–19, DNS 20–23, zero‑padded name
                                    // 24–39, port 40–41, DHCP flag 42, type 43–44, version 45–46,
                                    // firmware text 47–54.
                                    Array.Copy(resp, 1, _mac, 0, 6);
                                    Array.Copy(resp, 8, _ip, 0, 4);
                                    Array.Copy(resp, 12, _netmask, 0, 4);
                                    Array.Copy(resp, 16, _gw, 0, 4);
                                    Array.Copy(resp, 20, _dns, 0, 4);
                                    Array.Copy(resp, 24, _name, 0, 16);
                                    Array.Copy(resp, 40, _socket, 0, 2);
                                    Array.Copy(resp, 42, _dhcp, 0, 1);
                                    Array.Copy(resp, 43, _typ, 0, 2);
                                    Array.Copy(resp, 45, _ver, 0, 2);
                                    Array.Copy(resp, 47, _fw, 0, 8);
                                    // DeviceType reads two characters as hex, so "1A" gives 26;
                                    // HFVersion reads two decimal characters and divides by ten,
                                    // so "12" gives 1.2. If these characters do not parse, the
                                    // exception is swallowed by the catch below and that reply is
                                    // dropped.
                                    DiscoveryResult result = new DiscoveryResult
                                    {
                                        MAC = new PhysicalAddress(_mac),
                                        IP = new IPAddress(_ip),
                                        Netmask = new IPAddress(_netmask),
                                        Gateway = new IPAddress(_gw),
                                        DNS = new IPAddress(_dns),
                                        Name = Encoding.UTF8.GetString(_name).TrimEnd((char)0),
                                        Socket = BitConverter.ToInt16(JaldaTro.Model.Tools.SubArray(_socket, 0, 2, true), 0),
                                        DHCP = resp[42] != 0,
                                        DeviceType = Convert.ToInt32(Encoding.UTF8.GetString(_typ).TrimEnd((char)0), 16),
                                        HFVersion = int.Parse(Encoding.UTF8.GetString(_ver).TrimEnd((char)0)) / 10f,
                                        FirmwareVersion = Encoding.UTF8.GetString(_fw).TrimEnd((char)0)
                                    };
                                    // The list is shared by all interface threads, so additions go
                                    // through this lock.
                                    lock (res)
                                    {
                                        res.Add(result);
                                    }
                                }
                                catch
                                {
                                }
                            } while (System.Environment.TickCount - start < 3000);
                        }
                    }));
                thr.Start();
                // Joining right after Start runs the interfaces one at a time, so a call can take
                // about three seconds per qualifying interface.
                thr.Join();
            }
            return res;
        }

        /// <summary>
        /// Plain data holder filled from one reply; only SerialFromMac contains logic.
        /// </summary>
        public class DiscoveryResult
        {
            public PhysicalAddress MAC { get; set; }
            public IPAddress IP { get; set; }
            public IPAddress Netmask { get; set; }
            public IPAddress Gateway { get; set; }
            public IPAddress DNS { get; set; }
            public int Socket { get; set; }
            public Boolean DHCP { get; set; }
            public String Name { get; set; }
            public int DeviceType { get; set; }
            public float HFVersion { get; set; }
            public String FirmwareVersion { get; set; }
            /// <summary>
            /// Requires MAC to hold at least six bytes. Bytes 3–5 are written as hex and parsed
            /// back, which equals their big‑endian value: 0x12, 0x34, 0x56 gives "123456" and then
            /// 1193046.
            /// </summary>
            public uint SerialFromMac()
            {
                byte[] mac = MAC.GetAddressBytes();
                byte[] serialbytes = new byte[3];
                Array.Copy(mac, 3, serialbytes, 0, 3);
                StringBuilder ser = new StringBuilder();
                ser.Append(serialbytes[0].ToString("X2"));
                ser.Append(serialbytes[1].ToString("X2"));
                ser.Append(serialbytes[2].ToString("X2"));
                return Convert.ToUInt32(ser.ToString(), 16);
            }
        }
    }
}
