Imports System.Reflection

' La información general sobre un ensamblado se controla mediante el siguiente 
' juego de atributos. Cambie estos atributos para modificar la información
' asociada con un ensamblado.


' Generalmente, los valores siguientes proporcionan la información general:
'   Versión principal
'   Versión secundaria 
'   Número de versión
'   Número de revisión
' Puede especificar todos los valores, usar los números de revisión y compilación predeterminados 
' (Revisión y Compilación) mediante el carácter '*'. Por ejemplo:
' <Assembly: AssemblyVersion("1.0.*")> 

<Assembly: AssemblyVersion("4.9.2.2")>
