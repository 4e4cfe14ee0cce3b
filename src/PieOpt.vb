Public Class PieOpt
End Class
