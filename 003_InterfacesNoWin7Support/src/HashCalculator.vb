Imports System.Management
Imports System.Text

' The values of this machine that make up its hardware code (the about box's "License Number").
Public Enum HashPart
    ProcessorId
    VolumeSerial
End Enum

Public NotInheritable Class HashCalculator
    Private Sub New()
    End Sub

    ' A checksum of the named hardware values as WMI gives them; a value WMI can't give counts as empty.
    Public Shared Function Compute(parts As HashPart()) As Long
        Dim text As New StringBuilder()
        For Each part As HashPart In parts
            text.Append(ReadPart(part)).Append("|"c)
        Next
        Return StringHasher.ChkSum32(text.ToString())
    End Function

    Private Shared Function ReadPart(part As HashPart) As String
        If part = HashPart.ProcessorId Then Return FirstValue("SELECT ProcessorId FROM Win32_Processor", "ProcessorId")
        Return FirstValue("SELECT VolumeSerialNumber FROM Win32_LogicalDisk", "VolumeSerialNumber")
    End Function

    Private Shared Function FirstValue(query As String, name As String) As String
        Try
            Dim searcher As New ManagementObjectSearcher(query)
            For Each item As ManagementObject In searcher.Get()
                Dim value As String = Convert.ToString(item(name))
                If Not String.IsNullOrWhiteSpace(value) Then Return value.Trim()
            Next
        Catch ex As Exception
            ErrorLogger.Log(ex)
        End Try
        Return String.Empty
    End Function
End Class

' The 32-bit checksum (CRC-32 of the UTF-8 bytes) that licence keys carry for names and hardware codes.
Public NotInheritable Class StringHasher
    Private Sub New()
    End Sub

    Public Shared Function ChkSum32(text As String) As Long
        Dim crc As UInteger = &HFFFFFFFFUI
        For Each b As Byte In Encoding.UTF8.GetBytes(If(text, String.Empty))
            crc = crc Xor b
            For bit As Integer = 0 To 7
                crc = If((crc And 1UI) <> 0UI, (crc >> 1) Xor &HEDB88320UI, crc >> 1)
            Next
        Next
        Return CLng(crc Xor &HFFFFFFFFUI)
    End Function
End Class
