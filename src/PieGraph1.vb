Public Class PieGraph1
End Class
