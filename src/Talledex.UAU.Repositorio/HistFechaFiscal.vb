''' <summary>
''' Exposes the inherited _HistFechaFiscal members to COM through an AutoDual class interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class HistFechaFiscal
	Inherits _HistFechaFiscal

	Public Sub New()
		MyBase.new

	End Sub

End Class
