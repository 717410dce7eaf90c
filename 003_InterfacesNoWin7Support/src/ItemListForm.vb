' Shows a list view of named rows, each with an icon, that the user can rename, re-icon and reset,
' and then write back through ItemStore. The shared Drug overload builds every row, and it runs
' behind a wait dialog: ShowRebuildPrompt hands DelayedlyLoad to WaitDialog.ShowWithCaption. Each
' row carries ten subitems that all handlers read and write as shared state. Column 8 is a status
' marker that decides which rows Lowlight persists. Toolbar buttons and the context menu reach the
' same handlers; the menu goes through wrapper subs that adapt plain EventArgs. The remove handler
' persists the marked rows and then offers an application restart.
Imports DevExpress.XtraBars
Imports System.Text

Partial Public Class ItemListForm
    Inherits CollapsiblePanel
    Implements IListHost
    ''' <summary>
    ''' Created and attached to the list view in DelayedlyLoad, so it stays Nothing until the wait
    ''' dialog has run that method.
    ''' </summary>
    Private _ContextMenuStrip As ContextMenuStrip


    Private _Ready As Boolean
    ''' <summary>
    ''' Only stores the flag in _Ready. Nothing in this class sets or reads IsBusy, so its meaning
    ''' comes from IListHost callers.
    ''' </summary>
    Public Property IsBusy As Boolean Implements IListHost.IsBusy
        Get
            Return Me._Ready
        End Get
        Set(ByVal value As Boolean)
            Me._Ready = value
        End Set

    End Property

    ''' <summary>
    ''' Read-only accessors over the designer controls. Several handlers copy them into locals of
    ''' the same name before working on the selected row.
    ''' </summary>
    Private ReadOnly Property ListView_Main_List_ As ListView
        Get
            Return ListView_Main_List
        End Get
    End Property

    Private ReadOnly Property ImageList_Main_Images_ As ImageList
        Get
            Return ImageList_Main_Images
        End Get
    End Property

    ''' <summary>
    ''' InitializeComponent must run first because every line after it touches controls that it
    ''' creates. Captions are applied last so the bars have both their glyphs and their localized
    ''' text before they are shown.
    ''' </summary>
    Public Sub New()
        Me.InitializeComponent()

        BarAndDockingController_Base.LookAndFeel.SkinName = "MetropolisDark"

        ' Turns off runtime toolbar customization, which keeps the bar buttons where the designer
        ' placed them.
        BarManager_Base.AllowQuickCustomization = False
        BarManager_Base.AllowCustomization = False
        BarManager_Base.ShowFullMenus = False
        ' Each glyph is fetched by a string key through ImageLoader.b. The same loader supplies
        ' the context-menu images in DelayedlyLoad.
        BarButtonItem_Bar_Main_Turn.Glyph = ImageLoader.b("[in_ABarButtonItem_Bar_Main_TurnGlyph")
        BarButtonItem_Bar_Main_List_Add.Glyph = ImageLoader.b("[in_ABarButtonItem_Bar_Main_List_AddGlyph")
        BarButtonItem_Bar_Main_List_Change.Glyph = ImageLoader.b("[in_ABarButtonItem_Bar_Main_List_ChangeGlyph")
        BarButtonItem_Bar_Main_Selected_Remove.Glyph = ImageLoader.b("[in_ABarButtonItem_Bar_Main_Selected_RemoveGlyph")
        BarButtonItem_Bar_Main_Selected_Refresh.Glyph = ImageLoader.b("[in_ABarButtonItem_Bar_Main_Selected_RefreshGlyph")
        Me.UpdateCaptions()

    End Sub

    ''' <summary>
    ''' Exposed as IListHost.ApplyLocalization. Every bar name and caption is re-read from
    ''' Localizator.SG.Tr by key and numeric id, so calling this again overwrites whatever text the
    ''' bars hold.
    ''' </summary>
    Public Sub UpdateCaptions() Implements IListHost.ApplyLocalization
        Bar_Main.BarName = Localizator.SG.Tr("[in_ABarButtonItem_Bar_Main_Turn", 1081)
        Bar_Main.Text = Localizator.SG.Tr("[in_ABarButtonItem_Bar_Main_Turn", 1081)

        BarButtonItem_Bar_Main_Turn.Caption = Localizator.SG.Tr("[in_ABarButtonItem_Bar_Main_Turn_Caption", 1565)
        BarButtonItem_Bar_Main_List_Add.Caption = Localizator.SG.Tr("[in_ABarButtonItem_Bar_Main_List_AddCaption", 1563)
        BarButtonItem_Bar_Main_List_Change.Caption = Localizator.SG.Tr("[in_ABarButtonItem_Bar_Main_List_ChangeCaption", 1566)
        BarButtonItem_Bar_Main_Selected_Remove.Caption = Localizator.SG.Tr("[in_ABarButtonItem_Bar_Main_Selected_RemoveCaption", 1567)
        BarButtonItem_Bar_Main_Selected_Refresh.Caption = Localizator.SG.Tr("[in_ABarButtonItem_Bar_Main_Selected_RefreshCaption", 1568)
        Bar_MainMenu.BarName = Localizator.SG.Tr("[in_ABarButtonItem_Bar_MainMenu", 1252)
        Bar_MainMenu.Text = Localizator.SG.Tr("[in_ABarButtonItem_Bar_Main_Turn", 1252)
        BarButtonItem_Bar_Main_Selected_Rename.Caption = Localizator.SG.Tr("[in_ABarButtonItem_Bar_Main_Selected_RenameCaption", 1607)


    End Sub
    ''' <summary>
    ''' Exposed as IListHost.Load. Nothing is built here: WaitDialog receives a delegate to
    ''' DelayedlyLoad, and that method fills the list and creates the context menu.
    ''' </summary>
    Public Sub ShowRebuildPrompt() Implements IListHost.Load
        WaitDialog.ShowWithCaption(Localizator.SG.Tr("[m_Text_0", 1564), New MethodInvoker(AddressOf Me.DelayedlyLoad))
    End Sub

    ''' <summary>
    ''' Context-menu items raise a plain EventHandler, so this wrapper and the four after it adapt
    ''' the signature. TryCast yields Nothing for ordinary EventArgs, which does no harm because
    ''' none of the target handlers reads e.
    ''' </summary>
    Private Sub BarButtonItem_Bar_Main_Turn_ItemClick_(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.BarButtonItem_Bar_Main_Turn_ItemClick(sender, TryCast(e, ItemClickEventArgs))
    End Sub

    Private Sub BarButtonItem_Bar_Main_List_Add_ItemClick_(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.BarButtonItem_Bar_Main_List_Add_ItemClick(sender, TryCast(e, ItemClickEventArgs))
    End Sub

    Private Sub BarButtonItem_Bar_Main_List_Change_ItemClick_(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.BarButtonItem_Bar_Main_List_Change_ItemClick(sender, TryCast(e, ItemClickEventArgs))
    End Sub

    Private Sub BarButtonItem_Bar_Main_Selected_Remove_ItemClick_(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.BarButtonItem_Bar_Main_Selected_Remove_ItemClick(sender, TryCast(e, ItemClickEventArgs))
    End Sub

    Private Sub BarButtonItem_Bar_Main_Selected_Refresh_ItemClick_(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.BarButtonItem_Bar_Main_Selected_Ref_ItemClick(sender, TryCast(e, ItemClickEventArgs))
    End Sub

    ''' <summary>
    ''' Fills the list by calling the shared overload 39 times, and each call appends exactly one
    ''' row and at most one image. The list is not cleared first, so calling this again appends
    ''' another full set of rows. Row order matters: the rename and reset handlers address rows 5
    ''' and 6 by index.
    ''' </summary>
    Private Sub Drug()
        ' Arguments follow the overload's order: Text, NewText, Startup, Description, State,
        ' ServiceName, IconFileName. Values come from StringDecryptor.DecodeString with an index,
        ' and some of them pass through Localizator.SG.Tr.
        Drug(Me.ListView_Main_List, Me.ImageList_Main_Images, Localizator.SG.Tr(StringDecryptor.DecodeString("", 3), 1153), "", StringDecryptor.DecodeString("", 1), StringDecryptor.DecodeString("", 7), StringDecryptor.DecodeString("", 6), "", StringDecryptor.DecodeString("", 6))
        Drug(Me.ListView_Main_List, Me.ImageList_Main_Images, Localizator.SG.Tr(StringDecryptor.DecodeString("", 3), 1569), StringDecryptor.DecodeString("", 2), "", StringDecryptor.DecodeString("", 3), StringDecryptor.DecodeString("", 0), "", StringDecryptor.DecodeString("", 6))
        Drug(Me.ListView_Main_List, Me.ImageList_Main_Images, Localizator.SG.Tr(StringDecryptor.DecodeString("", 5), 1115), StringDecryptor.DecodeString("", 2), "", StringDecryptor.DecodeString("", 8), StringDecryptor.DecodeString("", 2), "", StringDecryptor.DecodeString("", 5))
        Drug(Me.ListView_Main_List, Me.ImageList_Main_Images, Localizator.SG.Tr(StringDecryptor.DecodeString("", 0), 1570), StringDecryptor.DecodeString("", 2), "", StringDecryptor.DecodeString("", 2), StringDecryptor.DecodeString("", 0), "", StringDecryptor.DecodeString("", 4))
        Drug(Me.ListView_Main_List, Me.ImageList_Main_Images, Localizator.SG.Tr(Localizator.SG.Tr(StringDecryptor.DecodeString("", 4), 1109), 1109), StringDecryptor.DecodeString("", 1), "", StringDecryptor.DecodeString("", 8), StringDecryptor.DecodeString("", 0), "", StringDecryptor.DecodeString("", 2))
        ' This call and the next are the only rows whose ServiceName is passed through the 1602
        ' and 1604 translations. They become rows 5 and 6, which the suffix logic in the shared
        ' overload, the Turn handler and DR treat as a linked pair. Nested Tr calls feed one
        ' result in as the key of the next.
        Drug(Me.ListView_Main_List, Me.ImageList_Main_Images, Localizator.SG.Tr(Localizator.SG.Tr(StringDecryptor.DecodeString("", 6), 1571), 1571), StringDecryptor.DecodeString("", 2), "", StringDecryptor.DecodeString("", 4), StringDecryptor.DecodeString("", 6), Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(StringDecryptor.DecodeString("", 7), 1602), 1602), 1602), StringDecryptor.DecodeString("", 2))
        Drug(Me.ListView_Main_List, Me.ImageList_Main_Images, Localizator.SG.Tr(Localizator.SG.Tr(StringDecryptor.DecodeString("", 3), 1571), 1571), StringDecryptor.DecodeString("", 5), "", StringDecryptor.DecodeString("", 1), StringDecryptor.DecodeString("", 6), Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(StringDecryptor.DecodeString("", 1), 1604), 1604), 1604), StringDecryptor.DecodeString("", 5))
        ' Pumps the message loop between batches of rows so the wait dialog and window keep
        ' repainting while the list grows.
        Application.DoEvents()
        Drug(Me.ListView_Main_List, Me.ImageList_Main_Images, Localizator.SG.Tr(StringDecryptor.DecodeString("", 5), 1572), "", StringDecryptor.DecodeString("", 1), StringDecryptor.DecodeString("", 2), StringDecryptor.DecodeString("", 8), "", StringDecryptor.DecodeString("", 4))
        Drug(Me.ListView_Main_List, Me.ImageList_Main_Images, Localizator.SG.Tr(StringDecryptor.DecodeString("", 7), 1573), "", StringDecryptor.DecodeString("", 4), StringDecryptor.DecodeString("", 0), StringDecryptor.DecodeString("", 7), "", StringDecryptor.DecodeString("", 4))
        Drug(Me.ListView_Main_List, Me.ImageList_Main_Images, Localizator.SG.Tr(StringDecryptor.DecodeString("", 7), 1574), "", StringDecryptor.DecodeString("", 0), StringDecryptor.DecodeString("", 7), StringDecryptor.DecodeString("", 3), "", StringDecryptor.DecodeString("", 6))
        Drug(Me.ListView_Main_List, Me.ImageList_Main_Images, Localizator.SG.Tr(StringDecryptor.DecodeString("", 1), 1575), "", StringDecryptor.DecodeString("", 2), StringDecryptor.DecodeString("", 0), StringDecryptor.DecodeString("", 1), "", StringDecryptor.DecodeString("", 1))
        Drug(Me.ListView_Main_List, Me.ImageList_Main_Images, Localizator.SG.Tr(StringDecryptor.DecodeString("", 7), 1576), "", StringDecryptor.DecodeString("", 3), StringDecryptor.DecodeString("", 8), StringDecryptor.DecodeString("", 1), "", StringDecryptor.DecodeString("", 6))
        Drug(Me.ListView_Main_List, Me.ImageList_Main_Images, Localizator.SG.Tr(StringDecryptor.DecodeString("", 5), 1577), "", StringDecryptor.DecodeString("", 2), StringDecryptor.DecodeString("", 4), StringDecryptor.DecodeString("", 1), "", StringDecryptor.DecodeString("", 6))
        Drug(Me.ListView_Main_List, Me.ImageList_Main_Images, Localizator.SG.Tr(StringDecryptor.DecodeString("", 6), 1578), "", StringDecryptor.DecodeString("", 5), StringDecryptor.DecodeString("", 3), StringDecryptor.DecodeString("", 3), "", StringDecryptor.DecodeString("", 6))
        Drug(Me.ListView_Main_List, Me.ImageList_Main_Images, Localizator.SG.Tr(StringDecryptor.DecodeString("", 1), 1579), "", StringDecryptor.DecodeString("", 6), StringDecryptor.DecodeString("", 5), StringDecryptor.DecodeString("", 0), "", StringDecryptor.DecodeString("", 3))
        Application.DoEvents()
        Drug(Me.ListView_Main_List, Me.ImageList_Main_Images, Localizator.SG.Tr(StringDecryptor.DecodeString("", 3), 1580), "", StringDecryptor.DecodeString("", 0), StringDecryptor.DecodeString("", 3), StringDecryptor.DecodeString("", 2), "", StringDecryptor.DecodeString("", 4))
        Drug(Me.ListView_Main_List, Me.ImageList_Main_Images, Localizator.SG.Tr(StringDecryptor.DecodeString("", 4), 1581), "", StringDecryptor.DecodeString("", 7), StringDecryptor.DecodeString("", 4), StringDecryptor.DecodeString("", 5), "", StringDecryptor.DecodeString("", 2))
        Drug(Me.ListView_Main_List, Me.ImageList_Main_Images, Localizator.SG.Tr(StringDecryptor.DecodeString("", 3), 1582), "", StringDecryptor.DecodeString("", 1), StringDecryptor.DecodeString("", 4), StringDecryptor.DecodeString("", 0), "", StringDecryptor.DecodeString("", 7))
        Drug(Me.ListView_Main_List, Me.ImageList_Main_Images, Localizator.SG.Tr(StringDecryptor.DecodeString("", 1), 1583), StringDecryptor.DecodeString("", 1), "", StringDecryptor.DecodeString("", 1), StringDecryptor.DecodeString("", 1), "", StringDecryptor.DecodeString("", 7))
        Drug(Me.ListView_Main_List, Me.ImageList_Main_Images, Localizator.SG.Tr(StringDecryptor.DecodeString("", 5), 1123), StringDecryptor.DecodeString("", 0), "", StringDecryptor.DecodeString("", 7), StringDecryptor.DecodeString("", 1), "", StringDecryptor.DecodeString("", 6))
        Drug(Me.ListView_Main_List, Me.ImageList_Main_Images, Localizator.SG.Tr(StringDecryptor.DecodeString("", 2), 1584), StringDecryptor.DecodeString("", 5), "", StringDecryptor.DecodeString("", 3), StringDecryptor.DecodeString("", 6), "", StringDecryptor.DecodeString("", 4))
        Drug(Me.ListView_Main_List, Me.ImageList_Main_Images, Localizator.SG.Tr(StringDecryptor.DecodeString("", 3), 1585), StringDecryptor.DecodeString("", 5), "", StringDecryptor.DecodeString("", 8), StringDecryptor.DecodeString("", 7), "", StringDecryptor.DecodeString("", 6))
        Drug(Me.ListView_Main_List, Me.ImageList_Main_Images, Localizator.SG.Tr(StringDecryptor.DecodeString("", 6), 1586), StringDecryptor.DecodeString("", 8), "", StringDecryptor.DecodeString("", 6), StringDecryptor.DecodeString("", 5), "", StringDecryptor.DecodeString("", 2))
        Drug(Me.ListView_Main_List, Me.ImageList_Main_Images, Localizator.SG.Tr(StringDecryptor.DecodeString("", 7), 1587), StringDecryptor.DecodeString("", 6), "", StringDecryptor.DecodeString("", 7), StringDecryptor.DecodeString("", 8), "", StringDecryptor.DecodeString("", 3))
        Drug(Me.ListView_Main_List, Me.ImageList_Main_Images, Localizator.SG.Tr(StringDecryptor.DecodeString("", 5), 1588), StringDecryptor.DecodeString("", 0), "", StringDecryptor.DecodeString("", 3), StringDecryptor.DecodeString("", 4), "", StringDecryptor.DecodeString("", 4))
        Application.DoEvents()
        Drug(Me.ListView_Main_List, Me.ImageList_Main_Images, Localizator.SG.Tr(StringDecryptor.DecodeString("", 8), 1589), StringDecryptor.DecodeString("", 4), "", StringDecryptor.DecodeString("", 4), StringDecryptor.DecodeString("", 2), "", StringDecryptor.DecodeString("", 6))
        Drug(Me.ListView_Main_List, Me.ImageList_Main_Images, Localizator.SG.Tr(StringDecryptor.DecodeString("", 3), 1590), StringDecryptor.DecodeString("", 1), "", StringDecryptor.DecodeString("", 2), StringDecryptor.DecodeString("", 4), "", StringDecryptor.DecodeString("", 2))
        Drug(Me.ListView_Main_List, Me.ImageList_Main_Images, Localizator.SG.Tr(StringDecryptor.DecodeString("", 7), 1591), StringDecryptor.DecodeString("", 3), "", StringDecryptor.DecodeString("", 7), StringDecryptor.DecodeString("", 0), "", StringDecryptor.DecodeString("", 7))
        Drug(Me.ListView_Main_List, Me.ImageList_Main_Images, Localizator.SG.Tr(StringDecryptor.DecodeString("", 6), 1592), StringDecryptor.DecodeString("", 1), "", StringDecryptor.DecodeString("", 6), StringDecryptor.DecodeString("", 2), "", StringDecryptor.DecodeString("", 0))
        Drug(Me.ListView_Main_List, Me.ImageList_Main_Images, Localizator.SG.Tr(StringDecryptor.DecodeString("", 1), 1593), StringDecryptor.DecodeString("", 4), "", StringDecryptor.DecodeString("", 5), StringDecryptor.DecodeString("", 7), "", StringDecryptor.DecodeString("", 8))
        Drug(Me.ListView_Main_List, Me.ImageList_Main_Images, Localizator.SG.Tr(StringDecryptor.DecodeString("", 7), 1594), StringDecryptor.DecodeString("", 1), "", StringDecryptor.DecodeString("", 8), StringDecryptor.DecodeString("", 7), "", StringDecryptor.DecodeString("", 1))
        Drug(Me.ListView_Main_List, Me.ImageList_Main_Images, Localizator.SG.Tr(StringDecryptor.DecodeString("", 1), 1595), StringDecryptor.DecodeString("", 2), "", StringDecryptor.DecodeString("", 8), StringDecryptor.DecodeString("", 1), "", StringDecryptor.DecodeString("", 5))
        Application.DoEvents()
        Drug(Me.ListView_Main_List, Me.ImageList_Main_Images, Localizator.SG.Tr(Localizator.SG.Tr(StringDecryptor.DecodeString("", 8), 1109), 1109), "", StringDecryptor.DecodeString("", 1), StringDecryptor.DecodeString("", 6), StringDecryptor.DecodeString("", 0), "", StringDecryptor.DecodeString("", 3))
        Drug(Me.ListView_Main_List, Me.ImageList_Main_Images, Localizator.SG.Tr(StringDecryptor.DecodeString("", 5), 1596), "", StringDecryptor.DecodeString("", 6), StringDecryptor.DecodeString("", 1), StringDecryptor.DecodeString("", 3), "", StringDecryptor.DecodeString("", 4))
        Drug(Me.ListView_Main_List, Me.ImageList_Main_Images, Localizator.SG.Tr(StringDecryptor.DecodeString("", 3), 1597), "", StringDecryptor.DecodeString("", 8), StringDecryptor.DecodeString("", 7), StringDecryptor.DecodeString("", 1), "", StringDecryptor.DecodeString("", 5))
        Drug(Me.ListView_Main_List, Me.ImageList_Main_Images, Localizator.SG.Tr(StringDecryptor.DecodeString("", 3), 1598), "", StringDecryptor.DecodeString("", 3), StringDecryptor.DecodeString("", 1), StringDecryptor.DecodeString("", 3), "", StringDecryptor.DecodeString("", 3))
        Drug(Me.ListView_Main_List, Me.ImageList_Main_Images, Localizator.SG.Tr(StringDecryptor.DecodeString("", 3), 1599), "", StringDecryptor.DecodeString("", 8), StringDecryptor.DecodeString("", 5), StringDecryptor.DecodeString("", 2), "", StringDecryptor.DecodeString("", 8))
        Drug(Me.ListView_Main_List, Me.ImageList_Main_Images, Localizator.SG.Tr(StringDecryptor.DecodeString("", 1), 1600), "", StringDecryptor.DecodeString("", 2), StringDecryptor.DecodeString("", 4), StringDecryptor.DecodeString("", 3), "", StringDecryptor.DecodeString("", 0))
        Drug(Me.ListView_Main_List, Me.ImageList_Main_Images, Localizator.SG.Tr(StringDecryptor.DecodeString("", 5), 1601), "", StringDecryptor.DecodeString("", 4), StringDecryptor.DecodeString("", 5), StringDecryptor.DecodeString("", 4), "", StringDecryptor.DecodeString("", 7))
        Application.DoEvents()
        ' Selects the first row so the selection-based handlers have a target. The list cannot be
        ' empty here because rows were just appended.
        Me.ListView_Main_List.Items(0).Selected = True
    End Sub

    ''' <summary>
    ''' Builds one ten-column row. Column 0 holds the display text, 1 NewText, 2 Startup, 3 and 4
    ''' the stored icon path and index, 5 and 6 the default icon source and index, 7 ServiceName, 8
    ''' the status marker and 9 the base text. IconFileName is accepted but not read.
    ''' </summary>
    Private Shared Sub Drug(ByVal ListView_Main_List As ListView, ByVal ImageList_Main_Images As ImageList, ByVal Text As String, ByVal NewText As String, ByVal Startup As String, ByVal Description As String, ByVal State As String, ByVal ServiceName As String, ByVal IconFileName As String)
        Dim icon2 As Icon
        Dim columns(9) As String
        Dim iconInfo(1) As String
        ' VB compares Nothing as equal to "", so a Nothing result from ItemStore.c also falls
        ' through to the Else branch and keeps Text as the display name.
        If NewText <> "" AndAlso ItemStore.c(NewText) <> "" Then
            columns(0) = ItemStore.c(NewText)
            If (columns(0) Is Nothing) Then
                columns(0) = Text
            End If
        Else
            columns(0) = Text
        End If
        ' The two paired rows get a localized suffix appended to the display text. Lowlight and
        ' the Turn handler later strip it by splitting at the first "(".
        If (ServiceName = Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("[in_Dh_Switch_Service_3", 1602), 1602), 1602)) Then
            columns(0) = String.Concat(columns(0), Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("[in_Dh_Switch_Service_3_ChangeText", 1603), 1603), 1603), 1603), 1603))
        ElseIf (ServiceName = Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("[in_Dh_Switch_Service_5", 1604), 1604), 1604)) Then
            columns(0) = String.Concat(columns(0), Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("[in_Dh_Switch_Service_5_ChangeText", 1605), 1605), 1605), 1605), 1605))
        End If
        columns(1) = NewText
        columns(2) = Startup
        columns(5) = Description
        columns(6) = State
        columns(7) = ServiceName
        ' Every row starts with the "[in_DC_Done" marker, so Lowlight skips it until some handler
        ' changes column 8.
        columns(8) = "[in_DC_Done"
        ' Keeps the text passed in, without any stored name or suffix. DR restores it, and
        ' Lowlight compares the edited name against it.
        columns(9) = Text
        ' A stored icon is looked up by Startup when that is set, otherwise by ServiceName and
        ' NewText. When both are empty, iconInfo keeps its initial two-slot array of Nothing
        ' values.
        If (Startup <> "") Then
            iconInfo = ItemStore.f(Startup)
        Else
            If (NewText <> "") Then
                iconInfo = ItemStore.a(ServiceName, NewText)
            End If
        End If

        ' A Nothing entry copied into column 3 counts as "" in the test below, so such rows also
        ' take the default icon from columns 5 and 6.
        If (iconInfo Is Nothing) Then
            columns(3) = ""
            columns(4) = ""
        Else
            columns(3) = iconInfo(0)
            columns(4) = iconInfo(1)
        End If
        Dim H As ListViewItem = New ListViewItem(columns)
        If (columns(3) <> "") Then
            ' Convert.ToInt32 returns 0 for a Nothing string but throws FormatException for
            ' non-numeric text, and nothing in this method catches it.
            icon2 = IconExtractor.b(columns(3), Convert.ToInt32(columns(4)))
        Else
            icon2 = IconExtractor.b(Description, Convert.ToInt32(State))
        End If

        ' The icon is appended to the end, so its index is Count - 1. Rows whose icon could not be
        ' loaded get no ImageIndex.
        If Not icon2 Is Nothing Then
            ImageList_Main_Images.Images.Add(icon2)
            H.ImageIndex = ImageList_Main_Images.Images.Count - 1
        End If
        ListView_Main_List.Items.Add(H)
    End Sub

    ''' <summary>
    ''' Lets the user pick another icon for the selected row. The current path and index come from
    ''' columns 3 and 4, falling back to defaults in 5 and 6. The result is compared against both
    ''' sets, and column 8 is updated to show how it relates to them.
    ''' </summary>
    Private Sub BarButtonItem_Bar_Main_Selected_Ref_ItemClick(ByVal sender As System.Object, ByVal e As ItemClickEventArgs)
        Try
            Dim ListView_Main_List As ListView = Me.ListView_Main_List_
            Dim ImageList_Main_Images As ImageList = Me.ImageList_Main_Images_
            ' With no selection, SelectedItems(0) throws, and the empty Catch ends the handler
            ' without any message.
            Dim selectedItems As String = ListView_Main_List.SelectedItems(0).SubItems(3).Text
            If (selectedItems = "") Then
                selectedItems = ListView_Main_List.SelectedItems(0).SubItems(5).Text
            End If
            Dim selectedItems_int As String = ListView_Main_List.SelectedItems(0).SubItems(4).Text
            If (selectedItems_int = "") Then
                selectedItems_int = ListView_Main_List.SelectedItems(0).SubItems(6).Text
            End If

            Dim Integer_1 As Integer = Convert.ToInt32(selectedItems_int)
            ' The buffer is seeded with the current path, and its capacity of 500 is passed as the
            ' buffer size. IconExtractor.a writes the chosen path back into the same builder.
            Dim Build As StringBuilder = New StringBuilder(selectedItems, 500)

            ' A return of 0 means no choice was made, and the row is left untouched.
            Dim Return_ As Integer = IconExtractor.a(Me.Handle, Build, Build.Capacity, Integer_1)
            Dim text As String = Build.ToString
            selectedItems = Build.ToString

            With ListView_Main_List
                If Not Return_ = 0 Then

                    Dim icon2 As Icon = IconExtractor.b(selectedItems, Integer_1)


                    ' Rows still on defaults (column 3 empty) are marked "[in_DC_False" when the
                    ' pick differs from columns 5 and 6. Rows with a stored icon are marked
                    ' "[in_DC_Error" when the pick differs from columns 3 and 4.
                    If .SelectedItems(0).SubItems(3).Text = "" Then
                        If .SelectedItems(0).SubItems(5).Text <> text Or .SelectedItems(0).SubItems(6).Text <> Convert.ToString(Integer_1) Then
                            .SelectedItems(0).SubItems(8).Text = "[in_DC_False"
                        End If
                    Else
                        If .SelectedItems(0).SubItems(3).Text <> text Or .SelectedItems(0).SubItems(4).Text <> Convert.ToString(Integer_1) Then
                            .SelectedItems(0).SubItems(8).Text = "[in_DC_Error"
                        End If
                    End If


                    ' The new path, index and image are applied to the row only when column 8
                    ' holds "[in_DC_True".
                    If .SelectedItems(0).SubItems(8).Text = "[in_DC_True" Then
                        .SelectedItems(0).SubItems(3).Text = text
                        .SelectedItems(0).SubItems(4).Text = Convert.ToString(Integer_1)
                        ImageList_Main_Images.Images.Add(icon2)
                        Application.DoEvents()

                        ' Clearing the index and pumping messages before assigning the new one
                        ' makes the list view redraw the item's image.
                        .SelectedItems(0).ImageIndex = -1
                        Application.DoEvents()
                        .SelectedItems(0).ImageIndex = ImageList_Main_Images.Images.Count - 1
                    End If

                    ' A stored icon that equals the defaults in both path and index marks the row
                    ' "[in_DC_Error".
                    If .SelectedItems(0).SubItems(3).Text = .SelectedItems(0).SubItems(5).Text And .SelectedItems(0).SubItems(4).Text = .SelectedItems(0).SubItems(6).Text Then
                        .SelectedItems(0).SubItems(8).Text = "[in_DC_Error"

                    End If
                End If
            End With

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Writes back every row marked "[in_DC_True" and resets it to "[in_DC_Done". The name to store
    ''' is the display text, with any suffix removed for paired rows. Which ItemStore overloads run
    ''' depends on whether a stored icon exists and whether the name differs from column 9.
    ''' </summary>
    Private Shared Sub Lowlight(ByVal ListView_Main_List As ListView)
        Dim listViewItem As ListViewItem
        Dim bbb As String
        For Each listViewItem In ListView_Main_List.Items
            If listViewItem.SubItems(8).Text = "[in_DC_True" Then
                If listViewItem.SubItems(7).Text <> "" Then
                    ' Keeps everything before the first "(", including any space before it. For
                    ' example, "Foo (bar)" becomes "Foo ", which then no longer equals a column 9
                    ' value of "Foo".
                    bbb = listViewItem.Text.Split(New Char() {"("c})(0)
                Else
                    bbb = listViewItem.Text
                End If

                If Not listViewItem.SubItems(3).Text = "" Then
                    ' Rows with a stored icon pass name, NewText, Startup, ServiceName, icon path
                    ' and icon index to the six-argument ItemStore.a.
                    ItemStore.a(bbb, listViewItem.SubItems(1).Text, listViewItem.SubItems(2).Text, listViewItem.SubItems(7).Text, listViewItem.SubItems(3).Text, listViewItem.SubItems(4).Text)
                End If


                ' A name that differs from the base text in column 9 is stored under NewText. An
                ' equal name goes to the one-argument ItemStore.b below instead.
                If Not bbb = listViewItem.SubItems(9).Text Then

                    ItemStore.b(listViewItem.SubItems(1).Text, bbb)
                End If

                ' Rows on the default icon use the three-argument ItemStore.a with NewText,
                ' Startup and ServiceName.
                If listViewItem.SubItems(3).Text = "" Then
                    ItemStore.a(listViewItem.SubItems(1).Text, listViewItem.SubItems(2).Text, listViewItem.SubItems(7).Text)
                End If

                If bbb = listViewItem.SubItems(9).Text Then
                    ItemStore.b(listViewItem.SubItems(1).Text)
                End If
                listViewItem.SubItems(8).Text = "[in_DC_Done"
            End If
        Next
    End Sub

    ''' <summary>
    ''' Renames the selected row through InputDialog. The suffix of a paired row is stripped before
    ''' editing and re-added afterwards, and the partner row is renamed along with it. With no
    ''' selection, the exception is swallowed by the empty Catch.
    ''' </summary>
    Private Sub BarButtonItem_Bar_Main_Turn_ItemClick(ByVal sender As System.Object, ByVal e As ItemClickEventArgs)
        Dim Listt As ListView = Me.ListView_Main_List_
        Dim NewText As String
        Try
            Dim m_Luke As InputDialog
            ' Column 7 is set only on the two paired rows, so only they have a suffix that must be
            ' cut off before the text is shown for editing.
            If Listt.SelectedItems.Item(0).SubItems(7).Text = "" Then
                NewText = Listt.SelectedItems(0).Text
            Else
                Dim Alpha As String = Listt.SelectedItems(0).Text
                Dim delimeters As Char() = {"("c}

                NewText = Alpha.Split(delimeters)(0)
            End If

            m_Luke = New InputDialog()
            m_Luke._inputEdit.Text = NewText
            ' Only DialogResult.Yes applies the edit. Any other result leaves the row unchanged.
            If (m_Luke.ShowDialog() = DialogResult.Yes) Then
                If (Listt.SelectedItems.Item(0).SubItems(7).Text = "") Then
                    Listt.SelectedItems(0).Text = m_Luke._inputEdit.Text
                Else

                    If Listt.SelectedItems.Item(0).SubItems(7).Text = Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("[in_Dh_Switch_Service_3", 1602), 1602), 1602) Then
                        Listt.SelectedItems(0).Text = String.Concat(m_Luke._inputEdit.Text, Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("[in_Dh_Switch_Service_3_ChangeText_Add", 1603), 1603), 1603), 1603), 1603))
                        ' Rows 5 and 6 are renamed together, each with its own suffix. Changing
                        ' the order of rows in Drug would rename the wrong partner.
                        Me.ListView_Main_List.Items.Item(6).Text = String.Concat(m_Luke._inputEdit.Text, Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("[in_Dh_Switch_Service_5_ChangeText_Add", 1605), 1605), 1605), 1605), 1605))

                    ElseIf Listt.SelectedItems.Item(0).SubItems(7).Text = Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("[in_Dh_Switch_Service_5", 1604), 1604), 1604) Then
                        Listt.SelectedItems(0).Text = String.Concat(m_Luke._inputEdit.Text, Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("[in_Dh_Switch_Service_5_ChangeText_Add", 1605), 1605), 1605), 1605), 1605))
                        Me.ListView_Main_List.Items.Item(5).Text = String.Concat(m_Luke._inputEdit.Text, Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("[in_Dh_Switch_Service_3_ChangeText_Add", 1603), 1603), 1603), 1603), 1603))
                    End If
                End If

                ' The row is marked "[in_DC_Done" after a rename, which Lowlight skips.
                Listt.SelectedItems(0).SubItems(8).Text = "[in_DC_Done"
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' The selection count is checked here because DR has no error handling of its own.
    ''' </summary>
    Private Sub BarButtonItem_Bar_Main_List_Add_ItemClick(ByVal sender As System.Object, ByVal e As ItemClickEventArgs)
        If Me.ListView_Main_List.SelectedItems.Count > 0 Then Me.DR(Me.ListView_Main_List.SelectedItems(0), Me.ImageList_Main_Images_)
    End Sub

    ''' <summary>
    ''' Resets a row to its defaults. The image is rebuilt from columns 5 and 6, the stored icon
    ''' columns are cleared, the text is restored from column 9 with the suffix for paired rows, and
    ''' the row is marked "[in_DC_False".
    ''' </summary>
    Private Sub DR(item As ListViewItem, images As ImageList)
        ' A non-numeric column 6 throws FormatException, and it reaches the caller uncaught.
        Dim Icon2 As Icon = IconExtractor.b(item.SubItems(5).Text, Convert.ToInt32(item.SubItems(6).Text))


        images.Images.Add(Icon2)
        Application.DoEvents()
        item.ImageIndex = -1
        Application.DoEvents()
        item.ImageIndex = images.Images.Count - 1

        ' Empty icon columns make the icon handler and Lowlight treat the row as being on its
        ' default icon.
        item.SubItems(3).Text = ""
        item.SubItems(4).Text = ""

        If item.SubItems(7).Text = Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("[in_Dh_Switch_Service_3", 1602), 1602), 1602) Then
            item.Text = String.Concat(item.SubItems(9).Text, Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("[in_Dh_Switch_Service_3_ChangeText", 1603), 1603), 1603), 1603), 1603))
            ' Resetting either paired row also restores the partner's text, using the partner's
            ' own suffix.
            Me.ListView_Main_List.Items.Item(6).Text = String.Concat(item.SubItems(9).Text, Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("[in_Dh_Switch_Service_5_ChangeText", 1605), 1605), 1605), 1605), 1605))
        ElseIf item.SubItems(7).Text = Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("[in_Dh_Switch_Service_5", 1604), 1604), 1604) Then
            item.Text = String.Concat(item.SubItems(9).Text, Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("[in_Dh_Switch_Service_5_ChangeText", 1605), 1605), 1605), 1605), 1605))
            Me.ListView_Main_List.Items.Item(5).Text = String.Concat(item.SubItems(9).Text, Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("[in_Dh_Switch_Service_3_ChangeText", 1603), 1603), 1603), 1603), 1603))
        Else
            item.Text = item.SubItems(9).Text
        End If
        item.SubItems(8).Text = "[in_DC_False"
    End Sub
#Region "Click"
    ''' <summary>
    ''' Applies DR to every row in the list, which also appends one image per row to the image list.
    ''' </summary>
    Private Sub BarButtonItem_Bar_Main_List_Change_ItemClick(ByVal sender As System.Object, ByVal e As ItemClickEventArgs)
        Dim ListView_Main_List As ListView = Me.ListView_Main_List_
        Dim listViewItem As ListViewItem

        For Each listViewItem In ListView_Main_List.Items

            Me.DR(listViewItem, Me.ImageList_Main_Images_)

        Next
    End Sub

    ''' <summary>
    ''' Lowlight runs before the question is asked, so the marked rows are written back even when
    ''' the user declines the restart.
    ''' </summary>
    Private Sub BarButtonItem_Bar_Main_Selected_Remove_ItemClick(ByVal sender As System.Object, ByVal e As ItemClickEventArgs)
        Lowlight(Me.ListView_Main_List)
        If (ConfirmDialog.b(Localizator.SG.Tr("[in_DR_Question", 1606)) = DialogResult.Yes) Then
            ' Only a Yes answer requests the restart through AppState.a.
            AppState.a(AppState.ExitKind.Restart)
        End If
    End Sub

    ''' <summary>
    ''' Calls Drug again, which appends another full set of rows after the existing ones.
    ''' </summary>
    Private Sub BarButtonItem_Bar_Main_Selected_View_ItemClick(ByVal sender As System.Object, ByVal e As ItemClickEventArgs)
        Me.Drug()
    End Sub

    ''' <summary>
    ''' Only starts the timer, so the heavier population runs later in its tick handler.
    ''' </summary>
    Private Sub BarButtonItem_Bar_DelayedLoad_ItemClick(ByVal sender As System.Object, ByVal e As ItemClickEventArgs)
        Me.Timer_Main_DelayedLoad.Enabled = True
    End Sub
