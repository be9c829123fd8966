''' <summary>
''' Exposes the inherited _Hierarquia members to COM through an AutoDual class interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class Hierarquia
	Inherits _Hierarquia

	Public Sub New()
		MyBase.new

	End Sub

End Class
