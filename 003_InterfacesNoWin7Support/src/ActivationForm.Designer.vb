Partial Class ActivationForm
	Inherits BaseForm

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    '''<summary>
    '''Required method for Designer support - do not modify
    '''the contents of this method with the code editor.
    '''</summary>
    Private Sub InitializeComponent()
		Me.rtlIntro = New System.Windows.Forms.Label()
		Me.rtlKey = New System.Windows.Forms.Label()
		Me.tbName = New DevExpress.XtraEditors.TextEdit()
		Me.tbKey = New DevExpress.XtraEditors.TextEdit()
		Me.btnOK = New DevExpress.XtraEditors.SimpleButton()
		Me.btnCancel = New DevExpress.XtraEditors.SimpleButton()
		Me.btnGetSN = New DevExpress.XtraEditors.SimpleButton()
		Me.Panel2.SuspendLayout()
		CType(Me.tbName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.tbKey.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'Panel2
		'
		Me.Panel2.Controls.Add(Me.btnGetSN)
		Me.Panel2.Controls.Add(Me.btnCancel)
		Me.Panel2.Controls.Add(Me.btnOK)
		Me.Panel2.Controls.Add(Me.tbKey)
		Me.Panel2.Controls.Add(Me.tbName)
		Me.Panel2.Controls.Add(Me.rtlKey)
		Me.Panel2.Controls.Add(Me.rtlIntro)
		Me.Panel2.Size = New System.Drawing.Size(495, 173)
		'
		'rtlIntro
		'
		Me.rtlIntro.Location = New System.Drawing.Point(13, 17)
		Me.rtlIntro.Name = "rtlIntro"
		Me.rtlIntro.Size = New System.Drawing.Size(124, 13)
		Me.rtlIntro.TabIndex = 1
		Me.rtlIntro.Text = "rtlIntro"
		'
		'rtlKey
		'
		Me.rtlKey.Location = New System.Drawing.Point(13, 67)
		Me.rtlKey.Name = "rtlKey"
		Me.rtlKey.Size = New System.Drawing.Size(275, 13)
		Me.rtlKey.TabIndex = 3
		Me.rtlKey.Text = "rtlKey"
		'
		'tbName
		'
		Me.tbName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.tbName.Location = New System.Drawing.Point(16, 33)
		Me.tbName.Name = "tbName"
		Me.tbName.Size = New System.Drawing.Size(467, 20)
		Me.tbName.TabIndex = 0
		'
		'tbKey
		'
		Me.tbKey.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.tbKey.Location = New System.Drawing.Point(16, 83)
		Me.tbKey.Name = "tbKey"
		Me.tbKey.Size = New System.Drawing.Size(467, 20)
		Me.tbKey.TabIndex = 1
		'
		'btnOK
		'
		Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnOK.Location = New System.Drawing.Point(197, 131)
		Me.btnOK.Name = "btnOK"
		Me.btnOK.Size = New System.Drawing.Size(140, 30)
		Me.btnOK.TabIndex = 2
		Me.btnOK.Text = "btnOK"
		AddHandler Me.btnOK.Click, AddressOf Me.btnOK_Click
		'
		'btnCancel
		'
		Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnCancel.Location = New System.Drawing.Point(343, 131)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.Size = New System.Drawing.Size(140, 30)
		Me.btnCancel.TabIndex = 4
		Me.btnCancel.Text = "btnCancel"
		AddHandler Me.btnCancel.Click, AddressOf Me.btnCancel_Click
		'
		'btnGetSN
		'
		Me.btnGetSN.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnGetSN.Location = New System.Drawing.Point(31, 131)
		Me.btnGetSN.Name = "btnGetSN"
		Me.btnGetSN.Size = New System.Drawing.Size(154, 30)
		Me.btnGetSN.TabIndex = 3
		Me.btnGetSN.Text = "btnGetSN"
		AddHandler Me.btnGetSN.Click, AddressOf Me.btnGetSN_Click
		'
		'ActivationForm
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.CancelButton = Me.btnCancel
		Me.ClientSize = New System.Drawing.Size(495, 173)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "ActivationForm"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "btnEnterSN"
		AddHandler Me.Shown, AddressOf Me.frmLoadKey_Shown
		Me.Panel2.ResumeLayout(False)
		CType(Me.tbName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.tbKey.Properties, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
    Private components As System.ComponentModel.IContainer
    Private rtlIntro As System.Windows.Forms.Label
    Private rtlKey As System.Windows.Forms.Label
    Private tbName As DevExpress.XtraEditors.TextEdit
    Private tbKey As DevExpress.XtraEditors.TextEdit
    Private btnOK As DevExpress.XtraEditors.SimpleButton
    Private btnCancel As DevExpress.XtraEditors.SimpleButton
    Private btnGetSN As DevExpress.XtraEditors.SimpleButton
End Class
