''' <summary>
''' Exposes the inherited _HierarquiaIntegrante members to COM through an AutoDual class interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class HierarquiaIntegrante
	Inherits _HierarquiaIntegrante

	Public Sub New()
		MyBase.new

	End Sub

End Class
