using System;
using System.Collections;
using System.IO;

// The other half of FileScanner: the fields its constructor fills and the extension test of ScanFiles.
public partial class FileScanner
{
	private string rootPath;
	private ArrayList junkFolderPatterns;
	private bool includeSpecialFile;
	private ShortcutFile shortcut;

	/// <summary>The file's extension is one of DiskCleaner.Options.Extensions (given as "tmp", ".tmp" or "*.tmp").</summary>
	private bool HasSelectedExtension(string path)
	{
		ArrayList extensions = DiskCleaner.Options.Extensions;
		string extension = Path.GetExtension(path);
		if (extensions == null || string.IsNullOrEmpty(extension))
			return false;
		foreach (object each in extensions)
		{
			string wanted = Convert.ToString(each).TrimStart('*').TrimStart('.');
			if (wanted.Length > 0 && string.Equals(wanted, extension.Substring(1), StringComparison.OrdinalIgnoreCase))
				return true;
		}
		return false;
	}
}
