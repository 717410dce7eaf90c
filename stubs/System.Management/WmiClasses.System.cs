// Stands in for WMI's Win32_OperatingSystem (/etc/os-release, /proc/sys/kernel), Win32_Processor
// (/proc/cpuinfo, /sys/devices/system/cpu), Win32_PhysicalMemory, Win32_PhysicalMemoryArray
// (/proc/meminfo) and Win32_SystemEnclosure (/sys/class/dmi/id where the kernel offers it).
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;

namespace System.Management.Providers
{
    internal static class Machine
    {
        internal static Dictionary<string, string> MemInfo() => WmiClassProvider.ReadFields(WmiClassProvider.ReadText("/proc/meminfo"));

        // one field block per logical processor
        internal static List<Dictionary<string, string>> CpuInfo() =>
            (WmiClassProvider.ReadText("/proc/cpuinfo") ?? "").Split(new[] { "\n\n" }, StringSplitOptions.RemoveEmptyEntries)
                .Select(b => WmiClassProvider.ReadFields(b)).Where(b => b.ContainsKey("processor")).ToList();

        internal static string Get(this Dictionary<string, string> d, string key) => d.TryGetValue(key, out string v) && v.Length > 0 ? v : null;

        internal static uint? UInt(string s) =>
            s != null && decimal.TryParse(s, NumberStyles.Float, CultureInfo.InvariantCulture, out decimal d) ? (uint?)Math.Round(d) : null;

        // CPUID leaf 1 as WMI gives it: the feature bits (EDX, from the cpuinfo flags) and the signature (EAX)
        internal static string ProcessorId(Dictionary<string, string> b)
        {
            uint? family = UInt(b.Get("cpu family")), model = UInt(b.Get("model")), stepping = UInt(b.Get("stepping"));
            if (family == null || model == null || stepping == null) return null;
            uint f = family.Value, m = model.Value;
            uint eax = (stepping.Value & 0xF) | ((m & 0xF) << 4) | ((f >= 0xF ? 0xFu : f) << 8)
                | (f >= 6 ? ((m >> 4) & 0xF) << 16 : 0) | (f >= 0xF ? (f - 0xF) << 20 : 0);
            string[] bits = { "fpu", "vme", "de", "pse", "tsc", "msr", "pae", "mce", "cx8", "apic", "", "sep", "mtrr", "pge", "mca", "cmov",
                "pat", "pse36", "pn", "clflush", "", "dts", "acpi", "mmx", "fxsr", "sse", "sse2", "ss", "ht", "tm", "ia64", "pbe" };
            var flags = new HashSet<string>((b.Get("flags") ?? "").Split(' '));
            uint edx = 0;
            for (int i = 0; i < bits.Length; i++) if (bits[i].Length > 0 && flags.Contains(bits[i])) edx |= 1u << i;
            return edx.ToString("X8", CultureInfo.InvariantCulture) + eax.ToString("X8", CultureInfo.InvariantCulture);
        }

        internal static string Dmi(string name) => WmiClassProvider.ReadLine("/sys/class/dmi/id/" + name);

        // cache size of the given level in KB (summed over distinct caches of the CPUs of one package)
        internal static uint? CacheKB(int level)
        {
            uint total = 0;
            bool any = false;
            var seen = new HashSet<string>();
            foreach (string cpu in Directory.Exists("/sys/devices/system/cpu") ? Directory.GetDirectories("/sys/devices/system/cpu", "cpu*") : new string[0])
            {
                string cacheDir = Path.Combine(cpu, "cache");
                if (!Directory.Exists(cacheDir)) continue;
                foreach (string index in Directory.GetDirectories(cacheDir, "index*"))
                {
                    if (WmiClassProvider.ReadLine(Path.Combine(index, "level")) != level.ToString(CultureInfo.InvariantCulture)) continue;
                    string shared = WmiClassProvider.ReadLine(Path.Combine(index, "shared_cpu_list")) + "/" + WmiClassProvider.ReadLine(Path.Combine(index, "type"));
                    if (!seen.Add(shared)) continue;
                    string size = WmiClassProvider.ReadLine(Path.Combine(index, "size"));
                    if (size == null) continue;
                    uint factor = size.EndsWith("M") ? 1024u : size.EndsWith("K") ? 1u : 0u;
                    if (factor == 0 || !uint.TryParse(size.TrimEnd('K', 'M'), out uint n)) continue;
                    total += n * factor;
                    any = true;
                }
            }
            return any ? total : (uint?)null;
        }
    }

    internal sealed class OperatingSystemClass : WmiClassProvider
    {
        internal override string Name => "Win32_OperatingSystem";

        /// <summary>
        /// BuildType and CSDVersion are listed but never filled, so they are always null; other
        /// Win32_OperatingSystem properties, such as Version, are absent.
        /// </summary>
        internal override string[] Properties => new[]
        {
            "Caption", "BuildNumber", "BuildType", "CodeSet", "CSDVersion", "CreationClassName", "CurrentTimeZone",
        };

