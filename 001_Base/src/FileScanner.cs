/*
 * Finds deletable items on one drive and passes each one, as a DeletableEntry, to the ScanWorker
 * base through OnItemFound. Execute first visits a set of fixed locations, each behind its own
 * FeatureFlags check, whose paths come from environment variables or registry values. Unless the
 * options skip the drive scan, it then walks the drive recursively from rootPath. Every candidate
 * goes through AddEntry, which drops items written in the last three days. Every catch block
 * rethrows CleanupException, so it ends the scan, while any other exception is logged and the scan
 * moves on.
 */
using System;
using System.Collections;
using System.IO;
using System.Windows.Forms;
using Microsoft.Win32;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Localizator;

public partial class FileScanner : ScanWorker<DeletableEntry>
{
	/// <summary>
	/// rootPath is the drive letter plus a suffix, and later code compares only rootPath[0] with
	/// the first character of other paths to decide whether they lie on this drive.
	/// junkFolderPatterns holds two Like patterns that MatchesJunkFolderPattern tests folder names
	/// against.
	/// </summary>
	public FileScanner(string drvLetter)
	{
		this.rootPath = drvLetter + StringDecoder.Decode("", 6);
		ArrayList arrayList = new ArrayList();
		arrayList.Add(StringDecoder.Decode("", 2));
		arrayList.Add(StringDecoder.Decode("", 1));
		this.junkFolderPatterns = arrayList;
		// GetIncludeSpecialFile returns true, so this flag is true and IsFileIncluded accepts its
		// special file name without checking attributes.
		this.includeSpecialFile = this.GetIncludeSpecialFile();
	}

	/// <summary>
	/// The fixed locations are scanned before the drive walk, and they are still scanned when
	/// SkipDriveScan is set.
	/// </summary>
	protected override void Execute()
	{
		if (FeatureFlags.IsEnabled(StringDecoder.Decode("", 0)))
		{
			this.ScanSpecialLocations();
		}
		if (!DiskCleaner.Options.SkipDriveScan)
		{
			this.ScanRoot(this.rootPath);
		}
	}

