''' <summary>
''' Exposes the inherited _FecharEmpRhFolhaObra members to COM through an AutoDual class interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class FecharEmpRhFolhaObra
	Inherits _FecharEmpRhFolhaObra

	Public Sub New()
		MyBase.new

	End Sub

End Class
