/*
 * Scans parts of HKEY_CLASSES_ROOT for entries whose values are empty or point at files or keys
 * that cannot be found, and passes each such finding to CreateArguemnt. Run starts
 * ReScanContextMenu, which walks three root keys in turn, each with its own recursive walker:
 * TestSubContextMenu2 with TestSubContextMenu, ScanPathKeys with TestPathKey, and
 * TestSubContextMenu3 with TestHandlerKey. Each walker goes depth first, testing a subkey before
 * descending into it. The current top-level subkey name is held in the shared DimenginNames
 * member. CleanupException is always rethrown so it can end the scan, while any other exception is
 * logged and the scan continues.
 */
using System;
using System.IO;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.Win32;
using Localizator;

/// <summary>
/// Each check reads the key's default value and passes it to CreateArguemnt together with codes and
/// texts; the empty key name in GetValue("", "") selects that default value, and the second "" is
/// returned when it is absent.
/// </summary>
public class ShellRegistryScanner : RegistryCheckBase
{
	/// <summary>
	/// Returns true when the value is empty, when the path with surrounding quotes trimmed exists
	/// as a file, or when ClassesRoot has a subkey named ".avi", ".mp3" or ".wmv" followed by the
	/// value. Example: "\"C:\\a.exe\"" is trimmed to C:\a.exe, which is then passed to File.Exists.
	/// </summary>
	private static bool TrySearchFile(string file)
	{
		bool result = false;
		try
		{
			// An empty value counts as found, so callers never report an empty string through this
			// method.
			if (file == "")
			{
				return true;
			}
			// The three extension lookups run only after File.Exists has failed, so a value that
			// names an existing file costs no registry reads.
			if (!File.Exists(file.Trim('"')) && Registry.ClassesRoot.OpenSubKey(".avi" + file) == null && Registry.ClassesRoot.OpenSubKey(".mp3" + file) == null && Registry.ClassesRoot.OpenSubKey(".wmv" + file) == null)
			{
				return false;
			}
			result = true;
		}
		catch (CleanupException)
		{
			throw;
		}
		catch (Exception ex)
		{
			ErrorLogger.Log(ex);
		}
		// This is reached with true only after every check above has passed without an exception.
		return result;
	}

