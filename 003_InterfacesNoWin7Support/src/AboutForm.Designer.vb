Partial Public Class AboutForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Required designer variable.
    ''' </summary>
    Private components As System.ComponentModel.IContainer = Nothing

    ''' <summary>
    ''' Clean up any resources being used.
    ''' </summary>
    ''' <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso (Not components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

#Region "Windows Form Designer generated code"

    ''' <summary>
    ''' Required method for Designer support - do not modify
    ''' the contents of this method with the code editor.
    ''' </summary>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AboutForm))
        Me.buttonOK = New ProgramsLauncherButton()
        Me.lblText = New System.Windows.Forms.Label()
        Me.lblVersion = New System.Windows.Forms.LinkLabel()
        Me.label2 = New System.Windows.Forms.Label()
        Me.label1 = New System.Windows.Forms.Label()
        Me.lnkFeedback = New System.Windows.Forms.Label()
        Me.lnkWebsite = New System.Windows.Forms.LinkLabel()
        Me.lblLicence = New System.Windows.Forms.LinkLabel()
        Me.lblOS = New System.Windows.Forms.Label()
        Me.lblLanguage = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.label3 = New System.Windows.Forms.Label()
        Me.label4 = New System.Windows.Forms.Label()
        Me.txtSoftwareNumber = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'buttonOK
        '
        Me.buttonOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.buttonOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.buttonOK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.buttonOK.Location = New System.Drawing.Point(252, 257)
        Me.buttonOK.LookAndFeel.UseDefaultLookAndFeel = False
        Me.buttonOK.Name = "buttonOK"
        Me.buttonOK.Size = New System.Drawing.Size(140, 30)
        Me.buttonOK.TabIndex = 1
        Me.buttonOK.Text = "OK"
        AddHandler Me.buttonOK.Click, AddressOf Me._buttonOK_Click
        '
        'lblText
        '
        Me.lblText.AutoSize = True
        Me.lblText.BackColor = System.Drawing.Color.Transparent
        Me.lblText.ForeColor = System.Drawing.Color.White
        Me.lblText.Location = New System.Drawing.Point(28, 43)
        Me.lblText.Name = "lblText"
        Me.lblText.Size = New System.Drawing.Size(215, 13)
        Me.lblText.TabIndex = 18
        Me.lblText.Text = "-"
        '
        'lblVersion
        '
        Me.lblVersion.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(219, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.lblVersion.AutoSize = True
        Me.lblVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblVersion.LinkColor = System.Drawing.Color.Yellow
        Me.lblVersion.Location = New System.Drawing.Point(110, 76)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(71, 13)
        Me.lblVersion.TabIndex = 27
        Me.lblVersion.TabStop = True
        Me.lblVersion.Text = "XX.XX.XX"
        AddHandler Me.lblVersion.LinkClicked, AddressOf Me.lnkUpgrade_LinkClicked
        '
        'label2
        '
        Me.label2.AutoSize = True
        Me.label2.BackColor = System.Drawing.Color.Transparent
        Me.label2.ForeColor = System.Drawing.Color.White
        Me.label2.Location = New System.Drawing.Point(28, 76)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(73, 13)
        Me.label2.TabIndex = 25
        Me.label2.Text = "Version"
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.BackColor = System.Drawing.Color.Transparent
        Me.label1.ForeColor = System.Drawing.Color.White
        Me.label1.Location = New System.Drawing.Point(110, 76)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(65, 13)
        Me.label1.TabIndex = 26
        Me.label1.Text = "Registered"
        '
        'lnkFeedback
        '
        Me.lnkFeedback.AutoSize = True
        Me.lnkFeedback.Location = New System.Drawing.Point(30, 122)
        Me.lnkFeedback.Name = "lnkFeedback"
        Me.lnkFeedback.Size = New System.Drawing.Size(74, 13)
        Me.lnkFeedback.TabIndex = 24
        Me.lnkFeedback.Text = "Feedback?"
        '
        'lnkWebsite
        '
        Me.lnkWebsite.AutoSize = True
        Me.lnkWebsite.Location = New System.Drawing.Point(110, 122)
        Me.lnkWebsite.Name = "lnkWebsite"
        Me.lnkWebsite.Size = New System.Drawing.Size(120, 13)
        Me.lnkWebsite.TabIndex = 23
        Me.lnkWebsite.TabStop = True
        Me.lnkWebsite.Text = "www.product-site.example"
        AddHandler Me.lnkWebsite.LinkClicked, AddressOf Me.lnkWebsite_LinkClicked
        '
        'lblLicence
        '
        Me.lblLicence.AutoSize = True
        Me.lblLicence.Location = New System.Drawing.Point(110, 104)
        Me.lblLicence.Name = "lblLicence"
        Me.lblLicence.Size = New System.Drawing.Size(105, 13)
        Me.lblLicence.TabIndex = 21
        Me.lblLicence.TabStop = True
        Me.lblLicence.Text = "Shareware License"
        '
        'lblOS
        '
        Me.lblOS.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblOS.AutoSize = True
        Me.lblOS.Location = New System.Drawing.Point(12, 274)
        Me.lblOS.Name = "lblOS"
        Me.lblOS.Size = New System.Drawing.Size(224, 13)
        Me.lblOS.TabIndex = 19
        Me.lblOS.Text = "-"
        '
        'lblLanguage
        '
        Me.lblLanguage.AutoSize = True
        Me.lblLanguage.BackColor = System.Drawing.Color.Transparent
        Me.lblLanguage.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblLanguage.ForeColor = System.Drawing.Color.White
        Me.lblLanguage.Location = New System.Drawing.Point(27, 14)
        Me.lblLanguage.Name = "lblLanguage"
        Me.lblLanguage.Size = New System.Drawing.Size(217, 22)
        Me.lblLanguage.TabIndex = 28
        Me.lblLanguage.Text = "Language: English"
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Location = New System.Drawing.Point(52, 104)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(49, 13)
        Me.lblTitle.TabIndex = 29
        Me.lblTitle.Text = "License"
        '
        'label3
        '
        Me.label3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.label3.Location = New System.Drawing.Point(12, 177)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(380, 71)
        Me.label3.TabIndex = 30
        Me.label3.Text = resources.GetString("label3.Text")
        '
        'label4
        '
        Me.label4.Location = New System.Drawing.Point(12, 147)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(89, 16)
        Me.label4.TabIndex = 31
        Me.label4.Text = "License Number"
        Me.label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtSoftwareNumber
        '
        Me.txtSoftwareNumber.Location = New System.Drawing.Point(112, 144)
        Me.txtSoftwareNumber.Name = "txtSoftwareNumber"
        Me.txtSoftwareNumber.ReadOnly = True
        Me.txtSoftwareNumber.Size = New System.Drawing.Size(131, 20)
        Me.txtSoftwareNumber.TabIndex = 32
        Me.txtSoftwareNumber.Text = "123456789"
        Me.txtSoftwareNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'AboutForm
        '
        Me.AcceptButton = Me.buttonOK
        Me.CancelButton = Me.buttonOK
        Me.ClientSize = New System.Drawing.Size(404, 299)
        Me.Controls.Add(Me.txtSoftwareNumber)
        Me.Controls.Add(Me.label4)
        Me.Controls.Add(Me.label3)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblLanguage)
        Me.Controls.Add(Me.lblText)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.label2)
        Me.Controls.Add(Me.label1)
        Me.Controls.Add(Me.lnkFeedback)
        Me.Controls.Add(Me.lnkWebsite)
        Me.Controls.Add(Me.lblLicence)
        Me.Controls.Add(Me.lblOS)
        Me.Controls.Add(Me.buttonOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "WinTweaker_MainForm_AboutBox"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "About"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

    Private buttonOK As ProgramsLauncherButton
    Private lblText As System.Windows.Forms.Label
    Private lblVersion As System.Windows.Forms.LinkLabel
    Private label2 As System.Windows.Forms.Label
    Private label1 As System.Windows.Forms.Label
    Private lnkFeedback As System.Windows.Forms.Label
    Private lnkWebsite As System.Windows.Forms.LinkLabel
    Private lblLicence As System.Windows.Forms.LinkLabel
    Private lblOS As System.Windows.Forms.Label
    Private lblLanguage As System.Windows.Forms.Label
    Private lblTitle As System.Windows.Forms.Label
    Private label3 As System.Windows.Forms.Label
    Private label4 As System.Windows.Forms.Label
    Private txtSoftwareNumber As System.Windows.Forms.TextBox
End Class
