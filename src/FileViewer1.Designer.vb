<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FileViewer1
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
        Me.Open_Button = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'Open_Button
        '
        Me.Open_Button.Location = New System.Drawing.Point(10, 8)
        Me.Open_Button.Size = New System.Drawing.Size(80, 28)
        Me.Open_Button.Text = "Open..."
        Me.Open_Button.Name = "Open_Button"
        Me.Open_Button.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(100, 8)
        Me.OK_Button.Size = New System.Drawing.Size(80, 28)
        Me.OK_Button.Text = "Close"
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.TabIndex = 1
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox1.Font = New System.Drawing.Font("Courier New", 9.0!)
        Me.TextBox1.Location = New System.Drawing.Point(10, 45)
        Me.TextBox1.Multiline = True
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBox1.Size = New System.Drawing.Size(580, 400)
        Me.TextBox1.WordWrap = False
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.TabIndex = 2
        '
        'FileViewer1
        '
        Me.CancelButton = Me.OK_Button
        Me.ClientSize = New System.Drawing.Size(600, 455)
        Me.Controls.Add(Me.Open_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.TextBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.MaximizeBox = True
        Me.MinimizeBox = False
        Me.Name = "FileViewer1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "View Text File"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents Open_Button As System.Windows.Forms.Button
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
End Class
