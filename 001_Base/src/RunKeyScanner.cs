/*
 * Reads each value under a read-only HKLM subkey and treats its data as a path, reporting it
 * through a when PathChecker accepts it as given or when joined onto the system folder's parent.
 * Each value is handled in its own try, so one failing entry is logged and the rest still run.
 */
using System;
using System.IO;
using Microsoft.Win32;
using Localizator;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.VisualBasic;

public class RunKeyScanner : RegistryCheckBase
{
	protected override void Execute()
	{
		ScanRunKeys();
	}

	public void ScanRunKeys()
	{
		a(StringDecoder.Decode("", 5));
		h();
		try
		{
			// Opened without the writable flag, unlike the other scanners; a missing subkey ends
			// the scan.
			this.da = Registry.LocalMachine.OpenSubKey(StringDecoder.Decode("", 8));
			if (this.da == null)
				return;
			string[] array = this.da.GetValueNames();
			for (int i = 0; i < array.Length; i++)
			{
				this.cy = array[i];
				a(StringDecoder.Decode("", 1) + this.cy);
				h();
				try
				{
					string value_ = Conversions.ToString(this.da.GetValue(this.cy, ""));
					if (PathChecker.IsExecutablePath(value_))
					{
						a(StringDecoder.Decode("", 5),
						  StringDecoder.Decode("", 6),
						  this.cy,
						  value_,
						  StringDecoder.Decode("", 1));
					}
					else
					{
						// Retries the data as a relative path: for a system folder of
						// C:\Windows\System32 the parent is C:\Windows, and a decoded piece plus
						// the data are appended to it.
						if (PathChecker.IsExecutablePath(Directory.GetParent(Environment.GetFolderPath(Environment.SpecialFolder.System)) + StringDecoder.Decode("", 0) + value_))
						{
							a(StringDecoder.Decode("", 8),
							  StringDecoder.Decode("", 2),
							  this.cy,
							  value_,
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
