' Writes one installment's rows by building raw SQL text. AlterarContaReceber, ExcluirContaReceber
' and ExcluirContaRecebida each build one statement and run it at once through a repository
' object, which they dispose in Finally. RetornaInsert runs nothing: it gathers INSERT text for
' this installment and its child collections (receipts, conditional discount, cost and tax
' discounts, extensions, billing client) and returns it for the caller to run. Each statement
' finds the row by company, work, sale number, installment number, installment type and general
' installment number. RetornaInsert and Excluir both choose their target table from
' ParcelaRecebida.
Imports System.Text
Imports Talledex.UAU.Repositorio.DAO.Venda
Imports Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda
Imports Talledex.UAU.Vendas.Gerenciadores
Imports Talledex.UAU.Vendas.Utilitarios


Namespace ObjetosDeNegocio.Venda
    Partial Public Class Parcela
        Implements IDisposable

        ''' <summary>
        ''' Doubles each single quote so a text value can sit inside a SQL '...' literal without
        ''' closing it. Nothing comes back as Nothing, and VB string concatenation treats that as
        ''' empty, so the column gets ''.
        ''' </summary>
        Private Shared Function EscaparAspasSql(valor As String) As String
            If valor Is Nothing Then Return Nothing
            Return valor.Replace("'", "''")
        End Function

        ''' <summary>
        ''' Rewrites every column of the ContasReceber row. The WHERE clause uses the same
        ''' NumeroParcela, TipoParcela and NumeroParcelaGeral that the SET list writes, so this
        ''' method cannot change the key columns.
        ''' </summary>
        Private Sub AlterarContaReceber(empresa As Short, obra As String, numeroVenda As Int32, codigoCliente As Integer)

            Dim strSQL As New StringBuilder
            ' The repository is disposed in Finally, so it is released even when ExecuteSql
            ' throws.
            Dim managerRepositorio As New Talledex.UAU.Repositorio.ContasReceber

            Try

                strSQL.Append("UPDATE ContasReceber SET ")
                strSQL.Append("NumParc_Prc = " & NumeroParcela & ", ")
                strSQL.Append("Tipo_Prc = '" & EscaparAspasSql(TipoParcela) & "', ")
                strSQL.Append("NumParcGer_Prc = " & NumeroParcelaGeral & ", ")
                strSQL.Append("Empresa_prc = " & empresa & ", ")
                strSQL.Append("Obra_Prc = '" & EscaparAspasSql(obra) & "', ")
                strSQL.Append("NumVend_prc = " & numeroVenda & ", ")
                ' Dates go out as month/day/year text. These .Value reads have no HasValue check,
                ' unlike the optional dates further down, so each of these dates must be set
                ' before the call.
                strSQL.Append("Data_Prc = '" & DataVencimento.Value.ToString("MM/dd/yyyy") & "', ")
                ' ToString follows the current culture, so under a comma-decimal culture 1234,56
                ' comes out and is rewritten to 1234.56, the form SQL reads as a number. The same
                ' rewrite is applied to every decimal below.
                strSQL.Append("Valor_Prc = " & ValorPrincipal.ToString.Replace(",", ".") & ", ")
                strSQL.Append("Origem_Prc = " & NumeroParcelaGeral & ", ")
                strSQL.Append("Cliente_Prc = " & codigoCliente & ", ")
                strSQL.Append("DataPror_Prc = '" & DataProrrogacao.Value.ToString("MM/dd/yyyy") & "', ")
                ' The rate passes through Funcoes.Converter100PercentualPara1 before the same
                ' comma-to-period rewrite.
                strSQL.Append("JurosParc_Prc = " & (Funcoes.Converter100PercentualPara1(TaxaPrimeiroJuros).ToString.Replace(",", ".")) & ", ")
                strSQL.Append("ComoParc_Prc = '" & EscaparAspasSql(FrequenciaVencimento) & "', ")
                strSQL.Append("IdxReaj_Prc = '" & EscaparAspasSql(IndiceReajuste) & "', ")
                strSQL.Append("AmortParc_Prc = " & Amortizacao & ", ")
                strSQL.Append("BegEndParc_Prc = " & BeginEndPrice & ", ")
                strSQL.Append("DtIdxParc_Prc = '" & DataInicioReajuste.Value.ToString("MM/dd/yyyy") & "', ")
                strSQL.Append("DtJurParc_Prc = '" & DataInicioPrimeiroJuros.Value.ToString("MM/dd/yyyy") & "', ")
                strSQL.Append("Cap_Prc = '" & EscaparAspasSql(CapPrincipal) & "', ")
                strSQL.Append("TotParc_Prc = " & TotalParcelasDoGrupo & ", ")
                strSQL.Append("DtParc_Prc = '" & DataPrimeiraParcelaGrupo.Value.ToString("MM/dd/yyyy") & "', ")
                strSQL.Append("ValorResiduo_Prc = " & ValorResiduo.ToString.Replace(",", ".") & ", ")
                strSQL.Append("GrupoIdx_Prc = " & GrupoPlanoIndexador & ", ")
                strSQL.Append("GrupoParc_Prc = " & NumeroDoGrupoDaParcela & ", ")
                strSQL.Append("CapCorrecaoAtr_Prc = '" & EscaparAspasSql(CapCorrecaoAtraso) & "', ")
                strSQL.Append("CapJuros_Prc = '" & EscaparAspasSql(CapJuros) & "', ")
                strSQL.Append("CapCorrecao_Prc = '" & EscaparAspasSql(CapCorrecao) & "', ")
                strSQL.Append("CapMulta_Prc = '" & EscaparAspasSql(CapMulta) & "', ")
                strSQL.Append("CapJurosAtr_Prc = '" & EscaparAspasSql(CapJurosAtraso) & "', ")
                strSQL.Append("CapAcrescimo_Prc = '" & EscaparAspasSql(CapAcrescimo) & "', ")
                strSQL.Append("CapDesconto_Prc = '" & EscaparAspasSql(CapDesconto) & "', ")
                strSQL.Append("CapDescontoAntec_Prc = '" & EscaparAspasSql(CapDescontoAntecipacao) & "', ")
                strSQL.Append("CapTaxaBol_prc = '" & EscaparAspasSql(CapTaxaBoleto) & "', ")
                strSQL.Append("ValorTaxaBol_prc = " & ValorTaxaBoleto.ToString.Replace(",", ".") & ", ")

                ' The cost fields are written only for installment types "1" and "2". Any other
                ' type clears NumCtp_prc and Obs_Prc to NULL, so changing a cost installment's
                ' type drops its cost data.
                If (TipoParcela.Equals("1") Or TipoParcela.Equals("2")) Then
                    strSQL.Append("NumCtp_prc = " & TipoDaCusta & ", ")
                    strSQL.Append("Obs_Prc = '" & EscaparAspasSql(ObservacaoCusta) & "', ")
                Else
                    strSQL.Append("NumCtp_prc = NULL" & ", ")
                    strSQL.Append("Obs_Prc = NULL" & ", ")
                End If

                strSQL.Append("OrigemCusta_prc = " & OrigemCusta & ", ")
                strSQL.Append("CobrarMulta_prc = " & CobrarMultaCusta & ", ")
                strSQL.Append("CobrarJurosAtr_prc = " & CobrarJurosAtrasoCusta & ", ")
                strSQL.Append("CobrarTxAdm_prc = " & CobrarTaxaAdministracaoCusta & ", ")
                strSQL.Append("CobrarImposto_prc = " & CobrarImpostoCusta & ", ")
                strSQL.Append("CobrarCorrecao_prc = " & CobrarCorrecaoCusta & ", ")
                strSQL.Append("RepassarLocador_prc = " & RepassarValorLocadorCusta & ", ")
                strSQL.Append("ValDescontoCusta_prc = " & ValorDescontoCusta.ToString.Replace(",", ".") & ", ")
                strSQL.Append("CapDescontoCusta_prc = '" & EscaparAspasSql(CapDescontoCusta) & "', ")
                strSQL.Append("ValDescontoImposto_prc = " & ValorDescontoImposto.ToString.Replace(",", ".") & ", ")
                strSQL.Append("TotParcGrupo_prc = " & TotalParcelasDoGrupoInformado & ", ")
                ' The registration date is reset to today on every update, not kept from the
                ' insert.
                strSQL.Append("DataCad_Prc = '" & DateTime.Now.ToString("MM/dd/yyyy") & "', ")
                strSQL.Append("DtJurosComJuros_Prc = " & CobrarJurosPrimeiroPeriodo & ", ")

                ' The optional dates below write NULL when empty instead of throwing as the
                ' required dates above do.
                If DataInicioPeriodoAluguel.HasValue Then
                    strSQL.Append("DataIniPeriodoAluguel_prc = '" & DataInicioPeriodoAluguel.Value.ToString("MM/dd/yyyy") & "', ")
                Else
                    strSQL.Append("DataIniPeriodoAluguel_prc = NULL" & ", ")
                End If

                strSQL.Append("CapRepasse_Prc = '" & EscaparAspasSql(CapRepasse) & "', ")
                strSQL.Append("NumPcb_prc = " & PadraoCobranca & ", ")

                If DataInicioSegundoJuros.HasValue Then
                    strSQL.Append("DataSegJuros_prc = '" & DataInicioSegundoJuros.Value.ToString("MM/dd/yyyy") & "', ")
                Else
                    strSQL.Append("DataSegJuros_prc = NULL, ")
                End If

                ' A second rate of exactly 0 is stored as NULL rather than 0.
                If TaxaSegundoJuros = 0 Then
                    strSQL.Append("PorcSegJuros_prc = NULL" & ", ")
                Else
                    strSQL.Append("PorcSegJuros_prc = " & (Funcoes.Converter100PercentualPara1(TaxaSegundoJuros).ToString.Replace(",", ".")) & ", ")
                End If

                strSQL.Append("CarenciaAtraso_prc = " & DiasCarenciaMultaJurosAtraso & ", ")
                strSQL.Append("CarenciaAtrasoCorrecao_prc = " & DiasCarenciaCorrecaoAtraso & ", ")
                strSQL.Append("CobrarJurosProRata_prc = " & CobrarJurosProRata & ", ")

                ' The insurance type is kept only for type "0" installments; every other type
                ' stores NULL.
                If TipoParcela.Equals("0") Then
                    strSQL.Append("TipoSeguro_prc = " & TipoSeguro & ", ")
                Else
                    strSQL.Append("TipoSeguro_prc = NULL" & ", ")
                End If

                strSQL.Append("CobrarJurosProRataPrimeiroMes_prc = " & CobrarJurosProRataPrimeiroMes & ", ")

                ' This is the last SET item, so neither branch ends with a comma. A new column
                ' must be appended before this block, or the comma must move, or the statement
                ' will not parse.
                If Not String.IsNullOrEmpty(CapDescontoCondicional) Then
                    strSQL.Append("CapDescontoCondicional_prc = '" & EscaparAspasSql(CapDescontoCondicional) & "' ")
                Else
                    strSQL.Append("CapDescontoCondicional_prc = NULL" & " ")
                End If

                ' These six keys find the same row that ExcluirContaReceber targets.
                strSQL.Append(" WHERE Empresa_prc = " & empresa)
                strSQL.Append(" AND Obra_Prc = '" & EscaparAspasSql(obra) & "'")
                strSQL.Append(" AND NumVend_prc = " & numeroVenda)
                strSQL.Append(" AND NumParc_Prc = " & NumeroParcela)
                strSQL.Append(" AND Tipo_Prc = '" & EscaparAspasSql(TipoParcela) & "'")
                strSQL.Append(" AND NumParcGer_Prc = " & NumeroParcelaGeral)

                managerRepositorio.ExecuteSql(strSQL.ToString)


            Catch ex As Exception
                ' Rethrows with the original stack trace; Finally still disposes the repository.
                Throw
            Finally
                managerRepositorio.Dispose()
            End Try

        End Sub

        ''' <summary>
        ''' Only builds and returns the SQL text; nothing is run here. Pieces are appended in a
        ''' fixed order: the main row, the receipts, the conditional discount, the cost and tax
        ''' discounts, the extensions and then the billing client.
        ''' </summary>
        Public Function RetornaInsert(empresa As Short, obra As String, numeroVenda As Integer, codigoCliente As Integer, usuarioDaVenda As String) As Text.StringBuilder

            Dim strSQL As New StringBuilder
            Dim gerenciador As New GerVenda

            Try

                ' Sim writes a Recebidas row, its discount scoring and one insert per receipt;
                ' each receipt is handed Me so it can read this installment. Every other value
                ' writes a ContasReceber row instead.
                Select Case ParcelaRecebida

                    Case Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.SimNao.Sim

                        strSQL.Append(RetornaInsertRecebida(empresa, obra, numeroVenda, codigoCliente, usuarioDaVenda))
                        strSQL.Append(RetornaInsertRecebidasPontuacaoDesconto(empresa, obra, numeroVenda))

                        For Each recebimentoAtual In Me.Recebimentos

                            strSQL.Append(recebimentoAtual.RetornaInsertRecebimento(empresa, obra, numeroVenda, codigoCliente, Me, recebimentoAtual.HistoricoContabil, recebimentoAtual.CategControleFinancDeposito))

                        Next

                    Case Else

                        strSQL.Append(RetornaInsertAReceber(empresa, obra, numeroVenda, codigoCliente))

                End Select

                If DadosDescontoCondicional IsNot Nothing Then
                    strSQL.Append(DadosDescontoCondicional.RetornaInsert(empresa, obra, numeroVenda, NumeroParcela, NumeroParcelaGeral, TipoParcela, DataVencimento))
                End If

                ' Cost discounts are numbered 1, 2, 3… in enumeration order, so the third item
                ' gets 3. Excluir numbers them the same way, so the collection order must stay the
                ' same between insert and delete.
                Dim numeroSequencial As Integer = 0
                For Each dci As DescontoDeCustas In DescontosDeCusta
                    numeroSequencial += 1
                    strSQL.Append(dci.RetornaInsert(empresa, obra, numeroVenda, TipoParcela, NumeroParcela, NumeroParcelaGeral, numeroSequencial))
                Next

                ' Tax discounts are keyed by their own TipoImposto rather than by position.
                For Each di As DescontoDeImposto In DescontosDeImposto
                    strSQL.Append(di.RetornaInsert(empresa, obra, numeroVenda, TipoParcela, NumeroParcela, NumeroParcelaGeral, di.TipoImposto))
                Next

                Dim Sequencia As Int32 = 0
                Dim chaveBusca As String

                ' Extensions are numbered from 1 in order. The search key depends only on this
                ' installment, so every extension shares it and is told apart by Sequencia.
                For Each pror As ProrrogacaoDaParcela In Me.Prorrogacoes

                    Sequencia += 1
                    chaveBusca = Funcoes.GerarChaveProrrogacaoDeParcela(obra, numeroVenda, NumeroParcela, NumeroParcelaGeral, TipoParcela)
                    strSQL.Append(pror.RetornaInsert(empresa, chaveBusca, Sequencia))

                Next

                ' The billing-client insert is added only when ClienteCobrancaNum is set and
                ' positive; 0 skips it.
                If Not IsNothing(Me.ClienteCobrancaNum) And Me.ClienteCobrancaNum > 0 Then

                    strSQL.Append(gerenciador.RetornaSQLInsertClienteCobranca(empresa, obra, numeroVenda, NumeroParcela, NumeroParcelaGeral, TipoParcela, ClienteCobrancaNum))

                End If

                Return strSQL

            Catch ex As Exception

                Throw

            End Try

        End Function

        ''' <summary>
        ''' Deletes the ContasReceber row matched by the six keys of this installment and runs the
        ''' statement at once.
        ''' </summary>
        Private Sub ExcluirContaReceber(empresa As Short, obra As String, numeroVenda As Int32)

            Dim managerRepositorio As New Talledex.UAU.Repositorio.ContasReceber
            Dim strSQL As New StringBuilder

            Try

                strSQL.Append("DELETE FROM  ContasReceber")
                strSQL.Append(" WHERE Empresa_prc = " & empresa)
                strSQL.Append(" AND Obra_Prc = '" & EscaparAspasSql(obra) & "'")
                strSQL.Append(" AND NumVend_prc = " & numeroVenda)
                strSQL.Append(" AND NumParc_Prc = " & NumeroParcela)
                strSQL.Append(" AND Tipo_Prc = '" & EscaparAspasSql(TipoParcela) & "'")
                strSQL.Append(" AND NumParcGer_Prc = " & NumeroParcelaGeral)

                managerRepositorio.ExecuteSql(strSQL.ToString)


            Catch ex As Exception
                Throw
            Finally
                managerRepositorio.Dispose()
            End Try


        End Sub

        ''' <summary>
        ''' Same as ExcluirContaReceber but against Recebidas, whose columns use the _rec suffix.
        ''' </summary>
        Private Sub ExcluirContaRecebida(empresa As Short, obra As String, numeroVenda As Int32)

            Dim managerRepositorio As New Talledex.UAU.Repositorio.Recebidas
            Dim strSQL As New StringBuilder

            Try

                strSQL.Append("DELETE FROM  Recebidas")
                strSQL.Append(" WHERE Empresa_rec = " & empresa)
                strSQL.Append(" AND Obra_rec = '" & EscaparAspasSql(obra) & "'")
                strSQL.Append(" AND NumVend_rec = " & numeroVenda)
                strSQL.Append(" AND NumParc_rec = " & NumeroParcela)
                strSQL.Append(" AND Tipo_rec = '" & EscaparAspasSql(TipoParcela) & "'")
                strSQL.Append(" AND NumParcGer_rec = " & NumeroParcelaGeral)

                managerRepositorio.ExecuteSql(strSQL.ToString)


            Catch ex As Exception
                Throw
            Finally
                managerRepositorio.Dispose()
            End Try


        End Sub

        ''' <summary>
        ''' Deletes in this order: the conditional discount, then the main row, then the cost
        ''' discounts, then the extensions. Each step runs as soon as it is reached.
        ''' </summary>
        Public Sub Excluir(empresa As Short, obra As String, numeroVenda As Int32)

            Try

                'Exclui dados de desconto condicional
                If DadosDescontoCondicional IsNot Nothing Then
                    DadosDescontoCondicional.Excluir(empresa, obra, numeroVenda, Me.NumeroParcela, Me.NumeroParcelaGeral, Me.TipoParcela)
                End If

                ' Nao deletes from ContasReceber; any other value deletes from Recebidas.
                Select Case ParcelaRecebida
                    Case Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.SimNao.Nao
                        ExcluirContaReceber(empresa, obra, numeroVenda)
                    Case Else
                        ExcluirContaRecebida(empresa, obra, numeroVenda)
                End Select

                'Exclui dados de desconto de custa
                Dim numeroSequencial As Integer = 0
                For Each dci As DescontoDeCustas In DescontosDeCusta
                    numeroSequencial += 1
                    dci.Excluir(empresa, obra, numeroVenda, Me.TipoParcela, Me.NumeroParcela, Me.NumeroParcelaGeral, numeroSequencial)
                Next

                Dim chaveProrrogacao As String
                Dim sequencia As Integer = 0

                For Each pror As ProrrogacaoDaParcela In Me.Prorrogacoes

                    sequencia += 1
                    ' The key is built inline here, while RetornaInsert gets it from
                    ' Funcoes.GerarChaveProrrogacaoDeParcela; a change to one layout must be
                    ' matched in the other. Example: sale 15, installment 3, work "OB1", type "0"
                    ' and general number 7 give "15-3-OB1-0-7".
                    chaveProrrogacao = numeroVenda & "-" & Me.NumeroParcela & "-" & obra & "-" & TipoParcela & "-" & NumeroParcelaGeral
                    pror.Excluir(empresa, chaveProrrogacao, sequencia)

                Next

            Catch ex As Exception

                ' Deletes that ran before a failure are not undone here; the exception goes to the
                ' caller as is.
                Throw

            End Try

        End Sub

    End Class
End Namespace
