Public Class TernaryOpt
End Class
