// Stands in for WMI's Win32_NetworkAdapter and Win32_NetworkAdapterConfiguration: the interfaces of /sys/class/net,
// their addresses (System.Net.NetworkInformation), gateways (/proc/net/route) and name servers (/etc/resolv.conf).
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Net.NetworkInformation;
using System.Net.Sockets;

namespace System.Management.Providers
{
    internal static class Interfaces
    {
        internal sealed class Interface
        {
            internal string Name, Dir, Driver, Mac;
            internal uint Index;
            internal bool Up, Physical;
            internal ulong? Speed;
            internal NetworkInterface Info;
        }

        internal static List<Interface> Read()
        {
            var list = new List<Interface>();
            if (!Directory.Exists("/sys/class/net")) return list;
            NetworkInterface[] infos;
            try { infos = NetworkInterface.GetAllNetworkInterfaces(); } catch { infos = new NetworkInterface[0]; }
            foreach (string dir in Directory.GetFileSystemEntries("/sys/class/net"))
            {
                string name = Path.GetFileName(dir);
                string driver = WmiClassProvider.ReadLink(Path.Combine(dir, "device/driver"));
                string mac = WmiClassProvider.ReadLine(Path.Combine(dir, "address"));
                string speed = WmiClassProvider.ReadLine(Path.Combine(dir, "speed"));
                list.Add(new Interface
                {
                    Name = name,
                    Dir = dir,
                    Driver = driver == null ? null : Path.GetFileName(driver),
                    Mac = mac == null || mac == "00:00:00:00:00:00" ? null : mac.ToUpperInvariant(),
                    Index = Machine.UInt(WmiClassProvider.ReadLine(Path.Combine(dir, "ifindex"))) ?? 0,
                    Up = IsUp(dir),
                    Physical = Directory.Exists(Path.Combine(dir, "device")),
                    Speed = long.TryParse(speed, out long mbit) && mbit > 0 ? (ulong)mbit * 1000000UL : (ulong?)null,
                    Info = infos.FirstOrDefault(i => i.Name == name),
                });
            }
            return list.OrderBy(i => i.Index).ToList();
        }

        // operstate "up", or "unknown" (loopback, tunnels) with the IFF_UP flag set
        private static bool IsUp(string dir)
        {
            string state = WmiClassProvider.ReadLine(Path.Combine(dir, "operstate"));
            if (state == "up") return true;
            string flags = WmiClassProvider.ReadLine(Path.Combine(dir, "flags"));
            return state == "unknown" && flags != null && (Convert.ToInt32(flags, 16) & 1) == 1;
        }
    }

    internal sealed class NetworkAdapterClass : WmiClassProvider
    {
        internal override string Name => "Win32_NetworkAdapter";

        internal override string[] Properties => new[]
        {
            "DeviceID", "Index", "InterfaceIndex", "Name", "Caption", "Description", "ProductName", "Manufacturer", "NetConnectionID",
            "MACAddress", "Speed", "NetEnabled", "PhysicalAdapter", "AdapterType", "ServiceName", "SystemName",
        };

        protected override IEnumerable<Dictionary<string, object>> Read()
        {
            foreach (var i in Interfaces.Read())
                yield return new Dictionary<string, object>
                {
                    ["DeviceID"] = i.Index.ToString(CultureInfo.InvariantCulture),
                    ["Index"] = i.Index,
                    ["InterfaceIndex"] = i.Index,
                    ["Name"] = i.Name,
                    ["Caption"] = i.Name,
                    ["Description"] = i.Driver,
                    ["ProductName"] = i.Driver,
                    ["NetConnectionID"] = i.Name,
                    ["MACAddress"] = i.Mac,
                    ["Speed"] = i.Speed,
                    ["NetEnabled"] = i.Up,
                    ["PhysicalAdapter"] = i.Physical,
                    ["ServiceName"] = i.Driver,
                    ["SystemName"] = HostName,
                };
        }
    }

