' The file-properties dialog that the startup page (ProgramListForm) opens for an entry: the file's icon, the
' version-information lines in the order the caller gives them, and the caller's title.
Public Class FileInfoForm
    Inherits Form

    Public Sub New(lines As List(Of String), icon As Image, title As String)
        Text = title
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(480, 300)
        Dim picture As New PictureBox With {.Image = icon, .Location = New Point(12, 12), .Size = New Size(32, 32), .SizeMode = PictureBoxSizeMode.Zoom}
        Dim list As New ListBox With {.Location = New Point(56, 12), .Size = New Size(412, 240), .IntegralHeight = False, .HorizontalScrollbar = True}
        For Each line As String In lines
            list.Items.Add(If(line, ""))
        Next
        Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(393, 264)}
        AcceptButton = ok
        CancelButton = ok
        Controls.AddRange(New Control() {picture, list, ok})
    End Sub

End Class
