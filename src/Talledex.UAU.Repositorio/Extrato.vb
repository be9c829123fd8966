''' <summary>
''' Exposes the inherited _Extrato members to COM through an AutoDual class interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class Extrato
	Inherits _Extrato

	Public Sub New()
		MyBase.New


	End Sub

End Class
