' Exposes the inherited _GruposDeUsuario members to COM through an AutoDual class interface,
' adding nothing else.
Imports Talledex.UAU.DAL
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class GruposDeUsuario
    Inherits _GruposDeUsuario

    Public Sub New()
        MyBase.new

    End Sub

End Class
