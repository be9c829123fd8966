''' <summary>
''' Exposes the inherited _GraficoConfig members to COM through an AutoDual class interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class GraficoConfig
	Inherits _GraficoConfig

	Public Sub New()
		MyBase.new

	End Sub

End Class
