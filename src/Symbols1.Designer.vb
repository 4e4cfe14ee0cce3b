<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Symbols1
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
        Dim SymbolColumnStyle As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.SymbolGrid = New System.Windows.Forms.DataGridView()
        Me.CodeColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SymbolColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OK_Button = New System.Windows.Forms.Button()
        CType(Me.SymbolGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SymbolGrid
        '
        Me.SymbolGrid.AllowUserToAddRows = False
        Me.SymbolGrid.AllowUserToDeleteRows = False
        Me.SymbolGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CodeColumn, Me.SymbolColumn})
        Me.SymbolGrid.Location = New System.Drawing.Point(15, 15)
        Me.SymbolGrid.ReadOnly = True
        Me.SymbolGrid.RowHeadersVisible = False
        Me.SymbolGrid.Size = New System.Drawing.Size(185, 333)
        Me.SymbolGrid.Name = "SymbolGrid"
        Me.SymbolGrid.TabIndex = 0
        '
        'CodeColumn
        '
        Me.CodeColumn.HeaderText = "Code"
        Me.CodeColumn.Width = 80
        Me.CodeColumn.Name = "CodeColumn"
        '
        'SymbolColumn
        '
        SymbolColumnStyle.Font = New System.Drawing.Font("Minsymbol", 8.25!)
        Me.SymbolColumn.DefaultCellStyle = SymbolColumnStyle
        Me.SymbolColumn.HeaderText = "Symbol"
        Me.SymbolColumn.Width = 100
        Me.SymbolColumn.Name = "SymbolColumn"
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(120, 358)
        Me.OK_Button.Size = New System.Drawing.Size(80, 28)
        Me.OK_Button.Text = "OK"
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.TabIndex = 3
        '
        'Symbols1
        '
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.OK_Button
        Me.ClientSize = New System.Drawing.Size(215, 400)
        Me.Controls.Add(Me.SymbolGrid)
        Me.Controls.Add(Me.OK_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Symbols1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Symbols"
        CType(Me.SymbolGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents SymbolGrid As System.Windows.Forms.DataGridView
    Friend WithEvents CodeColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SymbolColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OK_Button As System.Windows.Forms.Button
End Class
