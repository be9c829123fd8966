' Converts a measurement-based payment process save request into the general save request, and
' builds the process-parameter record from such a general request.
' PreencherRequestGeralProcPgtoMedicao copies header fields and converts the installment, item and
' link lists into their general types. PeencherInfoParametroProc reads the decimal-place
' configuration and, when TipoItem is 2, the composition of the first item. Its input has the same
' GravarProcessoRequest type that the first method returns.
Imports System.Net.Http
Imports System.Web.Http
Imports System.Web.Http.Description
Imports Swashbuckle.Swagger.Annotations
Imports Talledex.UAU
Imports UAUApi.Models.ProcessoPagamento
Imports UAUApi.ProcessoPagamento

Namespace ProcessoPagamento
    Partial Public Class ProcessoPagamentoController
        Inherits System.Web.Http.ApiController


#Region "Métodos Privados"
        ''' <summary>
        ''' Returns an empty GravarProcessoRequest when processoRequest is Nothing; optional fields
        ''' left Nothing in the source keep the target's defaults.
        ''' </summary>
        Private Function PreencherRequestGeralProcPgtoMedicao(ByVal processoRequest As GravarProcessoMedicaoRequest, ByVal obra As String) As GravarProcessoRequest
            Dim processoPgtoReq As New GravarProcessoRequest

            ' The Catch block only rethrows with Throw, so the caller sees the original exception
            ' and stack trace.
            Try
                If (Not IsNothing(processoRequest)) Then
                    ' i is the position in the converted Itens list, so each converted item is
                    ' paired by index with the source item it came from.
                    Dim i As Integer
                    processoPgtoReq.Empresa = processoRequest.Empresa
                    ' Obra comes from the separate parameter, not from processoRequest.
                    processoPgtoReq.Obra = obra
                    ' The contract number is always zero here, whatever the measurement request
                    ' holds.
                    processoPgtoReq.NumeroContrato = 0

                    If (Not IsNothing(processoRequest.ControlarEstoque)) Then
                        processoPgtoReq.ControlarEstoque = processoRequest.ControlarEstoque
                    End If

                    If (Not IsNothing(processoRequest.AcompanhaEntrega)) Then
                        processoPgtoReq.AcompanhaEntrega = processoRequest.AcompanhaEntrega
                    End If

                    If (Not IsNothing(processoRequest.DataPrevisaoEntrega)) Then
                        processoPgtoReq.DataPrevisaoEntrega = processoRequest.DataPrevisaoEntrega
                    End If

                    If (Not IsNothing(processoRequest.HistoricoLancContabilApagar)) Then
                        ' The source field HistoricoLancContabilApagar goes into the target field
                        ' HistoricoLancContabil.
                        processoPgtoReq.HistoricoLancContabil = processoRequest.HistoricoLancContabilApagar
                    End If

                    If (Not IsNothing(processoRequest.HistoricoLancContabilPago)) Then
                        processoPgtoReq.HistoricoLancContabilPago = processoRequest.HistoricoLancContabilPago
                    End If

                    If (Not IsNothing(processoRequest.CategoriaMovimentacaoFinanceira)) Then
                        processoPgtoReq.CategoriaMovimentacaoFinanceira = processoRequest.CategoriaMovimentacaoFinanceira
                    End If

                    If (Not IsNothing(processoRequest.Parametro)) Then
                        processoPgtoReq.Parametro = processoRequest.Parametro
                    End If

                    If (Not IsNothing(processoRequest.Parcelas)) Then
                        ' Converts the measurement installments into ParcelaProcesso items through
                        ' Utilitarios.ConvertListModelOrInfo.
                        processoPgtoReq.Parcelas = Utilitarios.ConvertListModelOrInfo(Of ParcelaProcesso, ParcelaProcessoMedicao)(processoRequest.Parcelas, Nothing)
                    End If

                    If (Not IsNothing(processoRequest.Itens)) Then
                        processoPgtoReq.Itens = Utilitarios.ConvertListModelOrInfo(Of ItensProcesso, ItensProcessoMedicao)(processoRequest.Itens, Nothing)

                        For Each item In processoRequest.Itens

                            ' After the bulk conversion, each item's Item is set from the source's
                            ' ItemMedicao.
                            processoPgtoReq.Itens(i).Item = item.ItemMedicao

                            'Preenchendo lista de Vinculo do item
                            If (Not IsNothing(item.VinculoPL)) Then
                                processoPgtoReq.Itens(i).VinculoPL = Utilitarios.ConvertListModelOrInfo(Of VinculoPL, VinculoPLMedicao)(item.VinculoPL, Nothing)

                                'Setando valor do mes planejamento
                                For Each vinc In processoPgtoReq.Itens(i).VinculoPL
                                    ' Every converted link gets the request-level MesPlanejamento.
                                    ' For example, three links on one item all receive the same
                                    ' month.
                                    vinc.MesPlanejamento = processoRequest.MesPlanejamento
                                Next
                            End If

                            ' Advances i only after the item is fully filled, keeping the index in
                            ' step with the For Each.
                            i += 1
                        Next
                    End If

                End If
                Return processoPgtoReq
            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Builds the DadosProcParamInfo row from the request's Parametro block. Empty strings
        ''' become null columns through SetColumnNull instead of being assigned.
        ''' </summary>
        Private Function PeencherInfoParametroProc(ByVal processoPgto As GravarProcessoRequest) As Repositorio.DadosProcParamInfo
            ' Created up front, so a request with no Parametro returns an unfilled record rather
            ' than Nothing.
            Dim infoProcPar As New Repositorio.DadosProcParamInfo
            Dim configUau As New Comp.GerConfiguracoesUAU
            Dim infoCasasDecimais As New Comp.CasaDecimal
            Dim compGerComposicao As New Comp.GerComposicoes
            Dim rsReposComposicoes As New Repositorio.Composicoes
            If (Not IsNothing(processoPgto.Parametro)) Then
                infoProcPar = New Talledex.UAU.Repositorio.DadosProcParamInfo
                infoProcPar.Empresa_ProcPar = processoPgto.Empresa
                infoProcPar.Obra_ProcPar = processoPgto.Obra

                ' Quantity and price decimal places come from the UAU configuration, not from the
                ' request.
                infoCasasDecimais = configUau.ObterConfiguracaoDeCasasDecimais()
                infoProcPar.CasaDecQtde_ProcPar = infoCasasDecimais.Qtde
                infoProcPar.CasaDecPreco_ProcPar = infoCasasDecimais.Preco

                If (String.IsNullOrEmpty(processoPgto.Parametro.CodigoDepartamento)) Then
                    infoProcPar.SetColumnNull(infoProcPar.ColumnNames().CodDepartamento_ProcPar)
                Else
                    infoProcPar.CodDepartamento_ProcPar = processoPgto.Parametro.CodigoDepartamento
                End If

                ' Tax retention is set only when TipoItem is 2; any other value clears it.
                If processoPgto.TipoItem = 2 Then
                    infoProcPar.ReterImposto_ProcPar = True
                Else
                    infoProcPar.ReterImposto_ProcPar = False
                End If

                ' Tax type, rate, tax base date, advance and zero-measurement are fixed values
                ' here and are not read from the request.
                infoProcPar.TipoImposto_ProcPar = 0
                infoProcPar.Aliquota_ProcPar = 0
                infoProcPar.SetColumnNull(infoProcPar.ColumnNames().DataBaseImposto_ProcPar)
                infoProcPar.Adiantamento_ProcPar = False

                infoProcPar.MedicaoZero_ProcPar = False

                ' TaxaMulta is a string. When it is non-empty, it is assigned to PorcMulta_ProcPar
                ' by implicit conversion.
                If (String.IsNullOrEmpty(processoPgto.Parametro.TaxaMulta)) Then
                    infoProcPar.SetColumnNull(infoProcPar.ColumnNames().PorcMulta_ProcPar)
                Else
                    infoProcPar.PorcMulta_ProcPar = processoPgto.Parametro.TaxaMulta
                End If

                If (String.IsNullOrEmpty(processoPgto.Parametro.TaxaJuros)) Then
                    infoProcPar.SetColumnNull(infoProcPar.ColumnNames().PorcJuro_ProcPar)
                Else
                    infoProcPar.PorcJuro_ProcPar = processoPgto.Parametro.TaxaJuros
                End If

                If (String.IsNullOrEmpty(processoPgto.Parametro.TipoJuros)) Then
                    infoProcPar.SetColumnNull(infoProcPar.ColumnNames().TipoJuro_ProcPar)
                Else
                    infoProcPar.TipoJuro_ProcPar = processoPgto.Parametro.TipoJuros
                End If

                ' The installment count is the size of the Parcelas list; for example, 3
                ' installments give QtdeParcelas_ProcPar = 3.
                infoProcPar.QtdeParcelas_ProcPar = processoPgto.Parcelas.Count

                If (String.IsNullOrEmpty(processoPgto.Parametro.Retroagir)) Then
                    infoProcPar.SetColumnNull(infoProcPar.ColumnNames().Retroagir_ProcPar)
                Else
                    infoProcPar.Retroagir_ProcPar = processoPgto.Parametro.Retroagir
                End If

                If processoPgto.TipoItem = 2 Then

                    ' Only the first item's key is looked up, and its composition supplies the CSF
                    ' number.
                    rsReposComposicoes = compGerComposicao.ConsultarComposicoesPorChave(processoPgto.Itens(0).Item)

                    ' If no composition row exists (EOF), the CSF column is set to null, the same
                    ' as for an empty NumCsf_comp.
                    If Not rsReposComposicoes.DefaultView.EOF Then
                        ' INICIO - FSI 105699 - Erro ao preencher número da CSF no processo de pagamento.
                        ' Erro apresentado quando existe apenas uma composição no processo
                        If (String.IsNullOrEmpty(rsReposComposicoes.NumCsf_comp)) Then
                            infoProcPar.SetColumnNull(infoProcPar.ColumnNames().NumCsf_ProcPar)
                        Else
                            infoProcPar.NumCsf_ProcPar = rsReposComposicoes.NumCsf_comp
                        End If
                        ' FIM - FSI 105699
                    Else
                        infoProcPar.SetColumnNull(infoProcPar.ColumnNames().NumCsf_ProcPar)
                    End If

                Else
                    ' For item types other than 2, no composition is consulted and the CSF column
                    ' is always null.
                    infoProcPar.SetColumnNull(infoProcPar.ColumnNames().NumCsf_ProcPar)

                End If

                infoProcPar.ApropDataPgto_procpar = False

                ' CodigoMunicipio is nullable, so .Value is read only when a value is present;
                ' otherwise the payment-place city column is null.
                If (IsNothing(processoPgto.Parametro.CodigoMunicipio)) Then
                    infoProcPar.SetColumnNull(infoProcPar.ColumnNames().NumCidPracaPgto_ProcPar)
                Else
                    infoProcPar.NumCidPracaPgto_ProcPar = processoPgto.Parametro.CodigoMunicipio.Value
                End If

                ' Freight and payment-date appropriation are always stored as False.
                infoProcPar.Frete_ProcPar = False
            End If

            Return infoProcPar
        End Function
#End Region
    End Class
End Namespace
