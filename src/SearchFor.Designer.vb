<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SearchFor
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
        Me.FindBox = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ReplaceBox = New System.Windows.Forms.TextBox()
        Me.Find_Button = New System.Windows.Forms.Button()
        Me.Replace_Button = New System.Windows.Forms.Button()
        Me.ReplaceAll_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 18)
        Me.Label1.Text = "Find what:"
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 0
        '
        'FindBox
        '
        Me.FindBox.Location = New System.Drawing.Point(110, 15)
        Me.FindBox.Size = New System.Drawing.Size(200, 22)
        Me.FindBox.Name = "FindBox"
        Me.FindBox.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 48)
        Me.Label2.Text = "Replace with:"
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 2
        '
        'ReplaceBox
        '
        Me.ReplaceBox.Location = New System.Drawing.Point(110, 45)
        Me.ReplaceBox.Size = New System.Drawing.Size(200, 22)
        Me.ReplaceBox.Name = "ReplaceBox"
        Me.ReplaceBox.TabIndex = 3
        '
        'Find_Button
        '
        Me.Find_Button.Location = New System.Drawing.Point(325, 12)
        Me.Find_Button.Size = New System.Drawing.Size(95, 28)
        Me.Find_Button.Text = "Find Next"
        Me.Find_Button.Name = "Find_Button"
        Me.Find_Button.TabIndex = 4
        '
        'Replace_Button
        '
        Me.Replace_Button.Location = New System.Drawing.Point(325, 45)
        Me.Replace_Button.Size = New System.Drawing.Size(95, 28)
        Me.Replace_Button.Text = "Replace"
        Me.Replace_Button.Name = "Replace_Button"
        Me.Replace_Button.TabIndex = 5
        '
        'ReplaceAll_Button
        '
        Me.ReplaceAll_Button.Location = New System.Drawing.Point(325, 78)
        Me.ReplaceAll_Button.Size = New System.Drawing.Size(95, 28)
        Me.ReplaceAll_Button.Text = "Replace All"
        Me.ReplaceAll_Button.Name = "ReplaceAll_Button"
        Me.ReplaceAll_Button.TabIndex = 6
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Location = New System.Drawing.Point(325, 111)
        Me.Cancel_Button.Size = New System.Drawing.Size(95, 28)
        Me.Cancel_Button.Text = "Cancel"
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.TabIndex = 7
        '
        'SearchFor
        '
        Me.AcceptButton = Me.Find_Button
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(435, 152)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.FindBox)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ReplaceBox)
        Me.Controls.Add(Me.Find_Button)
        Me.Controls.Add(Me.Replace_Button)
        Me.Controls.Add(Me.ReplaceAll_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SearchFor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Search"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents FindBox As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ReplaceBox As System.Windows.Forms.TextBox
    Friend WithEvents Find_Button As System.Windows.Forms.Button
    Friend WithEvents Replace_Button As System.Windows.Forms.Button
    Friend WithEvents ReplaceAll_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
