''' <summary>
''' Exposes the inherited _GraficoParametro members to COM through an AutoDual class interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class GraficoParametro
	Inherits _GraficoParametro

	Public Sub New()
		MyBase.new

	End Sub

End Class
