<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Import1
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.FileBox = New System.Windows.Forms.TextBox()
        Me.Browse_Button = New System.Windows.Forms.Button()
        Me.DelimiterGroup = New System.Windows.Forms.GroupBox()
        Me.TabButton = New System.Windows.Forms.RadioButton()
        Me.CommaButton = New System.Windows.Forms.RadioButton()
        Me.SpaceButton = New System.Windows.Forms.RadioButton()
        Me.SemicolonButton = New System.Windows.Forms.RadioButton()
        Me.OtherButton = New System.Windows.Forms.RadioButton()
        Me.OtherBox = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SkipUpDown = New System.Windows.Forms.NumericUpDown()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        CType(Me.SkipUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DelimiterGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 18)
        Me.Label1.Text = "File:"
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 0
        '
        'FileBox
        '
        Me.FileBox.Location = New System.Drawing.Point(60, 15)
        Me.FileBox.Size = New System.Drawing.Size(270, 22)
        Me.FileBox.Name = "FileBox"
        Me.FileBox.TabIndex = 1
        '
        'Browse_Button
        '
        Me.Browse_Button.Location = New System.Drawing.Point(340, 12)
        Me.Browse_Button.Size = New System.Drawing.Size(80, 28)
        Me.Browse_Button.Text = "Browse..."
        Me.Browse_Button.Name = "Browse_Button"
        Me.Browse_Button.TabIndex = 2
        '
        'DelimiterGroup
        '
        Me.DelimiterGroup.Controls.Add(Me.TabButton)
        Me.DelimiterGroup.Controls.Add(Me.CommaButton)
        Me.DelimiterGroup.Controls.Add(Me.SpaceButton)
        Me.DelimiterGroup.Controls.Add(Me.SemicolonButton)
        Me.DelimiterGroup.Controls.Add(Me.OtherButton)
        Me.DelimiterGroup.Controls.Add(Me.OtherBox)
        Me.DelimiterGroup.Location = New System.Drawing.Point(15, 50)
        Me.DelimiterGroup.Size = New System.Drawing.Size(405, 80)
        Me.DelimiterGroup.Text = "Delimiter"
        Me.DelimiterGroup.Name = "DelimiterGroup"
        Me.DelimiterGroup.TabIndex = 3
        '
        'TabButton
        '
        Me.TabButton.Size = New System.Drawing.Size(70, 22)
        Me.TabButton.Location = New System.Drawing.Point(15, 22)
        Me.TabButton.Text = "Tab"
        Me.TabButton.Checked = True
        Me.TabButton.Name = "TabButton"
        Me.TabButton.TabIndex = 4
        '
        'CommaButton
        '
        Me.CommaButton.Size = New System.Drawing.Size(80, 22)
        Me.CommaButton.Location = New System.Drawing.Point(95, 22)
        Me.CommaButton.Text = "Comma"
        Me.CommaButton.Name = "CommaButton"
        Me.CommaButton.TabIndex = 5
        '
        'SpaceButton
        '
        Me.SpaceButton.Size = New System.Drawing.Size(75, 22)
        Me.SpaceButton.Location = New System.Drawing.Point(185, 22)
        Me.SpaceButton.Text = "Space"
        Me.SpaceButton.Name = "SpaceButton"
        Me.SpaceButton.TabIndex = 6
        '
        'SemicolonButton
        '
        Me.SemicolonButton.Size = New System.Drawing.Size(110, 22)
        Me.SemicolonButton.Location = New System.Drawing.Point(270, 22)
        Me.SemicolonButton.Text = "Semicolon"
        Me.SemicolonButton.Name = "SemicolonButton"
        Me.SemicolonButton.TabIndex = 7
        '
        'OtherButton
        '
        Me.OtherButton.Size = New System.Drawing.Size(70, 22)
        Me.OtherButton.Location = New System.Drawing.Point(15, 50)
        Me.OtherButton.Text = "Other:"
        Me.OtherButton.Name = "OtherButton"
        Me.OtherButton.TabIndex = 8
        '
        'OtherBox
        '
        Me.OtherBox.Location = New System.Drawing.Point(95, 49)
        Me.OtherBox.Size = New System.Drawing.Size(40, 22)
        Me.OtherBox.Name = "OtherBox"
        Me.OtherBox.TabIndex = 9
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 148)
        Me.Label2.Text = "Lines to skip:"
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 10
        '
        'SkipUpDown
        '
        Me.SkipUpDown.Location = New System.Drawing.Point(120, 145)
        Me.SkipUpDown.Maximum = New Decimal(New Integer() {32767, 0, 0, 0})
        Me.SkipUpDown.Size = New System.Drawing.Size(70, 22)
        Me.SkipUpDown.Name = "SkipUpDown"
        Me.SkipUpDown.TabIndex = 11
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(250, 185)
        Me.OK_Button.Size = New System.Drawing.Size(80, 28)
        Me.OK_Button.Text = "OK"
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.TabIndex = 12
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Location = New System.Drawing.Point(340, 185)
        Me.Cancel_Button.Size = New System.Drawing.Size(80, 28)
        Me.Cancel_Button.Text = "Cancel"
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.TabIndex = 13
        '
        'Import1
        '
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(435, 228)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.FileBox)
        Me.Controls.Add(Me.Browse_Button)
        Me.Controls.Add(Me.DelimiterGroup)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.SkipUpDown)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Import1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Import Text File"
        CType(Me.SkipUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DelimiterGroup.ResumeLayout(False)
        Me.DelimiterGroup.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents FileBox As System.Windows.Forms.TextBox
    Friend WithEvents Browse_Button As System.Windows.Forms.Button
    Friend WithEvents DelimiterGroup As System.Windows.Forms.GroupBox
    Friend WithEvents TabButton As System.Windows.Forms.RadioButton
    Friend WithEvents CommaButton As System.Windows.Forms.RadioButton
    Friend WithEvents SpaceButton As System.Windows.Forms.RadioButton
    Friend WithEvents SemicolonButton As System.Windows.Forms.RadioButton
    Friend WithEvents OtherButton As System.Windows.Forms.RadioButton
    Friend WithEvents OtherBox As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents SkipUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
