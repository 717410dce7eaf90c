/*
 * Binds a scan source to a set of WinForms controls. The source's ItemFound, StatusChanged and
 * Finished events feed the Items list, a count label, a throttled status label and the Completed
 * event. Source events can arrive on a worker thread, so handlers that touch controls first re-run
 * themselves on the control's thread with Invoke. Begin clears the list and starts the source, and
 * Resume stops it and re-enables the start control. The extra button hands the current list to
 * ItemsReported subscribers, and each added item is flagged from the UnselectedItems exclusion
 * list.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Threading;
using System.Windows.Forms;
using Localizator;
using Scaners.Base;

public partial class ScanView<T0> where T0 : System.EventArgs, IListItem
{
	public object Tag;
	private System.EventHandler extraClicked;
	private System.EventHandler completed;
	private System.EventHandler<T0> itemChanged;
	private System.EventHandler<ItemsEventArgs<T0>> itemsReported;
	private DateTime lastUpdate = DateTime.Now;
	private string status;
	private bool isAsync;
	private readonly Control startControl;
	public Control ActionButton;
	public Label CountLabel;
	public Control ExtraButton;
	public System.Collections.Generic.List<T0> Items;
	private bool pending;
	private IEventSource<T0> source;
	public Label StatusLabel;
	private string directory;

	/// <summary>
	/// Each accessor builds the new delegate and swaps it in with Interlocked.CompareExchange,
	/// retrying when another thread changed the field in between, so concurrent subscriptions are
	/// not lost and no lock is needed.
	/// </summary>
	public event System.EventHandler ExtraClicked { add { EventHandler i = extraClicked; EventHandler j; do { j = i; EventHandler k = (EventHandler) System.Delegate.Combine(j, value); i = System.Threading.Interlocked.CompareExchange(ref extraClicked, k, j); } while ((object) i != (object) j); } remove { EventHandler i = extraClicked; EventHandler j; do { j = i; EventHandler k = (EventHandler) System.Delegate.Remove(j, value); i = System.Threading.Interlocked.CompareExchange(ref extraClicked, k, j); } while ((object) i != (object) j); } }

	public event System.EventHandler Completed { add { EventHandler i = completed; EventHandler j; do { j = i; EventHandler k = (EventHandler) System.Delegate.Combine(j, value); i = System.Threading.Interlocked.CompareExchange(ref completed, k, j); } while ((object) i != (object) j); } remove { EventHandler i = completed; EventHandler j; do { j = i; EventHandler k = (EventHandler) System.Delegate.Remove(j, value); i = System.Threading.Interlocked.CompareExchange(ref completed, k, j); } while ((object) i != (object) j); } }

	/// <summary>
	/// Raised from UpdateCount after each add, with the item itself as the event arguments.
	/// </summary>
	public event System.EventHandler<T0> ItemChanged { add { EventHandler<T0> i = itemChanged; EventHandler<T0> j; do { j = i; EventHandler<T0> k = (EventHandler<T0>) System.Delegate.Combine(j, value); i = System.Threading.Interlocked.CompareExchange(ref itemChanged, k, j); } while ((object) i != (object) j); } remove { EventHandler<T0> i = itemChanged; EventHandler<T0> j; do { j = i; EventHandler<T0> k = (EventHandler<T0>) System.Delegate.Remove(j, value); i = System.Threading.Interlocked.CompareExchange(ref itemChanged, k, j); } while ((object) i != (object) j); } }

	public event System.EventHandler<ItemsEventArgs<T0>> ItemsReported { add { System.EventHandler<ItemsEventArgs<T0>> i = itemsReported; System.EventHandler<ItemsEventArgs<T0>> j; do { j = i; System.EventHandler<ItemsEventArgs<T0>> k = (System.EventHandler<ItemsEventArgs<T0>>) System.Delegate.Combine(j, value); i = System.Threading.Interlocked.CompareExchange(ref itemsReported, k, j); } while ((object) i != (object) j); } remove { System.EventHandler<ItemsEventArgs<T0>> i = itemsReported; System.EventHandler<ItemsEventArgs<T0>> j; do { j = i; System.EventHandler<ItemsEventArgs<T0>> k = (System.EventHandler<ItemsEventArgs<T0>>) System.Delegate.Remove(j, value); i = System.Threading.Interlocked.CompareExchange(ref itemsReported, k, j); } while ((object) i != (object) j); } }

	/// <summary>
	/// OnStatusChanged compares the source's status with this text and with abortedText; a status
	/// equal to either bypasses the throttle, so such a message reaches the label.
	/// </summary>
	private readonly string completedText = Localizator.SG.Tr(StringDecoder.Decode("", 1), 2181);

	private readonly string abortedText = Localizator.SG.Tr(StringDecoder.Decode("", 3), 2182);

	/// <summary>
	/// Chains to the five-argument constructor first, so the source events and action button are
	/// wired before the extra button. Only this overload sets ExtraButton and mirrors the action
	/// button's Enabled state onto it.
	/// </summary>
	public ScanView(Control startControl, Control actionButton, Label statusLabel, IEventSource<T0> source, Control extraButton, string directory)
		: this(startControl, actionButton, statusLabel, source, directory)
	{
		ExtraButton = extraButton;
		this.directory = directory;

		ExtraButton.Click += OnExtraButtonClick;
		ActionButton.EnabledChanged += this.OnActionEnabledChanged;
		extraButton.Text = Localizator.SG.Tr(StringDecoder.Decode("", 1), 1308);
	}

	/// <summary>
	/// Subscribes to the source's events at construction, so the view receives items from its first
	/// scan on; ExtraButton stays null with this overload.
	/// </summary>
	public ScanView(Control startControl, Control actionButton, Label statusLabel, IEventSource<T0> source, string directory)
	{
		this.startControl = startControl;
		this.directory = directory;
		ActionButton = actionButton;
		StatusLabel = statusLabel;
		this.source = source;
		Items = new List<T0>();
		source.ItemFound += this.AddItem;
		source.Finished += OnFinished;
		source.StatusChanged += OnStatusChanged;

		// CountLabel is a new centred label created here rather than one passed in.
		var boxAm = new Label();
		boxAm.TextAlign = ContentAlignment.MiddleCenter;
		CountLabel = boxAm;
		actionButton.Click += OnActionClick;
	}

	public Control StartControl
	{
		get { return startControl; }
	}

	/// <summary>
	/// Forwards to the source's running flag; for a ScanWorker source, setting false makes its next
	/// ThrowIfCancelled stop the scan.
	/// </summary>
	public bool Active
	{
		get { return source.IsRunning; }
		set { source.IsRunning = value; }
	}

	private void OnActionEnabledChanged(object sender, System.EventArgs e)
	{
		ExtraButton.Enabled = ActionButton.Enabled;
	}

	/// <summary>
	/// Throttles label updates to one per 50 ms. With an update at time 0, a status arriving at 30
	/// ms is stored in the field but not shown, while one at 60 ms is shown. Exceptions raised
	/// while updating are passed to ErrorLogger.c instead of reaching the source's thread.
	/// </summary>
	private void OnStatusChanged(object sender, System.EventArgs e)
	{
		status = source.ErrorMessage;
		try
		{
			if (status == completedText || status == abortedText || this.lastUpdate < DateTime.Now.AddMilliseconds(-50))
			{
				lastUpdate = DateTime.Now;
				UpdateStatusLabel();
			}
		}
		catch (System.Exception ex)
		{
			ErrorLogger.c(ex);
		}
	}

	/// <summary>
	/// Re-invokes itself on the label's thread when called from another one. It reads the shared
	/// status field when it actually runs, so it shows the latest stored value, and it skips a
	/// label that has been disposed.
	/// </summary>
	private void UpdateStatusLabel()
	{
		if (StatusLabel.InvokeRequired)
		{
			StatusLabel.Invoke(new System.Windows.Forms.MethodInvoker(UpdateStatusLabel));
			return;
		}
		if (StatusLabel.IsDisposed)
		{
			return;
		}
		StatusLabel.Text = status;
	}

	private void RaiseExtraClicked()
	{
		if (extraClicked != null)
		{
			this.extraClicked(this, System.EventArgs.Empty);
		}
	}

	private void OnReset(object sender, System.EventArgs e)
	{
		pending = false;
		if (completed != null)
		{
			completed(this, null);
		}
	}

	private void OnItemRemoved(object sender, T0 item)
	{
		if (ActionButton.InvokeRequired)
		{
			MethodInvoker methodInvoker = () => OnItemRemoved(sender, item);
			ActionButton.Invoke(methodInvoker);
			return;
		}
		Items.Remove(item);
		ActionButton.Enabled = Items.Count > 0;
		UpdateCount(item, false);
	}

	private void OnActionClick(object sender, System.EventArgs e)
	{
		this.e();
	}

	/// <summary>
	/// Shows an empty string instead of 0 for an empty list. The item's g flag is set to the reset
	/// argument just before ItemChanged is raised, and only when there are subscribers; AddItem
	/// passes true.
	/// </summary>
	private void UpdateCount(T0 item, bool reset)
	{
		if (CountLabel.InvokeRequired)
		{
			MethodInvoker methodInvoker = () => UpdateCount(item, reset);
			CountLabel.Invoke(methodInvoker);
			return;
		}
		int count = Items.Count;
		if (count == 0)
		{
			CountLabel.Text = string.Empty;
		}
		else
		{
			CountLabel.Text = count.ToString();
		}
		if (this.itemChanged != null)
		{
			item.g = reset;
			this.itemChanged(this, item);
		}
	}

	private void OnFinished(object sender, System.EventArgs e)
	{
		if (completed != null)
		{
			completed(this, e);
		}
	}

	/// <summary>
	/// Handler for the source's ItemFound, which can fire on the worker thread, so it re-runs
	/// itself on the action button's thread before touching Items or any control.
	/// </summary>
	private void AddItem(object sender, T0 item)
	{
		if (ActionButton.InvokeRequired)
		{
			MethodInvoker methodInvoker = () => AddItem(sender, item);
			ActionButton.Invoke(methodInvoker);
			return;
		}
		lock (Items)
		{
			Items.Add(item);
		}
		// The a flag is the negation of the exclusion lookup for this item type and file name: an
		// item recorded as excluded gets false, any other item gets true.
		item.a = !UnselectedItems.ForDirectory(directory).IsExcluded(typeof(T0), item.FileName);
		ActionButton.Enabled = true;
		UpdateCount(item, true);
	}

	/// <summary>
	/// ExtraClicked is raised before any state changes. Items is cleared and the action button
	/// disabled before the source starts, so nothing from the previous run remains; in background
	/// mode the start control stays disabled until Resume.
	/// </summary>
	public void Begin(bool background)
	{
		RaiseExtraClicked();
		isAsync = background;
		if (background)
		{
			this.StartControl.Enabled = false;
		}
		Items.Clear();
		ActionButton.Enabled = false;
		// For a ScanWorker source with background false, this call runs the whole scan before it
		// returns.
		this.source.Start(background);
		CountLabel.Text = string.Empty;
	}

	/// <summary>
	/// Stops the source and, only if the last Begin was in background mode, re-enables the start
	/// control; a failure is passed to ErrorLogger.a.
	/// </summary>
	public void Resume()
	{
		try
		{
			source.Raise();
			if (isAsync)
			{
				StartControl.Enabled = true;
			}
		}
		catch (System.Exception ex)
		{
			ErrorLogger.a(ex);
		}
	}

	/// <summary>
	/// Passes the live Items list, not a copy, so subscribers see later additions and any change
	/// they make alters the view's list.
	/// </summary>
	private void OnExtraButtonClick(object sender, System.EventArgs e)
	{
		if (itemsReported != null)
		{
			this.itemsReported(this, new ItemsEventArgs<T0>(Items));
		}
	}
}

/// <summary>
/// Holds a reference to the list given to the constructor; no copy is made.
/// </summary>
public class ItemsEventArgs<T0> : System.EventArgs
{
	public ItemsEventArgs(System.Collections.Generic.List<T0> items)
	{
		this.Items = items;
	}

	public System.Collections.Generic.List<T0> Items;
}
