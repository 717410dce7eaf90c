// Stands in for WMI's Win32_LogicalDisk (the mounted block-device, optical and network file systems of
// /proc/mounts; the serial number is the file system's UUID).
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;

namespace System.Management.Providers
{
    internal static class Mounts
    {
        private static readonly string[] networkTypes = { "nfs", "nfs4", "cifs", "smb3", "smbfs", "sshfs", "fuse.sshfs", "9p", "afs", "ceph", "glusterfs" };

        // the devices of the logical disks, one per mount point
        internal static List<string> Read()
        {
            var list = new List<string>();
            var seen = new HashSet<string>();
            foreach (string line in (WmiClassProvider.ReadText("/proc/mounts") ?? "").Split('\n'))
            {
                string[] p = line.Split(' ');
                if (p.Length < 3) continue;
                string device = Unescape(p[0]), mountPoint = Unescape(p[1]), type = p[2];
                // proc, sysfs, tmpfs, cgroup...: no disk behind them
                if (!networkTypes.Contains(type) && type != "iso9660" && type != "udf" && !device.StartsWith("/dev/")) continue;
                if (!seen.Add(mountPoint)) continue;
                list.Add(device);
            }
            return list;
        }

        private static string Unescape(string s) => s.Replace("\\040", " ").Replace("\\011", "\t").Replace("\\134", "\\");

        // uuid of a device from /dev/disk/by-uuid
        internal static string Uuid(string device)
        {
            string dir = "/dev/disk/by-uuid";
            if (!Directory.Exists(dir)) return null;
            foreach (string link in Directory.GetFileSystemEntries(dir))
            {
                string target = WmiClassProvider.ReadLink(link);
                if (target != null && Path.GetFullPath(Path.Combine(dir, target)) == device)
                    return Path.GetFileName(link).Replace("\\x20", " ");
            }
            return null;
        }
    }

    internal sealed class LogicalDiskClass : WmiClassProvider
    {
        internal override string Name => "Win32_LogicalDisk";

        internal override string[] Properties => new[] { "VolumeSerialNumber" };

        protected override IEnumerable<Dictionary<string, object>> Read()
        {
            foreach (string device in Mounts.Read())
                yield return new Dictionary<string, object> { ["VolumeSerialNumber"] = Mounts.Uuid(device) };
        }
    }
}