	/// <summary>
	/// Runs the three root scans in a fixed order. Returning when a root key is missing ends the
	/// whole method, so any later scans are skipped as well.
	/// </summary>
	private void ReScanContextMenu()
	{
		base.AppendFileToDelete(StringDecoder.Decode("", 8));
		Redraw();
		try
		{
			RegistryKey registryKey = Registry.ClassesRoot.OpenSubKey(StringDecoder.Decode("", 4));
			if (registryKey == null)
			{
				return;
			}
			string[] subKeyNames = registryKey.GetSubKeyNames();
			for (int num = 0; num < subKeyNames.Length; num++)
			{
				// DimenginNames is overwritten on each iteration, so it holds the current
				// top-level subkey name for the nested calls.
				DimenginNames = subKeyNames[num];
				base.AppendFileToDelete(StringDecoder.Decode("", 1) + DimenginNames);
				Redraw();
				try
				{
					// TestSubContextMenu2 receives the bare subkey name, used in some findings,
					// and the full key path that it walks.
					TestSubContextMenu2(DimenginNames, StringDecoder.Decode("", 8) + DimenginNames);
					Redraw();
				}
				catch (CleanupException)
				{
					throw;
				}
				catch (Exception ex2)
				{
					// A failure inside one subkey is logged here so that the loop moves on to the
					// next subkey.
					ErrorLogger.Log(ex2);
				}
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
		try
		{
			RegistryKey registryKey2 = Registry.ClassesRoot.OpenSubKey(StringDecoder.Decode("", 0));
			if (registryKey2 == null)
			{
				// Returning here also skips the third scan below.
				return;
			}
			string[] subKeyNames2 = registryKey2.GetSubKeyNames();
			for (int i = 0; i < subKeyNames2.Length; i++)
			{
				DimenginNames = subKeyNames2[i];
				base.AppendFileToDelete(StringDecoder.Decode("", 3) + DimenginNames);
				Redraw();
				try
				{
					// Starts a recursive walk in which every nested subkey path is passed to
					// TestPathKey.
					ScanPathKeys(StringDecoder.Decode("", 6) + DimenginNames);
					Redraw();
				}
				catch (CleanupException)
				{
					throw;
				}
				catch (Exception ex7)
				{
					ErrorLogger.Log(ex7);
				}
			}
		}
		catch (CleanupException)
		{
			throw;
		}
		catch (Exception ex9)
		{
			ErrorLogger.Log(ex9);
		}
		try
		{
			RegistryKey registryKey3 = Registry.ClassesRoot.OpenSubKey(StringDecoder.Decode("", 8));
			if (registryKey3 == null)
			{
				return;
			}
			string[] subKeyNames3 = registryKey3.GetSubKeyNames();
			for (int j = 0; j < subKeyNames3.Length; j++)
			{
				DimenginNames = subKeyNames3[j];
				base.AppendFileToDelete(StringDecoder.Decode("", 3) + DimenginNames);
				Redraw();
				try
				{
					// Starts a recursive walk in which every nested subkey path is passed to
					// TestHandlerKey.
					TestSubContextMenu3(StringDecoder.Decode("", 3) + DimenginNames);
					Redraw();
				}
				catch (CleanupException)
				{
					throw;
				}
				catch (Exception ex12)
				{
					ErrorLogger.Log(ex12);
				}
			}
		}
		catch (CleanupException)
		{
			throw;
		}
		catch (Exception ex14)
		{
			ErrorLogger.Log(ex14);
		}
	}

	/// <summary>
	/// Chooses a check by the lowercased ending of the path. Since no path can end with two of
	/// these suffixes, at most one branch runs, and returning on a missing key ends only that
	/// check.
	/// </summary>
	private void TestSubContextMenu(string File, string FullPath_)
	{
		try
		{
			string text;
			if (FullPath_.ToLower().EndsWith("\\command"))
			{
				// A command key whose value IsKeyEmpty treats as empty is reported first, and its
				// value is then read and checked below anyway.
				if (IsKeyEmpty(Registry.ClassesRoot, FullPath_))
				{
					CreateArguemnt(StringDecoder.Decode("", 1), FullPath_, "", "", "4", "3");
				}
				try
				{
					RegistryKey registryKey = Registry.ClassesRoot.OpenSubKey(FullPath_, false);
					if (registryKey == null)
					{
						return;
					}
					// The default value is converted to a string. A missing value becomes "", and
					// the CompareString check on the next line skips it.
					text = Conversions.ToString(registryKey.GetValue("", ""));
					if (Operators.CompareString(text, "", false) != 0)
					{
						// Only a value that both starts and ends with a quote goes to the file
						// lookup. "\"C:\\a.exe\" %1" ends with 1, so it goes to the
						// IsExecutablePath branch instead.
						if (text.StartsWith("\"") && text.EndsWith("\""))
						{
							if (!TrySearchFile(text))
							{
								CreateArguemnt(StringDecoder.Decode("", 2), StringDecoder.Decode("", 0) + File, "", text, StringDecoder.Decode("", 0), StringDecoder.Decode("", 0));
							}
						}
						else if (PathChecker.IsExecutablePath(text))
						{
							// This finding uses a literal prefix plus the subkey name as its path,
							// not FullPath_.
							CreateArguemnt(StringDecoder.Decode("", 5), "<<4004>>" + File, "", text, StringDecoder.Decode("", 3), StringDecoder.Decode("", 4));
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
			if (FullPath_.ToLower().EndsWith("\\shell\\new"))
			{
				try
				{
					RegistryKey registryKey2 = Registry.ClassesRoot.OpenSubKey(FullPath_, false);
					if (registryKey2 == null)
					{
						return;
					}
					text = Conversions.ToString(registryKey2.GetValue("", ""));
					// Unlike the command branch, an empty value here is reported directly through
					// CreateArguemnt without calling IsKeyEmpty.
					if (Operators.CompareString(text, "", false) == 0)
					{
						CreateArguemnt(StringDecoder.Decode("", 4), FullPath_, "", "", StringDecoder.Decode("", 1), StringDecoder.Decode("", 2));
					}
					else if (text.StartsWith("@") && text.EndsWith("\""))
					{
						if (!TrySearchFile(text))
						{
							CreateArguemnt(StringDecoder.Decode("", 0), FullPath_, "", text, StringDecoder.Decode("", 4), StringDecoder.Decode("", 4));
						}
					}
					else
					{
						try
						{
							// When the value matches neither pattern it is treated as the name of
							// a ClassesRoot key, and it is reported when that key cannot be
							// opened.
							if (Registry.ClassesRoot.OpenSubKey(text, false) == null)
							{
								CreateArguemnt(StringDecoder.Decode("", 5), FullPath_, "", text, StringDecoder.Decode("", 8), StringDecoder.Decode("", 5));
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
					}
				}
				catch (CleanupException)
				{
					throw;
				}
				catch (Exception ex5)
				{
					ErrorLogger.Log(ex5);
				}
			}
			// This follows the same three-way test as the shell\new branch but requires a quote at
			// both ends instead of a leading "@".
			if (FullPath_.ToLower().EndsWith("\\art"))
			{
				try
				{
					RegistryKey registryKey3 = Registry.ClassesRoot.OpenSubKey(FullPath_, false);
					if (registryKey3 == null)
					{
						return;
					}
					text = Conversions.ToString(registryKey3.GetValue("", ""));
					if (Operators.CompareString(text, "", false) == 0)
					{
						CreateArguemnt(StringDecoder.Decode("", 0), FullPath_, "", "", StringDecoder.Decode("", 0), StringDecoder.Decode("", 2));
					}
					else if (text.StartsWith("\"") && text.EndsWith("\""))
					{
						if (!TrySearchFile(text))
						{
							CreateArguemnt(StringDecoder.Decode("", 7), FullPath_, "", text, StringDecoder.Decode("", 3), StringDecoder.Decode("", 2));
						}
					}
					else
					{
						try
						{
							if (Registry.ClassesRoot.OpenSubKey(text, false) == null)
							{
								CreateArguemnt(StringDecoder.Decode("", 4), FullPath_, "", text, StringDecoder.Decode("", 3), StringDecoder.Decode("", 0));
							}
						}
						catch (CleanupException)
						{
							throw;
						}
						catch (Exception ex6)
						{
							ErrorLogger.Log(ex6);
						}
					}
				}
				catch (CleanupException)
				{
					throw;
				}
				catch (Exception ex7)
				{
					ErrorLogger.Log(ex7);
				}
			}
			// An empty value is reported. A non-empty value is reported only if it has the decoded
			// start and end markers and TrySearchFile does not find it.
			if (FullPath_.ToLower().EndsWith("\\htmlpath"))
			{
				try
				{
					RegistryKey registryKey4 = Registry.ClassesRoot.OpenSubKey(FullPath_, false);
					if (registryKey4 == null)
					{
						return;
					}
					text = Conversions.ToString(registryKey4.GetValue("", ""));
					if (Operators.CompareString(text, "", false) == 0)
					{
						CreateArguemnt(StringDecoder.Decode("", 2), FullPath_, "", "", SG.Tr(SG.Tr(StringDecoder.Decode("", 8), 2209, new object[0]), 2209, new object[0]), StringDecoder.Decode("", 0));
					}
					else if (text.StartsWith(StringDecoder.Decode("", 8)) && text.EndsWith(StringDecoder.Decode("", 2)) && !TrySearchFile(text))
					{
						CreateArguemnt(StringDecoder.Decode("", 4), FullPath_, "", text, StringDecoder.Decode("", 8), StringDecoder.Decode("", 1));
					}
				}
				catch (CleanupException)
				{
					throw;
				}
				catch (Exception ex9)
				{
					ErrorLogger.Log(ex9);
				}
			}
			// In this branch and the two after it, an empty value is reported and any other value
			// is passed to PathChecker.IsExecutablePath. No file lookup is made.
			if (FullPath_.ToLower().EndsWith("\\icon"))
			{
				try
				{
					RegistryKey registryKey5 = Registry.ClassesRoot.OpenSubKey(FullPath_, false);
					if (registryKey5 == null)
					{
						return;
					}
					text = Conversions.ToString(registryKey5.GetValue("", ""));
					if (Operators.CompareString(text, "", false) == 0)
					{
						CreateArguemnt(StringDecoder.Decode("", 5), FullPath_, "", "", SG.Tr(StringDecoder.Decode("", 5), 2210, new object[0]), StringDecoder.Decode("", 1));
					}
					else if (PathChecker.IsExecutablePath(text))
					{
						CreateArguemnt(StringDecoder.Decode("", 3), FullPath_, "", text, SG.Tr(StringDecoder.Decode("", 6), 2211, new object[0]), StringDecoder.Decode("", 1));
					}
				}
				catch (CleanupException)
				{
					throw;
				}
				catch (Exception ex11)
				{
					ErrorLogger.Log(ex11);
				}
			}
			if (FullPath_.ToLower().EndsWith("\\dllpath"))
			{
				try
				{
					RegistryKey registryKey6 = Registry.ClassesRoot.OpenSubKey(FullPath_, false);
					if (registryKey6 == null)
					{
						return;
					}
					text = Conversions.ToString(registryKey6.GetValue("", ""));
					if (Operators.CompareString(text, "", false) == 0)
					{
						CreateArguemnt(StringDecoder.Decode("", 3), FullPath_, "", "", SG.Tr(StringDecoder.Decode("", 6), 2212, new object[0]), StringDecoder.Decode("", 3));
					}
					else if (PathChecker.IsExecutablePath(text))
					{
						CreateArguemnt(StringDecoder.Decode("", 5), FullPath_, "", text, StringDecoder.Decode("", 0), StringDecoder.Decode("", 0));
					}
				}
				catch (CleanupException)
				{
					throw;
				}
				catch (Exception ex13)
				{
					ErrorLogger.Log(ex13);
				}
			}
			if (FullPath_.ToLower().EndsWith("\\dllname"))
			{
				try
				{
					RegistryKey registryKey7 = Registry.ClassesRoot.OpenSubKey(FullPath_, false);
					if (registryKey7 == null)
					{
						return;
					}
					text = Conversions.ToString(registryKey7.GetValue("", ""));
					if (Operators.CompareString(text, "", false) == 0)
					{
						CreateArguemnt(StringDecoder.Decode("", 0), FullPath_, "", "", SG.Tr(StringDecoder.Decode("", 7), 2213, new object[0]), StringDecoder.Decode("", 4));
					}
					else if (PathChecker.IsExecutablePath(text))
					{
						CreateArguemnt(StringDecoder.Decode("", 5), FullPath_, "", text, SG.Tr(StringDecoder.Decode("", 1), 2214, new object[0]), StringDecoder.Decode("", 8));
					}
				}
				catch (CleanupException)
				{
					throw;
				}
				catch (Exception ex15)
				{
					ErrorLogger.Log(ex15);
				}
			}
			// A quoted value is reported only when TrySearchFile does not find it. An unquoted,
			// non-empty value is not reported.
			if (FullPath_.ToLower().EndsWith("\\shellscript"))
			{
				try
				{
					RegistryKey registryKey9 = Registry.ClassesRoot.OpenSubKey(FullPath_, false);
					if (registryKey9 == null)
					{
						return;
					}
					text = Conversions.ToString(registryKey9.GetValue("", ""));
					if (Operators.CompareString(text, "", false) == 0)
					{
						CreateArguemnt(StringDecoder.Decode("", 7), FullPath_, "", "", SG.Tr(StringDecoder.Decode("", 0), 2215, new object[0]), StringDecoder.Decode("", 1));
					}
					else if (text.StartsWith("\"") && text.EndsWith("\"") && !TrySearchFile(text))
					{
						CreateArguemnt(StringDecoder.Decode("", 2), FullPath_, "", text, SG.Tr(StringDecoder.Decode("", 0), 2216, new object[0]), StringDecoder.Decode("", 5));
					}
				}
				catch (CleanupException)
				{
					throw;
				}
				catch (Exception ex21)
				{
					ErrorLogger.Log(ex21);
				}
			}
			// This branch has all three tests: empty, quoted with a file lookup, and otherwise
			// PathChecker.IsExecutablePath.
			if (FullPath_.ToLower().EndsWith("\\nullfile"))
			{
				try
				{
					RegistryKey registryKey10 = Registry.ClassesRoot.OpenSubKey(FullPath_, false);
					if (registryKey10 == null)
					{
						return;
					}
					text = Conversions.ToString(registryKey10.GetValue("", ""));
					if (Operators.CompareString(text, "", false) == 0)
					{
						CreateArguemnt(StringDecoder.Decode("", 0), FullPath_, "", "", SG.Tr(StringDecoder.Decode("", 8), 2217, new object[0]), StringDecoder.Decode("", 4));
					}
					else if (text.StartsWith("\"") && text.EndsWith("\""))
					{
						if (!TrySearchFile(text))
						{
							CreateArguemnt(StringDecoder.Decode("", 4), FullPath_, "", text, SG.Tr(SG.Tr(StringDecoder.Decode("", 0), 2218, new object[0]), 2218, new object[0]), StringDecoder.Decode("", 1));
						}
					}
					else if (PathChecker.IsExecutablePath(text))
					{
						CreateArguemnt(StringDecoder.Decode("", 1), FullPath_, "", text, SG.Tr(SG.Tr(StringDecoder.Decode("", 5), 2218, new object[0]), 2218, new object[0]), StringDecoder.Decode("", 0));
					}
				}
				catch (CleanupException)
				{
					throw;
				}
				catch (Exception ex23)
				{
					ErrorLogger.Log(ex23);
				}
			}
		}
		catch (CleanupException)
		{
			throw;
		}
		catch (Exception ex26)
		{
			ErrorLogger.Log(ex26);
		}
	}

	/// <summary>
	/// Recurses through every subkey below FullPath_. Each child path is checked before its own
	/// children are visited, and File is passed down unchanged.
	/// </summary>
	private void TestSubContextMenu2(string File, string FullPath_)
	{
		try
		{
			RegistryKey registryKey = Registry.ClassesRoot.OpenSubKey(FullPath_);
			if (registryKey == null)
			{
				return;
			}
			string[] subKeyNames = registryKey.GetSubKeyNames();
			for (int num = 0; num < subKeyNames.Length; num++)
			{
				string subKeyName = subKeyNames[num];
				try
				{
					// The path is built by joining the parent and child with a backslash, so the
					// suffix tests in TestSubContextMenu see paths such as parent\command.
					TestSubContextMenu(File, FullPath_ + "\\" + subKeyName);
					TestSubContextMenu2(File, FullPath_ + "\\" + subKeyName);
					Redraw();
				}
				catch (CleanupException)
				{
					throw;
				}
				catch (Exception ex)
				{
					// A failure in one branch is logged so that its sibling subkeys are still
					// visited.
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
	/// Both suffixes and both markers used here are decoded strings, so which keys match depends on
	/// StringDecoder's output.
	/// </summary>
	private void TestHandlerKey(string FullPath_)
	{
		try
		{
			string text;
			if (FullPath_.ToLower().EndsWith(StringDecoder.Decode("", 0)))
			{
				try
				{
					RegistryKey registryKey = Registry.ClassesRoot.OpenSubKey(FullPath_, false);
					if (registryKey == null)
					{
						return;
					}
					text = Conversions.ToString(registryKey.GetValue("", ""));
					if (Operators.CompareString(text, "", false) == 0)
					{
						CreateArguemnt(StringDecoder.Decode("", 3), FullPath_, "", "", SG.Tr(StringDecoder.Decode("", 8), 2209, new object[0]), StringDecoder.Decode("", 2));
					}
					else if (text.StartsWith(StringDecoder.Decode("", 6)) && text.EndsWith(StringDecoder.Decode("", 8)))
					{
						try
						{
							// The value is reported when the key formed from a decoded prefix and
							// the value cannot be opened.
							if (Registry.ClassesRoot.OpenSubKey(StringDecoder.Decode("", 1) + text, false) == null)
							{
								CreateArguemnt(StringDecoder.Decode("", 6), FullPath_, "", text, SG.Tr(StringDecoder.Decode("", 8), 2219, new object[0]), StringDecoder.Decode("", 6));
							}
						}
						catch (Exception ex)
						{
							ErrorLogger.Log(ex);
						}
					}
				}
				catch (Exception ex2)
				{
					ErrorLogger.Log(ex2);
				}
			}
			// An empty value is reported. A value is also reported when it has the decoded start
			// and end markers and TrySearchFile does not find it.
			if (FullPath_.ToLower().EndsWith(StringDecoder.Decode("", 1)))
			{
				try
				{
					RegistryKey registryKey2 = Registry.ClassesRoot.OpenSubKey(FullPath_, false);
					if (registryKey2 == null)
					{
						return;
					}
					text = Conversions.ToString(registryKey2.GetValue("", ""));
					if (Operators.CompareString(text, "", false) == 0)
					{
						CreateArguemnt(StringDecoder.Decode("", 4), FullPath_, "", "", SG.Tr(StringDecoder.Decode("", 6), 2220, new object[0]), StringDecoder.Decode("", 4));
					}
					else if (text.StartsWith(StringDecoder.Decode("", 0)) && text.EndsWith(StringDecoder.Decode("", 0)) && !TrySearchFile(text))
					{
						CreateArguemnt(StringDecoder.Decode("", 8), FullPath_, "", text, SG.Tr(StringDecoder.Decode("", 7), 2221, new object[0]), StringDecoder.Decode("", 2));
					}
				}
				catch (Exception ex3)
				{
					ErrorLogger.Log(ex3);
				}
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
	/// Recurses depth first in the same way as TestSubContextMenu2, passing each nested path to
	/// TestHandlerKey.
	/// </summary>
	private void TestSubContextMenu3(string FullPath_)
	{
		try
		{
			try
			{
				RegistryKey registryKey = Registry.ClassesRoot.OpenSubKey(FullPath_, false);
				if (registryKey == null)
				{
					return;
				}
				string[] subKeyNames = registryKey.GetSubKeyNames();
				for (int i = 0; i < subKeyNames.Length; i++)
				{
					string subKeyName = subKeyNames[i];
					TestHandlerKey(FullPath_ + "\\" + subKeyName);
					TestSubContextMenu3(FullPath_ + "\\" + subKeyName);
					Redraw();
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
		catch (CleanupException)
		{
			throw;
		}
		catch (Exception ex3)
		{
			ErrorLogger.Log(ex3);
		}
	}

	/// <summary>
	/// Checks path-valued keys for either "\\dllpath" or a decoded suffix. An empty value is
	/// reported, and a non-empty one is checked with PathChecker.IsExecutablePath.
	/// </summary>
	private void TestPathKey(string FullPath_)
	{
		try
		{
			string text;
			if (FullPath_.ToLower().EndsWith("\\dllpath"))
			{
				try
				{
					RegistryKey registryKey = Registry.ClassesRoot.OpenSubKey(FullPath_, false);
					if (registryKey == null)
					{
						return;
					}
					text = Conversions.ToString(registryKey.GetValue("", ""));
					if (Operators.CompareString(text, "", false) == 0)
					{
						CreateArguemnt(StringDecoder.Decode("", 6), FullPath_, "", "", SG.Tr(StringDecoder.Decode("", 5), 2222, new object[0]), StringDecoder.Decode("", 3));
					}
					else
					{
						// If the last path segment is one character long, it is dropped before the
						// check. Example: "C:\\dir\\x" has file name "x", of length 1, so
						// "C:\\dir" is tested instead.
						if (Path.GetFileName(text).Length == 1)
						{
							text = Path.GetDirectoryName(text);
						}
						if (PathChecker.IsExecutablePath(text))
						{
							CreateArguemnt(StringDecoder.Decode("", 7), FullPath_, "", text, SG.Tr(StringDecoder.Decode("", 5), 2223, new object[0]), StringDecoder.Decode("", 6));
						}
					}
				}
				catch (Exception ex)
				{
					ErrorLogger.Log(ex);
				}
			}
			// Unlike the dllpath branch, this branch checks the value as it is read, without
			// removing a short last segment.
			if (FullPath_.ToLower().EndsWith(StringDecoder.Decode("", 2)))
			{
				try
				{
					RegistryKey registryKey2 = Registry.ClassesRoot.OpenSubKey(FullPath_, false);
					if (registryKey2 == null)
					{
						return;
					}
					text = Conversions.ToString(registryKey2.GetValue("", ""));
					if (Operators.CompareString(text, "", false) == 0)
					{
						CreateArguemnt(StringDecoder.Decode("", 3), FullPath_, "", "", SG.Tr(StringDecoder.Decode("", 5), 2224, new object[0]), StringDecoder.Decode("", 7));
					}
					else if (PathChecker.IsExecutablePath(text))
					{
						CreateArguemnt(StringDecoder.Decode("", 3), FullPath_, "", text, SG.Tr(StringDecoder.Decode("", 0), 2225, new object[0]), StringDecoder.Decode("", 8));
					}
				}
				catch (Exception ex2)
				{
					ErrorLogger.Log(ex2);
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
	}

	/// <summary>
	/// Recurses depth first through every subkey below FullPath_, passing each path to TestPathKey
	/// before descending into it.
	/// </summary>
	private void ScanPathKeys(string FullPath_)
	{
		try
		{
			RegistryKey registryKey = Registry.ClassesRoot.OpenSubKey(FullPath_, false);
			if (registryKey == null)
			{
				return;
			}
			string[] subKeyNames = registryKey.GetSubKeyNames();
			for (int i = 0; i < subKeyNames.Length; i++)
			{
				string subKeyName = subKeyNames[i];
				// Calls to TestPathKey and the recursion are not wrapped per subkey, so a failure
				// in one subkey ends the loop over its siblings.
				TestPathKey(FullPath_ + "\\" + subKeyName);
				ScanPathKeys(FullPath_ + "\\" + subKeyName);
				Redraw();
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
	/// This is the only entry point shown; it runs the whole scan through ReScanContextMenu.
	/// </summary>
	protected override void Run()
	{
		ReScanContextMenu();
	}
}
