Partial Public Class LauncherPanel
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

#Region "Component Designer generated code"

    ''' <summary> 
    ''' Required method for Designer support - do not modify 
    ''' the contents of this method with the code editor.
    ''' </summary>
    Private Sub InitializeComponent()
        Me._cmdMemoryOptimizer = New ProgramsLauncherButton()
        Me.lblIntroduction = New System.Windows.Forms.Label()
        Me._cmdSystemInformation = New ProgramsLauncherButton()
        Me.SuspendLayout()
        '
        '_headerLabel
        '
        Me._headerLabel.Location = New System.Drawing.Point(0, 0)
        Me._headerLabel.Size = New System.Drawing.Size(828, 18)
        Me._headerLabel.Text = Localizator.SG.Tr(Localizator.SG.Tr("", 1377), 1377)
        '
        '_cmdMemoryOptimizer
        '
        Me._cmdMemoryOptimizer.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me._cmdMemoryOptimizer.Appearance.Options.UseForeColor = True
        Me._cmdMemoryOptimizer.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdMemoryOptimizer.Location = New System.Drawing.Point(14, 62)
        Me._cmdMemoryOptimizer.LookAndFeel.SkinName = "WinTweaker"
        Me._cmdMemoryOptimizer.LookAndFeel.UseDefaultLookAndFeel = False
        Me._cmdMemoryOptimizer.Name = "_cmdMemoryOptimizer"
        Me._cmdMemoryOptimizer.Size = New System.Drawing.Size(182, 31)
        Me._cmdMemoryOptimizer.TabIndex = 6
        Me._cmdMemoryOptimizer.Text = "Memory Optimizer"
        Me._cmdMemoryOptimizer.Launcher = Nothing
        '
        'lblIntroduction
        '
        Me.lblIntroduction.AutoSize = True
        Me.lblIntroduction.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.lblIntroduction.Location = New System.Drawing.Point(11, 32)
        Me.lblIntroduction.Name = "l"
        Me.lblIntroduction.Size = New System.Drawing.Size(621, 13)
        Me.lblIntroduction.TabIndex = 7
        Me.lblIntroduction.Text = String.Concat(Localizator.SG.Tr("", 1378), Localizator.SG.Tr("", 1379))
        '
        '_cmdSystemInformation
        '
        Me._cmdSystemInformation.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me._cmdSystemInformation.Appearance.Options.UseForeColor = True
        Me._cmdSystemInformation.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdSystemInformation.Location = New System.Drawing.Point(202, 62)
        Me._cmdSystemInformation.LookAndFeel.SkinName = "Toolbox"
        Me._cmdSystemInformation.LookAndFeel.UseDefaultLookAndFeel = False
        Me._cmdSystemInformation.Name = "_cmdSystemInformation"
        Me._cmdSystemInformation.Size = New System.Drawing.Size(196, 31)
        Me._cmdSystemInformation.TabIndex = 8
        Me._cmdSystemInformation.Text = Localizator.SG.Tr("", 1375)
        Me._cmdSystemInformation.Launcher = Nothing
        '
        'LauncherPanel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        MyBase.c = Localizator.SG.Tr(Localizator.SG.Tr("Common.PanelDescription.Tools", 1377), 1377)
        Me.Controls.Add(Me.lblIntroduction)
        Me.Controls.Add(Me._cmdSystemInformation)
        Me.Controls.Add(Me._cmdMemoryOptimizer)
        Me.Name = "WinTweaker_OptionsPanel_ToolsLauncher"
        Me.Size = New System.Drawing.Size(828, 116)
        Me.Controls.SetChildIndex(Me._cmdMemoryOptimizer, 0)
        Me.Controls.SetChildIndex(Me._cmdSystemInformation, 0)
        Me.Controls.SetChildIndex(Me.lblIntroduction, 0)
        Me.Controls.SetChildIndex(Me._headerLabel, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

    Private WithEvents _cmdMemoryOptimizer As ProgramsLauncherButton
    Private WithEvents lblIntroduction As System.Windows.Forms.Label
    Private WithEvents _cmdSystemInformation As ProgramsLauncherButton
End Class
