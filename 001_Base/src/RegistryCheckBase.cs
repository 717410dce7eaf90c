using System;
using System.Windows.Forms;
using Microsoft.Win32;

/// <summary>
/// Base of the seven registry scanners. The scanners call one role under three sets of names
/// (a/h/a(..), AppendFileToDelete/Redraw/CreateArguemnt/IsKeyEmpty, Status/Item/Position/CheckStop/AddFind/ScanKey);
/// each set is joined here to one member. A scanner overrides one of the hooks Execute, Scan, RunScan or Run.
/// </summary>
public abstract class RegistryCheckBase : ScanWorker<RegistryFinding>
{
	protected RegistryKey da;
	protected string cy;
	protected string cz;
	protected bool dc = true;
	protected string DimenginNames;
	protected bool Found = true;
	protected RegistryKey currentKey;
	protected string currentValue;
	protected string currentKeyName;
	protected bool hasClassValue;
	protected bool hasEntryValue;
	protected bool hasUserEntry = true;

	protected override void Execute()
	{
		Scan();
		RunScan();
		Run();
	}

	protected virtual void Scan() { }
	protected virtual void RunScan() { }
	protected virtual void Run() { }

	// status line
	protected void a(string status) { ReportCurrentPath(status); }
	protected void AppendFileToDelete(string status) { a(status); }
	protected void Status(string status) { a(status); }
	protected void Item(string status) { a(status); }
	protected void Position(string status) { a(status); }

	// cancel point
	protected void h() { ThrowIfCancelled(); }
	protected void Redraw() { h(); }
	protected void CheckStop() { h(); }

	// one finding
	protected void a(string hive, string key, string valueName, string data, string problem, string extra)
	{
		OnItemFound(new RegistryFinding(hive, key, valueName, data, problem, extra));
	}
	protected void a(string hive, string key, string valueName, string data, string problem) { a(hive, key, valueName, data, problem, ""); }
	protected void CreateArguemnt(string hive, string key, string valueName, string data, string problem, string extra) { a(hive, key, valueName, data, problem, extra); }
	protected void AddFind(string hive, string key, string valueName, string data, string problem) { a(hive, key, valueName, data, problem, ""); }

	/// <summary>The key exists and holds neither values nor subkeys.</summary>
	protected bool a(RegistryKey root, string path)
	{
		using (RegistryKey key = root.OpenSubKey(path))
		{
			return key != null && key.ValueCount == 0 && key.SubKeyCount == 0;
		}
	}
	protected bool IsKeyEmpty(RegistryKey root, string path) { return a(root, path); }

	/// <summary>The key holds no values (its subkeys are looked at by the callers).</summary>
	protected bool b(RegistryKey root, string path)
	{
		using (RegistryKey key = root.OpenSubKey(path))
		{
			return key == null || key.ValueCount == 0;
		}
	}
	protected bool ScanKey(RegistryKey root, string path) { return b(root, path); }
}

/// <summary>One registry finding of a scanner: where it is, what it holds and what is wrong with it.</summary>
public class RegistryFinding : EventArgs, IListItem, Interfaces.IBooleanTweaker
{
	public readonly string Hive, Key, ValueName, Data, Problem, Extra;

	public RegistryFinding(string hive, string key, string valueName, string data, string problem, string extra)
	{
		Hive = hive; Key = key; ValueName = valueName; Data = data; Problem = problem; Extra = extra;
		a = true;
	}

	public bool a { get; set; }
	public bool g { get; set; }
	public bool Value { get { return a; } set { a = value; } }
	public string Name { get { return Title; } }
	public string Description { get { return Problem; } }

	public string Title { get { return RootOf(Hive) == null ? Key : Hive + "\\" + Key; } } // some scanners give a vendor name as the hive
	public string Subtitle { get { return Problem; } }
	public string FileName { get { return Title + "\\" + ValueName; } }
	public bool IsSelectable { get { return true; } }

	public ContextMenu ContextActions
	{
		get { return new ContextMenu(new MenuItem[] { new MenuItem("Copy path", CopyPath) }); }
	}

	private void CopyPath(object sender, EventArgs e)
	{
		try
		{
			Clipboard.SetText(FileName);
		}
		catch (Exception ex)
		{
			ErrorLogger.b(ex);
		}
	}

	public string[] GetRowValues()
	{
		return new string[] { Title, ValueName, Data, Problem };
	}

	public ColumnHeader[] GetColumnHeaders()
	{
		ColumnHeader[] headers = new ColumnHeader[4];
		string[] texts = { Localizator.SG.Tr("Path", 1251), "", "", Localizator.SG.Tr("Type", 1301) };
		for (int i = 0; i < headers.Length; i++)
		{
			headers[i] = new ColumnHeader();
			headers[i].Text = texts[i];
			headers[i].Width = i == 0 ? 300 : 150;
		}
		return headers;
	}

	/// <summary>
	/// The fix: removes the value, or the key when the finding names no value (never a whole hive: a blank key
	/// gives only its value up). A finding whose hive text is not a hive name (hidden, or a vendor name) is looked
	/// up under the current user, the machine and the classes root: its value is removed where the key holds it,
	/// and only a key tree that holds no values (what such findings report) is removed.
	/// </summary>
	public void Delete()
	{
		bool hasValue = !string.IsNullOrEmpty(ValueName);
		if (string.IsNullOrEmpty(Key) && !hasValue)
			return;
		RegistryKey named = RootOf(Hive);
		RegistryKey[] roots = named != null ? new RegistryKey[] { named } : new RegistryKey[] { Registry.CurrentUser, Registry.LocalMachine, Registry.ClassesRoot };
		foreach (RegistryKey root in roots)
		{
			using (RegistryKey key = root.OpenSubKey(Key, true))
			{
				if (key == null)
					continue;
				if (hasValue)
				{
					if (named == null && key.GetValue(ValueName) == null)
						continue;
					key.DeleteValue(ValueName, false);
					return;
				}
				if (named == null && HasValues(key))
					continue;
			}
			root.DeleteSubKeyTree(Key, false);
			return;
		}
	}

	private static bool HasValues(RegistryKey key)
	{
		if (key.ValueCount > 0)
			return true;
		foreach (string name in key.GetSubKeyNames())
		{
			using (RegistryKey sub = key.OpenSubKey(name))
			{
				if (sub != null && HasValues(sub))
					return true;
			}
		}
		return false;
	}

	private static RegistryKey RootOf(string hive)
	{
		foreach (RegistryKey root in new RegistryKey[] { Registry.CurrentUser, Registry.LocalMachine, Registry.ClassesRoot, Registry.Users, Registry.CurrentConfig })
		{
			if (string.Equals(hive, root.Name, StringComparison.OrdinalIgnoreCase))
				return root;
		}
		return null;
	}

	public override string ToString()
	{
		return FileName + ": " + Problem;
	}
}
