<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DefCols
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
        Me.SampleUpDown = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.NameUpDown = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.SymbolUpDown = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ColorUpDown = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.XUpDown = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.YUpDown = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ZUpDown = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Z2UpDown = New System.Windows.Forms.NumericUpDown()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        CType(Me.SampleUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NameUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SymbolUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColorUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.YUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ZUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Z2UpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Sample column:"
        '
        'SampleUpDown
        '
        Me.SampleUpDown.Location = New System.Drawing.Point(170, 15)
        Me.SampleUpDown.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.SampleUpDown.Name = "SampleUpDown"
        Me.SampleUpDown.Size = New System.Drawing.Size(70, 22)
        Me.SampleUpDown.TabIndex = 1
        Me.SampleUpDown.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Name column:"
        '
        'NameUpDown
        '
        Me.NameUpDown.Location = New System.Drawing.Point(170, 45)
        Me.NameUpDown.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.NameUpDown.Name = "NameUpDown"
        Me.NameUpDown.Size = New System.Drawing.Size(70, 22)
        Me.NameUpDown.TabIndex = 3
        Me.NameUpDown.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(15, 78)
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Symbol column:"
        '
        'SymbolUpDown
        '
        Me.SymbolUpDown.Location = New System.Drawing.Point(170, 75)
        Me.SymbolUpDown.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.SymbolUpDown.Name = "SymbolUpDown"
        Me.SymbolUpDown.Size = New System.Drawing.Size(70, 22)
        Me.SymbolUpDown.TabIndex = 5
        Me.SymbolUpDown.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(15, 108)
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Color column:"
        '
        'ColorUpDown
        '
        Me.ColorUpDown.Location = New System.Drawing.Point(170, 105)
        Me.ColorUpDown.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.ColorUpDown.Name = "ColorUpDown"
        Me.ColorUpDown.Size = New System.Drawing.Size(70, 22)
        Me.ColorUpDown.TabIndex = 7
        Me.ColorUpDown.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(15, 138)
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "X column:"
        '
        'XUpDown
        '
        Me.XUpDown.Location = New System.Drawing.Point(170, 135)
        Me.XUpDown.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.XUpDown.Name = "XUpDown"
        Me.XUpDown.Size = New System.Drawing.Size(70, 22)
        Me.XUpDown.TabIndex = 9
        Me.XUpDown.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(15, 168)
        Me.Label6.Name = "Label6"
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Y column:"
        '
        'YUpDown
        '
        Me.YUpDown.Location = New System.Drawing.Point(170, 165)
        Me.YUpDown.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.YUpDown.Name = "YUpDown"
        Me.YUpDown.Size = New System.Drawing.Size(70, 22)
        Me.YUpDown.TabIndex = 11
        Me.YUpDown.Value = New Decimal(New Integer() {6, 0, 0, 0})
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(15, 198)
        Me.Label7.Name = "Label7"
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Z column:"
        '
        'ZUpDown
        '
        Me.ZUpDown.Location = New System.Drawing.Point(170, 195)
        Me.ZUpDown.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.ZUpDown.Name = "ZUpDown"
        Me.ZUpDown.Size = New System.Drawing.Size(70, 22)
        Me.ZUpDown.TabIndex = 13
        Me.ZUpDown.Value = New Decimal(New Integer() {7, 0, 0, 0})
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(15, 228)
        Me.Label8.Name = "Label8"
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "Z2 column:"
        '
        'Z2UpDown
        '
        Me.Z2UpDown.Location = New System.Drawing.Point(170, 225)
        Me.Z2UpDown.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.Z2UpDown.Name = "Z2UpDown"
        Me.Z2UpDown.Size = New System.Drawing.Size(70, 22)
        Me.Z2UpDown.TabIndex = 15
        Me.Z2UpDown.Value = New Decimal(New Integer() {8, 0, 0, 0})
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(75, 265)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(80, 28)
        Me.OK_Button.TabIndex = 16
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Location = New System.Drawing.Point(165, 265)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(80, 28)
        Me.Cancel_Button.TabIndex = 17
        Me.Cancel_Button.Text = "Cancel"
        '
        'DefCols
        '
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(260, 308)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.SampleUpDown)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.NameUpDown)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.SymbolUpDown)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ColorUpDown)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.XUpDown)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.YUpDown)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.ZUpDown)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Z2UpDown)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DefCols"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Define Columns (XY)"
        CType(Me.SampleUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NameUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SymbolUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColorUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.YUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ZUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Z2UpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents SampleUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents NameUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents SymbolUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ColorUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents XUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents YUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ZUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Z2UpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
