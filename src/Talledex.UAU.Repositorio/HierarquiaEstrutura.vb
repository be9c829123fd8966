''' <summary>
''' Exposes the inherited _HierarquiaEstrutura members to COM through an AutoDual class interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class HierarquiaEstrutura
	Inherits _HierarquiaEstrutura

	Public Sub New()
		MyBase.new

	End Sub

End Class
