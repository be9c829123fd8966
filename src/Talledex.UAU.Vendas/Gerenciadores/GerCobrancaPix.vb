' Validates and prepares a request to issue Pix charges for a list of installments that come
' either from a sale or from a sales proposal. ValidarCobrancaPix checks each installment in turn
' and stops at the first failure; the other public methods fill fields of the same DTO in place.
' PreencherInfoParcelas fills amounts, client and bank data. ObterPadraoDeCobrancaParcelas picks a
' charge standard for each installment, and ValidarPadraoDeCobrancaParcelas checks it.
' RetornarParcelasReajustadas and RetornarParcelasReajustadasProposta fill adjusted values and
' dates, which ValidarValoresParcelas then checks against discounts. No state is kept between
' calls, so results pass only through the DTO and the returned ResultadoExecucao, and a method
' sees only the fields that earlier calls have already set.
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.GerVenda.VendaPendente
Imports UAUApplication = Talledex.UAU.Comp
Imports Talledex.UAU.Vendas.Enumeradores

Namespace Gerenciadores

''' <summary>
''' ComClass exposes the public members to COM clients, and that attribute requires the public
''' parameterless constructor declared below.
''' </summary>
<ComClass()> _
Public Class GerCobrancaPix

#Region "Construtores"

    Public Sub New()
        MyBase.New()
    End Sub

#End Region

