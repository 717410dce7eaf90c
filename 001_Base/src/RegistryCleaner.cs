/*
 * Walks registry keys and values and passes matching entries to this.a. The matches are values
 * whose name or string data PathChecker.IsExecutablePath accepts, keys for which base.a(root,
 * path) returns true, and LocalMachine subkeys for which every base.b check in their tree returns
 * true. Scan runs ScanAllHives first, then ScanKey on a CurrentUser and a LocalMachine path.
 * ScanKey reads a key's values and then descends its subkeys depth-first, skipping paths that
 * IsExcludedPath matches. The inherited fields da, cy, cz and dc are written by several methods.
 * Each method rethrows CleanupException and logs any other exception.
 */
using System;
using System.Text.RegularExpressions;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.Win32;

public class RegistryCleaner : RegistryCheckBase
{
	/// <summary>
	/// Builds the result one character at a time. Characters that pass IsAllowedChar are copied
	/// unchanged, and every other character goes through Rot13 first. An empty name gives an empty
	/// result.
	/// </summary>
	private static string DecodeName(string name)
	{
		try
		{
			string result = "";
			string source = name;
			int index = 0;
			int length = source.Length;
			while (true)
			{
				if (index < length)
				{
					char c = source[index];
					if (!IsAllowedChar(c))
					{
						// Rot13 only changes ASCII A–Z and a–z, so a character outside those
						// ranges comes back as it was.
						result += Rot13(Conversions.ToString(c));
					}
					else
					{
						result += Conversions.ToString(c);
					}
					index++;
					continue;
				}
				break;
			}
			return result;
		}
		catch (CleanupException)
		{
			throw;
		}
		catch (Exception obj)
		{
			ErrorLogger.a(obj);
		}
		// Reached only after a logged exception, so callers cannot tell a failure from an empty
		// input.
		return "";
	}

	/// <summary>
	/// A character is allowed when either regex test matches it. Any non-CleanupException error is
	/// logged and treated as not allowed.
	/// </summary>
	public static bool IsAllowedChar(char value)
	{
		try
		{
			if (IsAlphaChar(value) || IsDigitChar(value))
			{
				return true;
			}
		}
		catch (CleanupException)
		{
			throw;
		}
		catch (Exception obj)
		{
			ErrorLogger.a(obj);
		}
		return false;
	}

	public static bool IsAlphaChar(char value)
	{
		// The character is turned into a one-character string so Regex.IsMatch can test it against
		// the decoded pattern.
		if (Regex.IsMatch(value.ToString(), StringDecoder.Decode("", 1)))
		{
			return true;
		}
		return false;
	}

	public static bool IsDigitChar(char value)
	{
		if (Regex.IsMatch(value.ToString(), StringDecoder.Decode("", 6)))
		{
			return true;
		}
		return false;
	}

