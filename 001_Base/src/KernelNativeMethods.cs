/*
 * Declares two kernel32 functions for platform invoke: GetDiskFreeSpaceEx fills three byte counts
 * for a drive path, and SetErrorMode returns the previous error mode.
 */
#pragma warning disable 1591

using Microsoft.VisualBasic;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using Microsoft.VisualBasic.CompilerServices;

internal class KernelNativeMethods
{
    
    /// <summary>
    /// SetLastError lets Marshal.GetLastWin32Error report the cause of a false return.
    /// </summary>
    [DllImport("kernel32.dll", CharSet=CharSet.Auto, SetLastError=true)]
    internal static extern bool GetDiskFreeSpaceEx(string drive, out long freeBytesForUser, out long totalBytes, out long freeBytes);
    
    [DllImport("kernel32.dll", SetLastError=false)]
    internal static extern int SetErrorMode(int newMode);
}
#pragma warning restore 1591
