<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LogOpt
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LogLogRadioButton = New System.Windows.Forms.RadioButton()
        Me.LogLinearRadioButton = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.MinXTextBox = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.MaxXTextBox = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.MinYTextBox = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.MaxYTextBox = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CyclesUpDown = New System.Windows.Forms.NumericUpDown()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LogLogRadioButton
        '
        Me.LogLogRadioButton.AutoSize = True
        Me.LogLogRadioButton.Location = New System.Drawing.Point(12, 12)
        Me.LogLogRadioButton.Text = "Log-log"
        Me.LogLogRadioButton.Checked = True
        Me.LogLogRadioButton.Name = "LogLogRadioButton"
        '
        'LogLinearRadioButton
        '
        Me.LogLinearRadioButton.AutoSize = True
        Me.LogLinearRadioButton.Location = New System.Drawing.Point(100, 12)
        Me.LogLinearRadioButton.Text = "Log-linear (Y logarithmic)"
        Me.LogLinearRadioButton.Name = "LogLinearRadioButton"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 42)
        Me.Label1.Text = "Minimum X:"
        Me.Label1.Name = "Label1"
        '
        'MinXTextBox
        '
        Me.MinXTextBox.Location = New System.Drawing.Point(85, 39)
        Me.MinXTextBox.Size = New System.Drawing.Size(70, 20)
        Me.MinXTextBox.Name = "MinXTextBox"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(165, 42)
        Me.Label2.Text = "Maximum X:"
        Me.Label2.Name = "Label2"
        '
        'MaxXTextBox
        '
        Me.MaxXTextBox.Location = New System.Drawing.Point(240, 39)
        Me.MaxXTextBox.Size = New System.Drawing.Size(70, 20)
        Me.MaxXTextBox.Name = "MaxXTextBox"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 72)
        Me.Label3.Text = "Minimum Y:"
        Me.Label3.Name = "Label3"
        '
        'MinYTextBox
        '
        Me.MinYTextBox.Location = New System.Drawing.Point(85, 69)
        Me.MinYTextBox.Size = New System.Drawing.Size(70, 20)
        Me.MinYTextBox.Name = "MinYTextBox"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(165, 72)
        Me.Label4.Text = "Maximum Y:"
        Me.Label4.Name = "Label4"
        '
        'MaxYTextBox
        '
        Me.MaxYTextBox.Location = New System.Drawing.Point(240, 69)
        Me.MaxYTextBox.Size = New System.Drawing.Size(70, 20)
        Me.MaxYTextBox.Name = "MaxYTextBox"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 102)
        Me.Label5.Text = "Cycles (decades):"
        Me.Label5.Name = "Label5"
        '
        'CyclesUpDown
        '
        Me.CyclesUpDown.Location = New System.Drawing.Point(110, 100)
        Me.CyclesUpDown.Size = New System.Drawing.Size(50, 20)
        Me.CyclesUpDown.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.CyclesUpDown.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.CyclesUpDown.Value = New Decimal(New Integer() {2, 0, 0, 0})
        Me.CyclesUpDown.Name = "CyclesUpDown"
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(154, 135)
        Me.OK_Button.Size = New System.Drawing.Size(75, 23)
        Me.OK_Button.Text = "OK"
        Me.OK_Button.Name = "OK_Button"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Location = New System.Drawing.Point(235, 135)
        Me.Cancel_Button.Size = New System.Drawing.Size(75, 23)
        Me.Cancel_Button.Text = "Cancel"
        Me.Cancel_Button.Name = "Cancel_Button"
        '
        'LogOpt
        '
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(322, 170)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.CyclesUpDown)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.MaxYTextBox)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.MinYTextBox)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.MaxXTextBox)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.MinXTextBox)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LogLinearRadioButton)
        Me.Controls.Add(Me.LogLogRadioButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.Name = "LogOpt"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Log Plot"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LogLogRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents LogLinearRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents MinXTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents MaxXTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents MinYTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents MaxYTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents CyclesUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
