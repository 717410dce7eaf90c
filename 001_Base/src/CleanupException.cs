/*
 * Exception that QueuedEventRunner lets through to its caller while it logs all other exceptions;
 * IsCancelled is a plain settable flag that stays false until set, and the parameterless
 * constructor leaves message and inner exception at their defaults.
 */
#pragma warning disable 1591

using System;
using System.Runtime.CompilerServices;
using Microsoft.VisualBasic;
using INT;
using Microsoft.VisualBasic.CompilerServices;

public class CleanupException : Exception
{
    private bool _MyIsCancelled;
    
    public bool IsCancelled
    {
        get
        {
            bool m;
            m = _MyIsCancelled;
            return m;
        }
        set
        {
            _MyIsCancelled = value;
        }
    }
    
    /// <summary>
    /// Default constructor
    /// </summary>
    public CleanupException()
    {
    }
}
#pragma warning restore 1591
