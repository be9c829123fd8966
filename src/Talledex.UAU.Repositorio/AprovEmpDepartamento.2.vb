Imports System.Runtime.InteropServices

''' <summary>
''' OM 48231 - Camada lógica responsável por gerenciar as movimentações na tabela AprovEmpDepartamento
''' </summary>
''' <remarks></remarks>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class AprovEmpDepartamento
 Inherits _AprovEmpDepartamento


	'.: Construtor :.
	Public Sub New()
	End Sub

 ''' <summary>
 ''' Passes sql unchanged to LoadFromSql, and the bare Throw rethrows failures with their original
 ''' stack trace.
 ''' </summary>
 Public Sub loadDefaultView(sql As String)

  Try
   Me.LoadFromSql(sql)
  Catch ex As Exception
   Throw
  End Try

 End Sub
End Class
