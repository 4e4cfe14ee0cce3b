' My.Resources of the program: the strongly typed access to My/Resources.resx, written as the
' Visual Basic resource designer writes it, with the one image the forms read.
Option Strict On
Option Explicit On

Namespace My.Resources

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Xplotter.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property solvoria() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("solvoria"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
