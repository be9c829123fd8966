' Exposes _ConfigReconhecimentoJurosObra to COM, and its loadDefaultView loads caller SQL through
' the inherited LoadFromSql.
Imports Microsoft.VisualBasic
Imports Talledex.UAU.DAL
Imports System


<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ConfigReconhecimentoJurosObra
	Inherits _ConfigReconhecimentoJurosObra
	
	''' <summary>
	''' Shadows hides the base loadDefaultView, so a call through a base-typed reference still
	''' reaches the base version.
	''' </summary>
	Public Shadows Sub loadDefaultView(ByVal sql As String)
		Try
			Me.LoadFromSql(sql)
		Catch ex As Exception
			Throw
		End Try
	End Sub
End Class
