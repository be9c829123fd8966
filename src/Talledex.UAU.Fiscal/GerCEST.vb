' Manages CEST code records: lookup by key, listing by status, insert-or-update, validation and
' guarded deletion. Saving reads the row by key first and picks Alter or Insert by whether a row
' came back. Deletion first runs five private checks against related tables, each loading at most
' one row that carries the code. Any check that finds a row blocks the delete, and its label goes
' into one user message. Validation reports a missing or inactive code through ResultadoExecucao
' rather than by throwing, while exceptions from data access propagate to the caller.
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio

<ComClass()>
Public Class GerCEST

	''' <summary>
	''' Returns the table object even when the key matches nothing, so callers must test RowCount,
	''' as GravarCodigoCEST does, to know whether the code exists.
	''' </summary>
	Function ConsultarCESTPorChave(ByVal codigoCEST As String) As TabCEST
		Dim tabCESTRet = New TabCEST()

		Try
			tabCESTRet.LoadByPrimaryKey(codigoCEST)
			Return tabCESTRet
		Catch ex As Exception
			Throw ex
		End Try

	End Function


	''' <summary>
	''' With montarSqlParaFiltro True the query is never run: the object comes back unloaded with
	''' only the status filter set, leaving execution to the caller.
	''' </summary>
	Function ConsultarTodos(ByVal codigoStatus As Byte, Optional ByVal montarSqlParaFiltro As Boolean = False) As TabCEST

		Dim tabCESTRet As New TabCEST()

		Try
			' 2 é todos
			If codigoStatus <> 2 Then
				' The status is written into the filter as a literal rather than a parameter, so
				' codigoStatus 1 loads only rows whose AtInat_cest is 1.
				tabCESTRet.Where.AtInat_cest.Value = codigoStatus
				tabCESTRet.Where.AtInat_cest.UseParameter = False
			End If

			If montarSqlParaFiltro = False Then
				tabCESTRet.Query.Load("AND")
			End If

			Return tabCESTRet

		Catch ex As Exception
			Throw ex
		End Try
	End Function

	Function GravarCodigoCEST(ByVal Info As TabCESTInfo) As ResultadoExecucao
		Dim tabCESTAux As New TabCEST()
		Dim resultadoExecucaoRet As New ResultadoExecucao()
		resultadoExecucaoRet.Sucesso = False

		Try
			' An existing row with the same code is updated in place, and a new code is inserted.
			' Sucesso becomes True only once the write returns without throwing.
			tabCESTAux = ConsultarCESTPorChave(Info.Codigo_cest)
			If tabCESTAux.RowCount > 0 Then
				tabCESTAux.Alter(Info)
			Else
				tabCESTAux.Insert(Info)
			End If
			resultadoExecucaoRet.Sucesso = True
			Return resultadoExecucaoRet
		Catch ex As Exception
			Throw
		End Try

	End Function

	Function ValidarEExcluirCodigoCEST(ByVal codigoCEST As String) As ResultadoExecucao
		Dim resultExecucaoRet As New ResultadoExecucao()
		Dim tabCESTInfo As New TabCESTInfo()
		Dim msg As New StringBuilder()

		Try

			' verifica se existem registro amarrados, em outra tabelas, ao código .
			resultExecucaoRet = VerificarExistenciaDeRegistrosRelacionadosAoCodigoCEST(codigoCEST)

			' Sucesso False here means related records exist, and Mensagem lists the labels of the
			' tables holding them. The description is read again from the table for the message.
			If resultExecucaoRet.Sucesso = False Then

				msg.AppendLine("Não é possível excluir o código CEST [" & codigoCEST & " - " &
					ConsultarCESTPorChave(codigoCEST).Descricao_cest & "], pois existe relacionamento com o(s) registro(s):" & vbNewLine & resultExecucaoRet.Mensagem)
				' A fresh result replaces the check result, so the caller receives only the
				' composed message.
				resultExecucaoRet = New ResultadoExecucao()
				resultExecucaoRet.Mensagem = msg.ToString()
				resultExecucaoRet.Sucesso = False
			Else
				tabCESTInfo.Codigo_cest = codigoCEST
				' The info passed to the delete carries only the code and no other fields.
				ExcluirCodigoCEST(tabCESTInfo)
				resultExecucaoRet.Sucesso = True
			End If

			Return resultExecucaoRet
		Catch ex As Exception
			Throw
		End Try

	End Function


	Sub ExcluirCodigoCEST(ByVal info As TabCESTInfo)
		Try
			Using tabCESTAux As New TabCEST()
				tabCESTAux.Delete(info)
			End Using
		Catch ex As Exception
			Throw
		End Try
	End Sub


	''' <summary>
	''' This reverses the meaning of the per-table checks: Sucesso is True only when the combined
	''' Mensagem is null or empty, that is, when no table references the code. For example, if only
	''' products and outbound NF items use the code, Mensagem gathers "Produtos gerais" and "Item de
	''' NF de saída", and Sucesso is False.
	''' </summary>
	Private Function VerificarExistenciaDeRegistrosRelacionadosAoCodigoCEST(ByVal codigoCEST As String) As ResultadoExecucao

		Dim resultExecucaoRet As New ResultadoExecucao

		Try
			resultExecucaoRet.AddMensagem(VerificarInsumosGeraisPorCodigoCEST(codigoCEST).Mensagem)
			resultExecucaoRet.AddMensagem(VerificarComposicaoPorCodigoCEST(codigoCEST).Mensagem)
			resultExecucaoRet.AddMensagem(VerificarProdutosGeraisPorCodigoCEST(codigoCEST).Mensagem)
			resultExecucaoRet.AddMensagem(VerificarItensNotaFiscalEntradaPorCodigoCEST(codigoCEST).Mensagem)
			resultExecucaoRet.AddMensagem(VerificarItensNotaFiscalSaidaPorCodigoCEST(codigoCEST).Mensagem)

			resultExecucaoRet.Sucesso = (String.IsNullOrEmpty(resultExecucaoRet.Mensagem))

			Return resultExecucaoRet
		Catch ex As Exception
			Throw
		End Try

	End Function

	Private Function VerificarProdutosGeraisPorCodigoCEST(ByVal codigoCEST As String) As ResultadoExecucao
		Dim prodServAux As New PrdSrv()
		Dim resultExecucaoRet As New ResultadoExecucao()

		Try
			resultExecucaoRet.Sucesso = False

			' Only existence matters, so one row is enough. The same pattern repeats in the four
			' checks below, where Sucesso True means a referencing row was found.
			prodServAux.Query.Top = 1
			prodServAux.Where.CEST_psc.Value = codigoCEST
			prodServAux.Query.Load("AND")
			If prodServAux.RowCount > 0 Then
				resultExecucaoRet.Mensagem = "Produtos gerais"
				resultExecucaoRet.Sucesso = True
			End If

			Return resultExecucaoRet
		Catch ex As Exception
			Throw
		End Try
	End Function

	Private Function VerificarComposicaoPorCodigoCEST(ByVal codigoCEST As String) As ResultadoExecucao
		Dim composicoesAux As New Composicoes()
		Dim resultExecucaoRet As New ResultadoExecucao()

		Try
			resultExecucaoRet.Sucesso = False

			composicoesAux.Query.Top = 1
			composicoesAux.Where.CEST_comp.Value = codigoCEST
			composicoesAux.Query.Load("AND")
			If composicoesAux.RowCount > 0 Then
				resultExecucaoRet.Mensagem = "Composições gerais"
				resultExecucaoRet.Sucesso = True
			End If

			Return resultExecucaoRet
		Catch ex As Exception
			Throw
		End Try
	End Function

	Private Function VerificarInsumosGeraisPorCodigoCEST(ByVal codigoCEST As String) As ResultadoExecucao
		Dim insumosGeralAux As New InsumosGeral()
		Dim resultExecucaoRet As New ResultadoExecucao()
		Try
			resultExecucaoRet.Sucesso = False

			insumosGeralAux.Query.Top = 1
			insumosGeralAux.Where.CEST_ins.Value = codigoCEST
			insumosGeralAux.Query.Load("AND")
			If insumosGeralAux.RowCount > 0 Then
				resultExecucaoRet.Mensagem = "Insumos gerais"
				resultExecucaoRet.Sucesso = True
			End If

			Return resultExecucaoRet
		Catch ex As Exception
			Throw
		End Try
	End Function

	Private Function VerificarItensNotaFiscalEntradaPorCodigoCEST(ByVal codigoCEST As String) As ResultadoExecucao
		Dim itensNotaFiscalEntProdAux As New ItensNotaFiscalEntProduto()
		Dim resultExecucaoRet As New ResultadoExecucao()
		Try
			resultExecucaoRet.Sucesso = False

			itensNotaFiscalEntProdAux.Query.Top = 1
			itensNotaFiscalEntProdAux.Where.CEST_infep.Value = codigoCEST
			itensNotaFiscalEntProdAux.Query.Load("AND")
			If itensNotaFiscalEntProdAux.RowCount > 0 Then
				resultExecucaoRet.Mensagem = "Item de NF de entrada"
				resultExecucaoRet.Sucesso = True
			End If

			Return resultExecucaoRet
		Catch ex As Exception
			Throw
		End Try
	End Function

	Private Function VerificarItensNotaFiscalSaidaPorCodigoCEST(ByVal codigoCEST As String) As ResultadoExecucao
		Dim itensNotaFiscalProdAux As New ItensNotaFiscalProduto()
		Dim resultExecucaoRet As New ResultadoExecucao()
		Try
			resultExecucaoRet.Sucesso = False

			itensNotaFiscalProdAux.Query.Top = 1
			itensNotaFiscalProdAux.Where.CEST_infp.Value = codigoCEST
			itensNotaFiscalProdAux.Query.Load("AND")
			If itensNotaFiscalProdAux.RowCount > 0 Then
				resultExecucaoRet.Mensagem = "Item de NF de saída"
				resultExecucaoRet.Sucesso = True
			End If

			Return resultExecucaoRet
		Catch ex As Exception
			Throw
		End Try
	End Function


	Function ValidarCodigoCEST(ByVal codigoCEST As String, Optional validarCESTAtivo As Boolean = True) As ResultadoExecucao
		Dim tabcestAux As New TabCEST()
		Dim resultadoExecucao As New ResultadoExecucao
		Try
			' This filters on Codigo_cest instead of calling LoadByPrimaryKey, and RowCount then
			' tells a missing code apart from a present one.
			tabcestAux.Where.Codigo_cest.Value = codigoCEST
			tabcestAux.Query.Load("AND")

			resultadoExecucao.Sucesso = True
			If tabcestAux.RowCount > 0 Then
				' An AtInat_cest of 1 counts as inactive. When validarCESTAtivo is False, an
				' inactive code that exists still passes with Sucesso True.
				If validarCESTAtivo = True And tabcestAux.AtInat_cest = 1 Then
					resultadoExecucao.Mensagem = "Código CEST inativo!"
					resultadoExecucao.Sucesso = False
				End If
			Else
				resultadoExecucao.Mensagem = "Código CEST não cadastrado!"
				resultadoExecucao.Sucesso = False
			End If
			Return resultadoExecucao
		Catch ex As Exception
			Throw
		End Try
	End Function

End Class
