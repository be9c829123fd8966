' Validates and applies status changes on quotation simulations, and manages the automatic
' quotation PDF attachment. ValidarReprovacaoConfirmacaoCotacao checks a rejection request. It
' reads the item status with RetornarStatusConfirmacaoCotacao and builds the approval-structure
' DTO through MontarDTOEstruturaAprovacaoConfirmacaoCotacao and ConsultarItensSimuladosConfDTO.
' ReativarSimulacaoReprovada moves one simulation from status 3 back to 0 and records an internal
' comment. PodeGerarExcluirRelatorioCotacao decides whether the automatic PDF applies.
' ExcluirPdfAutomaticoCotacaoAnexo uses that decision and the name from
' RetornarNomePdfAutomaticoCotacao to remove both the attachment row and the disk file.
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Helpers.Sistema
Imports Talledex.UAU.Comp.SQLHelpers
Imports UAUADODB

Partial Public Class GerSimulacao

	''' <summary>
	''' Runs every check even after an earlier one fails and gathers their texts in mensagemErro.
	''' The result succeeds only when that text stays empty; otherwise its message is a key header
	''' followed by all the errors.
	''' </summary>
	Public Function ValidarReprovacaoConfirmacaoCotacao(empresa As Integer, obra As String, cotacao As Integer, simulacao As Integer, justificativa As String) As ResultadoExecucao

		Dim resultadoExe As New ResultadoExecucao
		Dim gerEmpresas As New GerEmpresas
		Dim gerObras As New GerObras

		Dim validadePerm As Seguranca.ValidadePermissao
		Dim mensagemErro As New StringBuilder
		Dim mensagemChave As New StringBuilder
		Dim dadosAprovacaoSml As DtoDadosAprovacaoSimulacaoConf

		' Declared as Object, so ValidarEstruturaDeAprovacao is resolved by late binding at run
		' time.
		Dim gerAprovacao As Object
		gerAprovacao = New GerAprovacao

		Try


			resultadoExe.Sucesso = False

			mensagemErro.Clear()

			'verifica se o campo justificativa esta preenchido e tem no minimo 10 caracteres

			If justificativa = "" Then
				' In VB a Nothing string compares equal to "", so a missing justification also
				' gets this message.
				mensagemErro.AppendLine("     É obrigatório o registro de uma justificativa para alterar o status da confirmação da cotação para 3 - Reprovada na confirmação por obra.")

			ElseIf (IsNothing(justificativa) OrElse justificativa.Replace(" ", "").Length < 10) Then
				' Spaces are removed before counting: "ab cd ef gh" becomes "abcdefgh", 8
				' characters, and is rejected.
				mensagemErro.AppendLine("     A justificativa é inválida, ela precisa conter pelo menos 10 caracteres, excluindo espaços em branco.")
			End If

			' Only items in status 0 or 1 can be rejected. When the simulation has no confirmation
			' items the helper returns 0, so this check passes.
			If Not {0, 1}.Contains(RetornarStatusConfirmacaoCotacao(empresa, cotacao, simulacao)) Then
				mensagemErro.AppendLine("     Só é possível alterar o status de uma confirmação de cotação para 3 - Reprovada na confirmação por obra, quando ela estiver 0 - Não confirmada ou 1 - Confirmada.")
			End If

			dadosAprovacaoSml = MontarDTOEstruturaAprovacaoConfirmacaoCotacao(empresa, obra, cotacao, simulacao)

			' The approval check replaces resultadoExe. Its message is copied out here before
			' LimparMensagem below clears it.
			resultadoExe = gerAprovacao.ValidarEstruturaDeAprovacao(dadosAprovacaoSml)

			If Not resultadoExe.Sucesso Then
				mensagemErro.AppendLine(resultadoExe.Mensagem)
			End If

			'valida se o usuario tem permissao para aprovaar cotacoes ou nao, isso pode ser configurado por menu ou ate mesmo pela tela de seguranca
			'deixando respossabilidade para o setor de cadastro
			Using gerPermissoes As New GerPermissoes
				' Permission is checked for the current user on routine ALANALISE with the
				' approval-authorization permission, scoped to the given empresa and obra.
				validadePerm = gerPermissoes.UsuarioPossuiPermissao(UAUInfra.ContextoSeguranca.UsuarioUAU, empresa, obra, "ALANALISE", EnumPermissaoUAU.Autorizacao_Aprovacao)

				If Not validadePerm.TemPermissao Then
					mensagemErro.AppendLine("")
					mensagemErro.AppendLine(validadePerm.MensValidacao)
				End If
			End Using

			' Resets the object reused from the approval check, so only the text built in this
			' method is returned and the starting state is failure.
			resultadoExe.LimparMensagem()
			resultadoExe.Sucesso = False

			If mensagemErro.ToString <> "" Then

				' Descriptions are looked up by key only on failure, and the header is placed
				' before the error lines in one message.
				mensagemChave.AppendLine("Empresa   : " & empresa & " - " & CType(gerEmpresas.ConsultarEmpresaChave(empresa), Repositorio._Empresas).Desc_emp)
				mensagemChave.AppendLine("Obra      : " & obra & " - " & CType(gerObras.ConsultarObraPorChave(empresa, obra), Repositorio._Obras).Descr_obr)
				mensagemChave.AppendLine("Cotação   : " & cotacao)
				mensagemChave.AppendLine("Simulação : " & simulacao)

				resultadoExe.AddMensagem(mensagemChave.ToString & mensagemErro.ToString)

			Else
				resultadoExe.Sucesso = True
			End If

			Return resultadoExe

		Catch ex As Exception
			Throw

		End Try

	End Function

	''' <summary>
	''' Untyped, so it returns the ResultadoExecucao as Object. It refuses when any simulation of
	''' the cotação is already approved. Then this simulation must be in status 3 and
	''' ValidarAprovacaoParaOutrasSimulacoes must pass; only then does it update, verify and log.
	''' </summary>
	Public Function ReativarSimulacaoReprovada(empresa As Integer, cotacao As Integer, simulacao As Integer)

		Dim mensagemErro As New StringBuilder
		Dim mensagemComentarioAnexo As New StringBuilder
		Dim simulacaoInfo As New SimulacoesInfo
		Dim resultadoExe As New ResultadoExecucao
		Dim gerEmpresas As New GerEmpresas

		Dim sucesso As Boolean
		Dim dados As Simulacoes
		Dim usuarioLogado As String
		Dim descTemplateComentario As String

		' Example: cotação 15, simulação 2 gives "COTACAO-15 2-15". The same text keys both the
		' comment and the link refresh.
		descTemplateComentario = String.Format("COTACAO-{0} {1}-{2}", cotacao, simulacao, cotacao)

		Dim gerAnexo As New GerAnexo
		Dim gerSimulacoes As New Simulacoes

		Try

			sucesso = True
			simulacaoInfo = New SimulacoesInfo


			simulacaoInfo = CType(ConsultarSimulacoes(empresa, cotacao, simulacao), _Simulacoes).GetInfoData

			usuarioLogado = UAUInfra.ContextoSeguranca.UsuarioUAU
			' These changes only touch the in-memory copy handed to the message builders; the
			' database is changed by the UPDATE below.
			simulacaoInfo.Aprovada_Sml = 0
			simulacaoInfo.Usr_Sml = usuarioLogado

			' With -1 as the simulation number, any row returned means the cotação already has an
			' approved simulation. The same object is later reused to run the UPDATE.
			dados = ConsultarSimulacoesComStatusAprovada(empresa, cotacao, -1)

			If Not (dados.DefaultView.EOF) Then
				resultadoExe = RetornaMensagemSimulacaoNaoAprovada(simulacaoInfo, False, "A simulação encontra-se aprovada, não sendo possível retirar o status de reprovada da simulação desejada.", "", "aprovar")
				mensagemErro.AppendLine(resultadoExe.Mensagem)
				sucesso = False
			End If

			If sucesso Then

				' This check and ValidarAprovacaoParaOutrasSimulacoes both run, so their messages
				' can be combined.
				If ConsultarSimulacoesComStatusReprovada(empresa, cotacao, simulacao).RowCount = 0 Then
					resultadoExe = RetornaMensagemSimulacaoNaoAprovada(simulacaoInfo, True, "A simulação " & simulacaoInfo.Numero_Sml & ", da cotação " & simulacaoInfo.NumCot_sml & " não se encontra 3 - Reprovada, não sendo possível reativa-la.", "", "aprovar")
					mensagemErro.AppendLine(resultadoExe.Mensagem)
					sucesso = False
				End If

				resultadoExe = ValidarAprovacaoParaOutrasSimulacoes(simulacaoInfo.Empresa_sml, simulacaoInfo.NumCot_sml, simulacaoInfo.Numero_Sml)

				If (Not resultadoExe.Sucesso) Then
					mensagemErro.AppendLine(resultadoExe.Mensagem)
					sucesso = False
				End If
			End If

			resultadoExe.LimparMensagem()

			If sucesso Then

				Dim sql As String

				' The Aprovada_Sml = 3 guard makes the update change nothing if the status moved
				' after the checks. The re-read below detects that case.
				sql = " UPDATE Simulacoes" & _
							" SET Aprovada_Sml = 0 " & _
							" WHERE Empresa_Sml = " & simulacaoInfo.Empresa_Sml & _
							" AND NumCot_Sml = " & simulacaoInfo.NumCot_Sml & _
							" AND Numero_Sml = " & simulacaoInfo.Numero_Sml & _
							" AND Aprovada_Sml = 3 "


				dados.ExecuteSql(sql)

				' Reloads the row to confirm the status is now 0; otherwise it returns failure
				' before any comment is written.
				If CType(ConsultarSimulacoes(empresa, cotacao, simulacao), _Simulacoes).GetInfoData.Aprovada_Sml <> 0 Then
					resultadoExe.Sucesso = False
					resultadoExe.Mensagem = "A simulação " & simulacaoInfo.Numero_Sml & ", da cotação " & simulacaoInfo.NumCot_sml & " não se encontra 3 - Reprovada, não sendo possível reativa-la."
					Return resultadoExe
				End If


				mensagemComentarioAnexo.AppendLine("Empresa        : " & empresa & " - " & CType(gerEmpresas.ConsultarEmpresaChave(empresa), Repositorio._Empresas).Desc_emp)
				mensagemComentarioAnexo.AppendLine("Cotação        : " & cotacao)
				mensagemComentarioAnexo.AppendLine("Simulação      : " & simulacao)
				mensagemComentarioAnexo.AppendLine("Status anterior: 3 - Reprovada na confirmação por obra")
				mensagemComentarioAnexo.AppendLine("Status atual   : Ativa")
				mensagemComentarioAnexo.AppendLine(" ")

				' Records the change as an internal comment under the upper-cased user name, then
				' refreshes the attachment links for the same key.
				gerAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, descTemplateComentario, mensagemComentarioAnexo.ToString, Now, UCase(usuarioLogado), empresa, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
				gerAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, descTemplateComentario, empresa, True)

				resultadoExe.Sucesso = True

				Return resultadoExe

			Else
				' The failure branch carries only the accumulated text. If nothing was gathered,
				' resultadoExe is returned as LimparMensagem left it.
				If mensagemErro.ToString <> "" Then
					resultadoExe.Sucesso = False
					resultadoExe.Mensagem = mensagemErro.ToString
					mensagemErro.Clear()
				End If

				Return resultadoExe

			End If

		Catch ex As Exception
			Throw
		End Try

	End Function

	''' <summary>
	''' Takes empresa as Short, so callers passing an Integer rely on implicit narrowing.
	''' </summary>
	Private Function RetornarStatusConfirmacaoCotacao(empresa As Short, cotacao As Integer, simulacao As Integer) As Byte

		Dim sql As New StringBuilder
		Dim itensSimuladosConf As New ItensSimuladosConf

		Try

			' UNION merges material and service items and drops repeated values. Items that
			' all share one status give a single row. Statuses other than 0 and 1 are
			' ordered first, so they are the one returned.
			sql.Append($"SELECT Aprovado FROM (
                         SELECT Aprovado_Simc AS Aprovado
                           FROM ItensSimuladosConf 
                          WHERE Empresa_Simc  = {empresa}
                            AND Cotacao_Simc   = {cotacao}
                            AND NumSimu_Simc   = {simulacao}
                          UNION
                         SELECT Aprovado_SimcServ  AS Aprovado
                           FROM ItensSimuladosConfServ
                          WHERE Empresa_SimcServ = {empresa}
                            AND Cotacao_SimcServ = {cotacao}
                            AND NumSimu_SimcServ = {simulacao}) AS StatusConf
                          ORDER BY CASE WHEN Aprovado IN (0, 1) THEN 1 ELSE 0 END")

			itensSimuladosConf.loadDefaultView(sql.ToString)

			If itensSimuladosConf.RowCount > 0 Then
				' Example: items with statuses 1, 1 and 3 yield rows 1 and 3. The ordering puts 3
				' first, so 3 is returned and the caller refuses the rejection.
				Return itensSimuladosConf.GetColumn("Aprovado")
			Else
				' A simulation with no confirmation items at all is treated as status 0.
				Return 0
			End If

		Catch ex As Exception
			Throw
		End Try

	End Function

	''' <summary>
	''' Fills the DTO for a rejection under process SMLACONF and structure CONFAMENTO. The purchase
	''' value comes from the Total column of the confirmed-items query. Department and role are left
	''' blank, and the obra code goes into both CodigoObra and CodigoDaObra.
	''' </summary>
	Private Function MontarDTOEstruturaAprovacaoConfirmacaoCotacao(empresa As Short, obra As String, cotacao As Integer, simulacao As Integer) As DtoDadosAprovacaoSimulacaoConf

		Dim dadosAprovacaoSml As New DtoDadosAprovacaoSimulacaoConf

		Try

			'Monta a classe dados para a aprovação da Simulacao
			Dim dadosSimulacoes = ConsultarItensSimuladosConfDTO(empresa, obra, cotacao, simulacao).DefaultView

			dadosAprovacaoSml.TipoDoProcesso = DtoDadosAprovacaoSimulacaoConf.TipoDeProcessoDaEstruturaDeAprovacao.SMLACONF
			dadosAprovacaoSml.EstruturaAprovacao = DtoDadosAprovacaoSimulacaoConf.EstrutAprov.CONFAMENTO
			dadosAprovacaoSml.Acao = EnAcao.Reprovacao
			dadosAprovacaoSml.CodigoDaEmpresa = empresa
			dadosAprovacaoSml.CodigoObra = obra
			dadosAprovacaoSml.NumeroCotacao = cotacao
			dadosAprovacaoSml.NumeroSimulacao = simulacao
			dadosAprovacaoSml.UsuarioLogado = UAUInfra.ContextoSeguranca.UsuarioUAU
			dadosAprovacaoSml.ValorSimulacaoCompra = dadosSimulacoes.Fields("Total").Value

			dadosAprovacaoSml.CodigoDepartamento = ""
			dadosAprovacaoSml.CodigoCargo = ""
			dadosAprovacaoSml.CodigoDaObra = obra

			Return dadosAprovacaoSml

		Catch ex As Exception
			Throw
		End Try

	End Function

	''' <summary>
	''' The SQL text comes from ConsultarItensSimuladosConf and is loaded into a new recordset,
	''' which the caller reads through DefaultView.
	''' </summary>
	Public Function ConsultarItensSimuladosConfDTO(empresa As Integer, obra As String, cotacao As Integer, Simulacao As Integer) As ItensSimuladosConf

		Dim sql As String
		Dim ItensSimuladosConfDTO As New ItensSimuladosConf

		Try
			sql = ConsultarItensSimuladosConf(empresa, obra, cotacao, Simulacao)

			ItensSimuladosConfDTO.loadDefaultView(sql.ToString)

			Return ItensSimuladosConfDTO

		Catch ex As Exception
			Throw
		End Try

	End Function

	''' <summary>
	''' When grouped, returns every cotação sharing the general number, with no filter on empresa.
	''' Otherwise returns the single cotação keyed by empresa and number. Both return only the key
	''' columns.
	''' </summary>
	Public Function RetonarCotacoesAgrupadas(empresa As Short,
									  cotacao As Integer,
									  cotacaoAgrupada As Boolean,
									  numCotacaoGeral As Integer) As Talledex.UAU.DAL.UAUrecordset
		Dim cotacaoVO As New Cotacao
		Try
			If cotacaoAgrupada Then
				Return cotacaoVO.LoadSqlRecordset($"SELECT Empresa_cot, Num_cot 
																							 FROM Cotacao
																							 WHERE NumCotG_cot = {numCotacaoGeral}")
			Else
				Return cotacaoVO.LoadSqlRecordset($"SELECT Empresa_cot, Num_cot 
																							 FROM Cotacao
																							 WHERE Empresa_cot = {empresa}
																							   AND Num_cot = {cotacao}")
			End If

		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Returns True when at least one cotação in scope is in status 0, or has no simulation for the
	''' given condição (the LEFT JOIN leaves s null). When not deleting, the INNER JOIN to
	''' ConfigGerais filters the rows: without WAnexarRelatorioAutomatico set to 'Sim', no row
	''' survives and the result is False. When deleting, that setting is not read.
	''' </summary>
	Public Function PodeGerarExcluirRelatorioCotacao(empresa As Short,
																									 cotacao As Integer,
																									 condicao As Integer,
																									 cotacaoAgrupada As Boolean,
																									 cotacaoGeral As Integer,
																									 excluindo As Boolean) As Boolean
		Dim simulacao As New Simulacoes
		Try
			If cotacaoAgrupada Then
				simulacao.LoadFromSqlRepository($" SELECT NULL
																							FROM Cotacao c
																							LEFT JOIN Simulacoes s ON c.Empresa_cot = s.Empresa_sml
																								AND c.Num_cot = s.NumCot_sml
																								AND s.NumCond_Sml = {condicao}
																							{If(excluindo, "", "INNER JOIN ConfigGerais  ON Configuracao_cfg = 'WAnexarRelatorioAutomatico' AND Valor_cfg = 'Sim'")}
																							WHERE NumCotG_cot = {cotacaoGeral}
																							  AND (Status_cot = 0
																									 OR s.Empresa_sml IS NULL)")
			Else
				simulacao.LoadFromSqlRepository($" SELECT NULL
																							FROM Cotacao c
																							LEFT JOIN Simulacoes s ON c.Empresa_cot = s.Empresa_sml
																							  AND c.Num_cot = s.NumCot_sml
																							  AND s.NumCond_Sml = {condicao}
																							{If(excluindo, "", "INNER JOIN ConfigGerais  ON Configuracao_cfg = 'WAnexarRelatorioAutomatico' AND Valor_cfg = 'Sim'")}
																							WHERE Empresa_cot = {empresa}
																							  AND Num_cot = {cotacao}
																							  AND (Status_cot = 0
																									 OR s.Empresa_sml IS NULL)")
			End If

			Return simulacao.RowCount > 0

		Catch ex As Exception
			Throw
		End Try
	End Function

	Public Sub ExcluirPdfAutomaticoCotacaoAnexo(empresa As Short, cotacao As Integer, condicao As Integer, caminhoPadrao As String)

		Dim arquivoVO As New ArquivoVinculado
		Dim caminho As String
		Dim identificador As String
		Dim gerAnexo As New GerAnexo

		Try
			' Does nothing unless the single cotação is in status 0 or lacks a simulation for the
			' condição. The automatic-attachment setting is skipped because excluindo is True.
			If Not PodeGerarExcluirRelatorioCotacao(empresa, cotacao, condicao, False, Nothing, True) Then Exit Sub

			' Example: caminhoPadrao "D:\Rel ", empresa 1, cotação 20, condição 3 give
			' D:\Rel\PDF_Automatico_Cotacao_1_20_3.pdf on disk. The row deleted below has
			' identifier COTACAO 1-20 and the relative path \PDF_Automatico_Cotacao_1_20_3.pdf.
			caminho = $"{Trim(caminhoPadrao)}\{RetornarNomePdfAutomaticoCotacao()}_{empresa}_{cotacao}_{condicao}.pdf"
			identificador = $"COTACAO {empresa}-{cotacao}"

			' Only rows with Origem_arq = 1 are removed, matched by the path stored without the
			' base folder. Links are refreshed before the disk file is touched.
			arquivoVO.ExecuteSql($"DELETE FROM ArquivoVinculado
																							WHERE Identificador_arq = '{identificador}'
																							AND Caminho_arq = '\{RetornarNomePdfAutomaticoCotacao()}_{empresa}_{cotacao}_{condicao}.pdf'
																							AND Origem_arq = 1
																							AND Empresa_arq = {empresa}")

			gerAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Arquivos, identificador, empresa, True)

			' A missing file is not an error, because the database cleanup has already run.
			If IO.File.Exists(caminho) Then
				IO.File.Delete(caminho)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Gives one prefix to both the disk path and the stored Caminho_arq, so the two stay
	''' identical. Untyped, so it returns Object.
	''' </summary>
	Public Function RetornarNomePdfAutomaticoCotacao()
		Try
			Return "PDF_Automatico_Cotacao"
		Catch ex As Exception
			Throw
		End Try
	End Function

#Region "IDisposable Support"

	''' <summary>
	''' Only sets disposedValue on the first call. Nothing is released here, so repeated calls
	''' change nothing.
	''' </summary>
	Protected Overridable Sub Dispose(disposing As Boolean)
		If Not disposedValue Then
			disposedValue = True
		End If
	End Sub

	''' <summary>
	''' Entry point of the dispose pattern; finalization is suppressed after Dispose(True).
	''' </summary>
	Public Sub Dispose() Implements System.IDisposable.Dispose
		Dispose(True)
		GC.SuppressFinalize(Me)
	End Sub
#End Region

	''' <summary>
	''' Holds obra, installment, delivery number, old and new dates and supplier as public fields,
	''' with no behavior.
	''' </summary>
	Private Class DadosParaAnexo
		Public obra As String
		Public parcela As Integer
		Public numEntrega As Integer
		Public dataAnterior As DateTime
		Public dataNova As DateTime
		Public fornecedor As Integer
	End Class

End Class
