' Walks a collection read by late binding from _hostObject and sorts each element into a branch by
' the lower-cased text of one of its properties. Most branches pass a label from SG.Tr and three
' property values of the element to AddServiceRow, aimed at either the primary or the secondary
' ListView. A few branches add nothing and only clear one or both of two local flags, which after
' the loop pick one of four summary rows for the secondary list. The fields _fileEntries and
' _currentEntry, shared with the rest of the partial class, hold the collection and the element
' being handled. Application.DoEvents is called throughout so the window keeps processing messages
' during the walk.
Imports Localizator

Partial Public Class FileListPopulator
    ''' <summary>
    ''' All property access on the host and on each element goes through CallByName, so property
    ''' names are resolved only at run time; a name the object lacks raises MissingMemberException
    ''' rather than a compile error.
    ''' </summary>
    Public Sub ReportIssues(ByVal primaryList As ListView, ByVal secondaryList As ListView)
        ' Lets pending window messages run before the host is queried so the UI can repaint;
        ' because DoEvents also dispatches user input, event handlers may re-enter this class
        ' while the report is being built.
        Application.DoEvents()
        Dim entries As IEnumerator
        ' Both flags start True and are only ever set to False inside the loop, so one matching
        ' element is enough to fail a check and no later element can restore it.
        Dim firstCheckPassed As Boolean = True
        Dim secondCheckPassed As Boolean = True
        ' The Get call carries one extra argument, so it reads an indexed or parameterised
        ' property of the host; the result is kept in the field _fileEntries, outliving this call
        ' and replacing any earlier value.
        _fileEntries = CallByName(_hostObject, StringDecryptor.DecodeString("", 8), CallType.Get, StringDecryptor.DecodeString("", 1))
        ' DirectCast throws InvalidCastException if the returned object does not implement
        ' IEnumerable, and a Nothing result fails at GetEnumerator with NullReferenceException,
        ' both before any row is added.
        entries = DirectCast(_fileEntries, IEnumerable).GetEnumerator()
        ' An empty collection skips the loop entirely; both flags then stay True and only the
        ' first summary row below is added.
        Do While entries.MoveNext()
            Application.DoEvents()
            ' Held in a field rather than a local, so after the loop _currentEntry still refers to
            ' the last element handled.
            _currentEntry = entries.Current
            ' The key is lower-cased with the current culture, so matching is case-insensitive
            ' against Case values written in lower case; a Nothing property value throws here.
            ' Select Case runs only the first Case whose value equals the key, and elements
            ' matching no Case are skipped without a row.
            Select Case CallByName(_currentEntry, StringDecryptor.DecodeString("", 1), CallType.Get).ToString.ToLower
                Case StringDecryptor.DecodeString("", 2)
                    ' This extra DoEvents, like those in a few other branches, comes on top of the
                    ' one already run for every element at the top of the loop.
                    Application.DoEvents()
                    ' Rows from this and the next two branches go to primaryList, with SG.Tr ids
                    ' 1793 to 1795. The last argument uses CStr, which converts Nothing without
                    ' throwing, while the two middle arguments use .ToString, which throws on
                    ' Nothing.
                    AddServiceRow(primaryList, SG.Tr(StringDecryptor.DecodeString("", 5), 1793), CallByName(_currentEntry, StringDecryptor.DecodeString("", 4), CallType.Get).ToString, CallByName(_currentEntry, StringDecryptor.DecodeString("", 6), CallType.Get).ToString, CStr(CallByName(_currentEntry, StringDecryptor.DecodeString("", 6), CallType.Get)))
                Case StringDecryptor.DecodeString("", 7)
                    AddServiceRow(primaryList, SG.Tr(StringDecryptor.DecodeString("", 3), 1794), CallByName(_currentEntry, StringDecryptor.DecodeString("", 1), CallType.Get).ToString, CallByName(_currentEntry, StringDecryptor.DecodeString("", 1), CallType.Get).ToString, CStr(CallByName(_currentEntry, StringDecryptor.DecodeString("", 4), CallType.Get)))
                Case StringDecryptor.DecodeString("", 1)
                    Application.DoEvents()
                    AddServiceRow(primaryList, SG.Tr(StringDecryptor.DecodeString("", 8), 1795), CallByName(_currentEntry, StringDecryptor.DecodeString("", 6), CallType.Get).ToString, CallByName(_currentEntry, StringDecryptor.DecodeString("", 0), CallType.Get).ToString, CStr(CallByName(_currentEntry, StringDecryptor.DecodeString("", 1), CallType.Get)))
                Case StringDecryptor.DecodeString("", 7)
                    ' From here through the last row-adding branch, rows go to secondaryList, each
                    ' with its own SG.Tr id running upward from 1796 to 1812 in source order.
                    AddServiceRow(secondaryList, SG.Tr(StringDecryptor.DecodeString("", 1), 1796), CallByName(_currentEntry, StringDecryptor.DecodeString("", 2), CallType.Get).ToString, CallByName(_currentEntry, StringDecryptor.DecodeString("", 3), CallType.Get).ToString, CStr(CallByName(_currentEntry, StringDecryptor.DecodeString("", 0), CallType.Get)))
                Case StringDecryptor.DecodeString("", 4)
                    AddServiceRow(secondaryList, SG.Tr(StringDecryptor.DecodeString("", 2), 1797), CallByName(_currentEntry, StringDecryptor.DecodeString("", 6), CallType.Get).ToString, CallByName(_currentEntry, StringDecryptor.DecodeString("", 7), CallType.Get).ToString, CStr(CallByName(_currentEntry, StringDecryptor.DecodeString("", 2), CallType.Get)))
                Case StringDecryptor.DecodeString("", 7)
                    AddServiceRow(secondaryList, SG.Tr(StringDecryptor.DecodeString("", 0), 1798), CallByName(_currentEntry, StringDecryptor.DecodeString("", 5), CallType.Get).ToString, CallByName(_currentEntry, StringDecryptor.DecodeString("", 5), CallType.Get).ToString, CStr(CallByName(_currentEntry, StringDecryptor.DecodeString("", 0), CallType.Get)))
                Case StringDecryptor.DecodeString("", 6)
                    AddServiceRow(secondaryList, SG.Tr(StringDecryptor.DecodeString("", 3), 1799), CallByName(_currentEntry, StringDecryptor.DecodeString("", 2), CallType.Get).ToString, CallByName(_currentEntry, StringDecryptor.DecodeString("", 7), CallType.Get).ToString, CStr(CallByName(_currentEntry, StringDecryptor.DecodeString("", 3), CallType.Get)))
                Case StringDecryptor.DecodeString("", 4)
                    Application.DoEvents()
                    AddServiceRow(secondaryList, SG.Tr(StringDecryptor.DecodeString("", 6), 1800), CallByName(_currentEntry, StringDecryptor.DecodeString("", 8), CallType.Get).ToString, CallByName(_currentEntry, StringDecryptor.DecodeString("", 2), CallType.Get).ToString, CStr(CallByName(_currentEntry, StringDecryptor.DecodeString("", 6), CallType.Get)))
                Case StringDecryptor.DecodeString("", 8)
                    AddServiceRow(secondaryList, SG.Tr(StringDecryptor.DecodeString("", 4), 1801), CallByName(_currentEntry, StringDecryptor.DecodeString("", 1), CallType.Get).ToString, CallByName(_currentEntry, StringDecryptor.DecodeString("", 2), CallType.Get).ToString, CStr(CallByName(_currentEntry, StringDecryptor.DecodeString("", 0), CallType.Get)))
                Case StringDecryptor.DecodeString("", 8)
                    AddServiceRow(secondaryList, SG.Tr(StringDecryptor.DecodeString("", 0), 1802), CallByName(_currentEntry, StringDecryptor.DecodeString("", 0), CallType.Get).ToString, CallByName(_currentEntry, StringDecryptor.DecodeString("", 0), CallType.Get).ToString, CStr(CallByName(_currentEntry, StringDecryptor.DecodeString("", 7), CallType.Get)))
                Case StringDecryptor.DecodeString("", 6)
                    AddServiceRow(secondaryList, SG.Tr(StringDecryptor.DecodeString("", 6), 1803), CallByName(_currentEntry, StringDecryptor.DecodeString("", 2), CallType.Get).ToString, CallByName(_currentEntry, StringDecryptor.DecodeString("", 0), CallType.Get).ToString, CStr(CallByName(_currentEntry, StringDecryptor.DecodeString("", 2), CallType.Get)))
                Case StringDecryptor.DecodeString("", 0)
                    AddServiceRow(secondaryList, SG.Tr(StringDecryptor.DecodeString("", 1), 1804), CallByName(_currentEntry, StringDecryptor.DecodeString("", 2), CallType.Get).ToString, CallByName(_currentEntry, StringDecryptor.DecodeString("", 7), CallType.Get).ToString, CStr(CallByName(_currentEntry, StringDecryptor.DecodeString("", 1), CallType.Get)))
                Case StringDecryptor.DecodeString("", 0)
                    Application.DoEvents()
                    AddServiceRow(secondaryList, SG.Tr(StringDecryptor.DecodeString("", 0), 1805), CallByName(_currentEntry, StringDecryptor.DecodeString("", 1), CallType.Get).ToString, CallByName(_currentEntry, StringDecryptor.DecodeString("", 8), CallType.Get).ToString, CStr(CallByName(_currentEntry, StringDecryptor.DecodeString("", 1), CallType.Get)))
                Case StringDecryptor.DecodeString("", 2)
                    AddServiceRow(secondaryList, SG.Tr(StringDecryptor.DecodeString("", 7), 1806), CallByName(_currentEntry, StringDecryptor.DecodeString("", 0), CallType.Get).ToString, CallByName(_currentEntry, StringDecryptor.DecodeString("", 8), CallType.Get).ToString, CStr(CallByName(_currentEntry, StringDecryptor.DecodeString("", 0), CallType.Get)))
                Case StringDecryptor.DecodeString("", 3)
                    AddServiceRow(secondaryList, SG.Tr(StringDecryptor.DecodeString("", 8), 1807), CallByName(_currentEntry, StringDecryptor.DecodeString("", 6), CallType.Get).ToString, CallByName(_currentEntry, StringDecryptor.DecodeString("", 2), CallType.Get).ToString, CStr(CallByName(_currentEntry, StringDecryptor.DecodeString("", 1), CallType.Get)))
                Case StringDecryptor.DecodeString("", 8)
                    AddServiceRow(secondaryList, SG.Tr(StringDecryptor.DecodeString("", 3), 1808), CallByName(_currentEntry, StringDecryptor.DecodeString("", 7), CallType.Get).ToString, CallByName(_currentEntry, StringDecryptor.DecodeString("", 6), CallType.Get).ToString, CStr(CallByName(_currentEntry, StringDecryptor.DecodeString("", 0), CallType.Get)))
                Case StringDecryptor.DecodeString("", 3)
                    AddServiceRow(secondaryList, SG.Tr(StringDecryptor.DecodeString("", 4), 1809), CallByName(_currentEntry, StringDecryptor.DecodeString("", 3), CallType.Get).ToString, CallByName(_currentEntry, StringDecryptor.DecodeString("", 5), CallType.Get).ToString, CStr(CallByName(_currentEntry, StringDecryptor.DecodeString("", 8), CallType.Get)))
                Case StringDecryptor.DecodeString("", 4)
                    AddServiceRow(secondaryList, SG.Tr(StringDecryptor.DecodeString("", 8), 1810), CallByName(_currentEntry, StringDecryptor.DecodeString("", 3), CallType.Get).ToString, CallByName(_currentEntry, StringDecryptor.DecodeString("", 0), CallType.Get).ToString, CStr(CallByName(_currentEntry, StringDecryptor.DecodeString("", 2), CallType.Get)))
                Case StringDecryptor.DecodeString("", 2)
                    AddServiceRow(secondaryList, SG.Tr(StringDecryptor.DecodeString("", 5), 1811), CallByName(_currentEntry, StringDecryptor.DecodeString("", 8), CallType.Get).ToString, CallByName(_currentEntry, StringDecryptor.DecodeString("", 5), CallType.Get).ToString, CStr(CallByName(_currentEntry, StringDecryptor.DecodeString("", 7), CallType.Get)))
                Case StringDecryptor.DecodeString("", 2)
                    Application.DoEvents()
                    AddServiceRow(secondaryList, SG.Tr(StringDecryptor.DecodeString("", 4), 1812), CallByName(_currentEntry, StringDecryptor.DecodeString("", 2), CallType.Get).ToString, CallByName(_currentEntry, StringDecryptor.DecodeString("", 7), CallType.Get).ToString, CStr(CallByName(_currentEntry, StringDecryptor.DecodeString("", 1), CallType.Get)))
                ' This and the next three branches add no row; each reads one or two properties of
                ' the element and compares them, lower-cased, with a fixed value to decide whether
                ' to clear firstCheckPassed, secondCheckPassed or both.
                Case StringDecryptor.DecodeString("", 7)
                    ' ToString throws if the property value is Nothing, so an element reaching
                    ' this branch without that property set stops the whole report before any
                    ' summary row is added.
                    If CallByName(_currentEntry, StringDecryptor.DecodeString("", 3), CallType.Get).ToString.ToLower = StringDecryptor.DecodeString("", 5) Then
                        firstCheckPassed = False
                    End If
                    If CallByName(_currentEntry, StringDecryptor.DecodeString("", 2), CallType.Get).ToString.ToLower = StringDecryptor.DecodeString("", 5) Then
                        secondCheckPassed = False
                    End If
                Case StringDecryptor.DecodeString("", 5)
                    ' Both tests in this branch read the same property and compare it with two
                    ' different values, so which flag is cleared depends on which value that
                    ' single property holds.
                    If CallByName(_currentEntry, StringDecryptor.DecodeString("", 8), CallType.Get).ToString.ToLower = StringDecryptor.DecodeString("", 0) Then
                        firstCheckPassed = False
                    End If
                    If CallByName(_currentEntry, StringDecryptor.DecodeString("", 8), CallType.Get).ToString.ToLower = StringDecryptor.DecodeString("", 4) Then
                        secondCheckPassed = False
                    End If
                Case StringDecryptor.DecodeString("", 2)
                    If CallByName(_currentEntry, StringDecryptor.DecodeString("", 1), CallType.Get).ToString.ToLower = StringDecryptor.DecodeString("", 2) Then
                        firstCheckPassed = False
                    End If
                    If CallByName(_currentEntry, StringDecryptor.DecodeString("", 1), CallType.Get).ToString.ToLower = StringDecryptor.DecodeString("", 3) Then
                        secondCheckPassed = False
                    End If
                ' As in the branches above, clearing a flag here is permanent for the rest of the
                ' loop regardless of the order in which elements arrive.
                Case StringDecryptor.DecodeString("", 0)
                    If CallByName(_currentEntry, StringDecryptor.DecodeString("", 6), CallType.Get).ToString.ToLower = StringDecryptor.DecodeString("", 7) Then
                        firstCheckPassed = False
                    End If
                    If CallByName(_currentEntry, StringDecryptor.DecodeString("", 4), CallType.Get).ToString.ToLower = StringDecryptor.DecodeString("", 7) Then
                        secondCheckPassed = False
                    End If
            End Select
        Loop
        ' Exactly one summary row is added to secondaryList after a completed loop, chosen by the
        ' four combinations of the flags; for example, if some element cleared only
        ' secondCheckPassed, the inner Else runs.
        If firstCheckPassed Then
            If secondCheckPassed Then
                ' The label is the result of SG.Tr with id 1784 fed back through SG.Tr with the
                ' same id; the third argument also comes from SG.Tr with id 1779 in this branch
                ' and the next, while the other two combinations pass a decoded string directly.
                AddServiceRow(secondaryList, SG.Tr(SG.Tr(StringDecryptor.DecodeString("", 5), 1784), 1784), SG.Tr(StringDecryptor.DecodeString("", 0), 1779), StringDecryptor.DecodeString("", 7), StringDecryptor.DecodeString("", 7))
            Else
                ' Reached when the first check held but some element cleared secondCheckPassed.
                AddServiceRow(secondaryList, SG.Tr(SG.Tr(StringDecryptor.DecodeString("", 5), 1784), 1784), SG.Tr(StringDecryptor.DecodeString("", 7), 1779), StringDecryptor.DecodeString("", 2), StringDecryptor.DecodeString("", 6))
            End If
        ElseIf secondCheckPassed Then
            ' Reached when some element cleared firstCheckPassed while secondCheckPassed stayed
            ' True.
            AddServiceRow(secondaryList, SG.Tr(SG.Tr(StringDecryptor.DecodeString("", 1), 1784), 1784), StringDecryptor.DecodeString("", 5), StringDecryptor.DecodeString("", 4), StringDecryptor.DecodeString("", 7))
        Else
            ' Reached when elements cleared both flags, whether through one element or several.
            AddServiceRow(secondaryList, SG.Tr(SG.Tr(StringDecryptor.DecodeString("", 3), 1784), 1784), StringDecryptor.DecodeString("", 1), StringDecryptor.DecodeString("", 4), StringDecryptor.DecodeString("", 6))
        End If
    End Sub
End Class
