/*
 * Base for a scan whose work is the abstract Execute: Start runs it inline, on a new background
 * thread, or on a pool thread when IsBusy is set. Execute reports items through OnItemFound and
 * status through ErrorMessage, each raising an event on the running thread. Stopping is
 * cooperative: Raise or Cancel clears the running flag, and the next ThrowIfCancelled throws
 * CleanupException, which Run turns into a final status message. Run always unregisters the
 * worker, clears the thread and running flag, and raises Finished.
 */
using System;
using System.Collections.Generic;
using System.Threading;
using System.Windows.Forms;
using Localizator;
using Scaners.Base;

public abstract class ScanWorker<T0> : IEventSource<T0>, IScanWorker where T0 : System.EventArgs
{
	private bool isRunning;
	private Thread thread;
	private EventHandler finished;
	private EventHandler<T0> itemFound;
	private EventHandler statusChanged;
	private bool isBusy;
	private string errorMessage;

	protected bool IsBusy
	{
		private get { return this.isBusy; }
		set { this.isBusy = value; }
	}

	/// <summary>
	/// Same lock-free pattern as the other events: swap with CompareExchange and retry until no
	/// other thread changed the field in between.
	/// </summary>
	public event System.EventHandler Finished { add { EventHandler i = finished; EventHandler j; do { j = i; EventHandler k = (EventHandler) System.Delegate.Combine(j, value); i = System.Threading.Interlocked.CompareExchange(ref finished, k, j); } while ((object) i != (object) j); } remove { EventHandler i = finished; EventHandler j; do { j = i; EventHandler k = (EventHandler) System.Delegate.Remove(j, value); i = System.Threading.Interlocked.CompareExchange(ref finished, k, j); } while ((object) i != (object) j); } }

	public event System.EventHandler<T0> ItemFound { add { EventHandler<T0> i = itemFound; EventHandler<T0> j; do { j = i; EventHandler<T0> k = (EventHandler<T0>) System.Delegate.Combine(j, value); i = System.Threading.Interlocked.CompareExchange(ref itemFound, k, j); } while ((object) i != (object) j); } remove { EventHandler<T0> i = itemFound; EventHandler<T0> j; do { j = i; EventHandler<T0> k = (EventHandler<T0>) System.Delegate.Remove(j, value); i = System.Threading.Interlocked.CompareExchange(ref itemFound, k, j); } while ((object) i != (object) j); } }

	public event System.EventHandler StatusChanged { add { System.EventHandler i = statusChanged; System.EventHandler j; do { j = i; System.EventHandler k = (System.EventHandler) System.Delegate.Combine(j, value); i = System.Threading.Interlocked.CompareExchange(ref statusChanged, k, j); } while ((object) i != (object) j); } remove { System.EventHandler i = statusChanged; System.EventHandler j; do { j = i; System.EventHandler k = (System.EventHandler) System.Delegate.Remove(j, value); i = System.Threading.Interlocked.CompareExchange(ref statusChanged, k, j); } while ((object) i != (object) j); } }

	public string ErrorMessage
	{
		get { return this.errorMessage; }
		// Every assignment raises StatusChanged, including the final one in Run, so subscribers
		// read the new value from this property inside their handler.
		private set { this.errorMessage = value; if (statusChanged != null) statusChanged(this, System.EventArgs.Empty); }
	}

	/// <summary>
	/// The flag is set before any thread starts, so an early ThrowIfCancelled in Execute does not
	/// throw. The thread field is not assigned here; Run sets it on the thread it runs on.
	/// </summary>
	public void Start(bool background)
	{
		isRunning = true;
		if (background)
		{
			if (this.IsBusy)
			{
				ThreadPool.QueueUserWorkItem(new WaitCallback(Run));
				return;
			}
			// IsBackground lets the process exit while this thread is still running.
			Thread boxThread = new Thread(new System.Threading.ParameterizedThreadStart(Run));
			boxThread.IsBackground = true;
			boxThread.Priority = System.Threading.ThreadPriority.Normal;
			var thread = boxThread;
			thread.Start();
		}
		else
		{
			this.Run(null);
		}
	}

	/// <summary>
	/// Only clears the flag; Execute stops at its next ThrowIfCancelled, and code that never calls
	/// it runs to the end.
	/// </summary>
	public void Raise()
	{
		isRunning = false;
	}

	public bool IsRunning
	{
		get { return this.isRunning; }
		set { this.isRunning = value; }
	}

	public void Cancel()
	{
		Raise();
	}

	/// <summary>
	/// Null before Run starts and after it ends.
	/// </summary>
	public Thread GetThread()
	{
		return this.thread;
	}

	/// <summary>
	/// The completion text is set only when Execute returns normally. CleanupException picks one of
	/// two texts by IsCancelled, and any other exception lets the finally block run and then
	/// propagates.
	/// </summary>
	private void Run(object state)
	{
		try
		{
			try
			{
				this.thread = Thread.CurrentThread;
				WorkerRegistry.a((IScanWorker) this);
				Execute();
				this.ErrorMessage = Localizator.SG.Tr(StringDecoder.Decode("", 0), 2181);
			}
			catch (CleanupException ex)
			{
				this.ErrorMessage = ex.IsCancelled
					? Localizator.SG.Tr(StringDecoder.Decode("", 7), 2181)
					: Localizator.SG.Tr(StringDecoder.Decode("", 1), 2182);
			}
		}
		finally
		{
			WorkerRegistry.b((IScanWorker) this);
			this.thread = null;
			this.isRunning = false;
			if (finished != null)
			{
				this.finished(this, System.EventArgs.Empty);
			}
		}
	}

	protected abstract void Execute();

	/// <summary>
	/// Goes through the ErrorMessage setter, so each reported path raises StatusChanged.
	/// </summary>
	protected void ReportCurrentPath(string path)
	{
		this.ErrorMessage = path;
	}

	/// <summary>
	/// Sleep(0) gives up the rest of the current time slice to other ready threads.
	/// </summary>
	protected void ThrowIfCancelled()
	{
		if (!this.isRunning)
		{
			throw new CleanupException();
		}
		System.Threading.Thread.Sleep(0);
	}

	protected void OnItemFound(T0 item)
	{
		if (itemFound != null)
		{
			this.itemFound.Invoke(this, item);
		}
	}
}
