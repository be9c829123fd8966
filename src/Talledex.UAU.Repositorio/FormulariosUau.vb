''' <summary>
''' Exposes the inherited _FormulariosUau members to COM through an AutoDual class interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class FormulariosUau
	Inherits _FormulariosUau

	Public Sub New()
		MyBase.new

	End Sub

End Class
