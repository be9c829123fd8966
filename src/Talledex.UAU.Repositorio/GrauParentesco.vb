''' <summary>
''' Exposes the inherited _GrauParentesco members to COM through an AutoDual class interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class GrauParentesco
	Inherits _GrauParentesco

	Public Sub New()
		MyBase.new

	End Sub

End Class
