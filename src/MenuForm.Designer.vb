<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MenuForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.StartGameButton = New System.Windows.Forms.Button()
        Me.ContinueButton = New System.Windows.Forms.Button()
        Me.ScoresButton = New System.Windows.Forms.Button()
        Me.HelpButton = New System.Windows.Forms.Button()
        Me.OptionsButton = New System.Windows.Forms.Button()
        Me.ResumeButton = New System.Windows.Forms.Button()
        Me.BackButton = New System.Windows.Forms.Button()
        Me.FirstListBox = New System.Windows.Forms.ListBox()
        Me.FirstLabel = New System.Windows.Forms.Label()
        Me.SecondLabel = New System.Windows.Forms.Label()
        Me.SecondListBox = New System.Windows.Forms.ListBox()
        Me.SuspendLayout()
        '
        'StartGameButton
        '
        Me.StartGameButton.Location = New System.Drawing.Point(37, 114)
        Me.StartGameButton.Name = "StartGameButton"
        Me.StartGameButton.Size = New System.Drawing.Size(71, 32)
        Me.StartGameButton.TabIndex = 0
        Me.StartGameButton.Text = "Intro"
        Me.StartGameButton.UseVisualStyleBackColor = True
        '
        'ContinueButton
        '
        Me.ContinueButton.Location = New System.Drawing.Point(37, 152)
        Me.ContinueButton.Name = "ContinueButton"
        Me.ContinueButton.Size = New System.Drawing.Size(71, 32)
        Me.ContinueButton.TabIndex = 1
        Me.ContinueButton.Text = "Intro"
        Me.ContinueButton.UseVisualStyleBackColor = True
        '
        'ScoresButton
        '
        Me.ScoresButton.Location = New System.Drawing.Point(37, 190)
        Me.ScoresButton.Name = "ScoresButton"
        Me.ScoresButton.Size = New System.Drawing.Size(71, 32)
        Me.ScoresButton.TabIndex = 2
        Me.ScoresButton.Text = "Intro"
        Me.ScoresButton.UseVisualStyleBackColor = True
        '
        'HelpButton
        '
        Me.HelpButton.Location = New System.Drawing.Point(37, 228)
        Me.HelpButton.Name = "HelpButton"
        Me.HelpButton.Size = New System.Drawing.Size(71, 32)
        Me.HelpButton.TabIndex = 3
        Me.HelpButton.Text = "Intro"
        Me.HelpButton.UseVisualStyleBackColor = True
        '
        'OptionsButton
        '
        Me.OptionsButton.Location = New System.Drawing.Point(37, 67)
        Me.OptionsButton.Name = "OptionsButton"
        Me.OptionsButton.Size = New System.Drawing.Size(100, 32)
        Me.OptionsButton.TabIndex = 4
        Me.OptionsButton.Text = "GyMaMan"
        Me.OptionsButton.UseVisualStyleBackColor = True
        '
        'ResumeButton
        '
        Me.ResumeButton.Enabled = False
        Me.ResumeButton.Location = New System.Drawing.Point(37, 29)
        Me.ResumeButton.Name = "ResumeButton"
        Me.ResumeButton.Size = New System.Drawing.Size(100, 32)
        Me.ResumeButton.TabIndex = 0
        Me.ResumeButton.Text = "Intro"
        Me.ResumeButton.UseVisualStyleBackColor = True
        '
        'BackButton
        '
        Me.BackButton.Location = New System.Drawing.Point(401, 228)
        Me.BackButton.Name = "BackButton"
        Me.BackButton.Size = New System.Drawing.Size(37, 32)
        Me.BackButton.TabIndex = 5
        Me.BackButton.Text = "BackButton"
        Me.BackButton.UseVisualStyleBackColor = True
        '
        'FirstListBox
        '
        Me.FirstListBox.FormattingEnabled = True
        Me.FirstListBox.ItemHeight = 12
        Me.FirstListBox.Location = New System.Drawing.Point(160, 65)
        Me.FirstListBox.Name = "FirstListBox"
        Me.FirstListBox.Size = New System.Drawing.Size(63, 208)
        Me.FirstListBox.TabIndex = 6
        '
        'FirstLabel
        '
        Me.FirstLabel.AutoSize = True
        Me.FirstLabel.Location = New System.Drawing.Point(163, 35)
        Me.FirstLabel.Name = "FirstLabel"
        Me.FirstLabel.Size = New System.Drawing.Size(34, 12)
        Me.FirstLabel.TabIndex = 7
        Me.FirstLabel.Text = "follis"
        '
        'SecondLabel
        '
        Me.SecondLabel.AutoSize = True
        Me.SecondLabel.Location = New System.Drawing.Point(251, 34)
        Me.SecondLabel.Name = "SecondLabel"
        Me.SecondLabel.Size = New System.Drawing.Size(25, 12)
        Me.SecondLabel.TabIndex = 8
        Me.SecondLabel.Text = "ave"
        '
        'SecondListBox
        '
        Me.SecondListBox.FormattingEnabled = True
        Me.SecondListBox.ItemHeight = 12
        Me.SecondListBox.Location = New System.Drawing.Point(239, 67)
        Me.SecondListBox.Name = "SecondListBox"
        Me.SecondListBox.Size = New System.Drawing.Size(58, 208)
        Me.SecondListBox.TabIndex = 9
        '
        'MenuForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(528, 323)
        Me.Controls.Add(Me.SecondListBox)
        Me.Controls.Add(Me.SecondLabel)
        Me.Controls.Add(Me.FirstLabel)
        Me.Controls.Add(Me.FirstListBox)
        Me.Controls.Add(Me.BackButton)
        Me.Controls.Add(Me.ResumeButton)
        Me.Controls.Add(Me.OptionsButton)
        Me.Controls.Add(Me.HelpButton)
        Me.Controls.Add(Me.ScoresButton)
        Me.Controls.Add(Me.ContinueButton)
        Me.Controls.Add(Me.StartGameButton)
        Me.Name = "MenuForm"
        Me.Text = "GyneopsWizz"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StartGameButton As System.Windows.Forms.Button
    Friend WithEvents ContinueButton As System.Windows.Forms.Button
    Friend WithEvents ScoresButton As System.Windows.Forms.Button
    Friend WithEvents HelpButton As System.Windows.Forms.Button
    Friend WithEvents OptionsButton As System.Windows.Forms.Button
    Friend WithEvents ResumeButton As System.Windows.Forms.Button
    Friend WithEvents BackButton As System.Windows.Forms.Button
    Friend WithEvents FirstListBox As System.Windows.Forms.ListBox
    Friend WithEvents FirstLabel As System.Windows.Forms.Label
    Friend WithEvents SecondLabel As System.Windows.Forms.Label
    Friend WithEvents SecondListBox As System.Windows.Forms.ListBox
End Class
