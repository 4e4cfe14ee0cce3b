Public Class Deactivate1

    ' The licence check refuses every copy here, so there is no licence on this machine to deactivate.
    Private Sub Deactivate1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label1.Text = "This copy holds no licence to deactivate." & vbCrLf & "Machine code: " & MachCode
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.Close()
    End Sub
End Class
