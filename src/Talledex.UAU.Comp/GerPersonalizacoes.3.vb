' Checks which product fields a user or their group may change, changes a unit's sale status and
' status category, sets its key delivery date, and reads those values back. The public status and
' category setters first read the current value through the Consultar functions. They then pass it
' to the Colar variants, which issue a single UPDATE and write history only when the value really
' changed. After the UPDATE and any history write, the status path fires the unit-status webhook,
' while the category path posts an internal comment and refreshes its links. The key-delivery
' UPDATE and its history insert run inside one thread transaction that is rolled back on any
' error.
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Infra
Imports UAUADODB
Imports UAU.Api.Client.Core

Partial Public Class GerPersonalizacoes

#Region "Metodos Talledex"

#Region "Funcoes Comuns"

    ''' <summary>
    ''' Builds the list of fields the user may change in one product table. The inner UNION ALL
    ''' merges the user's own permissions with those granted to the group, and the outer filter
    ''' keeps only rows for the given company, product and table. A field granted to both the user
    ''' and the group appears twice, because UNION ALL keeps duplicates.
    ''' </summary>
    Public Function MontarMensagemRestricaoCamposProduto(loginUsuario As String, grupoUsuario As String, codigoEmpresa As Integer, codigoProduto As Integer, nomeTabela As String) As String
        Try
            Dim sql As New StringBuilder
            Dim dao As New Usuarios
            Dim mensagem As String = ""
            ' The derived table takes its column names from the first SELECT, which is why the
            ' outer WHERE uses the _ucp names even for rows that came from the group table.
            sql.AppendLine(" SELECT * FROM(")
            sql.AppendLine(" SELECT ucp.Campo_ucp,")
            sql.AppendLine("         ucp.Tabela_ucp,")
            sql.AppendLine("         ucp.Empresa_ucp,")
            sql.AppendLine("         ucp.Prod_ucp")
            sql.AppendLine("  FROM   UsrCampoPermPrdSrv AS ucp")
            ' Single quotes in the text inputs are doubled so each value stays inside its SQL
            ' string literal; the integer company and product codes are appended as plain numbers.
            sql.AppendLine("  WHERE  ucp.Usuario_ucp = '" & Replace(loginUsuario, "'", "''") & "'")
            sql.AppendLine(" Union All")
            sql.AppendLine("  SELECT gucpps.Campo_gucp,")
            sql.AppendLine("         gucpps.Tabela_gucp,")
            sql.AppendLine("         gucpps.Empresa_gucp,")
            sql.AppendLine("         gucpps.Prod_gucp")
            sql.AppendLine("  FROM   GrpUsrCampoPermPrdSrv AS gucpps")
            sql.AppendLine("  WHERE  gucpps.CodGrupo_gucp = '" & Replace(grupoUsuario, "'", "''") & "'")
            sql.AppendLine("  ) campos")
            sql.AppendLine("  WHERE campos.Empresa_ucp = " & codigoEmpresa)
            sql.AppendLine("  AND campos.Prod_ucp = " & codigoProduto)
            sql.AppendLine("  AND campos.Tabela_ucp = '" & Replace(nomeTabela, "'", "''") & "'")
            dao.loadDefaultView(sql.ToString)
            ' The header ends with CR LF. Each field line is indented four spaces and ends with
            ' vbCrLf, so an empty result returns just the two header lines.
            mensagem = "Usuário : " + loginUsuario + Chr(13) + Chr(10) + _
                       "Você possui permissão para alterar os seguintes campos deste produto: " + Chr(13) + Chr(10)

            While Not dao.DefaultView.EOF
                ' A name such as c12_unid matches the Like pattern c*_unid and takes its
                ' description (Desc_cper) from ConsultarCamposPersonalizadosPorChave for this
                ' company and product. Any other name, such as Valor_unid, takes the column
                ' description from RetornaDescricaoCampoTabelaBD.
                If dao.GetColumn("Campo_ucp") Like "c*_unid" Then
                    mensagem = mensagem & "    " & dao.GetColumn("Campo_ucp") & " - " & ConsultarCamposPersonalizadosPorChave(codigoEmpresa, codigoProduto, CStr(dao.GetColumn("Campo_ucp"))).Desc_cper & vbCrLf
                Else
                    mensagem = mensagem & "    " & dao.GetColumn("Campo_ucp") & " - " & RetornaDescricaoCampoTabelaBD(nomeTabela, CStr(dao.GetColumn("Campo_ucp"))) & vbCrLf
                End If
                ' Without MoveNext the loop would never reach EOF.
                dao.MoveNext()
            End While

            Return mensagem
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Succeeds only when the user may change campoAlteracao on the product. The checks run in
    ''' order and the first failure returns: company access, then user existence, then field
    ''' restrictions. A user with no field restrictions passes straight through. A restricted user
    ''' must first pass the UnidadePer check with an empty field name and then the check for the
    ''' specific field.
    ''' </summary>
    Public Function VerificaRestricoesAlterarProduto(longinUsuario As String, codigoEmpresa As Integer, codigoProduto As Integer, campoAlteracao As String) As ResultadoExecucao
        Try
            Dim ret As New ResultadoExecucao
            Dim retAux As New ResultadoExecucao
            Dim gerObras As New GerObras
            Dim gerPersonalizacao As New GerPersonalizacoes
            Dim usuario As New Usuarios
            Dim gerUsuario As New GerUsuarios

            ' retAux carries the success result, while ret keeps whatever a failed check returned
            ' so its messages reach the caller.
            retAux.Sucesso = False

            ret = gerObras.VerificarUsuarioAcessoNaEmpresa(longinUsuario, codigoEmpresa)
            If Not ret.Sucesso Then
                Return ret
            End If

            ' Grupo_usr from this record feeds every permission check below, so a missing user
            ' stops here.
            usuario = gerUsuario.ConsultarUsuarioPorChave(longinUsuario)
            If usuario.RowCount = 0 Then
                ret.Sucesso = False
                ret.AddMensagem("O usuário não foi encontrado.")
                Return ret
            End If

            If gerPersonalizacao.VerificarUsuarioTemRestricoesCampoProduto(longinUsuario, usuario.Grupo_usr) Then
                ' If this first check passes but the specific field is refused, the message lists
                ' the fields the user may change on this product. If the first check itself fails,
                ' the general restriction message is used instead.
                If gerPersonalizacao.VerificaUsuarioPodeAlterarCampoProduto(longinUsuario, usuario.Grupo_usr, codigoEmpresa, codigoProduto,
                                                             "UnidadePer", "") Then
                    If Not gerPersonalizacao.VerificaUsuarioPodeAlterarCampoProduto(longinUsuario, usuario.Grupo_usr, codigoEmpresa, codigoProduto,
                                                             "UnidadePer", campoAlteracao) Then
                        ret.Sucesso = False
                        ret.AddMensagem(gerPersonalizacao.MontarMensagemRestricaoCamposProduto(longinUsuario, usuario.Grupo_usr,
                                 codigoEmpresa, codigoProduto, "UnidadePer"))
                        Return ret
                    End If
                Else
                    ret.Sucesso = False
                    ret.AddMensagem(gerPersonalizacao.MontarMensagemRestricaoCamposProdutoGeral(longinUsuario, usuario.Grupo_usr))
                    Return ret
                End If
            End If

            retAux.Sucesso = True
            Return retAux
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Both permissions are required. The first is GEPERPROD with the requested kind on the given
    ''' obra. The second is GEPERPRODENTCHAVES, always checked as Inclusao with an empty obra. The
    ''' first result lacking permission is returned, so the caller sees which check failed;
    ''' otherwise the second result is returned.
    ''' </summary>
    Public Function ValidarPermissaoAlterarDataEntregaChaves(longinUsuario As String, empresa As Integer,
                                                    obra As String, permissao As EnumPermissaoUAU) As Seguranca.ValidadePermissao
        Try
            Dim gerPermissoes As New GerPermissoes
            Dim retPermissao As New Seguranca.ValidadePermissao

            retPermissao = gerPermissoes.UsuarioPossuiPermissao(longinUsuario, empresa,
                                                               obra, "GEPERPROD", permissao)

            If Not retPermissao.TemPermissao Then Return retPermissao

            retPermissao = gerPermissoes.UsuarioPossuiPermissao(longinUsuario, empresa, "", "GEPERPRODENTCHAVES", EnumPermissaoUAU.Inclusao)
            If Not retPermissao.TemPermissao Then Return retPermissao

            Return retPermissao
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Status"

    ''' <summary>
    ''' The current status is read before updating, so the history is written only when the status
    ''' really changes and the Dacao rules can apply.
    ''' </summary>
    Public Sub AlterarStatusUnidade(EnumNovoStatus As EnumStatusUnidade, Empresa_unid As Int16, Prod_unid As Int32, NumPer_unid As Integer, UsrLogin As String, GravarHistoricoUnidade As Boolean, Optional MotivoStatus As GerVenda.EnumMensagemStatusUnidade = -1)
        ' The optional MotivoStatus defaults to -1 and is turned into text by
        ' MensagemStatusUnidade.RetornaMotivo before it becomes the history observation.
        Try
            Dim AntigoStatus As Integer

            'Recupera o status da unidade atual
            AntigoStatus = ConsultarStatusUnidade(Empresa_unid, Prod_unid, NumPer_unid)

            'Altera o Status
            AlterarStatusUnidadeColar(EnumNovoStatus, Empresa_unid, Prod_unid, NumPer_unid, UsrLogin, GravarHistoricoUnidade, MensagemStatusUnidade.RetornaMotivo(MotivoStatus), AntigoStatus)


        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Writes the new status with one UPDATE on the unit key, adding column resets that depend on
    ''' the old status, then optionally records history and fires the webhook. AntigoStatus defaults
    ''' to -1 when the caller did not read the current status. In that case no Dacao clause applies,
    ''' and the history check compares -1 with the new status.
    ''' </summary>
    Public Sub AlterarStatusUnidadeColar(EnumNovoStatus As EnumStatusUnidade, Empresa_unid As Int16, Prod_unid As Int32, NumPer_unid As Integer, UsrLogin As String, GravarHistoricoUnidade As Boolean, Optional MotivoAlteracaoStatus As String = Nothing, Optional AntigoStatus As Integer = -1, Optional blnExcluiPreco As Boolean = False)
        'Altera o status da Unidade
        'Entradas: Novo Status, Código do Empreendimento, Código do Produto, Número da Personalização da Unidade, Nome do Login do Usuário que está alterando o status e opção para gravar o histórico
        Dim Sql As New StringBuilder
        Dim UnidadePer As New UnidadePer
        Dim HistStatus As HistStatusPersonInfo

        Try
            'Prepara a instrução SQL
            Sql.Append(" UPDATE " & UnidadePer.QuerySource)
            Sql.Append(" SET Vendido_unid = " & CStr(EnumNovoStatus))
            ' blnExcluiPreco clears the price and code only when the old status is not Dacao,
            ' because the Dacao branch below already clears them. Without this guard the SET list
            ' would repeat the same columns.
            If blnExcluiPreco AndAlso AntigoStatus <> EnumStatusUnidade.Dacao Then
                Sql.Append(", ValPreco_unid = 0 ")
                Sql.Append(", Codigo_Unid = NULL ")
            End If
            ' A unit coming back from Dacao loses its price, percentage and code whatever the
            ' new status is. If it goes back to EmVenda or Vendido, it is also flagged as sold by
            ' dação. Any other move into Dacao clears that flag instead.
            If AntigoStatus = EnumStatusUnidade.Dacao Then
                Sql.Append(", ValPreco_unid = 0 ")
                Sql.Append(", PorcentPr_Unid = 0 ")
                Sql.Append(", Codigo_Unid = NULL ")
                If (EnumNovoStatus = EnumStatusUnidade.EmVenda Or EnumNovoStatus = EnumStatusUnidade.Vendido) Then
                    Sql.Append(", UnidadeVendidaDacao_unid = 1 ")
                End If
            ElseIf (EnumNovoStatus = EnumStatusUnidade.Dacao) Then
                Sql.Append(", UnidadeVendidaDacao_unid = 0 ")
            End If
            ' The three key columns select exactly one unit personalization.
            Sql.Append(" WHERE  Empresa_unid = " & Empresa_unid)
            Sql.Append("    AND Prod_unid    = " & Prod_unid)
            Sql.Append("    AND NumPer_unid  = " & NumPer_unid)

            'Executa a instrução SQL
            UnidadePer.ExecuteSql(Sql.ToString)

            'Grava o Histórico da Unidade
            If GravarHistoricoUnidade AndAlso AntigoStatus <> CInt(EnumNovoStatus) Then
                HistStatus = New HistStatusPersonInfo
                HistStatus.NumProd_hst = Prod_unid
                HistStatus.NumPer_hst = NumPer_unid
                HistStatus.Empresa_hst = Empresa_unid
                HistStatus.Login_hst = UsrLogin
                HistStatus.DtAlt_hst = DateTime.Now
                ' Left keeps at most the first 50 characters of the reason.
                HistStatus.Obs_hst = Left(MotivoAlteracaoStatus, 50)
                ' The status value must fit in 0 to 255, or the Byte conversion throws an
                ' OverflowException.
                HistStatus.UltStatus_hst = CType(CInt(EnumNovoStatus), Byte)
                GravarDadosHitoricoAlteracaoStatusPersonalizacao(HistStatus)
            End If

            ' Runs after the UPDATE and any history write, even when the status did not change.
            DispararWebhookStatusUnidade(Empresa_unid, Prod_unid, NumPer_unid)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Reads the current category first so the Colar variant can decide whether history, a comment
    ''' and a link refresh are needed.
    ''' </summary>
    Public Sub AlterarCategoriaStatusUnidade(novaCategStatus As Integer, Empresa_unid As Int16, Prod_unid As Int32, NumPer_unid As Integer, UsrLogin As String, observacao As String, gerouHistoricoStatusUnid As Boolean, MotivoAlteracaoStatus As String, statusUnidade As Integer)
        Try
            Dim antigaCategStatus As Integer = ConsultarCategStatusUnidade(Empresa_unid, Prod_unid, NumPer_unid)

            AlterarCategoriaStatusUnidadeColar(novaCategStatus, Empresa_unid, Prod_unid, NumPer_unid,
                                         UsrLogin, observacao, antigaCategStatus, gerouHistoricoStatusUnid,
                                         MotivoAlteracaoStatus, statusUnidade)


        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Sets the unit's status category and, when it changed, records the change. If
    ''' gerouHistoricoStatusUnid is set, it updates history through
    ''' AtualizarHistoricoAlteracaoCategoriaPersonalizacao; otherwise it inserts a new history row
    ''' carrying statusUnidade and the category. It then posts an internal comment and refreshes the
    ''' comment links.
    ''' </summary>
    Public Sub AlterarCategoriaStatusUnidadeColar(novaCategStatus As Integer, Empresa_unid As Int16, Prod_unid As Int32, NumPer_unid As Integer, UsrLogin As String, observacao As String,
                                             AntigaCategStatus As Integer, gerouHistoricoStatusUnid As Boolean,
                                             motivoAlteracaoStatus As String, statusUnidade As Integer)
        Dim Sql As New StringBuilder
        Dim UnidadePer As New UnidadePer
        Dim GerAnexo As New GerAnexo
        Dim pnovaCategStatus As Integer
        Dim histStatus As HistStatusPersonInfo

        Try
            'Prepara a instrução sql
            Sql.Append(" UPDATE " & UnidadePer.QuerySource)

            ' Category 0 means none and is stored as NULL. ConsultarCategStatusUnidade maps NULL
            ' back to 0, so the before/after comparison below stays consistent.
            If novaCategStatus = 0 Then
                Sql.Append(" SET NumCategStatus_unid = Null")
                pnovaCategStatus = 0
            Else
                Sql.Append(" SET NumCategStatus_unid = " & novaCategStatus)
                pnovaCategStatus = novaCategStatus
            End If

            Sql.Append(" WHERE  Empresa_unid = " & Empresa_unid)
            Sql.Append("    AND Prod_unid    = " & Prod_unid)
            Sql.Append("    AND NumPer_unid  = " & NumPer_unid)

            'Executa a instrução sql
            UnidadePer.ExecuteSql(Sql.ToString)

            'Grava o histórico da personalização
            If AntigaCategStatus <> novaCategStatus Then
                If gerouHistoricoStatusUnid Then
                    AtualizarHistoricoAlteracaoCategoriaPersonalizacao(Empresa_unid, Prod_unid, NumPer_unid, pnovaCategStatus)
                Else
                    histStatus = New HistStatusPersonInfo
                    With histStatus
                        .NumProd_hst = Prod_unid
                        .NumPer_hst = NumPer_unid
                        .Empresa_hst = Empresa_unid
                        .Login_hst = UsrLogin
                        .DtAlt_hst = DateTime.Now
                        .Obs_hst = Left(motivoAlteracaoStatus, 50)
                        ' statusUnidade must fit in 0 to 255, or CByte throws.
                        .UltStatus_hst = CByte(statusUnidade)
                        ' When the category is cleared, NumCategStatus_hst is left unset.
                        If pnovaCategStatus > 0 Then .NumCategStatus_hst = pnovaCategStatus

                    End With
                    GravarDadosHitoricoAlteracaoStatusPersonalizacao(histStatus)
                End If
                ' The comment key has the form PERSONPRODUTO NumPer-Prod; for example,
                ' personalization 5 of product 120 gives PERSONPRODUTO 5-120. AtualizarVinculos
                ' uses the same key so the link refresh targets this comment's record.
                GerAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, "PERSONPRODUTO " & NumPer_unid & "-" & Prod_unid,
                             "Categoria do status anterior: " & AntigaCategStatus & ". " &
                             "Categoria do status atualizado para: " & novaCategStatus & ". " &
                             "Ação que alterou a categoria do status da personalização: " & observacao,
                             DateTime.Now, UsrLogin, Empresa_unid, Nothing, GerAnexo.TipoSelecaoComentario.Grupo)

                GerAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, "PERSONPRODUTO " & NumPer_unid & "-" & Prod_unid, CStr(Empresa_unid) & "")
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

