' Exposes _ConfigSPEDPisCofins to COM and shadows the base loadDefaultView with a direct
' LoadFromSql call that has no exception wrapper.
Imports Microsoft.VisualBasic
Imports System


<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ConfigSPEDPisCofins
	Inherits _ConfigSPEDPisCofins
	
	Public Shadows Sub loadDefaultView(ByVal sql As String)
		Me.LoadFromSql(sql)
	End Sub
End Class
