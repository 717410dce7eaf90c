/*
 * Runs Scan on each queued item in turn and reports every item through OnItemFound. Items that are
 * not Enabled are skipped, but they are still removed from the list and reported. ThreadMode loops
 * over a snapshot array, so removing items from the caller's list during the loop does not disturb
 * iteration. Any CleanupException, whether from Scan or from ThrowIfCancelled, passes through both
 * catch blocks to the caller. Other exceptions from Scan are logged and the loop goes on, while
 * those raised elsewhere in the loop are logged and end it, leaving the unprocessed items in the
 * list.
 */
#pragma warning disable 1591

using System;
using System.Collections.Generic;
using System.Runtime.CompilerServices;
using INT;

internal class QueuedEventRunner<TItem> : ScanWorker<TItem> where TItem : EventArgs, IListItem, IQueuedItem
{
    private List<TItem> _MyCollections;
    
    /// <summary>
    /// Default constructor
    /// </summary>
    public QueuedEventRunner(List<TItem> Collections)
    {
        // Keeps a reference to the caller's list, so the caller sees items disappear as they are
        // processed.
        _MyCollections = Collections;
        this.IsRunning = false;
    }
    
    /// <summary>
    /// Algorhitm implementation
    /// </summary>
    protected override void Execute()
    {
        ThreadMode();
    }
    
    private void ThreadMode()
    {
        try
        {
            TItem[] _ProcessCollections;
            TItem _Collection;
            _ProcessCollections = new TItem[_MyCollections.Count];
            _MyCollections.CopyTo(_ProcessCollections);
            TItem[] t0 = _ProcessCollections;
            int i0;
            {
                int t1 = ((int)t0.Length);
                for (i0 = 0; i0 < t1; i0++)
                {
                    _Collection = t0[i0];
                    if (_Collection.Enabled)
                    {
                        try
                        {
                            _Collection.Scan();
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
                    _MyCollections.Remove(_Collection);
                    OnItemFound(_Collection);
                    // Checked after each item is removed and reported, so a stop takes effect only
                    // between items.
                    ThrowIfCancelled();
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
}
#pragma warning restore 1591
