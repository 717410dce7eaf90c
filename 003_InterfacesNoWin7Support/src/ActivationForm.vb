' Shows a modal dialog that takes a user name and license key, passes them to
' LicenseActivator.Activate, and reports the outcome through ConfirmDialog messages.
' ShowActivation builds the form and returns its dialog result, which is OK only after a
' successful activation. Once the form is shown, a background thread blinks the get-key button red
' for about ten seconds, making each color change on the UI thread through Invoke. All visible
' texts come from SG.Tr lookups that take a key name plus a number.
Imports Localizator
Imports System.ComponentModel
Imports System.Threading

Partial Public Class ActivationForm
    Inherits BaseForm


    ''' <summary>
    ''' The constructor is private, so callers must go through ShowActivation.
    ''' </summary>
    Private Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Dim tt = New ToolTip()
        tt.SetToolTip(btnGetSN, "tt_GetKey")

        ApplyLocalization()
    End Sub

    Private Sub ApplyLocalization()
        rtlIntro.Text = SG.Tr("lblIntro", 1197)
        rtlKey.Text = SG.Tr("pLoadKey", 1198)

        btnOK.Text = SG.Tr("btnOK", 1077)
        btnCancel.Text = SG.Tr("btnCancel", 1016)
        btnGetSN.Text = SG.Tr("btnGetSN", 1199)
        Me.Text = SG.Tr("pLoadKey", 1200)
    End Sub

    ''' <summary>
    ''' The result is OK only when btnOK_Click sets it before closing, and a modal form closed any
    ''' other way returns Cancel.
    ''' </summary>
    Public Shared Function ShowActivation() As DialogResult
        Dim f = New ActivationForm()
        Return f.ShowDialog()
    End Function

    Private Sub btnGetSN_Click(ByVal sender As Object, ByVal e As EventArgs)

        Try
            ' OEM builds show a message instead of opening a mail client, and a failure to start
            ' the mail handler lands in the Catch.
            If Theme.IsOemVersion Then
                ConfirmDialog.success(SG.Tr("msgGetKeyUnavailable", 907))
            Else
                Process.Start("mailto", "sales@vendor.example?subject=New key")
                Exit Sub
            End If

        Catch
            ConfirmDialog.advice(String.Format(SG.Tr("cerr_Default", 1191), "New key"))
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs)


        ' Both fields are checked after trimming, so whitespace-only input counts as empty, while
        ' Activate still receives the untrimmed text.
        If tbName.Text.Trim.Length = 0 Then
            ConfirmDialog.advice(SG.Tr("errEmptyName", 1192))
            Exit Sub
        End If
        If tbKey.Text.Trim.Length = 0 Then
            ConfirmDialog.advice(SG.Tr("errEmptyKey", 1193))
            Exit Sub
        End If

        Try

            ' Activate throws on an invalid or expired key, so those reasons reach the user
            ' through ErrorLogger rather than the Else branch.
            If LicenseActivator.Activate(tbName.Text, tbKey.Text) Then

                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()

                ConfirmDialog.success(SG.Tr("sucKeyAccepted", 1194) & vbCrLf)
                LicenseActivator.IsLicensed = True

            Else
                Dim msg = String.Format(SG.Tr("ferrWrongKey_1", 1195), _
                                        "ferrWrongKey_1", _
                                        "Check Updates")

                ConfirmDialog.advice(SG.Tr("ferrWrongKey_1", 1196) & msg)

            End If
        Catch ex As Exception
            ErrorLogger.ShowError(ex)
            Exit Sub
        End Try
    End Sub

    Private Sub frmLoadKey_Shown(ByVal sender As Object, ByVal e As EventArgs)

        ' A background thread keeps the blink loop off the UI thread and does not keep the process
        ' alive after the form closes.
        Dim thr As New Thread(AddressOf BeginForceBtnClick)
        thr.IsBackground = True

        Dim worker As Thread = thr
        worker.Start()
    End Sub

    Private Sub BeginForceBtnClick()
        Try
            Dim del As System.Windows.Forms.MethodInvoker = Nothing

            Dim nc = SystemColors.ControlText

            ' The original color is read on the UI thread so it can be restored between the red
            ' phases.
            Invoke(New MethodInvoker(Sub() nc = btnGetSN.ForeColor))

            ' Twenty passes with a 500 ms sleep give about ten seconds, toggling red and back ten
            ' times each.
            For i As Integer = 0 To 19
                If IsHandleCreated AndAlso Not IsDisposed Then

                    If del Is Nothing Then del = Sub() btnGetSN.ForeColor = If(btnGetSN.ForeColor = Color.Red, nc, Color.Red)

                    Invoke(del)
                End If
                ' The loop ends once the form is disposed, and an Invoke that races with disposal
                ' throws and is caught below.
                If IsDisposed Then Exit Sub
                Thread.Sleep(500)
            Next

        Catch ex As Exception
            ErrorLogger.ShowError2(ex)
        End Try
    End Sub
End Class
