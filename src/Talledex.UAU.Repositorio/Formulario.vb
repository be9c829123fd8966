''' <summary>
''' Exposes the inherited _Formulario members to COM through an AutoDual class interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class Formulario
	Inherits _Formulario

	Public Sub New()
		MyBase.new

	End Sub

End Class
