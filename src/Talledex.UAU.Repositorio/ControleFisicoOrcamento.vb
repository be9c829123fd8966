' Exposes _ControleFisicoOrcamento to COM and adds loadDefaultView, which passes caller SQL to the
' inherited LoadFromSql.
Imports Microsoft.VisualBasic
Imports System


<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ControleFisicoOrcamento
	Inherits _ControleFisicoOrcamento
	
	Public Sub loadDefaultView(ByVal sql As String)
		Try
			Me.LoadFromSql(sql)
		Catch ex As Exception
			' Rethrows the exception unchanged, so the original stack trace is kept.
			Throw
		End Try
	End Sub
End Class
