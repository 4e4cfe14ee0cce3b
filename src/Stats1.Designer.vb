<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Stats1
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
        Me.ColumnBox = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.MaxBox = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.MinBox = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.MedianBox = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.MeanBox = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.SumBox = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.StdDevBox = New System.Windows.Forms.TextBox()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 18)
        Me.Label1.Text = "Column:"
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 0
        '
        'ColumnBox
        '
        Me.ColumnBox.Location = New System.Drawing.Point(150, 15)
        Me.ColumnBox.Size = New System.Drawing.Size(130, 22)
        Me.ColumnBox.ReadOnly = True
        Me.ColumnBox.Name = "ColumnBox"
        Me.ColumnBox.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 48)
        Me.Label2.Text = "Maximum:"
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 2
        '
        'MaxBox
        '
        Me.MaxBox.Location = New System.Drawing.Point(150, 45)
        Me.MaxBox.Size = New System.Drawing.Size(130, 22)
        Me.MaxBox.ReadOnly = True
        Me.MaxBox.Name = "MaxBox"
        Me.MaxBox.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(15, 78)
        Me.Label3.Text = "Minimum:"
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 4
        '
        'MinBox
        '
        Me.MinBox.Location = New System.Drawing.Point(150, 75)
        Me.MinBox.Size = New System.Drawing.Size(130, 22)
        Me.MinBox.ReadOnly = True
        Me.MinBox.Name = "MinBox"
        Me.MinBox.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(15, 108)
        Me.Label4.Text = "Median:"
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 6
        '
        'MedianBox
        '
        Me.MedianBox.Location = New System.Drawing.Point(150, 105)
        Me.MedianBox.Size = New System.Drawing.Size(130, 22)
        Me.MedianBox.ReadOnly = True
        Me.MedianBox.Name = "MedianBox"
        Me.MedianBox.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(15, 138)
        Me.Label5.Text = "Mean:"
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 8
        '
        'MeanBox
        '
        Me.MeanBox.Location = New System.Drawing.Point(150, 135)
        Me.MeanBox.Size = New System.Drawing.Size(130, 22)
        Me.MeanBox.ReadOnly = True
        Me.MeanBox.Name = "MeanBox"
        Me.MeanBox.TabIndex = 9
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(15, 168)
        Me.Label6.Text = "Sum:"
        Me.Label6.Name = "Label6"
        Me.Label6.TabIndex = 10
        '
        'SumBox
        '
        Me.SumBox.Location = New System.Drawing.Point(150, 165)
        Me.SumBox.Size = New System.Drawing.Size(130, 22)
        Me.SumBox.ReadOnly = True
        Me.SumBox.Name = "SumBox"
        Me.SumBox.TabIndex = 11
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(15, 198)
        Me.Label7.Text = "Standard deviation:"
        Me.Label7.Name = "Label7"
        Me.Label7.TabIndex = 12
        '
        'StdDevBox
        '
        Me.StdDevBox.Location = New System.Drawing.Point(150, 195)
        Me.StdDevBox.Size = New System.Drawing.Size(130, 22)
        Me.StdDevBox.ReadOnly = True
        Me.StdDevBox.Name = "StdDevBox"
        Me.StdDevBox.TabIndex = 13
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(200, 235)
        Me.OK_Button.Size = New System.Drawing.Size(80, 28)
        Me.OK_Button.Text = "OK"
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.TabIndex = 14
        '
        'Stats1
        '
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.OK_Button
        Me.ClientSize = New System.Drawing.Size(300, 278)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ColumnBox)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.MaxBox)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.MinBox)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.MedianBox)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.MeanBox)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.SumBox)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.StdDevBox)
        Me.Controls.Add(Me.OK_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Stats1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Statistics"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ColumnBox As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents MaxBox As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents MinBox As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents MedianBox As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents MeanBox As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents SumBox As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents StdDevBox As System.Windows.Forms.TextBox
    Friend WithEvents OK_Button As System.Windows.Forms.Button
End Class
