' Shows a list of shell entries read from the registry and lets the user put an entry's stored
' default back in place. The constructor locks the toolbar against customization and applies
' translated captions. RefreshAsync hands ComponentLoad to WaitDialog; ComponentLoad rebuilds the
' context menu, clears the list and its image list, and refills them through PopulateVerbList.
' CheckItems uses the selected row to decide whether restore is enabled, and cDpbDel acts only
' when it is: it writes column 4 back to the registry and then updates the row in place.
Option Strict Off
Option Explicit On

Imports DevExpress.XtraBars
Imports Localizator

Public Class ShellExtensionsForm
    Implements IListHost

#Region " Variables "
    Private bBusy As Boolean
    Private Cms As ContextMenuStrip
#End Region

#Region " Initialize "
    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()
        Me.BarAndDockingController1.LookAndFeel.SkinName = "Black"
        Me.BarManager.AllowQuickCustomization = False
        Me.BarManager.AllowCustomization = False
        Me.BarManager.ShowFullMenus = False

        Me.ApplyLocalization()
    End Sub

    Public Sub ApplyLocalization() Implements IListHost.ApplyLocalization
        Me.Bar1.BarName = "Tools".Tr(1081).Tr(1081)
        Me.Bar1.Text = "Tools".Tr(1081).Tr(1081)
        BarButtonItem1.Caption = "Ctrl_Delete".Tr(1565)
        BarButtonItem2.Caption = "Ctrl_Restore".Tr(1608)
        Me.Bar2.BarName = "Menu".Tr(1252).Tr(1252)
        Me.Bar2.Text = "Menu".Tr(1252).Tr(1252)
        Me.ColumnHeader5.Text = "Item_Name".Tr(1610)
        Me.ColumnHeader6.Text = "Item_Path".Tr(1611)
        Me.ColumnHeader7.Text = "Item_Command".Tr(1612)
        Me.ColumnHeader8.Text = "Item_Reg".Tr(1613)
        Me.ColumnHeader9.Text = "Item_Default".Tr(1614)
    End Sub

    Public Sub RefreshAsync() Implements IListHost.Load
        WaitDialog.ShowWithCaption("DpbScan".Tr(1564), New MethodInvoker(AddressOf ComponentLoad))
    End Sub

    ''' <summary>
    ''' Context-menu clicks pass a plain EventArgs, so the TryCast yields Nothing; cDpbDel never
    ''' reads its event argument.
    ''' </summary>
    Private Sub RestoreMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        cDpbDel(sender, TryCast(e, DevExpress.XtraBars.ItemClickEventArgs))
    End Sub

    Private Sub DeleteMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DeleteItem(sender, TryCast(e, DevExpress.XtraBars.ItemClickEventArgs))
    End Sub


    Public Property IsBusy() As Boolean Implements IListHost.IsBusy
        Get
            Return bBusy
        End Get
        Set(ByVal Value As Boolean)
            bBusy = Value
        End Set
    End Property

    ''' <summary>
    ''' Delete is enabled for any selection. Restore is enabled only when column 4 holds a value
    ''' that differs from column 2, compared case-insensitively after environment expansion. With no
    ''' selection, both buttons keep their last state.
    ''' </summary>
    Private Sub CheckItems(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If Me.lvDpb.SelectedItems.Count < 1 Then Exit Sub

            Me.BarButtonItem1.Enabled = True
            Dim strscr As String = Me.lvDpb.SelectedItems(0).SubItems(2).Text
            Dim strLoadPath As String = Me.lvDpb.SelectedItems(0).SubItems(4).Text
            If strLoadPath = "" Then
                Me.BarButtonItem2.Enabled = False
            Else
                If System.Environment.ExpandEnvironmentVariables(strscr).ToLower <> System.Environment.ExpandEnvironmentVariables(strLoadPath).ToLower Then
                    Me.BarButtonItem2.Enabled = True
                Else
                    Me.BarButtonItem2.Enabled = False
                End If
            End If
        Catch ex As Exception
            ErrorLogger.b(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Restores the selected row: column 4 is written as the default value under the key named in
    ''' column 3, and then the icon value is removed. WriteDefaultValue does not catch errors, so a
    ''' failed write jumps to the Catch before any row text changes.
    ''' </summary>
    Private Sub cDpbDel(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        If Me.BarButtonItem2.Enabled = False Then Exit Sub
        Try
            WriteDefaultValue(Me.lvDpb.SelectedItems(0).SubItems(3).Text, Me.lvDpb.SelectedItems(0).SubItems(4).Text)
            DeleteIconValue(Me.lvDpb.SelectedItems(0).SubItems(3).Text)
            Me.lvDpb.SelectedItems(0).SubItems(2).Text = Me.lvDpb.SelectedItems(0).SubItems(4).Text
            Me.lvDpb.SelectedItems(0).SubItems(4).Text = ""
            Dim strscr As String = Me.lvDpb.SelectedItems(0).SubItems(2).Text
            Dim path As String = IconExtractor.a(strscr)(0)
            Dim iIndex As Integer = CInt(IconExtractor.a(strscr)(1))
            Dim ICONS As Icon = IconExtractor.b(path, iIndex)
            Me.ImageList1.Images.Add(ICONS)
            ' The image index is cleared and then set to the newly appended image, with DoEvents
            ' between the two steps, so the row shows its new icon.
            Application.DoEvents()
            Me.lvDpb.SelectedItems(0).ImageIndex = -1
            Application.DoEvents()
            Me.lvDpb.SelectedItems(0).ImageIndex = Me.ImageList1.Images.Count - 1
            Me.lvDpb.SelectedItems(0).ForeColor = Color.Black

            ' Column 4 is now empty, so this re-check disables restore for the row.
            CheckItems(Nothing, Nothing)
            ShellNotifier.NotifyAssociationChanged()
        Catch ex As Exception
            ErrorLogger.b(ex)
        End Try
    End Sub


    Private Sub ComponentLoad()
        timeCheck.Enabled = True
        Cms = New ContextMenuStrip
        Cms.ImageScalingSize = New System.Drawing.Size(24, 24)


        Cms.Items.Add("Ctrl_Delete".Tr(1565), Nothing, AddressOf DeleteMenuItem_Click)
        Cms.Items.Add("Ctrl_Restore".Tr(1608), Nothing, AddressOf RestoreMenuItem_Click)
        lvDpb.ContextMenuStrip = Cms

        ' Both lists are cleared together so that each row's ImageIndex, assigned as Count - 1
        ' while the list is filled, matches its icon.
        lvDpb.Items.Clear()
        ImageList1.Images.Clear()
        PopulateVerbList(lvDpb, ImageList1)
    End Sub


#End Region


End Class
