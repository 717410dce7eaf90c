/*
 * Runs the same check over two HKLM subkeys in turn, calling a for each value whose data is empty
 * or whose data joined with its own name is accepted by PathChecker. Each pass has its own outer
 * try, so the second subkey is still scanned when the first is missing or throws. Both passes
 * reuse the shared fields da and cy, which the second pass overwrites. Only CleanupException
 * leaves the method; any other exception is logged and the scan continues.
 */
using System;
using Microsoft.Win32;
using Localizator;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.VisualBasic;

public class StartupKeyScanner : RegistryCheckBase
{
	protected override void Execute()
	{
		ScanStartupKeys();
	}

	public void ScanStartupKeys()
	{
		a(StringDecoder.Decode("", 2));
		h();
		try
		{
			this.da = Registry.LocalMachine.OpenSubKey(StringDecoder.Decode("", 0));
			// A null subkey skips only this pass, unlike a return, so the second subkey is still
			// read.
			if (this.da != null)
			{
				string[] array = this.da.GetValueNames();
				for (int i = 0; i < array.Length; i++)
				{
					this.cy = array[i];
					a(StringDecoder.Decode("", 7) + this.cy);
					h();
					try
					{
						string text = Conversions.ToString(this.da.GetValue(this.cy, ""));
						// A binary, case-sensitive comparison: only truly empty data is reported
						// this way, and the reported data is passed as "".
						if (Operators.CompareString(text, "", false) == 0)
						{
							a(StringDecoder.Decode("", 5),
							  StringDecoder.Decode("", 4),
							  this.cy,
							  "",
							  StringDecoder.Decode("", 2));
						}
						else
						{
							string str;
							// The data is treated as a folder and the value name as a file in it;
							// the separator is added only when it is not already at the end, so it
							// is never doubled.
							if (text.EndsWith(StringDecoder.Decode("", 6)))
							{
								str = text + this.cy;
							}
							else
							{
								str = text + StringDecoder.Decode("", 6) + this.cy;
							}
							if (PathChecker.IsExecutablePath(str))
							{
								a(StringDecoder.Decode("", 6),
							      StringDecoder.Decode("", 7),
							      this.cy,
							      text,
							      StringDecoder.Decode("", 3));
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
		// Second pass, repeating the first one's logic with its own subkey and separator.
		try
		{
			this.da = Registry.LocalMachine.OpenSubKey(StringDecoder.Decode("", 2));
			if (this.da != null)
			{
				string[] array = this.da.GetValueNames();
				for (int i = 0; i < array.Length; i++)
				{
					this.cy = array[i];
					a(StringDecoder.Decode("", 3) + this.cy);
					h();
					try
					{
						string text = Conversions.ToString(this.da.GetValue(this.cy, ""));
						if (Operators.CompareString(text, "", false) == 0)
						{
							a(StringDecoder.Decode("", 3),
							  StringDecoder.Decode("", 1),
							  this.cy,
							  "",
							  StringDecoder.Decode("", 6));
						}
						else
						{
							string str;
							// The separator here is Decode index 4, not index 6 as in the first
							// pass, so the two passes can join with different text.
							if (text.EndsWith(StringDecoder.Decode("", 4)))
							{
								str = text + this.cy;
							}
							else
							{
								str = text + StringDecoder.Decode("", 4) + this.cy;
							}
							if (PathChecker.IsExecutablePath(str))
							{
								a(StringDecoder.Decode("", 8),
							      StringDecoder.Decode("", 5),
							      this.cy,
							      text,
							      StringDecoder.Decode("", 6));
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
}
