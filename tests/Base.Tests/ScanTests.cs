/*
 * xUnit tests that run the registry and file scanners against the live registry and disk, then
 * check which findings appear and what their Delete or apply step removes. Each test creates keys,
 * values or files under names made unique with a Guid. Findings are filtered by that name, so
 * whatever else the machine holds is ignored. Cleanup sits in finally blocks with throw-on-missing
 * turned off, so a failed assertion still removes what was created. Files go under one shared
 * temporary folder that the class fixture deletes.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Reflection;
using System.Windows.Forms;
using Microsoft.Win32;
using Xunit;

public class ScanTests : IClassFixture<ScanTests.DataFolder>
{
	// UnselectedItems keeps one list per process, under the first folder it is given.
	private static readonly string DataDir = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "scan-tests-" + Guid.NewGuid().ToString("N"))).FullName;
	/// <summary>
	/// xUnit makes one DataFolder for the class and disposes it after the last test, which deletes
	/// the whole folder and everything the tests wrote into it.
	/// </summary>
	public sealed class DataFolder : IDisposable { public void Dispose() { Directory.Delete(DataDir, true); } }

	// an empty key tree under HKCU\Software: the leftover that StartupRegistryScanner reports
	private static string CreateLeftoverKey()
	{
		string name = "scantest" + Guid.NewGuid().ToString("N"); // Mono's registry gives key names in lower case
		// Creating the Empty child also creates its parent, so the tree holds two keys and no
		// values, and Close releases the handle that CreateSubKey returns.
		Registry.CurrentUser.CreateSubKey("Software\\" + name + "\\Empty").Close();
		return name;
	}

	/// <summary>
	/// The list is read as soon as Start(false) returns, so these tests rely on a non-background
	/// scan raising all its findings before it returns.
	/// </summary>
	private static List<RegistryFinding> Scan(ScanWorker<RegistryFinding> worker, string name)
	{
		List<RegistryFinding> found = new List<RegistryFinding>();
		// Only findings whose Hive equals the unique name are kept; the handler is attached before
		// Start so none is missed.
		worker.ItemFound += (s, f) => { if (f.Hive == name) found.Add(f); };
		worker.Start(false);
		return found;
	}

	[Fact]
	public void KeyWithValueIsNotALeftoverAndApplyLeavesItAlone()
	{
		string name = CreateLeftoverKey();
		try
		{
			using (RegistryKey key = Registry.CurrentUser.OpenSubKey("Software\\" + name + "\\Empty", true))
				key.SetValue("data", "1");
			Assert.Empty(Scan(new StartupRegistryScanner(), name));
			// a finding under a vendor name: only the same-named key without values (here the machine's) goes
			Registry.LocalMachine.CreateSubKey("Software\\" + name + "\\Empty").Close();
			// Hive is the unique name and Key is SOFTWARE\name; the asserts below expect the
			// valued copy under HKCU to stay and the value-less copy under HKLM to go.
			new RegistryFinding(name, "SOFTWARE\\" + name, "", "", "", "").Delete();
			Assert.NotNull(Registry.CurrentUser.OpenSubKey("Software\\" + name));
			Assert.Null(Registry.LocalMachine.OpenSubKey("Software\\" + name));
		}
		finally
		{
			// Passing false makes DeleteSubKeyTree skip a key that is already gone instead of
			// throwing.
			Registry.CurrentUser.DeleteSubKeyTree("Software\\" + name, false);
			Registry.LocalMachine.DeleteSubKeyTree("Software\\" + name, false);
		}
	}

	[Fact]
	public void ApplyOfAFindingAtAHiveRootDeletesOnlyItsValue()
	{
		// StartupKeyScanner's key text is hidden, so it reads the values at the machine's root
		string ticked = "scantest" + Guid.NewGuid().ToString("N"), kept = "scantest" + Guid.NewGuid().ToString("N");
		// Two values with empty data at the HKLM root: one is deleted through its finding, and the
		// other checks that nothing else at the root is touched.
		Registry.LocalMachine.SetValue(ticked, "");
		Registry.LocalMachine.SetValue(kept, "");
		try
		{
			List<RegistryFinding> found = new List<RegistryFinding>();
			StartupKeyScanner scanner = new StartupKeyScanner();
			scanner.ItemFound += (s, f) => { if (f.ValueName == ticked || f.ValueName == kept) found.Add(f); };
			scanner.Start(false);
			// Seeing kept proves the scan reached the root values before ticked's finding is used.
			Assert.Contains(found, f => f.ValueName == kept);
			found.Find(f => f.ValueName == ticked).Delete();
			Assert.Null(Registry.LocalMachine.GetValue(ticked));
			Assert.Equal("", Registry.LocalMachine.GetValue(kept));
			new RegistryFinding("", "", "", "", "", "").Delete(); // no key and no value: nothing, never a hive
			Assert.Equal("", Registry.LocalMachine.GetValue(kept));
		}
		finally
		{
			Registry.LocalMachine.DeleteValue(ticked, false);
			Registry.LocalMachine.DeleteValue(kept, false);
		}
	}

	[Fact]
	public void CancelStopsTheScanAndStillFinishes()
	{
		string name = CreateLeftoverKey();
		try
		{
			StartupRegistryScanner scanner = new StartupRegistryScanner();
			// Every status change requests a cancel, so the scan stops before it reaches the
			// leftover key.
			scanner.StatusChanged += (s, e) => scanner.Cancel();
			bool finished = false;
			scanner.Finished += (s, e) => finished = true;
			Assert.Empty(Scan(scanner, name));
			// Finished is still raised and IsRunning ends false even after a cancel.
			Assert.True(finished);
			Assert.False(scanner.IsRunning);
		}
		finally
		{
			Registry.CurrentUser.DeleteSubKeyTree("Software\\" + name, false);
		}
	}

	[Fact]
	public void BackgroundScanFindsLeftoverKeyAndApplyRemovesIt()
	{
		string name = CreateLeftoverKey();
		try
		{
			StartupRegistryScanner scanner = new StartupRegistryScanner();
			using (System.Threading.ManualResetEvent done = new System.Threading.ManualResetEvent(false))
			{
				List<RegistryFinding> found = new List<RegistryFinding>();
				scanner.ItemFound += (s, f) => { if (f.Hive == name) found.Add(f); };
				scanner.Finished += (s, e) => done.Set();
				// Start(true) scans in the background, so the test waits up to 60000 ms (60 s) for
				// Finished; WaitOne returns false on timeout and the assert fails.
				scanner.Start(true);
				Assert.True(done.WaitOne(60000));
				Assert.False(scanner.IsRunning);
				RegistryFinding finding = Assert.Single(found);
				// The finding's Key starts with SOFTWARE in upper case, whatever case the key was
				// created with.
				Assert.Equal("SOFTWARE\\" + name, finding.Key);
				finding.Delete();
				Assert.Null(Registry.CurrentUser.OpenSubKey("Software\\" + name));
			}
		}
		finally
		{
			Registry.CurrentUser.DeleteSubKeyTree("Software\\" + name, false);
		}
	}

	[Fact]
	public void UntickedFindingStaysUntickedOnTheNextScan()
	{
		// Two leftovers: one is left in place across both scans and one is deleted through the
		// row.
		string kept = CreateLeftoverKey(), removed = CreateLeftoverKey();
		try
		{
			StartupRegistryScanner scanner = new StartupRegistryScanner();
			ScanView<RegistryFinding> row = new ScanView<RegistryFinding>(new CheckBox(), new Button(), new Label(), scanner, new Button(), DataDir);
			row.Completed += delegate { }; // the page always listens
			row.Begin(false);
			Predicate<RegistryFinding> isKept = f => f.Hive == kept, isRemoved = f => f.Hive == removed;
			// The test expects a to be true for a finding seen for the first time.
			Assert.True(row.Items.Find(isKept).a);
			foreach (RegistryFinding f in row.Items)
				f.a = isRemoved(f);
			row.e();
			Assert.Null(Registry.CurrentUser.OpenSubKey("Software\\" + removed));
			Assert.NotNull(Registry.CurrentUser.OpenSubKey("Software\\" + kept));
			// The path is checked in both forms, since Path.Combine on Mono joins with a forward
			// slash while the second form uses a backslash.
			Assert.True(File.Exists(Path.Combine(DataDir, "excls.exc")) || File.Exists(DataDir + "\\excls.exc"));
			row.Begin(false);
			// On the second scan the kept key is found again with a false, and the deleted one is
			// no longer found.
			Assert.False(row.Items.Find(isKept).a);
			Assert.Null(row.Items.Find(isRemoved));
		}
		finally
		{
			Registry.CurrentUser.DeleteSubKeyTree("Software\\" + kept, false);
			Registry.CurrentUser.DeleteSubKeyTree("Software\\" + removed, false);
		}
	}

	[Fact]
	public void FileScannerEntryRuleTakesOldFilesAndSkipsRecentOnes()
	{
		// The scan's own file walk uses a hidden search pattern; the entry rule it feeds is tested directly.
		string dir = Directory.CreateDirectory(Path.Combine(DataDir, "drive" + Guid.NewGuid().ToString("N"))).FullName;
		string old = Path.Combine(dir, "old.tmp"), recent = Path.Combine(dir, "recent.tmp");
		File.WriteAllText(old, "12345");
		// Backdating the write time by ten days makes old.tmp the only file the entry rule should
		// take; recent.tmp keeps the current time.
		File.SetLastWriteTime(old, DateTime.Now.AddDays(-10));
		File.WriteAllText(recent, "1");
		FileScanner scanner = new FileScanner(dir);
		List<DeletableEntry> found = new List<DeletableEntry>();
		scanner.ItemFound += (s, f) => found.Add(f);
		MethodInfo addEntry = typeof(FileScanner).GetMethod("AddEntry", BindingFlags.NonPublic | BindingFlags.Instance);
		// Start is never called, so the test sets IsRunning itself before invoking AddEntry.
		scanner.IsRunning = true;
		// AddEntry takes the full path, an extension text and the size as a long.
		addEntry.Invoke(scanner, new object[] { old, "tmp", 5L });
		addEntry.Invoke(scanner, new object[] { recent, "tmp", 1L });
		DeletableEntry entry = Assert.Single(found);
		Assert.Equal(old, entry.FullPath);
		// Column 1 of the row holds the size passed in, 5 bytes, as text.
		Assert.Equal("5", entry.GetRowValues()[1]);
	}

	[Fact]
	public void ContextMenuActionsRunWithoutTheDesktopTools()
	{
		string file = Path.Combine(DataDir, "menu" + Guid.NewGuid().ToString("N") + ".tmp");
		File.WriteAllText(file, "1");
		// Every context-menu item of a file entry is clicked; none may throw.
		foreach (MenuItem item in ((IListItem) new DeletableEntry(true, file, 1, "", "")).ContextActions.MenuItems)
			item.PerformClick();
		// After the clicks the clipboard holds the file's full path.
		Assert.Equal(file, Clipboard.GetText());
	}

	[Fact]
	public void DeleteRemovesAFileAndAFolderWithItsFiles()
	{
		string dir = Directory.CreateDirectory(Path.Combine(DataDir, "del" + Guid.NewGuid().ToString("N"))).FullName;
		string file = Path.Combine(dir, "a.tmp");
		File.WriteAllText(file, "1");
		// Parent of junk\inner is junk, so the folder to delete holds a subfolder with a file in
		// it.
		string folder = Directory.CreateDirectory(Path.Combine(dir, "junk", "inner")).Parent.FullName;
		File.WriteAllText(Path.Combine(folder, "inner", "b.tmp"), "1");
		new DeletableEntry(true, file, 1, "", "").Delete();
		Assert.False(File.Exists(file));
		// The first argument is false here for a folder and true above for a file.
		new DeletableEntry(false, folder, 1, "", "").Delete();
		Assert.False(Directory.Exists(folder));
	}

	[Fact]
	public void ShellCommandOfAQuotedExistingFileIsNotReported()
	{
		// GetTempFileName creates an empty file, so existing is a real path, while missing is
		// never created.
		string name = "scantest" + Guid.NewGuid().ToString("N"), existing = Path.GetTempFileName(), missing = existing + ".gone";
		try
		{
			// Each default value is a quoted path, the shape of a shell command line.
			using (RegistryKey key = Registry.ClassesRoot.CreateSubKey(name + "\\shell\\open\\command")) key.SetValue("", "\"" + existing + "\"");
			using (RegistryKey key = Registry.ClassesRoot.CreateSubKey(name + "\\shell\\edit\\command")) key.SetValue("", "\"" + missing + "\"");
			List<RegistryFinding> found = new List<RegistryFinding>();
			ShellRegistryScanner scanner = new ShellRegistryScanner();
			scanner.ItemFound += (s, f) => { if (f.Key == name) found.Add(f); };
			scanner.Start(false);
			Assert.Contains(found, f => f.Data == "\"" + missing + "\"");
			// Only the command whose quoted file is gone is reported.
			Assert.DoesNotContain(found, f => f.Data == "\"" + existing + "\"");
		}
		finally
		{
			Registry.ClassesRoot.DeleteSubKeyTree(name, false);
			File.Delete(existing);
		}
	}
}