	/// <summary>
	/// Each flag-gated block runs on its own. A null path from a missing environment variable or
	/// registry key makes the path[0] check in ScanFolderContents throw, and that exception is
	/// logged there, so the blocks that follow still run.
	/// </summary>
	private void ScanSpecialLocations()
	{
		Console.WriteLine(StringDecoder.Decode("", 5));
		if (FeatureFlags.IsEnabled(StringDecoder.Decode("", 7)))
		{
			Console.WriteLine(StringDecoder.Decode("", 5));
			// If the environment variable is unset, GetEnvironmentVariable returns null and the
			// concatenation yields only the suffix.
			string text3 = Environment.GetEnvironmentVariable(StringDecoder.Decode("", 3)) + StringDecoder.Decode("", 5);
			this.ScanFolderContents(text3, StringDecoder.Decode("", 4));
		}
		if (FeatureFlags.IsEnabled(StringDecoder.Decode("", 8)))
		{
			Console.WriteLine(StringDecoder.Decode("", 8));
			string text = (string)Registry.GetValue(StringDecoder.Decode("", 2), StringDecoder.Decode("", 4), StringDecoder.Decode("", 0));
			this.ScanFolderContents(text, StringDecoder.Decode("", 5));
			string text2 = (string)Registry.GetValue(StringDecoder.Decode("", 8), StringDecoder.Decode("", 2), StringDecoder.Decode("", 7));
			this.ScanFolderContents(text2, Localizator.SG.Tr(StringDecoder.Decode("", 8), 1115));
		}
		if (FeatureFlags.IsEnabled(StringDecoder.Decode("", 4)))
		{
			Console.WriteLine(StringDecoder.Decode("", 2));
			string text4 = Environment.GetEnvironmentVariable(StringDecoder.Decode("", 6)) + StringDecoder.Decode("", 4);
			this.ScanFolderContents(text4, Localizator.SG.Tr(StringDecoder.Decode("", 8), 2194));
			// ScanFolderContents skips paths on other drives. So when this location resolves to
			// another drive, the same relative folders are built on this drive's letter and
			// scanned instead.
			if (text4[0] != this.rootPath[0])
			{
				string path = Conversions.ToString(this.rootPath[0]) + StringDecoder.Decode("", 4);
				this.ScanFolderContents(path, Localizator.SG.Tr(StringDecoder.Decode("", 4), 2194));
				string path2 = Conversions.ToString(this.rootPath[0]) + StringDecoder.Decode("", 5);
				this.ScanFolderContents(path2, Localizator.SG.Tr(StringDecoder.Decode("", 0), 2194));
				string path3 = Conversions.ToString(this.rootPath[0]) + StringDecoder.Decode("", 2);
				this.ScanFolderContents(path3, Localizator.SG.Tr(StringDecoder.Decode("", 6), 2194));
			}
		}
		if (FeatureFlags.IsEnabled(StringDecoder.Decode("", 2)))
		{
			Console.WriteLine(StringDecoder.Decode("", 3));
			string path4 = Conversions.ToString(this.rootPath[0]) + StringDecoder.Decode("", 1);
			this.ScanFolderContents(path4, Localizator.SG.Tr(StringDecoder.Decode("", 7), 2195));
		}
		if (FeatureFlags.IsEnabled(StringDecoder.Decode("", 2)))
		{
			Console.WriteLine(StringDecoder.Decode("", 5));
			string text5 = Environment.GetEnvironmentVariable(StringDecoder.Decode("", 8));
			this.ScanFolderContents(text5, Localizator.SG.Tr(StringDecoder.Decode("", 0), 2196));
		}
		if (FeatureFlags.IsEnabled(StringDecoder.Decode("", 1)))
		{
			Console.WriteLine(StringDecoder.Decode("", 8));
			string text6 = (string)Registry.GetValue(StringDecoder.Decode("", 6), StringDecoder.Decode("", 5), StringDecoder.Decode("", 2));
			this.ScanFolderContents(text6, Localizator.SG.Tr(StringDecoder.Decode("", 4), 2197));
		}
		if (FeatureFlags.IsEnabled(StringDecoder.Decode("", 2)))
		{
			Console.WriteLine(StringDecoder.Decode("", 0));
			string text7 = (string)Registry.GetValue(StringDecoder.Decode("", 7), Localizator.SG.Tr(StringDecoder.Decode("", 4), 2198), StringDecoder.Decode("", 7));
			this.ScanFolderContents(text7, Localizator.SG.Tr(StringDecoder.Decode("", 0), 2198));
		}
		if (FeatureFlags.IsEnabled(StringDecoder.Decode("", 8)))
		{
			Console.WriteLine(StringDecoder.Decode("", 8));
			string text8 = (string)Registry.GetValue(StringDecoder.Decode("", 7), StringDecoder.Decode("", 8), StringDecoder.Decode("", 4));
			// The suffix is appended only when the value has more than one character, so null or a
			// one-character value is passed on unchanged.
			if (text8 != null && text8.Length > 1)
			{
				text8 += StringDecoder.Decode("", 5);
			}
			this.ScanFolderContents(text8, Localizator.SG.Tr(StringDecoder.Decode("", 5), 2199));
		}
		if (FeatureFlags.IsEnabled(StringDecoder.Decode("", 0)))
		{
			Console.WriteLine(StringDecoder.Decode("", 1));
			this.ScanSystemDriveFiles();
		}
		Console.WriteLine(StringDecoder.Decode("", 2));
	}

	/// <summary>
	/// This runs only when this drive's letter equals the first character of an environment
	/// variable. It adds one file if that file exists, then each file directly inside one folder.
	/// Subfolders of that folder are not visited, and the AddEntry age filter still applies.
	/// </summary>
	private void ScanSystemDriveFiles()
	{
		try
		{
			if (this.rootPath[0] == Environment.GetEnvironmentVariable(StringDecoder.Decode("", 8))[0])
			{
				string text = Environment.GetEnvironmentVariable(StringDecoder.Decode("", 2)) + StringDecoder.Decode("", 3);
				FileInfo fileInfo = new FileInfo(text);
				if (fileInfo.Exists)
				{
					this.AddEntry(text, Localizator.SG.Tr(StringDecoder.Decode("", 6), 2200), fileInfo.Length);
				}
				string text2 = Environment.GetEnvironmentVariable(StringDecoder.Decode("", 6)) + StringDecoder.Decode("", 5);
				DirectoryInfo directoryInfo = new DirectoryInfo(text2);
				if (directoryInfo.Exists)
				{
					FileInfo[] files = directoryInfo.GetFiles();
					FileInfo[] array = files;
					foreach (FileInfo fileInfo2 in array)
					{
						base.ReportCurrentPath(fileInfo2.FullName);
						this.ThrowIfCancelled();
						this.AddEntry(fileInfo2.FullName, Localizator.SG.Tr(StringDecoder.Decode("", 1), 2201), fileInfo2.Length);
					}
				}
			}
		}
		catch (CleanupException)
		{
			throw;
		}
		catch (Exception ex)
		{
			ErrorLogger.Log(ex);
		}
	}

