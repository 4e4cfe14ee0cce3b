' Handles the application Startup event by storing a license code in Module1.LicenseCode1 and then
' calling Module1.GetLIcenseInfo, in that order.
Imports LogicNP.CryptoLicensing
Namespace My
    Partial Friend Class MyApplication

        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            Global.Xplotter.Module1.LicenseCode1 = "YOUR-LICENSE-CODE"
            Global.Xplotter.Module1.GetLIcenseInfo()
        End Sub
    End Class
End Namespace
