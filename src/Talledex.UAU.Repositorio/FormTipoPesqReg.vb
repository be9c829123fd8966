''' <summary>
''' Exposes the inherited _FormTipoPesqReg members to COM through an AutoDual class interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class FormTipoPesqReg
	Inherits _FormTipoPesqReg

	Public Sub New()
		MyBase.new

	End Sub

End Class
