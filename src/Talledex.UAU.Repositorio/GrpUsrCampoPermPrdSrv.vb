''' <summary>
''' Exposes the inherited _GrpUsrCampoPermPrdSrv members to COM through an AutoDual class interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class GrpUsrCampoPermPrdSrv
	Inherits _GrpUsrCampoPermPrdSrv

	Public Sub New()
		MyBase.new

	End Sub

End Class
