''' <summary>
''' Exposes the inherited _FormularioEstrutCons members to COM through an AutoDual class interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class FormularioEstrutCons
	Inherits _FormularioEstrutCons

	Public Sub New()
		MyBase.new

	End Sub

End Class
