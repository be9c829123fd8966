' Manages customer-service tickets (atendimentos): it validates, inserts, updates and cancels them
' inside a per-thread transaction, ties each new ticket to a workflow link record, and works out
' due dates from workflow deadlines. Read methods build entity queries with joins and return the
' loaded entity or its recordset. Some of these feed other methods: ConsultarDadosAtendimento
' supplies the joined client, company, obra and product columns that the cancellation notice and
' the evaluation e-mail read. Other groups of methods handle ticket evaluations, the web category
' configuration, file attachments, a client's developments and units for the web, and the links
' between tickets and payment-process installments. Writes run through the private insert and
' update helpers only after a validation method has passed; otherwise it throws one exception
' listing every problem.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp.Seguranca
Imports UAUADODB
Imports System.Text
Imports System.IO
Imports System.Collections.Specialized

''' <summary>
''' The ComClass attribute makes Visual Basic generate COM interfaces from the public members.
''' Changing a public signature here therefore also changes what COM clients see.
''' </summary>
<ComClass()> _
Public Class GerAtendimento
    Implements IDisposable

    ''' <summary>
    ''' The members take the implicit values 0 to 3: Aberto 0, Encerrado 1, Cancelado 2, ARetornar
    ''' 3. AlterarAtendimento compares Status_atd with Cancelado, so reordering these members would
    ''' change which stored status causes the cancellation columns to be written.
    ''' </summary>
    Public Enum StatusAtendimento
        Aberto
        Encerrado
        Cancelado
        ARetornar
    End Enum

    ''' <summary>
    ''' Inserts the ticket exactly as given. Nothing here fills Num_atd or NumVtwf_atd, so the
    ''' caller must set both first, as GravarAtendimento does before calling this.
    ''' </summary>
    Private Sub InserirAtendimento(ByVal atendInfo As Repositorio.AtendimentoInfo)
        Try
            Using atend As New Atendimento()
                atend.Insert(atendInfo)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Inserts one ticket-to-installment link row as given, with no validation.
    ''' VincularAtendimentoEmProcPag calls it once for each link it builds.
    ''' </summary>
    Public Sub InserirAtendimentoParcProcInfo(ByVal atendInfo As Repositorio.AtendimentoParcProcInfo)
        Try
            Using atend As New AtendimentoParcProc()
                atend.Insert(atendInfo)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds a parameterized UPDATE keyed by Num_atd. Values go into a ListDictionary keyed by the
    ''' parameter objects, and the SQL text refers to each parameter by its Name. Every column in
    ''' the SET list therefore needs a matching Add, and adding the same parameter twice makes
    ''' ListDictionary throw. This method never changes the columns it does not list, such as
    ''' client, category, creation data and workflow link.
    ''' </summary>
    Private Sub AlterarAtendimento(ByVal atendInfo As Repositorio.AtendimentoInfo)
        Dim SQLSentence As New StringBuilder
        Dim listParams As New ListDictionary()

        Try
            Using atend As New Repositorio.Atendimento()
                listParams.Add(Repositorio._Atendimento.Parameters.Descr_atd, atendInfo.Descr_atd)
                listParams.Add(Repositorio._Atendimento.Parameters.UsrRespon_atd, atendInfo.UsrRespon_atd)
                listParams.Add(Repositorio._Atendimento.Parameters.NumCcm_atd, atendInfo.NumCcm_atd)
                listParams.Add(Repositorio._Atendimento.Parameters.Status_atd, atendInfo.Status_atd)
                listParams.Add(Repositorio._Atendimento.Parameters.RetorAten_atd, atendInfo.RetorAten_atd)
                listParams.Add(Repositorio._Atendimento.Parameters.Reincidente_atd, atendInfo.Reincidente_atd)
                listParams.Add(Repositorio._Atendimento.Parameters.Num_atd, atendInfo.Num_atd)
                listParams.Add(Repositorio._Atendimento.Parameters.DataPrevista_atd, atendInfo.DataPrevista_atd)

                ' The SET list is built in a fixed order, and the last unconditional column,
                ' DataPrevista, ends with a space instead of a comma. This lets the statement
                ' either go straight to WHERE or continue with the cancellation columns.
                With SQLSentence
                    .Append("UPDATE " & atend.QuerySource & " SET ")
                    .Append(Repositorio._Atendimento.ColumnNames.Descr_atd & " = " & Repositorio._Atendimento.Parameters.Descr_atd.Name & ", ")
                    .Append(Repositorio._Atendimento.ColumnNames.UsrRespon_atd & " = " & Repositorio._Atendimento.Parameters.UsrRespon_atd.Name & ", ")
                    .Append(Repositorio._Atendimento.ColumnNames.NumCcm_atd & " = " & Repositorio._Atendimento.Parameters.NumCcm_atd.Name & ", ")
                    .Append(Repositorio._Atendimento.ColumnNames.Status_atd & " = " & Repositorio._Atendimento.Parameters.Status_atd.Name & ", ")
                    .Append(Repositorio._Atendimento.ColumnNames.RetorAten_atd & " = " & Repositorio._Atendimento.Parameters.RetorAten_atd.Name & ", ")
                    .Append(Repositorio._Atendimento.ColumnNames.Reincidente_atd & " = " & Repositorio._Atendimento.Parameters.Reincidente_atd.Name & ", ")
                    .Append(Repositorio._Atendimento.ColumnNames.DataPrevista_atd & " = " & Repositorio._Atendimento.Parameters.DataPrevista_atd.Name & " ")
                    ' Only when the new status is Cancelado (2) are the cancellation note,
                    ' cancelling user and DataFim also written. The leading " , " continues the
                    ' SET list after DataPrevista, giving "... DataPrevista_atd = <param> ,
                    ' ObsCancel_atd = <param>, UsrCancel_atd = <param>, DataFim_atd = <param>
                    ' WHERE Num_atd = <param>". For any other status these three columns keep
                    ' their stored values.
                    If atendInfo.Status_atd = StatusAtendimento.Cancelado Then
                        listParams.Add(Repositorio._Atendimento.Parameters.ObsCancel_atd, atendInfo.ObsCancel_atd)
                        listParams.Add(Repositorio._Atendimento.Parameters.UsrCancel_atd, atendInfo.UsrCancel_atd)
                        listParams.Add(Repositorio._Atendimento.Parameters.DataFim_atd, atendInfo.DataFim_atd)
                        .Append(" , " & _
                            Repositorio._Atendimento.ColumnNames.ObsCancel_atd & " = " & Repositorio._Atendimento.Parameters.ObsCancel_atd.Name & ", ")
                        .Append(Repositorio._Atendimento.ColumnNames.UsrCancel_atd & " = " & Repositorio._Atendimento.Parameters.UsrCancel_atd.Name & ", ")
                        .Append(Repositorio._Atendimento.ColumnNames.DataFim_atd & " = " & Repositorio._Atendimento.Parameters.DataFim_atd.Name & " ")
                    End If
                    .Append(" WHERE ")
                    .Append(Repositorio._Atendimento.ColumnNames.Num_atd & " = " & Repositorio._Atendimento.Parameters.Num_atd.Name)

                    ' The statement runs as plain text (adCmdText) with the collected parameters.
                    ' The Num_atd value added earlier is the one the WHERE clause uses.
                    atend.ExecuteSql(SQLSentence.ToString(), listParams, CommandTypeEnum.adCmdText)
                End With
            End Using
        Catch ex As Exception
            Throw
        Finally
            If SQLSentence IsNot Nothing Then SQLSentence = Nothing
            If listParams IsNot Nothing Then listParams = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Loads the ticket row whose primary key is the given number into a new Atendimento entity and
    ''' returns that entity.
    ''' </summary>
    Public Function ConsultarAtendimentoPorChave(ByVal numeroAtendimento As Int32) As Repositorio.Atendimento
        Try
            Using atend As New Repositorio.Atendimento()
                atend.LoadByPrimaryKey(numeroAtendimento)
                Return atend
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Looks a ticket up by its workflow link number (NumVtwf_atd). This is the value
    ''' GravarAtendimento stores after it creates the link record.
    ''' </summary>
    Public Function ConsultarAtendimentoPorVincTabWorkflow(ByVal numVincTabWorkflow As Int32) As Repositorio.Atendimento
        Try
            Using atend As New Repositorio.Atendimento()
                atend.Where.NumVtwf_atd.Value = numVincTabWorkflow
                atend.Query.Load("AND")
                Return atend
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads one ticket together with display columns from related tables. The Pessoas and category
    ''' joins are INNER, so a ticket whose client or category row is missing comes back with no
    ''' rows. The company, obra and product joins are LEFT, so those columns can be null.
    ''' MontarMensagemCancelamentoEEncerramento reads Nome_pes, Desc_emp, Descr_obr and
    ''' Descricao_psc from this result, and GerarEmailAvaliacaoAtendimento reads Email_pes.
    ''' </summary>
    Public Function ConsultarDadosAtendimento(ByVal numAtend As Int32) As Repositorio.Atendimento
        Try
            Using atend As New Repositorio.Atendimento()
                With atend
                    .Joins.Add("Empresas", JoinParameter.enumJoinType.LeftJoin)
                    .Joins("Empresas").Empresa_atd.JoinColumn = Repositorio.Empresas.ColumnNames.Codigo_emp
                    .Joins("Empresas").AddResultColumn(Repositorio.Empresas.ColumnNames.Desc_emp)

                    .Joins.Add("Obras", JoinParameter.enumJoinType.LeftJoin)
                    ' The Obras join matches on company and obra code together. An obra code used
                    ' by two companies therefore cannot bring back two rows for one ticket.
                    .Joins("Obras").Empresa_atd.JoinColumn = Repositorio.Obras.ColumnNames.Empresa_obr
                    .Joins("Obras").Obra_atd.JoinColumn = Repositorio.Obras.ColumnNames.Cod_obr
                    .Joins("Obras").AddResultColumn(Repositorio.Obras.ColumnNames.Descr_obr)

                    .Joins.Add("Pessoas", JoinParameter.enumJoinType.InnerJoin)
                    .Joins("Pessoas").CodPes_atd.JoinColumn = Repositorio.Pessoas.ColumnNames.Cod_pes
                    .Joins("Pessoas").AddResultColumn(Repositorio.Pessoas.ColumnNames.Nome_pes)
                    .Joins("Pessoas").AddResultColumn(Repositorio.Pessoas.ColumnNames.Email_pes)

                    .Joins.Add("CategoriasDeComentario", JoinParameter.enumJoinType.InnerJoin)
                    .Joins("CategoriasDeComentario").CodCateg_atd.JoinColumn = Repositorio.CategoriasDeComentario.ColumnNames.Codigo_cger
                    .Joins("CategoriasDeComentario").AddResultColumn(Repositorio.CategoriasDeComentario.ColumnNames.Desc_cger)

                    .Joins.Add("PrdSrv", JoinParameter.enumJoinType.LeftJoin)
                    .Joins("PrdSrv").ProdUnid_atd.JoinColumn = Repositorio.PrdSrv.ColumnNames.NumProd_psc
                    .Joins("PrdSrv").AddResultColumn(Repositorio.PrdSrv.ColumnNames.Descricao_psc)

                    .Where.Num_atd.Value = numAtend
                    .Query.Load("AND")
                    Return atend
                End With
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Thin wrapper over montarObjetoAtendimentoDetalhado. It rethrows any error unchanged.
    ''' </summary>
    Public Function ConsultarAtendimentoDetalhadoPorChave(ByVal numeroAtendimento As Int32) As Repositorio.Atendimento
        Dim atendimento As New Repositorio.Atendimento()
        Try
            Return montarObjetoAtendimentoDetalhado(numeroAtendimento)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads only the NumVtwf_atd column for one ticket and returns it, or 0 when no ticket has
    ''' that number. GravarAtendimento uses it on cancellation to find the workflow occurrence to
    ''' delete and close.
    ''' </summary>
    Public Function ObterVinculoAtendimento(numAtend As Int32) As Int32
        Dim retorno As Int32
        Dim atend As New Repositorio.Atendimento()
        Try
            retorno = 0
            atend.Query.AddResultColumn(Repositorio._Atendimento.ColumnNames.NumVtwf_atd)
            atend.Where.Num_atd.Value = numAtend
            atend.Query.Load("AND")

            If atend.RowCount > 0 Then
                retorno = atend.NumVtwf_atd
            End If

        Catch ex As Exception
            Throw
        Finally
            If atend IsNot Nothing Then atend = Nothing
        End Try
        Return retorno
    End Function

    ''' <summary>
    ''' Builds the plain-text notice for a cancellation (cancelamento True) or a closure. It expects
    ''' an entity loaded by ConsultarDadosAtendimento, because it reads the joined client, company,
    ''' obra and product descriptions from DefaultView. With no rows the builder comes back empty.
    ''' Example: responsible user "RESP", ticket 57, cancelled, gives first line "RESP, o
    ''' atendimento número: 57 foi cancelado!" and last line "cancelado por:  " followed by
    ''' usuarioLogado.
    ''' </summary>
    Private Function MontarMensagemCancelamentoEEncerramento(ByVal atend As Atendimento, ByVal usuarioLogado As String, ByVal cancelamento As Boolean) As StringBuilder
        Dim mensagem As New StringBuilder()
        Try
            If atend.RowCount > 0 Then
                With mensagem
                    .AppendLine(atend.UsrRespon_atd & ", o atendimento número: " & atend.Num_atd.ToString() & " foi " & IIf(cancelamento, "cancelado!", "encerrado!"))
                    .AppendLine("Cliente: " & CType(atend.DefaultView.Fields(Repositorio.Pessoas.ColumnNames.Nome_pes).Value, System.Object).ToString())

                    ' Only Empresa_atd is tested. When it is null, both the Empresa and Obra lines
                    ' are printed with empty values, whatever Obra_atd holds.
                    If (atend.IsColumnNull(Repositorio._Atendimento.ColumnNames.Empresa_atd)) Then
                        .AppendLine("Empresa: ")
                        .AppendLine("Obra: ")
                    Else
                        .AppendLine("Empresa: " & atend.Empresa_atd & "  " & CType(atend.DefaultView.Fields(Repositorio.Empresas.ColumnNames.Desc_emp).Value, System.Object))
                        .AppendLine("Obra: " & atend.Obra_atd & "  " & CType(atend.DefaultView.Fields(Repositorio.Obras.ColumnNames.Descr_obr).Value, System.Object))
                    End If

                    ' When a product is set, the unit line shows the string form s_ProdUnid_atd
                    ' followed by the product description from the LEFT JOIN.
                    If (atend.IsColumnNull(Repositorio._Atendimento.ColumnNames.ProdUnid_atd)) Then
                        .AppendLine("Unidade: ")
                    Else
                        .AppendLine("Unidade: " & atend.s_ProdUnid_atd & " " & CType(atend.DefaultView.Fields(Repositorio.PrdSrv.ColumnNames.Descricao_psc).Value, System.Object))
                    End If
                    .AppendLine()
                    ' The date printed is the day the notice is built, not any date stored on the
                    ' ticket.
                    .AppendLine("Data: " & Today.ToShortDateString())
                    .AppendLine(IIf(cancelamento, "cancelado", "encerrado") & " por:  " & usuarioLogado)
                End With
            End If
            ' The Finally block clears only the local variable, after the Return value has already
            ' been taken, so the caller still receives the builder.
            Return mensagem
        Catch ex As Exception
            Throw
        Finally
            If mensagem IsNot Nothing Then mensagem = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Sends the cancellation or closure notice to the ticket's responsible user. When the ticket
    ''' exists, an internal message is always generated. An external e-mail follows only when the
    ''' general setting wEnviaEmailExterno equals exactly "Sim" (case-sensitive Equals, with "-1" as
    ''' the default when unset) and the responsible user's record has a non-empty e-mail. A ticket
    ''' that is not found sends nothing.
    ''' </summary>
    Public Sub GerarAvisoParaResponsavelAtendimento(ByVal numAtend As Int32, ByVal usuarioLogado As String, ByVal cancelamento As Boolean)
        Dim atend As New Repositorio.Atendimento()
        Dim mensagem As New StringBuilder()
        Dim geradorMailInterno As New GerMailInterno()
        Dim geradorMailExterno As New GerMailExterno()
        Dim emailMensagem As New EmailMensagem()
        Dim gerUsuarios As New GerUsuarios()
        Dim emailResponsavel As String
        Dim gerConfiguracoesUAU As New GerConfiguracoesUAU()
        Try
            atend = ConsultarDadosAtendimento(numAtend)
            ' The setting is read before the row check. It is compared against "Sim" with exact
            ' case, unlike the attachment setting in VincularArquivosAoAtendimentoUAUWeb, which is
            ' upper-cased first.
            Dim enviarEmailExterno As Boolean = gerConfiguracoesUAU.ConsultarConfigGerais(GerConfiguracoesUAU.CategoriaConfiguracao.ConfGeral, "wEnviaEmailExterno", "-1").Equals("Sim")
            If atend.RowCount > 0 Then

                mensagem = MontarMensagemCancelamentoEEncerramento(atend, usuarioLogado, cancelamento)

                ' The internal message goes from usuarioLogado to UsrRespon_atd, with the last
                ' argument passed as an empty string.
                geradorMailInterno.GerarMailInterno(mensagem.ToString(), atend.UsrRespon_atd, usuarioLogado, "")

                If enviarEmailExterno Then
                    emailResponsavel = gerUsuarios.ConsultarUsuarioPorChave(atend.UsrRespon_atd).Email_usr
                    If Not String.IsNullOrEmpty(emailResponsavel) Then
                        emailMensagem.AddDestinatario(emailResponsavel)
                        emailMensagem.ConteudoEmHtml = True
                        ' The body is sent as HTML. Each Environment.NewLine written by AppendLine
                        ' becomes "<br>" so the notice keeps its line breaks.
                        emailMensagem.Conteudo = mensagem.ToString().Replace(Environment.NewLine, "<br>")

                        ' The mail uses the Usuario account type, with the logged-in user as the
                        ' sender account.
                        geradorMailExterno.EnviarEmailExterno(emailMensagem,
                                                              EmailSmtpServidor.TipoContaEmail.Usuario,
                                                              usuarioLogado)

                    End If
                End If
            End If
        Catch ex As Exception
            Throw
        Finally
            If mensagem IsNot Nothing Then mensagem = Nothing
            If atend IsNot Nothing Then atend = Nothing
            If geradorMailInterno IsNot Nothing Then geradorMailInterno = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Works out a due date from a category. It first gets the category's workflow link number. A
    ''' result of 0 means the category has no workflow, and workflow number 0 is then used too.
    ''' Otherwise GerWorkFlow picks the linked workflow, passing validaPorObra with the company and
    ''' obra. Both numbers then go to the public overload.
    ''' </summary>
    Private Function DataPrevistaDeTerminoAtendimento(ByVal tipoCateg As GerCategorias.TipoCategoria, ByVal codCategoria As String, ByVal validaPorObra As Boolean, Optional empresa As Int16 = 0, Optional obra As String = Nothing) As Date
        Dim numVincWorkFlow As Int32 = 0
        Dim numWorkFlow As Int16 = 0

        Try
            Using gerCategorias As New GerCategorias()
                numVincWorkFlow = gerCategorias.ObterNumVinculoCategoriaComWorkFlow(tipoCateg, codCategoria)
            End Using

            If numVincWorkFlow = 0 Then
                numWorkFlow = 0
            Else
                Using gerWorkFlow As New GerWorkFlow()
                    numWorkFlow = gerWorkFlow.ObterNumWorkFlowVinculado(numVincWorkFlow, validaPorObra, empresa, obra).NumWorkFlowVinculado
                End Using
            End If

            Return DataPrevistaDeTerminoAtendimento(numVincWorkFlow, numWorkFlow)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function DataPrevistaDeTerminoAtendimento(ByVal numVincWorkFlow As Int32, ByVal numWorkFlow As Int16) As Date
        Dim qtdeDiasParaTermino As Int32 = 0

        Try
            Using gerWorkFlow As New GerWorkFlow()
                qtdeDiasParaTermino = gerWorkFlow.ObterPrazoWorkFlow(numVincWorkFlow, numWorkFlow)
            End Using
            Using gerTipoVencimento As New GerTipoVencimento()
                Return gerTipoVencimento.PeriodoDiaUtil(Now, qtdeDiasParaTermino, GerTipoVencimento.TipoValidacaoDiaUtil.TodosFeriados, 0, Nothing)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Collects every problem into msgErro and throws one validation exception listing all of them,
    ''' so the user sees every missing field at once. It never returns False: the result is either
    ''' True or an exception. Client, creation user, creation date, category and due date are
    ''' checked only for Inserir. Responsible user, channel and description are checked for every
    ''' action. Example: inserting with CodPes_atd 0 and an empty Descr_atd gives a message with two
    ''' "- " lines.
    ''' </summary>
    Private Function DadosAtendimentoValidos(ByVal acaoReg As Enumeradores.AcaoRegistro, ByVal atendInfo As Repositorio.AtendimentoInfo) As Boolean
        Dim msgErro As New StringBuilder()
        Dim itemValido As Boolean

        Try
            itemValido = True
            With atendInfo
                If acaoReg = Enumeradores.AcaoRegistro.Inserir Then
                    If .CodPes_atd = 0 Then
                        msgErro.AppendLine("- Não foi definido cliente para o atendimento !")
                    Else
                        Using pessoas As New Repositorio.Pessoas()
                            ' A client code that loads no row leaves DefaultView at EOF, which is
                            ' reported as a deleted client.
                            pessoas.LoadByPrimaryKey(.CodPes_atd)
                            If pessoas.DefaultView.EOF Then
                                msgErro.AppendLine("- O cliente selecionado foi excluído !")
                            End If
                        End Using
                    End If

                    If String.IsNullOrEmpty(.UsrCad_atd) Then
                        msgErro.AppendLine("- Usuário de cadastro não informado !")
                    End If

                    ' A Date that was never assigned compares equal to Nothing
                    ' (DateTime.MinValue), which is reported as a missing creation date.
                    If .DataCad_atd = Nothing OrElse .DataCad_atd = "#12:00:00 AM#" Then
                        msgErro.AppendLine("- O sistema não conseguiu definir Dt./Hs. cadastro do atendimento !")
                    End If

                    If String.IsNullOrEmpty(.CodCateg_atd) Then
                        msgErro.AppendLine("- Não foi definido a categoria de comentário para o atendimento !")
                    End If

                    ' The due date comes from the workflow deadline, so the message sends the user
                    ' to check the workflow's deadline setup.
                    If .DataPrevista_atd = Nothing OrElse .DataPrevista_atd = "#12:00:00 AM#" Then
                        msgErro.AppendLine("- Na definição dos passos do workflow não foi possível o sistema localizar a data prevista" &
                                           "para conclusão do atendimento ! Observar no workflow cadastrado se possui prazo definido !")
                    End If
                End If

                If String.IsNullOrEmpty(.UsrRespon_atd) Then
                    msgErro.AppendLine("- Não foi definido responsável pelo atendimento !")
                End If

                If .NumCcm_atd = 0 Then
                    msgErro.AppendLine("- Não foi definido o canal de comunicação !")
                End If

                If String.IsNullOrEmpty(.Descr_atd) Then
                    msgErro.AppendLine("- Descrição do atendimento não foi informada !")
                End If
            End With

            ' Any appended line makes the length positive, so one problem is enough to reject the
            ' save.
            If msgErro.ToString().Length > 0 Then
                itemValido = False
                Throw New ExceptionValidacaoUAU("Não será possível gravar as informações devido aos seguintes itens: " & vbNewLine & msgErro.ToString())
            End If

            Return itemValido

        Catch ex As Exception
            itemValido = False
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Saves a ticket for Inserir, Alterar or Cancelar. First it validates. For Inserir it draws a
    ''' new ticket number before BeginTransaction. Inside the transaction it creates the workflow
    ''' link, checks the unit personalization, inserts the ticket and optionally records an
    ''' occurrence. For Alterar and Cancelar it runs the UPDATE. For Cancelar it also removes
    ''' pendencies, closes the occurrence and notifies the responsible user. Then it commits. Any
    ''' exception rolls back and is rethrown. numVincWorkFlow and numWorkFlow are used only when
    ''' inserting.
    ''' </summary>
    Public Sub GravarAtendimento(ByVal acaoReg As Enumeradores.AcaoRegistro, ByVal atendInfo As Repositorio.AtendimentoInfo, ByVal numVincWorkFlow As Int32, ByVal numWorkFlow As Int16, ByVal codPessoa As Int32, ByVal empresa As Int16, ByVal usuarioLogado As String, ByVal codCategoria As String, Optional ByVal gerOcorrencia As Boolean = False)
        Dim numControl As New GerNumControl()
        Dim gerWorkFlow As New GerWorkFlow()
        Dim gerPersonalizacoes As New GerPersonalizacoes
        Dim gerPendencia As New GerPendencia()
        Dim unidPer As New Repositorio.UnidadePer()


        Dim transMgr As TransactionMgr
        Dim numVinculo As Integer = 0
        ' The manager comes from ThreadTransactionMgr. Every write below runs between its
        ' BeginTransaction and CommitTransaction.
        transMgr = TransactionMgr.ThreadTransactionMgr()

        Try
            If DadosAtendimentoValidos(acaoReg, atendInfo) Then

                If acaoReg = Enumeradores.AcaoRegistro.Inserir Then
                    ' The ticket number is generated by GerNumControl under the ATENDIMENTO
                    ' category before the transaction starts. It is written into atendInfo so the
                    ' link and the insert both use it.
                    atendInfo.Num_atd = CInt(numControl.GeraNumControl(GerNumControl.CategoriaNumControle.ATENDIMENTO, 0))
                End If

                transMgr.BeginTransaction()

                Dim numOcorrencia As Int32
                Select Case acaoReg
                    Case Enumeradores.AcaoRegistro.Inserir
                        ' Creates the workflow link first, passing the text "PESSOAS " & codPessoa
                        ' (client 812 gives "PESSOAS 812") along with company, user, category and
                        ' client. The returned number becomes NumVtwf_atd. A result of 0 means the
                        ' link and its pendencies could not be created, which aborts the insert.
                        atendInfo.NumVtwf_atd = gerWorkFlow.GravarVinculoTabelaWorkFlow _
                        (numVincWorkFlow, numWorkFlow, GerWorkFlow.TipoOrigemVinculo.Atendimento, "PESSOAS " & codPessoa, empresa, usuarioLogado, codCategoria, codPessoa)

                        If atendInfo.NumVtwf_atd = 0 Then
                            Throw New ExceptionValidacaoUAU("Não foi possível gerar as pendências do atendimento !" & vbNewLine & vbNewLine & "Não foi possível gerar o atendimento !")
                        End If

                        ' The ticket must point at an existing UnidadePer row only when company,
                        ' product and personalization number are all set. If any of them is null,
                        ' the check is skipped. On failure Num_atd is reset to 0 before throwing,
                        ' so the caller's info object no longer carries the number drawn above.
                        If Not (atendInfo.IsColumnNull(Repositorio._Atendimento.ColumnNames.Empresa_atd)) Then
                            If Not (atendInfo.IsColumnNull(Repositorio._Atendimento.ColumnNames.ProdUnid_atd)) Then
                                If Not (atendInfo.IsColumnNull(Repositorio._Atendimento.ColumnNames.NumPer_atd)) Then
                                    unidPer = gerPersonalizacoes.ConsultarUnidadePerPorChave(atendInfo.Empresa_atd, atendInfo.ProdUnid_atd, atendInfo.NumPer_atd)
                                    If unidPer.RowCount = 0 Then
                                        atendInfo.Num_atd = 0
                                        Throw New ExceptionValidacaoUAU("Não será possível inserir um atendimento para este item de venda." & vbNewLine & "Não foi encontrado item de personalização!")
                                    End If
                                End If
                            End If
                        End If

                        ' The insert comes after the link is created because NumVtwf_atd must
                        ' already hold the link number.
                        InserirAtendimento(atendInfo)

                        ' When gerOcorrencia is True, BuscarOcorrencia looks up a number for the
                        ' workflow pair. Only a positive value records an occurrence against the
                        ' ticket's new link.
                        If gerOcorrencia Then
                            numVinculo = gerWorkFlow.BuscarOcorrencia(numVincWorkFlow, numWorkFlow)
                            If numVinculo > 0 Then
                                gerWorkFlow.GravarOcorrencia(atendInfo.NumVtwf_atd, codPessoa, empresa, usuarioLogado, numVinculo)
                            End If

                        End If

                    ' Cancelar runs the same UPDATE as Alterar. The cancellation columns are
                    ' written only if the caller has also set Status_atd to Cancelado.
                    Case Enumeradores.AcaoRegistro.Alterar, Enumeradores.AcaoRegistro.Cancelar
                        AlterarAtendimento(atendInfo)
                End Select

                ' The link number is read back from the database by ticket number, not taken from
                ' atendInfo. It is then used both to delete the link's pendencies and to close its
                ' occurrence. The notice is built with cancelamento True.
                If acaoReg = Enumeradores.AcaoRegistro.Cancelar Then
                    numOcorrencia = ObterVinculoAtendimento(atendInfo.Num_atd)
                    gerPendencia.ExcluirPendenciaDoVinculo(numOcorrencia)
                    gerWorkFlow.EncerrarOcorrencia(numOcorrencia)
                    GerarAvisoParaResponsavelAtendimento(atendInfo.Num_atd, usuarioLogado, True)
                End If


                ' Reached only when every step above finished without an exception.
                transMgr.CommitTransaction()
            End If
        Catch ex As Exception
            ' Rolls back whatever ran on the thread's transaction, then rethrows the original
            ' exception.
            transMgr.RollbackTransaction()
            Throw
        Finally
            If numControl IsNot Nothing Then numControl = Nothing
            If gerWorkFlow IsNot Nothing Then gerWorkFlow = Nothing
            If gerPersonalizacoes IsNot Nothing Then gerPersonalizacoes = Nothing
            If gerPendencia IsNot Nothing Then gerPendencia = Nothing
            If unidPer IsNot Nothing Then unidPer = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Allows an evaluation only when four things hold: a configuration row exists, the ticket
    ''' exists with a matching category (the join is INNER), that category's GerarAvaliacao_cger
    ''' flag is True, and the configuration's AtInat_caa equals 0. The configuration is loaded
    ''' without filters, and AtInat_caa is read from its current row.
    ''' </summary>
    Private Function PodeEnviarAvaliacaoAtendimento(ByVal numAtend As Int32) As Boolean
        Dim config As New Repositorio.ConfigAvaliacaoAtendimento()
        Dim atend As New Repositorio.Atendimento()
        config.Query.Load("AND")
        atend.Query.AddResultColumn(Repositorio._Atendimento.ColumnNames.Num_atd)
        atend.Query.AddResultColumn(Repositorio._Atendimento.ColumnNames.CodCateg_atd)
        With atend
            .Joins.Add("CategoriasDeComentario", JoinParameter.enumJoinType.InnerJoin)
            .Joins("CategoriasDeComentario").CodCateg_atd.JoinColumn = Repositorio.CategoriasDeComentario.ColumnNames.Codigo_cger
            .Joins("CategoriasDeComentario").AddResultColumn(Repositorio.CategoriasDeComentario.ColumnNames.GerarAvaliacao_cger)
            .Where.Num_atd.Value = numAtend
            .Query.Load("AND")
        End With
        If config.RowCount > 0 And atend.RowCount > 0 Then
            If atend.DefaultView.Fields(Repositorio.CategoriasDeComentario.ColumnNames.GerarAvaliacao_cger).Value = True Then
                Return config.AtInat_caa = 0
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Runs the detailed ticket query and returns its recordset for the evaluation summary.
    ''' </summary>
    Public Function BuscarResumoAtendimentoAvaliacao(ByVal NumAtd As Integer) As Recordset
        Return montarObjetoAtendimentoDetalhado(NumAtd).DefaultView
    End Function
    ''' <summary>
    ''' Builds and loads the full ticket view. It selects explicit ticket columns plus the
    ''' evaluation (Avaliacao_aa, Descr_aa), the company and obra descriptions, the category
    ''' description and the unit identifier. The category join is INNER, so a ticket whose category
    ''' row is missing returns nothing. Every other join is LEFT, so a ticket not yet evaluated
    ''' still returns, with null evaluation columns.
    ''' </summary>
    Private Function montarObjetoAtendimentoDetalhado(numAtend As Integer) As Repositorio.Atendimento
        Dim objAtendimento As New Repositorio.Atendimento

        objAtendimento.Query.AddResultColumn(Repositorio.Atendimento.ColumnNames.Num_atd)
        objAtendimento.Query.AddResultColumn(Repositorio.Atendimento.ColumnNames.CodCateg_atd)
        objAtendimento.Query.AddResultColumn(Repositorio.Atendimento.ColumnNames.Descr_atd)
        objAtendimento.Query.AddResultColumn(Repositorio.Atendimento.ColumnNames.UsrRespon_atd)
        objAtendimento.Query.AddResultColumn(Repositorio.Atendimento.ColumnNames.UsrCad_atd)
        objAtendimento.Query.AddResultColumn(Repositorio.Atendimento.ColumnNames.NumCcm_atd)
        objAtendimento.Query.AddResultColumn(Repositorio.Atendimento.ColumnNames.Status_atd)
        objAtendimento.Query.AddResultColumn(Repositorio.Atendimento.ColumnNames.DataFim_atd)
        objAtendimento.Query.AddResultColumn(Repositorio.Atendimento.ColumnNames.CodPes_atd)
        objAtendimento.Query.AddResultColumn(Repositorio.Atendimento.ColumnNames.RetorAten_atd)
        objAtendimento.Query.AddResultColumn(Repositorio.Atendimento.ColumnNames.Empresa_atd)
        objAtendimento.Query.AddResultColumn(Repositorio.Atendimento.ColumnNames.Obra_atd)
        objAtendimento.Query.AddResultColumn(Repositorio.Atendimento.ColumnNames.ProdUnid_atd)
        objAtendimento.Query.AddResultColumn(Repositorio.Atendimento.ColumnNames.NumPer_atd)
        objAtendimento.Query.AddResultColumn(Repositorio.Atendimento.ColumnNames.DataPrevista_atd)
        objAtendimento.Query.AddResultColumn(Repositorio.Atendimento.ColumnNames.DataCad_atd)
        objAtendimento.Query.AddResultColumn(Repositorio.Atendimento.ColumnNames.ObsCancel_atd)
        objAtendimento.Query.AddResultColumn(Repositorio.Atendimento.ColumnNames.UsrCancel_atd)
        objAtendimento.Query.AddResultColumn(Repositorio.Atendimento.ColumnNames.NumVtwf_atd)
        objAtendimento.Query.AddResultColumn(Repositorio.Atendimento.ColumnNames.Anexos_atd)
        objAtendimento.Query.AddResultColumn(Repositorio.Atendimento.ColumnNames.Reincidente_atd)
        objAtendimento.Query.AddResultColumn(Repositorio.Atendimento.ColumnNames.Tipo_atd)

        With objAtendimento
            .Joins.Add("AvaliacaoAtendimento", JoinParameter.enumJoinType.LeftJoin)
            .Joins("AvaliacaoAtendimento").Num_atd.JoinColumn = Repositorio.AvaliacaoAtendimento.ColumnNames.Num_aa
            .Joins("AvaliacaoAtendimento").AddResultColumn(Repositorio.AvaliacaoAtendimento.ColumnNames.Avaliacao_aa)
            .Joins("AvaliacaoAtendimento").AddResultColumn(Repositorio.AvaliacaoAtendimento.ColumnNames.Descr_aa)

            .Joins.Add("Empresas", JoinParameter.enumJoinType.LeftJoin)
            .Joins("Empresas").Empresa_atd.JoinColumn = Repositorio.Empresas.ColumnNames.Codigo_emp
            .Joins("Empresas").AddResultColumn(Repositorio.Empresas.ColumnNames.Desc_emp)

            .Joins.Add("Obras", JoinParameter.enumJoinType.LeftJoin)
            .Joins("Obras").Obra_atd.JoinColumn = Repositorio.Obras.ColumnNames.Cod_obr
            .Joins("Obras").Empresa_atd.JoinColumn = Repositorio.Obras.ColumnNames.Empresa_obr
            .Joins("Obras").AddResultColumn(Repositorio.Obras.ColumnNames.Descr_obr)

            .Joins.Add("CategoriasDeComentario", JoinParameter.enumJoinType.InnerJoin)
            .Joins("CategoriasDeComentario").CodCateg_atd.JoinColumn = Repositorio.CategoriasDeComentario.ColumnNames.Codigo_cger
            .Joins("CategoriasDeComentario").AddResultColumn(Repositorio.CategoriasDeComentario.ColumnNames.Desc_cger)

            ' The unit join matches company, product and personalization number together. These
            ' are the same three fields that GravarAtendimento and ValidaCamposAtendimento use to
            ' find a UnidadePer row.
            .Joins.Add("UnidadePer", JoinParameter.enumJoinType.LeftJoin)
            .Joins("UnidadePer").Empresa_atd.JoinColumn = Repositorio.UnidadePer.ColumnNames.Empresa_unid
            .Joins("UnidadePer").ProdUnid_atd.JoinColumn = Repositorio.UnidadePer.ColumnNames.Prod_unid
            .Joins("UnidadePer").NumPer_atd.JoinColumn = Repositorio.UnidadePer.ColumnNames.NumPer_unid
            .Joins("UnidadePer").AddResultColumn(Repositorio.UnidadePer.ColumnNames.Identificador_unid)

            .Where.Num_atd.Value = numAtend
            .Query.Load("AND")
            Return objAtendimento
        End With
    End Function

    ''' <summary>
    ''' Loads every configuration row, with no filter.
    ''' </summary>
    Public Function ConsultarConfigAvaliacaoAtendimento() As Repositorio.ConfigAvaliacaoAtendimento
        Using config As New Repositorio.ConfigAvaliacaoAtendimento()
            config.Query.Load("AND")
            Return config
        End Using
    End Function
    ''' <summary>
    ''' Sends the evaluation e-mail to the ticket's client. It returns quietly when
    ''' PodeEnviarAvaliacaoAtendimento says no, when the ticket is not found, or when the client has
    ''' no e-mail. By default the sender is the logged-in user on the Usuario account. A configured
    ''' corporate sender address replaces it and switches to the Corporativo account. A configured
    ''' BCC address is added. The body is mensagemAvalAtend as given, in HTML, and the subject is
    ''' fixed.
    ''' </summary>
    Public Sub GerarEmailAvaliacaoAtendimento(ByVal numAtend As Int32, ByVal usuarioLogado As String, ByVal mensagemAvalAtend As String)
        Dim atend As New Repositorio.Atendimento()
        Dim gerMailExterno As New GerMailExterno()
        Dim emailMensagen As New EmailMensagem()

        Try
            If Not PodeEnviarAvaliacaoAtendimento(numAtend) Then
                Exit Sub
            End If

            atend = ConsultarDadosAtendimento(numAtend)

            Dim configAvaliacaoAtend = ConsultarConfigAvaliacaoAtendimento()
            Dim emailDestinatario As String
            If atend.RowCount > 0 Then
                ' The recipient is the client's e-mail from the Pessoas join that
                ' ConsultarDadosAtendimento adds.
                emailDestinatario = atend.DefaultView.Fields(Repositorio.Pessoas.ColumnNames.Email_pes).Value.ToString()
                If Not (String.IsNullOrEmpty(emailDestinatario)) Then
                    Dim tipoContaEmail As EmailSmtpServidor.TipoContaEmail = EmailSmtpServidor.TipoContaEmail.Usuario
                    Dim remetente As String = usuarioLogado
                    ' A non-empty EmailRemetenteCorp_caa changes both the sender address and the
                    ' account type, so the two always change together.
                    If (Not String.IsNullOrEmpty(configAvaliacaoAtend.DefaultView.Fields(Repositorio.ConfigAvaliacaoAtendimento.ColumnNames.EmailRemetenteCorp_caa).Value.ToString())) Then
                        remetente = configAvaliacaoAtend.DefaultView.Fields(Repositorio.ConfigAvaliacaoAtendimento.ColumnNames.EmailRemetenteCorp_caa).Value.ToString()
                        tipoContaEmail = EmailSmtpServidor.TipoContaEmail.Corporativo
                    End If
                    If (Not String.IsNullOrEmpty(configAvaliacaoAtend.DefaultView.Fields(Repositorio.ConfigAvaliacaoAtendimento.ColumnNames.EmailCco_caa).Value.ToString())) Then
                        emailMensagen.AddCopiaOculta(configAvaliacaoAtend.DefaultView.Fields(Repositorio.ConfigAvaliacaoAtendimento.ColumnNames.EmailCco_caa).Value.ToString())
                    End If
                    emailMensagen.AddDestinatario(emailDestinatario)
                    emailMensagen.ConteudoEmHtml = True
                    ' Appending "" leaves the caller's HTML text unchanged.
                    emailMensagen.Conteudo = (mensagemAvalAtend.ToString() & "")
                    emailMensagen.Assunto = "Avaliação de atendimento"

                    gerMailExterno.EnviarEmailExterno(emailMensagen, tipoContaEmail, remetente)
                End If
            End If

        Catch
            Throw
        Finally
            If atend IsNot Nothing Then atend = Nothing
        End Try
    End Sub


    ''' <summary>
    ''' Same transaction pattern as GravarAtendimento: validate, begin, insert or update, commit,
    ''' and roll back on any exception. Cancelar is handled as an update.
    ''' </summary>
    Public Sub GravarAvaliacaoAtendimento(ByVal acaoReg As Enumeradores.AcaoRegistro, ByVal avaliacaoInfo As Repositorio.AvaliacaoAtendimentoInfo)
        Dim transMgr As TransactionMgr
        transMgr = TransactionMgr.ThreadTransactionMgr()

        Try
            If DadosAvaliacaoAtendimentoValidos(acaoReg, avaliacaoInfo) Then
                transMgr.BeginTransaction()
                Select Case acaoReg
                    Case Enumeradores.AcaoRegistro.Inserir
                        InserirAvaliacaoAtendimento(avaliacaoInfo)
                    Case Enumeradores.AcaoRegistro.Alterar, Enumeradores.AcaoRegistro.Cancelar
                        AlterarAvaliacaoAtendimento(avaliacaoInfo)
                End Select
                transMgr.CommitTransaction()
            End If
        Catch ex As Exception
            transMgr.RollbackTransaction()
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Only Inserir is checked: ticket number, evaluation and creation date. Alterar and Cancelar
    ''' pass with no checks. As in DadosAtendimentoValidos, the result is True or a thrown exception
    ''' listing every problem.
    ''' </summary>
    Private Function DadosAvaliacaoAtendimentoValidos(ByVal acaoReg As Enumeradores.AcaoRegistro, ByVal avaliacaodInfo As Repositorio.AvaliacaoAtendimentoInfo) As Boolean
        Dim msgErro As New StringBuilder()
        Dim itemValido As Boolean

        Try
            itemValido = True
            With avaliacaodInfo
                If acaoReg = Enumeradores.AcaoRegistro.Inserir Then
                    If .Num_aa = 0 Then
                        msgErro.AppendLine("- Não foi definido o número do atendimento !")
                    End If

                    If String.IsNullOrEmpty(.Avaliacao_aa) Then
                        msgErro.AppendLine("- Avaliacao do atendimento não informado !")
                    End If

                    ' An unset Date equals Nothing (DateTime.MinValue) and is reported as a
                    ' missing creation date.
                    If .DataCad_aa = Nothing OrElse .DataCad_aa = "#12:00:00 AM#" Then
                        msgErro.AppendLine("- O sistema não conseguiu definir Dt./Hs. cadastro da avaliação do atendimento !")
                    End If


                End If


            End With

            If msgErro.ToString().Length > 0 Then
                itemValido = False
                Throw New ExceptionValidacaoUAU("Não será possível gravar as informações devido aos seguintes itens: " & vbNewLine & msgErro.ToString())
            End If

            Return itemValido

        Catch ex As Exception
            itemValido = False
            Throw
        End Try
    End Function
    Private Sub InserirAvaliacaoAtendimento(ByVal avaliacaoInfo As Repositorio.AvaliacaoAtendimentoInfo)
        Try
            Using aval As New Repositorio.AvaliacaoAtendimento()
                aval.Insert(avaliacaoInfo)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Parameterized UPDATE keyed by Num_aa that rewrites the evaluation, the description and the
    ''' creation date. Each parameter in the SQL text needs its matching Add above.
    ''' </summary>
    Private Sub AlterarAvaliacaoAtendimento(ByVal avaliacaoInfo As Repositorio.AvaliacaoAtendimentoInfo)
        Dim SQLSentence As New StringBuilder
        Dim listParams As New ListDictionary()

        Try
            Using aval As New Repositorio.AvaliacaoAtendimento
                listParams.Add(Repositorio._AvaliacaoAtendimento.Parameters.Avaliacao_aa, avaliacaoInfo.Avaliacao_aa)
                listParams.Add(Repositorio._AvaliacaoAtendimento.Parameters.Descr_aa, avaliacaoInfo.Descr_aa)
                listParams.Add(Repositorio._AvaliacaoAtendimento.Parameters.DataCad_aa, avaliacaoInfo.DataCad_aa)
                listParams.Add(Repositorio._AvaliacaoAtendimento.Parameters.Num_aa, avaliacaoInfo.Num_aa)

                With SQLSentence
                    .Append("UPDATE " & aval.QuerySource & " SET ")
                    .Append(Repositorio._AvaliacaoAtendimento.ColumnNames.Avaliacao_aa & " = " & Repositorio._AvaliacaoAtendimento.Parameters.Avaliacao_aa.Name & ", ")
                    .Append(Repositorio._AvaliacaoAtendimento.ColumnNames.Descr_aa & " = " & Repositorio._AvaliacaoAtendimento.Parameters.Descr_aa.Name & ", ")
                    .Append(Repositorio._AvaliacaoAtendimento.ColumnNames.DataCad_aa & " = " & Repositorio._AvaliacaoAtendimento.Parameters.DataCad_aa.Name & " ")

                    .Append(" WHERE ")
                    .Append(Repositorio._AvaliacaoAtendimento.ColumnNames.Num_aa & " = " & Repositorio._AvaliacaoAtendimento.Parameters.Num_aa.Name)

                    aval.ExecuteSql(SQLSentence.ToString(), listParams, CommandTypeEnum.adCmdText)
                End With
            End Using
        Catch ex As Exception
            Throw
        Finally
            If SQLSentence IsNot Nothing Then SQLSentence = Nothing
            If listParams IsNot Nothing Then listParams = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' The evaluation's primary key is the ticket number (Num_aa), so this loads at most the single
    ''' evaluation of that ticket.
    ''' </summary>
    Public Function ConsultarAvaliacaoAtendimentoPorChave(ByVal numeroAtend As Int32) As Repositorio.AvaliacaoAtendimento
        Try
            Using aval As New Repositorio.AvaliacaoAtendimento()
                aval.LoadByPrimaryKey(numeroAtend)
                Return aval
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' A Num_CfgAtdWeb of 0 marks a new configuration and inserts it. Any other value updates the
    ''' existing row.
    ''' </summary>
    Private Sub SalvarConfiguracao(ByVal configuracao As Repositorio.ConfigAtendimentoUAUWEBInfo)
        Dim config As New Repositorio.ConfigAtendimentoUAUWEB()
        Try
            If configuracao.Num_CfgAtdWeb = 0 Then
                config.Insert(configuracao)
            Else
                config.Alter(configuracao)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Saves the configuration, then replaces its category set. Each row of categoria is stamped
    ''' with the configuration number, DeleteByNumCategoria removes the stored rows for that number,
    ''' and Save(False) writes the rows. The delete runs before Save, so it does not remove the rows
    ''' just written. When categoria is empty, only the configuration is saved and the stored
    ''' category rows stay as they were.
    ''' </summary>
    Public Sub GravarConfiguracao(ByVal configuracao As Repositorio.ConfigAtendimentoUAUWEBInfo, ByVal categoria As Repositorio.CategComentAtendimentoUAUWEB)
        SalvarConfiguracao(configuracao)
        If Not categoria.DefaultView.EOF Then
            ' MoveFirst starts the stamping at the first row, wherever the caller left the cursor.
            categoria.DefaultView.MoveFirst()

            While Not categoria.DefaultView.EOF
                categoria.NumCfgAtdWeb_CatAtdWeb = configuracao.Num_CfgAtdWeb
                categoria.DefaultView.MoveNext()
            End While
            categoria.DeleteByNumCategoria(configuracao.Num_CfgAtdWeb)
            categoria.Save(False)
        End If
    End Sub

    ''' <summary>
    ''' Loads every configuration row.
    ''' </summary>
    Public Function ConsultarConfiguracao() As Repositorio.ConfigAtendimentoUAUWEB
        Dim config As New Repositorio.ConfigAtendimentoUAUWEB
        config.LoadAll()
        Return config
    End Function

    ''' <summary>
    ''' Loads every category row linked to the web configuration.
    ''' </summary>
    Public Function ConsultarCategoriaComent() As Repositorio.CategComentAtendimentoUAUWEB
        Dim ccatend As New Repositorio.CategComentAtendimentoUAUWEB
        ccatend.LoadAll()
        Return ccatend
    End Function

    ''' <summary>
    ''' Returns web-linked categories with their code and description. The INNER JOIN drops links
    ''' whose category no longer exists.
    ''' </summary>
    Public Function ConsultarCategoriaEDescricao() As UAUADODB.Recordset
        Try
            Using CategComentAtendimentoUAUWEB As New Repositorio.CategComentAtendimentoUAUWEB()
                With CategComentAtendimentoUAUWEB
                    .Joins.Add("CategoriasDeComentario", JoinParameter.enumJoinType.InnerJoin)
                    .Joins("CategoriasDeComentario").CodComentario_CatAtdWeb.JoinColumn = Repositorio.CategoriasDeComentario.ColumnNames.Codigo_cger
                    .Joins("CategoriasDeComentario").AddResultColumn(Repositorio.CategoriasDeComentario.ColumnNames.Desc_cger)
                    .Joins("CategoriasDeComentario").AddResultColumn(Repositorio.CategoriasDeComentario.ColumnNames.Codigo_cger)
                    .Query.Load("AND")

                    Return CategComentAtendimentoUAUWEB.DefaultView
                End With
            End Using
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns web categories, optionally filtered by ticket type and by the workflow of one
    ''' company and obra. Distinct is set because the extra joins can repeat a category once for
    ''' each matching type row or obra workflow. An empty tipoAtend adds neither the type join nor
    ''' the type filter. An empresa of 0 or less skips the workflow and obra filter entirely, and
    ''' then obra is ignored.
    ''' </summary>
    Public Function ConsultarCategoriaEDescricaoWeb(ByVal tipoAtend As String, Optional empresa As Int16 = 0, Optional obra As String = "") As UAUADODB.Recordset
        Dim ObjCategComentAtendimentoUAUWEB As New Repositorio.CategComentAtendimentoUAUWEB()
        Dim ObjObras As New Obras()
        Dim objCategComentTipoAtendimento As New Repositorio.CategComentTipoAtendimento
        Try
            With ObjCategComentAtendimentoUAUWEB
                .Query.Distinct = True
                .Joins.Add("CategoriasDeComentario", JoinParameter.enumJoinType.InnerJoin)
                .Joins("CategoriasDeComentario").CodComentario_CatAtdWeb.JoinColumn = Repositorio.CategoriasDeComentario.ColumnNames.Codigo_cger
                .Joins("CategoriasDeComentario").AddResultColumn(Repositorio.CategoriasDeComentario.ColumnNames.Desc_cger)
                .Joins("CategoriasDeComentario").AddResultColumn(Repositorio.CategoriasDeComentario.ColumnNames.Codigo_cger)
                If tipoAtend <> "" Then
                    ObjCategComentAtendimentoUAUWEB.Joins.Add("CategComentTipoAtendimento", JoinParameter.enumJoinType.InnerJoin)
                    ' The type table is joined to CategoriasDeComentario's code, not to the base
                    ' table, through AddJoinCondition.
                    ObjCategComentAtendimentoUAUWEB.Joins("CategComentTipoAtendimento").AddJoinCondition(.Joins("CategoriasDeComentario"), Repositorio.CategoriasDeComentario.Parameters.Codigo_cger, WhereParameter.Operand.Igual).JoinColumn = Repositorio.CategComentTipoAtendimento.ColumnNames.NumCger_ccta
                End If
                If empresa > 0 Then
                    ' The join chain runs category → VinculoCategoriaWorkFlow → WorkFlow →
                    ' ObraWorkflow → Obras. ObraWorkflow matches on both the link number and the
                    ' workflow number, so only obras tied to that exact workflow count.
                    ObjCategComentAtendimentoUAUWEB.Joins.Add("VinculoCategoriaWorkFlow", JoinParameter.enumJoinType.InnerJoin)
                    ObjCategComentAtendimentoUAUWEB.Joins("VinculoCategoriaWorkFlow").AddJoinCondition(.Joins("CategoriasDeComentario"), Repositorio.CategoriasDeComentario.Parameters.NumVcwf_CGer, WhereParameter.Operand.Igual).JoinColumn = Repositorio.VinculoCategoriaWorkFlow.ColumnNames.Num_vcwf

                    ObjCategComentAtendimentoUAUWEB.Joins.Add("WorkFlow", JoinParameter.enumJoinType.InnerJoin)
                    ObjCategComentAtendimentoUAUWEB.Joins("WorkFlow").AddJoinCondition(.Joins("VinculoCategoriaWorkFlow"), Repositorio.VinculoCategoriaWorkFlow.Parameters.Num_vcwf, WhereParameter.Operand.Igual).JoinColumn = Repositorio.WorkFlow.ColumnNames.NumVcwf_Wkf

                    ObjCategComentAtendimentoUAUWEB.Joins.Add("ObraWorkflow", JoinParameter.enumJoinType.InnerJoin)
                    ObjCategComentAtendimentoUAUWEB.Joins("ObraWorkflow").AddJoinCondition(.Joins("WorkFlow"), Repositorio.WorkFlow.Parameters.NumVcwf_Wkf, WhereParameter.Operand.Igual).JoinColumn = Repositorio.ObraWorkflow.ColumnNames.NumVcwf_owf
                    ObjCategComentAtendimentoUAUWEB.Joins("ObraWorkflow").AddJoinCondition(.Joins("WorkFlow"), Repositorio.WorkFlow.Parameters.NumWorkflow_wkf, WhereParameter.Operand.Igual).JoinColumn = Repositorio.ObraWorkflow.ColumnNames.NumWorkflow_owf

                    ObjCategComentAtendimentoUAUWEB.Joins.Add("Obras", JoinParameter.enumJoinType.InnerJoin)
                    ObjCategComentAtendimentoUAUWEB.Joins("Obras").AddJoinCondition(.Joins("ObraWorkflow"), Repositorio.ObraWorkflow.Parameters.Empresa_owf, WhereParameter.Operand.Igual).JoinColumn = Repositorio.Obras.ColumnNames.Empresa_obr
                    ObjCategComentAtendimentoUAUWEB.Joins("Obras").AddJoinCondition(.Joins("ObraWorkflow"), Repositorio.ObraWorkflow.Parameters.Obra_owf, WhereParameter.Operand.Igual).JoinColumn = Repositorio.Obras.ColumnNames.Cod_obr
                    ' The Where parameters are taken from a separate Obras entity so that the
                    ' filter refers to Obras columns. Company and obra code must both match, so
                    ' with empresa > 0 and the default obra "" the filter compares Cod_obr against
                    ' an empty string.
                    ObjObras.Where.Empresa_obr.Operator = DAL.WhereParameter.Operand.Igual
                    ObjObras.Where.Empresa_obr.Value = empresa
                    .Query.AddWhereParemeter(ObjObras.Where.Empresa_obr)
                    ObjObras.Where.Cod_obr.Operator = DAL.WhereParameter.Operand.Igual
                    ObjObras.Where.Cod_obr.Value = obra
                    .Query.AddWhereParemeter(ObjObras.Where.Cod_obr)
                End If
                If tipoAtend <> "" Then
                    ' The type filter comes from a CategComentTipoAtendimento entity for the same
                    ' reason, so it applies to the joined type table.
                    objCategComentTipoAtendimento.Where.TipoAtendimento_ccta.Operator = WhereParameter.Operand.Igual
                    objCategComentTipoAtendimento.Where.TipoAtendimento_ccta.Value = tipoAtend
                    .Query.AddWhereParemeter(objCategComentTipoAtendimento.Where.TipoAtendimento_ccta)
                End If
                .Query.Load("AND")

                Return ObjCategComentAtendimentoUAUWEB.DefaultView
            End With
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns categories that have a link to the given type and are also enabled for the web. Both
    ''' joins are INNER, so both links are required. Here the type is an integer, while
    ''' ConsultarCategoriaEDescricaoWeb takes it as a string.
    ''' </summary>
    Public Function ConsultarCategoriaAtendimentoWebFiltro(tipoAtend As Int32) As UAUADODB.Recordset
        Dim objCategoriasDeComentario As New Repositorio.CategoriasDeComentario()
        Dim objCategComentTipoAtendimento As New Repositorio.CategComentTipoAtendimento
        Try
            With objCategoriasDeComentario
                .Query.AddResultColumn(Repositorio.CategoriasDeComentario.ColumnNames.Codigo_cger)
                .Query.AddResultColumn(Repositorio.CategoriasDeComentario.ColumnNames.Desc_cger)
                .Joins.Add("CategComentTipoAtendimento", JoinParameter.enumJoinType.InnerJoin)
                .Joins("CategComentTipoAtendimento").Codigo_cger.JoinColumn = Repositorio.CategComentTipoAtendimento.ColumnNames.NumCger_ccta
                .Joins.Add("CategComentAtendimentoUAUWEB", JoinParameter.enumJoinType.InnerJoin)
                .Joins("CategComentAtendimentoUAUWEB").Codigo_cger.JoinColumn = Repositorio.CategComentAtendimentoUAUWEB.ColumnNames.CodComentario_CatAtdWeb
                objCategComentTipoAtendimento.Where.TipoAtendimento_ccta.Operator = WhereParameter.Operand.Igual
                objCategComentTipoAtendimento.Where.TipoAtendimento_ccta.Value = tipoAtend
                .Query.AddWhereParemeter(objCategComentTipoAtendimento.Where.TipoAtendimento_ccta)
                .Query.Load("AND")

                Return objCategoriasDeComentario.DefaultView
            End With
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the per-client ticket query without loading it, so callers can add joins first. The
    ''' category join is LEFT, so tickets whose category is missing still appear, with a null
    ''' Desc_cger.
    ''' </summary>
    Private Function MontarConsultaAtendimentoPorPessoa(ByVal codigoPessoa As Int32) As Repositorio.Atendimento
        Try
            Dim atendimento As New Repositorio.Atendimento()
            atendimento.Query.AddResultColumn(Repositorio.Atendimento.ColumnNames.Num_atd)
            atendimento.Query.AddResultColumn(Repositorio.Atendimento.ColumnNames.CodCateg_atd)
            atendimento.Query.AddResultColumn(Repositorio.Atendimento.ColumnNames.Status_atd)
            atendimento.Query.AddResultColumn(Repositorio.Atendimento.ColumnNames.Descr_atd)
            atendimento.Query.AddResultColumn(Repositorio.Atendimento.ColumnNames.DataCad_atd)
            atendimento.Query.AddResultColumn(Repositorio.Atendimento.ColumnNames.DataFim_atd)
            atendimento.Query.AddResultColumn(Repositorio.CategoriasDeComentario.ColumnNames.Desc_cger)
            atendimento.Joins.Add("CategoriasDeComentario", JoinParameter.enumJoinType.LeftJoin)
            atendimento.Joins("CategoriasDeComentario").CodCateg_atd.JoinColumn = Repositorio.CategoriasDeComentario.ColumnNames.Codigo_cger
            atendimento.Where.CodPes_atd.Value = codigoPessoa
            Return atendimento
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the base per-client query as built, with no extra joins.
    ''' </summary>
    Public Function ConsultarAtendimentoPorPessoa(ByVal codigoPessoa As Int32) As Repositorio.Atendimento
        Try
            Dim atendimento As Repositorio.Atendimento = MontarConsultaAtendimentoPorPessoa(codigoPessoa)
            atendimento.Query.Load("AND")
            Return atendimento
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Adds an INNER JOIN to the web category table before loading, which keeps only tickets whose
    ''' category is enabled for the web. The join has to be added before Load to take effect.
    ''' </summary>
    Public Function ConsultarAtendimentoPorCategoriasUauWeb(ByVal codigoPessoa As Int32) As Repositorio.Atendimento
        Try
            Dim atendimento As Repositorio.Atendimento = MontarConsultaAtendimentoPorPessoa(codigoPessoa)
            atendimento.Joins.Add("CategComentAtendimentoUAUWEB", JoinParameter.enumJoinType.InnerJoin)
            atendimento.Joins("CategComentAtendimentoUAUWEB").CodCateg_atd.JoinColumn = Repositorio.CategComentAtendimentoUAUWEB.ColumnNames.CodComentario_CatAtdWeb
            atendimento.Query.Load("AND")
            Return atendimento
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Saves one uploaded file and records its path. The root folder from setting wcaminhofoto must
    ''' exist, or a validation exception is raised. The optional subfolder from
    ''' wcaminhoanexoatenduauweb is joined to the root by plain concatenation. When
    ''' wcontroleanexosuauweb equals "SIM" in any case, the path is extended with the date and
    ''' ticket number and created. The recorded path is relative to the root, under the name
    ''' "ATENDIMENTO " &amp; number, e.g. "ATENDIMENTO 57".
    ''' </summary>
    Public Sub VincularArquivosAoAtendimentoUAUWeb(arquivo As Byte(), nomeArquivo As String, numAtendimento As Integer, usuario As String)
        Dim configuracoesUAU As New GerConfiguracoesUAU()
        Dim gerAnexo As New GerAnexo()
        Dim caminho As String
        Dim caminhoUAUWeb As String
        Dim caminhoAnexo As String = ""

        Try
            Dim tipoCaminho As String = "ATENDIMENTO " & numAtendimento

            caminhoUAUWeb = configuracoesUAU.ConsultarConfigGerais(GerConfiguracoesUAU.CategoriaConfiguracao.ConfGeral, GerConfiguracoesUAU.ConfiguracoesGerais.wcaminhofoto, "")

            If Not Directory.Exists(caminhoUAUWeb) Then
                Throw New ExceptionValidacaoUAU("Não será possível anexar os arquivos ao atendimento: " & numAtendimento & ". Por favor, verifique a configuração de arquivos(anexos) na configuração do sistema.")
            End If

            Dim caminhoArq = configuracoesUAU.ConsultarConfigGerais(GerConfiguracoesUAU.CategoriaConfiguracao.ConfGeral, GerConfiguracoesUAU.ConfiguracoesGerais.wcaminhoanexoatenduauweb, "")

            If Not String.IsNullOrEmpty(caminhoArq) Then
                ' No separator is added between root and subfolder. For example, root "D:\Web\"
                ' with subfolder "Anexos" gives "D:\Web\Anexos", so the configured values must
                ' carry their own backslashes.
                caminhoAnexo = caminhoUAUWeb & caminhoArq
            Else
                caminhoAnexo = caminhoUAUWeb
            End If

            If (configuracoesUAU.ConsultarConfigGerais(GerConfiguracoesUAU.CategoriaConfiguracao.ConfGeral,
                                                       GerConfiguracoesUAU.ConfiguracoesGerais.wcontroleanexosuauweb,
                                                       "-1").ToString.ToUpper().Equals("SIM")) Then
                ' The folder becomes subfolder\<today formatted yyyy/MM/dd>\<ticket number> under
                ' the root. CreateDirectory makes every missing level in one call.
                caminhoArq = caminhoArq & "\" & Format(Date.Today, "yyyy/MM/dd") & "\" & numAtendimento.ToString()
                caminhoAnexo = caminhoUAUWeb & caminhoArq
                If (Not Directory.Exists(caminhoAnexo)) Then
                    Directory.CreateDirectory(caminhoAnexo)
                End If
            End If
            caminho = gerAnexo.GravarArquivos(arquivo, nomeArquivo, caminhoAnexo)

            ' Replace removes every occurrence of the root text from the saved path. If
            ' GravarArquivos returns "D:\Web\Anexos\f.pdf" with root "D:\Web\", the stored value
            ' is "Anexos\f.pdf".
            caminho = Replace(caminho, caminhoUAUWeb, String.Empty)

            gerAnexo.GravarCaminhoArqVinculado(tipoCaminho, caminho, usuario, 0, "", 1, False, "", False, Nothing)

        Catch ex As Exception
            Throw ex

        Finally
            configuracoesUAU = Nothing
            gerAnexo = Nothing
        End Try
    End Sub


    ''' <summary>
    ''' Loads the category whose primary key is the given code.
    ''' </summary>
    Public Function ConsultarCategoriaComentarioPorChave(ByVal codigoCategoria As String) As Repositorio.CategoriasDeComentario
        Try
            Using categ As New Repositorio.CategoriasDeComentario()
                categ.LoadByPrimaryKey(codigoCategoria)
                Return categ
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Maps the type codes "0" to "4" to a label prefixed by the code, e.g. "2" gives "2
    ''' Reclamação". Any other value, including "" and " 2", gives an empty string.
    ''' </summary>
    Public Function RetornaDescricaoTipoAtend(ByVal tipoAtend As String) As String
        Dim retorno As String = ""
        Select Case tipoAtend
            Case "0"
                retorno = tipoAtend & " Solicitação"
            Case "1"
                retorno = tipoAtend & " Informação"
            Case "2"
                retorno = tipoAtend & " Reclamação"
            Case "3"
                retorno = tipoAtend & " Elogio"
            Case "4"
                retorno = tipoAtend & " Sugestão"

        End Select
        Return retorno
    End Function
    ''' <summary>
    ''' Returns tickets of the given categories created within the period, with category
    ''' description, client name and e-mail, and the latest sale number of the ticket's unit.
    ''' Category codes are quoted, with single quotes doubled, and joined with commas: ["A1","B'2"]
    ''' becomes 'A1','B''2' once Left cuts the trailing comma. An empty list makes Left receive a
    ''' length of -1, which raises an ArgumentException.
    ''' </summary>
    Public Function ConsultaAtendimentoPessoaCategoria(ByVal codigoCategoria As List(Of String), ByVal periodoInicio As Date, ByVal periodoFim As Date) As Repositorio.Atendimento
        Try

            Dim atendimento As New Repositorio.Atendimento()
            Dim Categ As String = ""
            Dim sql As String
            For i As Integer = 0 To codigoCategoria.Count - 1
                Categ += "'" & Replace(codigoCategoria(i), "'", "''") & "',"
            Next
            Categ = Left(Categ, Len(Categ) - 1)
            atendimento.Query.AddResultColumn(Repositorio.Atendimento.ColumnNames.Num_atd)
            atendimento.Query.AddResultColumn(Repositorio.Atendimento.ColumnNames.CodCateg_atd)
            atendimento.Query.AddResultColumn(Repositorio.Atendimento.ColumnNames.CodPes_atd)
            atendimento.Query.AddResultColumn(Repositorio.Atendimento.ColumnNames.Status_atd)
            atendimento.Query.AddResultColumn(Repositorio.Atendimento.ColumnNames.Descr_atd)
            atendimento.Query.AddResultColumn(Repositorio.Atendimento.ColumnNames.DataCad_atd)
            atendimento.Query.AddResultColumn(Repositorio.CategoriasDeComentario.ColumnNames.Desc_cger)
            atendimento.Query.AddResultColumn(Repositorio.Pessoas.ColumnNames.Nome_pes)
            atendimento.Query.AddResultColumn(Repositorio.Atendimento.ColumnNames.Empresa_atd)
            atendimento.Query.AddResultColumn(Repositorio.Atendimento.ColumnNames.Obra_atd)
            atendimento.Query.AddResultColumn("Num_Ven")
            atendimento.Query.AddResultColumn(Repositorio.Pessoas.ColumnNames.Email_pes)
            atendimento.Query.AddResultColumn(Repositorio.Atendimento.ColumnNames.UsrRespon_atd)

            atendimento.Joins.Add("CategoriasDeComentario", JoinParameter.enumJoinType.InnerJoin)
            atendimento.Joins("CategoriasDeComentario").CodCateg_atd.JoinColumn = Repositorio.CategoriasDeComentario.ColumnNames.Codigo_cger
            atendimento.Joins.Add("Pessoas", JoinParameter.enumJoinType.InnerJoin)
            atendimento.Joins("Pessoas").CodPes_atd.JoinColumn = Repositorio.Pessoas.ColumnNames.Cod_pes

            ' The derived table merges Vendas with VendasRecebidas and ItensVenda with
            ' ItensRecebidas. UNION drops identical rows. The grouping is per company, obra,
            ' client, product and personalization, keeping the largest sale number and sale date
            ' of each group.
            sql = " SELECT MAX(Num_Ven) AS Num_Ven, MAX(Vendas.Data_Ven)  AS Data_Ven, Vendas.Empresa_ven, "
            sql = sql & " Vendas.Obra_ven, Vendas.Cliente_ven, IVenda.Produto_Itv, IVenda.CodPerson_Itv "
            sql = sql & " FROM ( "
            sql = sql & " SELECT Empresa_ven, Obra_ven, Num_ven, Data_Ven, Cliente_Ven FROM Vendas "
            sql = sql & " UNION "
            sql = sql & " SELECT Empresa_vrec, Obra_vrec, Num_vrec, Data_vrec, Cliente_VRec FROM VendasRecebidas"
            sql = sql & " ) AS Vendas "
            sql = sql & " INNER JOIN ( "
            sql = sql & " SELECT Empresa_itv, Obra_Itv, NumVend_Itv, Produto_Itv, CodPerson_Itv FROM ItensVenda "
            sql = sql & " UNION "
            sql = sql & " SELECT Empresa_itr, Obra_Itr, NumVend_Itr, Produto_Itr, CodPerson_Itr FROM ItensRecebidas"
            sql = sql & " ) AS IVenda "
            sql = sql & " ON  Vendas.Empresa_ven = IVenda.Empresa_itv AND Vendas.Obra_Ven = IVenda.Obra_Itv AND Vendas.Num_Ven = IVenda.NumVend_Itv "
            sql = sql & " GROUP BY Empresa_ven, Obra_ven, Cliente_ven, IVenda.Produto_Itv, IVenda.CodPerson_Itv "

            ' LEFT JOIN on five columns: company, obra, product, personalization and client.
            ' Tickets with no matching sale are kept, with a null Num_Ven.
            atendimento.Joins.Add(sql, "ItensVenda", JoinParameter.enumJoinType.LeftJoin, True)
            atendimento.Joins("ItensVenda").Empresa_atd.JoinColumn = "Empresa_ven"
            atendimento.Joins("ItensVenda").Obra_atd.JoinColumn = "Obra_ven"
            atendimento.Joins("ItensVenda").ProdUnid_atd.JoinColumn = "Produto_Itv"
            atendimento.Joins("ItensVenda").NumPer_atd.JoinColumn = "CodPerson_Itv"
            atendimento.Joins("ItensVenda").CodPes_atd.JoinColumn = "Cliente_Ven"
            ' The IN operator receives the prepared list text as its value.
            atendimento.Where.CodCateg_atd.Operator = WhereParameter.Operand.in
            atendimento.Where.CodCateg_atd.Value = Categ
            ' BETWEEN includes both ends. DataCad_atd holds a time, so the end is taken to the
            ' last second of periodoFim's day, which counts whole.
            atendimento.Where.DataCad_atd.BetweenBeginValue = periodoInicio
            atendimento.Where.DataCad_atd.BetweenEndValue = New Date(periodoFim.Year, periodoFim.Month, periodoFim.Day, 23, 59, 59, 0)
            atendimento.Where.DataCad_atd.Operator = WhereParameter.Operand.Between
            atendimento.Query.Load("AND")
            Return atendimento
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the ticket links of one installment, ordered by ticket and then installment. The obra
    ''' text has its single quotes doubled, and the numeric arguments are formatted straight into
    ''' the SQL.
    ''' </summary>
    Public Function ConsultarAtendimentoPorParcela(empresa As Short, obra As String, processo As Int32, parcela As Int32) As Repositorio.AtendimentoParcProc
        Dim atendimento As New Repositorio.AtendimentoParcProc()
        Dim strSQL As New StringBuilder()
        Try
            strSQL.AppendLine(String.Format(" Select * FROM  AtendimentoParcProc 
                            WHERE  EmpresaParcProc_app= {0}
                            And ObraParcProc_app = '{1}'
                            And NumProc_app = {2}
                            And  numParcProc_app = {3} 
                            order by NumAtd_app, numParcProc_app ", empresa, Replace(obra, "'", "''"), processo, parcela))
            atendimento.loadDefaultView(strSQL.ToString())
            Return atendimento
        Catch ex As Exception
            Throw (ex)
        End Try

    End Function

    ''' <summary>
    ''' Checks that every record the ticket refers to exists. It returns the message of the first
    ''' check that fails, or an empty string when all pass. Unlike DadosAtendimentoValidos it does
    ''' not throw, and it stops at the first failure. The same Usuario entity is reused for creator,
    ''' responsible user and canceller, with Where.Login_usr replaced before each Load.
    ''' </summary>
    Public Function ValidaCamposAtendimento(ByVal info As Repositorio.AtendimentoInfo) As String
        Dim Usuario As New Repositorio.Usuarios()
        Dim categComent As New Repositorio.CategComentTipoAtendimento()
        Dim Categorias As New Repositorio.CategoriasDeComentario()
        Dim Pessoa As New Repositorio.Pessoas()
        Dim Empresa As New Repositorio.Empresas()
        Dim Obra As New Repositorio.Obras()
        Dim UnidadePer As New Repositorio.UnidadePer()
        Dim VInculo As New Repositorio.VinculoTabelaWorkFlow()
        Dim CanalComunicao As New Repositorio.CanalComunicacao()
        Dim msgErro As String
        msgErro = ""
        Usuario.Where.Login_usr.Value = info.UsrCad_atd
        Usuario.Query.Load("AND")
        If Usuario.RowCount = 0 Then
            msgErro = "O usuário que cadastrou o atendimento não foi encontrado."
            Return msgErro
        End If
        Usuario.Where.Login_usr.Value = info.UsrRespon_atd
        Usuario.Query.Load("AND")
        If Usuario.RowCount = 0 Then
            msgErro = "O usuário responsável pelo atendimento não foi encontrado."
            Return msgErro
        End If
        Categorias.Where.Codigo_cger.Value = info.CodCateg_atd
        Categorias.Query.Load("AND")
        If Categorias.RowCount = 0 Then
            msgErro = "O código da Categoria do atendimento não foi encontrado."
            Return msgErro
        End If
        ' The ticket type is checked against the category only when Tipo_atd is not null. A null
        ' type skips this pairing check.
        If Not info.IsColumnNull(info.ColumnNames.Tipo_atd) Then
            categComent.Where.NumCger_ccta.Value = info.CodCateg_atd
            categComent.Where.TipoAtendimento_ccta.Value = info.Tipo_atd
            categComent.Query.Load("AND")

            If categComent.RowCount = 0 Then
                msgErro = "O tipo de atendimento não está cadastrado para essa categoria."
                Return msgErro
            End If
        End If

        Pessoa.Where.Cod_pes.Value = info.CodPes_atd
        Pessoa.Query.Load("AND")

        If Pessoa.RowCount = 0 Then
            msgErro = "O código da pessoa não foi encontrado."
            Return msgErro
        End If


        ' The company is looked up only when it is set and non-zero. The personalization is looked
        ' up only when NumPer_atd and ProdUnid_atd are both non-null and NumPer_atd is non-zero,
        ' with Empresa_atd as the third key.
        If Not info.IsColumnNull(info.ColumnNames.Empresa_atd) Then
            If info.Empresa_atd <> 0 Then
                Empresa.Where.Codigo_emp.Value = info.Empresa_atd
                Empresa.Query.Load("AND")
                If Empresa.RowCount = 0 Then
                    msgErro = "A empresa não foi encontrada."
                    Return msgErro
                End If
            End If
            If Not info.IsColumnNull(info.ColumnNames.NumPer_atd) And Not info.IsColumnNull(info.ColumnNames.ProdUnid_atd) Then
                If info.NumPer_atd <> 0 Then
                    UnidadePer.Where.NumPer_unid.Value = info.NumPer_atd
                    UnidadePer.Where.Prod_unid.Value = info.ProdUnid_atd
                    UnidadePer.Where.Empresa_unid.Value = info.Empresa_atd
                    UnidadePer.Query.Load("AND")
                    If UnidadePer.RowCount = 0 Then
                        msgErro = "O NumPer_atd do atendimento não foi encontrado, verifique Empresa, Produto e número da personalização."
                        Return msgErro
                    End If
                End If
            End If
        End If

        ' The obra is looked up by code alone, without the company, so any company's obra with
        ' that code satisfies the check.
        If Not String.IsNullOrEmpty(info.Obra_atd) Then
            Obra.Where.Cod_obr.Value = info.Obra_atd
            Obra.Query.Load("AND")
            If Obra.RowCount = 0 Then
                msgErro = "A obra não foi encontrada."
                Return msgErro
            End If
        End If
        If Not String.IsNullOrEmpty(info.UsrCancel_atd) Then
            Usuario.Where.Login_usr.Value = info.UsrCancel_atd
            Usuario.Query.Load("AND")
            If Usuario.RowCount = 0 Then
                msgErro = "O usuário que cancelou o atendimento não foi encontrado."
                Return msgErro
            End If
        End If

        If Not info.IsColumnNull(info.ColumnNames.NumVtwf_atd) Then
            If info.NumVtwf_atd <> 0 Then
                VInculo.Where.Num_vtwf.Value = info.NumVtwf_atd
                VInculo.Query.Load("AND")
                If VInculo.RowCount = 0 Then
                    msgErro = "O número do vínculo da tabela workFlow do atendimento não foi encontrado."
                    Return msgErro
                End If
            End If
        End If

        ' The channel is always checked by primary key, so a NumCcm_atd of 0 fails unless a
        ' channel 0 exists.
        CanalComunicao.LoadByPrimaryKey(info.NumCcm_atd)

        If CanalComunicao.RowCount = 0 Then
            msgErro = "O canal de comunicação informação não exite."
            Return msgErro
        End If

        Return msgErro
    End Function
    ''' <summary>
    ''' Returns the developments (company and obra) where the client has business, from two sources.
    ''' The first is sales in which the client appears with Tipo 0 in VendaClientes or
    ''' VendaRecClientes. The second is units the client owns through UnidadeProprietario whose
    ''' Vendido_unid is in the fixed list. Both entity queries are loaded, their SQL is regenerated
    ''' with GenerateSQL, and the result is wrapped in an outer SELECT DISTINCT over UNION ALL, so a
    ''' development found by both sources appears once. EmpObra joins company and obra as text, e.g.
    ''' company 3 and obra "OB1" give "3|OB1".
    ''' </summary>
    Public Function ConsultarEmpreendimentosCliente(ByVal CodPessoa As Integer) As Recordset
        Dim Pessoas As New Repositorio.Pessoas()
        Dim UnidadePer As New Repositorio.UnidadePer()
        Dim objRS As New Recordset

        Try
            Dim JoinVenda As String = vbNewLine
            ' CodPessoa is an Integer written straight into the derived-table SQL. The client
            ' filter of the first source lives here, not in a Where parameter.
            JoinVenda += "Select Empresa_cven, Obra_CVen, Num_CVen, Cliente_cven FROM VendaClientes " + vbNewLine
            JoinVenda += "WHERE Tipo_cven = 0 " + vbNewLine
            JoinVenda += "And Cliente_CVen = " & CodPessoa & vbNewLine
            JoinVenda += "UNION " + vbNewLine
            JoinVenda += "Select Empresa_vrc, Obra_vrc, Num_vrc, Cliente_vrc FROM VendaRecClientes " + vbNewLine
            JoinVenda += "WHERE tipo_vrc = 0 " + vbNewLine
            JoinVenda += "And Cliente_Vrc = " & CodPessoa & vbNewLine

            With Pessoas
                .Query.Distinct = True
                ' The column order must match the second source position by position, because
                ' UNION aligns columns by position: client code, name, company code, company
                ' description, obra code, obra description, EmpObra.
                .Query.AddResultColumn(Repositorio.Pessoas.ColumnNames.Cod_pes)
                .Query.AddResultColumn(Repositorio.Pessoas.ColumnNames.Nome_pes)
                .Query.AddResultColumn(Repositorio.VendaClientes.ColumnNames.Empresa_cven)
                .Query.AddResultColumn(Repositorio.Empresas.ColumnNames.Desc_emp)
                .Query.AddResultColumn(Repositorio.VendaClientes.ColumnNames.Obra_CVen)
                .Query.AddResultColumn(Repositorio.Obras.ColumnNames.Descr_obr)
                .Query.AddResultExpression("CAST( Codigo_emp as varchar)+'|' +Cod_obr", "EmpObra")

                .Joins.Add(JoinVenda, "vendaClientes", JoinParameter.enumJoinType.InnerJoin, True)
                .Joins("vendaClientes").Cod_pes.JoinColumn = Repositorio.VendaClientes.ColumnNames.Cliente_cven

                .Joins.Add("Obras", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Obras").AddJoinCondition(.Joins("vendaClientes"), Repositorio.VendaClientes.Parameters.Obra_CVen, WhereParameter.Operand.Igual).JoinColumn = Repositorio.Obras.ColumnNames.Cod_obr
                .Joins("Obras").AddJoinCondition(.Joins("vendaClientes"), Repositorio.VendaClientes.Parameters.Empresa_cven, WhereParameter.Operand.Igual).JoinColumn = Repositorio.Obras.ColumnNames.Empresa_obr

                .Joins.Add("Empresas", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Empresas").AddJoinCondition(.Joins("vendaClientes"), Repositorio.VendaClientes.Parameters.Empresa_cven, WhereParameter.Operand.Igual).JoinColumn = Repositorio.Empresas.ColumnNames.Codigo_emp

                .Query.Load("AND")
            End With

            With UnidadePer
                .Query.Distinct = True
                .Query.AddResultColumn(Repositorio.Pessoas.ColumnNames.Cod_pes)
                .Query.AddResultColumn(Repositorio.Pessoas.ColumnNames.Nome_pes)
                .Query.AddResultColumn(Repositorio.Empresas.ColumnNames.Codigo_emp)
                .Query.AddResultColumn(Repositorio.Empresas.ColumnNames.Desc_emp)
                .Query.AddResultColumn(Repositorio.Obras.ColumnNames.Cod_obr)
                .Query.AddResultColumn(Repositorio.Obras.ColumnNames.Descr_obr)
                .Query.AddResultExpression("CAST( Codigo_emp as varchar)+'|' +Cod_obr", "EmpObra")

                .Joins.Add("Empresas", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Empresas").AddJoinCondition(.Joins("UnidadePer"), Repositorio.UnidadePer.Parameters.Empresa_unid, WhereParameter.Operand.Igual).JoinColumn = Repositorio.Empresas.ColumnNames.Codigo_emp

                .Joins.Add("Obras", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Obras").AddJoinCondition(.Joins("UnidadePer"), Repositorio.UnidadePer.Parameters.Obra_unid, WhereParameter.Operand.Igual).JoinColumn = Repositorio.Obras.ColumnNames.Cod_obr
                .Joins("Obras").AddJoinCondition(.Joins("UnidadePer"), Repositorio.UnidadePer.Parameters.Empresa_unid, WhereParameter.Operand.Igual).JoinColumn = Repositorio.Obras.ColumnNames.Empresa_obr

                .Joins.Add("UnidadeProprietario", JoinParameter.enumJoinType.InnerJoin)
                .Joins("UnidadeProprietario").AddJoinCondition(.Joins("UnidadePer"), Repositorio.UnidadePer.Parameters.Prod_unid, WhereParameter.Operand.Igual).JoinColumn = Repositorio.UnidadeProprietario.ColumnNames.Prod_unp
                .Joins("UnidadeProprietario").AddJoinCondition(.Joins("UnidadePer"), Repositorio.UnidadePer.Parameters.NumPer_unid, WhereParameter.Operand.Igual).JoinColumn = Repositorio.UnidadeProprietario.ColumnNames.NumPer_unp
                .Joins("UnidadeProprietario").AddJoinCondition(.Joins("UnidadePer"), Repositorio.UnidadePer.Parameters.Empresa_unid, WhereParameter.Operand.Igual).JoinColumn = Repositorio.UnidadeProprietario.ColumnNames.Empresa_unp

                Dim pessoa As New Repositorio.Pessoas()

                .Joins.Add("Pessoas", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Pessoas").AddJoinCondition(.Joins("UnidadeProprietario"), Repositorio.UnidadeProprietario.Parameters.CodPes_unp, WhereParameter.Operand.Igual).JoinColumn = Repositorio.Pessoas.ColumnNames.Cod_pes

                ' Vendido_unid, and the client filter below, use UseParameter = False, and the
                ' combined SQL is later run with Nothing as its parameter list.
                .Where.Vendido_unid.Operator = WhereParameter.Operand.in
                .Where.Vendido_unid.Value = "0, 2, 3, 7, 8, 10"
                .Where.Vendido_unid.UseParameter = False

                ' The client filter is taken from a separate Pessoas entity so that it applies to
                ' the joined Pessoas table. The declaration above the join only creates that
                ' entity.
                pessoa.Where.Cod_pes.Operator = WhereParameter.Operand.Igual
                pessoa.Where.Cod_pes.UseParameter = False
                pessoa.Where.Cod_pes.Value = CodPessoa
                UnidadePer.Query.AddWhereParemeter(pessoa.Where.Cod_pes)

                .Query.Load("AND")

            End With

            Dim strSQL As New StringBuilder()

            ' In a UNION the column names come from the first query. The outer select therefore
            ' uses Obra_CVen and Empresa_cven, which the second source fills from Cod_obr and
            ' Codigo_emp.
            strSQL.AppendLine("SELECT DISTINCT [Obra_CVen], [Cod_pes], [Nome_pes], [Empresa_cven],[Desc_emp], [Descr_obr], [EmpObra] FROM (")
            strSQL.AppendLine(Pessoas.Query.GenerateSQL("AND"))
            strSQL.AppendLine(" UNION ALL ")
            strSQL.AppendLine(UnidadePer.Query.GenerateSQL("AND"))
            strSQL.AppendFormat(") AS TodosEmprendimentos ", Pessoas.QuerySource)

            ' Runs the combined text through the Pessoas entity and returns the recordset.
            Return Pessoas.LoadSqlRecordset(strSQL.ToString(), Nothing, CommandTypeEnum.adCmdStoredProc)

        Catch

            Throw

        End Try

    End Function
    ''' <summary>
    ''' Returns the units of one development for the client from two sources. The first is units
    ''' sold to the client (VendaClientes or VendaRecClientes with Tipo 0, matched through the sale
    ''' items), which come with their sale number. The second is units the client owns through
    ''' UnidadeProprietario, with the sale number NULL. The parts are joined with UNION ALL and no
    ''' DISTINCT, so a unit found by both sources appears twice.
    ''' </summary>
    Public Function ConsultarUnidadesDoEmpreendimentoCliente(ByVal obra As String, ByVal empresa As Integer, ByVal codPessoa As Integer) As Recordset
        Dim PrdSrv As New Repositorio.PrdSrv()
        Dim UnidadePer As New Repositorio.UnidadePer()
        Dim objRS As New Recordset

        Try
            Dim JoinVenda As String = vbNewLine
            JoinVenda += "SELECT Empresa_cven, Obra_CVen, Num_CVen,  Cliente_cven FROM VendaClientes " + vbNewLine
            JoinVenda += "WHERE Tipo_cven = 0 " + vbNewLine
            JoinVenda += "AND Cliente_CVen = " & codPessoa & vbNewLine
            JoinVenda += "AND Empresa_CVen = " & empresa & vbNewLine
            ' Company and client are numbers written into the text. The obra value has its single
            ' quotes doubled and is wrapped in quotes.
            JoinVenda += "AND Obra_CVen = '" & Replace(obra, "'", "''") & "'" + vbNewLine
            JoinVenda += "UNION " + vbNewLine
            JoinVenda += "SELECT Empresa_vrc, Obra_vrc, Num_vrc, Cliente_vrc FROM VendaRecClientes " + vbNewLine
            JoinVenda += "WHERE tipo_vrc = 0 " + vbNewLine
            JoinVenda += "AND Cliente_Vrc = " & codPessoa & vbNewLine
            JoinVenda += "AND Empresa_vrc = " & empresa & vbNewLine
            JoinVenda += "AND Obra_vrc = '" & Replace(obra, "'", "''") & "'" + vbNewLine


            Dim joinIntensVenda As String = vbNewLine
            ' The sale-item union reads ItensVenda and ItensRecebidas with the NOLOCK table hint.
            joinIntensVenda += "SELECT Empresa_itv,Obra_itv, NumVend_itv, Produto_Itv,CodPerson_Itv FROM ItensVenda WITH(NOLOCK) " + vbNewLine
            joinIntensVenda += " UNION " + vbNewLine
            joinIntensVenda += " SELECT Empresa_itr,Obra_itr, NumVend_itr, Produto_Itr,CodPerson_Itr FROM ItensRecebidas WITH(NOLOCK) " + vbNewLine

            With PrdSrv
                ' The ten result columns must keep this order to line up with the UnidadePer part:
                ' product, description, identifier, personalization, company, obra, company
                ' description, obra description, Descr_obe, sale number.
                .Query.AddResultColumn(Repositorio.PrdSrv.ColumnNames.NumProd_psc)
                .Query.AddResultColumn(Repositorio.PrdSrv.ColumnNames.Descricao_psc)
                .Query.AddResultColumn(Repositorio.UnidadePer.ColumnNames.Identificador_unid)
                .Query.AddResultColumn(Repositorio.UnidadePer.ColumnNames.NumPer_unid)
                .Query.AddResultColumn(Repositorio.VendaClientes.ColumnNames.Empresa_cven)
                .Query.AddResultColumn(Repositorio.VendaClientes.ColumnNames.Obra_CVen)
                .Query.AddResultColumn(Repositorio.Empresas.ColumnNames.Desc_emp)
                .Query.AddResultColumn(Repositorio.Obras.ColumnNames.Descr_obr)
                .Query.AddResultColumn("Descr_obe")
                .Query.AddResultColumn(Repositorio.VendaClientes.ColumnNames.Num_CVen)

                .Joins.Add("UnidadePer", JoinParameter.enumJoinType.InnerJoin)
                .Joins("UnidadePer").NumProd_psc.JoinColumn = Repositorio.UnidadePer.ColumnNames.Prod_unid

                .Joins.Add(joinIntensVenda, "ItensVenda", JoinParameter.enumJoinType.InnerJoin, True)
                .Joins("ItensVenda").AddJoinCondition(.Joins("UnidadePer"), Repositorio.UnidadePer.Parameters.Empresa_unid, WhereParameter.Operand.Igual).JoinColumn = Repositorio.ItensVenda.ColumnNames.Empresa_itv
                .Joins("ItensVenda").AddJoinCondition(.Joins("UnidadePer"), Repositorio.UnidadePer.Parameters.Prod_unid, WhereParameter.Operand.Igual).JoinColumn = Repositorio.ItensVenda.ColumnNames.Produto_Itv
                .Joins("ItensVenda").AddJoinCondition(.Joins("UnidadePer"), Repositorio.UnidadePer.Parameters.NumPer_unid, WhereParameter.Operand.Igual).JoinColumn = Repositorio.ItensVenda.ColumnNames.CodPerson_Itv

                .Joins.Add(JoinVenda, "vendaClientes", JoinParameter.enumJoinType.InnerJoin, True)
                .Joins("vendaClientes").AddJoinCondition(.Joins("ItensVenda"), Repositorio.ItensVenda.Parameters.Obra_Itv, WhereParameter.Operand.Igual).JoinColumn = Repositorio.VendaClientes.ColumnNames.Obra_CVen
                .Joins("vendaClientes").AddJoinCondition(.Joins("ItensVenda"), Repositorio.ItensVenda.Parameters.Empresa_itv, WhereParameter.Operand.Igual).JoinColumn = Repositorio.VendaClientes.ColumnNames.Empresa_cven
                .Joins("vendaClientes").AddJoinCondition(.Joins("ItensVenda"), Repositorio.ItensVenda.Parameters.NumVend_Itv, WhereParameter.Operand.Igual).JoinColumn = Repositorio.VendaClientes.ColumnNames.Num_CVen

                .Joins.Add("Obras", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Obras").AddJoinCondition(.Joins("vendaClientes"), Repositorio.VendaClientes.Parameters.Obra_CVen, WhereParameter.Operand.Igual).JoinColumn = Repositorio.Obras.ColumnNames.Cod_obr
                .Joins("Obras").AddJoinCondition(.Joins("vendaClientes"), Repositorio.VendaClientes.Parameters.Empresa_cven, WhereParameter.Operand.Igual).JoinColumn = Repositorio.Obras.ColumnNames.Empresa_obr

                ' ObraBlocoEtapa is a LEFT JOIN on obra, company and block number, so units
                ' without a block still appear, with a null Descr_obe.
                .Joins.Add("ObraBlocoEtapa", JoinParameter.enumJoinType.LeftJoin)
                .Joins("ObraBlocoEtapa").AddJoinCondition(.Joins("UnidadePer"), Repositorio.UnidadePer.Parameters.Obra_unid, WhereParameter.Operand.Igual).JoinColumn = Repositorio.ObraBlocoEtapa.ColumnNames.Obra_obe
                .Joins("ObraBlocoEtapa").AddJoinCondition(.Joins("UnidadePer"), Repositorio.UnidadePer.Parameters.Empresa_unid, WhereParameter.Operand.Igual).JoinColumn = Repositorio.ObraBlocoEtapa.ColumnNames.Empresa_obe
                .Joins("ObraBlocoEtapa").AddJoinCondition(.Joins("UnidadePer"), Repositorio.UnidadePer.Parameters.NumObe_unid, WhereParameter.Operand.Igual).JoinColumn = Repositorio.ObraBlocoEtapa.ColumnNames.Num_obe

                .Joins.Add("Empresas", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Empresas").AddJoinCondition(.Joins("vendaClientes"), Repositorio.VendaClientes.Parameters.Empresa_cven, WhereParameter.Operand.Igual).JoinColumn = Repositorio.Empresas.ColumnNames.Codigo_emp


                .Query.Load("AND")
            End With

            With UnidadePer
                .Query.AddResultColumn(Repositorio.PrdSrv.ColumnNames.NumProd_psc)
                .Query.AddResultColumn(Repositorio.PrdSrv.ColumnNames.Descricao_psc)
                .Query.AddResultColumn(Repositorio.UnidadePer.ColumnNames.Identificador_unid)
                .Query.AddResultColumn(Repositorio.UnidadePer.ColumnNames.NumPer_unid)
                .Query.AddResultColumn(Repositorio.UnidadePer.ColumnNames.Empresa_unid)
                .Query.AddResultColumn(Repositorio.UnidadePer.ColumnNames.Obra_unid)
                .Query.AddResultColumn(Repositorio.Empresas.ColumnNames.Desc_emp)
                .Query.AddResultColumn(Repositorio.Obras.ColumnNames.Descr_obr)
                .Query.AddResultColumn("Descr_obe")
                ' The literal NULL, aliased as Num_CVen, keeps this part at ten columns, matching
                ' the first part.
                .Query.AddResultExpression("NULL", Repositorio.VendaClientes.ColumnNames.Num_CVen)

                .Joins.Add("PrdSrv", JoinParameter.enumJoinType.InnerJoin)
                .Joins("PrdSrv").AddJoinCondition(.Joins("UnidadePer"), Repositorio.UnidadePer.Parameters.Prod_unid, WhereParameter.Operand.Igual).JoinColumn = Repositorio.PrdSrv.ColumnNames.NumProd_psc

                .Joins.Add("UnidadeProprietario", JoinParameter.enumJoinType.InnerJoin)
                .Joins("UnidadeProprietario").AddJoinCondition(.Joins("UnidadePer"), Repositorio.UnidadePer.Parameters.Prod_unid, WhereParameter.Operand.Igual).JoinColumn = Repositorio.UnidadeProprietario.ColumnNames.Prod_unp
                .Joins("UnidadeProprietario").AddJoinCondition(.Joins("UnidadePer"), Repositorio.UnidadePer.Parameters.NumPer_unid, WhereParameter.Operand.Igual).JoinColumn = Repositorio.UnidadeProprietario.ColumnNames.NumPer_unp
                .Joins("UnidadeProprietario").AddJoinCondition(.Joins("UnidadePer"), Repositorio.UnidadePer.Parameters.Empresa_unid, WhereParameter.Operand.Igual).JoinColumn = Repositorio.UnidadeProprietario.ColumnNames.Empresa_unp

                Dim Pessoas As New Repositorio.Pessoas
                .Joins.Add("Pessoas", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Pessoas").AddJoinCondition(.Joins("UnidadeProprietario"), Repositorio.UnidadeProprietario.Parameters.CodPes_unp, WhereParameter.Operand.Igual).JoinColumn = Repositorio.Pessoas.ColumnNames.Cod_pes

                .Joins.Add("Obras", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Obras").AddJoinCondition(.Joins("UnidadePer"), Repositorio.UnidadePer.Parameters.Obra_unid, WhereParameter.Operand.Igual).JoinColumn = Repositorio.Obras.ColumnNames.Cod_obr
                .Joins("Obras").AddJoinCondition(.Joins("UnidadePer"), Repositorio.UnidadePer.Parameters.Empresa_unid, WhereParameter.Operand.Igual).JoinColumn = Repositorio.Obras.ColumnNames.Empresa_obr

                .Joins.Add("ObraBlocoEtapa", JoinParameter.enumJoinType.LeftJoin)
                .Joins("ObraBlocoEtapa").AddJoinCondition(.Joins("UnidadePer"), Repositorio.UnidadePer.Parameters.Obra_unid, WhereParameter.Operand.Igual).JoinColumn = Repositorio.ObraBlocoEtapa.ColumnNames.Obra_obe
                .Joins("ObraBlocoEtapa").AddJoinCondition(.Joins("UnidadePer"), Repositorio.UnidadePer.Parameters.Empresa_unid, WhereParameter.Operand.Igual).JoinColumn = Repositorio.ObraBlocoEtapa.ColumnNames.Empresa_obe
                .Joins("ObraBlocoEtapa").AddJoinCondition(.Joins("UnidadePer"), Repositorio.UnidadePer.Parameters.NumObe_unid, WhereParameter.Operand.Igual).JoinColumn = Repositorio.ObraBlocoEtapa.ColumnNames.Num_obe

                .Joins.Add("Empresas", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Empresas").AddJoinCondition(.Joins("UnidadePer"), Repositorio.UnidadePer.Parameters.Empresa_unid, WhereParameter.Operand.Igual).JoinColumn = Repositorio.Empresas.ColumnNames.Codigo_emp

                ' Same fixed Vendido_unid list as ConsultarEmpreendimentosCliente, written inline
                ' because UseParameter is False.
                .Where.Vendido_unid.Operator = WhereParameter.Operand.in
                .Where.Vendido_unid.Value = "0, 2, 3, 7, 8, 10"
                .Where.Vendido_unid.UseParameter = False

                .Where.Empresa_unid.UseParameter = False
                .Where.Empresa_unid.Value = empresa
                .Where.Obra_unid.UseParameter = False
                ' With UseParameter False the value is written into the SQL text as is, so the
                ' quotes are added here and inner quotes are doubled.
                .Where.Obra_unid.Value = "'" & Replace(obra, "'", "''") & "'"

                Pessoas.Where.Cod_pes.Operator = WhereParameter.Operand.Igual
                Pessoas.Where.Cod_pes.UseParameter = False
                Pessoas.Where.Cod_pes.Value = codPessoa
                UnidadePer.Query.AddWhereParemeter(Pessoas.Where.Cod_pes)
                .Query.Load("AND")
            End With

            Dim strSQL As New StringBuilder()

            strSQL.AppendLine("SELECT * FROM (")
            strSQL.AppendLine(PrdSrv.Query.GenerateSQL("AND"))
            strSQL.AppendLine(" UNION ALL ")
            strSQL.AppendLine(UnidadePer.Query.GenerateSQL("AND"))
            strSQL.AppendFormat(") AS TodasUnidades ", PrdSrv.QuerySource)

            Return PrdSrv.LoadSqlRecordset(strSQL.ToString(), Nothing, CommandTypeEnum.adCmdStoredProc)

        Catch

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Returns a comma-separated list of the tickets linked to the listed processes, but only when
    ''' some group's link count differs from the processes' installment count. Otherwise it returns
    ''' "". Example: 6 installments in total, ticket 12 linked to all 6 and ticket 15 to 4. The
    ''' ticket 15 group counts 4, not 6, so the result lists every linked ticket, 12 as well as 15.
    ''' If any installment has no link, its NULL group counts 0 and also triggers the list.
    ''' </summary>
    Public Function VerificarSeProcessosPossuemAtendimentosDiferentes(ByVal codEmpresa As Int32, ByVal codObra As String, ByVal numProc As String) As String

        Dim Dados_Proc As New Repositorio.Dados_Proc()
        Dim ParcProc As New Repositorio.Parc_Proc()
        Dim AtendimentoParcProc As New Repositorio.AtendimentoParcProc()
        Dim strSql As New StringBuilder
        Dim itemValor As String = ""

        Try
            ' The process list is normalized before it enters the IN clauses of both entity
            ' queries and of the raw SQL below.
            numProc = NormalizarListaNumerica(numProc)

            With AtendimentoParcProc
                .Query.AddResultColumn(Repositorio.AtendimentoParcProc.ColumnNames.NumAtd_app)
                .Where.EmpresaParcProc_app.Value = codEmpresa
                .Where.ObraParcProc_app.Value = codObra
                ' Grouping by NumAtd_app leaves one row per distinct ticket linked to any of the
                ' processes.
                .Where.NumProc_app.Operator = WhereParameter.Operand.In
                .Where.NumProc_app.Value = numProc
                .Query.AddGroupBy(Repositorio.AtendimentoParcProc.ColumnNames.NumAtd_app)
                .Query.Load("AND")

            End With
            If AtendimentoParcProc.RowCount > 0 Then

                With ParcProc
                    .Where.Empresa_proc.Value = codEmpresa
                    .Where.Obra_Proc.Value = codObra
                    .Where.Num_Proc.Operator = WhereParameter.Operand.In
                    .Where.Num_Proc.Value = numProc
                    .Query.Load("AND")

                    ' Each group is one ticket of the listed processes, counted over its linked
                    ' installments. Because of the LEFT JOIN, installments with no link form a group
                    ' with a NULL ticket and a count of 0. A group is returned when its count differs
                    ' from the number of installment rows loaded into ParcProc.
                    strSql.AppendFormat("SELECT *
  FROM (  
         SELECT numAtd_app, COUNT(numAtd_app) qtdAtendProcesso
           FROM Parc_Proc  LEFT JOIN AtendimentoParcProc 
             ON AtendimentoParcProc.EmpresaParcProc_app = parc_proc.Empresa_proc
            AND AtendimentoParcProc.ObraParcProc_app = parc_proc.Obra_Proc 
            AND AtendimentoParcProc.NumProc_app = parc_proc.Num_Proc 
            AND AtendimentoParcProc.NumParcProc_app = parc_proc.NumParc_Proc 
          WHERE Empresa_proc = " & codEmpresa & "
            AND Obra_Proc = '" & Replace(codObra, "'", "''") & "'
            AND Num_Proc IN (" & numProc & ")
            GROUP BY numAtd_app) TAB
  WHERE qtdAtendProcesso <> " & ParcProc.RowCount)

                End With
                ' Runs the grouped query. Each row returned is one group whose count differed from
                ' ParcProc.RowCount.
                Dados_Proc.loadDefaultView(strSql.ToString())
                If Dados_Proc.RowCount > 0 Then
                    While Not AtendimentoParcProc.DefaultView.EOF
                        If itemValor <> "" Then itemValor = itemValor & ", "
                        ' Str puts a leading space before non-negative numbers, so tickets 12 and
                        ' 15 give " 12,  15".
                        itemValor = itemValor & Str(AtendimentoParcProc.DefaultView.Fields(Repositorio._AtendimentoParcProc.ColumnNames.NumAtd_app).Value)
                        AtendimentoParcProc.DefaultView.MoveNext()

                    End While
                End If
            End If
            Return itemValor
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Checks and rewrites a comma-separated list of integers. Blank items are dropped, and each
    ''' item is trimmed and parsed with the invariant culture. For example "5, 07 ,,12" becomes "5,
    ''' 7, 12". Any item that is not an integer raises an ArgumentException naming numProc. A null
    ''' or empty list is returned unchanged.
    ''' </summary>
    Private Shared Function NormalizarListaNumerica(ByVal lista As String) As String
        If String.IsNullOrEmpty(lista) Then Return lista
        Dim numeros As New List(Of String)
        For Each item As String In lista.Split(","c)
            If item.Trim() = "" Then Continue For
            Dim valor As Int64
            If Not Int64.TryParse(item.Trim(), Globalization.NumberStyles.Integer, Globalization.CultureInfo.InvariantCulture, valor) Then
                Throw New ArgumentException("Número de processo inválido: " & item, "numProc")
            End If
            numeros.Add(valor.ToString(Globalization.CultureInfo.InvariantCulture))
        Next
        Return String.Join(", ", numeros)
    End Function

    ''' <summary>
    ''' Moves ticket links from the old installments to the new ones. Each old installment becomes a
    ''' quoted key company|obra|process|installment; company 1, obra "A'1", process 5, installment 3
    ''' give '1|A''1|5|3'. The query compares these keys with the same concatenation of
    ''' AtendimentoParcProc columns. Links are copied to each new installment, then every old link
    ''' row found is deleted. If the old list is empty or no links are found, nothing changes. If
    ''' only the new list is empty, the old links are deleted without replacement.
    ''' </summary>
    Public Sub RefazerVinculoAtendimentoParcela(ByVal listaParcelaExistente As List(Of Repositorio.Parc_ProcInfo), ByVal listaNovasParc As List(Of Repositorio.Parc_ProcInfo), ByVal usuario As String)
        Dim atendimento As New Repositorio.AtendimentoParcProc()
        Dim ObjAtendimento As New GerAtendimento()
        Dim objAtendParcProc As New Repositorio.AtendimentoParcProc()
        Dim objListAtend As New List(Of Repositorio.AtendimentoParcProcInfo)
        Dim strSQL As New StringBuilder()
        Dim strCriterio As String = ""

        Try

            For Each infoProc As Parc_ProcInfo In listaParcelaExistente
                strCriterio &= "'" & CInt(infoProc.Empresa_proc) & "|" & Replace(infoProc.Obra_Proc, "'", "''") & "|" & infoProc.Num_Proc & "|" & CInt(infoProc.NumParc_Proc) & "',"
            Next
            If (strCriterio <> "") Then
                strCriterio = Mid$(strCriterio, 1, Len(strCriterio) - 1)
                strSQL.AppendLine(String.Format(" SELECT EmpresaParcProc_app, ObraParcProc_app, NumAtd_app, Num_app, NumProc_app, NumParcProc_app
                              FROM AtendimentoParcProc
                              WHERE Cast(EmpresaParcProc_app As VARCHAR) + '|' + ObraParcProc_app + '|' + Cast(NumProc_app AS VARCHAR) + '|' + Cast(numParcProc_app AS VARCHAR) IN ({0})
                             GROUP BY EmpresaParcProc_app, ObraParcProc_app, NumAtd_app, Num_app, NumProc_app, NumParcProc_app", strCriterio))

                objAtendParcProc.loadDefaultView(strSQL.ToString())


                If objAtendParcProc.RowCount > 0 Then
                    ' The loaded rows are turned into info objects once. The same list drives both
                    ' the copies and the deletions.
                    objListAtend = objAtendParcProc.GetToList(Of Repositorio.AtendimentoParcProcInfo)()
                    For Each infoparc As Parc_ProcInfo In listaNovasParc
                        ObjAtendimento.VincularAtendimentoEmProcPag(CInt(infoparc.NumParc_Proc), objListAtend, usuario)
                    Next
                    For Each infoatend As AtendimentoParcProcInfo In objListAtend
                        ExcluirAtendimentoParcProc(infoatend)
                    Next
                End If

            End If


        Catch ex As Exception
            Throw (ex)
        End Try

    End Sub

    ''' <summary>
    ''' Creates link rows for novaParcela that copy company, obra, process and ticket from the
    ''' existing links. Entries with NumParcProc_app of 0 or less are skipped. A row is inserted
    ''' whenever the ticket differs from the last one inserted; NumAtd_app starts at 0. Consecutive
    ''' entries for the same ticket therefore give one link: tickets 7, 7, 9 give two rows. Each row
    ''' gets a new Num_app from GerNumControl, the current time, the user in upper case and
    ''' Origem_app 0.
    ''' </summary>
    Public Sub VincularAtendimentoEmProcPag(ByVal novaParcela As Integer, ByVal listaAtendimento As List(Of Repositorio.AtendimentoParcProcInfo), ByVal usuario As String)
        Dim objAtendimento As New GerAtendimento()
        Dim Num_app As Integer
        Dim numControle As New GerNumControl
        Dim AtendVinculo As New Repositorio.AtendimentoParcProcInfo
        Dim NumAtd_app As Integer
        Dim NumParcProc_app As Integer
        Try
            NumParcProc_app = novaParcela

            For Each atendimento As AtendimentoParcProcInfo In listaAtendimento
                If atendimento.NumParcProc_app > 0 Then
                    If NumAtd_app <> atendimento.NumAtd_app And NumParcProc_app = novaParcela Then
                        Num_app = CInt(numControle.GeraNumControl(GerNumControl.CategoriaNumControle.ATENDIMENTOPARCPROC, 0))
                        AtendVinculo = New Repositorio.AtendimentoParcProcInfo()
                        AtendVinculo.NumAtd_app = atendimento.NumAtd_app
                        AtendVinculo.Num_app = Num_app
                        AtendVinculo.EmpresaParcProc_app = atendimento.EmpresaParcProc_app
                        AtendVinculo.ObraParcProc_app = atendimento.ObraParcProc_app
                        AtendVinculo.NumProc_app = atendimento.NumProc_app
                        AtendVinculo.NumParcProc_app = novaParcela
                        AtendVinculo.DataCad_app = Now
                        AtendVinculo.UsrCad_app = usuario.ToUpper()
                        AtendVinculo.Origem_app = 0
                        objAtendimento.InserirAtendimentoParcProcInfo(AtendVinculo)
                        NumAtd_app = atendimento.NumAtd_app
                        NumParcProc_app = novaParcela
                    End If
                End If
            Next

        Catch ex As Exception
            Throw (ex)
        Finally
            AtendVinculo = Nothing
        End Try

    End Sub
    ''' <summary>
    ''' Deletes the given link row through the entity's Delete.
    ''' </summary>
    Public Sub ExcluirAtendimentoParcProc(ByVal infoAtend As Repositorio.AtendimentoParcProcInfo)
        Dim atend As New Repositorio.AtendimentoParcProc()
        Try
            atend.Delete(infoAtend)
        Catch ex As Exception
            Throw ex
        End Try

    End Sub


#Region "IDisposable Support"
    ''' <summary>
    ''' Records that Dispose has run. The class holds no unmanaged or disposable members, so
    ''' disposal only sets this flag.
    ''' </summary>
    Private disposedValue As Boolean ' Para detectar chamadas redundantes

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' There is nothing to release in either branch. The flag is set on every call, and later
        ' calls see it already True.
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' Esse código foi adicionado por Visual Basic para implementar corretamente o padrão descartável.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere este código. Coloque o código de limpeza acima no Dispose(disposing As Boolean).
        Dispose(True)
        ' Suppressing finalization is a no-op here, since the class declares no finalizer.
        GC.SuppressFinalize(Me)
    End Sub
#End Region


End Class
