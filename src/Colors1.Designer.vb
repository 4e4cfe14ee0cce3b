<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Colors1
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
        Me.Swatch1 = New System.Windows.Forms.Label()
        Me.Swatch2 = New System.Windows.Forms.Label()
        Me.Swatch3 = New System.Windows.Forms.Label()
        Me.Swatch4 = New System.Windows.Forms.Label()
        Me.Swatch5 = New System.Windows.Forms.Label()
        Me.Swatch6 = New System.Windows.Forms.Label()
        Me.Swatch7 = New System.Windows.Forms.Label()
        Me.Swatch8 = New System.Windows.Forms.Label()
        Me.Swatch9 = New System.Windows.Forms.Label()
        Me.Swatch10 = New System.Windows.Forms.Label()
        Me.Swatch11 = New System.Windows.Forms.Label()
        Me.Swatch12 = New System.Windows.Forms.Label()
        Me.Swatch13 = New System.Windows.Forms.Label()
        Me.Swatch14 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.SuspendLayout()
        '
        'Swatch1
        '
        Me.Swatch1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Swatch1.Location = New System.Drawing.Point(15, 15)
        Me.Swatch1.Size = New System.Drawing.Size(40, 40)
        Me.Swatch1.Text = "1"
        Me.Swatch1.TextAlign = System.Drawing.ContentAlignment.BottomRight
        Me.Swatch1.Name = "Swatch1"
        Me.Swatch1.TabIndex = 0
        '
        'Swatch2
        '
        Me.Swatch2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Swatch2.Location = New System.Drawing.Point(65, 15)
        Me.Swatch2.Size = New System.Drawing.Size(40, 40)
        Me.Swatch2.Text = "2"
        Me.Swatch2.TextAlign = System.Drawing.ContentAlignment.BottomRight
        Me.Swatch2.Name = "Swatch2"
        Me.Swatch2.TabIndex = 1
        '
        'Swatch3
        '
        Me.Swatch3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Swatch3.Location = New System.Drawing.Point(115, 15)
        Me.Swatch3.Size = New System.Drawing.Size(40, 40)
        Me.Swatch3.Text = "3"
        Me.Swatch3.TextAlign = System.Drawing.ContentAlignment.BottomRight
        Me.Swatch3.Name = "Swatch3"
        Me.Swatch3.TabIndex = 2
        '
        'Swatch4
        '
        Me.Swatch4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Swatch4.Location = New System.Drawing.Point(165, 15)
        Me.Swatch4.Size = New System.Drawing.Size(40, 40)
        Me.Swatch4.Text = "4"
        Me.Swatch4.TextAlign = System.Drawing.ContentAlignment.BottomRight
        Me.Swatch4.Name = "Swatch4"
        Me.Swatch4.TabIndex = 3
        '
        'Swatch5
        '
        Me.Swatch5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Swatch5.Location = New System.Drawing.Point(215, 15)
        Me.Swatch5.Size = New System.Drawing.Size(40, 40)
        Me.Swatch5.Text = "5"
        Me.Swatch5.TextAlign = System.Drawing.ContentAlignment.BottomRight
        Me.Swatch5.Name = "Swatch5"
        Me.Swatch5.TabIndex = 4
        '
        'Swatch6
        '
        Me.Swatch6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Swatch6.Location = New System.Drawing.Point(265, 15)
        Me.Swatch6.Size = New System.Drawing.Size(40, 40)
        Me.Swatch6.Text = "6"
        Me.Swatch6.TextAlign = System.Drawing.ContentAlignment.BottomRight
        Me.Swatch6.Name = "Swatch6"
        Me.Swatch6.TabIndex = 5
        '
        'Swatch7
        '
        Me.Swatch7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Swatch7.Location = New System.Drawing.Point(315, 15)
        Me.Swatch7.Size = New System.Drawing.Size(40, 40)
        Me.Swatch7.Text = "7"
        Me.Swatch7.TextAlign = System.Drawing.ContentAlignment.BottomRight
        Me.Swatch7.Name = "Swatch7"
        Me.Swatch7.TabIndex = 6
        '
        'Swatch8
        '
        Me.Swatch8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Swatch8.Location = New System.Drawing.Point(15, 65)
        Me.Swatch8.Size = New System.Drawing.Size(40, 40)
        Me.Swatch8.Text = "8"
        Me.Swatch8.TextAlign = System.Drawing.ContentAlignment.BottomRight
        Me.Swatch8.Name = "Swatch8"
        Me.Swatch8.TabIndex = 7
        '
        'Swatch9
        '
        Me.Swatch9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Swatch9.Location = New System.Drawing.Point(65, 65)
        Me.Swatch9.Size = New System.Drawing.Size(40, 40)
        Me.Swatch9.Text = "9"
        Me.Swatch9.TextAlign = System.Drawing.ContentAlignment.BottomRight
        Me.Swatch9.Name = "Swatch9"
        Me.Swatch9.TabIndex = 8
        '
        'Swatch10
        '
        Me.Swatch10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Swatch10.Location = New System.Drawing.Point(115, 65)
        Me.Swatch10.Size = New System.Drawing.Size(40, 40)
        Me.Swatch10.Text = "10"
        Me.Swatch10.TextAlign = System.Drawing.ContentAlignment.BottomRight
        Me.Swatch10.Name = "Swatch10"
        Me.Swatch10.TabIndex = 9
        '
        'Swatch11
        '
        Me.Swatch11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Swatch11.Location = New System.Drawing.Point(165, 65)
        Me.Swatch11.Size = New System.Drawing.Size(40, 40)
        Me.Swatch11.Text = "11"
        Me.Swatch11.TextAlign = System.Drawing.ContentAlignment.BottomRight
        Me.Swatch11.Name = "Swatch11"
        Me.Swatch11.TabIndex = 10
        '
        'Swatch12
        '
        Me.Swatch12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Swatch12.Location = New System.Drawing.Point(215, 65)
        Me.Swatch12.Size = New System.Drawing.Size(40, 40)
        Me.Swatch12.Text = "12"
        Me.Swatch12.TextAlign = System.Drawing.ContentAlignment.BottomRight
        Me.Swatch12.Name = "Swatch12"
        Me.Swatch12.TabIndex = 11
        '
        'Swatch13
        '
        Me.Swatch13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Swatch13.Location = New System.Drawing.Point(265, 65)
        Me.Swatch13.Size = New System.Drawing.Size(40, 40)
        Me.Swatch13.Text = "13"
        Me.Swatch13.TextAlign = System.Drawing.ContentAlignment.BottomRight
        Me.Swatch13.Name = "Swatch13"
        Me.Swatch13.TabIndex = 12
        '
        'Swatch14
        '
        Me.Swatch14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Swatch14.Location = New System.Drawing.Point(315, 65)
        Me.Swatch14.Size = New System.Drawing.Size(40, 40)
        Me.Swatch14.Text = "14"
        Me.Swatch14.TextAlign = System.Drawing.ContentAlignment.BottomRight
        Me.Swatch14.Name = "Swatch14"
        Me.Swatch14.TabIndex = 13
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 120)
        Me.Label1.Text = "Click a colour code to change its colour."
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 14
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(190, 150)
        Me.OK_Button.Size = New System.Drawing.Size(80, 28)
        Me.OK_Button.Text = "OK"
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.TabIndex = 15
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Location = New System.Drawing.Point(280, 150)
        Me.Cancel_Button.Size = New System.Drawing.Size(80, 28)
        Me.Cancel_Button.Text = "Cancel"
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.TabIndex = 16
        '
        'ColorDialog1
        '
        Me.ColorDialog1.FullOpen = True
        '
        'Colors1
        '
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(375, 193)
        Me.Controls.Add(Me.Swatch1)
        Me.Controls.Add(Me.Swatch2)
        Me.Controls.Add(Me.Swatch3)
        Me.Controls.Add(Me.Swatch4)
        Me.Controls.Add(Me.Swatch5)
        Me.Controls.Add(Me.Swatch6)
        Me.Controls.Add(Me.Swatch7)
        Me.Controls.Add(Me.Swatch8)
        Me.Controls.Add(Me.Swatch9)
        Me.Controls.Add(Me.Swatch10)
        Me.Controls.Add(Me.Swatch11)
        Me.Controls.Add(Me.Swatch12)
        Me.Controls.Add(Me.Swatch13)
        Me.Controls.Add(Me.Swatch14)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Colors1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Colors"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents Swatch1 As System.Windows.Forms.Label
    Friend WithEvents Swatch2 As System.Windows.Forms.Label
    Friend WithEvents Swatch3 As System.Windows.Forms.Label
    Friend WithEvents Swatch4 As System.Windows.Forms.Label
    Friend WithEvents Swatch5 As System.Windows.Forms.Label
    Friend WithEvents Swatch6 As System.Windows.Forms.Label
    Friend WithEvents Swatch7 As System.Windows.Forms.Label
    Friend WithEvents Swatch8 As System.Windows.Forms.Label
    Friend WithEvents Swatch9 As System.Windows.Forms.Label
    Friend WithEvents Swatch10 As System.Windows.Forms.Label
    Friend WithEvents Swatch11 As System.Windows.Forms.Label
    Friend WithEvents Swatch12 As System.Windows.Forms.Label
    Friend WithEvents Swatch13 As System.Windows.Forms.Label
    Friend WithEvents Swatch14 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
End Class
