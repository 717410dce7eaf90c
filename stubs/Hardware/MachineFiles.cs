// Stands in for the device access of the disk, sensor and defrag engines: reads what this Linux machine
// lists under /sys and /proc (block devices, mounts, sensors) and the file system's own figures (statvfs).
// Nothing here writes anywhere.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;

internal static class MachineFiles
{
    // Reads one value file; null when absent or unreadable.
    internal static string Read(string path)
    {
        try
        {
            return File.Exists(path) ? File.ReadAllText(path).Trim() : null;
        }
        catch (Exception)
        {
            return null;
        }
    }

    internal static long? ReadLong(string path)
    {
        long value;
        string text = Read(path);
        return text != null && long.TryParse(text, NumberStyles.Integer, CultureInfo.InvariantCulture, out value) ? value : (long?)null;
    }

    internal static string[] Dirs(string path, string pattern)
    {
        try
        {
            if (!Directory.Exists(path)) return new string[0];
            var dirs = Directory.GetDirectories(path, pattern);
            Array.Sort(dirs, CompareNatural);
            return dirs;
        }
        catch (Exception)
        {
            return new string[0];
        }
    }

    // The files of a folder that fit the pattern, in natural order; none when it can't be listed.
    internal static string[] Files(string path, string pattern)
    {
        try
        {
            var files = Directory.GetFiles(path, pattern);
            Array.Sort(files, CompareNatural);
            return files;
        }
        catch (Exception)
        {
            return new string[0];
        }
    }

    // The drive temperature that the kernel gives for a disk of /sys/block (its hwmon's temp1_input), in millidegrees.
    internal static long? DiskMillidegrees(string root, string disk)
    {
        string device = Path.Combine(root, "sys/block", disk, "device");
        foreach (string hwmon in Dirs(Path.Combine(device, "hwmon"), "hwmon*").Concat(Dirs(device, "hwmon*")))
        {
            long? milli = ReadLong(Path.Combine(hwmon, "temp1_input"));
            if (milli.HasValue) return milli;
        }
        return null;
    }

    // hwmon1 < hwmon2 < hwmon10, temp2_input < temp10_input
    internal static int CompareNatural(string x, string y)
    {
        string a = Path.GetFileName(x), b = Path.GetFileName(y);
        string pa = new string(a.TakeWhile(c => !char.IsDigit(c)).ToArray());
        string pb = new string(b.TakeWhile(c => !char.IsDigit(c)).ToArray());
        if (pa != pb) return string.CompareOrdinal(a, b);
        long na, nb;
        long.TryParse(new string(a.Skip(pa.Length).TakeWhile(char.IsDigit).ToArray()), out na);
        long.TryParse(new string(b.Skip(pb.Length).TakeWhile(char.IsDigit).ToArray()), out nb);
        return na != nb ? na.CompareTo(nb) : string.CompareOrdinal(a, b);
    }

    // The physical disks of /sys/block: those backed by a device (loop, zram, ram have none).
    internal static string[] Disks(string root)
    {
        return Dirs(Path.Combine(root, "sys/block"), "*")
            .Where(d => Directory.Exists(Path.Combine(d, "device")))
            .Select(Path.GetFileName)
            .ToArray();
    }

    // The partitions of a disk: sub-directories that hold a "partition" file.
    internal static string[] Partitions(string root, string disk)
    {
        return Dirs(Path.Combine(root, "sys/block", disk), disk + "*")
            .Where(d => File.Exists(Path.Combine(d, "partition")))
            .Select(Path.GetFileName)
            .ToArray();
    }

    internal struct Mount
    {
        public string Device, Path, FileSystem;
    }

    // /proc/mounts; octal escapes (\040 for a space) undone.
    internal static List<Mount> Mounts(string root)
    {
        var list = new List<Mount>();
        string text;
        try
        {
            text = File.ReadAllText(Path.Combine(root, "proc/mounts"));
        }
        catch (Exception)
        {
            return list;
        }
        foreach (string line in text.Split('\n'))
        {
            string[] parts = line.Split(' ');
            if (parts.Length < 3) continue;
            list.Add(new Mount { Device = Unescape(parts[0]), Path = Unescape(parts[1]), FileSystem = parts[2] });
        }
        return list;
    }

    private static string Unescape(string s)
    {
        var sb = new System.Text.StringBuilder();
        for (int i = 0; i < s.Length; i++)
        {
            if (s[i] == '\\' && i + 3 < s.Length && s.Skip(i + 1).Take(3).All(c => c >= '0' && c <= '7'))
            {
                sb.Append((char)Convert.ToInt32(s.Substring(i + 1, 3), 8));
                i += 3;
            }
            else
            {
                sb.Append(s[i]);
            }
        }
        return sb.ToString();
    }

    // The mounts (of Mounts) of one block device (by its /dev name).
    internal static List<Mount> MountsOf(List<Mount> mounts, string blockName)
    {
        return mounts.Where(m => m.Device == "/dev/" + blockName).ToList();
    }

    [StructLayout(LayoutKind.Sequential)]
    private struct StatVfs
    {
        public ulong f_bsize, f_frsize, f_blocks, f_bfree, f_bavail, f_files, f_ffree, f_favail, f_fsid, f_flag, f_namemax;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 6)]
        public int[] spare;
    }

    [DllImport("libc", SetLastError = true)]
    private static extern int statvfs(string path, out StatVfs buf);

    // Block size, total and free bytes of the file system holding path; false when it can't be read.
    internal static bool Space(string path, out long blockSize, out long total, out long free)
    {
        blockSize = total = free = 0;
        try
        {
            StatVfs s;
            if (statvfs(path, out s) != 0) return false;
            blockSize = (long)s.f_frsize;
            total = (long)(s.f_blocks * s.f_frsize);
            free = (long)(s.f_bfree * s.f_frsize);
            return true;
        }
        catch (Exception)
        {
            return false;
        }
    }

    internal static string Gigabytes(long bytes)
    {
        return (bytes / 1e9).ToString("0.0", CultureInfo.InvariantCulture);
    }
}
