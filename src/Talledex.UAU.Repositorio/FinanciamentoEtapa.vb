''' <summary>
''' Exposes the inherited _FinanciamentoEtapa members to COM through an AutoDual class interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class FinanciamentoEtapa
	Inherits _FinanciamentoEtapa

	Public Sub New()
		MyBase.new

	End Sub

End Class
