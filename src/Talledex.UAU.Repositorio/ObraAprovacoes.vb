' Wraps the inherited insert, alter, delete, SQL-load and primary-key load operations of
' _ObraAprovacoes in public methods that COM callers can reach. Each Catch only rethrows, so
' callers get the original exception and stack trace. ConsultarObraAprovacoesPorTipoAprovacao
' builds a one-column query filtered by the empresa and obra values, then reads that column from
' the loaded row.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ObraAprovacoes
	Inherits _ObraAprovacoes

   Public Sub Inserir(info As ObraAprovacoesInfo)
     Try
       Insert(info)

     Catch ex As Exception
       Throw
     End Try
	End Sub

   Public Sub Alterar(info As ObraAprovacoesInfo)
     Try
       Alter(info)

     Catch ex As Exception
       Throw
     End Try
   End Sub


   Public Sub Excluir(info As ObraAprovacoesInfo)
     Try
       Delete(info)

     Catch ex As Exception
       Throw
     End Try
   End Sub

   Public Sub ExcluirPorChave(empresa As Short, obra As String)
     Try
       Delete(empresa, obra)

     Catch ex As Exception
       Throw
     End Try
   End Sub

   Public Sub loadDefaultView(ByVal sql As String)

     Try
       LoadFromSql(sql)

     Catch ex As Exception
       Throw
     End Try

   End Sub

   Public Function ConsultarObraAprovacoesPorChave(empresa As Short, obra As String) As ObraAprovacoes
     Try
       MyBase.LoadByPrimaryKey(empresa, obra)
       ' Returns this same instance with the loaded row, not a new object, so the caller and this
       ' repository share one loaded state.
       Return Me
     Catch ex As Exception
       Throw
     End Try
   End Function

   Public Function ConsultarObraAprovacoesPorTipoAprovacao(empresa As Short, obra As String, tipoAprovacao As String) As String
     Try
       ' define o retorno
       Query.AddResultExpression(tipoAprovacao)
       ' define o filtro
       Where.Empresa_oa.Value = empresa
       Where.Obra_oa.Value = obra
       Query.Load("AND")
       ' Nothing covers both the no-row case and a stored null, so callers cannot tell them apart;
       ' otherwise the value comes back as its ToString text.
       If (RowCount = 0) OrElse (IsColumnNull(tipoAprovacao)) Then
         Return Nothing
       End If
       Return GetColumn(tipoAprovacao).ToString
     Catch ex As Exception
       Throw
     End Try
   End Function

 End Class
