// Stands in for the shell's change notification (shell32 SHChangeNotify), which ShellNotifier (002) sends after
// ConfigurationStore has changed file associations. The desktop here learns of changed associations when its
// desktop-file database is rebuilt: for an association change the stand-in runs update-desktop-database on the
// user's applications folder when the machine has both; otherwise there is no one to tell.
using System;
using System.Diagnostics;
using System.IO;

public static class Shell32
{
	const uint AssociationChanged = 0x08000000;

	public static void SHChangeNotify(uint eventId, uint flags, IntPtr item1, IntPtr item2)
	{
		if ((eventId & AssociationChanged) == 0) return;
		string folder = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "applications");
		string tool = FindOnPath("update-desktop-database");
		if (tool == null || !Directory.Exists(folder)) return;
		using (Process.Start(new ProcessStartInfo(tool, "\"" + folder + "\"") { UseShellExecute = false, CreateNoWindow = true })) { }
	}

	static string FindOnPath(string name)
	{
		foreach (string dir in (Environment.GetEnvironmentVariable("PATH") ?? "").Split(Path.PathSeparator))
		{
			if (dir.Length == 0) continue;
			string file = Path.Combine(dir, name);
			if (File.Exists(file)) return file;
		}
		return null;
	}
}
