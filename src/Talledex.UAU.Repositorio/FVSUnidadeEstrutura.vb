''' <summary>
''' Exposes the inherited _FVSUnidadeEstrutura members to COM through an AutoDual class interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class FVSUnidadeEstrutura
	Inherits _FVSUnidadeEstrutura

	Public Sub New()
		MyBase.new

	End Sub

End Class
