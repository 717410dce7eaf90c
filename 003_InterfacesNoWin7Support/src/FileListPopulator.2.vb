' Fills a ListView with one row per entry in a collection read by late binding from _hostObject.
' The property names used are decoded at run time. Each entry is read into a nine-slot column
' array. Its path column is resolved, checked for existence, dated and given an icon. Finished
' rows are gathered in a list and added in one batch at the end. Application.DoEvents is called
' throughout so the form stays responsive during the scan. The fields _fileEntries and
' _currentEntry hold the collection and the entry being read.
Imports System.IO
Imports Microsoft.VisualBasic
Imports System.Collections.Generic
Imports System.Windows.Forms
Imports System.Security.AccessControl
Imports System.Management
Imports System.ServiceProcess
Imports Microsoft.Win32

Partial Public Class FileListPopulator

    ''' <summary>
    ''' Clears the list first. Any failure outside a single entry goes to ErrorLogger.b, which can
    ''' leave the list empty.
    ''' </summary>
    Public Sub PopulateListView(ByVal listView As ListView, ByVal imageList As ImageList)
        Try
            Application.DoEvents()
            Dim items As New List(Of ListViewItem)
            listView.SmallImageList = imageList
            ' Nine slots, indexed 0 to 8. Slot 6 is always blank, and slot 7 holds the resolved
            ' path.
            Dim columns(8) As String
            listView.Items.Clear()
            Application.DoEvents()
            ' The query argument is a decoded string joined with WmiHelpers._defaultQuerySuffix.
            ' The result must be enumerable, or the cast below throws into the outer handler.
            _fileEntries = CallByName(_hostObject, StringDecryptor.DecodeString("", 1), CallType.Get, StringDecryptor.DecodeString("", 8) & WmiHelpers._defaultQuerySuffix)
            Dim enumerator As System.Collections.IEnumerator
            enumerator = CType(_fileEntries, System.Collections.IEnumerable).GetEnumerator
            Do While enumerator.MoveNext
                Application.DoEvents()
                _currentEntry = enumerator.Current
                ' A failure on one entry, such as a property returning Nothing so ToString throws,
                ' silently drops that row and the loop moves on.
                Try
                    columns(0) = CallByName(_currentEntry, StringDecryptor.DecodeString("", 8), CallType.Get).ToString
                    columns(1) = CallByName(_currentEntry, StringDecryptor.DecodeString("", 0), CallType.Get).ToString
                    Application.DoEvents()
                    columns(2) = CallByName(_currentEntry, StringDecryptor.DecodeString("", 1), CallType.Get).ToString
                    columns(3) = CallByName(_currentEntry, StringDecryptor.DecodeString("", 7), CallType.Get).ToString
                    If InStr(columns(3).ToLower, StringDecryptor.DecodeString("", 1), CompareMethod.Binary) > 0 AndAlso InStr(columns(3).ToLower, StringDecryptor.DecodeString("", 7), CompareMethod.Binary) = 0 Then
                        columns(3) = columns(3).Replace(StringDecryptor.DecodeString("", 5), StringDecryptor.DecodeString("", 5))
                    End If

                    ' An empty result means the path could not be resolved, which selects the
                    ' third status branch below.
                    columns(7) = PathResolver2.ResolvePath(columns(3))
                    Application.DoEvents()
                    ' The status in column 4 has three cases: resolved and present, resolved but
                    ' missing, or unresolved.
                    If columns(7) <> "" Then
                        If PathResolver2.PathExists(columns(7)) = True Then
                            columns(4) = Localizator.SG.Tr(Localizator.SG.Tr(StringDecryptor.DecodeString("", 2), 1034), 1034)
                        Else
                            columns(4) = Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(StringDecryptor.DecodeString("", 7), 1237), 1237), 1237), 1237), 1237), 1237)
                        End If
                    Else
                        columns(4) = Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr( _
                            Localizator.SG.Tr(StringDecryptor.DecodeString("", 1), 1237), 1237), 1237), 1237), 1237), 1237)
                    End If
                    Try
                        columns(5) = FileListPopulator.GetFileDate(columns(7))
                        Application.DoEvents()
                    Catch ex As Exception
                        ErrorLogger.b(ex)
                    End Try
                    columns(6) = ""
                    Application.DoEvents()
                    columns(8) = CallByName(_currentEntry, StringDecryptor.DecodeString("", 2), CallType.Get).ToString
                    Dim item = New ListViewItem(columns)
                    ' This matches the resolved-but-missing text, so only those rows are shown in
                    ' maroon.
                    If columns(4) = Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr( _
                     Localizator.SG.Tr(StringDecryptor.DecodeString("", 7), 1237), 1237), 1237), 1237), 1237), 1237) Then item.ForeColor = Color.Maroon
                    Application.DoEvents()
                    ' Each icon is appended, so its index is the new last one. For example, with
                    ' three images already present the row gets index 3.
                    Dim icon = IconExtractor.a(columns(7), IconExtractor.IconSize.Small, "")
                    If icon IsNot Nothing Then
                        imageList.Images.Add(icon)
                        item.ImageIndex = imageList.Images.Count - 1
                    End If
                    items.Add(item)
                    Application.DoEvents()
                Catch
                End Try
            Loop
            ' Batching the inserts between BeginUpdate and EndUpdate avoids a repaint for each
            ' row.
            listView.BeginUpdate()
            For Each entry In items
                listView.Items.Add(entry)
            Next
            listView.EndUpdate()
        Catch ex As Exception
            ErrorLogger.b(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns only the date part of the last write time. An empty or malformed path makes FileInfo
    ''' throw, which yields "". A path that does not exist does not throw and gives a placeholder
    ''' date instead.
    ''' </summary>
    Private Shared Function GetFileDate(ByVal path As String) As String
        Try
            Dim info As New FileInfo(path)
            Return info.LastWriteTime.Date.ToShortDateString
        Catch
        End Try
        Return ""
    End Function
End Class