	/// <summary>
	/// Returns true when the lowercased path contains one decoded pattern, equals another, or
	/// equals any entry in the long list below. Otherwise it returns false.
	/// </summary>
	private static bool IsExcludedPath(string path)
	{
		path = path.ToLower();
		if (path.Contains(StringDecoder.Decode("", 4)))
		{
			return true;
		}
		// CompareString with TextCompare false is a binary, case-sensitive comparison, so only
		// lowercase entries can ever equal the lowercased path.
		if (Operators.CompareString(path.ToLower(), StringDecoder.Decode("", 3), TextCompare: false) == 0)
		{
			return true;
		}
		// All the inequalities must hold for the method to return false, so a match against any
		// single entry makes the path excluded.
		if (Operators.CompareString(path, StringDecoder.Decode("", 6), TextCompare: false) != 0 && Operators.CompareString(path, StringDecoder.Decode("", 2), TextCompare: false) != 0 && Operators.CompareString(path, StringDecoder.Decode("", 2), TextCompare: false) != 0 && Operators.CompareString(path, StringDecoder.Decode("", 2), TextCompare: false) != 0 && Operators.CompareString(path, StringDecoder.Decode("", 2), TextCompare: false) != 0 && Operators.CompareString(path, StringDecoder.Decode("", 8), TextCompare: false) != 0 && Operators.CompareString(path, StringDecoder.Decode("", 0), TextCompare: false) != 0 && Operators.CompareString(path, StringDecoder.Decode("", 4), TextCompare: false) != 0 && Operators.CompareString(path, StringDecoder.Decode("", 2), TextCompare: false) != 0 && Operators.CompareString(path, StringDecoder.Decode("", 1), TextCompare: false) != 0 && Operators.CompareString(path, StringDecoder.Decode("", 0), TextCompare: false) != 0 && Operators.CompareString(path, StringDecoder.Decode("", 6), TextCompare: false) != 0 && Operators.CompareString(path, StringDecoder.Decode("", 7), TextCompare: false) != 0 && Operators.CompareString(path, StringDecoder.Decode("", 2), TextCompare: false) != 0 && Operators.CompareString(path, StringDecoder.Decode("", 0), TextCompare: false) != 0 && Operators.CompareString(path, StringDecoder.Decode("", 7), TextCompare: false) != 0 && Operators.CompareString(path, StringDecoder.Decode("", 0), TextCompare: false) != 0 && Operators.CompareString(path, StringDecoder.Decode("", 2), TextCompare: false) != 0 && Operators.CompareString(path, StringDecoder.Decode("", 6), TextCompare: false) != 0 && Operators.CompareString(path, StringDecoder.Decode("", 1), TextCompare: false) != 0 && Operators.CompareString(path, StringDecoder.Decode("", 8), TextCompare: false) != 0 && Operators.CompareString(path, StringDecoder.Decode("", 0), TextCompare: false) != 0 && Operators.CompareString(path, StringDecoder.Decode("", 6), TextCompare: false) != 0 && Operators.CompareString(path, StringDecoder.Decode("", 6), TextCompare: false) != 0 && Operators.CompareString(path, StringDecoder.Decode("", 5), TextCompare: false) != 0 && Operators.CompareString(path, StringDecoder.Decode("", 1), TextCompare: false) != 0 && Operators.CompareString(path, StringDecoder.Decode("", 0), TextCompare: false) != 0 && Operators.CompareString(path, StringDecoder.Decode("", 5), TextCompare: false) != 0 && Operators.CompareString(path, StringDecoder.Decode("", 8), TextCompare: false) != 0 && Operators.CompareString(path, StringDecoder.Decode("", 8), TextCompare: false) != 0 && Operators.CompareString(path, StringDecoder.Decode("", 0), TextCompare: false) != 0 && Operators.CompareString(path, StringDecoder.Decode("", 0), TextCompare: false) != 0 && Operators.CompareString(path, StringDecoder.Decode("", 3), TextCompare: false) != 0 && Operators.CompareString(path, StringDecoder.Decode("", 5), TextCompare: false) != 0 && Operators.CompareString(path, StringDecoder.Decode("", 3), TextCompare: false) != 0 && Operators.CompareString(path, StringDecoder.Decode("", 8), TextCompare: false) != 0 && Operators.CompareString(path, StringDecoder.Decode("", 5), TextCompare: false) != 0 && Operators.CompareString(path, StringDecoder.Decode("", 4), TextCompare: false) != 0 && Operators.CompareString(path, StringDecoder.Decode("", 7), TextCompare: false) != 0 && Operators.CompareString(path, StringDecoder.Decode("", 3), TextCompare: false) != 0 && Operators.CompareString(path, StringDecoder.Decode("", 6), TextCompare: false) != 0)
		{
			return false;
		}
		return true;
	}

