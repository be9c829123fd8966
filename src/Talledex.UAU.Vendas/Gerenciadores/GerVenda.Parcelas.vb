Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio

Namespace Gerenciadores

    Partial Public Class GerVenda

        ''' <summary>
        ''' Adds to parcelasGeradas (the …_pg columns) the instalments of one parameter row of a proposal
        ''' (the …_pp columns): NumParc_pp instalments of valorParcela, numbered from 1 in the group grupo
        ''' and on from numeroParcelaGeral across the proposal, the first due on DtParc_pp and each next
        ''' one on the next date of the due-date type Como_pp (one of tiposVencimento), under the
        ''' holiday rule tipoValidaFeriado of the work. Rates come as percentages and go as fractions
        ''' (2 gives 0.02); the preferred payment method is the one the work names for the instalment
        ''' type (1 when it names none). With utilizaModeloVenda the row also carries the sale model's
        ''' columns (TipoParcContrato_pp, the charges of a cost, the insurance type); with utilizarCap
        ''' the CAPs of caps (GerModeloVenda.ConsultarCapsModeloVendaPorTipoParcelamento) go in.
        ''' </summary>
        Public Sub GerarParcelas(ByRef numeroParcelaGeral As Integer, valorParcela As Double, parcelasGeradas As DataTable, grupo As Integer,
                                 caps As UAUADODB.Recordset, parametro As DataRow, tipoValidaFeriado As Byte, tiposVencimento As TipoVenc,
                                 meiosRecebimento As List(Of ParcelasMeioRecebimentoInfo), empresa As Integer, obra As String,
                                 utilizarCap As Boolean, tipoVenda As Byte, utilizaModeloVenda As Boolean)
            Dim vencimentos As List(Of Date) = DatasDeVencimento(parametro("DtParc_pp"), parametro("NumParc_pp"), parametro("Como_pp"), tiposVencimento, tipoValidaFeriado, empresa, obra)
            For numeroParcela As Integer = 1 To vencimentos.Count
                Dim linha As DataRow = parcelasGeradas.NewRow
                numeroParcelaGeral += 1
                linha("NumParcGer_pg") = numeroParcelaGeral
                linha("NumParc_pg") = numeroParcela
                linha("Data_pg") = vencimentos(numeroParcela - 1)
                linha("Valor_pg") = valorParcela
                linha("ValReaj_pg") = valorParcela
                linha("Tipo_pg") = parametro("Tipo_pp")
                linha("IdxReaj_pg") = parametro("IdxReaj_pp")
                linha("JurosParc_pg") = parametro("Juros_pp") / 100
                linha("DtJurParc_pg") = parametro("DtJuros_pp")
                linha("DtIdxParc_pg") = parametro("DtReaj_pp")
                linha("ComoParc_pg") = parametro("Como_pp")
                linha("AmortParc_pg") = parametro("Amort_pp")
                linha("BeginEndParc_pg") = parametro("BeginEnd_pp")
                linha("TotParc_pg") = vencimentos.Count
                linha("TotParcGrupo_pg") = vencimentos.Count
                linha("DtParc_pg") = parametro("DtParc_pp")
                linha("GrupoIdx_pg") = parametro("GrupoIdx_pp")
                linha("GrupoParc_pg") = grupo
                linha("DtJurosComJuros_pg") = parametro("DtJurosComJuros_pp")
                linha("DataSegJuros_pg") = parametro("DataSegJuros_pp")
                linha("PorcSegJuros_pg") = If(IsDBNull(parametro("PorcSegJuros_pp")), 0, parametro("PorcSegJuros_pp") / 100)
                linha("CarenciaAtraso_pg") = parametro("CarenciaAtraso_pp")
                linha("CarenciaAtrasoCorrecao_pg") = parametro("CarenciaAtrasoCorrecao_pp")
                linha("CobrarJurosProRata_pg") = parametro("CobrarJurosProRata_pp")
                linha("CobrarJurosProRataPrimeiroMes_pg") = parametro("CobrarJurosProRataPrimeiroMes_pp")
                linha("MeioPreferencialRecebimento_pg") = MeioPreferencialDaParcela(meiosRecebimento, parametro("Tipo_pp"))
                If utilizaModeloVenda Then
                    linha("TipoParcelamento_pg") = parametro("TipoParcContrato_pp")
                    For Each coluna As String In {"NumCtp", "OrigemCusta", "CobrarMulta", "CobrarJurosAtr", "CobrarTxAdm", "CobrarImposto", "CobrarCorrecao", "CobrarCPMF", "RepassarLocador", "TipoSeguro"}
                        linha(coluna & "_pg") = parametro(coluna & "_pp")
                    Next
                End If
                If utilizarCap Then
                    linha("Cap_pg") = caps.Fields("CapPrinicipal_Mven").Value
                    For Each cap As String In {"CorrecaoAtr", "Juros", "Correcao", "Multa", "JurosAtr", "Acrescimo", "Desconto", "DescontoAntec", "TaxaBol", "DescontoCusta", "Repasse", "DescontoCondicional"}
                        linha("Cap" & cap & "_pg") = caps.Fields("Cap" & cap & "_Mven").Value
                    Next
                End If
                parcelasGeradas.Rows.Add(linha)
            Next
        End Sub

        ''' <summary>
        ''' The instalments of a proposal's parameters, by GerarParcelas's rules: each parameter with
        ''' instalments and a total is a group (numbered by its place in the list), its instalments of
        ''' the total divided among them to the cent, keyed (chaveParcelaGerada) from 1 across the
        ''' proposal; due-date types active, holidays and payment methods of the work. Its parameters carry
        ''' none of the sale model's columns, so utilizaModeloVenda adds nothing; tipoVenda is not read
        ''' (by GerarParcelas neither: no file says what the sale type changes in the schedule).
        ''' </summary>
        Public Function GerarParcelasProposta(parametros As List(Of PropostaParamModeloVenda), empresa As Integer, obra As String, tipoVenda As Byte, utilizaModeloVenda As Boolean) As List(Of PropostaParcelasGeradas)
            Dim parcelas As New List(Of PropostaParcelasGeradas)
            Dim tiposVencimento As TipoVenc = New GerTipoVencimento().ConsultarTipoVencimentoAtivoPorStatus(enumStatusTipoVenc.Ativo)
            Dim tipoValidaFeriado As Byte = New GerModeloVenda().RetornarConfiguracaoFeriado(empresa, obra)
            Dim meiosRecebimento As List(Of ParcelasMeioRecebimentoInfo) = New GerMeiosRecebimento().RetornarListaMeioDeRecebimentoPadraoDaParcela(empresa, obra)
            For grupo As Integer = 1 To parametros.Count
                Dim parametro As PropostaParamModeloVenda = parametros(grupo - 1)
                If parametro.numParcela <= 0 OrElse parametro.valorTotalParcela <= 0 Then Continue For
                Dim vencimentos As List(Of Date) = DatasDeVencimento(parametro.dataParcela, parametro.numParcela, parametro.frequencia, tiposVencimento, tipoValidaFeriado, empresa, obra)
                Dim valorParcela As Double = Math.Round(parametro.valorTotalParcela / parametro.numParcela, 2)
                For numeroParcela As Integer = 1 To vencimentos.Count
                    parcelas.Add(New PropostaParcelasGeradas With {
                        .chaveParcelaGerada = parcelas.Count + 1, .numeroParcela = numeroParcela, .dataVencimento = vencimentos(numeroParcela - 1),
                        .valorParcela = valorParcela, .valorReajustadoParcela = valorParcela, .tipoParcela = parametro.tipoParcela,
                        .planoIndexReajuste = parametro.reajuste, .jurosParcela = parametro.juros / 100, .dataJurosParcela = parametro.dataJuros,
                        .dataPlanoIndexParcela = parametro.dataReajuste, .tipoVencimentoParcela = parametro.frequencia,
                        .amortizacaoParcela = parametro.amortizacao, .beginEndParcela = parametro.beginEnd, .qtdTotalParcela = vencimentos.Count,
                        .qtdTotalGrupo = vencimentos.Count, .dataIncioParcela = parametro.dataParcela, .planoIndexParcela = parametro.planoIndexParcela,
                        .grupoParcela = grupo, .jurosComJuros = parametro.JurosComJuros, .dataSegundoJuros = parametro.dataSegundoJuros.GetValueOrDefault,
                        .percentualSegundoJuros = parametro.percentualSegundoJuros / 100, .carenciaAtraso = parametro.carenciaAtraso,
                        .carenciaAtrasoCorrecao = parametro.carenciaAtrasoCorrecao, .cobrarJurosProRata = parametro.cobrarJurosProRata,
                        .cobrarJurosProRataPrimeiroMes = parametro.cobrarJurosProRataPrimeiroMes, .TipoParcContrato = parametro.TipoParcContrato,
                        .meioPreferencialRecebimento = MeioPreferencialDaParcela(meiosRecebimento, parametro.tipoParcela)})
                Next
            Next
            Return parcelas
        End Function

        ''' <summary>
        ''' quantidade due dates: the first on primeira, each next one GerTipoVencimento.ProximaData of
        ''' the one before by the due-date type codigoTipoVenc.
        ''' </summary>
        Private Function DatasDeVencimento(primeira As Date, quantidade As Integer, codigoTipoVenc As String, tiposVencimento As TipoVenc, tipoValidaFeriado As Byte, empresa As Integer, obra As String) As List(Of Date)
            Dim tipoVenc As TipoVencInfo = tiposVencimento.GetToList(Of TipoVencInfo)().First(Function(t) t.Cod_tv = codigoTipoVenc)
            Dim gerTipoVenc As New GerTipoVencimento
            Dim datas As New List(Of Date) From {primeira}
            While datas.Count < quantidade
                datas.Add(gerTipoVenc.ProximaData(datas.Last, tipoVenc, False, tipoValidaFeriado, empresa, obra))
            End While
            Return datas
        End Function

        ''' <summary>The payment method the work names for the instalment type (ParcelasMeioRecebimento), or 1.</summary>
        Private Function MeioPreferencialDaParcela(meiosRecebimento As List(Of ParcelasMeioRecebimentoInfo), tipoParcela As String) As Integer
            Dim meio As ParcelasMeioRecebimentoInfo = If(meiosRecebimento, New List(Of ParcelasMeioRecebimentoInfo)).FirstOrDefault(Function(m) m.TipoPar_Pmr = tipoParcela)
            Return If(meio Is Nothing, 1, meio.NumMdr_Pmr)
        End Function

    End Class

End Namespace
