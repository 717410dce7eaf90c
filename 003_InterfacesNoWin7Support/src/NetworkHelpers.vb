' Two separate helpers: one builds labels for management objects whose matching property equals
' the given computer name, the other stops a Windows service and reports failure.
Imports System.Windows.Forms
Imports System.Management
Imports System.Threading
Imports Localizator
Imports System.ServiceProcess

Module NetworkHelpers
    Public Function GetAdapterLabels(ByVal computer As String) As ArrayList
        Dim adaptersList As New ArrayList
        Dim netClass As New ManagementClass(StringDecryptor.DecodeString("", 1))
        Dim manageObject As ManagementObject
        For Each manageObject In netClass.GetInstances
            ' Only instances whose property equals computer are used; others are skipped.
            If computer = manageObject.Item(StringDecryptor.DecodeString("", 8)).ToString Then
                Dim nameOfAdapter As String = ""
                ' A read or conversion error leaves the name empty instead of ending the loop.
                Try
                    nameOfAdapter = manageObject.Item(StringDecryptor.DecodeString("", 7))
                Catch
                End Try
                Dim nameOfProduct As String = ""
                Try
                    nameOfProduct = manageObject.Item(StringDecryptor.DecodeString("", 6))
                Catch
                End Try
                ' Both parts give name, separator, product; a name alone gets the translated
                ' "Unknown " suffix; an empty name skips the entry.
                If nameOfAdapter <> "" AndAlso nameOfProduct <> "" Then
                    adaptersList.Add(nameOfAdapter + StringDecryptor.DecodeString("", 6) + nameOfProduct)
                Else
                    If nameOfAdapter <> "" Then
                        adaptersList.Add(nameOfAdapter + SG.Tr("Unknown ", 1749))
                    End If
                End If
            End If
        Next
        Return adaptersList
    End Function

    Public Function StopService(ByVal serviceName As String) As Boolean
        Dim srvController As ServiceController
        srvController = New ServiceController(serviceName)
        Try
            srvController.Stop()
            ' Waits a fixed five seconds, then checks the status once; a slower stop counts as
            ' failure.
            Thread.Sleep(5000)
            If srvController.Status <> ServiceProcess.ServiceControllerStatus.Stopped Then
                MessageBox.Show(SG.Tr(StringDecryptor.DecodeString("", 7), 1750), SG.Tr("Ошибка", 1527), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            Return True
        Catch ex As Exception
            ErrorLogger.SendException(ex)
            Return False
        End Try
    End Function

End Module
