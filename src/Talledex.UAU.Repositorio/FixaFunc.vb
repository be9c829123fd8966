''' <summary>
''' Exposes the inherited _FixaFunc members to COM through an AutoDual class interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class FixaFunc
	Inherits _FixaFunc

	Public Sub New()
		MyBase.new

	End Sub

End Class
