// Stands in for WMI's Win32_Process: one instance per /proc/<pid>; method GetOwner (user from the Uid in
// /proc/<pid>/status through /etc/passwd).
using System.Collections.Generic;
using System.Diagnostics;
using System.Globalization;
using System.IO;
using System.Linq;

namespace System.Management.Providers
{
    internal sealed class ProcessClass : WmiClassProvider
    {
        internal override string Name => "Win32_Process";

        /// <summary>
        /// Only these nine properties exist here; Win32_Process has more, such as ThreadCount and
        /// HandleCount, which this stub cannot give.
        /// </summary>
        internal override string[] Properties => new[]
        {
            "Name", "Description", "ProcessId", "ParentProcessId", "ExecutablePath", "CommandLine", "WorkingSetSize", "Priority", "CreationDate",
        };

        private const int ClockTicks = 100; // USER_HZ of /proc/<pid>/stat times

        protected override IEnumerable<Dictionary<string, object>> Read()
        {
            DateTime boot = BootTime();
            var pids = new List<int>();
            foreach (string dir in Directory.GetDirectories("/proc"))
                if (int.TryParse(Path.GetFileName(dir), NumberStyles.None, CultureInfo.InvariantCulture, out int pid)) pids.Add(pid);
            pids.Sort();
            foreach (int pid in pids)
            {
                var values = ReadProcess(pid, boot);
                if (values != null) yield return values;
            }
        }

        private static Dictionary<string, object> ReadProcess(int pid, DateTime boot)
        {
            string stat = ReadText("/proc/" + pid + "/stat");
            if (stat == null) return null; // gone meanwhile
            int open = stat.IndexOf('('), close = stat.LastIndexOf(')');
            if (open < 0 || close < open) return null;
            string comm = stat.Substring(open + 1, close - open - 1);
            string[] f = stat.Substring(close + 2).Split(' '); // f[0] is field 3 (state) of proc(5)
            Func<int, long> field = n => long.Parse(f[n - 3], CultureInfo.InvariantCulture);
            var status = ReadFields(ReadText("/proc/" + pid + "/status"));

            string exe = null;
            exe = ReadLink("/proc/" + pid + "/exe");
            if (exe != null && exe.EndsWith(" (deleted)")) exe = exe.Substring(0, exe.Length - 10);
            if (exe != null && !exe.StartsWith("/")) exe = null; // e.g. "memfd:...": no file behind it
            string name = exe != null ? Path.GetFileName(exe) : comm;

            string cmd = ReadText("/proc/" + pid + "/cmdline");
            cmd = string.IsNullOrEmpty(cmd) ? null : string.Join(" ", cmd.TrimEnd('\0').Split('\0').Select(a => a.Contains(" ") ? "\"" + a + "\"" : a));

            ulong? rss = Kilobytes(status, "VmRSS");
            int policy = f.Length > 41 - 3 ? (int)field(41) : 0;
            return new Dictionary<string, object>
            {
                ["Name"] = name,
                ["Description"] = name,
                ["ProcessId"] = (uint)pid,
                ["ParentProcessId"] = (uint)field(4),
                ["ExecutablePath"] = exe,
                ["CommandLine"] = cmd,
                ["WorkingSetSize"] = (rss ?? 0) * 1024,
                ["Priority"] = BasePriority((int)field(19), policy),
                ["CreationDate"] = ManagementDateTimeConverter.ToDmtfDateTime(boot.AddSeconds(field(22) / (double)ClockTicks)),
            };
        }

        // The Windows base-priority scale (4 idle .. 8 normal .. 13 high, 24 real time) from the nice value and policy.
        private static uint BasePriority(int nice, int policy)
        {
            if (policy == 1 || policy == 2) return 24; // SCHED_FIFO / SCHED_RR
            if (nice >= 15) return 4;
            if (nice > 0) return 6;
            if (nice == 0) return 8;
            if (nice > -10) return 10;
            return 13;
        }

        internal override string[] MethodParameters(string method)
        {
            // Only GetOwner is known; other Win32_Process methods, such as Terminate or Create,
            // throw Invalid method here.
            switch ((method ?? "").ToLowerInvariant())
            {
                case "getowner": return new[] { "out:User", "out:Domain" };
                default: return base.MethodParameters(method);
            }
        }

        internal override object Invoke(ManagementBaseObject target, string method, Dictionary<string, object> inParams, Dictionary<string, object> outParams)
        {
            int pid = Convert.ToInt32(target.properties["ProcessId"], CultureInfo.InvariantCulture);
            switch (method.ToLowerInvariant())
            {
                case "getowner":
                    string uid = null;
                    if (ReadFields(ReadText("/proc/" + pid + "/status")).TryGetValue("Uid", out string uids)) uid = uids.Split('\t', ' ')[0];
                    // An unreadable status file or one with no Uid line gives 2, the code WMI uses
                    // for access denied.
                    if (uid == null) return 2u;
                    // A uid with no /etc/passwd entry is returned as the bare number.
                    string user = uid;
                    foreach (string line in (ReadText("/etc/passwd") ?? "").Split('\n'))
                    {
                        string[] p = line.Split(':');
                        if (p.Length > 2 && p[2] == uid) { user = p[0]; break; }
                    }
                    outParams["User"] = user;
                    outParams["Domain"] = HostName;
                    return 0u;
            }
            return base.Invoke(target, method, inParams, outParams);
        }
    }
}
