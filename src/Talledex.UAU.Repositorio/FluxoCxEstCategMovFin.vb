''' <summary>
''' Exposes the inherited _FluxoCxEstCategMovFin members to COM through an AutoDual class interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class FluxoCxEstCategMovFin
    Inherits _FluxoCxEstCategMovFin

	Public Sub New()
		MyBase.new

	End Sub

End Class
