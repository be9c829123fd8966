Imports Talledex.UAU.Dal.Interfaces
Imports UAU.Utils
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports Talledex.UAU.Dal.Contracts
Imports UAU.Api.Client

Imports Talledex.UAU.Comp.Aprovacao
Imports Talledex.UAU.Dal.DAO
Imports System.DirectoryServices.AccountManagement
Imports UAU.Pessoas.Services
Imports UAU.Pessoas.Interfaces
Imports UAU.Comp.CadastroDocumentacao
Imports UAU.Cobranca.Services
Imports UAU.Cobranca.Interfaces


Partial Public Class GerSimulacao

    ''' <summary>
    ''' ValidarAprovacaoSimulacaoMobile: Retorna resultado sem erro ou contendo motivos de falha ao aprovar/Reprovar
    ''' simulação de compras via mobile
    ''' </summary>
    ''' <param name="InfoSimulacao"></param>
    ''' <param name="Usuario"></param>
    ''' <param name="TipoCotacao"></param>
    ''' <param name="TipoAprovacao"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' Data: 29/12/2023
    ''' </remarks>
    Private Function ValidarAprovacaoSimulacaoMobile(InfoSimulacao As SimulacoesInfo,
                                       Usuario As String, TipoCotacao As Integer, ByVal TipoAprovacao As Byte, ByVal ValorTransporte As Double, ByVal departamento As String, ByVal cargo As String, ByVal permiteAprovacaoForaSequencia As Boolean, ByVal codJustificativaAprovForaSeq As Integer) As ResultadoExecucao
        Try
            Dim comp As New GerSimulacao()
            Dim resultadoValidacao As New ResultadoExecucao
            Dim alcadaAprov As New GerAlcada()
            Dim cls As New DtoDadosAprovacaoSimulacao
            Dim Mensagem As String = String.Empty
            Dim Aprovacao As New GerAprovacao()
            Dim simulacaoAprovacao As New DtoAprovacao()
            Dim JustificativaPadraoForaSeq As New JustificativasPadrao

            resultadoValidacao.Sucesso = True

            'Valida se cotação é emergencial
            If (TipoCotacao = Cotacao.enumTipoCotacao.Emergencial Or TipoCotacao = Cotacao.enumTipoCotacao.Emergencial_PrecisaoPedida) Then
                ' Each check overwrites resultadoValidacao, so its message must be copied into
                ' Mensagem before the next call.
                resultadoValidacao = cls.ValidaCotacaoEmergencial(InfoSimulacao, Usuario, TipoAprovacao, TipoCotacao)

                If Not (resultadoValidacao.Sucesso) Then
                    Mensagem = Mensagem & resultadoValidacao.Mensagem
                End If
            End If

            'VALIDAÇÕES REALIZASDAS PARA TODOS OS TIPOS DE COTAÇÕES, EXCETO COTAÇÃO POR LINK
            If Not New Byte() {Cotacao.enumTipoCotacao.Link, Cotacao.enumTipoCotacao.ServiçoDiretoERP}.Contains(CByte(TipoCotacao)) Then
                'Valida histórico contábil
                resultadoValidacao = comp.ValidarHistoricoContabilParaSimulacao(InfoSimulacao)
                If Not (resultadoValidacao.Sucesso) Then
                    Mensagem += resultadoValidacao.Mensagem & vbCrLf & vbCrLf
                End If

                'Valida entrega e parcelamento
                resultadoValidacao = comp.ValidaEntregaParcelamentoFornecedorParaSimulacao(InfoSimulacao)
                If Not (resultadoValidacao.Sucesso) Then
                    Mensagem += resultadoValidacao.Mensagem & vbCrLf & vbCrLf
                End If

                'Valida diferença entre quantidade comprada e quantidade cotada
                resultadoValidacao = comp.ValidarDiferencaQtdeEntregaComQtdeSimulada(InfoSimulacao.Empresa_sml, InfoSimulacao.NumCot_sml, InfoSimulacao.NumCotG_sml)
                If Not (resultadoValidacao.Sucesso) Then
                    Mensagem += resultadoValidacao.Mensagem & vbCrLf & vbCrLf
                End If
            End If

            'Validação de simulações aprovadas
            resultadoValidacao = comp.ValidarAprovacaoParaOutrasSimulacoes(InfoSimulacao.Empresa_sml, InfoSimulacao.NumCot_sml, InfoSimulacao.Numero_Sml)
            If Not (resultadoValidacao.Sucesso) Then
                Mensagem += resultadoValidacao.Mensagem
            End If

            '' Validação para verificar se existe alguma simulação, seja normal ou de cotação geral, já aprovada.
            resultadoValidacao = comp.ValidarStatusAprovadaDaSimulacao(InfoSimulacao.Empresa_sml, InfoSimulacao.NumCot_sml, InfoSimulacao.NumCotG_sml)
            If Not (resultadoValidacao.Sucesso) Then
                Mensagem = Mensagem & resultadoValidacao.Mensagem
            End If

            ' Validação de preço meta
            resultadoValidacao = Me.ValidaPrecoMeta(TipoCotacao, InfoSimulacao.Empresa_sml, InfoSimulacao.NumCot_sml, InfoSimulacao.Numero_Sml, Usuario, False)
            If Not (resultadoValidacao.Sucesso) Then
                Mensagem = Mensagem & resultadoValidacao.Mensagem
            End If

            ' Codes of zero or less mean no out-of-sequence justification was given, and the
            ' lookup is skipped.
            If codJustificativaAprovForaSeq > 0 Then
                JustificativaPadraoForaSeq.LoadByPrimaryKey(codJustificativaAprovForaSeq)

                If JustificativaPadraoForaSeq.RowCount = 0 Then
                    Mensagem &= String.Format("Justificativa de aprovação não está cadastrada no sistema. Verifique o código de justificativa informado '{0}'.", codJustificativaAprovForaSeq)
                Else
                    ' Only justifications of type 2 may be used for out-of-sequence approval.
                    If JustificativaPadraoForaSeq.Tipo_jp <> 2 Then
                        Mensagem &= String.Format("A justificativa informada não é do tipo '2 - Aprovação fora da sequência'. Verifique o código de justificativa informado '{0}'.", codJustificativaAprovForaSeq)
                    End If

                    ' A True AtivoInativo_jp is reported as inactive.
                    If JustificativaPadraoForaSeq.AtivoInativo_jp Then
                        Mensagem &= String.Format("A justificativa para aprovação fora da sequência está inativa no sistema. Verifique o código de justificativa informado '{0}'.", codJustificativaAprovForaSeq)
                    End If
                End If
            End If

            'VALIDAÇÃO DA ESTRURTURA DE APROVAÇÃO
            simulacaoAprovacao = New GerCotacao().MontaDadosCotacao(InfoSimulacao.Empresa_sml, InfoSimulacao.NumCot_sml,
                                                                    InfoSimulacao.Numero_Sml, InfoSimulacao.ValorTot_Sml, Usuario,
                                                                    departamento, cargo)

            ' Only pending approvals are considered when checking that the approval chain is
            ' complete.
            resultadoValidacao = Aprovacao.ValidarEstruturaDeAprovacao(simulacaoAprovacao, Global.Talledex.UAU.Comp.Aprovacao.Enumeradores.EnTipoConsultaAprovacao.Pendentes)
            If Not (resultadoValidacao.Sucesso) Then
                ' An approval-structure failure is forgiven only when the approval data marks this
                ' as out-of-sequence and the caller allows it. The message is cleared so it never
                ' reaches Mensagem.
                If (simulacaoAprovacao.IsAprovForaSequencia And permiteAprovacaoForaSequencia) Then
                    resultadoValidacao.Sucesso = True
                    resultadoValidacao.LimparMensagem
                Else
                    Mensagem = Mensagem & resultadoValidacao.Mensagem
                End If
            End If

            'Validações de alçada
            'Valida alçada de aprovação
            resultadoValidacao = alcadaAprov.ValidaAlcadaParaSimulacoes(InfoSimulacao, InfoSimulacao.ValorTot_Sml, Usuario, GerAlcada.EnumTipoAlcada.AprovacaoSimulacao, "")
            If Not (resultadoValidacao.Sucesso) Then
                Mensagem = Mensagem & resultadoValidacao.Mensagem
            End If

            'Valida alçada transporte
            resultadoValidacao = alcadaAprov.ValidaAlcadaParaSimulacoes(InfoSimulacao, ValorTransporte, Usuario, GerAlcada.EnumTipoAlcada.Transporte, "")
            If Not (resultadoValidacao.Sucesso) Then
                Mensagem = Mensagem & resultadoValidacao.Mensagem
            End If

            'Exibe motivo(s) da falha para aprovar/Reprovar
            If Not (Mensagem = String.Empty) Then
                resultadoValidacao.Sucesso = False
                resultadoValidacao.LimparMensagem()
                resultadoValidacao.AddMensagem(Mensagem)
                Return resultadoValidacao
            End If

            'Continua fluxo de aprovação
            Return resultadoValidacao

        Catch ex As Exception
            ' Rethrowing with Throw keeps the original stack trace.
            Throw
        End Try
    End Function


#Region "ITENS DE SIMULAÇÃO"
    ''' <summary>
    ''' ValidaInfoSimulacaoAPP: Retorna True ou False caso a simulação tenha todas as informações
    ''' validadas para ser transmitida via aplicativo.
    ''' Data: 28/03/2023
    ''' </summary>
    ''' <param name="InfoSimulacao"></param>
    ''' <param name="Item"></param>
    ''' <param name="CodigoEmpresa"></param>
    ''' <param name="CodigoCotacao"></param>
    ''' <returns></returns>
    Private Function ValidaInfoSimulacaoAPP(InfoSimulacao As SimulacoesInfo, Item As SimulacaoDTO, CodigoEmpresa As Integer, CodigoCotacao As Integer, TipoCotacao As Byte, Usuario As String, Optional ByVal SeFiltroCotacao As Boolean = False, Optional ByVal departamento As String = "", Optional ByVal cargo As String = "", ByVal Optional permiteAprovarForaSequencia As Boolean = False) As Boolean
        Try
            Dim listaSimulacoesValidadas As New List(Of SimulacaoDTO)
            Dim Aprovacao As New GerAprovacao()
            Dim objCotacao As New GerCotacao()
            Dim alcadaAprov As New GerAlcada()
            Dim simulacaoAprovacao As New DtoAprovacao()

            'Valida que a simulação não foi aprovada
            If (Not ValidaSimulacaoJaAprovada(InfoSimulacao).Sucesso) Then
                Return False
            End If

            'Valida histórico de parcelamento PR_0291
            If (SeFiltroCotacao = False) Then
                ' Service and Link quotations skip the instalment history check.
                If (New GerCotacao().CotacaoServico(TipoCotacao) = False And TipoCotacao <> Cotacao.enumTipoCotacao.Link) Then
                    If (ValidaHistoricoParcelamento(InfoSimulacao) = False) Then
                        Return False
                    End If
                End If
            End If

            'Valida que o usuário já aprovou
            If (Not ValidaSeUsuarioAprovouSimulacao(InfoSimulacao).Sucesso) Then
                Return False
            End If

            ' The approval data uses the item's number and total, not those in InfoSimulacao.
            simulacaoAprovacao = objCotacao.MontaDadosCotacao(CodigoEmpresa, CodigoCotacao, Item.NumeroSimulacao, Item.Total, Usuario, departamento, cargo)

            'Valida que falta aprovador na simulação
            If Not (Aprovacao.ValidarEstruturaDeAprovacao(simulacaoAprovacao, Global.Talledex.UAU.Comp.Aprovacao.Enumeradores.EnTipoConsultaAprovacao.Pendentes).Sucesso) Then
                ' A missing approver is tolerated under the same two conditions as in
                ' ValidarAprovacaoSimulacaoMobile; otherwise the simulation is left out of the app
                ' list.
                If (simulacaoAprovacao.IsAprovForaSequencia And permiteAprovarForaSequencia) Then
                    Item.AprovacaoSeqUsuario = 0 '--> Se for maior do que 0, força o sistema a filtrar em qual sequência o usuário aprovaria e exibir valor salvo na tabela Aprovacao_apr
                Else
                    Return False
                End If
            End If

            'Valida alçada
            If (Not alcadaAprov.ValidaAlcadaParaSimulacoes(InfoSimulacao, Item.Total, Usuario, GerAlcada.EnumTipoAlcada.AprovacaoSimulacao, "").Sucesso) Then
                Return False
            End If

            'Valida alçada de transporte
            If (Not alcadaAprov.ValidaAlcadaParaSimulacoes(InfoSimulacao, Item.ValorTransporte, Usuario, GerAlcada.EnumTipoAlcada.Transporte, "").Sucesso) Then
                Return False
            End If

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' ValidaParcelamentoHistoricoSimulacao: Valida o histórico parcelamento da simulação.
    ''' Período dos parcelamentos não podeser maior que os parcelamentos de compra no contábil
    ''' Data: 21/08/2023
    ''' </summary>
    ''' <param name="TipoCotacao"></param>
    ''' <param name="Cotacao"></param>
    ''' <param name="Usuario"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ValidaParcelamentoHistoricoSimulacao(ByVal TipoCotacao As Integer, Cotacao As CotacaoDTO, ByVal Usuario As String) As Boolean
        Try
            Dim validaParcelamentoSimulacao As Object = True
            Dim obj As New GerCotacao
            Dim objCotacao As New Cotacao
            Dim ListaCotacoes As New List(Of CotacaoInfo)
            Dim objSimulacao As New Simulacoes
            Dim listSimulacoes As New List(Of SimulacoesInfo)


            'Verifica se é processo de aprovação
            If (Not New GerCotacao().CotacaoServico(CInt(TipoCotacao)) AndAlso TipoCotacao <> Repositorio.Cotacao.enumTipoCotacao.Link) Then

                'Cotação geral
                If Cotacao.CodCotacaoGeral <= 0 Then
                    listSimulacoes = ConsultarSimulacoes(Cotacao.CodEmpresa, Cotacao.CodCotacao, -1).ToList(Of SimulacoesInfo)
                Else
                    ListaCotacoes = obj.ConsultarCotacao(True, 0, Cotacao.Empresa, Cotacao.CodCotacaoGeral).ToList(Of CotacaoInfo)

                    For Each itemCotacao As CotacaoInfo In ListaCotacoes
                        'Consulta as simulações
                        objSimulacao = ConsultarSimulacoes(itemCotacao.Empresa_cot, itemCotacao.Num_cot, -1)
                        listSimulacoes.AddRange(objSimulacao.ToList(Of SimulacoesInfo))
                    Next itemCotacao
                End If

                'Validação de histórico parcelamento na simulação
                For Each itemSimulacao As SimulacoesInfo In listSimulacoes
                    ' The first simulation that fails stops the scan and returns False.
                    If ValidaHistoricoParcelamento(itemSimulacao) = False Then
                        Return False
                    End If
                Next itemSimulacao
            End If

            ' The Object holding True is converted to Boolean on return, so reaching here always
            ' means success.
            Return validaParcelamentoSimulacao
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' ValidaHistoricoParcelamento: Valida o histórico parcelamento da simulação.
    ''' Período dos parcelamentos não podeser maior que os parcelamentos de compra no contábil
    ''' Data: 19/09/2023
    ''' </summary>
    ''' <param name="InfoSimulacao"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ValidaHistoricoParcelamento(InfoSimulacao As SimulacoesInfo) As Boolean
        'Valida entrega e parcelamento
        If (Not ValidaEntregaParcelamentoFornecedorParaSimulacao(InfoSimulacao).Sucesso) Then
            Return False
        ElseIf (Not ValidarHistoricoContabilParaSimulacao(InfoSimulacao).Sucesso) Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' RetornaInstanciaSimulacaoDTO: A partir do objeto Recordset, trata os dados e instancia uma nova
    ''' SimulacaoDTO
    ''' Data: 18/10/2023
    ''' </summary>
    ''' <param name="rsSimulacao"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    Private Function RetornaInstanciaSimulacaoDTO(ByRef rsSimulacao As UAUrecordset) As SimulacaoDTO
        Try
            Dim oSimulacaoDTO As New SimulacaoDTO

            ' An empty recordset yields Nothing, so callers must check for Nothing before reading
            ' the DTO.
            If Not rsSimulacao.EOF Then
                ' Null database columns become Nothing instead of DBNull.
                oSimulacaoDTO.Desconto = ValidaValorCampo(rsSimulacao.Fields("Desconto_Sml").Value)
                oSimulacaoDTO.DifAliqICMS = ValidaValorCampo(rsSimulacao.Fields("DifAliqICMS").Value)
                oSimulacaoDTO.NumeroSimulacao = ValidaValorCampo(rsSimulacao.Fields("Numero_Sml").Value)
                oSimulacaoDTO.Origem = ValidaValorCampo(rsSimulacao.Fields("origem_sml").Value)
                oSimulacaoDTO.SubTotal = ValidaValorCampo(rsSimulacao.Fields("ValorTot_Sml").Value)
                oSimulacaoDTO.Total = ValidaValorCampo(rsSimulacao.Fields("Total").Value)
                oSimulacaoDTO.TotalComDifICMS = ValidaValorCampo(rsSimulacao.Fields("TotComDifICMS").Value)
                oSimulacaoDTO.ValorTransporte = ValidaValorCampo(rsSimulacao.Fields("ValorTransp").Value)
            Else
                oSimulacaoDTO = Nothing
            End If

            Return oSimulacaoDTO
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' RetornaInfoSimulacao
    ''' Função para retornar uma SimulacoesInfo
    ''' </summary>
    ''' <param name="CodigoEmpresa"></param>
    ''' <param name="SeCotacaoGeral"></param>
    ''' <param name="CodigoCotacao"></param>
    ''' <param name="CodigoSimulacao"></param>
    ''' <param name="ValorTotal"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' Data: 30/10/2023
    ''' </remarks>
    Private Function RetornaInfoSimulacao(CodigoEmpresa As Integer, SeCotacaoGeral As Boolean, CodigoCotacao As Integer, CodigoSimulacao As Integer, ValorTotal As Double) As SimulacoesInfo
        ' A general quotation stores its numbers in the G fields and zeroes the normal ones. For
        ' example, SeCotacaoGeral True with quotation 15 and simulation 3 gives NumCot 0, NumCotG
        ' 15, Numero 0, NumSmlG 3.
        Dim oSimulacaoInfo As New SimulacoesInfo With {
            .Empresa_sml = CodigoEmpresa,
            .NumCot_sml = IIf(SeCotacaoGeral = True, 0, CodigoCotacao),
            .NumCotG_sml = IIf(SeCotacaoGeral = True, CodigoCotacao, 0),
            .Numero_Sml = IIf(SeCotacaoGeral = True, 0, CodigoSimulacao),
            .NumSmlG_sml = IIf(SeCotacaoGeral = True, CodigoSimulacao, 0),
            .ValorTot_Sml = ValorTotal
        }
        Return oSimulacaoInfo
    End Function

    ''' <summary>
    ''' RetornaInfoSimulacao
    ''' Função para retornar uma SimulacoesInfo
    ''' </summary>
    ''' <param name="oSimulacaoDTO"></param>
    ''' <param name="CodigoEmpresa"></param>
    ''' <param name="CodigoCotacao"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' Data: 30/10/2023
    ''' </remarks>
    Private Function RetornaInfoSimulacao(oSimulacaoDTO As SimulacaoDTO, CodigoEmpresa As Integer, CodigoCotacao As Integer) As SimulacoesInfo
        ' This overload always builds a non-general simulation. The value comes from Total, not
        ' SubTotal.
        Dim oSimulacaoInfo As New SimulacoesInfo With {
            .Empresa_sml = CodigoEmpresa,
            .NumCot_sml = CodigoCotacao,
            .NumCotG_sml = 0,
            .Numero_Sml = oSimulacaoDTO.NumeroSimulacao,
            .NumSmlG_sml = 0,
            .ValorTot_Sml = oSimulacaoDTO.Total
        }

        Return oSimulacaoInfo
    End Function

    ''' <summary>
    ''' ValidaValorCampo
    ''' Função responsável por validar o valor do campo
    ''' </summary>
    ''' <param name="Campo"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' Data: 30/10/2023
    ''' </remarks>
    Private Function ValidaValorCampo(Campo) As Object
        Try
            If (Not IsDBNull(Campo)) Then
                Return Campo
            Else
                Return Nothing
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' ValidaPrecoMeta: Valida quando o usuário não tem alçada suficiente para aprovar os insumos que não
    ''' possuem o preço menor ou igual ao preço meta.
    ''' </summary>
    ''' <param name="TipoCotacao"></param>
    ''' <param name="Empresa"></param>
    ''' <param name="NumeroCotacao"></param>
    ''' <param name="NumeroSimulacao"></param>
    ''' <param name="SeCotacaoGeral"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' Data: 16/08/2023
    ''' </remarks>
    Public Function ValidaPrecoMeta(ByVal TipoCotacao As Byte, ByVal Empresa As Integer, ByVal NumeroCotacao As Integer, ByVal NumeroSimulacao As Integer, ByVal Usuario As String, ByVal SeCotacaoGeral As Boolean) As ResultadoExecucao
        Try
            Dim objPrecoMeta As New PrecoMeta
            Dim objAlcada As New Alcada
            Dim precoMetaComAcrescimoDePorcentagem As Double
            Dim msgErroPrecoMeta As String = ""
            Dim objEmpresa As New Empresas
            Dim GerEmpresa As New GerEmpresas
            Dim objCotacao As New Cotacao
            Dim GerCotacao As New GerCotacao
            Dim FormatarUtil As New FormatarUtil
            Dim ResultadoValidacao As New ResultadoExecucao
            Dim porcAplicaAlcada As Double = 0

            ResultadoValidacao.Sucesso = True

            'Cotação por serviço não realiza mais validação
            If (New GerCotacao().CotacaoServico(TipoCotacao)) Then
                Return ResultadoValidacao
            End If

            'Carrega objeto cotação
            objCotacao = GerCotacao.ConsultarCotacaoPorChave(Empresa, NumeroCotacao)

            'Consulta simulação por insumo que possui preço meta
            objPrecoMeta = ConsultaItensSimulacaoPrecoMetaMob(Empresa, NumeroCotacao, NumeroSimulacao, SeCotacaoGeral)

            'Consulta a alçada de aprovação de item que o preço está acima do Preco Meta (criado para fazer dos insumos que tem a opção de preço meta)
            objAlcada = New GerAlcada().ConsultaAlcadaPorUsuarioEmpresaTipo(Empresa, Usuario, GerAlcada.EnumTipoAlcada.AprovacaoDeItensComOPrecoMeta)
            ' With no target-price limit row for the user, the percentage stays 0.
            If objAlcada.RowCount > 0 Then
                porcAplicaAlcada = objAlcada.Valor_alc
            End If

            'Irá mostrar mensagens de aprovação de itens acima do preço meta apenas para os insumos que possuem a opção de preço meta 
            If objPrecoMeta.RowCount > 0 Then
                Do While Not objPrecoMeta.DefaultView.EOF
                    'ValidaPrecoMeta: Verifica se o usuário tem alçada para poder aprovar os insumos que não possuem o preço menor ou igual ao preço meta.
                    If CType(objPrecoMeta.GetColumn("ControlaPrecoMeta_Ins"), [Boolean]) = True Then

                        ' The allowed ceiling is the target price raised by the user's percentage,
                        ' with the factor formatted by the quotation's price-decimal pattern
                        ' before multiplying. For example, a target of 10.00 and a 5% limit give
                        ' 10.00 × 1.05 = 10.50. With no limit row the factor is 1, so the ceiling
                        ' equals the target price.
                        precoMetaComAcrescimoDePorcentagem = objPrecoMeta.GetColumn("PrecoMeta") * Format(((porcAplicaAlcada / 100) + 1), FormatarUtil.FormatarCasasDecPreco(objCotacao.CasaDecPreco_Cot))

                        ' The comparison is strict, so a price exactly at the ceiling passes. The
                        ' formatted price is compared as a number against the Double ceiling.
                        If Format(objPrecoMeta.GetColumn("Preco_Sim"), FormatarUtil.FormatarCasasDecPreco(objCotacao.CasaDecPreco_Cot)) > precoMetaComAcrescimoDePorcentagem Then
                            msgErroPrecoMeta = msgErroPrecoMeta & vbCrLf & "  " &
                                "Código do insumo         : " & objPrecoMeta.GetColumn("CodIns_Sim") & " - " & objPrecoMeta.GetColumn("Descr_Ins") & "." & vbCrLf &
                                                    "  " & "Valor unitário do insumo : " & Format(objPrecoMeta.GetColumn("Preco_Sim"), FormatarUtil.FormatarCasasDecPreco(objCotacao.CasaDecPreco_Cot)) & "." & vbCrLf &
                                                    "  " & "Preço meta do insumo     : " & Format(objPrecoMeta.GetColumn("PrecoMeta"), FormatarUtil.FormatarCasasDecPreco(objCotacao.CasaDecPreco_Cot)) & "." & vbCrLf &
                                                    "  " & "Porcentagem da alçada    : " & Format(porcAplicaAlcada, FormatarUtil.FormatarCasasDecPreco(2)) & "" & "% acima do valor do preço meta." & vbCrLf &
                                                    "  " & "Valor máximo permitido para aprovar o insumo: " & Format(precoMetaComAcrescimoDePorcentagem, FormatarUtil.FormatarCasasDecPreco(objCotacao.CasaDecPreco_Cot)) & "." & vbCrLf
                        End If
                    End If
                    ' MoveNext must stay outside the ControlaPrecoMeta_Ins check. Otherwise a row
                    ' with the flag off would never advance and the loop would not end.
                    objPrecoMeta.MoveNext()
                Loop
            End If

            'Mensagem de erro para quando o valor do insumo for acima / maior que o qtde do preço meta
            'Retorna mensagem de erro quando tem custo meta
            If Not msgErroPrecoMeta.Trim = "" Then
                msgErroPrecoMeta = "Não foi possível aprovar a simulação." & vbCrLf &
                                                "Simulação : " & NumeroSimulacao & vbCrLf &
                                                "Empresa   : " & Empresa & " - " & GerEmpresa.ConsultarEmpresaChave(Empresa).Desc_emp & vbCrLf &
                                                "Cotação   : " & NumeroCotacao & vbCrLf &
                                                "Motivo(s) : O usuário '" & Usuario & "' não tem alçada suficiente para aprovar o(s) insumo(s):" &
                                                msgErroPrecoMeta

                ResultadoValidacao.Sucesso = False
                ResultadoValidacao.Mensagem = msgErroPrecoMeta

            End If

            Return ResultadoValidacao
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
