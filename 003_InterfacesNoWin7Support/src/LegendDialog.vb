''' <summary>
''' Shows a legend dialog with localized captions and a colored swatch beside each label. The
''' panel's paint handler draws one swatch per label through GridCell.ToColor, so each swatch
''' matches the color the heat map gives that state, and the close button only closes the form.
''' </summary>
Public Class LegendDialog

    Public Sub New()
        Me.InitializeComponent()
        btnClose.LookAndFeel.SkinName = "Lilian"
        Me.setLocalizedText()
    End Sub

    Private Sub setLocalizedText()

        lowFreqLabel.Text = Localizator.SG.Tr("", 1253, New Object() {})
        Label3.Text = Localizator.SG.Tr("", 1254, New Object() {})
        Label4.Text = Localizator.SG.Tr("", 1255, New Object() {})
        Label7.Text = Localizator.SG.Tr("", 1256, New Object() {})
        Label8.Text = Localizator.SG.Tr("", 1257, New Object() {})
        Label2.Text = Localizator.SG.Tr("", 1258, New Object() {})
        Label1.Text = Localizator.SG.Tr("", 1259, New Object() {})

        btnClose.Text = Localizator.SG.Tr("", 1011, New Object() {})
        Me.Text = Localizator.SG.Tr("", 1260, New Object() {})
    End Sub

#Region "Private Methods"

    Private Sub OnCloseButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub OnPanelPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim g As Graphics = e.Graphics
        ' Left is drawn in the map background color, the same as an empty heat map cell.
        LegendDialog.drawBox(g, lowFreqLabel, Alignment.Left)
        LegendDialog.drawBox(g, Label2, Alignment.Fill)
        LegendDialog.drawBox(g, Label3, Alignment.Center)
        LegendDialog.drawBox(g, Label4, Alignment.Right)
        LegendDialog.drawBox(g, Label7, Alignment.Top)
        LegendDialog.drawBox(g, Label8, Alignment.Middle)
        LegendDialog.drawBox(g, Label1, Alignment.Bottom)
    End Sub

    Private Shared Sub drawBox(ByVal g As Graphics, ByVal label As Label, ByVal segmentState As Alignment)

        Dim pen As Pen = New Pen(Color.Black)
        Dim brush As Brush = New Pen(GridCell.ToColor(segmentState)).Brush
        ' The 20 by 10 swatch sits 30 pixels left of the label and 3 pixels below its top; it is
        ' filled first and then outlined in black so the border stays visible.
        g.FillRectangle(brush, label.Location.X - 30, label.Location.Y + 3, 20, 10)
        g.DrawRectangle(pen, label.Location.X - 30, label.Location.Y + 3, 20, 10)
    End Sub

#End Region
End Class