	/// <summary>
	/// Files at the top level are added one by one with their own sizes. Each immediate subfolder
	/// is added as a single entry sized by GetDirectorySize and is not descended into. Each file
	/// has its own try block, so one failing file does not stop the others. The subfolder loop is
	/// covered only by the outer catch.
	/// </summary>
	private void ScanFolderContents(string path, string description)
	{
		try
		{
			Console.WriteLine(StringDecoder.Decode("", 6), path);
			// The comparison is a plain char comparison, so for example rootPath "D:..." and path
			// "C:\..." differ at index 0 and nothing is scanned.
			if (path[0] == this.rootPath[0])
			{
				DirectoryInfo directoryInfo = new DirectoryInfo(path);
				if (directoryInfo.Exists)
				{
					FileInfo[] files = directoryInfo.GetFiles();
					Console.WriteLine(StringDecoder.Decode("", 7), files.Length);
					FileInfo[] array = files;
					foreach (FileInfo fileInfo in array)
					{
						Console.WriteLine(StringDecoder.Decode("", 8), fileInfo.FullName);
						try
						{
							base.ReportCurrentPath(fileInfo.FullName);
							this.ThrowIfCancelled();
							this.AddEntry(fileInfo.FullName, description + Localizator.SG.Tr(StringDecoder.Decode("", 8), 2202), fileInfo.Length);
						}
						catch (CleanupException)
						{
							throw;
						}
						catch (Exception ex)
						{
							ErrorLogger.Log(ex);
						}
					}
					DirectoryInfo[] directories = directoryInfo.GetDirectories();
					DirectoryInfo[] array2 = directories;
					foreach (DirectoryInfo directoryInfo2 in array2)
					{
						this.AddEntry(directoryInfo2.FullName, description + Localizator.SG.Tr(StringDecoder.Decode("", 2), 2203), FileScanner.GetDirectorySize(directoryInfo2));
					}
				}
			}
		}
		catch (CleanupException)
		{
			throw;
		}
		catch (Exception ex2)
		{
			ErrorLogger.Log(ex2);
		}
	}

	/// <summary>
	/// Sums file lengths recursively. For example, files of 10 and 20 bytes plus a subfolder
	/// holding one 5-byte file give 35. It has no catch, so an unreadable folder throws to the
	/// caller.
	/// </summary>
	private static long GetDirectorySize(DirectoryInfo directory)
	{
		long num = 0L;
		FileInfo[] files = directory.GetFiles();
		FileInfo[] array = files;
		foreach (FileInfo fileInfo in array)
		{
			num += fileInfo.Length;
		}
		DirectoryInfo[] directories = directory.GetDirectories();
		DirectoryInfo[] array2 = directories;
		foreach (DirectoryInfo directoryInfo in array2)
		{
			num += FileScanner.GetDirectorySize(directoryInfo);
		}
		return num;
	}

	/// <summary>
	/// Items are dropped when LastWriteTime plus three days is still in the future. An item written
	/// two days ago is skipped, while one written four days ago is reported. The attribute check
	/// chooses whether the timestamp is read from a file or a directory. A path that does not exist
	/// makes GetAttributes throw, so the error is logged and no entry is made.
	/// </summary>
	private void AddEntry(string path, string description, long size)
	{
		try
		{
			FileAttributes attributes = File.GetAttributes(path);
			bool isFile = (attributes & FileAttributes.Directory) != FileAttributes.Directory;
			if (isFile)
			{
				FileInfo fileInfo = new FileInfo(path);
				if (fileInfo.LastWriteTime.AddDays(3.0) > DateTime.Now)
				{
					return;
				}
			}
			else
			{
				DirectoryInfo directoryInfo = new DirectoryInfo(path);
				if (directoryInfo.LastWriteTime.AddDays(3.0) > DateTime.Now)
				{
					return;
				}
			}
			DeletableEntry o = new DeletableEntry(isFile, path, size, description, DiskCleaner.PathInspector.GetFileLastAccess(path));
			base.OnItemFound(o);
			// Cancellation is checked after every reported item, so a long run of matches can
			// still be stopped between entries.
			this.ThrowIfCancelled();
		}
		catch (CleanupException)
		{
			throw;
		}
		catch (Exception ex)
		{
			ErrorLogger.Log(ex);
		}
	}

