Public Class Webconn

    ' The order and update address the licence check names.
    Private Const UpdateAddress As String = "http://www.plotvendor.example/order.htm"

    Private Sub Webconn_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LinkLabel1.Text = UpdateAddress
    End Sub

    ' Opened the way the home page item opens its address; a failure is swallowed as there.
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        On Error GoTo L0
        Dim psi As New ProcessStartInfo()
        psi.UseShellExecute = True
        psi.FileName = UpdateAddress
        Process.Start(psi)
        Exit Sub
L0:
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.Close()
    End Sub
End Class
