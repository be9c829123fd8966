''' <summary>
''' Exposes the inherited _FluxoCxEstCap members to COM through an AutoDual class interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class FluxoCxEstCap
	Inherits _FluxoCxEstCap

	Public Sub New()
		MyBase.new

	End Sub

End Class
