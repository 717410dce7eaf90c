Partial Class FolderBrowseControl
    ''' <summary> 
    ''' Required designer variable.
    ''' </summary>
    Private components As System.ComponentModel.IContainer = Nothing

    Private m_Label As System.Windows.Forms.Label
    Private m_LinkLabel As System.Windows.Forms.LinkLabel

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

#Region "Component Designer generated code"
    Private Sub InitializeComponent()
        Me.m_Label = New System.Windows.Forms.Label()
        Me.m_LinkLabel = New System.Windows.Forms.LinkLabel()
        Me.SuspendLayout()
        '
        'm_Label
        '
        Me.m_Label.AutoSize = True
        Me.m_Label.ForeColor = System.Drawing.Color.Navy
        Me.m_Label.Location = New System.Drawing.Point(3, 0)
        Me.m_Label.Name = "m_Label"
        Me.m_Label.Size = New System.Drawing.Size(35, 13)
        Me.m_Label.TabIndex = 0
        Me.m_Label.Text = "label"
        '
        'm_LinkLabel
        '
        Me.m_LinkLabel.AutoSize = True
        Me.m_LinkLabel.LinkColor = System.Drawing.Color.Navy
        Me.m_LinkLabel.Location = New System.Drawing.Point(3, 15)
        Me.m_LinkLabel.Name = "m_LinkLabel"
        Me.m_LinkLabel.Size = New System.Drawing.Size(55, 13)
        Me.m_LinkLabel.TabIndex = 3
        Me.m_LinkLabel.TabStop = True
        Me.m_LinkLabel.Text = "linkLabel1"
        AddHandler Me.m_LinkLabel.LinkClicked, AddressOf Me.m_LinkLabel_LinkClicked
        '
        'FolderBrowseControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.m_LinkLabel)
        Me.Controls.Add(Me.m_Label)
        Me.DoubleBuffered = True
        Me.MinimumSize = New System.Drawing.Size(0, 29)
        Me.Name = "m"
        Me.Size = New System.Drawing.Size(307, 50)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region

End Class