        protected override IEnumerable<Dictionary<string, object>> Read()
        {
            var release = ReadFields(ReadText("/etc/os-release"), '=');
            Func<string, string> rel = k => release.Get(k)?.Trim('"');
            string caption = rel("PRETTY_NAME") ?? rel("NAME");
            string kernelVersion = ReadLine("/proc/sys/kernel/version"); // "#1 SMP ..." — '#N' is the kernel's build count
            string build = kernelVersion != null && kernelVersion.StartsWith("#") ? new string(kernelVersion.Skip(1).TakeWhile(char.IsDigit).ToArray()) : null;
            // CodeSet is the code page of Encoding.Default, not the system ANSI code page that WMI
            // reports.
            yield return new Dictionary<string, object>
            {
                ["Caption"] = caption,
                ["BuildNumber"] = string.IsNullOrEmpty(build) ? null : build,
                ["CodeSet"] = Encoding.Default.CodePage.ToString(CultureInfo.InvariantCulture),
                ["CreationClassName"] = Name,
                ["CurrentTimeZone"] = (short)TimeZoneInfo.Local.GetUtcOffset(DateTime.Now).TotalMinutes,
            };
        }
    }

    internal sealed class ProcessorClass : WmiClassProvider
    {
        internal override string Name => "Win32_Processor";

        /// <summary>
        /// Only two properties; Win32_Processor's Name, NumberOfCores and the rest are absent here.
        /// </summary>
        internal override string[] Properties => new[]
        {
            "L2CacheSize", "ProcessorId",
        };

        protected override IEnumerable<Dictionary<string, object>> Read()
        {
            // one instance per physical package
            foreach (var package in Machine.CpuInfo().GroupBy(b => b.Get("physical id") ?? "0").OrderBy(g => g.Key))
            {
                yield return new Dictionary<string, object>
                {
                    ["L2CacheSize"] = Machine.CacheKB(2),
                    ["ProcessorId"] = Machine.ProcessorId(package.First()),
                };
            }
        }
    }

    // The kernel tells the installed total, not the modules: one instance holding it.
    internal sealed class PhysicalMemoryClass : WmiClassProvider
    {
        internal override string Name => "Win32_PhysicalMemory";

        internal override string[] Properties => new[] { "Capacity" };

        protected override IEnumerable<Dictionary<string, object>> Read()
        {
            ulong? total = Kilobytes(Machine.MemInfo(), "MemTotal");
            if (total == null) yield break;
            // MemTotal is usable RAM, less than what is installed because of reserved memory and
            // the kernel image, so Capacity comes out below the real module size.
            yield return new Dictionary<string, object> { ["Capacity"] = total.Value * 1024 };
        }
    }

    internal sealed class PhysicalMemoryArrayClass : WmiClassProvider
    {
        internal override string Name => "Win32_PhysicalMemoryArray";

        /// <summary>
        /// MemoryErrorCorrection and MaxCapacity are never filled and stay null.
        /// </summary>
        internal override string[] Properties => new[] { "MemoryErrorCorrection", "MemoryDevices", "MaxCapacity", "NumberOfDevices" };

        protected override IEnumerable<Dictionary<string, object>> Read()
        {
            if (Kilobytes(Machine.MemInfo(), "MemTotal") == null) yield break;
            // the count of memory controllers the kernel lists, where it lists them (EDAC)
            string[] controllers = Directory.Exists("/sys/devices/system/edac/mc") ? Directory.GetDirectories("/sys/devices/system/edac/mc", "mc*") : new string[0];
            object devices = null;
            if (controllers.Length > 0)
                devices = (uint)controllers.Sum(mc => Directory.GetDirectories(mc).Count(d => Path.GetFileName(d).StartsWith("dimm") || Path.GetFileName(d).StartsWith("rank")));
            yield return new Dictionary<string, object>
            {
                ["NumberOfDevices"] = devices,
                ["MemoryDevices"] = devices == null ? null : (object)(ushort)(uint)devices,
            };
        }
    }

    internal sealed class SystemEnclosureClass : WmiClassProvider
    {
        internal override string Name => "Win32_SystemEnclosure";

        /// <summary>
        /// SMBIOSBIOSVersion, ReleaseDate and BIOSVersion belong to Win32_BIOS in WMI; here this
        /// class answers them, and BIOSVersion is a single string rather than that class's string
        /// array.
        /// </summary>
        internal override string[] Properties => new[]
        {
            "Manufacturer", "Model", "Version", "SerialNumber", "SMBIOSBIOSVersion", "Name", "ReleaseDate", "BIOSVersion",
        };

        protected override IEnumerable<Dictionary<string, object>> Read()
        {
            string date = Machine.Dmi("bios_date"); // MM/DD/YYYY
            string releaseDate = null;
            if (date != null && DateTime.TryParseExact(date, "MM/dd/yyyy", CultureInfo.InvariantCulture, DateTimeStyles.None, out DateTime d))
                releaseDate = d.ToString("yyyyMMdd", CultureInfo.InvariantCulture) + "000000.000000+000";
            // chassis_serial is usually readable only by root; for other users ReadLine gives
            // null, so SerialNumber is null.
            yield return new Dictionary<string, object>
            {
                ["Manufacturer"] = Machine.Dmi("chassis_vendor") ?? Machine.Dmi("sys_vendor"),
                ["Model"] = Machine.Dmi("product_name"),
                ["Version"] = Machine.Dmi("chassis_version"),
                ["SerialNumber"] = Machine.Dmi("chassis_serial"),
                ["Name"] = Machine.Dmi("board_name"),
                ["SMBIOSBIOSVersion"] = Machine.Dmi("bios_version"),
                ["BIOSVersion"] = Machine.Dmi("bios_version"),
                ["ReleaseDate"] = releaseDate,
            };
        }
    }
}
