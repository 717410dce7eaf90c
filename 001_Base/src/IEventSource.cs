using System;

public interface IEventSource<TArgs> where TArgs: EventArgs 
{
    void Raise();
}
