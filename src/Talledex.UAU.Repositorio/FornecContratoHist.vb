''' <summary>
''' Exposes the inherited _FornecContratoHist members to COM through an AutoDual class interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class FornecContratoHist
	Inherits _FornecContratoHist

	Public Sub New()
		MyBase.new

	End Sub

End Class
