<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class XYMultiOpt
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
        Me.MultiLineCheckBox = New System.Windows.Forms.CheckBox()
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
        Me.X1TextBox = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Y1TextBox = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Series2TextBox = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.X2TextBox = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Y2TextBox = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Series3TextBox = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.X3TextBox = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Y3TextBox = New System.Windows.Forms.TextBox()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'MultiLineCheckBox
        '
        Me.MultiLineCheckBox.AutoSize = True
        Me.MultiLineCheckBox.Location = New System.Drawing.Point(12, 12)
        Me.MultiLineCheckBox.Text = "Plot all three series"
        Me.MultiLineCheckBox.Name = "MultiLineCheckBox"
        '
        'AutoScaleCheckBox
        '
        Me.AutoScaleCheckBox.AutoSize = True
        Me.AutoScaleCheckBox.Location = New System.Drawing.Point(12, 38)
        Me.AutoScaleCheckBox.Text = "Automatic scaling"
        Me.AutoScaleCheckBox.Name = "AutoScaleCheckBox"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 68)
        Me.Label1.Text = "Minimum X:"
        Me.Label1.Name = "Label1"
        '
        'MinXTextBox
        '
        Me.MinXTextBox.Location = New System.Drawing.Point(85, 65)
        Me.MinXTextBox.Size = New System.Drawing.Size(70, 20)
        Me.MinXTextBox.Name = "MinXTextBox"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(170, 68)
        Me.Label2.Text = "Maximum X:"
        Me.Label2.Name = "Label2"
        '
        'MaxXTextBox
        '
        Me.MaxXTextBox.Location = New System.Drawing.Point(243, 65)
        Me.MaxXTextBox.Size = New System.Drawing.Size(70, 20)
        Me.MaxXTextBox.Name = "MaxXTextBox"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 94)
        Me.Label3.Text = "Minimum Y:"
        Me.Label3.Name = "Label3"
        '
        'MinYTextBox
        '
        Me.MinYTextBox.Location = New System.Drawing.Point(85, 91)
        Me.MinYTextBox.Size = New System.Drawing.Size(70, 20)
        Me.MinYTextBox.Name = "MinYTextBox"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(170, 94)
        Me.Label4.Text = "Maximum Y:"
        Me.Label4.Name = "Label4"
        '
        'MaxYTextBox
        '
        Me.MaxYTextBox.Location = New System.Drawing.Point(243, 91)
        Me.MaxYTextBox.Size = New System.Drawing.Size(70, 20)
        Me.MaxYTextBox.Name = "MaxYTextBox"
        '
        'LinePlotCheckBox
        '
        Me.LinePlotCheckBox.AutoSize = True
        Me.LinePlotCheckBox.Location = New System.Drawing.Point(12, 120)
        Me.LinePlotCheckBox.Text = "Line plot"
        Me.LinePlotCheckBox.Name = "LinePlotCheckBox"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 150)
        Me.Label5.Text = "Title:"
        Me.Label5.Name = "Label5"
        '
        'TitleTextBox
        '
        Me.TitleTextBox.Location = New System.Drawing.Point(85, 147)
        Me.TitleTextBox.Size = New System.Drawing.Size(228, 20)
        Me.TitleTextBox.Name = "TitleTextBox"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 193)
        Me.Label6.Text = "Series 1 title:"
        Me.Label6.Name = "Label6"
        '
        'Series1TextBox
        '
        Me.Series1TextBox.Location = New System.Drawing.Point(95, 190)
        Me.Series1TextBox.Size = New System.Drawing.Size(90, 20)
        Me.Series1TextBox.Name = "Series1TextBox"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(192, 193)
        Me.Label7.Text = "X col:"
        Me.Label7.Name = "Label7"
        '
        'X1TextBox
        '
        Me.X1TextBox.Location = New System.Drawing.Point(232, 190)
        Me.X1TextBox.Size = New System.Drawing.Size(28, 20)
        Me.X1TextBox.Name = "X1TextBox"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(266, 193)
        Me.Label8.Text = "Y col:"
        Me.Label8.Name = "Label8"
        '
        'Y1TextBox
        '
        Me.Y1TextBox.Location = New System.Drawing.Point(298, 190)
        Me.Y1TextBox.Size = New System.Drawing.Size(28, 20)
        Me.Y1TextBox.Name = "Y1TextBox"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 219)
        Me.Label9.Text = "Series 2 title:"
        Me.Label9.Name = "Label9"
        '
        'Series2TextBox
        '
        Me.Series2TextBox.Location = New System.Drawing.Point(95, 216)
        Me.Series2TextBox.Size = New System.Drawing.Size(90, 20)
        Me.Series2TextBox.Name = "Series2TextBox"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(192, 219)
        Me.Label10.Text = "X col:"
        Me.Label10.Name = "Label10"
        '
        'X2TextBox
        '
        Me.X2TextBox.Location = New System.Drawing.Point(232, 216)
        Me.X2TextBox.Size = New System.Drawing.Size(28, 20)
        Me.X2TextBox.Name = "X2TextBox"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(266, 219)
        Me.Label11.Text = "Y col:"
        Me.Label11.Name = "Label11"
        '
        'Y2TextBox
        '
        Me.Y2TextBox.Location = New System.Drawing.Point(298, 216)
        Me.Y2TextBox.Size = New System.Drawing.Size(28, 20)
        Me.Y2TextBox.Name = "Y2TextBox"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(12, 245)
        Me.Label12.Text = "Series 3 title:"
        Me.Label12.Name = "Label12"
        '
        'Series3TextBox
        '
        Me.Series3TextBox.Location = New System.Drawing.Point(95, 242)
        Me.Series3TextBox.Size = New System.Drawing.Size(90, 20)
        Me.Series3TextBox.Name = "Series3TextBox"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(192, 245)
        Me.Label13.Text = "X col:"
        Me.Label13.Name = "Label13"
        '
        'X3TextBox
        '
        Me.X3TextBox.Location = New System.Drawing.Point(232, 242)
        Me.X3TextBox.Size = New System.Drawing.Size(28, 20)
        Me.X3TextBox.Name = "X3TextBox"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(266, 245)
        Me.Label14.Text = "Y col:"
        Me.Label14.Name = "Label14"
        '
        'Y3TextBox
        '
        Me.Y3TextBox.Location = New System.Drawing.Point(298, 242)
        Me.Y3TextBox.Size = New System.Drawing.Size(28, 20)
        Me.Y3TextBox.Name = "Y3TextBox"
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(157, 280)
        Me.OK_Button.Size = New System.Drawing.Size(75, 23)
        Me.OK_Button.Text = "OK"
        Me.OK_Button.Name = "OK_Button"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Location = New System.Drawing.Point(243, 280)
        Me.Cancel_Button.Size = New System.Drawing.Size(75, 23)
        Me.Cancel_Button.Text = "Cancel"
        Me.Cancel_Button.Name = "Cancel_Button"
        '
        'XYMultiOpt
        '
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(330, 315)
        Me.Controls.Add(Me.MultiLineCheckBox)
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
        Me.Controls.Add(Me.X1TextBox)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Y1TextBox)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Series2TextBox)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.X2TextBox)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Y2TextBox)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Series3TextBox)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.X3TextBox)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Y3TextBox)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "XYMultiOpt"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "XY Multi-Line Plot"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MultiLineCheckBox As System.Windows.Forms.CheckBox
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
    Friend WithEvents X1TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Y1TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Series2TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents X2TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Y2TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Series3TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents X3TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Y3TextBox As System.Windows.Forms.TextBox
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button

End Class
