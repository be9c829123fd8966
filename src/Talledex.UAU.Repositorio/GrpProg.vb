''' <summary>
''' Exposes the inherited _GrpProg members to COM through an AutoDual class interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class GrpProg
	Inherits _GrpProg

	Public Sub New()
		MyBase.new

	End Sub

End Class