	/// <summary>
	/// Names are lowercased before a binary comparison, so the matching ignores case. The special
	/// name is accepted at once, and two other names are always rejected. Any other file is then
	/// filtered by the SkipReadOnly and SkipHidden options.
	/// </summary>
	private bool IsFileIncluded(string path)
	{
		bool result = false;
		try
		{
			string fileName = Path.GetFileName(path);
			if (fileName != null)
			{
				string text = fileName.ToLower();
				if (Operators.CompareString(text, StringDecoder.Decode("", 5), false) == 0 && this.includeSpecialFile)
				{
					result = true;
					return result;
				}
				if (Operators.CompareString(text, StringDecoder.Decode("", 8), false) == 0 || Operators.CompareString(text, StringDecoder.Decode("", 7), false) == 0)
				{
					return result;
				}
			}
			bool flag = DiskCleaner.PathInspector.IsFileReadOnly(path);
			bool flag2 = DiskCleaner.PathInspector.IsFileHidden(path);
			// If only SkipReadOnly is set, read-only files are rejected. If only SkipHidden is
			// set, hidden files are rejected. If both are set, a file must be neither read-only
			// nor hidden. If neither is set, every file passes.
			if (DiskCleaner.Options.SkipReadOnly && !DiskCleaner.Options.SkipHidden)
			{
				if (!flag)
				{
					result = true;
				}
			}
			else if (!DiskCleaner.Options.SkipReadOnly && DiskCleaner.Options.SkipHidden)
			{
				if (!flag2)
				{
					result = true;
				}
			}
			else if (DiskCleaner.Options.SkipReadOnly && DiskCleaner.Options.SkipHidden)
			{
				if (!flag && !flag2)
				{
					result = true;
				}
			}
			else
			{
				result = true;
			}
			return result;
		}
		catch (CleanupException)
		{
			throw;
		}
		catch (Exception ex)
		{
			ErrorLogger.Log(ex);
		}
		return result;
	}

	/// <summary>
	/// Rejects excluded directories, hidden directories and any path whose lowercase form contains
	/// one of four substrings. Strings.InStr is 1-based and returns 0 when the substring is not
	/// found.
	/// </summary>
	private bool IsEmptyFolderCandidate(string path)
	{
		bool result = false;
		try
		{
			if (!DiskCleaner.PathInspector.IsExcludedDirectory(path) && !DiskCleaner.PathInspector.IsDirectoryHidden(path) && Strings.InStr(path.ToLower(), StringDecoder.Decode("", 5), CompareMethod.Binary) == 0 && Strings.InStr(path.ToLower(), StringDecoder.Decode("", 3), CompareMethod.Binary) == 0 && Strings.InStr(path.ToLower(), StringDecoder.Decode("", 8), CompareMethod.Binary) == 0 && Strings.InStr(path.ToLower(), StringDecoder.Decode("", 6), CompareMethod.Binary) == 0)
			{
				result = true;
			}
			return result;
		}
		catch (CleanupException)
		{
			throw;
		}
		catch (Exception ex)
		{
			ErrorLogger.Log(ex);
		}
		return result;
	}

	private bool GetIncludeSpecialFile()
	{
		return true;
	}

	/// <summary>
	/// Only files with one extension are examined. The parsed ShortcutFile is kept in the shortcut
	/// field.
	/// </summary>
	private bool IsBrokenShortcut(string path)
	{
		bool result = false;
		try
		{
			string extension = Path.GetExtension(path);
			if (extension != null && Operators.CompareString(extension.ToLower(), StringDecoder.Decode("", 4), false) == 0)
			{
				this.shortcut = new ShortcutFile(path);
				string fileNameWithoutExtension = Path.GetFileNameWithoutExtension(this.shortcut.TargetPath);
				// A shortcut counts as broken when the first character of its target's name
				// differs from a given string and the target is missing. The target must also be
				// missing with its first character replaced by the shortcut's own drive letter.
				// For example, a shortcut on D: pointing to "E:\app\x.exe" is also checked as
				// "D:\app\x.exe". An empty target name makes the [0] index throw, which is logged,
				// and the method returns false.
				if (fileNameWithoutExtension != null && Operators.CompareString(Conversions.ToString(fileNameWithoutExtension[0]), StringDecoder.Decode("", 6), false) != 0 && !File.Exists(this.shortcut.TargetPath) && !File.Exists(Conversions.ToString(path[0]) + this.shortcut.TargetPath.Remove(0, 1)))
				{
					result = true;
				}
			}
		}
		catch (CleanupException)
		{
			throw;
		}
		catch (Exception ex)
		{
			ErrorLogger.Log(ex);
		}
		return result;
	}

