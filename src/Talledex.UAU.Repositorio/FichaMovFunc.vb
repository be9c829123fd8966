''' <summary>
''' Exposes the inherited _FichaMovFunc members to COM through an AutoDual class interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class FichaMovFunc
	Inherits _FichaMovFunc

	Public Sub New()
		MyBase.new

	End Sub

End Class
