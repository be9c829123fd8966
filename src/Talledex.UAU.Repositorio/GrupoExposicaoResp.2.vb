''' <summary>
''' Exposes the inherited _GrupoExposicaoResp members to COM through an AutoDual class interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class GrupoExposicaoResp
	Inherits _GrupoExposicaoResp

	Public Sub New()
		MyBase.new

	End Sub

End Class
