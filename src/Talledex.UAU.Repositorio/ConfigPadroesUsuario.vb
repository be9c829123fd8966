' Adds a Delete to the COM-visible _ConfigPadroesUsuario that removes ConfigPadroesUsuario rows
' matching a login, a control number and a flag.
Imports Microsoft.VisualBasic
Imports System


<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ConfigPadroesUsuario
	Inherits _ConfigPadroesUsuario
	
	Public Sub Delete(ByVal loginUsr_cfg As String, ByVal userControl_cfg As Short, ByVal flagPadrao As Short)
		Dim sqlDel As String = String.Empty
		Try
			' A null login becomes empty and single quotes are doubled, so a'b is sent as 'a''b'.
			' Both Short values are formatted as plain numbers.
			sqlDel = String.Format("DELETE FROM ConfigPadroesUsuario WHERE loginUsr_cfg = '{0}' AND userControl_cfg = {1} AND flagPadrao_cfg = {2}", If(loginUsr_cfg, String.Empty).Replace("'", "''"), userControl_cfg, flagPadrao)
			Me.ExecuteSql(sqlDel)
		Catch ex As Exception
			Throw
		End Try
	End Sub
End Class
