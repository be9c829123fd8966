' Approves sales proposals, either one at a time or in a batch, and reports each outcome as a
' ResultadoExecucao with Sucesso and messages. The single approval first checks the
' AprovarPropostas permission. It can then either return a warning about overdue parcel dates
' without saving, or check SalvarProposta, save the proposal and optionally move its dates to
' today. The batch route runs only the two permission checks and the save for each request. It
' reuses one GerPropostaVenda and one GerPermissoes for the whole list.
Imports System.Web.Http
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.Seguranca
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports UAUApi.Models.Proposta

Namespace Proposta


    Partial Public Class PropostaController
        Inherits ApiController

    ''' <summary>
    ''' Every outcome goes out through Ok, including denials and exceptions, so callers must read
    ''' Sucesso and not the HTTP status. The early Return statements decide which steps run, so
    ''' their order matters when changing this method.
    ''' </summary>
    <Route("AprovarSolicitacaoPropostaVenda")>
    Public Function AprovarSolicitacaoPropostaVenda(params As AprovacaoPropostaVendaRequest.AprovarSolicitacaoPropostaVendaRequest) As IHttpActionResult


        Dim resGravarProposta As New ResultadoExecucao()
        Dim res As New ResultadoExecucao()
        Dim valida As New ValidadePermissao()
        Dim permissoes As New GerPermissoes()
        Dim objGerVenda As New GerVenda()
        Dim propostaNegocios As New GerPropostaVenda
        Dim DAO As SqlClientEntity = New SqlClientEntity
        Dim rsLinhas As UAUADODB.Recordset
        Dim qtdParcelasDataDesatualizadas As Integer = 0
        Dim objProposta As New Talledex.UAU.Repositorio.PropostaRecebAuto

        Try
            valida = permissoes.UsuarioPossuiPermissao(params.UsuarioLogin, CShort(params.Empresa), params.Obra, "CRPROPOSTAVENDA", EnumPermissaoUAU.AprovarPropostas)
            If valida.TemPermissao Then

                ' This branch is a check-only pass that saves nothing. It returns Sucesso True
                ' even when it adds warning messages, and the save path below is never reached.
                If params.ValidarParcelaRecebida Then
                    'Verifica se a quantidade de dias da data da proposta é maior que a data de vencimento
                    'da parcela de sinal, e dessa forma emitir a mensagem de que a data da proposta desta 
                    'desatualizada e não pode ser realizado os procedimentos posteriores.

                    If propostaNegocios.ConsultarPropostaParcelaRecebida(params.NumeroProposta, params.UsuarioLogin).DefaultView.EOF Then
                        If DateDiff("D", CDate(Format(params.DtProposta, "dd/MM/yyyy")), Now()) > 0 Then
                            rsLinhas = DAO.LoadSqlRecordset(objGerVenda.ConsultaDadosParcelas(params.NumeroProposta))
                            If Not rsLinhas.EOF Then
                                For i = 0 To rsLinhas.RecordCount - 1
                                    ' The count covers parcels due before today. For example, a
                                    ' parcel due two days ago gives DateDiff -2, so it is counted,
                                    ' while one due today gives 0 and is not.
                                    If DateDiff("d", Now(), CDate(Format(rsLinhas.Fields("Data_ppar").Value, "dd/MM/yyyy"))) < 0 Then
                                        qtdParcelasDataDesatualizadas += 1
                                    End If
                                    rsLinhas.MoveNext()
                                Next
                            End If
                        End If
                        If qtdParcelasDataDesatualizadas > 0 Then
                            ' The wording changes with the count: exactly 1 gets the singular
                            ' sentence, and 2 or more get the plural.
                            If qtdParcelasDataDesatualizadas = 1 Then
                                res.AddMensagem("Foi identificado que " & qtdParcelasDataDesatualizadas & " data da proposta esta desatualizada! Ao atualizar, o boleto da proposta será excluído. Deseja atualizar?")
                            Else
                                res.AddMensagem("Foi identificado que " & qtdParcelasDataDesatualizadas & " datas da proposta estão desatualizadas! Ao atualizar, os boletos da proposta serão excluídos. Deseja atualizar?")
                            End If
                        End If
                    End If

                    res.Sucesso = True
                    Return Ok(res)
                End If



                ' The second permission check runs only after AprovarPropostas has passed. Both
                ' must pass before anything is saved.
                valida = permissoes.UsuarioPossuiPermissao(params.UsuarioLogin, CShort(params.Empresa), params.Obra, "CRPROPOSTAVENDA", EnumPermissaoUAU.SalvarProposta)
                If valida.TemPermissao Then

                    resGravarProposta = propostaNegocios.GravarPropostaVenda(params.NumeroProposta, params.UsuarioLogin, params.NumComissao, params.PlanoIndexador)
                    If Not resGravarProposta.Sucesso Then
                        res.AddMensagem(resGravarProposta.Mensagem)
                        res.Sucesso = False
                        Return Ok(res)
                    Else
                        ' A successful save that still carries a message returns at this point.
                        ' The message goes back with Sucesso True, and the date change below is
                        ' skipped.
                        If resGravarProposta.Mensagem.Length > 0 Then
                            res.AddMensagem(resGravarProposta.Mensagem)
                            res.Sucesso = True
                            Return Ok(res)
                        End If

                    End If


                    If params.AlterarDatasProposta Then


                        ' The proposal's boletos are deleted before its dates change. The
                        ' dictionary is then initialized before the index plan is added and the
                        ' dates are altered.
                        objProposta = propostaNegocios.ConsultarPropostaBoleto(params.NumeroProposta, params.UsuarioLogin, False)
                        propostaNegocios.ExcluirBoletosDaProposta(objProposta, params.UsuarioLogin)
                        propostaNegocios.InicializaDicionario()

                        propostaNegocios.AdicionaPlanoIdx(params.PlanoIndexador, True)
                        ' The new date is the server's current day, not a value taken from the
                        ' request.
                        propostaNegocios.AlterarDatasProposta(params.NumeroProposta, Format(params.DtCadastro, "dd/MM/yyyy"), Format(Now(), "dd/MM/yyyy"), True, True, True, True, True, False)

                    End If

                Else
                    res.AddMensagem(valida.MensValidacao)
                    res.Sucesso = False
                    Return Ok(res)
                End If
            Else
                res.AddMensagem(valida.MensValidacao)
                res.Sucesso = False
                Return Ok(res)
            End If

            res.Sucesso = True
            Return Ok(res)
        Catch ex As Exception
            ' Exceptions turn into a failed result with the exception message instead of an error
            ' status.
            res.AddMensagem(ex.Message)
            res.Sucesso = False
            Return Ok(res)
        End Try


    End Function

    ''' <summary>
    ''' Builds one response entry for each request, in list order, whether the user was denied or
    ''' the save was attempted. This route never checks parcels and never changes dates.
    ''' </summary>
    <Route("AprovarListaSolicitacoesPropVenda")>
    Public Function AprovarListaSolicitacoesPropVenda(params As AprovacaoPropostaVendaRequest.AprovarSolicitacoesPropVendaRequest) As IHttpActionResult
        Try
            Dim listaResExecucao As New List(Of Talledex.UAU.Comp.ResultadoExecucaoResponse)


            Dim objPropostaNegocios = New GerPropostaVenda
            Dim permissoes As New GerPermissoes()

            For Each solicitacao In params.solicitacoes
                Dim valida As ValidadePermissao = permissoes.UsuarioPossuiPermissao(solicitacao.UsuarioLogin, CShort(solicitacao.Empresa), solicitacao.Obra, "CRPROPOSTAVENDA", EnumPermissaoUAU.AprovarPropostas)
                If valida.TemPermissao Then
                    ' The save permission is checked only when approval is granted. A denial
                    ' therefore carries the message from the first check that failed.
                    valida = permissoes.UsuarioPossuiPermissao(solicitacao.UsuarioLogin, CShort(solicitacao.Empresa), solicitacao.Obra, "CRPROPOSTAVENDA", EnumPermissaoUAU.SalvarProposta)
                End If
                If Not valida.TemPermissao Then
                    Dim resNegado = New Talledex.UAU.Comp.ResultadoExecucaoResponse
                    resNegado.sucesso = False
                    resNegado.mensagem = valida.MensValidacao
                    listaResExecucao.Add(resNegado)
                    Continue For
                End If

                Dim resGravarProposta = New ResultadoExecucao
                ' The same GerPropostaVenda instance saves every proposal in the list.
                resGravarProposta = objPropostaNegocios.GravarPropostaVenda(solicitacao.NumeroProposta, solicitacao.UsuarioLogin, solicitacao.NumComissao, solicitacao.PlanoIndexador)

                Dim resItem = New Talledex.UAU.Comp.ResultadoExecucaoResponse
                resItem.sucesso = resGravarProposta.Sucesso
                resItem.mensagem = resGravarProposta.Mensagem
                listaResExecucao.Add(resItem)
            Next


            Return Ok(listaResExecucao)
        Catch ex As Exception
            ' An exception from any item is rethrown. The results gathered so far are lost and
            ' none are returned.
            Throw
        End Try
    End Function


#Region "Enums"
    ''' <summary>
    ''' Starts at -1 for naoFechou, and the other members run from 0 to 3 in the order declared.
    ''' </summary>
    Public Enum enumTipoFechamento As Short
        naoFechou = -1
        Diario = 0
        contabil = 1
        AnoFiscal = 2
        Trimestral = 3
    End Enum
#End Region


End Class
End Namespace