	/// <summary>
	/// Each ExcludedPaths entry is matched as a case-insensitive substring of the path. A failing
	/// entry is logged and the loop moves on to the next one.
	/// </summary>
	private bool IsExcludedPath(string path)
	{
		bool result = false;
		try
		{
			IEnumerator enumerator = DiskCleaner.Options.ExcludedPaths.GetEnumerator();
			while (enumerator.MoveNext())
			{
				string text = Conversions.ToString(enumerator.Current);
				try
				{
					if (Strings.InStr(path.ToLower(), text.ToLower(), CompareMethod.Binary) > 0)
					{
						result = true;
						return result;
					}
				}
				catch (CleanupException)
				{
					throw;
				}
				catch (Exception ex)
				{
					ErrorLogger.Log(ex);
				}
			}
		}
		catch (CleanupException)
		{
			throw;
		}
		catch (Exception ex2)
		{
			ErrorLogger.Log(ex2);
		}
		// When SkipTempFolders is set, the path is also excluded if it contains the temp path or
		// the system directory's parent joined with a suffix.
		if (DiskCleaner.Options.SkipTempFolders)
		{
			try
			{
				if (Strings.InStr(path.ToLower(), Path.GetTempPath().ToLower(), CompareMethod.Binary) <= 0 && Strings.InStr(path.ToLower(), (Directory.GetParent(Environment.SystemDirectory) + StringDecoder.Decode("", 1)).ToLower(), CompareMethod.Binary) <= 0)
				{
					return result;
				}
				result = true;
				return result;
			}
			catch (CleanupException)
			{
				throw;
			}
			catch (Exception ex3)
			{
				ErrorLogger.Log(ex3);
			}
		}
		return result;
	}

	/// <summary>
	/// Only the last path segment is tested, using the VB Like operator with both sides lowercased.
	/// A failing pattern is logged and the next pattern is tried.
	/// </summary>
	private bool MatchesJunkFolderPattern(string path)
	{
		try
		{
			IEnumerator enumerator = this.junkFolderPatterns.GetEnumerator();
			while (enumerator.MoveNext())
			{
				string text = Conversions.ToString(enumerator.Current);
				try
				{
					string text2 = Path.GetFileName(path);
					if (text2 != null && LikeOperator.LikeString(text2.ToLower(), text.ToLower(), CompareMethod.Binary))
					{
						bool result = true;
						return result;
					}
				}
				catch (CleanupException)
				{
					throw;
				}
				catch (Exception ex)
				{
					ErrorLogger.Log(ex);
				}
			}
			return false;
		}
		catch (CleanupException)
		{
			throw;
		}
		catch (Exception ex2)
		{
			ErrorLogger.Log(ex2);
		}
		return false;
	}

	/// <summary>
	/// Only files matching the search pattern in this one folder are listed. Each included file can
	/// yield at most one entry, decided in this order: a selected extension, then a broken
	/// shortcut, then an empty file whose path lacks a given substring.
	/// </summary>
	private void ScanFiles(string directory)
	{
		try
		{
			string[] files = Directory.GetFiles(directory, StringDecoder.Decode("", 1));
			for (int i = 0; i < files.Length; i++)
			{
				string text = files[i];
				try
				{
					base.ReportCurrentPath(text);
					this.ThrowIfCancelled();
					if (this.IsFileIncluded(text))
					{
						if (this.HasSelectedExtension(text))
						{
							string extension = Path.GetExtension(text);
							if (extension != null)
							{
								// The label is the extension in upper case without its dot, so
								// ".tmp" becomes "TMP" followed by the translated suffix.
								this.AddEntry(text, extension.ToUpper().Remove(0, 1) + Localizator.SG.Tr(StringDecoder.Decode("", 1), 2202), DiskCleaner.PathInspector.GetFileSize(text));
							}
						}
						else if (DiskCleaner.Options.InvalidShortcuts && this.IsBrokenShortcut(text))
						{
							this.AddEntry(text, StringDecoder.Decode("", 6), DiskCleaner.PathInspector.GetFileSize(text));
						}
						else if (DiskCleaner.Options.EmptyFiles && Math.Abs(Conversions.ToDouble(DiskCleaner.PathInspector.GetFileSize(text)) - 0.0) < 0.01 && Strings.InStr(text.ToLower(), StringDecoder.Decode("", 3), CompareMethod.Binary) == 0)
						{
							this.AddEntry(text, Localizator.SG.Tr(StringDecoder.Decode("", 4), 2206), 0L);
						}
						this.ThrowIfCancelled();
					}
				}
				catch (CleanupException)
				{
					throw;
				}
				catch (Exception ex)
				{
					ErrorLogger.Log(ex);
				}
			}
		}
		catch (CleanupException)
		{
			throw;
		}
		catch (Exception ex2)
		{
			ErrorLogger.Log(ex2);
		}
	}