	/// <summary>
	/// Shifts each ASCII letter 13 places within its case and leaves all other code points
	/// unchanged. For example, 'a' (97) becomes 110 'n', 'N' (78) becomes 65 'A', and '5' stays
	/// '5'. Applying it twice restores the input.
	/// </summary>
	private static string Rot13(string value)
	{
		try
		{
			string result = "";
			int last = value.Length - 1;
			int i = 0;
			while (true)
			{
				if (i > last)
				{
					break;
				}
				char c = Convert.ToChar(value.Substring(i, 1));
				int code = Strings.Asc(c);
				// The ranges cover the two halves of each alphabet: 97–109 is a–m and 110–122 is
				// n–z, while 65–77 is A–M and 78–90 is N–Z. No branch matches other codes.
				if (code >= 97 & code <= 109)
				{
					code += 13;
				}
				else if (code >= 110 & code <= 122)
				{
					code -= 13;
				}
				else if (code >= 65 & code <= 77)
				{
					code += 13;
				}
				else if (code >= 78 & code <= 90)
				{
					code -= 13;
				}
				result += Conversions.ToString(Strings.ChrW(code));
				i++;
			}
			return result;
		}
		catch (CleanupException)
		{
			throw;
		}
		catch (Exception obj)
		{
			ErrorLogger.a(obj);
		}
		return "";
	}

	/// <summary>
	/// Passes the key path to this.a only when base.a(root, path) returns true for it.
	/// </summary>
	private void CheckSubKey(RegistryKey root, string path)
	{
		try
		{
			if (base.a(root, path))
			{
				this.a(StringDecoder.Decode("", 1), path, "", "", Localizator.SG.Tr(StringDecoder.Decode("", 0), 2226), StringDecoder.Decode("", 7));
			}
		}
		catch (CleanupException)
		{
			throw;
		}
		catch (Exception obj)
		{
			ErrorLogger.a(obj);
		}
	}

	/// <summary>
	/// Values are checked before subkeys, so a key's own entries are handled before its
	/// descendants.
	/// </summary>
	public void ScanKey(RegistryKey root, string path)
	{
		ScanValues(root, path);
		ScanSubKeys(root, path);
	}

	/// <summary>
	/// Depth-first walk under path: each child is checked with CheckSubKey and then walked itself.
	/// A null root or a missing key ends the walk silently.
	/// </summary>
	private void CheckSubKeysRecursive(RegistryKey root, string path)
	{
		try
		{
			if (root == null)
			{
				return;
			}
			RegistryKey registryKey = root.OpenSubKey(path, false);
			if (registryKey == null)
			{
				return;
			}
			string[] subKeyNames = registryKey.GetSubKeyNames();
			foreach (string text in subKeyNames)
			{
				// This per-child try means a failure on one subkey is logged and the remaining
				// siblings are still visited.
				try
				{
					CheckSubKey(root, path + StringDecoder.Decode("", 7) + text);
					CheckSubKeysRecursive(root, path + StringDecoder.Decode("", 6) + text);
				}
				catch (CleanupException)
				{
					throw;
				}
				catch (Exception ex)
				{
					ErrorLogger.a(ex);
				}
			}
		}
		catch (CleanupException)
		{
			throw;
		}
		catch (Exception ex2)
		{
			ErrorLogger.a(ex2);
		}
	}

	/// <summary>
	/// ANDs dc with the result of base.b, so one false result keeps dc false until ScanAllHives
	/// sets it back to true.
	/// </summary>
	private void UpdateEmptyFlag(RegistryKey root, string path)
	{
		try
		{
			dc &= base.b(root, path);
		}
		catch (CleanupException)
		{
			throw;
		}
		catch (Exception obj)
		{
			ErrorLogger.a(obj);
		}
	}

	/// <summary>
	/// Same depth-first shape as CheckSubKeysRecursive, but each descendant feeds UpdateEmptyFlag,
	/// so dc ends up true only if every base.b call in the tree returned true.
	/// </summary>
	private void UpdateEmptyFlagRecursive(RegistryKey root, string path)
	{
		try
		{
			if (root == null)
			{
				return;
			}
			RegistryKey registryKey = root.OpenSubKey(path, false);
			if (registryKey == null)
			{
				return;
			}
			string[] subKeyNames = registryKey.GetSubKeyNames();
			foreach (string text in subKeyNames)
			{
				try
				{
					UpdateEmptyFlag(root, path + StringDecoder.Decode("", 4) + text);
					UpdateEmptyFlagRecursive(root, path + StringDecoder.Decode("", 1) + text);
				}
				catch (CleanupException)
				{
					throw;
				}
				catch (Exception ex)
				{
					ErrorLogger.a(ex);
				}
			}
		}
		catch (CleanupException)
		{
			throw;
		}
		catch (Exception ex2)
		{
			ErrorLogger.a(ex2);
		}
	}

