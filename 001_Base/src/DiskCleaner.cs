/*
 * Holds process-wide scan settings and small size, date and attribute helpers for a disk cleanup.
 * The static constructor calls Initialize, which rebuilds the static Options struct. The scan
 * switches come from FeatureFlags lookups, TempFolders is filled from a split string only when a
 * flag is on, and SystemPaths gets the system directory and the value of an environment variable.
 * PathInspector wraps DirectoryInfo, FileInfo and File.GetAttributes to report dates, sizes and
 * attribute tests for one path, and it sums directory sizes recursively.
 */
#pragma warning disable 1591

using System;
using System.Windows.Forms;
using System.Collections;
using System.IO;
using Microsoft.VisualBasic;
using INT;
using Microsoft.VisualBasic.CompilerServices;


public sealed class DiskCleaner
{
    
    /// <summary>
    /// Names of scan groups, declared as compile-time constants, so code that uses them embeds the
    /// literal values when it is compiled.
    /// </summary>
    public const string InvalidShortcutsCategory = "ScanForInvalidShortcuts";
    
    public const string InvalidProgramFilesCategory = "ScanForInvalidProgramFiles";
    
    public const string InvalidShortcutsAltCategory = "ScanForInvalidShortcuts";
    
    public const string InvalidStartMenuCategory = "ScanForInvalidStartMenu";
    
    public const string QuickScanCategory = "ScanQuick";
    
    public const string TempFilesCategory = "ScanForTempFiles";
    
    public const string InternetCookiesCategory = "InternetCookies";
    
    public const string WbemLogsCategory = "WbemLogs";
    
    public const string WindowsTempCategory = "WindowsTemp";
    
    public const string TempInternetFilesCategory = "TempInternetFiles";
    
    public const string LocalTempCategory = "LocalTemp";
    
    public const string DumpFilesCategory = "DumpFiles";
    
    public const string RootTempCategory = "RootTemp";
    
    public const string RecentFilesCategory = "RecentFiles";
    
    
    /// <summary>
    /// Runs once before the first access to any static member, so Options is already filled when it
    /// is first read.
    /// </summary>
    static DiskCleaner()
    {
        Initialize();
    }

    /// <summary>
    /// This is a public field rather than a property, so callers can change members in place, as in
    /// DiskCleaner.Options.ScanWbemLogs = true; reading it into a local makes a copy whose changes
    /// never reach the shared settings.
    /// </summary>
    public static CleanupOptions Options;

    public static void Initialize()
    {
        // Resets every field to its default first, so a switch not set below (ScanWindowsTemp,
        // ScanRootTemp, the Skip flags) ends up false, and ExtraFolders, ExtraPath and ExtraFilter
        // end up null; calling Initialize again discards earlier changes and replaces both lists.
        Options = default(CleanupOptions);
        // Each switch takes the result of FeatureFlags.IsEnabled for a key produced by
        // StringDecoder.
        Options.ScanInternetCookies = FeatureFlags.IsEnabled(StringDecoder.Decode("", 0));
        Options.ScanDumpFiles = FeatureFlags.IsEnabled(StringDecoder.Decode("", 1));
        Options.ScanTempInternetFiles = FeatureFlags.IsEnabled(StringDecoder.Decode("", 5));
        Options.ScanWbemLogs = FeatureFlags.IsEnabled(StringDecoder.Decode("", 5));
        Options.ScanRecentFiles = FeatureFlags.IsEnabled(StringDecoder.Decode("", 4));
        Options.ScanLocalTemp = FeatureFlags.IsEnabled(StringDecoder.Decode("", 7));
        // TempFolders is always a new, empty list, and it is filled only when the flag checked
        // next is enabled.
        Options.TempFolders = new ArrayList();
        if (FeatureFlags.IsEnabled(StringDecoder.Decode("", 0)))
        {
            AddSlows();
        }
        // SystemPaths must exist before AddExCalcDirs runs, because that method adds to it
        // directly.
        Options.SystemPaths = new ArrayList();
        AddExCalcDirs();
        // Set last, so it becomes true only after both lists are in place.
        Options.Initialized = true;
    }

    private static void AddExCalcDirs()
    {
        // Adds two entries, the system directory and the value of an environment variable; when
        // that variable is not defined, GetEnvironmentVariable returns null and a null entry is
        // added.
        Options.SystemPaths.Add(Environment.SystemDirectory);
        Options.SystemPaths.Add(Environment.GetEnvironmentVariable(StringDecoder.Decode("", 5)));
    }
    
