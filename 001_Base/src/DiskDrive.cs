/*
 * Describes one disk by label, size and root path. The list of disks is built once from a
 * System.Management query and cached in a static list shared by all callers. Free space is read
 * live on each access, from a native call with a DriveInfo fallback.
 */
using System;
using Localizator;

public class DiskDrive
{
	public DiskDrive(string volumeLabel, string description, long totalBytes, string rootPath)
	{
		this.volumeLabel = volumeLabel;
		this.description = description;
		this.totalBytes = totalBytes;
		this.rootPath = rootPath;
	}

	/// <summary>
	/// Falls back to a localized default text when no label was stored.
	/// </summary>
	public string VolumeLabel
	{
		get { return volumeLabel ?? Localizator.SG.Tr(StringDecoder.Decode("", 6), 2183); }
		set { volumeLabel = value; }
	}

	public string FormattedSize
	{
		get { return DiskCleaner.FormatGigabytes(totalBytes); }
	}

	public long TotalBytes
	{
		get { return totalBytes; }
	}

	public string RootPath
	{
		get { return rootPath; }
	}

	/// <summary>
	/// Returns the third out value of GetDiskFreeSpaceEx, or 0 when the call reports failure; the
	/// long result is widened to double.
	/// </summary>
	public double FreeSpace
	{
		get
		{
			long g, h, i;
			try
			{
				return KernelNativeMethods.GetDiskFreeSpaceEx(RootPath, out i, out h, out g) ? g : 0;
			}
			catch (System.Exception ex) when (ex is System.DllNotFoundException || ex is System.EntryPointNotFoundException)
			{
				return new System.IO.DriveInfo(RootPath).TotalFreeSpace; // no kernel32 here: the file system tells it
			}
		}
	}

	private static System.Collections.Generic.List<DiskDrive> disks;
	private readonly string rootPath;
	private readonly long totalBytes;
	private string volumeLabel;
	private string description;

	/// <summary>
	/// The first call fills the cache under a lock on the type, so later calls return the same
	/// drives even if the disks change. An object whose properties fail to read or parse is skipped
	/// by the empty catch, and a missing size falls back to a fixed default string before parsing.
	/// ToArray hands out a new array each time, so callers cannot change the cache; an outer
	/// failure yields an empty array.
	/// </summary>
	public static DiskDrive[] GetDisks()
	{
		try
		{
			lock (typeof(DiskDrive))
			{
				if (disks == null)
				{
					disks = new System.Collections.Generic.List<DiskDrive>();

					var searcher = new System.Management.ManagementObjectSearcher(StringDecoder.Decode("", 5));
					foreach (System.Management.ManagementBaseObject each in searcher.Get())
					{
						try
						{
							string path = PropertyReader.a(each[StringDecoder.Decode("", 6)]);
							if (path != null)
							{
								if (path.ToUpper() == StringDecoder.Decode("", 7) || path.ToUpper().Contains(StringDecoder.Decode("", 4)))
								{
									string label = PropertyReader.a(each[StringDecoder.Decode("", 0)]);
									long size = System.Int64.Parse(PropertyReader.a(each[StringDecoder.Decode("", 1)]) ?? StringDecoder.Decode("", 8));
									disks.Add(new DiskDrive(label, "", size, path));
								}
							}
						}
						catch
						{
						}
					}
				}
				return disks.ToArray();
			}
		}
		catch (System.Exception ex)
		{
			ErrorLogger.a(ex);
			return new DiskDrive[0];
		}
	}

	public override string ToString()
	{
		return string.Format(Localizator.SG.Tr(StringDecoder.Decode("", 0), 2184), volumeLabel, description);
	}
}
