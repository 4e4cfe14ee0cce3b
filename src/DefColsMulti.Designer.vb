<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DefColsMulti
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
        Me.X1UpDown = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Y1UpDown = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.X2UpDown = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Y2UpDown = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.X3UpDown = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Y3UpDown = New System.Windows.Forms.NumericUpDown()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        CType(Me.X1UpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Y1UpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.X2UpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Y2UpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.X3UpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Y3UpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Series 1 X column:"
        '
        'X1UpDown
        '
        Me.X1UpDown.Location = New System.Drawing.Point(170, 15)
        Me.X1UpDown.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.X1UpDown.Name = "X1UpDown"
        Me.X1UpDown.Size = New System.Drawing.Size(70, 22)
        Me.X1UpDown.TabIndex = 1
        Me.X1UpDown.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Series 1 Y column:"
        '
        'Y1UpDown
        '
        Me.Y1UpDown.Location = New System.Drawing.Point(170, 45)
        Me.Y1UpDown.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.Y1UpDown.Name = "Y1UpDown"
        Me.Y1UpDown.Size = New System.Drawing.Size(70, 22)
        Me.Y1UpDown.TabIndex = 3
        Me.Y1UpDown.Value = New Decimal(New Integer() {6, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(15, 78)
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Series 2 X column:"
        '
        'X2UpDown
        '
        Me.X2UpDown.Location = New System.Drawing.Point(170, 75)
        Me.X2UpDown.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.X2UpDown.Name = "X2UpDown"
        Me.X2UpDown.Size = New System.Drawing.Size(70, 22)
        Me.X2UpDown.TabIndex = 5
        Me.X2UpDown.Value = New Decimal(New Integer() {7, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(15, 108)
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Series 2 Y column:"
        '
        'Y2UpDown
        '
        Me.Y2UpDown.Location = New System.Drawing.Point(170, 105)
        Me.Y2UpDown.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.Y2UpDown.Name = "Y2UpDown"
        Me.Y2UpDown.Size = New System.Drawing.Size(70, 22)
        Me.Y2UpDown.TabIndex = 7
        Me.Y2UpDown.Value = New Decimal(New Integer() {8, 0, 0, 0})
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(15, 138)
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Series 3 X column:"
        '
        'X3UpDown
        '
        Me.X3UpDown.Location = New System.Drawing.Point(170, 135)
        Me.X3UpDown.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.X3UpDown.Name = "X3UpDown"
        Me.X3UpDown.Size = New System.Drawing.Size(70, 22)
        Me.X3UpDown.TabIndex = 9
        Me.X3UpDown.Value = New Decimal(New Integer() {9, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(15, 168)
        Me.Label6.Name = "Label6"
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Series 3 Y column:"
        '
        'Y3UpDown
        '
        Me.Y3UpDown.Location = New System.Drawing.Point(170, 165)
        Me.Y3UpDown.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.Y3UpDown.Name = "Y3UpDown"
        Me.Y3UpDown.Size = New System.Drawing.Size(70, 22)
        Me.Y3UpDown.TabIndex = 11
        Me.Y3UpDown.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(75, 205)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(80, 28)
        Me.OK_Button.TabIndex = 12
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Location = New System.Drawing.Point(165, 205)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(80, 28)
        Me.Cancel_Button.TabIndex = 13
        Me.Cancel_Button.Text = "Cancel"
        '
        'DefColsMulti
        '
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(260, 248)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.X1UpDown)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Y1UpDown)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.X2UpDown)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Y2UpDown)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.X3UpDown)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Y3UpDown)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DefColsMulti"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Define Columns (Multi-Line)"
        CType(Me.X1UpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Y1UpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.X2UpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Y2UpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.X3UpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Y3UpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents X1UpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Y1UpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents X2UpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Y2UpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents X3UpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Y3UpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
