// Stands in for the Windows shell's shell-link object (IShellLinkA + IPersistFile), which ShortcutFile (001)
// drives through COM. There is no COM here: this class keeps the shortcut's fields itself and loads and saves
// them in the shell-link (.lnk) file layout, so that .lnk files made elsewhere can be read and new ones written.
using System;
using System.IO;
using System.Text;

/// <summary>The shell-link contract that ShortcutFile uses (the members it calls).</summary>
public static class ShellInterop
{
	public interface IShellLinkA
	{
		void GetArguments(StringBuilder pszArgs, int cchMaxPath);
		void SetArguments(string pszArgs);
		void GetDescription(StringBuilder pszName, int cchMaxName);
		void SetDescription(string pszName);
		void GetIconLocation(StringBuilder pszIconPath, int cchIconPath, ref int piIcon);
		void SetIconLocation(string pszIconPath, int iIcon);
		void GetPath(StringBuilder pszFile, int cchMaxPath, out FindData pfd, PathFlags fFlags);
		void SetPath(string pszFile);
		void GetShowCmd(ref int piShowCmd);
		void SetShowCmd(int iShowCmd);
		void GetWorkingDirectory(StringBuilder pszDir, int cchMaxPath);
		void SetWorkingDirectory(string pszDir);
	}

	public interface IPersistFile
	{
		void Load(string pszFileName, int dwMode);
		void Save(string pszFileName, bool fRemember);
	}

	/// <summary>What GetPath tells of the target besides its path (left empty here).</summary>
	public struct FindData
	{
		public int FileAttributes;
		public string FileName;
	}

	public enum PathFlags
	{
		Default = 0
	}
}

/// <summary>One shortcut: its fields, loaded from and saved to a .lnk file.</summary>
public class ShellLink : ShellInterop.IShellLinkA, ShellInterop.IPersistFile
{
	private const int HasIdList = 0x1, HasLinkInfo = 0x2, HasName = 0x4, HasRelativePath = 0x8, HasWorkingDir = 0x10,
		HasArguments = 0x20, HasIconLocation = 0x40, IsUnicode = 0x80;
	// the fixed header of the .lnk layout: its size and class id
	private static readonly Guid LinkClass = new Guid("00021401-0000-0000-C000-000000000046");

	public string Path = "", Arguments = "", Description = "", WorkingDirectory = "", IconPath = "";
	public int IconIndex, ShowCmd = 1;

	private static void Put(StringBuilder target, string value, int max)
	{
		target.Length = 0;
		target.Append(value.Length < max ? value : value.Substring(0, Math.Max(0, max - 1)));
	}

	public void GetArguments(StringBuilder pszArgs, int cchMaxPath) { Put(pszArgs, Arguments, cchMaxPath); }
	public void SetArguments(string pszArgs) { Arguments = pszArgs ?? ""; }
	public void GetDescription(StringBuilder pszName, int cchMaxName) { Put(pszName, Description, cchMaxName); }
	public void SetDescription(string pszName) { Description = pszName ?? ""; }
	public void GetIconLocation(StringBuilder pszIconPath, int cchIconPath, ref int piIcon) { Put(pszIconPath, IconPath, cchIconPath); piIcon = IconIndex; }
	public void SetIconLocation(string pszIconPath, int iIcon) { IconPath = pszIconPath ?? ""; IconIndex = iIcon; }
	public void GetPath(StringBuilder pszFile, int cchMaxPath, out ShellInterop.FindData pfd, ShellInterop.PathFlags fFlags)
	{
		Put(pszFile, Path, cchMaxPath);
		pfd = new ShellInterop.FindData { FileName = Path };
	}
	public void SetPath(string pszFile) { Path = pszFile ?? ""; }
	public void GetShowCmd(ref int piShowCmd) { piShowCmd = ShowCmd; }
	public void SetShowCmd(int iShowCmd) { ShowCmd = iShowCmd; }
	public void GetWorkingDirectory(StringBuilder pszDir, int cchMaxPath) { Put(pszDir, WorkingDirectory, cchMaxPath); }
	public void SetWorkingDirectory(string pszDir) { WorkingDirectory = pszDir ?? ""; }

