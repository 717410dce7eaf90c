/*
 * Wraps a shell link COM object to read and edit a shortcut file. The constructor creates the
 * object from a CLSID, keeps the file name, and loads that file through IPersistFile when it
 * exists; otherwise the object keeps its new, empty state. Every property calls the interface
 * directly and reads text into a StringBuilder whose capacity is passed as the buffer size. Save2
 * writes changes back to the same file name. Dispose releases the COM object, after which other
 * members find the field null and fail.
 */
#pragma warning disable 1591

using System;
using System.Diagnostics;
using System.Drawing;
using System.IO;
using System.Runtime.InteropServices;
using System.Text;
using System.Runtime.CompilerServices;
using Microsoft.VisualBasic;
using INT;
using Microsoft.VisualBasic.CompilerServices;

/// <summary>
/// Implements a wrapper around IShellLink interface.
/// </summary>
public class ShortcutFile : IDisposable
{
    private const int _PathBufferChars = 1024;
    private const int _DescBufferChars = 260;
    /// <summary>
    /// Win32 show-command values SW_SHOWMAXIMIZED, SW_SHOWMINIMIZED, SW_SHOWMINNOACTIVE and
    /// SW_SHOWNORMAL, which WindowStyle maps to and from ProcessWindowStyle.
    /// </summary>
    private const int _ShowMaximized = 3;
    private const int _ShowMinimized = 2;
    private const int _ShowMinNoActive = 7;
    private const int _ShowNormal = 1;
    /// <summary>
    /// Set to null by Dispose, and it stays null afterwards.
    /// </summary>
    private ShellInterop.IShellLinkA _MyInternalShellLink;
    /// <summary>
    /// The path used both for loading and for Save2.
    /// </summary>
    private string _MyFileName;
    
    /// <summary>
    /// Initializes a new instance of <c>ShortcutFile</c> class and loads the shortcut file if it exists.
    /// </summary>
    public ShortcutFile(string FileName)
    {
        // The CLSID text comes from StringDecoder. Type.GetTypeFromCLSID and
        // Activator.CreateInstance build the COM object, and the cast succeeds only if that object
        // implements IShellLinkA.
        System.Guid l = new System.Guid(StringDecoder.Decode("", 5));
        System.Guid p = l;
        Type m;
        m = Type.GetTypeFromCLSID(p);
        _MyInternalShellLink = (ShellInterop.IShellLinkA)Activator.CreateInstance(m);
        _MyFileName = FileName;
        // Loads with mode 0; for a missing file nothing is loaded, and Save2 later creates the
        // file at this path.
        if (File.Exists(FileName))
            ((ShellInterop.IPersistFile)(object)_MyInternalShellLink).Load(FileName, 0);
    }
    
    /// <summary>
    /// Gets or sets the shortcut command line arguments.
    /// </summary>
    public string Arguments
    {
        get
        {
            string m;
            StringBuilder n;
            n = new StringBuilder(1024);
            // The capacity is passed as the largest number of characters the call may write, so
            // the text read is limited to that length.
            _MyInternalShellLink.GetArguments(n, n.Capacity);
            m = n.ToString();
            return m;
        }
        set
        {
            _MyInternalShellLink.SetArguments(value);
        }
    }
    
    /// <summary>
    /// Gets or sets the shortcut description;
    /// </summary>
    public string Description
    {
        get
        {
            string m;
            StringBuilder n;
            n = new StringBuilder(1024);
            _MyInternalShellLink.GetDescription(n, n.Capacity);
            m = n.ToString();
            return m;
        }
        set
        {
            _MyInternalShellLink.SetDescription(value);
        }
    }
    
    /// <summary>
    /// Returns the Icon that is associated with that shortcut
    /// </summary>
    /// <returns>Icon or null if icon was not found</returns>
    public Icon Icon
    {
        get
        {
            Icon m;
            int p;
            StringBuilder n;
            p = 0;
            n = new StringBuilder(260);
            // p receives the icon index together with the path.
            _MyInternalShellLink.GetIconLocation(n, n.Capacity, ref p);
            IntPtr i;
            
            IntPtr q;
            // ExtractIcon takes the module handle of this assembly as its instance handle.
            i = Marshal.GetHINSTANCE(GetType().Module);
            q = IconNativeMethods.ExtractIcon(i, n.ToString(), p);
            // A zero handle means no icon was extracted, which the property reports as null.
            if (q.ToInt32() == 0)
            {
                m = null;
                return m;
            }
            Icon t;
            Icon r;
            // Clones the icon, then disposes the wrapper and destroys the native handle, so the
            // returned Icon no longer depends on that handle and belongs to the caller.
            t = Icon.FromHandle(q);
            r = (Icon)t.Clone();
            t.Dispose();
            IconNativeMethods.DestroyIcon(q);
            m = r;
            return m;
        }
    }
    
