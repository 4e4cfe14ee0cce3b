<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class XYOpt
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
        Me.AutoScaleCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.MinXTextBox = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.MaxXTextBox = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.MinYTextBox = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.MaxYTextBox = New System.Windows.Forms.TextBox()
        Me.LinePlotCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TitleTextBox = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Series1TextBox = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.XTextBox = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.YTextBox = New System.Windows.Forms.TextBox()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'AutoScaleCheckBox
        '
        Me.AutoScaleCheckBox.AutoSize = True
        Me.AutoScaleCheckBox.Location = New System.Drawing.Point(12, 12)
        Me.AutoScaleCheckBox.Text = "Automatic scaling"
        Me.AutoScaleCheckBox.Name = "AutoScaleCheckBox"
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
        Me.Label2.Location = New System.Drawing.Point(170, 42)
        Me.Label2.Text = "Maximum X:"
        Me.Label2.Name = "Label2"
        '
        'MaxXTextBox
        '
        Me.MaxXTextBox.Location = New System.Drawing.Point(243, 39)
        Me.MaxXTextBox.Size = New System.Drawing.Size(70, 20)
        Me.MaxXTextBox.Name = "MaxXTextBox"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 68)
        Me.Label3.Text = "Minimum Y:"
        Me.Label3.Name = "Label3"
        '
        'MinYTextBox
        '
        Me.MinYTextBox.Location = New System.Drawing.Point(85, 65)
        Me.MinYTextBox.Size = New System.Drawing.Size(70, 20)
        Me.MinYTextBox.Name = "MinYTextBox"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(170, 68)
        Me.Label4.Text = "Maximum Y:"
        Me.Label4.Name = "Label4"
        '
        'MaxYTextBox
        '
        Me.MaxYTextBox.Location = New System.Drawing.Point(243, 65)
        Me.MaxYTextBox.Size = New System.Drawing.Size(70, 20)
        Me.MaxYTextBox.Name = "MaxYTextBox"
        '
        'LinePlotCheckBox
        '
        Me.LinePlotCheckBox.AutoSize = True
        Me.LinePlotCheckBox.Location = New System.Drawing.Point(12, 94)
        Me.LinePlotCheckBox.Text = "Line plot"
        Me.LinePlotCheckBox.Name = "LinePlotCheckBox"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 124)
        Me.Label5.Text = "Title:"
        Me.Label5.Name = "Label5"
        '
        'TitleTextBox
        '
        Me.TitleTextBox.Location = New System.Drawing.Point(85, 121)
        Me.TitleTextBox.Size = New System.Drawing.Size(228, 20)
        Me.TitleTextBox.Name = "TitleTextBox"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 154)
        Me.Label6.Text = "Series title:"
        Me.Label6.Name = "Label6"
        '
        'Series1TextBox
        '
        Me.Series1TextBox.Location = New System.Drawing.Point(95, 151)
        Me.Series1TextBox.Size = New System.Drawing.Size(90, 20)
        Me.Series1TextBox.Name = "Series1TextBox"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(192, 154)
        Me.Label7.Text = "X col:"
        Me.Label7.Name = "Label7"
        '
        'XTextBox
        '
        Me.XTextBox.Location = New System.Drawing.Point(232, 151)
        Me.XTextBox.Size = New System.Drawing.Size(28, 20)
        Me.XTextBox.Name = "XTextBox"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(266, 154)
        Me.Label8.Text = "Y col:"
        Me.Label8.Name = "Label8"
        '
        'YTextBox
        '
        Me.YTextBox.Location = New System.Drawing.Point(298, 151)
        Me.YTextBox.Size = New System.Drawing.Size(28, 20)
        Me.YTextBox.Name = "YTextBox"
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(157, 190)
        Me.OK_Button.Size = New System.Drawing.Size(75, 23)
        Me.OK_Button.Text = "OK"
        Me.OK_Button.Name = "OK_Button"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Location = New System.Drawing.Point(243, 190)
        Me.Cancel_Button.Size = New System.Drawing.Size(75, 23)
        Me.Cancel_Button.Text = "Cancel"
        Me.Cancel_Button.Name = "Cancel_Button"
        '
        'XYOpt
        '
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(330, 225)
        Me.Controls.Add(Me.AutoScaleCheckBox)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.MinXTextBox)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.MaxXTextBox)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.MinYTextBox)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.MaxYTextBox)
        Me.Controls.Add(Me.LinePlotCheckBox)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TitleTextBox)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Series1TextBox)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.XTextBox)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.YTextBox)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "XYOpt"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "XY Plot"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents AutoScaleCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents MinXTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents MaxXTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents MinYTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents MaxYTextBox As System.Windows.Forms.TextBox
    Friend WithEvents LinePlotCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TitleTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Series1TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents XTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents YTextBox As System.Windows.Forms.TextBox
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button

End Class