	public void Load(string pszFileName, int dwMode)
	{
		byte[] data = File.ReadAllBytes(pszFileName);
		if (data.Length < 0x4C || BitConverter.ToInt32(data, 0) != 0x4C)
			throw new InvalidDataException("not a shell link file");
		int flags = BitConverter.ToInt32(data, 0x14);
		IconIndex = BitConverter.ToInt32(data, 0x38);
		ShowCmd = BitConverter.ToInt32(data, 0x3C);
		int pos = 0x4C;
		if ((flags & HasIdList) != 0)
			pos += 2 + BitConverter.ToUInt16(data, pos);
		string relative = "";
		Path = "";
		if ((flags & HasLinkInfo) != 0)
		{
			int size = BitConverter.ToInt32(data, pos);
			int headerSize = BitConverter.ToInt32(data, pos + 4);
			int infoFlags = BitConverter.ToInt32(data, pos + 8);
			if ((infoFlags & 1) != 0)
			{
				if (headerSize >= 0x24 && BitConverter.ToInt32(data, pos + 0x1C) != 0)
					Path = ReadZ(data, pos + BitConverter.ToInt32(data, pos + 0x1C), true) + ReadZ(data, pos + BitConverter.ToInt32(data, pos + 0x20), true);
				else
					Path = ReadZ(data, pos + BitConverter.ToInt32(data, pos + 0x10), false) + ReadZ(data, pos + BitConverter.ToInt32(data, pos + 0x18), false);
			}
			pos += size;
		}
		bool unicode = (flags & IsUnicode) != 0;
		Description = (flags & HasName) != 0 ? ReadCounted(data, ref pos, unicode) : "";
		relative = (flags & HasRelativePath) != 0 ? ReadCounted(data, ref pos, unicode) : "";
		WorkingDirectory = (flags & HasWorkingDir) != 0 ? ReadCounted(data, ref pos, unicode) : "";
		Arguments = (flags & HasArguments) != 0 ? ReadCounted(data, ref pos, unicode) : "";
		IconPath = (flags & HasIconLocation) != 0 ? ReadCounted(data, ref pos, unicode) : "";
		if (Path.Length == 0)
			Path = relative;
	}

	private static string ReadZ(byte[] data, int start, bool unicode)
	{
		int end = start;
		if (unicode)
		{
			while (end + 1 < data.Length && (data[end] != 0 || data[end + 1] != 0))
				end += 2;
			return Encoding.Unicode.GetString(data, start, end - start);
		}
		while (end < data.Length && data[end] != 0)
			end++;
		return Encoding.Default.GetString(data, start, end - start);
	}

	private static string ReadCounted(byte[] data, ref int pos, bool unicode)
	{
		int count = BitConverter.ToUInt16(data, pos);
		int bytes = unicode ? count * 2 : count;
		string text = unicode ? Encoding.Unicode.GetString(data, pos + 2, bytes) : Encoding.Default.GetString(data, pos + 2, bytes);
		pos += 2 + bytes;
		return text;
	}

	public void Save(string pszFileName, bool fRemember)
	{
		int flags = HasLinkInfo | IsUnicode | (Description.Length > 0 ? HasName : 0) | (WorkingDirectory.Length > 0 ? HasWorkingDir : 0)
			| (Arguments.Length > 0 ? HasArguments : 0) | (IconPath.Length > 0 ? HasIconLocation : 0);
		using (MemoryStream stream = new MemoryStream())
		using (BinaryWriter writer = new BinaryWriter(stream))
		{
			writer.Write(0x4C);
			writer.Write(LinkClass.ToByteArray());
			writer.Write(flags);
			writer.Write(0);                    // file attributes
			writer.Write(new byte[24]);         // creation, access, write times
			writer.Write(0);                    // file size
			writer.Write(IconIndex);
			writer.Write(ShowCmd);
			writer.Write(new byte[12]);         // hot key, reserved
			// link info: header of 0x1C bytes, a volume id with an empty label, the local base path, an empty suffix
			byte[] basePath = Encoding.Default.GetBytes(Path + "\0");
			const int volumeIdSize = 0x11;
			writer.Write(0x1C + volumeIdSize + basePath.Length + 1);
			writer.Write(0x1C);
			writer.Write(1);
			writer.Write(0x1C);
			writer.Write(0x1C + volumeIdSize);
			writer.Write(0);
			writer.Write(0x1C + volumeIdSize + basePath.Length);
			writer.Write(volumeIdSize);
			writer.Write(3);                    // fixed drive
			writer.Write(0);
			writer.Write(0x10);
			writer.Write((byte) 0);
			writer.Write(basePath);
			writer.Write((byte) 0);
			foreach (string text in new string[] { Description, WorkingDirectory, Arguments, IconPath })
			{
				if (text.Length == 0)
					continue;
				writer.Write((ushort) text.Length);
				writer.Write(Encoding.Unicode.GetBytes(text));
			}
			writer.Write(0);                    // no extra data
			File.WriteAllBytes(pszFileName, stream.ToArray());
		}
	}
}
