''' <summary>
''' Exposes the inherited _GrupoExposicao members to COM through an AutoDual class interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class GrupoExposicao
	Inherits _GrupoExposicao

	Public Sub New()
		MyBase.new

	End Sub

End Class
