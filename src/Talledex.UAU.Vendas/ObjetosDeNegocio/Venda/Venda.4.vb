' Builds the SQL text that records a sale in VendasRecebidas, and gathers into one caller-supplied
' StringBuilder the INSERT batch for a sale and its customers, items and parameters.
' RetornaInsertRecebida follows the column order and most of the value rules of
' RetornaInsertAReceber, but for _VRec columns. It quotes text through FormatarLiteralSql, which
' doubles single quotes. SalvarTabelasDuplicadas uses its two flags to choose which of the two
' sale-table inserts to include. It then appends each child's own RetornaInsert, passing the
' sale's Empresa, Obra and Numero and both flags. Nothing here runs against the database; the
' result is text appended to the caller's builder.
Imports System.Text
Imports System.Xml.Serialization
Imports Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda
Imports Talledex.UAU.Vendas.Interfaces.Dals
Imports Talledex.UAU.Vendas.Interfaces.Services
Imports Talledex.UAU.Vendas.Utilitarios
Imports Talledex.UAU.Vendas.Utilitarios.Funcoes
Namespace ObjetosDeNegocio.Venda
    Partial Public Class Venda
        Implements IDisposable

#Region "Metodos"

#Region "Gerar Update/Insert da Venda"

#Region "Gerar Registro"

        ''' <summary>
        ''' Builds one INSERT into VendasRecebidas for this sale and returns the builder without
        ''' running it. The column list and the VALUES list match by position only, so a column
        ''' added, removed or moved needs the matching change among the appended values. Values the
        ''' model lacks go in as NULL, and some columns start at a fixed 0 or 1. Text is quoted
        ''' after FormatarLiteralSql doubles its single quotes.
        ''' </summary>
        Private Function RetornaInsertRecebida() As StringBuilder
            Dim SQLInsert As New StringBuilder

            Try
                SQLInsert.AppendLine(" INSERT INTO VendasRecebidas ")
                SQLInsert.AppendLine(" ( ")
                SQLInsert.AppendLine("   Empresa_VRec ")
                SQLInsert.AppendLine(" , Obra_VRec ")
                SQLInsert.AppendLine(" , Num_VRec ")
                SQLInsert.AppendLine(" , Contrato_VRec ")
                SQLInsert.AppendLine(" , Vendedor_VRec ")
                SQLInsert.AppendLine(" , Cliente_VRec ")
                SQLInsert.AppendLine(" , ValorTot_VRec ")
                SQLInsert.AppendLine(" , Juros_VRec ")
                SQLInsert.AppendLine(" , Multa_VRec ")
                SQLInsert.AppendLine(" , Desconto_VRec ")
                SQLInsert.AppendLine(" , User_VRec ")
                SQLInsert.AppendLine(" , IntExt_VRec ")
                SQLInsert.AppendLine(" , Data_VRec ")
                SQLInsert.AppendLine(" , Status_VRec ")
                SQLInsert.AppendLine(" , UserStatus_VRec ")
                SQLInsert.AppendLine(" , Acrescimo_VRec ")
                SQLInsert.AppendLine(" , PlanoIndexador_VRec ")
                SQLInsert.AppendLine(" , JurContrato_VRec ")
                SQLInsert.AppendLine(" , StatusEscritura_VRec ")
                SQLInsert.AppendLine(" , StatusCobranca_VRec ")
                SQLInsert.AppendLine(" , VlrCorretagem_VRec ")
                SQLInsert.AppendLine(" , VlrLiberarCorretor_VRec ")
                SQLInsert.AppendLine(" , ReajusteAnual_VRec ")
                SQLInsert.AppendLine(" , GerarResiduo_VRec ")
                SQLInsert.AppendLine(" , CarenciaAtraso_VRec ")
                SQLInsert.AppendLine(" , RetroagirIdx_VRec ")
                SQLInsert.AppendLine(" , DataBaseResiduo_VRec ")
                SQLInsert.AppendLine(" , CorrecaoAtr_VRec ")
                SQLInsert.AppendLine(" , CorrecaoProRata_VRec ")
                SQLInsert.AppendLine(" , DataCessao_VRec ")
                SQLInsert.AppendLine(" , DataCancel_VRec ")
                SQLInsert.AppendLine(" , CodDvg_VRec ")
                SQLInsert.AppendLine(" , NumFin_VRec ")
                SQLInsert.AppendLine(" , AniversarioContr_VRec ")
                SQLInsert.AppendLine(" , CobrarTaxaBol_VRec ")
                SQLInsert.AppendLine(" , DataCad_VRec ")
                SQLInsert.AppendLine(" , ObraFiscal_VRec ")
                SQLInsert.AppendLine(" , TipoVenda_VRec ")
                SQLInsert.AppendLine(" , DiaRepasse_VRec ")
                SQLInsert.AppendLine(" , ValProvisaoCurto_VRec ")
                SQLInsert.AppendLine(" , ValProvisaoLongo_VRec ")
                SQLInsert.AppendLine(" , CapProvisaoCurto_VRec ")
                SQLInsert.AppendLine(" , CapProvisaoLongo_VRec ")
                SQLInsert.AppendLine(" , CarenciaAtrasoCorrecao_VRec ")
                SQLInsert.AppendLine(" , AntecipaCorrecao_VRec ")
                SQLInsert.AppendLine(" , CobrarJurosRecPosChave_VRec ")
                SQLInsert.AppendLine(" , DataIniContrato_VRec ")
                SQLInsert.AppendLine(" , DataFimContrato_VRec ")
                SQLInsert.AppendLine(" , TipoFianca_VRec ")
                SQLInsert.AppendLine(" , Txt1Fianca_VRec ")
                SQLInsert.AppendLine(" , Txt2Fianca_VRec ")
                SQLInsert.AppendLine(" , Txt3Fianca_VRec ")
                SQLInsert.AppendLine(" , DataFianca_VRec ")
                SQLInsert.AppendLine(" , ValFianca_VRec ")
                SQLInsert.AppendLine(" , NomeSegIncendio_VRec ")
                SQLInsert.AppendLine(" , ApoliceSegIncendio_VRec ")
                SQLInsert.AppendLine(" , ValSegIncendio_VRec ")
                SQLInsert.AppendLine(" , DataVencSegIncendio_VRec ")
                SQLInsert.AppendLine(" , MultaFracionada_VRec ")
                SQLInsert.AppendLine(" , AntecipaJurosLinear_VRec ")
                SQLInsert.AppendLine(" , ValDescontoImposto_VRec ")
                SQLInsert.AppendLine(" , PeriodoMesReajuste_VRec ")
                SQLInsert.AppendLine(" , HistLanc_VRec ")
                SQLInsert.AppendLine(" , HistLancRec_VRec ")
                SQLInsert.AppendLine(" , HistLancJurosCorrecao_VRec ")
                SQLInsert.AppendLine(" , ZerarCorrecaoNegativa_VRec ")
                SQLInsert.AppendLine(" , JuroAtrasoMensal_VRec ")
                SQLInsert.AppendLine(" , CorrecaoCrescente_VRec ")
                SQLInsert.AppendLine(" , SPEDPisCofins_VRec ")
                SQLInsert.AppendLine(" , RET_vrec ")
                SQLInsert.AppendLine(" , NumRet_vrec ")
                SQLInsert.AppendLine(" , ContratoCEF_VRec ")
                SQLInsert.AppendLine(" , Atividade_VRec ")
                SQLInsert.AppendLine(" , ValProvisaoCurtoBaixa_VRec ")
                SQLInsert.AppendLine(" , ValProvisaoLongoBaixa_VRec ")
                SQLInsert.AppendLine(" , ValProvisaoCurtoCessao_VRec ")
                SQLInsert.AppendLine(" , ValProvisaoLongoCessao_VRec ")
                SQLInsert.AppendLine(" , CapProvisaoCurtoBaixa_VRec ")
                SQLInsert.AppendLine(" , CapProvisaoLongoBaixa_VRec ")
                SQLInsert.AppendLine(" , HistLancBaixaProvisao_VRec ")
                SQLInsert.AppendLine(" , CorrecaoAtrasoPerson_VRec ")
                SQLInsert.AppendLine(" , Validador_VRec ")
                SQLInsert.AppendLine(" , JurosAnual_VRec ")
                SQLInsert.AppendLine(" , PeriodoMesJuros_VRec ")
                SQLInsert.AppendLine(" , ValPrestServico_VRec ")
                SQLInsert.AppendLine(" , AnteciparCorrecaoProxPer_VRec ")
                SQLInsert.AppendLine(" , Adiantamento_VRec ")
                SQLInsert.AppendLine(" , AlmoxCentral_VRec ")
                SQLInsert.AppendLine(" , NumCsf_VRec")
                SQLInsert.AppendLine(" , UtilizarDescUltimaParc_VRec")
                SQLInsert.AppendLine(" , Anexos_VRec")
                SQLInsert.AppendLine(" ) ")
                SQLInsert.AppendLine(" VALUES ")
                SQLInsert.AppendLine(" ( ")
                ' From here each block appends exactly one value, in the column order above,
                ' starting with Empresa_VRec.
                SQLInsert.AppendFormat("    {0} ", Empresa)
                ' Obra and ObraFiscal are written without an empty check. A Nothing value becomes
                ' the empty literal '' through FormatarLiteralSql rather than NULL.
                SQLInsert.AppendFormat(" , '{0}'", FormatarLiteralSql(Obra))
                SQLInsert.AppendFormat(" ,  {0} ", Numero)
                SQLInsert.AppendFormat(" ,  {0} ", ContratoDeMedicao)

                ' A seller code of 0 and a missing code both store NULL; only a code that has a
                ' value and is nonzero is written.
                If CodigoVendedor.HasValue AndAlso CodigoVendedor <> 0 Then
                    SQLInsert.AppendFormat(" ,  {0} ", CodigoVendedor)
                Else
                    SQLInsert.AppendLine("   ,   NULL ")
                End If


                ' ClientePrincipal() is called once for the test and again for the value written.
                ' A result of 0 means no main customer and stores NULL.
                If ClientePrincipal() = 0 Then
                    SQLInsert.AppendLine("   ,   NULL ")
                Else
                    SQLInsert.AppendFormat(" ,  {0} ", ClientePrincipal)
                End If

                ' Amounts are turned to text in the current culture. Replacing a comma with a dot
                ' keeps a value such as 99,5 from being read by SQL as two separate values. Every
                ' amount below takes the same step.
                SQLInsert.AppendFormat(" ,  {0} ", ValorTotal.ToString.Replace(",", "."))
                ' Juros_VRec and Multa_VRec receive the result of
                ' Funcoes.Converter100PercentualPara1, not the raw model percentage.
                SQLInsert.AppendFormat(" ,  {0} ", Funcoes.Converter100PercentualPara1(PercentualJurosAtraso).ToString.Replace(",", "."))
                SQLInsert.AppendFormat(" ,  {0} ", Funcoes.Converter100PercentualPara1(Multa).ToString.Replace(",", "."))
                SQLInsert.AppendFormat(" ,  {0} ", Desconto.ToString.Replace(",", "."))

                ' Both an empty Usuario and Nothing store NULL.
                If Not String.IsNullOrEmpty(Usuario) Then
                    SQLInsert.AppendFormat(" , '{0}'", FormatarLiteralSql(Usuario))
                Else
                    SQLInsert.AppendLine("   ,   NULL ")
                End If

                ' IntExt_VRec is fixed to 'E'. Three lines down, UserStatus_VRec is fixed to NULL.
                SQLInsert.AppendLine("   ,  'E'")
                ' DataDaVenda, DataBaseResiduo, DataDeCadastro, DataInicioContrato and
                ' DataFimContrato are read through .Value with no check. Each must have a value,
                ' or InvalidOperationException is thrown before the builder is returned. All dates
                ' are written month first, as in 03/15/2024.
                SQLInsert.AppendFormat(" , '{0}'", DataDaVenda.Value.ToString("MM/dd/yyyy"))
                SQLInsert.AppendFormat(" ,  {0} ", StatusVenda & "")
                SQLInsert.AppendLine("   ,   NULL ")
                SQLInsert.AppendFormat(" ,  {0} ", Acrescimo.ToString.Replace(",", "."))
                ' PlanoIndexador_VRec stores only a 1 or 0 flag taken from PossuiPlanoIndexador().
                If PossuiPlanoIndexador() Then
                    SQLInsert.AppendLine("   ,   1 ")
                Else
                    SQLInsert.AppendLine("   ,   0 ")
                End If
                SQLInsert.AppendFormat(" ,  {0} ", ContinuarCobrandoJurosContratualAoAtrasarParcela & "")
                ' A missing collection and an empty one both store NULL. Otherwise the text from
                ' PreparaStatusDaEscrituraParaGravacao is written inside quotes. StatusCobranca
                ' below follows the same rule.
                If StatusEscritura IsNot Nothing AndAlso Not StatusEscritura.Count.Equals(0) Then
                    SQLInsert.AppendFormat(" , '{0}'", PreparaStatusDaEscrituraParaGravacao)
                Else
                    SQLInsert.AppendLine("   ,   NULL ")
                End If
                If StatusCobranca IsNot Nothing AndAlso Not StatusCobranca.Count.Equals(0) Then
                    SQLInsert.AppendFormat(" , '{0}'", PreparaStatusDeCobrancaParaGravacao)
                Else
                    SQLInsert.AppendLine("   ,   NULL ")
                End If
                ' VlrCorretagem_VRec and VlrLiberarCorretor_VRec always start at 0 here.
                SQLInsert.AppendLine("   ,   0 ")
                SQLInsert.AppendLine("   ,   0 ")
                SQLInsert.AppendFormat(" ,  {0} ", PossuiReajusteAnual)
                SQLInsert.AppendFormat(" ,  {0} ", GerarResiduo)
                SQLInsert.AppendFormat(" ,  {0} ", CarenciaAtraso)
                SQLInsert.AppendFormat(" ,  {0} ", QuantidadeMesesRetroagirCorrecao)
                SQLInsert.AppendFormat(" , '{0}'", DataBaseResiduo.Value.ToString("MM/dd/yyyy"))
                SQLInsert.AppendFormat(" ,  {0} ", PossuiCorrecaoPorAtraso)
                SQLInsert.AppendFormat(" ,  {0} ", PossuiCorrecaoProRata)
                ' Is Nothing is tested first, so the OrElse never reaches .Value on an empty date.
                ' A date equal to CDate("#12:00:00 AM#") also counts as no date and stores NULL.
                ' DataCancelamento, DataDaFianca and DataVencimentoSeguroIncendio follow the same
                ' rule.
                If DataCessaoDeDireito Is Nothing OrElse DataCessaoDeDireito = CDate("#12:00:00 AM#") Then
                    SQLInsert.AppendLine("   ,   NULL ")
                Else
                    SQLInsert.AppendFormat(" , '{0}'", DataCessaoDeDireito.Value.ToString("MM/dd/yyyy"))
                End If

                If DataCancelamento Is Nothing OrElse DataCancelamento = CDate("#12:00:00 AM#") Then
                    SQLInsert.AppendLine("   ,   NULL ")
                Else
                    SQLInsert.AppendFormat(" , '{0}'", DataCancelamento.Value.ToString("MM/dd/yyyy"))
                End If

                ' Any nonzero code is written, negative codes included. Only 0 and Nothing store
                ' NULL.
                If CodigoDeDivulgacao IsNot Nothing AndAlso Not CodigoDeDivulgacao = 0 Then
                    SQLInsert.AppendFormat(" ,  {0} ", CodigoDeDivulgacao)
                Else
                    SQLInsert.AppendLine("   ,   NULL ")
                End If

                ' Here CodigoFinalidade only needs to be nonzero, while RetornaInsertAReceber
                ' writes it only when it is above 0. A code of -3 is therefore stored in
                ' VendasRecebidas but becomes NULL in Vendas.
                If CodigoFinalidade IsNot Nothing AndAlso Not CodigoFinalidade = 0 Then
                    SQLInsert.AppendFormat(" ,  {0} ", CodigoFinalidade)
                Else
                    SQLInsert.AppendLine("   ,   NULL ")
                End If

                ' AniversarioContr_VRec always starts at 0.
                SQLInsert.AppendLine("   ,   0 ")
                SQLInsert.AppendFormat(" ,  {0} ", CobrarTaxaDeBoleto & "")
                SQLInsert.AppendFormat(" , '{0}'", DataDeCadastro.Value.ToString("MM/dd/yyyy"))
                SQLInsert.AppendFormat(" , '{0}'", FormatarLiteralSql(ObraFiscal))
                SQLInsert.AppendFormat(" ,  {0} ", TipoDeVenda & "")
                SQLInsert.AppendFormat(" ,  {0} ", DiaDoRepasse)
                SQLInsert.AppendFormat(" ,  {0} ", ValorProvisaoCurto.ToString.Replace(",", "."))
                SQLInsert.AppendFormat(" ,  {0} ", ValorProvisaoLongo.ToString.Replace(",", "."))

                If String.IsNullOrEmpty(CapProvisaoCurto) Then
                    SQLInsert.AppendLine("   ,   NULL ")
                Else
                    SQLInsert.AppendFormat(" , '{0}'", FormatarLiteralSql(CapProvisaoCurto))
                End If

                If String.IsNullOrEmpty(CapProvisaoLongo) Then
                    SQLInsert.AppendLine("   ,   NULL ")
                Else
                    SQLInsert.AppendFormat(" , '{0}'", FormatarLiteralSql(CapProvisaoLongo))
                End If

                SQLInsert.AppendFormat(" ,  {0} ", DiasCarenciaCorrecaoPorAtraso)
                SQLInsert.AppendFormat(" ,  {0} ", AnteciparCorrecao)
                SQLInsert.AppendFormat(" ,  {0} ", CobrarJurosPosChave & "")
                ' Unlike the optional dates, the contract start and end dates have no NULL branch.
                ' Both are always written as month-first literals, so both must be set.
                SQLInsert.AppendFormat(" , '{0}'", DataInicioContrato.Value.ToString("MM/dd/yyyy"))
                SQLInsert.AppendFormat(" , '{0}'", DataFimContrato.Value.ToString("MM/dd/yyyy"))
                ' TipoDeVenda Venda or Revenda writes a fixed 1 to TipoFianca_VRec and ignores
                ' TipoDeFianca. Any other sale type stores TipoDeFianca.
                If TipoDeVenda.Equals(Enumeradores.EnumeradoresVenda.TipoDeVenda.Venda) OrElse
                        TipoDeVenda.Equals(Enumeradores.EnumeradoresVenda.TipoDeVenda.Revenda) Then
                    SQLInsert.AppendLine("   ,   1 ")
                Else
                    SQLInsert.AppendFormat(" ,  {0} ", TipoDeFianca & "")
                End If
                ' Each guarantee text stores NULL when it is empty or Nothing. Otherwise it is
                ' quoted with its quotes doubled. The fire insurance name and policy below work
                ' the same way.
                If String.IsNullOrEmpty(DadosDaFianca1) Then
                    SQLInsert.AppendLine("   , NULL ")
                Else
                    SQLInsert.AppendFormat(" , '{0}'", FormatarLiteralSql(DadosDaFianca1))
                End If
                If String.IsNullOrEmpty(DadosDaFianca2) Then
                    SQLInsert.AppendLine("   , NULL ")
                Else
                    SQLInsert.AppendFormat(" , '{0}'", FormatarLiteralSql(DadosDaFianca2))
                End If
                If String.IsNullOrEmpty(DadosDaFianca3) Then
                    SQLInsert.AppendLine("   , NULL ")
                Else
                    SQLInsert.AppendFormat(" , '{0}'", FormatarLiteralSql(DadosDaFianca3))
                End If
                If DataDaFianca Is Nothing OrElse DataDaFianca = CDate("#12:00:00 AM#") Then
                    SQLInsert.AppendLine("   ,   NULL ")
                Else
                    SQLInsert.AppendFormat(" , '{0}'", DataDaFianca.Value.ToString("MM/dd/yyyy"))
                End If
                SQLInsert.AppendFormat(" ,  {0} ", ValorDaFianca.ToString.Replace(",", "."))
                If String.IsNullOrEmpty(NomeSeguroIncendio) Then
                    SQLInsert.AppendLine("   , NULL ")
                Else
                    SQLInsert.AppendFormat(" , '{0}'", FormatarLiteralSql(NomeSeguroIncendio))
                End If
                If String.IsNullOrEmpty(ApoliceSeguroIncendio) Then
                    SQLInsert.AppendLine("   , NULL ")
                Else
                    SQLInsert.AppendFormat(" , '{0}'", FormatarLiteralSql(ApoliceSeguroIncendio))
                End If
                SQLInsert.AppendFormat(" ,  {0} ", ValorSeguroIncendio.ToString.Replace(",", "."))
                If DataVencimentoSeguroIncendio Is Nothing OrElse DataVencimentoSeguroIncendio = CDate("#12:00:00 AM#") Then
                    SQLInsert.AppendLine("   ,   NULL ")
                Else
                    SQLInsert.AppendFormat(" , '{0}'", DataVencimentoSeguroIncendio.Value.ToString("MM/dd/yyyy"))
                End If
                SQLInsert.AppendFormat(" ,  {0} ", CobrarMultaFracionada & "")
                SQLInsert.AppendFormat(" ,  {0} ", AnteciparJurosLinear)
                SQLInsert.AppendFormat(" ,  {0} ", ValorDescontoImposto.ToString.Replace(",", "."))
                SQLInsert.AppendFormat(" ,  {0} ", PeriodoDeReajuste)
                If String.IsNullOrEmpty(HistoricoLancamentoContabilVenda) Then
                    SQLInsert.AppendLine("   , NULL ")
                Else
                    SQLInsert.AppendFormat(" , '{0}'", FormatarLiteralSql(HistoricoLancamentoContabilVenda))
                End If
                If String.IsNullOrEmpty(HistoricoLancamentoContabilParcela) Then
                    SQLInsert.AppendLine("   , NULL ")
                Else
                    SQLInsert.AppendFormat(" , '{0}'", FormatarLiteralSql(HistoricoLancamentoContabilParcela))
                End If
                If String.IsNullOrEmpty(HistoricoLancamentoContabilJurosCorrecao) Then
                    SQLInsert.AppendLine("   , NULL ")
                Else
                    SQLInsert.AppendFormat(" , '{0}'", FormatarLiteralSql(HistoricoLancamentoContabilJurosCorrecao))
                End If
                SQLInsert.AppendFormat(" ,  {0} ", ZerarCorrecaoNegativa)
                SQLInsert.AppendFormat(" ,  {0} ", CobrarJurosPorAtrasoMensal & "")
                SQLInsert.AppendFormat(" ,  {0} ", CorrecaoCrescente)
                SQLInsert.AppendFormat(" ,  {0} ", EnviarSpedPisCofins & "")
                ' RET_vrec is 1 whenever TributacaoRET has text. When TributacaoRET is empty, the
                ' flag follows TributadoPeloRet: empty or Nao gives 0, and anything else gives 1.
                ' For example, an empty TributacaoRET with TributadoPeloRet set to Sim writes 1
                ' here and NULL to NumRet_vrec below.
                If Not String.IsNullOrEmpty(TributacaoRET) Then
                    SQLInsert.AppendLine("   , 1 ")
                ElseIf String.IsNullOrEmpty(TributadoPeloRet) OrElse
                        TributadoPeloRet.Equals(Enumeradores.EnumeradoresVenda.SimNao.Nao) Then
                    SQLInsert.AppendLine("   , 0 ")
                Else
                    SQLInsert.AppendLine("   , 1 ")
                End If
                ' NumRet_vrec stores NULL exactly when TributacaoRET is empty, the same test that
                ' made RET_vrec depend on TributadoPeloRet above.
                If String.IsNullOrEmpty(TributacaoRET) Then
                    SQLInsert.AppendLine("   , NULL ")
                Else
                    SQLInsert.AppendFormat(" ,  {0} ", TributacaoRET & "")
                End If
                If String.IsNullOrEmpty(ContratoCaixaEconomicaFederal) Then
                    SQLInsert.AppendLine("   ,   NULL ")
                Else
                    SQLInsert.AppendFormat(" , '{0}'", Comp.MetodosGerais.TrocarCaracteresEspeciaisDoTexto(ContratoCaixaEconomicaFederal, 4))
                End If
                SQLInsert.AppendFormat(" ,  {0} ", Atividade & "")
                ' These four provision amounts for baixa and cessao take the same comma-to-dot
                ' step as the other amounts.
                SQLInsert.AppendFormat(" ,  {0} ", ValorProvisaoCurtoBaixa.ToString.Replace(",", "."))
                SQLInsert.AppendFormat(" ,  {0} ", ValorProvisaoLongoBaixa.ToString.Replace(",", "."))
                SQLInsert.AppendFormat(" ,  {0} ", ValorProvisaoCurtoCessao.ToString.Replace(",", "."))
                SQLInsert.AppendFormat(" ,  {0} ", ValorProvisaoLongoCessao.ToString.Replace(",", "."))

                ' The two baixa provision accounts and the baixa history text each store NULL when
                ' empty and are quoted otherwise.
                If String.IsNullOrEmpty(CapProvisaoCurtoBaixa) Then
                    SQLInsert.AppendLine("   ,   NULL ")
                Else
                    SQLInsert.AppendFormat(" , '{0}'", FormatarLiteralSql(CapProvisaoCurtoBaixa))
                End If

                If String.IsNullOrEmpty(CapProvisaoLongoBaixa) Then
                    SQLInsert.AppendLine("   ,   NULL ")
                Else
                    SQLInsert.AppendFormat(" , '{0}'", FormatarLiteralSql(CapProvisaoLongoBaixa))
                End If
                If String.IsNullOrEmpty(HistoricoLancamentoBaixaProvisao) Then
                    SQLInsert.AppendLine("   , NULL ")
                Else
                    SQLInsert.AppendFormat(" , '{0}'", FormatarLiteralSql(HistoricoLancamentoBaixaProvisao))
                End If
                SQLInsert.AppendFormat(" ,  {0} ", CobrarCorrecaoMaisProrataMesRecebimento & "")
                ' Validador() already returns text, so the comma is replaced on that string
                ' directly instead of through ToString.
                SQLInsert.AppendFormat(" ,  {0} ", Validador().Replace(",", "."))
                SQLInsert.AppendFormat(" ,  {0} ", CobrarJurosAnual & "")
                SQLInsert.AppendFormat(" ,  {0} ", PeriodoCobrancaDeJuros)
                SQLInsert.AppendFormat(" ,  {0} ", ValorPrestacaoDeServicos.ToString.Replace(",", "."))
                SQLInsert.AppendFormat(" ,  {0} ", AnteciparCorrecaoProximoPeriodo)
                ' Adiantamento_VRec and then AlmoxCentral_VRec always start at 0.
                SQLInsert.AppendLine("   ,   0 ")
                SQLInsert.AppendLine("   ,   0 ")
                ' Only service codes above 0 go into NumCsf_VRec. Zero, negative codes and Nothing
                ' store NULL.
                If CodigoServico IsNot Nothing AndAlso CodigoServico > 0 Then
                    SQLInsert.AppendFormat(" ,  {0} ", CodigoServico)
                Else
                    SQLInsert.AppendLine("   , NULL ")
                End If
                ' An empty value counts as Sim, so UtilizarDescUltimaParc_VRec is 1 unless
                ' UtilizarDescontoUltimaParcela holds something other than Sim.
                If String.IsNullOrEmpty(UtilizarDescontoUltimaParcela) OrElse UtilizarDescontoUltimaParcela.Equals(SimNao.Sim) Then
                    SQLInsert.AppendLine(", 1 ")
                Else
                    SQLInsert.AppendLine(", 0 ")
                End If

                ' Anexos_VRec is always 1 on insert.
                SQLInsert.AppendLine("   ,   1  ")
                ' The closing semicolon lets SalvarTabelasDuplicadas place this statement in the
                ' same batch as the other inserts that follow it.
                SQLInsert.AppendLine(" ); ")

                Return SQLInsert
            Catch ex As Exception
                ' Throw with no argument rethrows the same exception with its stack trace. The
                ' caller gets no partly built statement.
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Makes a value fit between the single quotes that callers place around it. It is Shared
        ''' and keeps no state, so each call depends only on its argument.
        ''' </summary>
        Private Shared Function FormatarLiteralSql(ByVal valor As String) As String
            ' Nothing becomes the empty string, so a caller that passes Nothing writes '' and
            ' never NULL.
            If valor Is Nothing Then
                Return String.Empty
            End If
            ' Each single quote is doubled so the text stays one SQL literal. For example, O'Neil
            ' becomes O''Neil, and the caller writes it as 'O''Neil'.
            Return valor.Replace("'", "''")
        End Function

#End Region

#End Region

        ''' <summary>
        ''' Collects the INSERT statements for this sale and its children and appends them to the
        ''' caller's SQLInsert. It runs nothing itself. gravarEmVendaReceber adds the Vendas insert,
        ''' and gravarEmVendaRecebida adds the VendasRecebidas insert. Both flags are also handed to
        ''' every child's RetornaInsert, so callers choose the target tables through this one call.
        ''' </summary>
        Public Sub SalvarTabelasDuplicadas(ByVal gravarEmVendaReceber As Boolean,
                                           ByVal gravarEmVendaRecebida As Boolean, ByRef SQLInsert As StringBuilder, ByVal NaoGravarApenasRetornarInsert As Boolean)
            ' The batch is built in this local builder, and SQLInsert is touched only at the end.
            ' If any insert builder throws, the caller's SQLInsert keeps exactly what it held
            ' before the call.
            Dim SQLSegundoNivel As New StringBuilder

            Try
                ' The flags are independent. With both True, the Vendas insert comes first and the
                ' VendasRecebidas insert second. With both False, neither sale row is added, but
                ' the child inserts are still requested with those False flags.
                If gravarEmVendaReceber = True Then
                    SQLSegundoNivel.Append(RetornaInsertAReceber)
                End If
                If gravarEmVendaRecebida = True Then
                    SQLSegundoNivel.Append(RetornaInsertRecebida)
                End If

                ' Customers come first, then items, then parameters, each in its collection's
                ' order. For Each over Nothing throws NullReferenceException, so Clientes, Itens
                ' and Parametros must each exist. An empty collection simply adds nothing.
                For Each Cliente As ClienteDaVenda In Clientes
                    SQLSegundoNivel.Append(Cliente.RetornaInsert(Empresa, Obra, Numero, gravarEmVendaReceber, gravarEmVendaRecebida))
                Next

                ' Each item gets the same Empresa, Obra and Numero as the sale row, so its text is
                ' built for the same sale key.
                For Each Item As ItemDaVenda In Itens
                    SQLSegundoNivel.Append(Item.RetornaInsert(Empresa, Obra, Numero, gravarEmVendaReceber, gravarEmVendaRecebida))
                Next

                ' Parameters are appended last, after every customer and item statement.
                For Each Parametro As ParametrosDaVenda In Parametros
                    SQLSegundoNivel.Append(Parametro.RetornaInsert(Empresa, Obra, Numero, gravarEmVendaReceber, gravarEmVendaRecebida))
                Next

                ' The finished batch is added after whatever SQLInsert already holds; it does not
                ' replace it. A caller can build earlier statements into the same builder first.
                SQLInsert.Append(SQLSegundoNivel.ToString)
            Catch ex As Exception
                ' Rethrows the original exception unchanged, and SQLInsert is left untouched
                ' because the local builder was never appended.
                Throw
            End Try
        End Sub


#End Region

    End Class
End Namespace
