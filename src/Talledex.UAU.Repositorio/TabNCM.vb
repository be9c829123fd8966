' ConsultarPorChave turns an integer code into its string form, so 42 becomes "42", and passes it
' to the inherited LoadByPrimaryKey.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Componente.CustomForms

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class TabNCM
	Inherits _TabNCM

	Public Sub ConsultarPorChave(ByVal codigo As Integer)
		Try
			LoadByPrimaryKey(CStr(codigo))
		Catch ex As Exception
			Throw
		End Try
	End Sub
End Class