    private static void AddSlows()
    {
        // Splits one string on a separator and appends every piece in order; RemoveEmptyEntries
        // drops the empty pieces that adjacent, leading or trailing separators would produce.
        string a = StringDecoder.Decode("", 8);
        string[] b;
        string[] s = new string[] { StringDecoder.Decode("", 5) };
        b = a.Split(s, StringSplitOptions.RemoveEmptyEntries);
        Options.TempFolders.AddRange((System.Collections.ICollection)b);
    }
    
    public static string FormatGigabytes(long Value)
    {
        string m;
        // Divides the byte count by 1024 three times as doubles, so fractions survive: 1610612736
        // bytes gives 1.5 before the format pattern from StringDecoder is applied.
        m = Strings.Format((double)Value / (double)1024 / (double)1024 / (double)1024, StringDecoder.Decode("", 0));
        return m;
    }
    
    public static string FormatMegabytes(long Value)
    {
        string m;
        // Same as FormatGigabytes but with two divisions: 5767168 bytes gives 5.5 before
        // formatting.
        m = Strings.Format((double)Value / (double)1024 / (double)1024, StringDecoder.Decode("", 1));
        return m;
    }
    
    public class PathInspector
    {
        /// <summary>
        /// Shared by all methods; each call assigns a new object before reading from it, so no
        /// result depends on the object an earlier call left.
        /// </summary>
        private static DirectoryInfo DirInfo;
        
        private static FileInfo FileInfo;
        
        public static string GetDirectoryLastAccess(string Path)
        {
            string m;
            DirInfo = new DirectoryInfo(Path);
            // Converts the DateTime to text with Visual Basic conversion rules.
            m = Conversions.ToString(DirInfo.LastAccessTime);
            return m;
        }
        
        public static string GetDirectoryLastWrite(string Path)
        {
            string m;
            DirInfo = new DirectoryInfo(Path);
            m = Conversions.ToString(DirInfo.LastWriteTime);
            return m;
        }
        
        /// <summary>
        /// Recursively adds up the length of every file in DI and in all its subdirectories, and an
        /// empty tree gives 0. For example, two files of 100 and 200 bytes plus a subfolder holding
        /// one 50-byte file give 350. Exceptions from GetFiles or GetDirectories, such as for a
        /// folder that cannot be read, are not caught and end the whole sum.
        /// </summary>
        private static long GetSize(ref DirectoryInfo DI)
        {
            long m;
            {
                m = 0;
                FileInfo[] i;
                i = DI.GetFiles();
                int i0;
                {
                    int t0 = ((int)i.Length);
                    for (i0 = 0; i0 < t0; i0++)
                    {
                        FileInfo f;
                        {
                            f = i[i0];
                            m = m + f.Length;
                        }
                    }
                }
                DirectoryInfo c;
                DirectoryInfo[] d;
                d = DI.GetDirectories();
                int i1;
                {
                    int t1 = ((int)d.Length);
                    for (i1 = 0; i1 < t1; i1++)
                    {
                        c = d[i1];
                        // The loop variable is passed by ref only because the parameter is
                        // declared ref; GetSize never reassigns it.
                        m = m + GetSize(ref c);
                    }
                }
            }
            return m;
        }
        
        public static long GetDirectorySizeByPath(string Path)
        {
            long m;
            DirInfo = new DirectoryInfo(Path);
            // Passes the shared DirInfo field itself by reference.
            m = GetSize(ref DirInfo);
            return m;
        }
        
        public static string GetFileLastAccess(string Path)
        {
            string m;
            FileInfo = new FileInfo(Path);
            m = Conversions.ToString(FileInfo.LastAccessTime);
            return m;
        }
        
        public static string GetFileLastWrite(string Path)
        {
            string m;
            FileInfo = new FileInfo(Path);
            m = Conversions.ToString(FileInfo.LastWriteTime);
            return m;
        }
        
        public static long GetFileSize(string Path)
        {
            long m;
            FileInfo = new FileInfo(Path);
            m = FileInfo.Length;
            return m;
        }
        
        public static bool IsDirectoryHidden(string Path)
        {
            bool m;
            DirInfo = new DirectoryInfo(Path);
            // Attributes.ToString() lists flag names separated by commas. InStr with
            // CompareMethod.Text looks for the given text anywhere in that list, ignoring case,
            // and returns 0 only when the text is absent, so any flag name that contains the text
            // counts as a match.
            if (Strings.InStr(DirInfo.Attributes.ToString(), StringDecoder.Decode("", 6), CompareMethod.Text) == 0)
            {
                m = false;
                return m;
            }
            m = true;
            return m;
        }
        
