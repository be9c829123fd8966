' Builds a filtered SELECT on AprovEmpresa from an info object and loads the result through
' loadDefaultView.
Imports System.Runtime.InteropServices

''' <summary>
''' OM 47276 - Camada lógica responsável por gerenciar as movimentações na tabela AprovEmpresa
''' </summary>
''' <remarks></remarks>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class AprovEmpresa
 Inherits _AprovEmpresa


	'.: Construtor :.
	Public Sub New()
	End Sub

 Public Sub loadDefaultView(sql As String)

  Try
   Me.LoadFromSql(sql)
  Catch ex As Exception
   Throw
  End Try

 End Sub

 Public Sub Consultar(info As AprovEmpresaInfo)

  Try

   Dim strSQL As String = String.Format("SELECT * FROM AprovEmpresa WHERE Empresa_ApEmp = {0} AND Tipo_ApEmp = {1} ", info.Empresa_ApEmp, info.Tipo_ApEmp)

   ' A null or empty Obra_ApEmp drops the obra filter, so every obra for that company and type is
   ' returned; a single quote is doubled, so O'K is sent as 'O''K'.
   If Not String.IsNullOrEmpty(info.Obra_ApEmp) Then
    strSQL &= String.Format(" And Obra_ApEmp = '{0}'", info.Obra_ApEmp.Replace("'", "''"))
   End If

   Me.loadDefaultView(strSQL.ToString())


  Catch ex As Exception
   Throw
  End Try
 End Sub
End Class
