// Stands in for WMI's Win32_LogicalDisk (the mounted block-device, optical and network file systems of
// /proc/mounts, sizes from DriveInfo). Linux has no drive letters: a logical disk is named by its mount point.
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;

namespace System.Management.Providers
{
    internal static class Mounts
    {
        internal sealed class Mount
        {
            internal string Device, MountPoint, FileSystem;
            internal uint DriveType; // 2 removable, 3 local disk, 4 network, 5 optical
        }

        private static readonly string[] networkTypes = { "nfs", "nfs4", "cifs", "smb3", "smbfs", "sshfs", "fuse.sshfs", "9p", "afs", "ceph", "glusterfs" };

        internal static List<Mount> Read()
        {
            var list = new List<Mount>();
            var seen = new HashSet<string>();
            foreach (string line in (WmiClassProvider.ReadText("/proc/mounts") ?? "").Split('\n'))
            {
                string[] p = line.Split(' ');
                if (p.Length < 3) continue;
                string device = Unescape(p[0]), mountPoint = Unescape(p[1]), type = p[2];
                uint driveType;
                if (networkTypes.Contains(type)) driveType = 4;
                else if (type == "iso9660" || type == "udf") driveType = 5;
                else if (device.StartsWith("/dev/")) driveType = Removable(device) ? 2u : 3u;
                else continue; // proc, sysfs, tmpfs, cgroup...: no disk behind them
                if (!seen.Add(mountPoint)) continue;
                list.Add(new Mount { Device = device, MountPoint = mountPoint, FileSystem = type, DriveType = driveType });
            }
            return list;
        }

        private static string Unescape(string s) => s.Replace("\\040", " ").Replace("\\011", "\t").Replace("\\134", "\\");

        private static bool Removable(string device)
        {
            string name = Path.GetFileName(device);
            foreach (string disk in Directory.Exists("/sys/block") ? Directory.GetDirectories("/sys/block") : new string[0])
                if (name.StartsWith(Path.GetFileName(disk)))
                    return WmiClassProvider.ReadLine(Path.Combine(disk, "removable")) == "1";
            return false;
        }

        // label / uuid of a device from /dev/disk/by-label, by-uuid
        internal static string DiskLink(string kind, string device)
        {
            string dir = "/dev/disk/" + kind;
            if (!Directory.Exists(dir)) return null;
            foreach (string link in Directory.GetFileSystemEntries(dir))
            {
                string target = WmiClassProvider.ReadLink(link);
                if (target != null && Path.GetFullPath(Path.Combine(dir, target)) == device)
                    return Path.GetFileName(link).Replace("\\x20", " ");
            }
            return null;
        }

        internal static void Sizes(string mountPoint, out object size, out object free)
        {
            size = free = null;
            try
            {
                var info = new DriveInfo(mountPoint);
                size = (ulong)info.TotalSize;
                free = (ulong)info.AvailableFreeSpace;
            }
            catch { }
        }
    }

    internal sealed class LogicalDiskClass : WmiClassProvider
    {
        internal override string Name => "Win32_LogicalDisk";

        internal override string[] Properties => new[]
        {
            "DeviceID", "Name", "Caption", "VolumeName", "VolumeSerialNumber", "FileSystem", "Size", "FreeSpace",
            "DriveType", "ProviderName", "Description",
        };

        protected override IEnumerable<Dictionary<string, object>> Read()
        {
            foreach (var m in Mounts.Read())
            {
                Mounts.Sizes(m.MountPoint, out object size, out object free);
                yield return new Dictionary<string, object>
                {
                    ["DeviceID"] = m.MountPoint,
                    ["Name"] = m.MountPoint,
                    ["Caption"] = m.MountPoint,
                    ["VolumeName"] = Mounts.DiskLink("by-label", m.Device),
                    ["VolumeSerialNumber"] = Mounts.DiskLink("by-uuid", m.Device),
                    ["FileSystem"] = m.FileSystem,
                    ["Size"] = size,
                    ["FreeSpace"] = free,
                    ["DriveType"] = m.DriveType,
                    ["ProviderName"] = m.DriveType == 4 ? m.Device : null,
                };
            }
        }
    }
}