#Region "Objetivo: Alterar Data Entrega Chaves"
    ''' <summary>
    ''' Runs the UPDATE and the history insert inside the thread's transaction. Any exception rolls
    ''' back and is rethrown; success commits and returns Sucesso = True.
    ''' </summary>
    Public Function AlterarDataEntregaChavesUnidade(empresa As Integer, produto As Integer, personalizacao As Integer, dataEntrega As DateTime, observacao As String, usuario As String) As ResultadoExecucao
        Dim ret As New ResultadoExecucao
        Dim unidadeHistEntregaChaves As New UnidadePerHistEntregaChaves
        Dim sql As New StringBuilder
        Dim mgrTrans As TransactionMgr = TransactionMgr.ThreadTransactionMgr()

        Try

            mgrTrans.BeginTransaction()

            ' {0} receives FormatarDataBD's text with no extra quoting, so that output must
            ' already be a complete SQL date value.
            sql.Append(String.Format(" UPDATE UnidadePer
                             SET DataEntregaChaves_unid = {0} 
                           WHERE Empresa_unid = {1}
                             AND Prod_unid = {2}
                             AND NumPer_unid = {3}", MetodosGerais.FormatarDataBD(dataEntrega), CStr(empresa),
                                        produto, personalizacao))
            unidadeHistEntregaChaves.ExecuteSql(sql.ToString)

            ' A date equal to Nothing (DateTime.MinValue) still runs the UPDATE but writes no
            ' history row.
            If dataEntrega <> Nothing Then
                GravarHistDataEntregaUnidade(empresa, produto, personalizacao, dataEntrega, observacao, usuario)
            End If

            mgrTrans.CommitTransaction()
            ret.Sucesso = True
            Return ret

        Catch ex As Exception
            mgrTrans.RollbackTransaction()
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Inserts one key-delivery history row stamped with the current time, after passing the
    ''' observation through TrocarCaracteresEspeciais. It always returns success, and failures
    ''' surface as exceptions.
    ''' </summary>
    Public Function GravarHistDataEntregaUnidade(empresa As Integer, produto As Integer, personalizacao As Integer, dataEntrega As DateTime, observacao As String, usuario As String) As ResultadoExecucao
        Try
            Dim ret As New ResultadoExecucao
            Dim unidadePerHistEntregaChaves As New UnidadePerHistEntregaChaves
            Dim unidadePerHistEntregaChavesInfo As New UnidadePerHistEntregaChavesInfo

            unidadePerHistEntregaChavesInfo.Empresa_unidhec = empresa
            unidadePerHistEntregaChavesInfo.Prod_unidhec = produto
            unidadePerHistEntregaChavesInfo.NumPer_unidhec = personalizacao
            unidadePerHistEntregaChavesInfo.DataEntregaChaves_unidhec = dataEntrega
            unidadePerHistEntregaChavesInfo.DataCad_unidhec = DateTime.Now
            unidadePerHistEntregaChavesInfo.Observacao_unidhec = MetodosGerais.TrocarCaracteresEspeciais(observacao)
            unidadePerHistEntregaChavesInfo.UsrCad_unidhec = usuario
            unidadePerHistEntregaChaves.Insert(unidadePerHistEntregaChavesInfo)

            ret.Sucesso = True
            Return ret
        Catch ex As Exception
            Throw

        End Try
    End Function

#End Region

    ''' <summary>
    ''' Returns -1 when no UnidadeDetalhe row exists for the key; otherwise it returns
    ''' TipoContrato_udt from the current row.
    ''' </summary>
    Public Function ConsultarTipoContratoUnidade(Empresa_udt As Int16, Prod_udt As Integer, NumPer_udt As Integer) As Integer
        Dim tipContrato As Integer = -1

        Try
            Dim unidCont As New UnidadeDetalhe

            unidCont.Query.AddResultColumn("TipoContrato_udt")
            unidCont.Where.Empresa_udt.Value = Empresa_udt
            unidCont.Where.Prod_udt.Value = Prod_udt
            unidCont.Where.NumPer_udt.Value = NumPer_udt
            unidCont.Query.Load("AND")

            If unidCont.RowCount > 0 Then
                tipContrato = unidCont.DefaultView.Fields("TipoContrato_udt").Value
            End If

            Return tipContrato
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' A unit with no row (BOF on an empty result) is reported as Disponivel instead of raising an
    ''' error.
    ''' </summary>
    Public Function ConsultarStatusUnidade(Empresa_unid As Int16, Prod_unid As Int32, NumPer_unid As Integer) As EnumStatusUnidade
        Dim Unid As New UnidadePer
        Dim Status As EnumStatusUnidade

        Try
            Unid.Query.AddResultColumn("Vendido_unid")
            Unid.Where.Empresa_unid.Value = Empresa_unid
            Unid.Where.Prod_unid.Value = Prod_unid
            Unid.Where.NumPer_unid.Value = NumPer_unid
            Unid.Query.Load("AND")

            If Not Unid.DefaultView.BOF Then
                Status = CType(Unid.DefaultView.Fields("Vendido_unid").Value, EnumStatusUnidade)
            Else
                Status = EnumStatusUnidade.Disponivel
            End If

            Return Status
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' A NULL category reads as 0, matching how AlterarCategoriaStatusUnidadeColar stores 0 as
    ''' NULL.
    ''' </summary>
    Public Function ConsultarCategStatusUnidade(Empresa_unid As Int16, Prod_unid As Int32, NumPer_unid As Integer) As Integer
        Dim unidade As New UnidadePer

        Try
            unidade.Query.AddResultColumn("NumCategStatus_unid")
            unidade.Where.Empresa_unid.Value = Empresa_unid
            unidade.Where.Prod_unid.Value = Prod_unid
            unidade.Where.NumPer_unid.Value = NumPer_unid
            unidade.Query.Load("AND")

            If Not IsDBNull(unidade.DefaultView.Fields("NumCategStatus_unid").Value) Then
                Return CInt(unidade.DefaultView.Fields("NumCategStatus_unid").Value)
            Else
                Return 0
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

#End Region

#Region "Metodos Gerador"


    Public Function ConsultarUnidadePerPorChave(Empresa As Int16, Produto As Integer, NumPer As Integer) As UnidadePer

        Try
            Using oUnidadePer As New UnidadePer()

                ' LoadByPrimaryKey takes Empresa, NumPer, Produto in that order, which differs
                ' from this method's own parameter order.
                oUnidadePer.LoadByPrimaryKey(Empresa, NumPer, Produto)

                Return oUnidadePer
            End Using
        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

End Class
