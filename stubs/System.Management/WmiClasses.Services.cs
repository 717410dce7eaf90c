// Stands in for WMI's Win32_Service (the services kept in the registry under
// HKLM\SYSTEM\CurrentControlSet\Services, as the System.ServiceProcess stand-in keeps them: no service manager runs
// here, the state is the DWORD value "Status" there, 1 stopped .. 4 running .. 7 paused, stopped when absent) and
// Win32_StartupCommand (the registry Run keys and the startup folders: the XDG autostart folders of this machine).
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using Microsoft.Win32;

namespace System.Management.Providers
{
    internal sealed class ServiceClass : WmiClassProvider
    {
        internal const string ServicesKey = @"SYSTEM\CurrentControlSet\Services";

        internal override string Name => "Win32_Service";

        internal override string[] Properties => new[]
        {
            "Name", "DisplayName", "Caption", "Description", "PathName", "StartMode", "State", "Started", "ServiceType", "StartName",
            "ProcessId", "SystemName",
        };

        private static readonly string[] states = { null, "Stopped", "Start Pending", "Stop Pending", "Running", "Continue Pending", "Pause Pending", "Paused" };
        private static readonly string[] startModes = { "Boot", "System", "Auto", "Manual", "Disabled" };

        protected override IEnumerable<Dictionary<string, object>> Read()
        {
            using (RegistryKey services = Registry.LocalMachine.OpenSubKey(ServicesKey))
            {
                if (services == null) yield break;
                foreach (string name in services.GetSubKeyNames().OrderBy(n => n, StringComparer.OrdinalIgnoreCase))
                    using (RegistryKey key = services.OpenSubKey(name))
                    {
                        if (key == null) continue;
                        int status = ToInt(key.GetValue("Status")) ?? 1;
                        int? start = ToInt(key.GetValue("Start")), type = ToInt(key.GetValue("Type"));
                        string display = key.GetValue("DisplayName") as string ?? name;
                        yield return new Dictionary<string, object>
                        {
                            ["Name"] = name,
                            ["DisplayName"] = display,
                            ["Caption"] = display,
                            ["Description"] = key.GetValue("Description") as string,
                            ["PathName"] = key.GetValue("ImagePath") as string,
                            ["StartMode"] = start >= 0 && start < startModes.Length ? startModes[start.Value] : null,
                            ["State"] = status > 0 && status < states.Length ? states[status] : null,
                            ["Started"] = status == 4,
                            ["ServiceType"] = type == null ? null : TypeName(type.Value),
                            ["StartName"] = key.GetValue("ObjectName") as string,
                            ["SystemName"] = HostName,
                        };
                    }
            }
        }

        private static string TypeName(int type)
        {
            switch (type & ~0x100)
            {
                case 1: return "Kernel Driver";
                case 2: return "File System Driver";
                case 16: return "Own Process";
                case 32: return "Share Process";
                default: return null;
            }
        }

        private static int? ToInt(object v)
        {
            try { return v == null ? (int?)null : Convert.ToInt32(v, CultureInfo.InvariantCulture); } catch { return null; }
        }

        internal override string[] MethodParameters(string method)
        {
            switch ((method ?? "").ToLowerInvariant())
            {
                case "startservice": case "stopservice": case "pauseservice": case "resumeservice": return new string[0];
                case "changestartmode": return new[] { "StartMode" };
                default: return null;
            }
        }

        internal override object Invoke(ManagementBaseObject target, string method, Dictionary<string, object> inParams, Dictionary<string, object> outParams)
        {
            using (RegistryKey key = Registry.LocalMachine.OpenSubKey(ServicesKey + "\\" + target.properties["Name"], true))
            {
                if (key == null) return 2u;
                int status = ToInt(key.GetValue("Status")) ?? 1;
                switch (method.ToLowerInvariant())
                {
                    case "startservice":
                        if (ToInt(key.GetValue("Start")) == 4) return 14u; // disabled
                        if (status == 4) return 10u; // already running
                        key.SetValue("Status", 4, RegistryValueKind.DWord);
                        return 0u;
                    case "stopservice":
                        if (status == 1) return 5u; // not running
                        key.SetValue("Status", 1, RegistryValueKind.DWord);
                        return 0u;
                    case "pauseservice":
                        if (status != 4) return 5u;
                        key.SetValue("Status", 7, RegistryValueKind.DWord);
                        return 0u;
                    case "resumeservice":
                        if (status != 7) return 5u;
                        key.SetValue("Status", 4, RegistryValueKind.DWord);
                        return 0u;
                    case "changestartmode":
                        int mode = Array.FindIndex(startModes, m => m.Equals(Convert.ToString(inParams["StartMode"], CultureInfo.InvariantCulture), StringComparison.OrdinalIgnoreCase));
                        if (mode < 0) return 21u; // invalid parameter
                        key.SetValue("Start", mode, RegistryValueKind.DWord);
                        return 0u;
                }
            }
            return base.Invoke(target, method, inParams, outParams);
        }
    }

