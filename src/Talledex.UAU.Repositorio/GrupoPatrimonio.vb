''' <summary>
''' Exposes the inherited _GrupoPatrimonio members to COM through an AutoDual class interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class GrupoPatrimonio
	Inherits _GrupoPatrimonio

	Public Sub New()
		MyBase.new

	End Sub

End Class
