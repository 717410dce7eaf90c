' Runs a management method on every object a query returns and turns its numeric return code into
' a translated message. InvokeWmiAction maps AdapterAction to a method name and AdapterArgument to
' an optional single argument. It builds the query text from queryTarget and queryFilter and
' invokes the method on each result. It then passes the last code to GetResultText.
Imports System.Management
Imports Localizator

Friend NotInheritable Class WmiHelpers

    ''' <summary>
    ''' Decoded once during type initialisation and shared by all callers; being public and not
    ''' read-only, any code can replace it.
    ''' </summary>
    Public Shared _defaultQuerySuffix As String = StringDecryptor.DecodeString("", 8)

    ''' <summary>
    ''' Chooses the method name InvokeWmiAction calls; a value outside these leaves the name empty.
    ''' </summary>
    Public Enum AdapterAction As Integer
        Enable = 0
        Disable = 1
        Release = 2
        Renew = 3
    End Enum

    ''' <summary>
    ''' Chooses the single argument passed to the method; DnsServer passes none, so the method is
    ''' called without parameters.
    ''' </summary>
    Public Enum AdapterArgument As Integer
        DnsServer = 0
        Gateway = 1
        Subnet = 2
        IpAddress = 3
        NoArgument = 4
    End Enum

    ''' <summary>
    ''' Maps codes 0 to 24 each to their own translated message by key; every other code, including
    ''' the -1 InvokeWmiAction returns when no object matched, falls to the last branch.
    ''' </summary>
    Private Shared Function GetResultText(ByVal code As Integer) As String
        Select Case code
            Case 0
                Return SG.Tr(StringDecryptor.DecodeString("", 6), 1752)
            Case 1
                Return SG.Tr(StringDecryptor.DecodeString("", 6), 1325)
            Case 2
                Return SG.Tr(StringDecryptor.DecodeString("", 3), 1753)
            Case 3
                Return SG.Tr(StringDecryptor.DecodeString("", 0), 1754)
            Case 4
                Return SG.Tr(StringDecryptor.DecodeString("", 3), 1755)
            Case 5
                Return SG.Tr(StringDecryptor.DecodeString("", 0), 1756)
            Case 6
                Return SG.Tr(StringDecryptor.DecodeString("", 2), 1757)
            Case 7
                Return SG.Tr(StringDecryptor.DecodeString("", 0), 1758)
            Case 8
                Return SG.Tr(SG.Tr(StringDecryptor.DecodeString("", 1), 1759), 1759)
            Case 9
                Return SG.Tr(StringDecryptor.DecodeString("", 1), 1760)
            Case 10
                Return SG.Tr(StringDecryptor.DecodeString("", 3), 1761)
            Case 11
                Return SG.Tr(StringDecryptor.DecodeString("", 4), 1762)
            Case 12
                Return SG.Tr(StringDecryptor.DecodeString("", 4), 1763)
            Case 13
                Return SG.Tr(StringDecryptor.DecodeString("", 1), 1764)
            Case 14
                Return SG.Tr(StringDecryptor.DecodeString("", 5), 1765)
            Case 15
                Return SG.Tr(StringDecryptor.DecodeString("", 2), 1766)
            Case 16
                Return SG.Tr(StringDecryptor.DecodeString("", 7), 1767)
            Case 17
                Return SG.Tr(StringDecryptor.DecodeString("", 7), 1768)
            Case 18
                Return SG.Tr(StringDecryptor.DecodeString("", 8), 1769)
            Case 19
                Return SG.Tr(StringDecryptor.DecodeString("", 3), 1770)
            Case 20
                Return SG.Tr(StringDecryptor.DecodeString("", 7), 1771)
            Case 21
                Return SG.Tr(StringDecryptor.DecodeString("", 4), 1772)
            Case 22
                Return SG.Tr(StringDecryptor.DecodeString("", 3), 1773)
            Case 23
                Return SG.Tr(StringDecryptor.DecodeString("", 0), 1774)
            Case 24
                Return SG.Tr(StringDecryptor.DecodeString("", 8), 1775)
            ' Reached for -1 and for any code below 0 or above 24.
            Case Else
                Return SG.Tr(SG.Tr(StringDecryptor.DecodeString("", 2), 1759), 1759)
        End Select
    End Function

    Public Shared Function InvokeWmiAction(ByVal queryTarget As String, ByVal queryFilter As String, ByVal action As AdapterAction, ByVal argument As AdapterArgument) As String
        ' Stays -1 if the query returns no objects, which GetResultText treats as an unknown code.
        Dim result As Integer = -1
        Dim methodName As String = ""
        Dim methodArgument As String
        Dim adapters As ManagementObjectCollection
        Select Case action
            Case AdapterAction.Enable
                methodName = StringDecryptor.DecodeString("", 1)
            Case AdapterAction.Disable
                methodName = StringDecryptor.DecodeString("", 8)
            Case AdapterAction.Release
                methodName = StringDecryptor.DecodeString("", 0)
            Case AdapterAction.Renew
                methodName = StringDecryptor.DecodeString("", 1)
        End Select
        methodArgument = ""
        ' DnsServer and any undefined value keep methodArgument empty.
        If argument <> AdapterArgument.DnsServer Then
            Select Case argument
                Case AdapterArgument.Gateway
                    methodArgument = StringDecryptor.DecodeString("", 1)
                Case AdapterArgument.Subnet
                    methodArgument = StringDecryptor.DecodeString("", 5)
                Case AdapterArgument.IpAddress
                    methodArgument = StringDecryptor.DecodeString("", 7)
                Case AdapterArgument.NoArgument
                    methodArgument = StringDecryptor.DecodeString("", 0)
            End Select
        End If
        ' queryTarget and queryFilter go into the query text unchanged, so the filter must already
        ' be valid query syntax, including any quoting.
        adapters = New ManagementObjectSearcher(StringDecryptor.DecodeString("", 3) & queryTarget & StringDecryptor.DecodeString("", 4) & queryFilter & StringDecryptor.DecodeString("", 8)).Get()
        For Each adapter As ManagementObject In adapters
            ' An empty argument means no parameter array; otherwise the one argument is sent as a
            ' single-element array.
            If methodArgument = "" Then
                ' Each matching object is invoked in turn and overwrites result, so only the last
                ' object's code is reported.
                result = CInt(adapter.InvokeMethod(methodName, Nothing).ToString)
            Else
                result = CInt(adapter.InvokeMethod(methodName, New Object() {methodArgument}).ToString)
            End If
        Next
        Return GetResultText(result)
    End Function

End Class
