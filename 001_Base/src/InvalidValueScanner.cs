/*
 * Reads every value under one writable HKLM subkey and reports entries through the inherited a
 * method, wrapped in Execute for the RegistryCheckBase flow. The subkey, value names and data are
 * kept in the shared fields da, cy and cz so the base members can see them.
 */
using System;
using Microsoft.Win32;
using Localizator;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.VisualBasic;

public class InvalidValueScanner : RegistryCheckBase
{
	protected override void Execute()
	{
		ScanInvalidValues();
	}

	public void ScanInvalidValues()
	{
		a(StringDecoder.Decode("", 6));
		h();
		try
		{
			// The subkey opens writable, and a missing subkey ends the scan silently.
			this.da = Registry.LocalMachine.OpenSubKey(StringDecoder.Decode("", 4), true);
			if (this.da == null)
				return;
			string[] array = this.da.GetValueNames();
			for (int i = 0; i < array.Length; i++)
			{
				this.cy = array[i];
				a(StringDecoder.Decode("", 0) + this.cy);
				h();
				try
				{
					this.cz = Conversions.ToString(this.da.GetValue(this.cy, ""));
					// The value name, not its data, is the one tested as a path.
					if (PathChecker.IsExecutablePath(this.cy))
					{
						a(StringDecoder.Decode("", 2),
						  StringDecoder.Decode("", 8),
						  this.cy,
						  this.cz,
						  Localizator.SG.Tr(Localizator.SG.Tr(StringDecoder.Decode("", 6), 2228, new object[0]), 2228, new object[0]),
						  StringDecoder.Decode("", 7));
					}
					else
					{
						if (Conversions.ToDouble(this.cz) == 0.0)
						{
							a(StringDecoder.Decode("", 8),
							   StringDecoder.Decode("", 2),
							   this.cy,
							   Conversions.ToString(0),
						       Localizator.SG.Tr(Localizator.SG.Tr(StringDecoder.Decode("", 8), 2228, new object[0]), 2228, new object[0]),
						       StringDecoder.Decode("", 1));
						}
					}
				}
				catch (CleanupException)
				{
					// CleanupException is rethrown at both levels, so it ends the whole scan
					// instead of being logged.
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