    internal sealed class StartupCommandClass : WmiClassProvider
    {
        internal override string Name => "Win32_StartupCommand";

        internal override string[] Properties => new[] { "Caption", "Name", "Description", "Command", "Location", "User", "UserSID", "SettingID" };

        private const string RunKey = @"SOFTWARE\Microsoft\Windows\CurrentVersion\Run";

        protected override IEnumerable<Dictionary<string, object>> Read()
        {
            string user = Environment.UserName, uid = UserId(user);
            var list = new List<Dictionary<string, object>>();
            AddRunKey(list, Registry.LocalMachine, "HKLM\\", RunKey, null, null);
            AddRunKey(list, Registry.LocalMachine, "HKLM\\", RunKey + "Once", null, null);
            AddRunKey(list, Registry.CurrentUser, "HKCU\\", RunKey, user, uid);
            AddRunKey(list, Registry.CurrentUser, "HKCU\\", RunKey + "Once", user, uid);
            string home = Environment.GetEnvironmentVariable("HOME");
            string config = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME") ?? (home == null ? null : Path.Combine(home, ".config"));
            foreach (string dir in new[] { Environment.GetFolderPath(Environment.SpecialFolder.Startup), config == null ? null : Path.Combine(config, "autostart") }.Distinct())
                AddFolder(list, dir, "Startup", user, uid);
            foreach (string dir in new[] { Environment.GetFolderPath(Environment.SpecialFolder.CommonStartup), "/etc/xdg/autostart" }.Distinct())
                AddFolder(list, dir, "Common Startup", null, null);
            return list;
        }

        private static void AddRunKey(List<Dictionary<string, object>> list, RegistryKey root, string prefix, string path, string user, string uid)
        {
            using (RegistryKey key = root.OpenSubKey(path))
            {
                if (key == null) return;
                foreach (string name in key.GetValueNames())
                    list.Add(Entry(name, Convert.ToString(key.GetValue(name), CultureInfo.InvariantCulture), prefix + path, user, uid));
            }
        }

        private static void AddFolder(List<Dictionary<string, object>> list, string dir, string location, string user, string uid)
        {
            if (string.IsNullOrEmpty(dir) || !Directory.Exists(dir)) return;
            foreach (string file in Directory.GetFiles(dir).OrderBy(f => f, StringComparer.Ordinal))
            {
                string caption = Path.GetFileNameWithoutExtension(file), command = file;
                if (file.EndsWith(".desktop", StringComparison.OrdinalIgnoreCase))
                {
                    // a desktop entry: its Exec line is the command; Hidden=true switches it off
                    var fields = ReadFields(ReadText(file), '=');
                    if ((fields.TryGetValue("Hidden", out string hidden) && hidden.Equals("true", StringComparison.OrdinalIgnoreCase))) continue;
                    if (fields.TryGetValue("Exec", out string exec)) command = exec;
                    if (fields.TryGetValue("Name", out string name) && name.Length > 0) caption = name;
                }
                list.Add(Entry(caption, command, location, user, uid));
            }
        }

        private static Dictionary<string, object> Entry(string caption, string command, string location, string user, string uid) =>
            new Dictionary<string, object>
            {
                ["Caption"] = caption, ["Name"] = caption, ["Description"] = caption, ["SettingID"] = caption,
                ["Command"] = command, ["Location"] = location, ["User"] = user, ["UserSID"] = uid,
            };

        // the Unix user id stands for the user's SID
        private static string UserId(string user)
        {
            foreach (string line in (ReadText("/etc/passwd") ?? "").Split('\n'))
            {
                string[] p = line.Split(':');
                if (p.Length > 2 && p[0] == user) return p[2];
            }
            return null;
        }
    }
}
