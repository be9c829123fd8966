''' <summary>
''' Exposes the inherited _ExcluMail members to COM through an AutoDual class interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ExcluMail
	Inherits _ExcluMail

	Public Sub New()
		MyBase.New


	End Sub

End Class
