''' <summary>
''' Exposes the inherited _ExtratoAuditoriaLanc members to COM through an AutoDual class interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ExtratoAuditoriaLanc
	Inherits _ExtratoAuditoriaLanc

	Public Sub New()
		MyBase.New


    End Sub

End Class
