/*
 * Keeps one process-wide record of excluded item names per item type. It is loaded on first use
 * from excls.exc in the given directory and written back by Save. A name counts as excluded only
 * while it has an entry, because SetExcluded with false removes the entry instead of storing
 * false.
 */
using System;
using System.Collections.Generic;
using System.IO;

namespace Scaners.Base
{
	[global::System.Serializable]
	public class UnselectedItems
	{
		private UnselectedItems(string appDataDir)
		{
			this.appDataDir = appDataDir;
			items = new Dictionary<Type, Dictionary<string, bool>>();
		}

		/// <summary>
		/// The first call fixes the instance, and later calls return it whatever directory they
		/// pass. A missing or unreadable file gives a new empty record.
		/// </summary>
		public static UnselectedItems ForDirectory(string directory)
		{
			if (instance != null)
			{
				return instance;
			}

			if (TryLoad(directory))
			{
				return instance;
			}

			instance = new UnselectedItems(directory);
			return instance;
		}

		public void SetExcluded(Type type, string name, bool excluded)
		{
			if (!items.ContainsKey(type))
			{
				items[type] = new Dictionary<string, bool>();
			}

			if (excluded)
			{
				items[type][name] = true;
			}
			else
			{
				items[type].Remove(name);
			}
		}

		/// <summary>
		/// Returns false for a type or a name that was never recorded.
		/// </summary>
		public bool IsExcluded(System.Type type, System.String name)
		{
			if (!items.ContainsKey(type))
			{
				return false;
			}

			Dictionary<System.String, System.Boolean> c = items[type];
			return c.ContainsKey(name) ? c[name] : false;
		}

		private static bool TryLoad(System.String directory)
		{
			try
			{
				if (!System.IO.File.Exists(directory + "\\excls.exc"))
				{
					return false;
				}
				System.IO.StreamReader streamReader = new System.IO.StreamReader(directory + "\\excls.exc");
				try
				{
					System.String text = streamReader.ReadToEnd();
					instance = (UnselectedItems) Serializer.a(text);
					return true;
				}
				finally
				{
					if (streamReader != null)
					{
						streamReader.Dispose();
					}
				}
			}
			catch (System.Exception ex)
			{
				ErrorLogger.a(ex);
				return false;
			}
		}

		/// <summary>
		/// Serializes the static instance and overwrites the file. Nothing is written when there is
		/// no instance or the directory does not exist; failures are passed to ErrorLogger.a.
		/// </summary>
		public void Save()
		{
			try
			{
				if (instance == null)
				{
					return;
				}
				if (!Directory.Exists(appDataDir))
				{
					return;
				}
				using (StreamWriter textWriter = new StreamWriter(appDataDir + "\\excls.exc", false))
				{
					textWriter.Write(Serializer.a((object) instance));
				}
			}
			catch (System.Exception ex)
			{
				ErrorLogger.a(ex);
			}
		}

		private const string FILE_NAME = "\\excls.exc";
		private readonly string appDataDir;
		private static UnselectedItems instance;
		private System.Collections.Generic.Dictionary<System.Type, System.Collections.Generic.Dictionary<string, bool>> items;
	}
}
