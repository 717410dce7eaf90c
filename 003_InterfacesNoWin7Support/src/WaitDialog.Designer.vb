Partial Class WaitDialog
    Private components As System.ComponentModel.IContainer = Nothing
    Private label1 As System.Windows.Forms.Label
    Private progressBar As MarqueeProgressBar
    Private defaultLookAndFeel1 As DevExpress.LookAndFeel.DefaultLookAndFeel
    Private GroupControl1 As DevExpress.XtraEditors.GroupControl

    ''' <summary> 
    ''' Clean up any resources being used.
    ''' </summary>
    ''' <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing AndAlso (components IsNot Nothing) Then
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
        Me.components = New System.ComponentModel.Container()
        Me.label1 = New System.Windows.Forms.Label()
        Me.defaultLookAndFeel1 = New DevExpress.LookAndFeel.DefaultLookAndFeel(Me.components)
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        Me.progressBar = New MarqueeProgressBar()
        Me.m_Body.SuspendLayout()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'm_Body
        '
        Me.m_Body.Controls.Add(Me.GroupControl1)
        Me.m_Body.Size = New System.Drawing.Size(395, 81)
        '
        'label1
        '
        Me.label1.AutoEllipsis = True
        Me.label1.BackColor = System.Drawing.Color.Transparent
        Me.label1.Location = New System.Drawing.Point(5, 60)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(382, 13)
        Me.label1.TabIndex = 2
        Me.label1.Text = "label1"
        Me.label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'defaultLookAndFeel1
        '
        Me.defaultLookAndFeel1.LookAndFeel.SkinName = "DevExpress Dark Style"
        '
        'GroupControl1
        '
        Me.GroupControl1.Controls.Add(Me.progressBar)
        Me.GroupControl1.Controls.Add(Me.label1)
        Me.GroupControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupControl1.Location = New System.Drawing.Point(0, 0)
        Me.GroupControl1.LookAndFeel.SkinName = "Blue"
        Me.GroupControl1.LookAndFeel.UseDefaultLookAndFeel = False
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(395, 81)
        Me.GroupControl1.TabIndex = 5
        Me.GroupControl1.Text = "Подождите..."
        '
        'progressBar
        '
        Me.progressBar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.progressBar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.progressBar.Location = New System.Drawing.Point(5, 27)
        Me.progressBar.Name = "jm1"
        Me.progressBar.Size = New System.Drawing.Size(382, 15)
        Me.progressBar.TabIndex = 3
        '
        'frmWait
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(395, 81)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmWait"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Please wait..."
        AddHandler Me.Shown, AddressOf Me.WaitDialog_Shown
        Me.m_Body.ResumeLayout(False)
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class
