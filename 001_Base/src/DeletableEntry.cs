/*
 * Holds one scan result, a file or folder with its size and two text values, in a form a results
 * list can show, tick and delete. The list reads it through IListItem, whose explicit members
 * route to the path, the context menu and the folder flag, while the public bool Title, Subtitle,
 * a and Value all read and write one selected flag. Delete removes a single file, or empties a
 * folder depth first before removing the folder itself, swallowing failures per file and subfolder
 * so one locked item does not stop the rest.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Diagnostics;
using System.Drawing;
using System.Globalization;
using System.IO;
using System.Runtime.CompilerServices;
using System.Security;
using System.Security.Permissions;
using System.Threading;
using System.Windows.Forms;

public class DeletableEntry : EventArgs, IListItem ,Interfaces.IBooleanTweaker
{
    private string filePath;
    private long size;
    private string displayText;
    private bool selectedState;
    private bool isFile;
    private bool isVisible;
    private string extraInfo;

    // Methods
    public DeletableEntry(bool val, string apkFilePath, long item_size, string uninstallStr, string versionName)
    {
        selectedState = true;
        isVisible = true;
        // val true marks a file and false a folder; this picks the Delete path and the File or
        // Folder text in GetRowValues.
        isFile = val;
        filePath = apkFilePath;
        size = item_size;
        displayText = uninstallStr;
        extraInfo = versionName;
        size = item_size;
    }

    public string FullPath
    {
        get
        {
            return this.filePath;
        }
    }

    /// <summary>
    /// This bool Title is separate from IListItem.Title below, so callers holding an IListItem get
    /// the path string instead of this flag.
    /// </summary>
    public bool Title
    {
        get
        {
            return this.Subtitle;
        }
        set
        {
            this.Subtitle = value;
        }
    }



    public void Delete()
    {
        if (isFile)
        {
            DeletableEntry.DeleteFile(filePath);
        }
        else
        {
            // If the folder is already gone, GetFiles throws at the top level of DeleteContents,
            // where no try surrounds it, so the exception reaches the caller.
            DeletableEntry.DeleteContents(new DirectoryInfo(filePath));
        }
    }
    private static void DeleteContents(DirectoryInfo directory)
    {
        FileInfo[] files = directory.GetFiles();
        foreach (FileInfo file in files)
        {
            try
            {
                DeletableEntry.DeleteFile(file.FullName);
                // Gives up the rest of the time slice after each file so other ready threads can
                // run during a long deletion.
                Thread.Sleep(0);
            }
            catch
            {
            }
        }
        DirectoryInfo[] dirs = directory.GetDirectories();
        foreach (DirectoryInfo dir in dirs)
        {
            try
            {
                DeletableEntry.DeleteContents(dir);
            }
            catch
            {
            }
        }
        // Parameterless DirectoryInfo.Delete refuses a non-empty folder, so if any file or
        // subfolder above survived, the folder stays and the error is swallowed.
        try
        {
            directory.Delete(); // the folder goes too once it is empty
        }
        catch
        {
        }
    }

    

    private static void DeleteFile(string path)
    {
        try
        {
            // File.Delete does not throw for a missing file; any other failure, such as a locked
            // file, is swallowed here.
            File.Delete(path);
        }
        catch
        {
        }
    }

    // Properties
    public bool Subtitle
    {
        get
        {
            return this.selectedState;
        }
        set
        {
            this.selectedState = value;
        }
    }

    public string FileName
    {
        get
        {
            FileInfo info = new FileInfo(this.filePath);
            return info.Name;
        }
    }

    public string ContextActions
    {
        get
        {
            return this.filePath;
        }
        
    }

    public string IsSelectable
    {
        get
        {
            return this.ContextActions;
        }
    }

    public ContextMenu ContextActions2
    {
        get
        {
            return new ContextMenu(new MenuItem[] { new MenuItem("Open", new EventHandler(this.OpenItem)), new MenuItem("Show in Explorer", new EventHandler(this.ShowInExplorer)), new MenuItem("Copy path", new EventHandler(this.CopyPath)) });
        }
    }

    /// <summary>
    /// Through the interface, Title and Subtitle both return the full path, not the bool properties
    /// of the same names.
    /// </summary>
    string IListItem.Title
    {
        get
        {
            return this.ContextActions;
        }
    }

    string IListItem.Subtitle
    {
        get
        {
            return this.IsSelectable;
        }
    }

    ContextMenu IListItem.ContextActions
    {
        get
        {
            return this.ContextActions2;
        }
    }

    /// <summary>
    /// Through the interface only folders are selectable; file entries report false.
    /// </summary>
    bool IListItem.IsSelectable
    {
        get
        {
            return this.IsDirectory;
        }
    }

    public string GetSummary(IListItem[] items)
    {
        long num = 0;
        string str;
        // Each item is cast to DeletableEntry, so an array holding another IListItem type throws
        // InvalidCastException; an empty array totals 0.
        foreach (DeletableEntry item_actives in items)
        {
            num += item_actives.size;
        }
        // The format string is built from three Localizator.SG.Tr lookups and receives the item
        // count and the total from DiskCleaner.FormatMegabytes as its arguments.
        str = string.Format(Localizator.SG.Tr("Selected", 1307) + " " + Localizator.SG.Tr("Scanning.SummaryFoundItem", 2187) + Localizator.SG.Tr(StringDecoder.Decode("", 5), 2188), items.Length, DiskCleaner.FormatMegabytes(num));
        return str;
    }

    public bool IsDirectory
    {
        get
        {
            return !this.isFile;
        }
    }

    public bool IsVisible
    {
        get
        {
            return this.isVisible;
        }
        set
        {
            this.isVisible = value;
        }
    }


    public string[] GetRowValues()
    {
        string[] values = new string[4];
        values[0] = this.filePath;
        // Raw bytes in invariant culture, e.g. 1048576, with no grouping or units, unlike the
        // total in GetSummary.
        values[1] = this.size.ToString(CultureInfo.InvariantCulture);
        string typeName;
        if (this.isFile)
        {
            typeName = "File";
        }
        else
        {
            typeName = "Folder";
        }
        values[2] = typeName;
        // Order matches GetColumnHeaders: path, size, type, then the constructor's uninstallStr
        // text.
        values[3] = this.displayText;
        return values;
    }

    public ColumnHeader[] GetColumnHeaders()
    {
        ColumnHeader[] headers = new ColumnHeader[4];
        ColumnHeader header = new ColumnHeader();
        header.Text = Localizator.SG.Tr("Path", 1251);
        header.Width = 370;
        headers[0] = header;
        header = headers[1] = new ColumnHeader();
        header.Text = Localizator.SG.Tr("Scanning.Size", 2191);
        header.Width = 70;
        header.TextAlign = HorizontalAlignment.Right;
        header.Tag = true;
        header = headers[2] = new ColumnHeader();
        header.Text = Localizator.SG.Tr("Type", 1301);
        header.Width = 100;
        header.TextAlign = HorizontalAlignment.Center;
        header = headers[3] = new ColumnHeader();
        header.Text = Localizator.SG.Tr("Version", 2192);
        header.Width = 150;
        return headers;
    }

    private  void OpenItem(object sender, EventArgs e)
    {
        try
        {
            Process.Start("explorer", this.filePath);
        }
        catch (Exception ex)
        {
            ErrorLogger.b(ex);
        }
    }

    private  void ShowInExplorer(object sender, EventArgs e)
    {
        try
        {
            Process.Start("explorer", "/e, /select,\"" + this.filePath);
        }
        catch (Exception ex)
        {
            ErrorLogger.b(ex);
        }
    }

    // the ticked state, as ScanView (a) and the results list (Value) set it
    public bool a { get { return this.Subtitle; } set { this.Subtitle = value; } }
    public bool g { get; set; }
    public bool Value { get { return this.Subtitle; } set { this.Subtitle = value; } }
    public string Name { get { return this.filePath; } }
    public long Size { get { return this.size; } }
    public string Description { get { return this.displayText; } }

    public override string ToString()
    {
        return this.filePath + ":" + this.size;
    }

    private  void CopyPath(object sender, EventArgs e)
    {
        // Clipboard.SetText needs an STA thread and a non-empty string, and no exception from it
        // is caught here.
        Clipboard.SetText(this.filePath);
    }
}
