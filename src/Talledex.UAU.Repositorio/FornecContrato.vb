''' <summary>
''' Exposes the inherited _FornecContrato members to COM through an AutoDual class interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class FornecContrato
	Inherits _FornecContrato

	Public Sub New()
		MyBase.new

	End Sub

End Class
