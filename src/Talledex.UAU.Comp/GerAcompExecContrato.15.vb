' Records, changes, deletes and reads budget-execution follow-ups (AcompExeOrcamento), totals the
' quantities already logged in PlanilhaAcServico, checks a new quantity against the budget
' structure row (EstruturaOrca), and builds the query for contract follow-ups that can be linked
' to a measurement. Every data method creates its own data object per call, so the only state kept
' on the instance is the disposed flag. RemoverAcompanhamentoMesAlterado chains two lookups and
' then either deletes a sheet row together with its follow-up, via
' ExcluirAcomExeOrcamentoPorChave, or reduces the sheet row's quantity. Every Catch rethrows the
' original exception, so callers see any database failure unchanged.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.TeldeLin
Imports Talledex.UAU.Comp.AcompContrato
Imports System.Text
Imports Newtonsoft.Json
Imports Talledex.UAU.Cobranca.Services
Imports UAU.Pessoas.Services
Imports System.Web

Partial Public Class GerAcompExecContrato
    Implements System.IDisposable

    ''' <summary>
    ''' Sucesso is set to True only after Insert returns without throwing; Mensagem and Tipo keep
    ''' their defaults, so a caller gets either a success result or an exception, never a failure
    ''' result.
    ''' </summary>
    Public Function InserirAcomExeOrcamento(ByVal infoAcompOrc As AcompExeOrcamentoInfo) As ResultadoExecucao
        Try
            Dim acompOrc As New AcompExeOrcamento
            Dim resultado As New ResultadoExecucao

            acompOrc.Insert(infoAcompOrc)

            resultado.Sucesso = True

            Return resultado
        Catch ex As Exception
            ' A bare Throw rethrows the caught exception with its stack trace intact; the
            ' Try/Catch adds no handling of its own.
            Throw
        End Try
    End Function

    Public Function AlterarAcomExeOrcamento(ByVal infoAcompOrc As AcompExeOrcamentoInfo) As ResultadoExecucao
        Try
            Dim acompOrc As New AcompExeOrcamento
            Dim resultado As New ResultadoExecucao

            ' Same contract as the insert: a returned result always has Sucesso True, and any
            ' error raised by Alter propagates.
            acompOrc.Alter(infoAcompOrc)

            resultado.Sucesso = True

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Key order is code, contract, company, the same order used by LoadByPrimaryKey below; CShort
    ''' raises an OverflowException for a company code outside the Short range before Delete runs.
    ''' </summary>
    Public Function ExcluirAcomExeOrcamentoPorChave(ByVal codigoEmpresa As Integer, ByVal numeroContrato As Integer, ByVal codigoAcomp As Integer) As ResultadoExecucao
        Try
            Dim acompOrc As New AcompExeOrcamento()
            Dim resultado As New ResultadoExecucao
            acompOrc.Delete(codigoAcomp, numeroContrato, CShort(codigoEmpresa))

            resultado.Sucesso = True

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Undoes a logged quantity for one period. If the follow-up row is missing or has no sheet
    ''' number, or no sheet row can absorb the quantity, it returns success without changing
    ''' anything; only an exception signals failure.
    ''' </summary>
    Private Function RemoverAcompanhamentoMesAlterado(ByVal empresa As Short, ByVal obra As String, ByVal orcamento As Integer, ByVal servico As String, ByVal item As String, ByVal periodo As Date, qtdeAcompanhada As Double, codAcomp As Integer) As ResultadoExecucao
        Dim acompOrc As New AcompExeOrcamento()
        Dim resultado As New ResultadoExecucao
        Dim sqlData As String = String.Empty

        Try

            ' Text values are escaped by doubling single quotes, and the date uses the MM/dd/yyyy
            ' literal form so it parses regardless of the server's day/month order; this lookup
            ' does not filter by obra.
            sqlData = $"SELECT *
                    FROM AcompExeOrcamento a
                    WHERE a.Empresa_AcOrc = {empresa}
                        AND a.NumOrca_AcOrc = {orcamento}
                        AND a.Servico_AcOrc = '{Replace(servico, "'", "''")}'
                        AND a.Item_AcOrc = '{Replace(item, "'", "''")}'
                        AND a.MesPl_AcOrc = '{periodo.ToString("MM/dd/yyyy")}'
                        AND a.CodAcomp_AcOrc = {codAcomp}"

            acompOrc.loadDefaultView(sqlData)
            ' Success is set before the early exits, so "nothing to remove" is reported as
            ' success, not as failure.
            resultado.Sucesso = True

            ' OrElse short-circuits, so the sheet number is never read from an empty result; a
            ' zero sheet number means the follow-up has no sheet row to adjust.
            If acompOrc.RowCount = 0 OrElse Dbl(acompOrc.GetColumn("NumPas_AcOrc")) = 0 Then
                Return resultado
            End If

            ' TOP 1 with Qtde_pas >= quantity and ascending order picks the smallest row that can
            ' absorb the whole quantity; with rows of 5 and 8 and a quantity of 4, the row of 5 is
            ' chosen. Str always writes a period as the decimal separator, whatever the current
            ' culture.
            sqlData = $"SELECT TOP 1 * 
                      FROM PlanilhaAcServico
                     WHERE Empresa_pas = {empresa}
                       AND Obra_pas = '{Replace(obra, "'", "''")}'
                       AND NumOrca_pas = {orcamento}
                       AND Serv_pas = '{Replace(servico, "'", "''")}'
                       AND Item_pas = '{Replace(item, "'", "''")}'
                       AND Periodo_pas = '{periodo.ToString("MM/dd/yyyy")}'
                       AND Qtde_pas >= {Str(qtdeAcompanhada)}
                       AND Num_pas = {acompOrc.GetColumn("NumPas_AcOrc")}
                       ORDER BY PlanilhaAcServico.Qtde_pas"

            Dim planilhaAcompServico As New PlanilhaAcServico()
            planilhaAcompServico.loadDefaultView(sqlData)

            If planilhaAcompServico.RowCount = 0 Then
                Return resultado
            End If

            ' This is an exact floating-point comparison. With a row of 5 and a quantity of 5,
            ' both the sheet row and the follow-up are deleted; with a row of 8, the row is kept
            ' and reduced to 3 below.
            If planilhaAcompServico.DefaultView.Fields("Qtde_pas").Value = qtdeAcompanhada Then
                planilhaAcompServico.Delete(planilhaAcompServico.GetInfoData())
                ' The contract number comes from the follow-up row loaded above, because the
                ' method receives no contract parameter.
                ExcluirAcomExeOrcamentoPorChave(empresa, acompOrc.Contrato_AcOrc, codAcomp)
                Return resultado
            End If

            Dim infoPlanilha As PlanilhaAcServicoInfo = planilhaAcompServico.GetInfoData()
            With infoPlanilha
                .Qtde_pas -= qtdeAcompanhada
            End With
            planilhaAcompServico.Alter(infoPlanilha)

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The object is returned even when no row matched the key, so callers must check RowCount
    ''' before reading its columns.
    ''' </summary>
    Public Function ConsultarAcompExeOrcamentoPorChave(ByVal codigoEmpresa As Integer, ByVal numeroContrato As Integer, ByVal codigoAcomp As Integer) As AcompExeOrcamento
        Try
            Dim acompOrc As New AcompExeOrcamento()
            acompOrc.LoadByPrimaryKey(codigoAcomp, numeroContrato, CShort(codigoEmpresa))

            Return acompOrc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sums across every period and sequence of the service/item; ISNULL makes an empty match
    ''' return 0 rather than DBNull, so CDbl does not fail.
    ''' </summary>
    Public Function ConsultarQtdeAcompanhadaOrcaPorServico(ByVal empresa As Integer, ByVal obra As String, ByVal orcamento As Integer, ByVal servico As String, ByVal item As String) As Double
        Dim planilhaAcompServico As New PlanilhaAcServico()
        Try
            Dim sql As String = $"SELECT ISNULL(SUM(PlanilhaAcServico.Qtde_pas), 0) Qtde_pas
                      FROM PlanilhaAcServico
                     WHERE Empresa_pas = {empresa}
                       AND Obra_pas = '{Replace(obra, "'", "''")}'
                       AND NumOrca_pas = {orcamento}
                       AND Serv_pas = '{Replace(servico, "'", "''")}'
                       AND Item_pas = '{Replace(item, "'", "''")}'"

            planilhaAcompServico.loadDefaultView(sql)

            Return CDbl(planilhaAcompServico.GetColumn("Qtde_pas"))

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Same total, narrowed to one structure sequence and built through the query object's Where
    ''' fields joined with AND instead of interpolated SQL text.
    ''' </summary>
    Public Function ConsultarQtdeAcompanhadaOrcaPorEstrutura(ByVal Empresa As Short, ByVal Obra As String, ByVal Orcamento As Integer, ByVal Servico As String, ByVal Item As String, ByVal Sequencia As String) As Double
        Dim planilhaAcompServico As New PlanilhaAcServico()

        Try
            With planilhaAcompServico
                .Query.AddResultColumn("ISNULL(SUM(Qtde_pas), 0)", "Qtde_pas")
                .Where.Empresa_pas.Value = Empresa
                .Where.Obra_pas.Value = Obra
                .Where.NumOrca_pas.Value = Orcamento
                .Where.Serv_pas.Value = Servico
                .Where.Item_pas.Value = Item
                .Where.Sequencia_pas.Value = Sequencia
                .Query.Load("AND")
            End With

            Return CDbl(planilhaAcompServico.GetColumn("Qtde_pas"))
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function ValidarAcompanhamentoEstruturaOrca(ByVal Empresa As Short, ByVal Obra As String, ByVal Orcamento As Integer, ByVal Servico As String, ByVal Item As String, ByVal Sequencia As String, ByVal Periodo As String, QtdeParaAcompanhar As Double, qtdeCasaDec As Byte) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim qtdeAcompanhadaEstrutura As Double
        Dim qtdeTotalEstrutura As Double
        Dim composicao As Composicoes
        Dim servComposicoes As New GerComposicoes
        Dim estruturaOrca As New EstruturaOrca

        Try
            ' The accumulated quantity is read first so that both rejection messages can show it
            ' and the remaining balance.
            qtdeAcompanhadaEstrutura = ConsultarQtdeAcompanhadaOrcaPorEstrutura(Empresa, Obra, Orcamento, Servico, Item, Sequencia)
            estruturaOrca.LoadByPrimaryKey(Empresa, Item, Orcamento, Obra, Sequencia, Servico)
            ' When no structure row exists, qtdeTotalEstrutura is still 0, so the message shows a
            ' total of 0 and a balance equal to minus the accumulated quantity; Sucesso stays
            ' False and the type is informational.
            If estruturaOrca.RowCount = 0 Then
                composicao = servComposicoes.ConsultarComposicoesPorChave(Servico)
                resultado.Mensagem = "Não há quantidade a ser acompanhada no orçamento, verifique:" & vbNewLine &
                    "Qtde. da estrutura no orçamento: " & Str(qtdeTotalEstrutura.ToString("N" & qtdeCasaDec)) & vbNewLine &
                    "Qtde. informada para acompanhar: " & Str(QtdeParaAcompanhar.ToString("N" & qtdeCasaDec)) & vbNewLine &
                    "Qtde. já acompanhada da estrutura: " & Str(qtdeAcompanhadaEstrutura.ToString("N" & qtdeCasaDec)) & vbNewLine &
                    "Qtde. saldo para acompanhamento: " & Str((qtdeTotalEstrutura - qtdeAcompanhadaEstrutura).ToString("N" & qtdeCasaDec)) & vbNewLine &
                    "Serviço: " & composicao.Cod_comp & " - " & composicao.Descr_comp & vbNewLine &
                    "Orçamento: " & Orcamento & vbNewLine &
                    "Sequência: " & Sequencia & vbNewLine &
                    "Item: " & Item
                resultado.Tipo = ResultadoExecucao.TipoMensagemResultadoExecucao.Informativa
                Return resultado
            End If

            qtdeTotalEstrutura = estruturaOrca.Qtde_eo

            ' Both sides are converted to Decimal and rounded to qtdeCasaDec places, midpoint away
            ' from zero, so that binary floating-point noise cannot cause a rejection. With 2
            ' places, a total of 10, an accumulated 7.333 and a new 2.667 sum to exactly 10.00 and
            ' pass; an accumulated 7.5 plus 2.6 gives 10.10 and is rejected.
            If Round(CDec(qtdeTotalEstrutura), qtdeCasaDec, MidpointRounding.AwayFromZero) < Round(CDec(QtdeParaAcompanhar + qtdeAcompanhadaEstrutura), qtdeCasaDec, MidpointRounding.AwayFromZero) Then
                composicao = servComposicoes.ConsultarComposicoesPorChave(Servico)
                resultado.Mensagem = "A quantidade a ser acompanhada excede a quantidade da estrutura no orçamento, verifique." & vbNewLine &
                    "Qtde. da estrutura no orçamento: " & Str(qtdeTotalEstrutura.ToString("N" & qtdeCasaDec)) & vbNewLine &
                    "Qtde. informada para acompanhar: " & Str(QtdeParaAcompanhar.ToString("N" & qtdeCasaDec)) & vbNewLine &
                    "Qtde. já acompanhada da estrutura: " & Str(qtdeAcompanhadaEstrutura.ToString("N" & qtdeCasaDec)) & vbNewLine &
                    "Qtde. saldo para acompanhamento: " & Str((qtdeTotalEstrutura - qtdeAcompanhadaEstrutura).ToString("N" & qtdeCasaDec)) & vbNewLine &
                    "Serviço: " & composicao.Cod_comp & " - " & composicao.Descr_comp & vbNewLine &
                    "Orçamento: " & Orcamento & vbNewLine &
                    "Sequência: " & Sequencia & vbNewLine &
                    "Item: " & Item
                resultado.Tipo = ResultadoExecucao.TipoMensagemResultadoExecucao.Informativa
                Return resultado
            End If

            ' No message is set on this path, so Sucesso becomes True; a message set earlier would
            ' keep it False.
            resultado.Sucesso = resultado.Mensagem.Equals("")
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Loads the rows produced by the query below into an AcompExecContrato object; the
    ''' decimal-place arguments pass straight through to that query.
    ''' </summary>
    Public Function RetornarAcompanhamentosParaVinculoEmMedicao(ByVal empresa As Short, ByVal contrato As Integer,
                                                  Optional casasDecimaisQtde As Integer = 6,
                                                  Optional casasDecimaisPreco As Integer = 6) As AcompExecContrato

        Dim acompanhamentos As New AcompExecContrato

        Try

            acompanhamentos.loadDefaultView(MontarConsultaAcompanhamentosParaVinculoEmMedicao(empresa, contrato, casasDecimaisQtde, casasDecimaisPreco))
            Return acompanhamentos
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The decimal places set the NUMERIC scale for quantity and price. The total multiplies the
    ''' values already cast and then rounds to 2 places, so 1.5 × 10.333333 = 15.4999995 becomes
    ''' 15.50. Only follow-ups with Status_aec = 1, or with no measurement code (null or 0), are
    ''' returned, newest code first. The LEFT JOINs keep follow-ups that have no matching contract
    ''' item, structure item or fiscal code. Missing fiscal data becomes 0 or an empty string,
    ''' except servFiscalCod, which can still be NULL.
    ''' </summary>
    Public Function MontarConsultaAcompanhamentosParaVinculoEmMedicao(ByVal empresa As Short, ByVal contrato As Integer,
                                                  Optional casasDecimaisQtde As Integer = 6,
                                                  Optional casasDecimaisPreco As Integer = 6) As String
        Try
            Return $"SELECT Cod_aec,
                            Etapa_aec,
                            Item_aec,
                            (Serv_aec + ' - ' + descr_itens)   AS Serv_aec,
                            CAST(Qtde_aec AS NUMERIC(18, {casasDecimaisQtde}))   AS Qtde_aec,
                            CAST(Preco_Itens AS NUMERIC(18, {casasDecimaisPreco})) AS Preco_Itens,
                            CAST((CAST(Qtde_aec AS NUMERIC(18, {casasDecimaisQtde})) * CAST(Preco_Itens AS NUMERIC(18, {casasDecimaisPreco}))) AS NUMERIC(18, 2)) AS valortotal,
                            (CAST(Porc_aec AS VARCHAR) + '%')  AS Porc,
                            Porc_aec,
                            Sequencia_aec,
                            (CAST(CodItem_aec AS VARCHAR) + '-' + Desc_cger) AS Estr_aec,
                            CodGeral_aec,
                            COALESCE(codservfiscal, 0)            codservfiscal,
                            COALESCE(descservfiscal, '')          descservfiscal,
                            servFiscalCod
                    FROM  AcompExecContrato
                    LEFT JOIN ItensContrato
                    ON Empresa_aec = Empresa_Itens
                    AND Contrato_aec = Contrato_Itens
                    AND Serv_aec = Serv_Itens
                    AND Item_aec = Item_itens
                    LEFT JOIN ItensDeEstrutura
                    ON Codigo_cger = CodItem_aec
                    LEFT JOIN (SELECT Composicoes.Cod_comp,
									   Composicoes.NumCsf_comp           codservfiscal,
				                       CodigoServicoFiscal.Descr_csf     descservfiscal,
				                       CodigoServicoFiscal.CodigoCsrf_csf servFiscalCod
			                    FROM Composicoes
			                    INNER JOIN CodigoServicoFiscal
			                    ON CodigoServicoFiscal.Num_csf = Composicoes.NumCsf_comp
                            ) SERVFISCAL ON SERVFISCAL.Cod_comp = ItensContrato.Serv_itens
                    WHERE  Empresa_aec = {empresa}
                    AND Contrato_aec = {contrato}
                    AND (Status_aec = 1 OR ISNULL(CodMed_aec, 0) = 0)
                    ORDER BY Cod_aec DESC"
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns True when the budget has no structure rows for this service and item, because
    ''' nothing then constrains the link. Otherwise it needs a non-zero sequence and a loaded
    ''' structure row whose CodItem_eo matches the follow-up's CodItem_aec.
    ''' </summary>
    Private Function VerificarEstruturaAoGravarVinculoContratoComOrca(ByVal acomp As Acompanhamento, ByVal codigoObra As String) As Boolean
        Dim estruturaBe As New EstruturaOrca
        Dim sql As New StringBuilder
        Try
            sql.Append($"SELECT * FROM EstruturaOrca
                         WHERE Empresa_eo = {acomp.Empresa_aec}
                         AND Obra_eo = '{Replace(codigoObra, "'", "''")}'
                         AND NumOrca_eo = {acomp.numeroOrcamento}
                         AND Item_eo = '{Replace(acomp.itemOrcamento, "'", "''")}'
                         AND Serv_eo = '{Replace(acomp.Serv_aec, "'", "''")}'")

            estruturaBe.LoadFromSqlRepository(sql.ToString)

            If estruturaBe.RowCount = 0 Then
                Return True
            Else
                If acomp.Sequencia_aec Is Nothing OrElse acomp.Sequencia_aec = 0 Then
                    Return False
                End If

                ' RowCount is checked again after the Filter is set, so the result depends on the
                ' rows left by the filter; the item code is compared as quoted text.
                estruturaBe.Filter = $"CodItem_eo = '{acomp.CodItem_aec}'"

                If estruturaBe.RowCount = 0 Then
                    Return False
                Else
                    Return True
                End If

            End If
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' The primary-key argument order is measurement code, contract, company, which reverses the
    ''' order of this method's parameters.
    ''' </summary>
    Public Function ConsultarMedicaoPorChave(ByVal empresa As Int16, ByVal numContrato As Integer, ByVal codMed As Integer) As Medicoes
        Dim medicao As New Medicoes
        Try

            medicao.LoadByPrimaryKey(codMed, numContrato, empresa)
            Return medicao
        Catch ex As Exception
            Throw
        End Try
    End Function

    Enum TipoAcompanhamento As Integer
        Servico = 0
        Estrutura = 1
    End Enum

    Enum TipoItemAcompanhamento As Integer
        Pai = 0
        Filho = 1
    End Enum


    ''' <summary>
    ''' Releases no resources; it only sets the flag, so calling it again does nothing more.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    ' Este código é adicionado pelo Visual Basic para implementar corretamente o padrão descartável.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere esse código. Coloque o código de limpeza em Dispose(disposing As Boolean).
        Dispose(True)
        ' SuppressFinalize stops the garbage collector from finalizing an instance that has
        ' already been disposed.
        GC.SuppressFinalize(Me)
    End Sub


End Class
