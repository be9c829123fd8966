' Undoes the approval of a purchase quotation's simulation inside one thread transaction, either
' returning the quotation to simulation or rejecting the simulation. ExcluiSimulacaoAprovada
' drives the flow: it validates the request, then deletes the confirmed items, installments,
' freight and confirmation rows. It clears simulation and purchase-closing approvals through
' RemoverAprovacoesFechamentoCompra, and resets statuses and item stages. On rejection it notifies
' the approvers found by ConsultarAprovacoesSimulacaoFechamentoCompra, through
' GerarNotificacoesReprovacaoConfirmacaoCotacaoPorObra. ValidarPermissoesObrasVoltarSimulacao
' separately checks, site by site, whether a user may return a quotation.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports System.Security.Permissions
Imports UAU.Dal.Interfaces
Imports uau.dal.contracts
Imports System.Windows.Forms
Imports Talledex.UAU.ContratosVendas
Imports UAU.Utils.Excel
Imports System.Web
Imports System.Web.UI.WebControls
Imports C1.C1Excel.Tree


Partial Public Class GerSimulacao

#Region "Excluir simulação reprovada"

    ''' <summary>
    ''' Returns the simulation to analysis (retornando) or rejects it (reprovando). obraCotSml is
    ''' the site used for the ALANALISE exclusion check, which is made only when origemExclusao is
    ''' 0. A commit yields Sucesso = True, possibly with an informational message. Each validation
    ''' failure rolls back and returns Sucesso = False with the reason.
    ''' </summary>
    Public Function ExcluiSimulacaoAprovada(empresa As Short, simulacao As Integer, cotacao As Integer, usuario As String, Optional obraCotSml As String = "", Optional origemExclusao As Byte = 0, Optional retornandoSimulacao As enmRetornandoSimulacao = enmRetornandoSimulacao.retornando, Optional justificativaReprovacao As String = "", Optional aplicacaoReprovacao As enmAplicacaoReprovacao = enmAplicacaoReprovacao.desktop) As ResultadoExecucao
        Dim Strsql As String
        Dim pRsItSml As UAUADODB.Recordset
        Dim aprovacaoConf As Byte
        Dim pManPat As New GerManutencaoPat
        Dim daprovCf As New DtoDadosAprovacaoSimulacaoConf
        Dim AprovCf As New AprovacaoSimulacaoConf
        Dim daprov As New DtoDadosAprovacaoSimulacao
        Dim AprovSim As New AprovacaoSimulacao
        Dim objAprovacamp As New GerAprovacao
        Dim objManItCot As New GerItensCotacao
        Dim objcot As New GerCotacao
        Dim pRCot As New Cotacao
        Dim resultado As New ResultadoExecucao
        Dim validacao As New Seguranca.ValidadePermissao
        Dim objSQL As New SqlClientEntity
        Dim gerEmpresas As New GerEmpresas
        Dim gerObras As New GerObras
        Dim pRItCot_temp As New ItensCot_tempInfo
        ' Tr comes from the current thread; each return path below first commits or rolls it back,
        ' and the Catch rolls it back too.
        Dim Tr As TransactionMgr = TransactionMgr.ThreadTransactionMgr
        Dim aprovadoresPorEmail As New List(Of String)
        Dim simulacaoAprovada As New SimulacoesInfo

        Try

            Tr.BeginTransaction()

            pRCot = objcot.ConsultarCotacaoPorChave(empresa, cotacao)

            ' A partially confirmed quotation stops the operation before anything is deleted.
            resultado = ValidarCotacaoParcialmenteConfirmada(empresa, cotacao)
            If Not resultado.Sucesso Then
                Tr.RollbackTransaction()

                Return resultado
            End If

            ' pRsItSml holds this simulation's confirmed items. Its cursor is not moved until the
            ' final loop, so the rejection check and the SimulacoesConf load both read obra_simc
            ' from its first row.
            pRsItSml = ConsultarItensSimulacaoConf(empresa, cotacao, simulacao).DefaultView

            ' On mobile, no confirmed items plus an already rejected simulation means there is
            ' nothing to undo. The caller gets the standard not-approved message, with the verb
            ' reprovar or retornar chosen by the mode.
            If aplicacaoReprovacao = enmAplicacaoReprovacao.mobile And pRsItSml.EOF Then
                Dim simulacoesReprovadas = ConsultarSimulacoesComStatusReprovada(empresa, cotacao, simulacao)
                If simulacoesReprovadas.RowCount > 0 Then
                    Tr.RollbackTransaction()
                    simulacaoAprovada = New SimulacoesInfo
                    simulacaoAprovada = ConsultarSimulacoes(empresa, cotacao, simulacao).GetInfoData
                    resultado = RetornaMensagemSimulacaoNaoAprovada(simulacaoAprovada,
                                                                                False,
                                                                                  "Motivo    : A simulação encontra-se reprovada.", "", If(retornandoSimulacao = enmRetornandoSimulacao.reprovando, "reprovar", "retornar"))
                    Return resultado
                End If
            End If

            ' Discount and surcharge rows tied to the simulation are removed only for non-service
            ' quotations.
            If Not New GerCotacao().CotacaoServico(pRCot.Tipo_cot) Then
                pManPat.ExcluirDescAcrescVinculadosSimulacao(empresa, cotacao, simulacao)
            End If

            ' A zero origemExclusao requires exclusion permission on ALANALISE for obraCotSml;
            ' other origins skip this check.
            If origemExclusao = 0 Then

                validacao = New GerPermissoes().UsuarioPossuiPermissao(usuario, empresa, obraCotSml, "ALANALISE", EnumPermissaoUAU.Exclusao)
                If Not validacao.TemPermissao Then
                    resultado.Sucesso = False
                    resultado.Mensagem = validacao.MensValidacao
                    Tr.RollbackTransaction()
                    Return resultado
                End If
            End If

            ' Only a mobile rejection that still has confirmed items validates the rejection and
            ' its justification before deleting.
            If retornandoSimulacao = enmRetornandoSimulacao.reprovando And aplicacaoReprovacao = enmAplicacaoReprovacao.mobile And Not pRsItSml.EOF Then

                resultado = ValidarReprovacaoConfirmacaoCotacao(empresa, pRsItSml.Fields("obra_simc").Value, cotacao, simulacao, justificativaReprovacao)

                If Not resultado.Sucesso Then

                    Tr.RollbackTransaction()
                    Return resultado

                End If

            End If

            ' soServico selects the service tables (suffix Serv) instead of the item tables in the
            ' deletes and updates below.
            Dim soServico = New GerCotacao().CotacaoServico(pRCot.Tipo_cot)

            If soServico Then

                If soServico Then

                    Strsql = "DELETE FROM ItensSimuladosConfServ " &
                             " WHERE Empresa_SimcServ = " & empresa &
                             "   AND Cotacao_SimcServ = " & cotacao &
                             "   AND NumSimu_SimcServ = " & simulacao
                    objSQL.ExecuteSql(Strsql)

                End If

            Else

                Strsql = "DELETE FROM ItensSimuladosConf " &
                         "WHERE Empresa_Simc = " & empresa &
                         " AND Cotacao_Simc   = " & cotacao &
                         " AND NumSimu_Simc   = " & simulacao
                objSQL.ExecuteSql(Strsql)

            End If

            ' The filter has no simulation number, so installment confirmations go for the whole
            ' quotation.
            Strsql = "DELETE FROM ParcCotConf " &
           "WHERE Empresa_parc = " & empresa &
           " AND NumCot_parc    = " & cotacao
            objSQL.ExecuteSql(Strsql)

            '--exclui Transporte
            If Not objcot.CotacaoServico(pRCot.Tipo_cot) Then

                Strsql = "DELETE FROM TransporteConf " &
              "WHERE Empresa_trans = " & empresa &
              " AND NumCot_trans    = " & cotacao
                objSQL.ExecuteSql(Strsql)

            End If

            ' This is captured before the approval rows are deleted: the purchase-closing
            ' approvers to notify, and the confirmation's approval state from the first item's
            ' site. When returning, or with no items, aprovadoresPorEmail stays empty and
            ' aprovacaoConf stays 0.
            If retornandoSimulacao = enmRetornandoSimulacao.reprovando And Not pRsItSml.EOF Then
                aprovadoresPorEmail = (From aprov In ConsultarAprovacoesSimulacaoFechamentoCompra(empresa, cotacao, simulacao).GetDataSet.Tables(0)
                                       Select CStr(CType(aprov("Usuario"), Char()))).ToList

                Dim simulacaoConf As New SimulacoesConf
                simulacaoConf.LoadByPrimaryKey(empresa, cotacao, simulacao, pRsItSml.Fields("obra_simc").Value)
                aprovacaoConf = simulacaoConf.Aprovada_Smlc

            End If

            '--exclui fechamento de compra
            RemoverAprovacoesFechamentoCompra(empresa, "", cotacao, simulacao)


            ' Approvals are read before the delete so their justification numbers are still known.
            ' Each justification is handled only after its approval row is gone, so that row no
            ' longer counts as a link.
            AprovCf = daprovCf.ConsultarAprovacaoSimulacaoConf(empresa, "", simulacao, cotacao)
            Call daprovCf.ExcluirAprovacaoSimulacaoConfPorCotacao(empresa, cotacao, simulacao)
            While Not AprovCf.DefaultView.EOF

                '--exclui a justificativa somente se não estiver vinculada a outra
                If Dbl(AprovCf.NumJusAprov_apSC) <> 0 Then

                    objAprovacamp.ExcluirJustificativaSemVinculoComAprovacoes(EnTipoAprovacao.ConfirmacaoCotacao, AprovCf.NumJusAprov_apSC)

                End If

                AprovCf.DefaultView.MoveNext()
            End While

            '--------------------------
            Strsql = "DELETE FROM SimulacoesConf " &
                          "WHERE Empresa_Smlc = " & empresa &
                          " AND NumCot_Smlc    = " & cotacao &
                          " AND Numero_smlc = " & simulacao
            objSQL.ExecuteSql(Strsql)
            '--------------------------

            AprovSim = daprov.ConsultarAprovacaoSimulacoes(empresa, cotacao, simulacao)

            ' This uses the same read-then-delete order: AprovSim was loaded just above, so its
            ' justification numbers outlive this DELETE.
            Strsql = " DELETE FROM AprovacaoSimulacao " &
                           " WHERE Empresa_apsim = " & empresa &
                           " AND NumSim_apsim = " & simulacao &
                           " AND NumCot_apsim = " & cotacao

            objSQL.ExecuteSql(Strsql)

            While Not AprovSim.DefaultView.EOF

                If Dbl(AprovSim.NumJusAprov_apsim) <> 0 Then

                    objAprovacamp.ExcluirJustificativaSemVinculoComAprovacoes(EnTipoAprovacao.Simulacao, AprovSim.NumJusAprov_apsim)

                End If

                AprovSim.DefaultView.MoveNext()

            End While


            ' Returning sets every simulation of the quotation to 0, except those already at 3.
            ' Rejecting marks this simulation 3, then sets the others to 0, again sparing any at
            ' 3. Example with simulations 1 (state 2), 2 (state 3) and 3 (state 1): rejecting 1
            ' gives 3, 3, 0; returning gives 0, 3, 0.
            If retornandoSimulacao = enmRetornandoSimulacao.retornando Then

                Strsql = "UPDATE Simulacoes SET Aprovada_Sml = 0 " &
                             " WHERE Empresa_Sml = " & empresa &
                             " AND NumCot_Sml    = " & cotacao & " AND Aprovada_Sml <> 3 "

                objSQL.ExecuteSql(Strsql)

            Else

                Strsql = "UPDATE Simulacoes SET Aprovada_Sml = 3 " &
                             " WHERE Empresa_Sml = " & empresa &
                             " AND NumCot_Sml    = " & cotacao & " AND Numero_Sml = " & simulacao

                objSQL.ExecuteSql(Strsql)

                Strsql = "UPDATE Simulacoes SET Aprovada_Sml = 0 " &
                               " WHERE Empresa_Sml = " & empresa &
                               " AND NumCot_Sml    = " & cotacao &
                               " AND Numero_Sml <> " & simulacao & " AND Aprovada_Sml <> 3 "

                objSQL.ExecuteSql(Strsql)

            End If

            ' Item approval flags are cleared for the whole quotation, in the service table or the
            ' item table.
            If objcot.CotacaoServico(pRCot.Tipo_cot) Then

                If soServico Then
                    Strsql = "UPDATE ItensSimuladosServ SET Aprovado_SimServ = 0 " &
                                 " WHERE Empresa_SimServ = " & empresa &
                                 "   AND Cotacao_SimServ = " & cotacao

                    objSQL.ExecuteSql(Strsql)
                End If

            Else

                Strsql = "UPDATE ItensSimulados SET Aprovado_Sim = 0 " &
                             " WHERE Empresa_Sim = " & empresa &
                             " AND Cotacao_Sim   = " & cotacao

                objSQL.ExecuteSql(Strsql)

            End If

            '--status 1 é analise
            Strsql = "UPDATE Cotacao SET Status_Cot = 1" &
                         " WHERE Empresa_Cot = " & empresa &
                         " AND Num_Cot       = " & cotacao

            objSQL.ExecuteSql(Strsql)

            ' Walks the confirmed items. An item whose order already had its purchase closed
            ' aborts everything, with a message naming company, site and quotation. Otherwise the
            ' item's stage goes back to 2.
            While Not pRsItSml.EOF

                If ExistePedidoStatusErrado(pRsItSml.Fields("Cotacao_simc").Value, pRsItSml.Fields("Empresa_Simc").Value, pRsItSml.Fields("codins_simc").Value, pRsItSml.Fields("obra_simc").Value) Then

                    resultado.Mensagem = "Não é possível retornar esta cotação [" & cotacao & "] para a tela de simulação pois uma parte já teve sua compra fechada:" & vbNewLine &
                                         "Empresa: " & pRsItSml.Fields("Empresa_Simc").value & " - " & gerEmpresas.ConsultarDescricaoEmpresa(pRsItSml.Fields("Empresa_Simc").Value) & vbNewLine &
                                         "Obra: " & pRsItSml.Fields("obra_simc").value & " - " & gerObras.ConsultarDescricaoObra(pRsItSml.Fields("Empresa_Simc").Value, pRsItSml.Fields("obra_simc").Value) & vbNewLine &
                                         "Cotação: " & pRsItSml.Fields("Cotacao_simc").value

                    resultado.Sucesso = False
                    Tr.RollbackTransaction()

                    Return resultado

                End If

                If objcot.CotacaoServico(pRCot.Tipo_cot) Then

                    If soServico Then
                        objManItCot.AlteraEstagioItensCotServTemp(pRsItSml.Fields("Empresa_Simc").Value, pRsItSml.Fields("obra_simc").value, pRsItSml.Fields("Cotacao_simc").Value, pRsItSml.Fields("codins_simc").Value, 2)
                    End If

                Else

                    ' Each item gets a fresh info object with stage 2 and Cotada_temp reset to 0.
                    pRItCot_temp = New Talledex.UAU.Repositorio.ItensCot_tempInfo
                    pRItCot_temp.Empresa_temp = pRsItSml.Fields("Empresa_Simc").Value
                    pRItCot_temp.Cotacao_temp = pRsItSml.Fields("Cotacao_simc").Value
                    pRItCot_temp.Insumo_temp = pRsItSml.Fields("codins_simc").Value
                    pRItCot_temp.Estagio_temp = 2
                    pRItCot_temp.Cotada_temp = 0
                    pRItCot_temp.Obra_temp = pRsItSml.Fields("obra_simc").Value
                    objManItCot.AtualizaEstagioItens(pRItCot_temp, pRsItSml.Fields("obra_simc").Value)

                End If

                pRsItSml.MoveNext()

            End While

            ' Notifications run last and inside the transaction, so a failed notice rolls back all
            ' the deletions. Text left in strMensagem becomes the message of the successful
            ' result.
            If retornandoSimulacao = enmRetornandoSimulacao.reprovando Then

                Dim strMensagem As String = ""
                Dim resultadoGeracaoNotificacoes As New ResultadoExecucao
                resultadoGeracaoNotificacoes = GerarNotificacoesReprovacaoConfirmacaoCotacaoPorObra(empresa, cotacao, simulacao, aprovacaoConf, justificativaReprovacao, aprovadoresPorEmail, usuario, strMensagem, aplicacaoReprovacao)

                If Not resultadoGeracaoNotificacoes.Sucesso Then
                    resultado.Sucesso = False
                    resultado.Mensagem = resultadoGeracaoNotificacoes.Mensagem
                    Tr.RollbackTransaction()
                    Return resultado
                ElseIf strMensagem <> "" Then
                    resultado.Mensagem = strMensagem
                End If

            End If

            ' The commit is reached only after deletes, updates, the item loop and notifications
            ' have all succeeded.
            Tr.CommitTransaction()
            resultado.Sucesso = True

            Return resultado

        Catch ex As Exception

            ' Any exception rolls back and is rethrown unchanged.
            Tr.RollbackTransaction()
            Throw

        Finally

        End Try

    End Function

    ''' <summary>
    ''' The users who approved the purchase closing of the quotation's simulation, on any site,
    ''' once each, in the column Usuario.
    ''' </summary>
    Public Function ConsultarAprovacoesSimulacaoFechamentoCompra(empresa As Short, cotacao As Integer, simulacao As Integer) As AprovacaoFechamentoCompra
        Dim AprovFc As New AprovacaoFechamentoCompra
        Try
            With AprovFc
                .Query.Distinct = True
                .Query.AddResultColumn("UsrAprov_apFC", "Usuario")
                .Where.Empresa_apFC.Value = empresa
                .Where.NumCot_apFC.Value = cotacao
                .Where.NumeroSim_apFC.Value = simulacao
                ' Load("AND") requires rows to match company, quotation and simulation together;
                ' the site is not filtered.
                .Query.Load("AND")
            End With
            Return AprovFc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Tells the purchase-closing approvers, by e-mail and internal mail
    ''' (GerAprovacao.NotificarDesaprovacao), that usuario rejected the site confirmation of the
    ''' quotation. The body names the company, quotation, simulation, whether the confirmation had
    ''' been approved (aprovacaoConf) and the justification. A failed notice fails the result.
    ''' </summary>
    Private Function GerarNotificacoesReprovacaoConfirmacaoCotacaoPorObra(empresa As Short, cotacao As Integer, simulacao As Integer, aprovacaoConf As Byte,
                                                                          justificativa As String, aprovadores As List(Of String), usuario As String,
                                                                          ByRef strMensagem As String, aplicacaoReprovacao As enmAplicacaoReprovacao) As ResultadoExecucao
        ' Builds an HTML body with one field per line, separated by <br>. Only an aprovacaoConf
        ' equal to simulacao_confirmada prints aprovada. Any other value, including the 0 left
        ' when it was never read, prints em aprovação.
        Dim corpoEmail As New System.Text.StringBuilder
        Try
            corpoEmail.AppendLine(String.Format("<br>Empresa: {0} - {1} <br> ", empresa, New GerEmpresas().ConsultarEmpresaChave(empresa).Desc_emp))
            corpoEmail.AppendLine(String.Format("Cotação: {0} <br> ", cotacao))
            corpoEmail.AppendLine(String.Format("Simulação: {0} <br> ", simulacao))
            corpoEmail.AppendLine(String.Format("Confirmação: {0} <br> ", If(aprovacaoConf = EnumSituacaoSimulacao.simulacao_confirmada, "aprovada", "em aprovação")))
            corpoEmail.AppendLine(String.Format("Justificativa: {0} <br> ", justificativa))

            ' The result of NotificarDesaprovacao is returned as is, with approval type Simulacao.
            Return New GerAprovacao().NotificarDesaprovacao(aprovadores, usuario, corpoEmail, EnTipoAprovacao.Simulacao)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Removes a simulation's purchase-closing confirmation and approvals, filtered by obra and
    ''' usuario through the data object. It then drops the justifications those approvals carried,
    ''' if nothing else links them. The approvals are read before the deletion so their
    ''' justification numbers are available to the loop.
    ''' </summary>
    Public Sub RemoverAprovacoesFechamentoCompra(empresa As Short, obra As String, cotacao As Integer, simulacao As Integer, Optional usuario As String = "")

        Dim dAprovFc As New DtoDadosAprovacaoFechamentoCompra
        Dim AprovFc As New AprovacaoFechamentoCompra
        Dim manSimulacao As New GerSimulacao
        Dim objAprovacamp As New GerAprovacao

        Try

            AprovFc = dAprovFc.ConsultarAprovacaoFechamentoCompraPorUsuario(empresa, cotacao, simulacao, obra, usuario)

            ' The confirmation is removed through a separate GerSimulacao instance, whether or not
            ' any approvals exist.
            manSimulacao.RemoverConfirmacaoFechamentoCompra(empresa, obra, simulacao, cotacao)

            ' With no approval rows, both the delete and the justification loop are skipped.
            If AprovFc.RowCount > 0 Then
                dAprovFc.ExcluirAprovacaoFechamentoCompra(empresa, obra, cotacao, simulacao, usuario)

                While Not AprovFc.DefaultView.EOF

                    '--exclui a justificativa somente se não estiver vinculada a outra
                    If Dbl(AprovFc.NumJusAprov_apFC) <> 0 Then

                        objAprovacamp.ExcluirJustificativaSemVinculoComAprovacoes(EnTipoAprovacao.FechamentoCompra, AprovFc.NumJusAprov_apFC)

                    End If

                    AprovFc.DefaultView.MoveNext()
                End While

            End If

        Catch ex As Exception
            Throw

        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Checks whether usuario may return the quotation to simulation. First the user must have
    ''' access to every site with a confirmed simulation, then the exclusion permission matching
    ''' each site's confirmation state. Returns Sucesso = True when all checks pass, otherwise the
    ''' first failing reason.
    ''' </summary>
    Private Function ValidarPermissoesObrasVoltarSimulacao(empresa As Short, cotacao As Integer, simulacao As Integer, usuario As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim StrSql As String
        Dim pRCot As New Cotacao
        Dim obrasSemPermissao As String = ""
        Dim validacao As New Seguranca.ValidadePermissao

        Try

            resultado.Sucesso = True

            ' The inner query lists each confirmed company and site of the quotation once, across
            ' its simulations. It is left-joined to ObrUsr for this user, so usr_uo is NULL where
            ' the user lacks site access. Single quotes in usuario are doubled before it goes into
            ' the SQL text; each pass appends its own outer WHERE.
            StrSql = String.Format(" SELECT * 
                       FROM (SELECT DISTINCT  
                                    Smlc.Empresa_Smlc,
                                    Smlc.ObraCot_Smlc,   
                                    Smlc.Numcot_Smlc,   
                                    Obras.descr_obr, 
                                    ObrUsr.usr_uo,
                                    Aprovada_Smlc
                               FROM simulacoesconf Smlc   
                            INNER JOIN Obras   
                                 ON Smlc.ObraCot_Smlc = Obras.cod_obr    
                                AND Smlc.Empresa_Smlc = Obras.Empresa_obr  
                              LEFT JOIN ObrUsr 
                                 ON ObrUsr.Emp_uo = Obras.Empresa_obr  
                                AND ObrUsr.Obr_uo = Obras.cod_obr   
                                AND ObrUsr.usr_uo = '{0}'
                              WHERE Smlc.Empresa_Smlc = {1} AND Smlc.Numcot_Smlc = {2}) A ", Replace(usuario, "'", "''"), empresa, cotacao)

            ' First pass covers sites without access. Each becomes a line such as empresa - obra /
            ' description - Cotação:number, and any line fails the check with the whole list.
            pRCot.loadDefaultView(StrSql & " WHERE A.usr_uo IS NULL")

            While Not pRCot.DefaultView.EOF

                obrasSemPermissao &= pRCot.GetColumn("Empresa_Smlc") & " - " & pRCot.GetColumn("ObraCot_Smlc") & " / " & pRCot.GetColumn("descr_obr") & " - Cotação:" & pRCot.GetColumn("Numcot_Smlc")
                obrasSemPermissao &= vbNewLine

                pRCot.DefaultView.MoveNext()

            End While

            If obrasSemPermissao <> "" Then

                resultado.Sucesso = False
                resultado.Mensagem = " O usuário não possui permissão de acesso à(s) seguinte(s) empresa(s) e obra(s): " & vbNewLine &
                                        obrasSemPermissao & vbNewLine & "Não será possível retornar a cotação selecionada."

                Return resultado

            End If

            ' Second pass covers the sites the user can access.
            pRCot.loadDefaultView(StrSql & " WHERE A.usr_uo IS NOT NULL")

            If pRCot.RowCount <> 0 Then

                While Not pRCot.DefaultView.EOF

                    ' A site whose confirmation is not 0 requires ALCONFCOT exclusion, checked
                    ' without site. A site still at 0 requires ALANALISE exclusion for that site.
                    ' The first denial ends the check.
                    If pRCot.GetColumn("Aprovada_Smlc") <> 0 Then
                        validacao = New GerPermissoes().UsuarioPossuiPermissao(usuario, "ALCONFCOT", EnumPermissaoUAU.Exclusao)
                    Else
                        validacao = New GerPermissoes().UsuarioPossuiPermissao(usuario, empresa, pRCot.GetColumn("ObraCot_Smlc"), "ALANALISE", EnumPermissaoUAU.Exclusao)
                    End If

                    If Not validacao.TemPermissao Then

                        resultado.Sucesso = False
                        resultado.Mensagem = validacao.MensValidacao

                        Return resultado

                    End If

                    pRCot.DefaultView.MoveNext()
                End While

            Else

                ' The first pass found no site without access, so an empty second pass means the
                ' quotation has no confirmed sites at all. Then ALSIMULCOT approval authority
                ' decides.
                validacao = New GerPermissoes().UsuarioPossuiPermissao(usuario, "ALSIMULCOT", EnumPermissaoUAU.Autorizacao_Aprovacao)

                If Not validacao.TemPermissao Then

                    resultado.Sucesso = False
                    resultado.Mensagem = validacao.MensValidacao

                    Return resultado

                End If

            End If

            Return resultado

        Catch ex As Exception
            Throw

        Finally

        End Try

    End Function

#End Region

End Class
