' An About dialog that paints an image embedded in the entry assembly as its background and fills
' its labels from Localizator.SG.Tr. It shows the hardware code computed by LicenseValidator. It
' switches between the version label and the registration label depending on
' LicenseActivator.IsLicensed. The constructor calls UpdateLocalization before CheckLicense, so
' when the product is licensed the text CheckLicense puts into label1 is not overwritten. The form
' also subscribes to LicenseActivator.RegKeyChanged, so the license display refreshes whenever
' that event is raised.
Imports Tweaks
Imports System.Globalization
Imports System.Reflection
Imports Utils
Imports Localizator

Partial Public Class AboutForm
    Inherits Form
    Private ReadOnly m_LogoBitmap As Bitmap

    Public Sub New()
        InitializeComponent()

        ' The resource is looked up in the entry assembly, so it must be embedded in the
        ' executable's assembly for the constructor to succeed.
        m_LogoBitmap = New Bitmap(System.Reflection.Assembly.GetEntryAssembly().GetManifestResourceStream("UIComponents.WinTweaker_MainForm_AboutBoxBack.jpg"))

        lblLicence.LinkColor = Theme.w
        lnkWebsite.LinkColor = Theme.w

        lblLanguage.Text = String.Format("{0} {1}", "", "", "")

        lnkWebsite.Text = ""
        lblLicence.Text = ""

        ' The invariant culture keeps the digits of the code the same whatever the user's regional
        ' settings are.
        txtSoftwareNumber.Text = LicenseValidator.ComputeHardwareCode().ToString(CultureInfo.InvariantCulture)

        AddHandler lblLicence.LinkClicked, AddressOf _lnkWebsite_LinkClicked

        ' The two-argument CheckLicense overload matches the event signature and forwards to the
        ' parameterless check.
        AddHandler LicenseActivator.RegKeyChanged, AddressOf CheckLicense

        ' Only the width is fixed at 420 pixels, and the designer's height is kept.
        Me.ClientSize = New Size(420, Me.ClientSize.Height)

        UpdateLocalization()

        CheckLicense()
    End Sub

    ' Update localization
    Private Sub UpdateLocalization()
        buttonOK.Text = Localizator.SG.Tr("Common.OK", 1011)
        Me.Text = Localizator.SG.Tr("AboutBox.Title", 1075)
        label2.Text = Localizator.SG.Tr("Common.Registered", 1361)
        label1.Text = Localizator.SG.Tr("Common.Unregistered", 1363)
        lblVersion.Text = Localizator.SG.Tr("Common.Version", 1077)
        lblOS.Text = String.Format(Localizator.SG.Tr("Common.OS", 950), "")
    End Sub

    ' Handle the event when click OK
    Private Sub _buttonOK_Click(sender As Object, e As EventArgs)
        Close()
    End Sub

    Private Sub CheckLicense(ByVal sender As Object, ByVal e As EventArgs)
        CheckLicense()
    End Sub

    ''' <summary>
    ''' Any exception from starting the process goes to ErrorLogger.b instead of reaching the UI
    ''' thread.
    ''' </summary>
    Private Shared Sub _lnkWebsite_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        Try
            System.Diagnostics.Process.Start("", "")
        Catch ex As Exception
            ErrorLogger.b(ex)
        End Try
    End Sub

    Private Sub CheckLicense()
        ' At design time the method stops here, so no license state is queried inside the
        ' designer.
        If DesignMode Then
            Return
        End If

        label2.Text = Localizator.SG.Tr("Common.Registered", 1361)

        If LicenseActivator.IsLicensed Then
            lblVersion.Visible = False
            label1.Visible = True

            Try
                ' When Theme.r is False, the text comes from FlagStore.a with a localized value as
                ' its second argument. If anything here throws, the Catch falls back to the
                ' unlicensed layout.
                label1.Text = If(Theme.r, "", FlagStore.a(Of String)("", Localizator.SG.Tr("Common.Blocked", 1363)))
            Catch
                label1.Visible = False
                lblVersion.Visible = True
            End Try
        Else
            label1.Visible = False
            lblVersion.Visible = True
        End If
    End Sub


    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)

        ' Drawing after the base paint places the bitmap at its natural size from the top-left
        ' corner, over the default background.
        e.Graphics.DrawImage(m_LogoBitmap, 0, 0)
    End Sub

    Private Sub lnkUpgrade_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        ActivationForm.ShowActivation()
    End Sub

    Private Sub lnkWebsite_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        Try
            Process.Start(String.Format("", ""))
        Catch ex As Exception
            ErrorLogger.b(ex)
        End Try
    End Sub

End Class
