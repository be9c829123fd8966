''' <summary>
''' Exposes the inherited _GruposDeEmpresa members to COM through an AutoDual class interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class GruposDeEmpresa
	Inherits _GruposDeEmpresa

	Public Sub New()
		MyBase.new

	End Sub

End Class
