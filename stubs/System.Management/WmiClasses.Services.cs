// Stands in for WMI's Win32_StartupCommand (the registry Run keys and the startup folders: the XDG autostart folders of this machine).
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using Microsoft.Win32;

namespace System.Management.Providers
{
    internal sealed class StartupCommandClass : WmiClassProvider
    {
        internal override string Name => "Win32_StartupCommand";

        /// <summary>
        /// Only four properties; Win32_StartupCommand also has Name, User, Description and
        /// SettingID, which this stub lacks.
        /// </summary>
        internal override string[] Properties => new[] { "Caption", "Command", "Location", "UserSID" };

        private const string RunKey = @"SOFTWARE\Microsoft\Windows\CurrentVersion\Run";
        private const string AllUsers = "Public"; // the user value that WMI gives machine-wide entries

        protected override IEnumerable<Dictionary<string, object>> Read()
        {
            // uid is null when the user has no /etc/passwd line, so UserSID is then null rather
            // than a SID string.
            string uid = UserId(Environment.UserName);
            var list = new List<Dictionary<string, object>>();
            AddRunKey(list, Registry.LocalMachine, "HKLM\\", RunKey, AllUsers);
            AddRunKey(list, Registry.LocalMachine, "HKLM\\", RunKey + "Once", AllUsers);
            AddRunKey(list, Registry.CurrentUser, "HKCU\\", RunKey, uid);
            AddRunKey(list, Registry.CurrentUser, "HKCU\\", RunKey + "Once", uid);
            string home = Environment.GetEnvironmentVariable("HOME");
            string config = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME") ?? (home == null ? null : Path.Combine(home, ".config"));
            foreach (string dir in new[] { Environment.GetFolderPath(Environment.SpecialFolder.Startup), config == null ? null : Path.Combine(config, "autostart") }.Distinct())
                AddFolder(list, dir, "Startup", uid);
            foreach (string dir in new[] { Environment.GetFolderPath(Environment.SpecialFolder.CommonStartup), "/etc/xdg/autostart" }.Distinct())
                AddFolder(list, dir, "Common Startup", AllUsers);
            return list;
        }

        private static void AddRunKey(List<Dictionary<string, object>> list, RegistryKey root, string prefix, string path, string uid)
        {
            using (RegistryKey key = root.OpenSubKey(path))
            {
                if (key == null) return;
                foreach (string name in key.GetValueNames())
                    list.Add(Entry(name, Convert.ToString(key.GetValue(name), CultureInfo.InvariantCulture), prefix + path, uid));
            }
        }

        private static void AddFolder(List<Dictionary<string, object>> list, string dir, string location, string uid)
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
                list.Add(Entry(caption, command, location, uid));
            }
        }

        private static Dictionary<string, object> Entry(string caption, string command, string location, string uid) =>
            new Dictionary<string, object> { ["Caption"] = caption, ["Command"] = command, ["Location"] = location, ["UserSID"] = uid };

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
