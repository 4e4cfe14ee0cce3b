' Stand-in for LogicNP.CryptoLicensing (the licensing library, which can't be had here).
' It always refuses: no licence loads and the evaluation dialog answers False, so the
' program's start-up check shows Expired1 and ends. No key, setting or date passes it.
Imports System.Security.Cryptography
Imports System.Text

Namespace LogicNP.CryptoLicensing

    Public Enum LicenseStorageMode
        None = 0
        ToFile = 1
        ToRegistry = 2
    End Enum

    Public Enum LicenseStatus
        Valid = 0
        NotValidated = 262144
    End Enum

    Public Class CryptoLicense
        Implements IDisposable

        Public Property StorageMode As LicenseStorageMode
        Public Property LicenseCode As String
        Public ReadOnly Property Status As LicenseStatus = LicenseStatus.NotValidated

        Public Sub New()
        End Sub

        Public Sub New(licenseCode As String, validationKey As String)
            Me.LicenseCode = licenseCode
        End Sub

        ' The machine code is a hash of this machine's name and user, so it differs per machine.
        Public Function GetLocalMachineCodeAsString() As String
            Using sha As SHA1 = SHA1.Create()
                Dim hash = sha.ComputeHash(Encoding.UTF8.GetBytes(Environment.MachineName & "|" & Environment.UserName))
                Return Convert.ToBase64String(hash, 0, 12)
            End Using
        End Function

        Public Function Load() As Boolean
            Return False
        End Function

        Public Sub Save()
        End Sub

        Public Function ShowEvaluationInfoDialog(productName As String, purchaseUrl As String) As Boolean
            Return False
        End Function

        Public Function IsEvaluationLicense() As Boolean
            Return False
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class
End Namespace
