using System.Windows.Forms;

public interface IListItem
{
    string Title
    {
        get;
    }
    string Subtitle
    {
        get;
    }
    /// <summary>
    /// the file name with extension
    /// </summary>
    string FileName
    {
        get;
    }
    /// <summary>
    /// popup menu
    /// </summary>
    ContextMenu ContextActions
    {
        get;
    }

    bool IsSelectable
    {
        get;
    }

    /// <summary>
    /// Returns array of details for this item
    /// </summary>
    /// <returns></returns>
    string[] GetRowValues();

    /// <summary>
    /// Returns array of columns headers for result list
    /// </summary>
    /// <returns></returns>
    ColumnHeader[] GetColumnHeaders();

    /// <summary>ticked in the results (ScanView)</summary>
    bool a { get; set; }

    /// <summary>just added (true) or taken off (false) when ScanView reports the change</summary>
    bool g { get; set; }

    /// <summary>acts on the item when its row's action runs (ScanView.e): deletes the file or folder, removes the registry finding</summary>
    void Delete();
}