    internal sealed class NetworkAdapterConfigurationClass : WmiClassProvider
    {
        internal override string Name => "Win32_NetworkAdapterConfiguration";

        internal override string[] Properties => new[]
        {
            "Index", "InterfaceIndex", "Caption", "Description", "SettingID", "MACAddress", "IPEnabled", "IPAddress", "IPSubnet",
            "DefaultIPGateway", "DNSServerSearchOrder", "DNSHostName", "DNSDomain", "ServiceName", "MTU",
        };

        protected override IEnumerable<Dictionary<string, object>> Read()
        {
            var dns = (ReadText("/etc/resolv.conf") ?? "").Split('\n').Select(l => l.Trim().Split(new[] { ' ', '\t' }, StringSplitOptions.RemoveEmptyEntries))
                .Where(p => p.Length > 1 && p[0] == "nameserver").Select(p => p[1]).ToArray();
            string domain = (ReadText("/etc/resolv.conf") ?? "").Split('\n').Select(l => l.Trim().Split(' ')).Where(p => p.Length > 1 && (p[0] == "domain" || p[0] == "search")).Select(p => p[1]).FirstOrDefault();
            var gateways = Gateways();
            foreach (var i in Interfaces.Read())
            {
                var addresses = new List<string>();
                var masks = new List<string>();
                try
                {
                    if (i.Info != null)
                        foreach (var a in i.Info.GetIPProperties().UnicastAddresses)
                        {
                            addresses.Add(a.Address.ToString());
                            masks.Add(a.Address.AddressFamily == AddressFamily.InterNetwork && a.IPv4Mask != null ? a.IPv4Mask.ToString() : Prefix(a));
                        }
                }
                catch { }
                bool enabled = addresses.Count > 0;
                gateways.TryGetValue(i.Name, out List<string> gw);
                yield return new Dictionary<string, object>
                {
                    ["Index"] = i.Index,
                    ["InterfaceIndex"] = i.Index,
                    ["Caption"] = i.Name,
                    ["Description"] = i.Driver ?? i.Name,
                    ["SettingID"] = i.Name,
                    ["MACAddress"] = i.Mac,
                    ["IPEnabled"] = enabled,
                    ["IPAddress"] = enabled ? addresses.ToArray() : null,
                    ["IPSubnet"] = enabled ? masks.ToArray() : null,
                    ["DefaultIPGateway"] = gw == null ? null : gw.ToArray(),
                    ["DNSServerSearchOrder"] = enabled && dns.Length > 0 ? dns : null,
                    ["DNSHostName"] = enabled ? HostName : null,
                    ["DNSDomain"] = enabled ? domain : null,
                    ["ServiceName"] = i.Driver,
                    ["MTU"] = Machine.UInt(ReadLine(Path.Combine(i.Dir, "mtu"))),
                };
            }
        }

        private static string Prefix(UnicastIPAddressInformation a)
        {
            try { return a.PrefixLength.ToString(CultureInfo.InvariantCulture); } catch { return null; }
        }

        // default routes of /proc/net/route, by interface
        private static Dictionary<string, List<string>> Gateways()
        {
            var result = new Dictionary<string, List<string>>();
            foreach (string line in (ReadText("/proc/net/route") ?? "").Split('\n').Skip(1))
            {
                string[] p = line.Split(new[] { '\t', ' ' }, StringSplitOptions.RemoveEmptyEntries);
                if (p.Length < 3 || p[1] != "00000000") continue;
                if (!uint.TryParse(p[2], NumberStyles.HexNumber, CultureInfo.InvariantCulture, out uint g) || g == 0) continue;
                var bytes = BitConverter.GetBytes(g); // stored in network order, read little-endian
                if (!result.TryGetValue(p[0], out var list)) result[p[0]] = list = new List<string>();
                list.Add(string.Join(".", bytes.Select(b => b.ToString(CultureInfo.InvariantCulture))));
            }
            return result;
        }
    }
}