#Region "Métodos Públicos"

    ''' <summary>
    ''' Returns on the first failing check. Success needs every installment to pass and all
    ''' installments to share one NumeroVenda. The object returned may be the one produced by the
    ''' user-access or occurrence check, because resultado is reassigned with their results.
    ''' </summary>
    Public Function ValidarCobrancaPix(dadosPedidoCobrancaPix As DTOs.Cobrancas.DTOPedidoCobrancaPix, usrAutenticado As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao

        Dim dtoParmsVendaPendente As New DTOParmsVendaHistPendente
        Dim gerVendaPendente As New UAUApplication.GerVenda.VendaPendente

        Dim repObras As New Obras
        Dim validacoesReceb As New UAUApplication.Validacoes.Recebimentos

        Dim gerObras As New GerObras
        Dim gerVenda As New UAUApplication.GerVenda
        Dim gerPropostaVenda As New GerPropostaVenda
        Dim gerParametroCobranca As New GerParametroCobranca

        Dim rsVenda As UAUADODB.Recordset = New UAUADODB.Recordset
        Dim rsParcelas As New UAUADODB.Recordset

        Dim gerPropostaVnd As New GerPropostaVenda

        Dim repPropostaParcela As New Repositorio.PropostaParcela
        Dim codObra = String.Empty
        ' Keys of the installments accepted so far, in the form
        ' "NumeroParcela|NumeroParcelaGeral|TipoParcela", for example "3|12|P". They are used to
        ' reject an installment that appears twice.
        Dim lista As New List(Of String)
        ' For proposals, this holds the Data_ppar of the first matched installment as text, and
        ' every later installment must carry the same date.
        Dim DataProrrogacao = String.Empty
        Dim numParcelasConcatenada As String = String.Empty

        Try
            resultado.Sucesso = True

            ' The checks run in a fixed order for each installment: charge standard, project
            ' existence, user access, sale or proposal status, existence of the installment,
            ' duplicates, and, for sales only, occurrence restrictions.
            For Each parcela In dadosPedidoCobrancaPix.Parcelas
                'Validações gerais

                'Valida se o padrão de cobrança está ativo
                If dadosPedidoCobrancaPix.PadraoCobranca.HasValue AndAlso dadosPedidoCobrancaPix.PadraoCobranca > 0 Then
                    ' The standard is checked only when the request carries a value above zero,
                    ' and it is checked against each installment's own company.
                    If Not gerParametroCobranca.VerificarParametroCobrancaAtivo(dadosPedidoCobrancaPix.PadraoCobranca, CShort(parcela.Empresa)) Then
                        resultado.Sucesso = False
                        resultado.Mensagem = "Não foi possível encontrar o padrão de cobrança, verifique se está inativo ou inválido."
                        Return resultado
                    End If
                End If

                'Valida Empresa/Obra
                If gerObras.ConsultarObraPorChave(empresa:=CShort(parcela.Empresa), obra:=parcela.Obra).DefaultView.EOF Then
                    ' EOF on the default view means the lookup by company and project returned no
                    ' row.
                    resultado.Sucesso = False
                    resultado.Mensagem = "Empresa e/ou obra informadas não existem."
                    Return resultado
                End If

                'Valida acesso da obra para o usuário
                resultado = gerObras.VerificarUsuarioAcessoNaObra(loginUsuario:=usrAutenticado, codigoEmpresa:=parcela.Empresa, codigoObra:=parcela.Obra)
                ' The access check's own message is passed back unchanged to the caller.
                If Not resultado.Sucesso Then Return resultado

                If dadosPedidoCobrancaPix.OrigemCobranca = EnumeradoresVenda.OrigemRecebimento.Venda Then
                    ' Only the sale is loaded here; the type and status fields read on the next
                    ' line come from this recordset.
                    rsVenda = gerVenda.ConsultarVenda(empresa:=CShort(parcela.Empresa), obra:=parcela.Obra, numVenda:=parcela.NumeroVenda)

                    ' Either condition blocks the sale: settled sales (status 3), or sales not marked "E".
                    If rsVenda.Fields("Status_Ven").Value = 3 OrElse rsVenda.Fields("IntExt_ven").Value <> "E" Then
                        resultado.Sucesso = False
                        resultado.Mensagem = "Parcelas pertencem a vendas do tipo Interna ou elas estão quitadas"
                        Return resultado
                    End If
                End If

                If dadosPedidoCobrancaPix.OrigemCobranca = EnumeradoresVenda.OrigemRecebimento.Proposta Then
                    ' The proposal is always taken from the first installment's NumeroVenda, so
                    ' the same proposal is reloaded on every pass. Only the grouping check after
                    ' the loop compares the other installments' numbers.
                    Dim repPropostaVenda As New Repositorio.PropostaVenda
                    Dim repProspect As New Repositorio.Prospect
                    repPropostaVenda.LoadByPrimaryKey(dadosPedidoCobrancaPix.Parcelas(0).NumeroVenda)

                    If (repPropostaVenda.DefaultView.EOF) Then
                        resultado.Sucesso = False
                        resultado.Mensagem = String.Format("A proposta {0} não existe.", dadosPedidoCobrancaPix.Parcelas(0).NumeroVenda)
                        Return resultado
                    End If

                    'Só é possível gerar pedido de recebimento para propostas de venda com status 2 - Confirmada.
                    If repPropostaVenda.Status_pven <> 2 Then
                        resultado.Sucesso = False
                        resultado.Mensagem = "Só é possível gerar pedido de recebimento para propostas de venda com status 2 - Confirmada."
                        Return resultado
                    End If

                    ' Loads the prospect named as the proposal's client. A null CodPes_ppt below
                    ' means that prospect has no linked person record.
                    repProspect.LoadByPrimaryKey(repPropostaVenda.NumPptCliente_pven)

                    'Só é possível gerar pedido de recebimento para propostas de venda cujo titular foi migrado para pessoas.
                    If repProspect.IsColumnNull("CodPes_ppt") Then
                        resultado.Sucesso = False
                        resultado.Mensagem = "Só é possível gerar pedido de recebimento para propostas de venda cujo titular foi migrado para pessoas."
                        Return resultado
                    End If

                    If Not gerPropostaVenda.ValidarPadraoProposta(dadosPedidoCobrancaPix.Parcelas(0).NumeroVenda) Then
                        resultado.Sucesso = False
                        resultado.Mensagem = "Para gerar a cobrança pix, a proposta deve possuir padrão de cobrança configurado."
                        Return resultado
                    Else
                        ' Loads the proposal's installments ordered by general number, including
                        ' received ones. The filter in the next block then narrows this set to one
                        ' installment at a time.
                        repPropostaParcela = gerPropostaVenda.ConsultarPropostaParcela(NumProp_ppar:=dadosPedidoCobrancaPix.Parcelas(0).NumeroVenda,
                                                                                               EnumOrderPropParc:=UAUApplication.GerPropostaVenda.EnumOrderPropostaParcela.NumParcGer,
                                                                                               exibeParcelasRecebidas:=True)
                    End If

                End If

                'Validações específicas para recebimento de Propostas
                Using gerContasReceber As New GerContasReceber
                    ' For proposals this stays an empty repository. Its Cliente_Prc is read only
                    ' in the sales branch further down.
                    Dim repContasReceber As New Repositorio.ContasReceber

                    If dadosPedidoCobrancaPix.OrigemCobranca = EnumeradoresVenda.OrigemRecebimento.Proposta Then
                        ' The filter is cleared before it is set again, so each installment is
                        ' matched against the full loaded set and not against the previous
                        ' installment's filtered rows.
                        repPropostaParcela.DefaultView.Filter = ""

                        repPropostaParcela.DefaultView.Filter = "NumParc_ppar = " & parcela.NumeroParcela _
                         & " And NumParcGer_ppar = " & parcela.NumeroParcelaGeral & " And Tipo_pPar = '" & parcela.TipoParcela & "'"

                        If repPropostaParcela.RowCount = 0 Then
                            resultado.AddMensagem("[" & parcela.Empresa & "]-[" & parcela.Obra & "]-[" &
                                                  parcela.NumeroVenda & "]-[" & parcela.NumeroParcela & "]-[" &
                                                  parcela.NumeroParcelaGeral & "]-[" & parcela.TipoParcela & "] A parcela informada não existe ou já foi recebida!")
                            resultado.Sucesso = False
                            Return resultado
                        End If

                        ' The first matched proposal installment sets the reference date.
                        If DataProrrogacao = "" Then
                            DataProrrogacao = repPropostaParcela.Data_ppar
                        End If

                        ' Every later installment is compared with the reference date. For
                        ' example, a first date of 10/05 and a second of 15/05 rejects the whole
                        ' request.
                        If CDate(DataProrrogacao) <> repPropostaParcela.Data_ppar Then
                            resultado.AddMensagem("Não é possível realizar o pedido de recebimento, pois existem parcelas com a data de prorrogação diferente!")
                            resultado.Sucesso = False
                            Return resultado
                        End If

                        DataProrrogacao = repPropostaParcela.Data_ppar
                    Else
                        ' For sales, the installment must exist in receivables under its full key:
                        ' company, installment, general number, sale, project and type.
                        repContasReceber = gerContasReceber.ConsultarContasReceberPorChave(CShort(parcela.Empresa), parcela.NumeroParcela, parcela.NumeroParcelaGeral, parcela.NumeroVenda,
                                                                                       parcela.Obra, parcela.TipoParcela)
                        If repContasReceber.RowCount = 0 Then
                            resultado.AddMensagem("[" & parcela.Empresa & "]-[" & parcela.Obra & "]-[" &
                                                  parcela.NumeroVenda & "]-[" & parcela.NumeroParcela & "]-[" &
                                                  parcela.NumeroParcelaGeral & "]-[" & parcela.TipoParcela & "] A parcela informada não existe em contas a receber!")
                            resultado.Sucesso = False
                            Return resultado
                        End If
                    End If

                    ' The key leaves out company, project and sale; differing sale numbers are
                    ' caught by the grouping check after the loop. The comparison ignores case, so
                    ' types "p" and "P" count as the same installment.
                    If lista.Contains(parcela.NumeroParcela & "|" & parcela.NumeroParcelaGeral & "|" & parcela.TipoParcela, StringComparer.CurrentCultureIgnoreCase) Then
                        resultado.AddMensagem("[" & parcela.Empresa & "]-[" & parcela.Obra & "]-[" &
                                              parcela.NumeroVenda & "]-[" & parcela.NumeroParcela & "]-[" &
                                               parcela.NumeroParcelaGeral & "]-[" & parcela.TipoParcela & "] A parcela está duplicada na lista.!")

                        resultado.Sucesso = False
                        Return resultado
                    End If

                    'Validações específicas para recebimento de Vendas
                    If dadosPedidoCobrancaPix.OrigemCobranca <> EnumeradoresVenda.OrigemRecebimento.Proposta Then
                        'valida restrições de vinculos 
                        resultado = ValidarOcorrencia(parcela.Empresa, parcela.Obra, parcela.NumeroVenda, parcela.NumeroParcela,
                                                                    parcela.NumeroParcelaGeral, parcela.TipoParcela, repContasReceber.Cliente_Prc)

                        If Not resultado.Sucesso Then Return resultado
                    End If

                    ' A key is recorded only after every check has passed, so the duplicate test
                    ' compares an installment only against installments that were accepted.
                    lista.Add(parcela.NumeroParcela & "|" & parcela.NumeroParcelaGeral & "|" & parcela.TipoParcela)
                End Using

                ' Builds a string such as "5,6,7,", and the trailing comma is removed after the
                ' loop.
                numParcelasConcatenada &= parcela.NumeroParcelaGeral & ","
            Next

            ' With no installments the string is empty and Remove(-1) throws
            ' ArgumentOutOfRangeException, so this method needs at least one installment.
            numParcelasConcatenada = numParcelasConcatenada.Remove(numParcelasConcatenada.Length - 1)

            ' Groups the installments by NumeroVenda. For example, sales 10, 10 and 11 form two
            ' groups and are rejected. Because this runs after the loop, any per-installment
            ' failure is reported first.
            If (dadosPedidoCobrancaPix.Parcelas.GroupBy(Function(parcela) parcela.NumeroVenda, Function(NumeroVenda, a) New With {NumeroVenda, .Count = a.Count}).ToList.Count > 1) Then
                resultado.Sucesso = False
                resultado.Mensagem = "Só é possível realizar recebimento para parcelas da mesma proposta e venda."
                Return resultado
            End If

            Return resultado

        Catch ex As Exception
            ' A bare Throw rethrows the exception with its original stack trace.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Fills each installment with receivable amounts, client name and document, the bank of its
    ''' charge standard, and the description of its type. An installment whose lookup finds no row
    ''' keeps the values it already had.
    ''' </summary>
    Public Sub PreencherInfoParcelas(dtoPedidoCobrancaPix As DTOs.Cobrancas.DTOPedidoCobrancaPix)
        Dim gerDadosBasicosVenda As New GerDadosBasicosVendas
        Dim gerParamCob As New GerParametroCobranca
        Dim repParametroCob As New Repositorio.ParametroCobranca

        ' The active installment types are loaded once and reused for every installment's
        ' description. A type that is not in the list gets a Nothing description.
        Dim listaParcelas As List(Of ParcelasDTO) = gerDadosBasicosVenda.ConsultarTiposDeParcelasAtivas()

        For Each parcela In dtoPedidoCobrancaPix.Parcelas
            ' Only sales read value, group total and client from receivables. For proposals,
            ' ClienteParcela must already be set, for example by
            ' RetornarParcelasReajustadasProposta, or the person lookup below finds nothing
            ' useful.
            If dtoPedidoCobrancaPix.OrigemCobranca <> EnumeradoresVenda.OrigemRecebimento.Proposta Then
                Using gerContasReceber As New GerContasReceber
                    Dim repContasVenda As New Repositorio.ContasReceber
                    repContasVenda = gerContasReceber.ConsultarContasReceberPorChave(codEmpresa:=parcela.Empresa,
                                                                                      numParcela:=parcela.NumeroParcela,
                                                                                      numParcelaGer:=parcela.NumeroParcelaGeral, numVenda:=parcela.NumeroVenda,
                                                                                      codObra:=parcela.Obra,
                                                                                      tipo:=parcela.TipoParcela)

                    If repContasVenda.Rowcount > 0 Then
                        parcela.ValorParcela = repContasVenda.Valor_Prc
                        parcela.TotalGrupoParcela = repContasVenda.TotParc_Prc
                        parcela.ClienteParcela = repContasVenda.Cliente_Prc
                    End If
                End Using
            End If

            Using gerPessoas As New GerPessoas
                Dim repPessoas As New Repositorio.Pessoas

                ' Looks up the person by the ClienteParcela set above or set earlier.
                repPessoas = gerPessoas.ConsultarPessoasPorChave(Cod_Pes:=parcela.ClienteParcela)

                If (repPessoas.RowCount > 0) Then
                    parcela.CpfCnpj = repPessoas.Cpf_pes
                    parcela.NomeCliente = repPessoas.Nome_pes
                End If
            End Using

            'Validar se empresa / padrãocobranca possui cadastro de conta
            repParametroCob = gerParamCob.ConsultaParametroCobrancaChave(parcela.PadraoCobranca, CInt(parcela.Empresa))
            ' The key is the installment's own PadraoCobranca, which ObterPadraoDeCobrancaParcelas
            ' fills, so the bank number depends on that method having run first.
            If repParametroCob.RowCount > 0 Then
                parcela.NumeroBanco = repParametroCob.NumeroBanco_pcb
            End If

            'Prepara descrição da parcela (apenas para exibição ao usuário)
            parcela.DescTipoParcela = (From tipo In listaParcelas
                                           Where tipo.Tipo = parcela.TipoParcela
                                           Select tipo.Descricao).FirstOrDefault()
        Next
    End Sub

    ''' <summary>
    ''' Sets PadraoCobranca on every installment in one of three ways. The first uses the request's
    ''' standard when it is above zero. The second uses the project's avulso Pix or project standard
    ''' when UsarPadraoPixAvulso is set. The third uses each sale installment's own receivable
    ''' standard. In all three cases, a sale installment linked to a charge group takes the group's
    ''' NumPcbPix_crgco when that field is not null.
    ''' </summary>
    Public Sub ObterPadraoDeCobrancaParcelas(dtoPedidoCobrancaPix As DTOs.Cobrancas.DTOPedidoCobrancaPix)
        Dim gerObra As New GerObras

        If dtoPedidoCobrancaPix.PadraoCobranca > 0 Then

            For Each parcela In dtoPedidoCobrancaPix.Parcelas
                If dtoPedidoCobrancaPix.OrigemCobranca = EnumeradoresVenda.OrigemRecebimento.Venda Then
                    ' This query returns the installment's row in the portfolio view. Zero rows
                    ' means the installment has no group link.
                    Dim repVinculos = ValidarVinculoParcelaGrupoCobrancaObra(empresa:=CInt(parcela.Empresa), obra:=parcela.Obra,
                                                           venda:=parcela.NumeroVenda, parcela:=parcela.NumeroParcela,
                                                           parcelaGeral:=parcela.NumeroParcelaGeral, tipoParcela:=parcela.TipoParcela)

                    If repVinculos.RowCount > 0 Then
                        ' For example, with a request standard of 4 and a link whose
                        ' NumPcbPix_crgco is 9, the installment gets 9. A null link value keeps 4.
                        parcela.PadraoCobranca = If(IsDBNull(repVinculos.DefaultView.Fields("NumPcbPix_crgco").Value), dtoPedidoCobrancaPix.PadraoCobranca, repVinculos.DefaultView.Fields("NumPcbPix_crgco").Value)
                    Else
                        parcela.PadraoCobranca = dtoPedidoCobrancaPix.PadraoCobranca
                    End If
                Else
                    parcela.PadraoCobranca = dtoPedidoCobrancaPix.PadraoCobranca
                End If
            Next
        Else
            If dtoPedidoCobrancaPix.UsarPadraoPixAvulso Then

                ' Only the first installment's company and project are read, and the resulting
                ' standard is applied to all installments.
                Dim rsObras As Repositorio.Obras = gerObra.ConsultarObraPorChave(dtoPedidoCobrancaPix.Parcelas(0).Empresa, dtoPedidoCobrancaPix.Parcelas(0).Obra)
                Dim padraoCobrancaPix As Integer = 0

                ' When the project is not found, padraoCobrancaPix stays 0.
                If Not rsObras.DefaultView.RecordCount <= 0 Then

                    If IsDBNull(rsObras.DefaultView.Fields("NumPcbAvulsoPIX_obr").Value) Then
                        ' Falls back to the project's general standard when the avulso Pix
                        ' standard is null, and to 0 when both are null.
                        padraoCobrancaPix = If(IsDBNull(rsObras.DefaultView.Fields("NumPcbObra_obr").Value), 0, rsObras.DefaultView.Fields("NumPcbObra_obr").Value)
                    Else
                        padraoCobrancaPix = rsObras.DefaultView.Fields("NumPcbAvulsoPIX_obr").Value
                    End If
                End If


                For Each parcela In dtoPedidoCobrancaPix.Parcelas
                    If dtoPedidoCobrancaPix.OrigemCobranca = EnumeradoresVenda.OrigemRecebimento.Venda Then
                        Dim repVinculos = ValidarVinculoParcelaGrupoCobrancaObra(empresa:=CInt(parcela.Empresa), obra:=parcela.Obra,
                                                               venda:=parcela.NumeroVenda, parcela:=parcela.NumeroParcela,
                                                               parcelaGeral:=parcela.NumeroParcelaGeral, tipoParcela:=parcela.TipoParcela)

                        If repVinculos.RowCount > 0 Then
                            parcela.PadraoCobranca = If(IsDBNull(repVinculos.DefaultView.Fields("NumPcbPix_crgco").Value), padraoCobrancaPix, repVinculos.DefaultView.Fields("NumPcbPix_crgco").Value)
                        Else
                            parcela.PadraoCobranca = padraoCobrancaPix
                        End If
                    Else
                        parcela.PadraoCobranca = padraoCobrancaPix
                    End If
                Next
            Else
                For Each parcela In dtoPedidoCobrancaPix.Parcelas
                    ' In this branch proposal installments receive no assignment, so any
                    ' PadraoCobranca set earlier is kept.
                    If dtoPedidoCobrancaPix.OrigemCobranca = EnumeradoresVenda.OrigemRecebimento.Venda Then

                        Dim numPadraoCobrancaPadrao As Integer = 0

                        Using gerCReceber As New GerContasReceber
                            ' Takes the standard already stored on the receivable. This read
                            ' assumes the receivable row exists.
                            numPadraoCobrancaPadrao = gerCReceber.ConsultarContasReceberPorChave(codEmpresa:=CShort(parcela.Empresa), numParcela:=parcela.NumeroParcela,
                                                        numParcelaGer:=parcela.NumeroParcelaGeral, numVenda:=parcela.NumeroVenda,
                                                        codObra:=parcela.Obra, tipo:=parcela.TipoParcela).NumPcb_prc
                        End Using

                        Dim repVinculos = ValidarVinculoParcelaGrupoCobrancaObra(empresa:=CInt(parcela.Empresa), obra:=parcela.Obra,
                                                               venda:=parcela.NumeroVenda, parcela:=parcela.NumeroParcela,
                                                               parcelaGeral:=parcela.NumeroParcelaGeral, tipoParcela:=parcela.TipoParcela)

                        If repVinculos.RowCount > 0 Then
                            parcela.PadraoCobranca = If(IsDBNull(repVinculos.DefaultView.Fields("NumPcbPix_crgco").Value), numPadraoCobrancaPadrao, repVinculos.DefaultView.Fields("NumPcbPix_crgco").Value)
                        Else
                            parcela.PadraoCobranca = numPadraoCobrancaPadrao
                        End If

                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each installment's own PadraoCobranca must pass both checks. The first failure returns, and
    ''' its message names the failing standard number.
    ''' </summary>
    Public Function ValidarPadraoDeCobrancaParcelas(dtoPedidoCobrancaPix As DTOs.Cobrancas.DTOPedidoCobrancaPix) As ResultadoExecucao
        Dim gerParametroCobranca As New GerParametroCobranca
        Dim resultado As New ResultadoExecucao
        Dim validacoesPixGeral As New Vendas.Integracoes.Cobrancas.ValidacoesPix

        resultado.Sucesso = True

        For Each parcela In dtoPedidoCobrancaPix.Parcelas
            'Validar se o padrão do avulso é de pix
            If Not validacoesPixGeral.ValidaPadraoCobrancaPix(parcela.PadraoCobranca, parcela.Empresa) Then
                resultado.Sucesso = False
                resultado.Mensagem = String.Format("O padrão de cobrança: {0} não possui configuração para emissão de cobrança Pix ou esta inativa", parcela.PadraoCobranca)
                Return resultado
            End If

            ' Valida se o padrão de cobrança está ativo
            If Not gerParametroCobranca.VerificarParametroCobrancaAtivo(parcela.PadraoCobranca, CShort(parcela.Empresa)) Then
                resultado.Sucesso = False
                resultado.Mensagem = "Não foi possível encontrar o padrão de cobrança, verifique se está inativo ou inválido."
                Return resultado
            End If
        Next

        Return resultado
    End Function

    ''' <summary>
    ''' Runs the sale-side checks in order: pending maintenance on the sale, then blocking
    ''' occurrence restrictions linked to the client, to the sale, and to the installment. It
    ''' returns at the first failure.
    ''' </summary>
    Public Function ValidarOcorrencia(empresa As Integer, obra As String, numVenda As Integer,
                                      numParc As Integer, numParcGer As Integer, tipoPac As String, cliente As Integer) As ResultadoExecucao

        Dim gerAnexo As New GerAnexo
        Dim gerVenda As New UAUApplication.GerVenda
        Dim strMsg As String = String.Empty
        Dim objetoComplemento As String = String.Empty
        Dim temRestricoes As Boolean
        Dim resultado As ResultadoExecucao = New ResultadoExecucao
        Dim dtoParmsVendaPendente As New DTOParmsVendaHistPendente()

        Try
            resultado.Sucesso = True

            'Valida manutenções pendentes da venda
            dtoParmsVendaPendente.Empresa = empresa
            dtoParmsVendaPendente.Obra = obra
            dtoParmsVendaPendente.NumeroVenda = numVenda
            dtoParmsVendaPendente.TipoValidacao = Talledex.UAU.Comp.EnTipoValidacao.Tudo
            ' Limits the pending-maintenance check to this one installment's key, with every
            ' validation type enabled.
            dtoParmsVendaPendente.AdicionarChaveParcela(tipoPac, numParc, numParcGer)

            If gerVenda.VendaHistPendente(dtoParmsVendaPendente).Pendente = True Then
                resultado.Sucesso = False
                resultado.AddMensagem("[" & empresa & "]-[" & obra & "]-[" & numVenda & "] não será possível realizar o pedido de recebimento, pois a venda escolhida possui manutenções pendentes.")
                Return resultado
            End If

            temRestricoes = False

            'Valida Restrição de Ocorrências para o cliente
            objetoComplemento = "pessoas " & cliente
            ' Restrictions are looked up by a text key. For client 57 the key is "pessoas 57". On
            ' failure the message returned is whatever strMsg holds after the call.
            If Not gerAnexo.ValidarRestOcorrenciaVinculo(UAUApplication.GerAnexo.EnumOcorrenciaRestricao.BloqueiaRecebimentoDeParcela, objetoComplemento, empresa, strMsg) Then
                temRestricoes = True
                resultado.Sucesso = False
                resultado.Mensagem = strMsg.ToString()
                Return resultado
            End If

            'Valida Restrição de Ocorrências para venda
            If Not temRestricoes Then
                ' For sale 10 in project OB01 the key is "vendas 10-OB01".
                objetoComplemento = "vendas " & numVenda & "-" & obra
                If Not gerAnexo.ValidarRestOcorrenciaVinculo(UAUApplication.GerAnexo.EnumOcorrenciaRestricao.BloqueiaRecebimentoDeParcela, objetoComplemento, empresa, strMsg) Then
                    temRestricoes = True
                    resultado.Sucesso = False
                    resultado.Mensagem = strMsg
                    Return resultado
                End If
            End If

            'Valida Restrição de Ocorrências para parcela
            If Not temRestricoes Then
                ' For sale 10, installment 3, project OB01, type P and general number 12 the key
                ' is "parcvenda 10-3-OB01-P-12".
                objetoComplemento = "parcvenda " & numVenda & "-" & numParc & "-" & obra & "-" & tipoPac & "-" & numParcGer
                If Not gerAnexo.ValidarRestOcorrenciaVinculo(UAUApplication.GerAnexo.EnumOcorrenciaRestricao.BloqueiaRecebimentoDeParcela, objetoComplemento, empresa, strMsg) Then
                    temRestricoes = True
                    resultado.Sucesso = False
                    resultado.Mensagem = strMsg
                    Return resultado
                End If
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Asks for the adjusted open installments of the first installment's company, project and
    ''' sale. It then copies the adjusted value and dates onto each matching installment. An empty
    ''' installment list makes FirstOrDefault return Nothing, and reading its fields then throws.
    ''' </summary>
    Public Sub RetornarParcelasReajustadas(ByRef dtoCobranca As DTOs.Cobrancas.DTOPedidoCobrancaPix)
        Dim listaParcelas As String = String.Empty
        Dim dadosParcelas As DataTable
        Dim gerVenda As New GerVenda
        Dim numVenda As Integer
        Dim obra As String = String.Empty

        Try
            dadosParcelas = gerVenda.RetornarParcelasReajustadasVenda(empresa:=dtoCobranca.Parcelas.FirstOrDefault.Empresa,
                                                                   obra:=dtoCobranca.Parcelas.FirstOrDefault.Obra,
                                                                   nrovnd:=dtoCobranca.Parcelas.FirstOrDefault.NumeroVenda,
                                                                   considerarParcelasVencidas:=False,
                                                                   considerarParcelasAVencer:=False,
                                                                   considerarParcelasASubstituir:=False,
                                                                   ApenasParcelasAberto:=True,
                                                                   datacalculo:=CDate(dtoCobranca.DataDeCalculo.ToShortDateString()),
                                                                   dataDeProrroga:=CDate(dtoCobranca.DataDeCalculo.ToShortDateString()),
                                                                   Antecipa:=dtoCobranca.Antecipar,
                                                                   ordenacaoParcelas:="ContasReceber.ComoParc_Prc, ContasReceber.DtJurParc_Prc, ContasReceber.Data_Prc")

            For Each parcela In dtoCobranca.Parcelas
                ' Matches a row by installment number, general number and type, and stops at the
                ' first match. An installment with no matching row keeps its earlier values.
                For i = 0 To dadosParcelas.Rows.Count - 1
                    If dadosParcelas.Rows(i).Item("NumParc_Prc") = parcela.NumeroParcela And
                        dadosParcelas.Rows(i).Item("NumParcGer_Prc") = parcela.NumeroParcelaGeral And
                        dadosParcelas.Rows(i).Item("Tipo_Prc") = parcela.TipoParcela Then

                        ' For example, ValorReaj 1000 plus vlrResiduo 20, minus valorresiduo_prc
                        ' 15, plus ValDescontoImposto_Prc 5 gives 1010.
                        parcela.ValorReajustado = dadosParcelas.Rows(i).Item("ValorReaj") + dadosParcelas.Rows(i).Item("vlrResiduo") - dadosParcelas.Rows(i).Item("valorresiduo_prc") + dadosParcelas.Rows(i).Item("ValDescontoImposto_Prc")
                        parcela.DataJuro = dadosParcelas.Rows(i).Item("DtJurParc_prc")
                        parcela.DataVencimento = dadosParcelas.Rows(i).Item("Data_Prc")
                        Exit For
                    End If
                Next
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds a SQL filter for exactly the requested installments and fetches their adjusted
    ''' proposal data. It then overwrites value, dates, client, charge standard and group total on
    ''' each matching installment.
    ''' </summary>
    Public Sub RetornarParcelasReajustadasProposta(ByRef dtoCobranca As DTOs.Cobrancas.DTOPedidoCobrancaPix)
        Dim listaParcelas As String = String.Empty
        Dim dadosParcelas As DataTable
        Dim gerVenda As New GerVenda
        Dim numVenda As Integer
        Dim empresa As Int16
        Dim obra As String = String.Empty
        Dim dataProrroga As Date

        Try
            ' For two installments the text becomes " AND ( (NumParc_ppar = 1 AND NumParcGer_ppar
            ' = 4 AND Tipo_pPar = 'P') OR (...) OR". The trailing " OR" is then removed and ")" is
            ' appended.
            listaParcelas = " AND ("

            For Each parcela In dtoCobranca.Parcelas
                listaParcelas = listaParcelas & " (NumParc_ppar = " & parcela.NumeroParcela & " AND NumParcGer_ppar = " & parcela.NumeroParcelaGeral & " AND Tipo_pPar = '" & If(parcela.TipoParcela, "").Replace("'", "''") & "') OR"
                ' Company, project and number are overwritten on every pass, so the values of the
                ' last installment are the ones sent.
                numVenda = parcela.NumeroVenda
                empresa = parcela.Empresa
                obra = parcela.Obra
                dataProrroga = dtoCobranca.DataDeCalculo
            Next

            listaParcelas = listaParcelas.Remove(listaParcelas.Length - 3)
            listaParcelas = listaParcelas & ")"

            ' DataDeCalculo is used as both the extension date and the calculation date.
            dadosParcelas = gerVenda.RetornarParcelasReajustadasProposta(empresa:=empresa, obra:=obra, numero:=numVenda, listaParcelas:=listaParcelas,
                                                                             dataProrroga:=dataProrroga,
                                                                             dataCalculo:=dataProrroga,
                                                                             Antecipa:=dtoCobranca.Antecipar)

            For Each row As DataRow In dadosParcelas.Rows
                For Each parcela In dtoCobranca.Parcelas
                    If row("NumParc_Prc") = parcela.NumeroParcela AndAlso
                        row("NumParcGer_Prc") = parcela.NumeroParcelaGeral AndAlso
                        row("Tipo_Prc") = parcela.TipoParcela Then

                        parcela.ValorReajustado = row("ValorReaj")
                        parcela.DataVencimento = row("Data_Prc")
                        parcela.DataJuro = row("DtJurParc_prc")
                        parcela.ClienteParcela = row("Cliente_Ven")
                        parcela.ValorParcela = row("Valor_Prc")
                        ' This replaces any PadraoCobranca set by ObterPadraoDeCobrancaParcelas
                        ' with the installment's stored NumPcb_prc, so the order of the two calls
                        ' decides which value remains.
                        parcela.PadraoCobranca = row("NumPcb_prc")
                        parcela.TotalGrupoParcela = row("TotParc_Prc")
                        parcela.DataProrrogacaoParcela = row("DataPror_Prc")
                    End If
                Next
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' When Antecipar is set, every installment's extension date becomes DataDeCalculo. Otherwise
    ''' sale installments take DataPror_Prc from receivables, and proposal installments are left
    ''' unchanged.
    ''' </summary>
    Public Sub ObterDataDeProrrogacaoParcelas(dtoPedidoCobrancaPix As DTOs.Cobrancas.DTOPedidoCobrancaPix)
        For Each parcela In dtoPedidoCobrancaPix.Parcelas
            Using gerContasReceber As New GerContasReceber
                If dtoPedidoCobrancaPix.Antecipar Then
                    parcela.DataProrrogacaoParcela = dtoPedidoCobrancaPix.DataDeCalculo
                Else
                    If (dtoPedidoCobrancaPix.OrigemCobranca <> EnumeradoresVenda.OrigemRecebimento.Proposta) Then
                        Dim repContasReceber As New Repositorio.ContasReceber

                        repContasReceber = gerContasReceber.ConsultarContasReceberPorChave(codEmpresa:=parcela.Empresa,
                                                                                       numParcela:=parcela.NumeroParcela,
                                                                                       numParcelaGer:=parcela.NumeroParcelaGeral,
                                                                                       numVenda:=parcela.NumeroVenda,
                                                                                       codObra:=parcela.Obra,
                                                                                       tipo:=parcela.TipoParcela)

                        parcela.DataProrrogacaoParcela = repContasReceber.DataPror_Prc
                    End If
                End If
            End Using
        Next
    End Sub

    ''' <summary>
    ''' Checks only installments with a discount above zero. The discount must be below
    ''' ValorReajustado, and the resulting percentage must be within the user's approval limit for
    ''' discounts on installment receipts.
    ''' </summary>
    Public Function ValidarValoresParcelas(ByRef dtoPedido As DTOs.Cobrancas.DTOPedidoCobrancaPix, usuarioLogado As String) As ResultadoExecucao
        Dim resultadoExecucao As New ResultadoExecucao
        Dim gerCampanhaDesconto As New GerCampanhaDesconto
        Dim rsPesquisaCampanha As New UAUADODB.Recordset
        Dim listaParcelas As New List(Of DTODadosParcelaVenda)

        Try
            resultadoExecucao.Sucesso = True


            Dim obraValidacaoAlcada As String = String.Empty
            Dim percentualMaiorDesconto As Double

            For Each parcela In dtoPedido.Parcelas

                If parcela.ValorDesconto > 0 Then
                    ' This check also covers a ValorReajustado of zero, so the percentage below
                    ' never divides by zero.
                    If parcela.ValorReajustado <= parcela.ValorDesconto Then
                        resultadoExecucao.Mensagem = "[" & parcela.Empresa & "]-[" & parcela.Obra & "]-[" & parcela.NumeroVenda & "]-[" & parcela.NumeroParcela & "]-[" & parcela.NumeroParcelaGeral & "]-[" & parcela.TipoParcela & "] O valor do desconto não pode ser maior ou igual ao valor da parcela."
                        resultadoExecucao.Sucesso = False
                        ValidarValoresParcelas = resultadoExecucao
                        ' Exit Try jumps past End Try to the end of the function, which returns
                        ' the value just assigned to the function name.
                        Exit Try
                    Else
                        ' For example, a 50 discount on 1000 gives 5 percent.
                        percentualMaiorDesconto = (parcela.ValorDesconto / parcela.ValorReajustado) * 100

                        Using gerAlcada As New GerAlcada
                            ' The approval result replaces resultadoExecucao. On success the loop
                            ' continues, and the last approval result is what gets returned.
                            resultadoExecucao = gerAlcada.ValidaAlcadaUsuario(parcela.Empresa, parcela.Obra,
                                                                                        String.Empty, String.Empty, percentualMaiorDesconto,
                                                                                        usuarioLogado, UAUApplication.GerAlcada.EnumTipoAlcada.DescontoEmRecebimentoDeParcelas, 0)
                        End Using

                        If Not resultadoExecucao.Sucesso Then
                            ValidarValoresParcelas = resultadoExecucao
                            Exit Try
                        End If
                    End If
                End If

            Next

            Return resultadoExecucao

        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Builds a SELECT on the portfolio status view for one installment key, with the values
    ''' formatted into the text. Single quotes in project and type are doubled. The repository is
    ''' returned with zero rows when the installment has no group link, and callers read
    ''' NumPcbPix_crgco from its default view.
    ''' </summary>
    Public Function ValidarVinculoParcelaGrupoCobrancaObra(empresa As Integer, obra As String,
                                                      venda As Integer, parcela As Integer,
                                                      parcelaGeral As Integer, tipoParcela As String) As VendaCarteiraReceberRecebida
        Try
            Dim rep As New Repositorio.VendaCarteiraReceberRecebida
            Dim sql As New StringBuilder

            sql.Append(String.Format(" SELECT Empresa_vcr, Obra_vcr, NumVend_vcr, NumParc_vcr, NumParcGer_vcr, Tipo_vcr, NumPcbAvulso_crgco, NumPcbPix_crgco, NumPcbRemessa_crgco  
                              FROM vwVendaCarteira_status_parcela_operacao
                              WHERE Empresa_vcr = {0} AND Obra_vcr = '{1}' AND NumVend_vcr = {2} 
	                             AND NumParc_vcr = {3} AND NumParcGer_vcr = {4} AND Tipo_vcr = '{5}'", empresa, If(obra, "").Replace("'", "''"), venda, parcela, parcelaGeral, If(tipoParcela, "").Replace("'", "''")))

            rep.loadDefaultView(sql.ToString)

            Return rep
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' These overrides only call the Object implementations, so equality stays reference equality
    ''' and ToString returns the type name.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return MyBase.ToString()
    End Function

    Public Overrides Function Equals(obj As Object) As Boolean
        Return MyBase.Equals(obj)
    End Function

    Public Overrides Function GetHashCode() As Integer
        Return MyBase.GetHashCode()
    End Function
#End Region

End Class
End Namespace
