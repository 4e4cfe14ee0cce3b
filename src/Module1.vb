' Declares a shared, module-level Boolean flag, programa_iniciando, which starts as False.
Imports System.Reflection
Imports System.Security.Permissions


Partial Public Module Module1


#Region "DISEÑO"
    Public programa_iniciando As Boolean = False
#End Region
End Module
