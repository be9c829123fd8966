''' <summary>
''' Exposes the inherited _FiltroContaContabil members to COM through an AutoDual class interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class FiltroContaContabil
	Inherits _FiltroContaContabil

	Public Sub New()
		MyBase.new

	End Sub

End Class