	/// <summary>
	/// Files are scanned before subfolders, which is the same order ScanSubdirectories uses when it
	/// recurses.
	/// </summary>
	private void ScanDirectory(string directory)
	{
		this.ScanFiles(directory);
		this.ScanSubdirectories(directory);
	}

	/// <summary>
	/// The handled flag ensures that a folder is reported at most once and is never both reported
	/// and descended into. A folder reported as junk or as empty is not recursed, so its contents
	/// produce no separate entries. Recursion depth follows the depth of the folder tree.
	/// </summary>
	private void ScanSubdirectories(string directory)
	{
		try
		{
			string[] directories = Directory.GetDirectories(directory);
			for (int i = 0; i < directories.Length; i++)
			{
				string text = directories[i];
				try
				{
					if (!DiskCleaner.PathInspector.IsExcludedDirectory(text) && !this.IsExcludedPath(text))
					{
						bool handled = false;
						try
						{
							if (DiskCleaner.Options.JunkFolders && this.MatchesJunkFolderPattern(text))
							{
								this.AddEntry(text, StringDecoder.Decode("", 1), DiskCleaner.PathInspector.GetDirectorySizeByPath(text));
								handled = true;
							}
						}
						catch (CleanupException)
						{
							throw;
						}
						catch (Exception ex)
						{
							ErrorLogger.Log(ex);
						}
						if (!handled && DiskCleaner.Options.EmptyFolders && this.IsEmptyFolderCandidate(text))
						{
							try
							{
								// GetFileSystemEntries counts both files and folders, so a folder
								// holding only an empty subfolder is not reported as empty.
								if (Directory.GetFileSystemEntries(text).Length == 0)
								{
									this.AddEntry(text, Localizator.SG.Tr(StringDecoder.Decode("", 2), 2207), 0L);
									handled = true;
								}
							}
							catch (CleanupException)
							{
								throw;
							}
							catch (Exception ex2)
							{
								ErrorLogger.Log(ex2);
							}
						}
						if (!handled)
						{
							this.ThrowIfCancelled();
							this.ScanFiles(text);
							this.ScanSubdirectories(text);
						}
					}
				}
				catch (CleanupException)
				{
					throw;
				}
				catch (Exception ex3)
				{
					ErrorLogger.Log(ex3);
				}
				// Cancellation is checked after each subfolder, even after one whose processing
				// failed and was logged.
				this.ThrowIfCancelled();
			}
		}
		catch (CleanupException)
		{
			throw;
		}
		catch (Exception ex4)
		{
			ErrorLogger.Log(ex4);
		}
	}

	/// <summary>
	/// The first check returns when there is no extension list, no extension scan and no item
	/// option set. The second check requires a null or non-empty Extensions, or one of four
	/// options. For example, an empty Extensions with ExtensionScan true and every option false
	/// passes the first check but fails the second, so nothing is scanned. The same happens when
	/// OtherItems or SkipTempFolders is the only option set.
	/// </summary>
	private void ScanRoot(string root)
	{
		if ((DiskCleaner.Options.Extensions == null || DiskCleaner.Options.Extensions.Count == 0) && !DiskCleaner.Options.ExtensionScan)
		{
			if (!(DiskCleaner.Options.InvalidShortcuts || DiskCleaner.Options.EmptyFolders || DiskCleaner.Options.OtherItems || DiskCleaner.Options.SkipTempFolders || DiskCleaner.Options.JunkFolders || DiskCleaner.Options.EmptyFiles))
			{
				return;
			}
		}
		if (DiskCleaner.Options.Extensions == null || DiskCleaner.Options.Extensions.Count > 0 || DiskCleaner.Options.InvalidShortcuts || DiskCleaner.Options.EmptyFolders || DiskCleaner.Options.JunkFolders || DiskCleaner.Options.EmptyFiles)
		{
			this.ScanDirectory(root);
		}
	}
}
