/*
 * Scans the Software branches of the local machine and the current user, one vendor key at a time,
 * and skips a few fixed names. For each vendor key, ScanerKey checks the key itself and
 * ScanerSubKey walks its descendants depth first, calling ScanerKey on each path. Every result is
 * AND-ed into the shared Found flag. If Found is still true after a vendor's whole subtree,
 * AddFind reports that vendor, and Found is set back to true before the next one.
 */
using System;
using System.Windows.Forms;
using Microsoft.Win32;
using INT;
using Localizator;
using Microsoft.VisualBasic;
using System.Text;

using Utils;

public class StartupRegistryScanner : RegistryCheckBase
{
	private void ScanerKey(RegistryKey base_Key, string Key)
	{
		try
		{	
			CheckStop();
			this.Item(State.Strings.GetString("101") + Key);
			// Found stays true only while every ScanKey call since the last reset has returned
			// true, so one false result marks the whole vendor subtree as not found.
			base.Found &= base.ScanKey(base_Key, Key);
		}
		catch (CleanupException)
		{
			// CleanupException reaches the caller unlogged, while any other exception is logged so
			// one bad key does not end the scan.
			throw;
		}
		catch (Exception exception1)
		{
			ErrorLogger.Add(exception1);
		}		
	}
	

	private void ScanerSubKey(RegistryKey base_Key, string _SubKeyName)
	{
		try
		{
			RegistryKey rk  = null;
						
			if (_SubKeyName == @"hkey_local_machine")
			{
				return;
			}
			else
			{
				rk = base_Key.OpenSubKey(_SubKeyName);
				
				if (rk == null)
				{
					return;
				}
			}
			
			foreach (string subSubKeyName in rk.GetSubKeyNames())
			{
				try
				{
					CheckStop();
					this.Item(State.Strings.GetString("102") + _SubKeyName + @"\" + subSubKeyName);
				
					// Each child path is scanned first and then descended into, so under
					// software\A the order is A\B, then B's own children, before A's next child.
					ScanerKey(base_Key, _SubKeyName + @"\" + subSubKeyName);
				
					ScanerSubKey(base_Key, _SubKeyName + @"\"+ subSubKeyName);
				}
				catch (CleanupException)
				{
					throw;
				}
				catch (Exception exception1)
				{
					// A failure on one child is logged and the loop goes on with its next sibling.
					ErrorLogger.Add(exception1);
				}
			}
		}
		catch (CleanupException)
		{
			throw;
		}
		catch (Exception exception2)
		{
			ErrorLogger.Add(exception2);
		}
	}

	protected override void Run()
	{
		ScanRegistry();	
	}

	public  void ScanRegistry()
	{
		Status(State.Strings.GetString("103"));
		CheckStop();
		try
		{
			RegistryKey localMachine = Registry.LocalMachine.OpenSubKey(@"Software");
			if (localMachine == null)
			{
				throw new System.IO.IOException(@"HKLM\Software is missing"); // skip to the current user's half, not past it
			}
			
			string[] subkeys = localMachine.GetSubKeyNames();
			
			foreach (string subkeyName in subkeys)
			{
				this.Position(State.Strings.GetString("104") + @"SOFTWARE\" + subkeyName);
				CheckStop();
				// The names are lowered before comparing, so "Microsoft" and "MICROSOFT" are both
				// skipped.
				if (subkeyName.ToLower() != "microsoft"
					&& subkeyName.ToLower() != "policies"
					&& subkeyName.ToLower() != "classes"
					&& subkeyName.ToLower() != "google")
				{
					ScanerKey(Registry.LocalMachine, "software\\" + subkeyName);
				
					ScanerSubKey(Registry.LocalMachine, "software\\" + subkeyName);
					
					if (base.Found)
					{
						AddFind(subkeyName, @"SOFTWARE\" + subkeyName, "", "", @"SOFTWARE\OLD");
					}
					// The flag is reset so the next vendor's result does not inherit this one's.
					base.Found = true;
				}
			}
		}
		catch (CleanupException)
		{
			throw;
		}
		catch (Exception exception3)
		{
			ErrorLogger.Add(exception3);
		}

		try
		{
			RegistryKey currentUser = Registry.CurrentUser.OpenSubKey("software");
			if (currentUser == null)
			{
				// With no HKCU\Software key, the method ends after the local-machine half.
				return;
			}
			string[] mfs_SubKeys = currentUser.GetSubKeyNames();
			foreach (string subkeyName in mfs_SubKeys)
			{
				this.Position(State.Strings.GetString("104") + @"Software\" + subkeyName);
				CheckStop();
				if (subkeyName.ToLower() != "microsoft"
					&& subkeyName.ToLower() != "policies"
					&& subkeyName.ToLower() != "classes"
					&& subkeyName.ToLower() != "microsoft")
				{
					ScanerKey(Registry.CurrentUser, "software\\" + subkeyName);
					
					ScanerSubKey(Registry.CurrentUser, "software\\" + subkeyName);

					if (base.Found)
					{
						AddFind(subkeyName, @"SOFTWARE\" + subkeyName, "", "", @"SOFTWARE");
					}
					base.Found = true;
				}
			}
		}
		catch (CleanupException)
		{
			throw;
		}
		catch (Exception exception10)
		{
			ErrorLogger.Add(exception10);
		}
	}

	public StartupRegistryScanner()
	{
	}
}
