''' <summary>
''' Exposes the inherited _HistCargos members to COM through an AutoDual class interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class HistCargos
	Inherits _HistCargos

	Public Sub New()
		MyBase.new

	End Sub

End Class
