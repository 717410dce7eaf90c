// Stands in for the engine's volume list (InstallInfo.GetVolumes): this machine's root file system and its
// mounted block-device file systems (/proc/mounts) with their path, used and total space (statvfs). Reads only.
using System.Collections.Generic;
using System.IO;
using System.Linq;

public class InstallInfo
{
    public class Volume
    {
        private readonly string path;
        private readonly long total, used;

        internal Volume(string path, long total, long used)
        {
            this.path = path;
            this.total = total;
            this.used = used;
        }

        public string GetPath() { return path; }
        public long GetUsedSpace() { return used; }
        public long GetTotalSpace() { return total; }
    }

    public static object[] GetVolumes()
    {
        var list = new List<object>();
        var seen = new HashSet<string>();
        // the root file system (whatever holds it) and the folders where block devices are mounted
        foreach (var mount in MachineFiles.Mounts("/").Where(m => (m.Device.StartsWith("/dev/") || m.Path == "/") && Directory.Exists(m.Path)))
        {
            long block, total, free;
            if (!seen.Add(mount.Device) || !MachineFiles.Space(mount.Path, out block, out total, out free) || total <= 0) continue;
            list.Add(new Volume(mount.Path, total, total - free));
        }
        return list.ToArray();
    }
}