	/// <summary>
	/// Opens the key read-only and stores it in da. A missing key returns after base.a has already
	/// been called with the path.
	/// </summary>
	private void ScanValues(RegistryKey root, string path)
	{
		try
		{
			base.a(StringDecoder.Decode("", 4) + path);
			da = root.OpenSubKey(path, false);
			if (da == null)
			{
				return;
			}
			string[] valueNames = da.GetValueNames();
			foreach (string subkey in valueNames)
			{
				try
				{
					// Only String and ExpandString values give their data to cz. All other kinds,
					// and any read error, leave cz empty, so only the value name is tested for
					// them.
					if (da.GetValueKind(subkey) == RegistryValueKind.String || da.GetValueKind(subkey) == RegistryValueKind.ExpandString)
					{
						cz = Conversions.ToString(da.GetValue(subkey));
					}
					else
					{
						cz = "";
					}
				}
				catch (CleanupException)
				{
					throw;
				}
				catch (Exception obj)
				{
					ErrorLogger.a(obj);
					cz = "";
				}
				try
				{
					// The value name is tested before the data. When the name matches, the data is
					// not checked, so each value is passed to this.a at most once.
					if (PathChecker.IsExecutablePath(subkey))
					{
						this.a(root.Name, path, subkey, cz, Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(StringDecoder.Decode("", 3), 2227), 2227), 2227), StringDecoder.Decode("", 2));
						h();
					}
					else if (Operators.CompareString(cz, "", TextCompare: false) != 0 && PathChecker.IsExecutablePath(cz))
					{
						this.a(root.Name, path, subkey, cz, Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(StringDecoder.Decode("", 8), 2227), 2227), 2227), StringDecoder.Decode("", 8));
						h();
					}
				}
				catch (CleanupException)
				{
					throw;
				}
				catch (Exception obj2)
				{
					ErrorLogger.a(obj2);
				}
			}
		}
		catch (CleanupException)
		{
			throw;
		}
		catch (Exception obj3)
		{
			ErrorLogger.a(obj3);
		}
	}

	/// <summary>
	/// Opens the key writable and recurses into each subkey that is not excluded. A key that cannot
	/// be opened is skipped.
	/// </summary>
	private void ScanSubKeys(RegistryKey root, string path)
	{
		try
		{
			RegistryKey registryKey;
			if ((registryKey = root.OpenSubKey(path, true)) == null)
			{
				return;
			}
			string[] subKeyNames = registryKey.GetSubKeyNames();
			foreach (string text in subKeyNames)
			{
				try
				{
					if (!IsExcludedPath(path + StringDecoder.Decode("", 3) + text))
					{
						base.a(StringDecoder.Decode("", 3) + path + StringDecoder.Decode("", 6) + text);
						h();
						// At the top level (empty path) the bare subkey name is used, so the child
						// path does not begin with a separator.
						if (Operators.CompareString(path, "", TextCompare: false) != 0)
						{
							// Subkeys whose combined lowercased path ends with the decoded suffix
							// have their value names checked through ScanValuesForMatches instead
							// of ScanValues.
							if ((path + StringDecoder.Decode("", 5) + text).ToLower().EndsWith(StringDecoder.Decode("", 4)))
							{
								ScanValuesForMatches(root, path + StringDecoder.Decode("", 5) + text);
							}
							else
							{
								ScanValues(root, path + StringDecoder.Decode("", 1) + text);
							}
							ScanSubKeys(root, path + StringDecoder.Decode("", 8) + text);
						}
						else
						{
							ScanValues(root, text);
							ScanSubKeys(root, text);
						}
					}
				}
				catch (CleanupException)
				{
					throw;
				}
				catch (Exception obj)
				{
					ErrorLogger.a(obj);
				}
			}
		}
		catch (CleanupException)
		{
			throw;
		}
		catch (Exception obj2)
		{
			ErrorLogger.a(obj2);
		}
	}

	/// <summary>
	/// Order: first the LocalMachine walks in ScanAllHives, then full ScanKey passes over
	/// CurrentUser and LocalMachine with the same relative path.
	/// </summary>
	protected override void Scan()
	{
		ScanAllHives();
		ScanKey(Registry.CurrentUser, StringDecoder.Decode("", 4));
		ScanKey(Registry.LocalMachine, StringDecoder.Decode("", 4));
	}

	/// <summary>
	/// Runs two passes over subkeys of LocalMachine keys. If the first pass fails with a
	/// non-CleanupException error, the method logs it and returns, so the second pass does not run.
	/// </summary>
	public void ScanAllHives()
	{
		base.a(StringDecoder.Decode("", 3));
		h();
		try
		{
			RegistryKey registryKey;
			if ((registryKey = (da = Registry.LocalMachine.OpenSubKey(StringDecoder.Decode("", 0), true))) != null)
			{
				string[] subKeyNames = registryKey.GetSubKeyNames();
				for (int i = 0; i < subKeyNames.Length; i++)
				{
					cy = subKeyNames[i];
					base.a(StringDecoder.Decode("", 0) + cy);
					h();
					// The subkey itself is checked first, then its whole tree. This way dc covers
					// every level before the test below.
					UpdateEmptyFlag(Registry.LocalMachine, StringDecoder.Decode("", 2) + cy);
					UpdateEmptyFlagRecursive(Registry.LocalMachine, StringDecoder.Decode("", 1) + cy);
					if (dc)
					{
						this.a(StringDecoder.Decode("", 7), StringDecoder.Decode("", 0) + cy, "", "", Localizator.SG.Tr(StringDecoder.Decode("", 1), 2226), StringDecoder.Decode("", 5));
					}
					// Resetting here means each subkey starts its own AND chain instead of
					// inheriting the previous subkey's result.
					dc = true;
				}
			}
		}
		catch (CleanupException)
		{
			throw;
		}
		catch (Exception obj)
		{
			ErrorLogger.a(obj);
			return;
		}
		base.a(StringDecoder.Decode("", 4));
		h();
		try
		{
			RegistryKey registryKey;
			if ((registryKey = (da = Registry.LocalMachine.OpenSubKey(StringDecoder.Decode("", 3), true))) != null)
			{
				string[] subKeyNames = registryKey.GetSubKeyNames();
				for (int i = 0; i < subKeyNames.Length; i++)
				{
					cy = subKeyNames[i];
					base.a(StringDecoder.Decode("", 4) + cy);
					h();
					// The second pass only applies the base.a test to every descendant of each
					// subkey. It does not read values.
					CheckSubKeysRecursive(Registry.LocalMachine, StringDecoder.Decode("", 7) + cy);
				}
			}
		}
		catch (CleanupException)
		{
			throw;
		}
		catch (Exception obj2)
		{
			ErrorLogger.a(obj2);
		}
	}

	/// <summary>
	/// Opens the key writable and decodes each value name with DecodeName. The value is passed to
	/// this.a when the decoded name is an executable path, with the original name and the decoded
	/// text both given.
	/// </summary>
	public void ScanValuesForMatches(RegistryKey root, string path)
	{
		try
		{
			RegistryKey registryKey;
			if ((registryKey = (da = root.OpenSubKey(path, true))) != null)
			{
				string[] valueNames = registryKey.GetValueNames();
				for (int i = 0; i < valueNames.Length; i++)
				{
					cy = valueNames[i];
					base.a(StringDecoder.Decode("", 8) + path + StringDecoder.Decode("", 7) + cy);
					h();
					try
					{
						cz = DecodeName(cy);
						if (PathChecker.IsExecutablePath(cz))
						{
							this.a(root.Name, path, cy, cz, Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(StringDecoder.Decode("", 7), 2227), 2227), 2227), StringDecoder.Decode("", 8));
						}
					}
					catch (Exception obj2)
					{
						ErrorLogger.a(obj2);
					}
				}
			}
		}
		catch (CleanupException)
		{
			throw;
		}
		catch (Exception obj3)
		{
			ErrorLogger.a(obj3);
		}
	}
}
