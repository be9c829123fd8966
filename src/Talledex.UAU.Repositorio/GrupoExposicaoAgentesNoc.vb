''' <summary>
''' Exposes the inherited _GrupoExposicaoAgentesNoc members to COM through an AutoDual class
''' interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class GrupoExposicaoAgentesNoc
	Inherits _GrupoExposicaoAgentesNoc

	Public Sub New()
		MyBase.new

	End Sub

End Class
