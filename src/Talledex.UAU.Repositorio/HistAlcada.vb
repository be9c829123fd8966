''' <summary>
''' Exposes the inherited _HistAlcada members to COM through an AutoDual class interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class HistAlcada
	Inherits _HistAlcada

	Public Sub New()
		MyBase.new

	End Sub

End Class
