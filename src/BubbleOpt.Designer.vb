<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BubbleOpt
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
        Me.NormBubbleCheckBox = New System.Windows.Forms.CheckBox()
        Me.LabelsCheckBox = New System.Windows.Forms.CheckBox()
        Me.LinePlotCheckBox = New System.Windows.Forms.CheckBox()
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
        'NormBubbleCheckBox
        '
        Me.NormBubbleCheckBox.AutoSize = True
        Me.NormBubbleCheckBox.Location = New System.Drawing.Point(12, 102)
        Me.NormBubbleCheckBox.Text = "Scale bubble sizes to the largest"
        Me.NormBubbleCheckBox.Name = "NormBubbleCheckBox"
        '
        'LabelsCheckBox
        '
        Me.LabelsCheckBox.AutoSize = True
        Me.LabelsCheckBox.Location = New System.Drawing.Point(12, 127)
        Me.LabelsCheckBox.Text = "Bubble labels"
        Me.LabelsCheckBox.Name = "LabelsCheckBox"
        '
        'LinePlotCheckBox
        '
        Me.LinePlotCheckBox.AutoSize = True
        Me.LinePlotCheckBox.Location = New System.Drawing.Point(12, 152)
        Me.LinePlotCheckBox.Text = "Line through the points"
        Me.LinePlotCheckBox.Name = "LinePlotCheckBox"
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(154, 185)
        Me.OK_Button.Size = New System.Drawing.Size(75, 23)
        Me.OK_Button.Text = "OK"
        Me.OK_Button.Name = "OK_Button"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Location = New System.Drawing.Point(235, 185)
        Me.Cancel_Button.Size = New System.Drawing.Size(75, 23)
        Me.Cancel_Button.Text = "Cancel"
        Me.Cancel_Button.Name = "Cancel_Button"
        '
        'BubbleOpt
        '
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(322, 220)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.LinePlotCheckBox)
        Me.Controls.Add(Me.LabelsCheckBox)
        Me.Controls.Add(Me.NormBubbleCheckBox)
        Me.Controls.Add(Me.MaxYTextBox)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.MinYTextBox)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.MaxXTextBox)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.MinXTextBox)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.AutoScaleCheckBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.Name = "BubbleOpt"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Bubble Chart"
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
    Friend WithEvents NormBubbleCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents LabelsCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents LinePlotCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
