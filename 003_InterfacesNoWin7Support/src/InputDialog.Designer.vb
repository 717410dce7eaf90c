Partial Class InputDialog
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private Btn_Ok As DevExpress.XtraEditors.SimpleButton
    Public _inputEdit As DevExpress.XtraEditors.TextEdit
    Private Btn_Cancel As DevExpress.XtraEditors.SimpleButton


    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Me.Btn_Ok = New DevExpress.XtraEditors.SimpleButton()
        Me._inputEdit = New DevExpress.XtraEditors.TextEdit()
        Me.Btn_Cancel = New DevExpress.XtraEditors.SimpleButton()
        CType(Me._inputEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Btn_Ok
        '
        Me.Btn_Ok.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.Btn_Ok.Location = New System.Drawing.Point(247, 61)
        Me.Btn_Ok.LookAndFeel.SkinName = "Office 2010 Blue"
        Me.Btn_Ok.LookAndFeel.UseDefaultLookAndFeel = False
        Me.Btn_Ok.Name = "Btn_Ok"
        Me.Btn_Ok.Size = New System.Drawing.Size(136, 28)
        Me.Btn_Ok.TabIndex = 5
        Me.Btn_Ok.Text = Localizator.SG.Tr("3093", 1269)
        '
        '_inputEdit
        '
        Me._inputEdit.Location = New System.Drawing.Point(12, 17)
        Me._inputEdit.Name = "new_name_text"
        Me._inputEdit.Size = New System.Drawing.Size(458, 21)
        Me._inputEdit.TabIndex = 3
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Btn_Cancel.Location = New System.Drawing.Point(92, 61)
        Me.Btn_Cancel.LookAndFeel.SkinName = "Darkroom"
        Me.Btn_Cancel.LookAndFeel.UseDefaultLookAndFeel = False
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(136, 28)
        Me.Btn_Cancel.TabIndex = 6
        Me.Btn_Cancel.Text = Localizator.SG.Tr("3091", 1016)
        AddHandler Me.Btn_Cancel.Click, AddressOf Me.Btn_Cancel_Click
        '
        'Rename
        '
        Me.AcceptButton = Me.Btn_Ok
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Btn_Cancel
        Me.ClientSize = New System.Drawing.Size(482, 105)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_Ok)
        Me.Controls.Add(Me._inputEdit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.LookAndFeel.SkinName = "Office 2010 Blue"
        Me.LookAndFeel.UseDefaultLookAndFeel = False
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Rename"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = Localizator.SG.Tr("3093", 1563)
        CType(Me._inputEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
