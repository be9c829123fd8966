''' <summary>
''' Exposes the inherited _FluxoCxEstViabilidade members to COM through an AutoDual class interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class FluxoCxEstViabilidade
	Inherits _FluxoCxEstViabilidade

	Public Sub New()
		MyBase.new

	End Sub

End Class
