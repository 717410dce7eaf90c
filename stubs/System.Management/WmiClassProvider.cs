// Stands in for the WMI class providers: each Win32_* class the code asks for is a provider here that reads
// this Linux machine (/proc, /sys, /etc, the registry). Where the machine has no counterpart a property is null.
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;

namespace System.Management.Providers
{
    internal abstract class WmiClassProvider
    {
        private static readonly Dictionary<string, WmiClassProvider> all = new Dictionary<string, WmiClassProvider>(StringComparer.OrdinalIgnoreCase);

        static WmiClassProvider()
        {
            foreach (var p in new WmiClassProvider[]
            {
                new ProcessClass(), new OperatingSystemClass(), new ProcessorClass(),
                new PhysicalMemoryClass(), new PhysicalMemoryArrayClass(), new SystemEnclosureClass(),
                new LogicalDiskClass(), new StartupCommandClass(),
            })
                all[p.Name] = p;
        }

        // The Win32 classes live in root\cimv2; the code also asks for them through root\WMI, which is answered alike.
        internal static WmiClassProvider Find(string ns, string className)
        {
            if (ns == null || !(ns.Equals("root\\cimv2", StringComparison.OrdinalIgnoreCase) || ns.Equals("root\\WMI", StringComparison.OrdinalIgnoreCase)))
                throw new ManagementException("Invalid namespace");
            return Find(className);
        }

        internal static WmiClassProvider Find(string className) =>
            className != null && all.TryGetValue(className, out var p) ? p : null;

        internal abstract string Name { get; }

        // Property names of the class (what the code reads, and what the machine can tell).
        internal abstract string[] Properties { get; }

        // One dictionary per instance, filled from the machine.
        protected abstract IEnumerable<Dictionary<string, object>> Read();

        internal bool HasProperty(string name) => Properties.Contains(name, StringComparer.OrdinalIgnoreCase);

        internal List<ManagementObject> GetInstances(List<string> selected)
        {
            var result = new List<ManagementObject>();
            foreach (var values in Read())
            {
                var full = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase);
                foreach (string p in Properties) full[p] = values.TryGetValue(p, out object v) ? v : null;
                var o = new ManagementObject(Name, full);
                if (selected != null)
                {
                    var some = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase);
                    foreach (string p in selected) some[p] = full[p];
                    o = new ManagementObject(Name, some);
                }
                result.Add(o);
            }
            return result;
        }

        // Parameter names of a method, in order; "out:Name" marks an out-parameter. No such method: throws.
        internal virtual string[] MethodParameters(string method) =>
            throw new ManagementException("Invalid method");

        internal virtual object Invoke(ManagementBaseObject target, string method, Dictionary<string, object> inParams, Dictionary<string, object> outParams) =>
            throw new ManagementException("Invalid method");

        // --- reading the machine ---

        internal static string ReadText(string path)
        {
            try { return File.Exists(path) ? File.ReadAllText(path) : null; } catch { return null; }
        }

        internal static string ReadLine(string path)
        {
            string s = ReadText(path);
            if (s == null) return null;
            s = s.Trim('\n', '\0', ' ');
            return s.Length == 0 ? null : s;
        }

        // "Key: value" (or "Key=value") lines (/proc/meminfo, /proc/<pid>/status, one block of /proc/cpuinfo)
        internal static Dictionary<string, string> ReadFields(string text, char separator = ':')
        {
            var d = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
            if (text == null) return d;
            foreach (string line in text.Split('\n'))
            {
                int colon = line.IndexOf(separator);
                if (colon > 0) d[line.Substring(0, colon).Trim()] = line.Substring(colon + 1).Trim();
            }
            return d;
        }

        // "123 kB" → 123
        internal static ulong? Kilobytes(Dictionary<string, string> fields, string key)
        {
            if (!fields.TryGetValue(key, out string v)) return null;
            return ulong.TryParse(v.Split(' ')[0], NumberStyles.Integer, CultureInfo.InvariantCulture, out ulong n) ? n : (ulong?)null;
        }

        internal static DateTime BootTime()
        {
            foreach (string line in (ReadText("/proc/stat") ?? "").Split('\n'))
                if (line.StartsWith("btime "))
                    return DateTimeOffset.FromUnixTimeSeconds(long.Parse(line.Substring(6).Trim(), CultureInfo.InvariantCulture)).LocalDateTime;
            return DateTime.Now.AddMilliseconds(-Environment.TickCount);
        }

        [System.Runtime.InteropServices.DllImport("libc", SetLastError = true)]
        private static extern int readlink(string path, byte[] buffer, IntPtr size);

        // target of a symbolic link, or null
        internal static string ReadLink(string path)
        {
            try
            {
                var buffer = new byte[4096];
                int n = readlink(path, buffer, (IntPtr)buffer.Length);
                return n > 0 ? System.Text.Encoding.UTF8.GetString(buffer, 0, n) : null;
            }
            catch { return null; }
        }

        internal static string HostName => Environment.MachineName;
    }
}