#End Region

    ''' <summary>
    ''' Fills the list from ShellRegistry.PopulateVerbList while a wait cursor is shown, then
    ''' restores the default cursor.
    ''' </summary>
    Private Sub Timer_CheckChanges_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Disposing the timer first stops further ticks, so the population runs once per enable.
        Timer_Main_DelayedLoad.Dispose()
        Me.Cursor = Cursors.WaitCursor
        ShellRegistry.PopulateVerbList(Me.ListView_Main_List, ImageList_Main_Images)
        Me.Cursor = Cursors.Default
    End Sub

#Region "ContextMenus"

    ''' <summary>
    ''' Runs inside the wait dialog. It fills the list, then builds a fresh 24x24 context menu and
    ''' attaches it to the list view. Each run replaces the previous strip.
    ''' </summary>
    Private Sub DelayedlyLoad()
        Me.Drug()
        Me._ContextMenuStrip = _
   New ContextMenuStrip With {.ImageScalingSize = New Size(24, 24)}
        ' Menu entries take localized captions and optional images. Each one is wired through one
        ' of the EventArgs wrapper subs above.
        _ContextMenuStrip.Items.Add(Localizator.SG.Tr("[in_BarButtonItem_Bar_Main_Turn_Caption", 1565), ImageLoader.b("[in_AContextMenuStrip_MousePressed_1"), AddressOf BarButtonItem_Bar_Main_Selected_Refresh_ItemClick_)
        _ContextMenuStrip.Items.Add(Localizator.SG.Tr("[in_BarButtonItem_Bar_Main_List_AddCaption", 1563), Nothing, AddressOf BarButtonItem_Bar_Main_Turn_ItemClick_)
        _ContextMenuStrip.Items.Add(Localizator.SG.Tr("[in_BarButtonItem_Bar_Main_List_ChangeCaption", 1566), ImageLoader.b("[in_AContextMenuStrip_MousePressed_2"), AddressOf BarButtonItem_Bar_Main_List_Add_ItemClick_)
        _ContextMenuStrip.Items.Add(Localizator.SG.Tr("[in_BarButtonItem_Bar_Main_Selected_RemoveCaption", 1567), Nothing, AddressOf BarButtonItem_Bar_Main_List_Change_ItemClick_)
        _ContextMenuStrip.Items.Add(Localizator.SG.Tr("[in_BarButtonItem_Bar_Main_Selected_RenameCaption", 1568), ImageLoader.b("[in_AContextMenuStrip_MousePressed_3"), AddressOf BarButtonItem_Bar_Main_Selected_Remove_ItemClick_)

        Me.ListView_Main_List.ContextMenuStrip = Me._ContextMenuStrip

    End Sub

#End Region

End Class
