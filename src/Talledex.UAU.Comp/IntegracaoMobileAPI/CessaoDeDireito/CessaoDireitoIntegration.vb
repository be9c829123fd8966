' Lists and approves cession-of-rights requests for the mobile client. The two query methods get
' rows from GerVenda.ConsultaCessaoDireito and map them into SolicitacaoCessaoDireitoModel through
' VendaHist.ToList. The grouped query first checks the FIMNTVENCESDIR approval permission for the
' user. The approval method checks the same permission for the given company and project, then
' hands the work to GerVenda.AprovaManutencaoVenda and gathers its messages into a
' ResultadoExecucao. Each catch block rethrows the exception unchanged.
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.CessaoDeDireito.Model
Imports Talledex.UAU.Comp.Seguranca
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.Commons
Imports Talledex.UAU.Repositorio

Namespace IntegracaoMobileAPI.CessaoDeDireito
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class CessaoDireitoIntegration

        ''' <summary>
        ''' Checks permission by user only, with no company or project. A user without permission
        ''' gets an empty list, not an error, so callers cannot tell a denial from no pending
        ''' requests.
        ''' </summary>
        Public Function ConsultaSolicitacaoCessaoDireitoAgrupado(empresaObra As String, usuarioAprovacao As String, numeroVenda As String) As List(Of SolicitacaoCessaoDireitoModel)
            Try
                Dim lista As New List(Of SolicitacaoCessaoDireitoModel)
                Dim venda As New Repositorio.VendaHist
                Dim RNVenda As New GerVenda

                Dim RNPermisoes As New GerPermissoes
                Dim validadePermissao As New ValidadePermissao
                Dim listaRetorno As New List(Of SolicitacaoCessaoDireitoModel)
                validadePermissao = RNPermisoes.UsuarioPossuiPermissao(usuarioAprovacao, "FIMNTVENCESDIR", EnumPermissaoUAU.Autorizacao_Aprovacao)
                If validadePermissao.TemPermissao Then
                    ' The detailed rows are then collapsed into one row per company and project.
                    ' For example, three rows for company 1 and project OB1 with values 100, 200
                    ' and 50 become one row with quantidade 3 and valorTotal 350. Descriptions and
                    ' usuarioAprovacao come from the first row of the group. numVenda,
                    ' numNovaVenda and numHistorico are left at zero.
                    lista = venda.ToList(Of SolicitacaoCessaoDireitoModel)(RNVenda.ConsultaCessaoDireito(empresaObra, numeroVenda))
                    'Agrupa a lista para retornar para o mobile como empresaObra
                    listaRetorno = lista.GroupBy(Function(item) New With {Key item.codEmpresa, Key item.codObra}).[Select](Function(x) New SolicitacaoCessaoDireitoModel With {.codEmpresa = x.Key.codEmpresa, .descEmpresa = x.First.descEmpresa, .codObra = x.Key.codObra, .descObra = x.First.descObra, .quantidade = x.Count, .valorTotal = x.Sum(Function(y) y.valorTotal), .usuarioAprovacao = x.First.usuarioAprovacao}).ToList
                End If


                Return listaRetorno
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns the mapped rows ungrouped and does no permission check. The function has no As
        ''' clause, so callers receive the list typed as Object.
        ''' </summary>
        Public Function ConsultaSolicitacaoCessaoDireitoDetalhado(empresaObra As String, numeroVenda As String)
            Dim lista As New List(Of SolicitacaoCessaoDireitoModel)
            Dim venda As New Repositorio.VendaHist
            Dim RNVenda As New GerVenda
            Try
                Return venda.ToList(Of SolicitacaoCessaoDireitoModel)(RNVenda.ConsultaCessaoDireito(empresaObra, numeroVenda))
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Approves one request, identified by company, project, sale, new sale and history number.
        ''' These match the numVenda, numNovaVenda and numHistorico values of a detailed row.
        ''' </summary>
        Public Function aprovarCessaoDireito(usuarioLogin As String, empresa As String, obra As String, numVenda As String, numNovaVenda As String, numHistorico As String, usuarioAprovacao As String) As ResultadoExecucao
            Dim resultado As New ResultadoExecucao
            Dim validadePermissao As New ValidadePermissao
            Dim RNPermissao As New GerPermissoes
            Dim RNVenda As New GerVenda


            Dim mensAdvertencia As String = ""
            Dim mensAux1 As String = ""
            Dim mensErro As String = ""


            Try
                validadePermissao = RNPermissao.UsuarioPossuiPermissao(usuarioLogin, empresa, obra, "FIMNTVENCESDIR", EnumPermissaoUAU.Autorizacao_Aprovacao)
                If validadePermissao.TemPermissao Then

                    ' The True and False flags and EnumManutencaoVendaCorrigida.CessaoDeDireito
                    ' select the cession-of-rights approval path. mensErro and mensAux1 are read
                    ' after this call, so they must carry back the error text and the warning
                    ' text.
                    resultado = RNVenda.AprovaManutencaoVenda(usuarioLogin, usuarioAprovacao, True, empresa, obra, numVenda, numNovaVenda, numHistorico, EnumManutencaoVendaCorrigida.CessaoDeDireito, mensErro, mensAux1, False)

                    ' On failure only the error text is added and the method returns at once,
                    ' skipping any warning text.
                    If Not resultado.Sucesso Then
                        resultado.AddMensagem(mensErro)
                        Return resultado
                    End If

                    ' Each warning is followed by two blank lines before it is added to the
                    ' result.
                    If mensAux1 <> "" Then
                        mensAdvertencia = mensAdvertencia + mensAux1 + vbNewLine + vbNewLine
                    End If


                    ' Sucesso is set to True only when there is a warning. Otherwise it keeps the
                    ' value AprovaManutencaoVenda returned.
                    If mensAdvertencia <> "" Then
                        resultado.AddMensagem(mensAdvertencia)
                        resultado.Sucesso = True
                    End If

                Else
                    ' A denial returns the validation message with Sucesso False. No approval is
                    ' attempted.
                    resultado.AddMensagem(validadePermissao.MensValidacao)
                    resultado.Sucesso = False
                End If

                Return resultado
            Catch ex As Exception
                Throw
            End Try
            Return resultado
        End Function


    End Class
End Namespace
