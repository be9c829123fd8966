' Validates partial boleto amounts for sales and proposals, and cancels boletos that were
' confirmed through a digital collection intermediary. For partial boletos, the sale and proposal
' entry points first reload the selected installments with their adjusted values, writing them
' back into the caller's DTOs. They then call ValidarGeracaoBoletoParcial, which in turn calls
' ValidarDescontoProporcionalBoletoParcial. Every validator returns an empty string on success or
' the first message that fails. For cancellation, a SQL query supplies the boletos, the
' intermediary service cancels them, and each result is written back as a StatusBanco_Bol update
' and collected as message text in a ResultadoExecucao.
Namespace Gerenciadores
Partial Public Class GerBoleto

#Region "Boleto Parcial"

#Region "Métodos Públicos"

    ''' <summary>
    ''' Returns an empty string without any check when valorBoleto is zero or negative. Because
    ''' valorBoleto is passed ByRef down to ValidarGeracaoBoletoParcial, the caller sees it reset to
    ''' 0 when it equals the full net amount of the installments.
    ''' </summary>
    Public Function ValidarGeracaoBoletoParcialVenda(customFiltro As String, ByRef valorBoleto As Double, empresa As Short, obra As String, venda As Integer, dataCalculo As Date, antecipar As Boolean, usarPadraoCobObra As Boolean, parcelas As List(Of Talledex.UAU.Vendas.DTOs.Recebimento.DTORecebimentoParcela), usuarioLogado As String) As String
        Dim novaMensagem As String
        Dim dtReajuste As DataTable
        Dim gerenciadorVenda As New GerVenda
        Dim gerVendaComp As New Talledex.UAU.Comp.GerVenda
        Dim mensValidacao As String = String.Empty

        Try
            If valorBoleto > 0 Then

                ' Drops the last three characters of the incoming filter and closes it with a
                ' parenthesis, so the caller must build a filter whose final three characters are
                ' meant to be discarded. A filter shorter than three characters makes Remove
                ' throw.
                customFiltro = customFiltro.Remove(customFiltro.Length - 3)
                customFiltro &= ")"

                ' The returned table must carry NumParc_Prc, NumParcGer_Prc, Tipo_Prc, ValorReaj,
                ' Data_Prc and NumPcb_prc, because the matching and grouping below read those
                ' columns. dataCalculo is used as both date arguments.
                dtReajuste = gerenciadorVenda.RetornarParcelasReajustadasVenda(empresa, obra, venda,
                                                                       False, False, False, True,
                                                                       dataCalculo, dataCalculo, antecipar, customFiltro,
                                                                       False, Nothing, False, usuarioLogado, False,
                                                                       "ContasReceber.ComoParc_Prc, ContasReceber.DtJurParc_Prc, ContasReceber.Data_Prc")

                ' Each row is matched to the DTOs by installment number, generated number and
                ' type, with the type compared case-insensitively. On a match, ValorPrincipal and
                ' DataVencimento are overwritten in place. DTOs with no matching row keep the
                ' values they arrived with.
                For Each coluna As DataRow In dtReajuste.Rows

                    For Each parcela In parcelas

                        If parcela.NumParc = coluna("NumParc_Prc") AndAlso parcela.NumParcGer = coluna("NumParcGer_Prc") AndAlso parcela.TipoParc.ToUpper() = coluna("Tipo_Prc").ToString.ToUpper() Then

                            parcela.ValorPrincipal = coluna("ValorReaj")
                            parcela.DataVencimento = coluna("Data_Prc")
                        End If
                    Next
                Next

                ' Unless the obra's default collection pattern is to be used, every reloaded row
                ' must share one NumPcb_prc. For example, rows with patterns 3, 3 and 5 form two
                ' groups and are rejected. An empty table forms no group and passes.
                If usarPadraoCobObra = False Then
                    Dim j = From row In dtReajuste
                            Group By padrao = New With {Key .NumPadrao = row.Field(Of Integer)("NumPcb_prc")}
                            Into Group
                            Select New With {.Padroes = padrao}
                    If j.ToList.Count > 1 Then
                        Return ("Parcelas com padrões de cobrança diferentes não podem gerar boleto parcial.")
                    End If
                End If

                ' The amount checks run against the DTOs as updated above, and may zero
                ' valorBoleto through ByRef.
                novaMensagem = ValidarGeracaoBoletoParcial(parcelas, valorBoleto, usuarioLogado, empresa, dataCalculo)
                If String.IsNullOrEmpty(novaMensagem) = False Then
                    Return novaMensagem
                End If
            End If
            Return String.Empty 'função executada com sucesso
        Catch ex As Exception
            ' Throw with no argument rethrows the same exception and keeps its stack trace.
            ' Nothing is cleaned up here.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Proposal counterpart of the sale validation. It reloads adjusted values through the proposal
    ''' query and applies the same DTO matching. It has no collection-pattern check, so installments
    ''' with different patterns are not rejected here.
    ''' </summary>
    Public Function ValidarGeracaoBoletoParcialProposta(customFiltro As String, ByRef valorBoleto As Double,
                                                 empresa As Short, obra As String, proposta As Double, dataCalculo As Date, antecipar As Boolean,
                                                 parcelas As List(Of Talledex.UAU.Vendas.DTOs.Recebimento.DTORecebimentoParcela),
                                                 usuarioLogado As String) As String
        Dim novaMensagem As String
        Dim dtReajuste As DataTable
        Dim gerenciadorVenda As New GerVenda
        Dim gerPropostaVenda As New Talledex.UAU.Comp.GerPropostaVenda
        Dim mensValidacao As String = String.Empty

        Try
            If valorBoleto > 0 Then

                ' Same filter trimming as the sale version: the last three characters are removed
                ' and a closing parenthesis is added.
                customFiltro = customFiltro.Remove(customFiltro.Length - 3)
                customFiltro &= ")"

                dtReajuste = gerenciadorVenda.RetornarParcelasReajustadasProposta(empresa, obra, proposta,
                                                                          customFiltro, dataCalculo, dataCalculo, antecipar)

                ' Overwrites ValorPrincipal and DataVencimento on the matching DTOs, using the
                ' same number, generated number and type key as the sale flow.
                For Each coluna As DataRow In dtReajuste.Rows

                    For Each parcela In parcelas

                        If parcela.NumParc = coluna("NumParc_Prc") AndAlso parcela.NumParcGer = coluna("NumParcGer_Prc") AndAlso parcela.TipoParc.ToUpper() = coluna("Tipo_Prc").ToString.ToUpper() Then

                            parcela.ValorPrincipal = coluna("ValorReaj")
                            parcela.DataVencimento = coluna("Data_Prc")
                        End If
                    Next
                Next

                novaMensagem = ValidarGeracaoBoletoParcial(parcelas, valorBoleto, usuarioLogado, empresa, dataCalculo)
                If String.IsNullOrEmpty(novaMensagem) = False Then
                    Return novaMensagem
                End If
            End If
            Return String.Empty 'função executada com sucesso
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs these checks in order and stops at the first failure: every installment receives part
    ''' of the amount, settlement-order split, boleto not above the net total, permission for a
    ''' partial amount, and the discount limit. somaParcelas and somaDesconto accumulate
    ''' ValorPrincipal and ValorDescAdiant across the whole list.
    ''' </summary>
    Public Function ValidarGeracaoBoletoParcial(parcelas As List(Of Talledex.UAU.Vendas.DTOs.Recebimento.DTORecebimentoParcela), ByRef valorBoleto As Double, usuarioLogado As String, empresa As Short, dataCalculo As Date) As String

        Dim mensValidacao As String = String.Empty

        Dim somaParcelas As Double = 0
        Dim somaDesconto As Double = 0
        Dim novaMensagem As String = String.Empty

        Try
            'soma o valor de todas as parcelas selecionadas
            For Each dadosParcela As Talledex.UAU.Vendas.DTOs.Recebimento.DTORecebimentoParcela In parcelas
                ' The test runs before the current installment is added, so it fails when the
                ' earlier installments already absorb the whole boleto. For example, with a boleto
                ' of 150 and nets of 100, 100 and 100, the third pass sees 200 >= 150 and rejects.
                ' The comparison uses unrounded doubles.
                If (somaParcelas - somaDesconto) >= valorBoleto Then
                    Return "O valor informado do boleto é insuficiente para cobrir todas as parcelas selecionadas."
                End If
                somaParcelas += dadosParcela.ValorPrincipal
                somaDesconto += dadosParcela.ValorDescAdiant
            Next

            'ValidarDescontoProporcionalBoletoParcial
            novaMensagem = ValidarDescontoProporcionalBoletoParcial(parcelas, valorBoleto, somaParcelas, somaDesconto, dataCalculo)
            If String.IsNullOrEmpty(novaMensagem) = False Then
                Return novaMensagem
            End If

            ' Both sides are rounded to cents, so differences below half a cent do not reject the
            ' boleto.
            If Math.Round(somaParcelas - somaDesconto, 2) < Math.Round(valorBoleto, 2) Then
                Return "O valor total das parcelas deve ser maior que o valor do boleto." 'valor do boleto está maior que o valor total das parcelas 
            End If

            'Boleto com 100% do valor, sem necessidade de usuário validar permissão(VEBOLETOAVULSO)   
            If Math.Round(somaParcelas - somaDesconto, 2) = Math.Round(valorBoleto, 2) Then
                ' A boleto equal to the full net total is reset to 0 through ByRef. That skips the
                ' permission check below and leaves the discount check comparing somaDesconto
                ' against the full somaParcelas.
                valorBoleto = 0
            End If

            ' Only a genuinely partial amount needs the VEBOLETOAVULSO alteration permission. The
            ' permission is checked against the Obra of the first installment. The list cannot be
            ' empty here, because an empty list with a positive amount is already rejected by the
            ' total check above.
            If valorBoleto > 0 Then
                Using gerPermissoes As New Talledex.UAU.Comp.GerPermissoes
                    Dim validade As Talledex.UAU.Comp.Seguranca.ValidadePermissao = gerPermissoes.UsuarioPossuiPermissao(usuarioLogado, empresa, parcelas.Item(0).Obra, "VEBOLETOAVULSO", Talledex.UAU.Comp.EnumPermissaoUAU.Alteracao)

                    If validade.TemPermissao = False Then
                        Return validade.MensValidacao
                    End If
                End Using
            End If

            'Verifica se o desconto é maior q o valor total do Boleto - 1 centavo
            If Math.Round(somaDesconto, 2) > Math.Round(somaParcelas - valorBoleto, 2) Then
                ' The ceiling is the total minus the boleto, less one cent. For example, with
                ' somaParcelas 1000, valorBoleto 600 and somaDesconto 450, 450 > 400 holds and the
                ' message offers 399.99. "Standard" formats the number with group separators and
                ' two decimals in the current culture.
                Dim descontoMaximo As String = Format(Math.Round(somaParcelas - valorBoleto, 2) - 0.01, "Standard")
                Return "O desconto não pode ser maior que R$ " & descontoMaximo & ". O desconto máximo desse boleto deve ser [R$ " & descontoMaximo & "]"
            End If

            Return String.Empty 'função executada com sucesso
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks that the amount left unpaid by the boleto can be taken from the last installment in
    ''' settlement order, so that only that installment is split. valorAntecipado and valorDesconto
    ''' receive the gross and discount sums from ValidarGeracaoBoletoParcial.
    ''' </summary>
    Public Function ValidarDescontoProporcionalBoletoParcial(parcelas As List(Of Talledex.UAU.Vendas.DTOs.Recebimento.DTORecebimentoParcela), valorBoleto As Double, ByVal valorAntecipado As Double, valorDesconto As Double, dataCalculo As Date) As String
        Dim ultimo As Double = 0
        Dim valorLiquidoUltimo As Double = 0
        Dim GerRec As New Talledex.UAU.Vendas.Gerenciadores.GerRecebimento
        Dim manutencaoconfig = New Talledex.UAU.Comp.GerConfiguracoesUAU
        Dim mensagem As String
        Dim indexUltimo As Integer

        Try
            'so existe uma parcela
            If parcelas.Count = 1 Then
                Return String.Empty
            End If

            ' The last-item check below reads parcelas after this call, so it relies on the
            ' ordering applied here, with dataCalculo as the reference date.
            GerRec.OrdenaParcelasRecebimentoParcial(parcelas, dataCalculo)

            'Retira da soma acumulada das parcelas selecionadas o valor reajustado
            ultimo = Math.Round(valorAntecipado - valorDesconto - valorBoleto, 2)

            'Retira o desconto do ultimo da coleção para validar o valor da parcela
            If ultimo > 0 Then
                ' A positive value here is the net amount the boleto leaves unpaid. A zero or
                ' negative value means nothing is left over, and no split check is done.
                indexUltimo = parcelas.Count - 1

                ' The net of the last installment minus the unpaid remainder gives what the boleto
                ' pays toward that installment. For example, if the last installment nets 50 and
                ' the remainder is 150, the result is -100. That means an earlier installment
                ' would also be left partly unpaid, so the rule message is returned.
                valorLiquidoUltimo = Math.Round((parcelas(indexUltimo).ValorPrincipal - parcelas(indexUltimo).ValorDescAdiant), 2)
                ultimo = Math.Round(valorLiquidoUltimo - ultimo, 2)

                'Caso dê negativo é porque o ultimo é a ultima parcela completa do recebimento(não pode ser desdobrada)
                If ultimo < 0 Then

                    ' A wReceberCustasPrimeiro setting of "SIM", compared case-insensitively,
                    ' selects the message that lists cost-type installments first. The "-1"
                    ' default and any other value fall through to the four-step message.
                    If manutencaoconfig.ConsultarConfigGerais("ConfGeral", "wReceberCustasPrimeiro", "-1").ToString.ToUpper.Equals("SIM") Then
                        Return ("O recebimento parcial segue a seguinte regra de quitação das parcelas." & vbNewLine & vbNewLine &
                                                "   1º) Parcelas do tipo custas" & vbNewLine &
                                                "   2º) Parcelas com maior quantidade de dias em atraso" & vbNewLine &
                                                "   3º) Parcelas com data de vencimento = data de recebimento" & vbNewLine &
                                                "   4º) Parcelas a vencer dentro do mês de recebimento" & vbNewLine &
                                                "   5º) Parcelas com maior quantidade de dias a vencer" & vbNewLine & vbNewLine &
                                                " Nessa ordem, existem parcelas que não foram recebidas. Modificar as parcelas selecionadas para gerar o boleto.")
                    Else
                        mensagem = "O recebimento parcial segue a seguinte regra de quitação das parcelas." & vbNewLine & vbNewLine &
                                                "   1º) Parcelas com maior quantidade de dias em atraso" & vbNewLine &
                                                "   2º) Parcelas com data de vencimento = data de recebimento" & vbNewLine &
                                                "   3º) Parcelas a vencer dentro do mês de recebimento" & vbNewLine &
                                                "   4º) Parcelas com maior quantidade de dias a vencer" & vbNewLine & vbNewLine &
                                                " Nessa ordem, existem parcelas que não foram recebidas. Modificar as parcelas selecionadas para gerar o boleto."
                        Return mensagem
                    End If
                    'Verificar o ultimo da coleção está com valor líquido negativo
                ElseIf valorLiquidoUltimo <= 0 Then
                    Return ("Valor líquido negativo. Avaliar desconto inserido na parcela.")
                End If 'ultimo < 0 
            End If

            Return String.Empty 'Não foram encontradas inconsistências.
        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#End Region

#Region "Integração Cobrança"

    ''' <summary>
    ''' Loads cancellable confirmed boletos and sends those that have a cancellation id to the
    ''' intermediary service. It marks each result in BoletoConfirmado and returns one
    ''' ResultadoExecucao holding a success section and a failure section.
    ''' </summary>
    Public Function CancelarBoletoIntermediario() As Comp.ResultadoExecucao
        Dim boletoConfirmadoDal As Repositorio.BoletoConfirmado
        Dim mensagemAdicao As String
        Dim listaMensagemSucesso As List(Of String)
        Dim listaCancelamento As List(Of Talledex.UAU.Vendas.DTOs.Cobrancas.DTOCancelamento)
        Dim listaCancelamentoFalha As List(Of Talledex.UAU.Vendas.DTOs.Cobrancas.DTOCancelamento)
        Dim cancelamento As Talledex.UAU.Vendas.DTOs.Cobrancas.DTOCancelamento
        Dim resultado As Talledex.UAU.Comp.ResultadoExecucao
        Dim resultadoCancelamento As IEnumerable(Of Talledex.UAU.Dal.Interfaces.Dto.IResultadoIntermediarioDto)
        Dim servicoCobrancaBoleto As Cobranca.Services.Servicos.CobrancaBoletoIntermediarioService

        Try
            boletoConfirmadoDal = New Repositorio.BoletoConfirmado
            listaMensagemSucesso = New List(Of String)
            listaCancelamento = New List(Of Vendas.DTOs.Cobrancas.DTOCancelamento)
            listaCancelamentoFalha = New List(Of Vendas.DTOs.Cobrancas.DTOCancelamento)
            cancelamento = New Vendas.DTOs.Cobrancas.DTOCancelamento
            resultado = New Comp.ResultadoExecucao
            servicoCobrancaBoleto = New Cobranca.Services.Servicos.CobrancaBoletoIntermediarioService

            boletoConfirmadoDal.CarregarConsulta(RetornaConsultaCancelIntermediario)

            boletoConfirmadoDal.GetToList(Of Repositorio.BoletoConfirmadoInfo)()

            ' Builds one cancellation DTO per query row. numeroIntermediario is always sent as 0.
            For Each regBoleto In boletoConfirmadoDal.GetToList(Of Repositorio.BoletoConfirmadoInfo)().ToList
                cancelamento = New Vendas.DTOs.Cobrancas.DTOCancelamento
                cancelamento.empresa = regBoleto.Empresa_Bol
                cancelamento.banco = regBoleto.Banco_Bol
                cancelamento.padraoCobranca = regBoleto.NumPcb_bol
                cancelamento.seuNumero = regBoleto.SeuNum_Bol
                cancelamento.numeroBoleto = regBoleto.Num_Bol
                cancelamento.ididc = regBoleto.Ididc_bol
                cancelamento.idUnicoIntermediario = regBoleto.IdUnicoIntermediario_bol
                cancelamento.numeroIntermediario = 0

                ' IdUnicoCancelamento_bol comes from the query already coalesced to 0. Only
                ' boletos with a nonzero id reach the service, as pedidoNumero. The others are
                ' reported and marked without any service call.
                If regBoleto.IdUnicoCancelamento_bol <> 0 Then
                    cancelamento.pedidoNumero = regBoleto.IdUnicoCancelamento_bol.ToString()
                    listaCancelamento.Add(cancelamento)
                Else
                    listaCancelamentoFalha.Add(cancelamento)
                End If
            Next

            ' The service results are split by their Sucesso flag below. The status update for
            ' each result is keyed by banco_numero, Codigo and nossonumero.
            resultadoCancelamento = servicoCobrancaBoleto.CancelarIntermediario(listaCancelamento)

            ' Starts as success. Only a failed service result sets it to False; boletos skipped
            ' for lacking a cancellation id leave it unchanged.
            resultado.Sucesso = True

            'excluidos com sucesso
            mensagemAdicao = "Os seguintes boletos foram excluidos com sucesso:"

            For Each boletos In resultadoCancelamento.Where(Function(o) o.Sucesso).ToList

                listaMensagemSucesso.Add(vbNewLine)
                listaMensagemSucesso.Add(String.Format("Seu numero: {0}   Banco: {1}", boletos.nossonumero, boletos.banco_numero))

                ' Marks the latest confirmed row of a successfully cancelled boleto with status 5.
                ' Codigo is passed in the empresa position of the update builder.
                boletoConfirmadoDal.ExecuteSql(AtualizaStatusBoletoIntermediario(boletos.banco_numero, boletos.Codigo, boletos.nossonumero, 5))

            Next

            If listaMensagemSucesso.Count > 0 Then
                resultado.AddMensagem(mensagemAdicao)
                resultado.AddMensagem(String.Join("", listaMensagemSucesso))
                resultado.AddMensagem(vbNewLine)
                ' Cleared so the same list can collect the failure lines. The failure header below
                ' is added only if at least one such line exists.
                listaMensagemSucesso.Clear()
            End If

            mensagemAdicao = "Atenção! Os seguintes boletos foram excluídos com sucesso no UAU, mas não foram cancelados no intermediário digital."

            'Não excluidos com sucesso
            mensagemAdicao += String.Format(" Por favor, entre em contato com o intermediário digital para cancelar os boletos:{0}", vbNewLine)

            ' Each failed service result is written with its own Mensagens text, and its confirmed
            ' row is marked with status 2.
            For Each boletos In resultadoCancelamento.Where(Function(o) o.Sucesso = False).ToList

                resultado.Sucesso = False

                listaMensagemSucesso.Add(String.Format("Seu numero: {0}   Banco: {1}   Empresa: {2}", boletos.nossonumero, boletos.banco_numero, boletos.Codigo))
                listaMensagemSucesso.Add(vbNewLine)
                listaMensagemSucesso.Add(String.Format("{0}", boletos.Mensagens))

                boletoConfirmadoDal.ExecuteSql(AtualizaStatusBoletoIntermediario(boletos.banco_numero, boletos.Codigo, boletos.nossonumero, 2))

            Next

            ' Boletos without a cancellation id are marked with status 2 as well, using the DTO's
            ' own bank, company and SeuNum.
            For Each regBoleto In listaCancelamentoFalha

                listaMensagemSucesso.Add(String.Format("Seu numero: {0}   Banco: {1}   Empresa: {2}", regBoleto.seuNumero, regBoleto.banco, regBoleto.empresa))
                listaMensagemSucesso.Add(vbNewLine)
                listaMensagemSucesso.Add("Motivo: O Boleto não possui pedido numero")
                listaMensagemSucesso.Add(vbNewLine)

                boletoConfirmadoDal.ExecuteSql(AtualizaStatusBoletoIntermediario(regBoleto.banco, regBoleto.empresa, regBoleto.seuNumero, 2))

            Next

            If listaMensagemSucesso.Count > 0 Then
                resultado.AddMensagem(mensagemAdicao)
                resultado.AddMensagem(String.Join("", listaMensagemSucesso))
                listaMensagemSucesso.Clear()
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Selects, for each Banco and SeuNum, only the confirmed row with the highest Num_Bol. The row
    ''' must be tied to an intermediary (Ididc_bol &gt; 0) and have a status 1 confirmed receipt in
    ''' either the sales or the proposal table. It must also have no matching row left in Boleto,
    ''' and its bank status must be 0 or 12.
    ''' </summary>
    Private Function RetornaConsultaCancelIntermediario() As String
        Return "SELECT BoletoConfirmado.Num_Bol
                                    , BoletoConfirmado.SeuNum_Bol
                                    , BoletoConfirmado.Banco_Bol
                                    , BoletoConfirmado.Ididc_bol
                                    , BoletoConfirmado.IdUnicoIntermediario_bol
                                    , BoletoConfirmado.NossoNum_Bol
                                    , BoletoConfirmado.Empresa_bol
                                    , BoletoConfirmado.NumPcb_bol
                                    , IntermediarioDigitalCob.Empresa_pcb
                                    , IntermediarioDigitalCob.Num_pcb  AS Num_pcb
                                    , IntermediarioDigitalCob.NumIntermediario_idc AS NumIntermediario_idc
                                    , COALESCE(BoletoConfirmado.IdUnicoCancelamento_bol, 0) AS IdUnicoCancelamento_bol FROM 
                        (
	                        SELECT BoletoConfirmado.Banco_Bol, BoletoConfirmado.SeuNum_Bol, MAX(BoletoConfirmado.Num_Bol) AS Num_Bol
	                        FROM   BoletoConfirmado
	                        GROUP BY BoletoConfirmado.Banco_Bol, BoletoConfirmado.SeuNum_Bol
                        ) AS BoletoSituacao 
                        INNER JOIN BoletoConfirmado
	                        ON  BoletoConfirmado.Banco_Bol = BoletoSituacao.Banco_Bol
	                        AND BoletoConfirmado.SeuNum_Bol = BoletoSituacao.SeuNum_Bol
	                        AND BoletoConfirmado.Num_Bol = BoletoSituacao.Num_Bol
                         INNER JOIN IntermediarioDigitalCob
                            ON  BoletoConfirmado.Ididc_bol = IntermediarioDigitalCob.Id_idc
                        INNER JOIN (select SeuNum_Rea, Banco_Rea, NumBol_Rea, Status_Rea from RecebAutoConfirmado 
			                        UNION 
			                        SELECT SeuNum_Rea, Banco_Rea, NumBol_Rea, Status_Rea from PropostaRecebAutoConfirmado) AS ParcelasConf
	                        ON  ParcelasConf.Banco_Rea  = BoletoConfirmado.Banco_Bol 
                            AND ParcelasConf.SeuNum_Rea = BoletoConfirmado.SeuNum_Bol 
                            AND ParcelasConf.NumBol_Rea = BoletoConfirmado.Num_Bol
                        LEFT JOIN Boleto
	                        ON  Boleto.Banco_Bol  = BoletoConfirmado.Banco_Bol
	                        AND Boleto.SeuNum_Bol = BoletoConfirmado.SeuNum_Bol
                        WHERE  BoletoConfirmado.Ididc_bol IS NOT NULL
                                AND Boleto.SeuNum_Bol            IS NULL
                                AND BoletoConfirmado.Ididc_bol       > 0    
                                AND ParcelasConf.Status_Rea   = 1
                                AND BoletoConfirmado.StatusBanco_Bol IN (0, 12)"
    End Function

    ''' <summary>
    ''' Builds an UPDATE that sets StatusBanco_Bol and sets DataAlt_bol to today. The inner
    ''' MAX(Num_Bol) join limits the change to the latest confirmed row for that bank, SeuNum and
    ''' company, leaving earlier rows untouched.
    ''' </summary>
    Private Function AtualizaStatusBoletoIntermediario(banco As Integer, empresa As Integer, seuNum As Long, status As Integer) As String

        Return String.Format("UPDATE BoletoConfirmado
                    SET    BoletoConfirmado.StatusBanco_Bol = {0}
                    , DataAlt_bol = {1}
                    FROM   (
                        SELECT SeuNum_Bol
                            , Banco_Bol
                            , Empresa_Bol
                            , MAX(Num_Bol) AS Num_Bol
                        FROM   BoletoConfirmado
                        WHERE  Banco_Bol = {2}
                            AND SeuNum_Bol = {3}
                            AND Empresa_Bol = {4}
                        GROUP BY
                              SeuNum_Bol
                            , Banco_Bol
                            , Empresa_Bol
                    ) AS BolMnt
                    INNER JOIN BoletoConfirmado
                        ON  BoletoConfirmado.Banco_Bol = BolMnt.Banco_Bol
                        AND BoletoConfirmado.SeuNum_Bol = BolMnt.SeuNum_Bol
                        AND BoletoConfirmado.Empresa_Bol = BolMnt.Empresa_Bol
                        AND BoletoConfirmado.Num_Bol = BolMnt.Num_Bol",
                        status,
                        Comp.MetodosGerais.FormatarDataBD(Date.Today, True),
                        banco,
                        seuNum,
                        empresa)
    End Function

#End Region

    ''' <summary>
    ''' Passes both keys unchanged to the Comp boleto manager and returns its Recordset as-is.
    ''' </summary>
    Public Function ConsultarDadosBoletoRS(chaveBancoNossoNumero As String, chaveBancoNossoNumeroOrdenado As String) As UAUADODB.Recordset
        Dim gerBoletoComp As New Talledex.UAU.Comp.Boletos.GerBoleto

        Return gerBoletoComp.ConsultarDadosBoleto(chaveBancoNossoNumero, chaveBancoNossoNumeroOrdenado)
    End Function

End Class
End Namespace
