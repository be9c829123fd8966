' Exposes the inherited _GrupoExposicaoEPI members to COM through an AutoDual class interface,
' adding nothing else.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class GrupoExposicaoEPI
	Inherits _GrupoExposicaoEPI

    Public Sub New()
        MyBase.new()

    End Sub

End Class