        public static bool IsDirectoryReadOnly(string Path)
        {
            bool m;
            DirInfo = new DirectoryInfo(Path);
            // Same attribute-text test as IsDirectoryHidden, with a different search text.
            if (Strings.InStr(DirInfo.Attributes.ToString(), StringDecoder.Decode("", 4), CompareMethod.Text) == 0)
            {
                m = false;
                return m;
            }
            m = true;
            return m;
        }
        
        public static bool IsFileHidden(string Path)
        {
            bool m;
            // File.GetAttributes reads the attributes without building a FileInfo, and it throws
            // if the path does not exist.
            if (Strings.InStr(global::System.IO.File.GetAttributes(Path).ToString(), StringDecoder.Decode("", 1), CompareMethod.Text) == 0)
            {
                m = false;
                return m;
            }
            m = true;
            return m;
        }
        
        public static bool IsSkippedFileName(string Path)
        {
            bool m;
            string f;
            // Compares the name without its extension, so the extension never affects the result.
            f = global::System.IO.Path.GetFileNameWithoutExtension(Path);
            // Plain string equality, so the comparison is case-sensitive; the non-short-circuit |
            // evaluates every comparison even after one has matched.
            if (f == StringDecoder.Decode("", 2) | f == StringDecoder.Decode("", 3) | f == StringDecoder.Decode("", 4) | f == StringDecoder.Decode("", 3) | f == StringDecoder.Decode("", 8))
            {
                m = true;
                return m;
            }
            m = false;
            return m;
        }
        
        public static bool IsExcludedDirectory(string Path)
        {
            bool m;
            // The lowercase folder name is tested against two Like patterns. Only a name that
            // matches neither goes on to the attribute test; a matching name returns false without
            // reading any attributes.
            if (!LikeOperator.LikeString(global::System.IO.Path.GetFileName(Path).ToLower(), StringDecoder.Decode("", 2), CompareMethod.Binary) && !LikeOperator.LikeString(global::System.IO.Path.GetFileName(Path).ToLower(), StringDecoder.Decode("", 6), CompareMethod.Binary))
            {
                DirInfo = new DirectoryInfo(Path);
                // Returns true only when the attribute list contains the search text; every other
                // path falls through to false.
                if (Strings.InStr(DirInfo.Attributes.ToString(), StringDecoder.Decode("", 7), CompareMethod.Text) != 0)
                {
                    m = true;
                    return m;
                }
            }
            m = false;
            return m;
        }
        
        public static bool IsFileReadOnly(string Path)
        {
            bool m;
            // Same test as IsFileHidden, with a different search text.
            if (Strings.InStr(global::System.IO.File.GetAttributes(Path).ToString(), StringDecoder.Decode("", 4), CompareMethod.Text) == 0)
            {
                m = false;
                return m;
            }
            m = true;
            return m;
        }
    }
    
    /// <summary>
    /// Value type, so assigning it copies every field, while the ArrayList fields of the copy still
    /// point at the same lists.
    /// </summary>
    public struct CleanupOptions
    {
        public bool ScanInvalidShortcuts;
        public bool ScanInvalidProgramFiles;
        public bool ScanInvalidStartMenu;
        public string ExtraPath;
        public ArrayList TempFolders;
        public string ExtraFilter;
        public bool ScanInternetCookies;
        public bool ScanWbemLogs;
        public bool ScanWindowsTemp;
        public bool ScanTempInternetFiles;
        public bool ScanLocalTemp;
        public bool ScanDumpFiles;
        public bool ScanRootTemp;
        public bool ScanRecentFiles;
        public ArrayList ExtraFolders;
        public ArrayList SystemPaths;
        public bool ConfirmBeforeDelete;
        public bool Initialized;
        // FileScanner reads the options under other names: the same setting where one fits, a field of its own where none does.
        public ArrayList Extensions { get { return TempFolders; } }
        public ArrayList ExcludedPaths { get { return SystemPaths; } }
        public bool InvalidShortcuts { get { return ScanInvalidShortcuts; } }
        /// <summary>
        /// Declared without initializers, so these stay false unless a caller sets them; Initialize
        /// does not assign them.
        /// </summary>
        public bool SkipDriveScan, SkipReadOnly, SkipHidden, SkipTempFolders, EmptyFiles, EmptyFolders, JunkFolders, ExtensionScan, OtherItems;
    }
}
#pragma warning restore 1591
