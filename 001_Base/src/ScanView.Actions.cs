using System;
using System.Collections.Generic;
using Scaners.Base;

// The other half of ScanView: the row's action (its action button).
public partial class ScanView<T0>
{
	/// <summary>
	/// Acts on the ticked items (a file or folder is deleted, a registry finding removed) and takes them off the row;
	/// the unticked ones are remembered so that the next scan leaves them unticked.
	/// </summary>
	public void e()
	{
		T0[] all;
		lock (Items)
			all = Items.ToArray();
		UnselectedItems unselected = UnselectedItems.ForDirectory(directory);
		foreach (T0 item in all)
			unselected.SetExcluded(typeof(T0), item.FileName, !item.a);
		unselected.Save();
		foreach (T0 item in all)
		{
			if (!item.a)
				continue;
			try
			{
				item.Delete();
			}
			catch (Exception ex)
			{
				ErrorLogger.a(ex);
			}
			OnItemRemoved(this, item);
		}
	}
}
