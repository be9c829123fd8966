''' <summary>
''' Exposes the inherited _GrauInstrucao members to COM through an AutoDual class interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class GrauInstrucao
	Inherits _GrauInstrucao

	Public Sub New()
		MyBase.new

	End Sub

End Class