    /// <summary>
    /// Icon index in the icon location
    /// </summary>
    public int IconIndex
    {
        get
        {
            int m;
            StringBuilder n;
            int o;
            o = 0;
            n = new StringBuilder(260);
            _MyInternalShellLink.GetIconLocation(n, n.Capacity, ref o);
            m = o;
            return m;
        }
        set
        {
            // Reads the current path and writes it back with the new index, because
            // SetIconLocation always sets both values together.
            _MyInternalShellLink.SetIconLocation(IconPath, value);
        }
    }
    
    /// <summary>
    /// Path to the icon file
    /// </summary>
    public string IconPath
    {
        get
        {
            string m;
            int o;
            StringBuilder n;
            o = 0;
            n = new StringBuilder(260);
            _MyInternalShellLink.GetIconLocation(n, n.Capacity, ref o);
            m = n.ToString();
            return m;
        }
        set
        {
            // Keeps the current index while replacing the path.
            _MyInternalShellLink.SetIconLocation(value, IconIndex);
        }
    }
    
    /// <summary>
    /// Gets or sets the shortcut target path.
    /// </summary>
    public string TargetPath
    {
        get
        {
            string m;
            ShellInterop.FindData o;
            StringBuilder n;
            n = new StringBuilder(260);
            // Passes the default path flags and discards the find data that comes back.
            _MyInternalShellLink.GetPath(n, n.Capacity, out o, ShellInterop.PathFlags.Default);
            m = n.ToString();
            return m;
        }
        set
        {
            _MyInternalShellLink.SetPath(value);
        }
    }
    
    public object ComObject
    {
        get
        {
            object m;
            // Returns the interface object itself, which Dispose releases.
            m = _MyInternalShellLink;
            return m;
        }
    }
    
    public ProcessWindowStyle WindowStyle
    {
        get
        {
            ProcessWindowStyle m;
            int o;
            o = 0;
            _MyInternalShellLink.GetShowCmd(ref o);
            int r;
            r = o;
            // Stored values 2 and 7 both read as Minimized, and any unknown value reads as Normal,
            // so the result does not always match what the file holds.
            switch (r)
            {
                case _ShowMaximized:
                {
                    m = ProcessWindowStyle.Maximized;
                    return m;
                }

                case _ShowMinimized:
                case _ShowMinNoActive:
                {
                    m = ProcessWindowStyle.Minimized;
                    return m;
                }

                case _ShowNormal:
                {
                    m = ProcessWindowStyle.Normal;
                    return m;
                }

                default:
                {
                    m = ProcessWindowStyle.Normal;
                    return m;
                }
            }
        }
        set
        {
            int o;
            ProcessWindowStyle r;
            r = value;
            // Minimized is written as 7, which reads back as Minimized. Values other than Normal,
            // Minimized and Maximized, such as Hidden, throw ArgumentException before anything is
            // written.
            switch (r)
            {
                case ProcessWindowStyle.Normal:
                {
                    o = _ShowNormal;
                    break;
                }

                case ProcessWindowStyle.Minimized:
                {
                    o = _ShowMinNoActive;
                    break;
                }

                case ProcessWindowStyle.Maximized:
                {
                    o = _ShowMaximized;
                    break;
                }

                default:
                {
                    throw new ArgumentException("Invalid value for WindowStyle");
                }
            }
            _MyInternalShellLink.SetShowCmd(o);
        }
    }
    
    /// <summary>
    /// Gets or sets the shortcut working directory.
    /// </summary>
    public string WorkingDirectory
    {
        get
        {
            string m;
            StringBuilder n;
            n = new StringBuilder(260);
            _MyInternalShellLink.GetWorkingDirectory(n, n.Capacity);
            m = n.ToString();
            return m;
        }
        set
        {
            _MyInternalShellLink.SetWorkingDirectory(value);
        }
    }
    
    public void Dispose()
    {
        // The null check makes a second call to Dispose do nothing.
        if (_MyInternalShellLink != null)
        {
            Marshal.ReleaseComObject(_MyInternalShellLink);
            _MyInternalShellLink = null;
        }
    }
    
    /// <summary>
    /// Saves the shortcut. Call this method after making any changes to the shortcut itself.
    /// </summary>
    public void Save2()
    {
        ((ShellInterop.IPersistFile)(object)_MyInternalShellLink).Save(_MyFileName, true);
    }
    
    /// <summary>
    /// Special internal class with API declarations
    /// </summary>
    private class IconNativeMethods
    {
        /// <summary>
        /// Frees the icon handle returned by ExtractIcon; the Icon getter calls it after cloning.
        /// </summary>
        [DllImport("user32.dll")]
        public static extern bool DestroyIcon(IntPtr hIcon);
        /// <summary>
        /// Returns the handle of the icon at nIconIndex in the named file, or zero when no icon is
        /// found.
        /// </summary>
        [DllImport("shell32.dll", CharSet = CharSet.Auto)]
        public static extern IntPtr ExtractIcon(IntPtr hInst, string lpszExeFileName, int nIconIndex);
    }
}
#pragma warning restore 1591
