''' <summary>
''' Exposes the inherited _GrupoRelacionamento members to COM through an AutoDual class interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class GrupoRelacionamento
	Inherits _GrupoRelacionamento

	Public Sub New()
		MyBase.new

	End Sub

End Class
