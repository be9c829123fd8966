' Declares the enums that classify purchase requisitions and their changes, and checks whether a
' freight requisition may be reactivated. The check loads the freight requisition by key and only
' goes on when the freight assistant created it. It then finds the material or service requisition
' linked through the freight order number and inspects that requisition's items for FOB freight. A
' failure becomes a block of messages in a ResultadoExecucao with Sucesso set to False, and
' success is returned with no messages.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Dal.Contracts

Imports Talledex.UAU.Comp.Shared
Imports Talledex.UAU.TeldeLin


Partial Public Class GerRequisicaoCompra

    Public Enum EnumPermAssistReq
        insumosPlanejados = 0
        insumosGerais = 1
        insumosAcordo = 2
    End Enum

    ''' <summary>
    ''' Only AssistenteFatFrete (4) makes the reactivation check below do any work; every other
    ''' origin passes straight through.
    ''' </summary>
    Public Enum EnumOrigemReq
        Regular = 0
        AcordoCorp = 1
        RegularFatDireto = 2
        AssistenteFatDireto = 3
        AssistenteFatFrete = 4
    End Enum

    Private Enum EnumRespConfAlteracaoDatasFatDireto
        NaoRespondida = 0
        RespondidaSim = 1
        RespondidaNao = 2
    End Enum

    ''' <summary>
    ''' FOB is 1, which matches the "1 - FOB" wording in the messages built below.
    ''' </summary>
    Public Enum EnumTipoFrete
        CIF = 0
        FOB = 1
    End Enum

    ''' <summary>
    ''' The validation compares Tipo_ReqComp with Material only, so any other value is handled by
    ''' the service branch.
    ''' </summary>
    Public Enum EnumTipoRequisicao
        Material = 1
        Servico = 2
    End Enum

    Public Enum EnumEstagioRequisicaoCompra
        Criada = 0
        Fechada = 1
        Cancelada = 2
        Reprovada = 3
    End Enum

    ''' <summary>
    ''' With no explicit values, these members number from 0 in declaration order.
    ''' </summary>
    Public Enum EnumAlteracaoRequisicao
        DiasPgtoAposEmissaoNF
        DtPrevisaoEnt
        DtVencimento
        ControlaEst
        AcompEnt
        Observacao
        Justificativa
        Fornecedor
        Estagio
    End Enum

    Public Enum EnumAlteracaoitemRequisicao
        Quantidade
        Preco
        Unidade
        TipoFrete
        Observacao
        IPI
        ICMS
        DifAliqICMS
        VinculoPL
    End Enum

    ''' <summary>
    ''' Returns a result and never throws its own validation errors, so callers must read Sucesso
    ''' and the messages.
    ''' </summary>
    Public Function ValidarReativarRequisicaoFreteFaturamento(empresa As Short, obra As String, numPedReqFrete As Integer) As ResultadoExecucao

        Try
            Dim result As New ResultadoExecucao
            Dim repEmpresas As New GerEmpresas
            Dim repObras As New GerObras
            Dim requisicaoMat As New Repositorio.RequisicaoCompra
            Dim requisicaoFrete As New Repositorio.RequisicaoCompra
            Dim repItensPedidos As New GerItensPedidos
            Dim strMsg As String = String.Empty

            ' Sucesso starts as True, so every return that adds no messages reports success.
            result.Sucesso = True

            'Verificar se existe a requisição de frete
            requisicaoFrete = ConsultarRequisicaoPorChave(empresa, numPedReqFrete, obra)

            ' A freight requisition that the freight assistant did not create is not subject to
            ' these checks and is accepted as it is.
            If requisicaoFrete.Origem_ReqComp <> EnumOrigemReq.AssistenteFatFrete Then
                Return result
            End If

            'Verificar se a requisição de material foi excluída
            requisicaoMat = ConsultarRequisicaoPorPedidoFrete(empresa, obra, numPedReqFrete)

            ' A row count of zero means no material or service requisition still points to this
            ' freight order. The message set here makes the item checks below skip, because they
            ' run only while strMsg is empty.
            If requisicaoMat.RowCount = 0 Then
                strMsg = "A requisição de frete não possui mais vínculo com a requisição de material/serviço."
            End If

            'Verificar se a requsição de matérial possui itens do tipo de frete 1-FOB e verificar se todos não estão excluídos
            If String.IsNullOrEmpty(strMsg) Then
                If requisicaoMat.Tipo_ReqComp = EnumTipoRequisicao.Material Then
                    Dim lstItensCotacao As New List(Of Repositorio.ItensCot_tempInfo)

                    ' The order number is passed as a string, so it is converted with CStr first.
                    lstItensCotacao = repItensPedidos.ConsultarInsumosPorPedidos(empresa, obra, CStr(requisicaoMat.NumPed_ReqComp)).GetToList(Of Repositorio.ItensCot_tempInfo)

                    ' An empty item list leaves strMsg empty, so the reactivation is allowed.
                    If lstItensCotacao.Count <> 0 Then
                        'Verificação FOB
                        If lstItensCotacao.Where(Function(x) x.TipoFrete_temp = EnumTipoFrete.FOB).Count = 0 Then
                            strMsg = String.Format("A requisição de material nº {0} não possui itens com o tipo de frete 1 - FOB. É possível alterar o tipo de frete dos itens para 1 - FOB, o que resultará na geração de uma nova requisição de frete.", requisicaoMat.Num_ReqComp)

                        ElseIf lstItensCotacao.Where(Function(x) x.TipoFrete_temp = EnumTipoFrete.FOB And x.Excluido_temp = 0).Count = 0 Then
                            strMsg = String.Format("A requisição de material nº {0} está com todos os itens do tipo de frete 1 - FOB cancelados.", requisicaoMat.Num_ReqComp) & vbNewLine &
                                     "Para prosseguir com a reativação da requisição de frete, é necessário reativar ao menos um desses itens."
                        End If

                    End If

                Else
                    Dim lstItensCotacaoServ As New List(Of Repositorio.ItensCotServ_tempInfo)

                    lstItensCotacaoServ = repItensPedidos.ConsultarServicosPorPedidos(empresa, obra, CStr(requisicaoMat.NumPed_ReqComp)).GetToList(Of Repositorio.ItensCotServ_tempInfo)

                    If lstItensCotacaoServ.Count <> 0 Then
                        'Verificação FOB
                        If lstItensCotacaoServ.Where(Function(x) x.TipoFrete_ServTemp = EnumTipoFrete.FOB).Count = 0 Then
                            strMsg = String.Format("A requisição de serviço nº {0} não possui itens com o tipo de frete 1 - FOB.", requisicaoMat.Num_ReqComp) & vbNewLine &
                                     "É possível alterar o tipo de frete dos itens para 1 - FOB, o que resultará na geração de uma nova requisição de frete."

                        ElseIf lstItensCotacaoServ.Where(Function(x) x.TipoFrete_ServTemp = EnumTipoFrete.FOB And x.Excluido_Servtemp = 0).Count = 0 Then
                            strMsg = String.Format("A requisição de serviço nº {0} está com todos os itens do tipo de frete 1 - FOB cancelados.", requisicaoMat.Num_ReqComp) & vbNewLine &
                                     "Para prosseguir com a reativação da requisição de frete, é necessário reativar ao menos um desses itens."

                        End If
                    End If

                End If
            End If

            'Finalização do processo de validação
            If Not String.IsNullOrEmpty(strMsg) Then
                ' The block is a header, a blank line, the company, the site and the requisition
                ' number, then the reason. The company and site descriptions are looked up only on
                ' this failure path.
                result.AddMensagem("Não foi possível reativar a requisição.")
                result.AddMensagem(" ")
                result.AddMensagem("Empresa: " & CInt(requisicaoFrete.Empresa_ReqComp) & " - " & repEmpresas.ConsultarDescricaoEmpresa(requisicaoFrete.Empresa_ReqComp))
                result.AddMensagem("Obra: " & requisicaoFrete.Obra_ReqComp & " - " & repObras.ConsultarDescricaoObra(requisicaoFrete.Empresa_ReqComp, requisicaoFrete.Obra_ReqComp))
                result.AddMensagem("Requisição: " & requisicaoFrete.Num_ReqComp)
                result.AddMensagem("Motivo: " & strMsg)
                result.Sucesso = False

                Return result
            End If

            Return result
        Catch ex As Exception
            ' Throw with no argument rethrows the same exception and keeps its original stack
            ' trace.
            Throw
        End Try
    End Function

End Class
