''' <summary>
''' Exposes the inherited _FVSUnidade members to COM through an AutoDual class interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class FVSUnidade
	Inherits _FVSUnidade

	Public Sub New()
		MyBase.new

	End Sub

End Class
