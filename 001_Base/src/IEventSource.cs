/*
 * Contract for a startable, optionally background job that reports found items, status changes and
 * completion through events.
 */
using System;

public interface IEventSource<TArgs> where TArgs: EventArgs 
{
    void Raise();
    event EventHandler<TArgs> ItemFound;
    event EventHandler Finished;
    event EventHandler StatusChanged;
    bool IsRunning { get; set; }
    string ErrorMessage { get; }
    void Start(bool background);
}
