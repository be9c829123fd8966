''' <summary>
''' Exposes the inherited _FormTipoPesq members to COM through an AutoDual class interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class FormTipoPesq
	Inherits _FormTipoPesq

	Public Sub New()
		MyBase.new

	End Sub

End Class
