<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DefColsBar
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
        Me.XUpDown = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.YUpDown = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ZUpDown = New System.Windows.Forms.NumericUpDown()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        CType(Me.XUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.YUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ZUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Bar 1 column:"
        '
        'XUpDown
        '
        Me.XUpDown.Location = New System.Drawing.Point(170, 15)
        Me.XUpDown.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.XUpDown.Name = "XUpDown"
        Me.XUpDown.Size = New System.Drawing.Size(70, 22)
        Me.XUpDown.TabIndex = 1
        Me.XUpDown.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Bar 2 column:"
        '
        'YUpDown
        '
        Me.YUpDown.Location = New System.Drawing.Point(170, 45)
        Me.YUpDown.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.YUpDown.Name = "YUpDown"
        Me.YUpDown.Size = New System.Drawing.Size(70, 22)
        Me.YUpDown.TabIndex = 3
        Me.YUpDown.Value = New Decimal(New Integer() {6, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(15, 78)
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Bar 3 column:"
        '
        'ZUpDown
        '
        Me.ZUpDown.Location = New System.Drawing.Point(170, 75)
        Me.ZUpDown.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.ZUpDown.Name = "ZUpDown"
        Me.ZUpDown.Size = New System.Drawing.Size(70, 22)
        Me.ZUpDown.TabIndex = 5
        Me.ZUpDown.Value = New Decimal(New Integer() {7, 0, 0, 0})
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(75, 115)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(80, 28)
        Me.OK_Button.TabIndex = 6
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Location = New System.Drawing.Point(165, 115)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(80, 28)
        Me.Cancel_Button.TabIndex = 7
        Me.Cancel_Button.Text = "Cancel"
        '
        'DefColsBar
        '
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(260, 158)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.XUpDown)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.YUpDown)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ZUpDown)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DefColsBar"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Define Columns (Bar Chart)"
        CType(Me.XUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.YUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ZUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents XUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents YUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ZUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
