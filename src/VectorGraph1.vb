Public Class VectorGraph1
End Class
