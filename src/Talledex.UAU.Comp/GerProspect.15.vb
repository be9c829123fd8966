' Builds and sends notifications about new comments on a prospect follow-up, and maintains a
' prospect's relationship groups. Two builders read the same follow-up, prospect, group,
' relationship and comment records and render them as plain text and as HTML, with text fields
' encoded in the HTML. The sender mails the follow-up's creator and then each distinct commenter,
' using the plain text for internal mail and the HTML for external mail. The save manager runs one
' thread transaction: a group with Num_pgr 0 is inserted with max+1 numbering and seeded with one
' relationship row per relationship of its group type, while an existing group is altered and,
' when it carries an end date, its open relationships are closed with today's date.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public Class GerProspect

#Region "Enviar email"
    ''' <summary>
    ''' Página: Email_GerenciarAutomaticoEnviarEmail.aspx
    ''' </summary>
    ''' <param name="intNumProsp"></param>
    ''' <param name="intNumGrlc"></param>
    ''' <param name="intNumPgr"></param>
    ''' <param name="intNumRlc"></param>
    ''' <param name="intNumAcomp"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function PreencheMensagemEmailComentarioAcompanhamento(intNumProsp As Integer, intNumGrlc As Integer, intNumPgr As Integer, intNumRlc As Integer, intNumAcomp As Integer) As String
        '------------------------------------------------
        'Declaração de variáveis
        '------------------------------------------------
        Dim RsCampos As New ProspectAcomp
        ' The comment recordset is only assigned by the query further down, so it needs no New
        ' here.
        Dim RsComent As ProspectComentAcomp
        Dim RsProspectAcomp As New GerProspect
        Dim RsAcompProspect As ProspectGrupoRelacionamento
        Dim RsRlc As New ProspectAgrupRelacionamento
        Dim RsProspect As New Prospect

        'Tratamento de erro
        Try

            'Criação de objetos
            Dim strMsg As Text.StringBuilder = New Text.StringBuilder


            '---------------------------------------
            '           Carrega recordsets
            '---------------------------------------
            'Pegar dados do movimento gerenciado
            RsCampos = RsProspectAcomp.ConsultarAcompanhamentoPorChave(intNumProsp, intNumGrlc, intNumPgr, intNumRlc, intNumAcomp)
            ' When the five-part key finds no follow-up row, the whole header block is skipped,
            ' but the comments below are still read and appended. The result can therefore be only
            ' comment lines, or an empty string when there are no comments either.
            If Not RsCampos.DefaultView.EOF Then

                ' AppendLine after Append ends the sentence, and the second AppendLine leaves one
                ' blank line before the prospect line.
                strMsg.Append("Foi registrado um novo comentário em um acompanhamento do qual você faz parte (Responsável ou participante das interações)")
                strMsg.AppendLine()
                strMsg.AppendLine()

                RsProspect = RsProspectAcomp.ConsultarProspectPorChave(intNumProsp)
                If Not RsProspect.DefaultView.EOF Then
                    ' The prospect number comes from the follow-up row and the name from the
                    ' prospect row. The whole line is left out when the prospect lookup returns no
                    ' row, while the rest of the header is still written.
                    strMsg.Append(String.Concat(New Object() {"Prospect: ", RsCampos.DefaultView("NumProsp_ppa").Value, " - ", RsProspect.DefaultView("Nome_ppt").Value}))
                    strMsg.AppendLine()
                End If


                ' Values are concatenated as they come from the recordset, so dates appear in
                ' whatever string form the conversion gives them. The run of spaces keeps the two
                ' labels apart on one line.
                strMsg.Append(String.Concat(New Object() {"Núm. acomp: ", RsCampos.DefaultView("Num_ppa").Value, "        Data do acompanhamento: ", RsCampos.DefaultView("DataAcomp_ppa").Value}))
                strMsg.AppendLine()
                strMsg.Append(String.Concat(New Object() {"Usr. Cad: ", RsCampos.DefaultView("UsrCad_ppa").Value, "       Data Cad: ", RsCampos.DefaultView("DataCad_ppa").Value}))
                strMsg.AppendLine()


                'Consultar o grupo de relacionamento
                RsAcompProspect = RsProspectAcomp.ConsultarGrupoDeRelacionamentoDoProspect(intNumProsp, intNumGrlc, intNumPgr)

                ' The group line is written only when a group row exists for this prospect, group
                ' number and group sequence. Otherwise it is silently skipped.
                If Not RsAcompProspect.DefaultView.EOF Then
                    strMsg.Append(String.Concat("Grupo de relacionamento: ", RsAcompProspect.DefaultView("Descr_grlc").Value))
                    strMsg.AppendLine()
                End If

                'Consultar o relacionamento
                RsRlc = RsProspectAcomp.ConsultarAgrupRelacionamentoDoProspect(intNumProsp, intNumGrlc, intNumPgr, intNumRlc)

                ' The relationship lookup adds the relationship number to the group key, and its
                ' line is likewise optional.
                If Not RsRlc.DefaultView.EOF Then
                    strMsg.Append(String.Concat("Relacionamento: ", RsRlc.DefaultView("Descr_rlc").Value))
                    strMsg.AppendLine()
                End If

                strMsg.Append("Observação:")
                strMsg.AppendLine()
                ' The observation text is appended raw. A null value adds nothing visible, and the
                ' following AppendLine calls still produce the blank line before the comment
                ' heading.
                strMsg.Append(RsCampos.DefaultView("Obs_ppa").Value)
                strMsg.AppendLine()
                strMsg.AppendLine()
                strMsg.Append("Comentários registrados no acompanhamento:")
                strMsg.AppendLine()
            End If

            '-----------------------------------------------------------
            'EXIBE OS COMENTÁRIOS DE ACORDO O PARAMETRO NA PÁGINA EMAIL
            '-----------------------------------------------------------
            RsComent = RsProspectAcomp.ConsultarComentarioAcompanhamentoPorChaveOrdenadoPorData(intNumProsp, intNumGrlc, intNumPgr, intNumRlc, intNumAcomp)

            ' Comments come back ordered by date, so each "user: text" line appears in that order.
            ' The outer EOF test only guards the loop; an empty result adds no lines.
            If Not RsComent.DefaultView.EOF Then
                While Not RsComent.DefaultView.EOF
                    strMsg.Append(String.Concat(RsComent.DefaultView("UsrCad_pca").Value, ": ", RsComent.DefaultView("Comentario_pca").Value))
                    strMsg.AppendLine()
                    ' MoveNext must run on every pass; without it EOF never turns true and the
                    ' loop never ends.
                    RsComent.DefaultView.MoveNext()
                End While
            End If

            'retorna msg do email
            Return strMsg.ToString()

        Catch ex As Exception
            ' A bare Throw rethrows the original exception with its stack trace, so callers see
            ' the data-layer error unchanged.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Página: Email_GerenciarAutomaticoEnviarEmail.aspx
    ''' </summary>
    ''' <param name="intNumProsp"></param>
    ''' <param name="intNumGrlc"></param>
    ''' <param name="intNumPgr"></param>
    ''' <param name="intNumRlc"></param>
    ''' <param name="intNumAcomp"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function PreencheMensagemEmailComentarioAcompanhamentoemHTML(intNumProsp As Integer, intNumGrlc As Integer, intNumPgr As Integer, intNumRlc As Integer, intNumAcomp As Integer) As String
        '------------------------------------------------
        'Declaração de variáveis
        '------------------------------------------------
        Dim RsCampos As New ProspectAcomp
        ' The same set of recordsets as the plain-text builder, so both messages are built from
        ' identical queries and keys.
        Dim RsComent As ProspectComentAcomp
        Dim RsProspectAcomp As New GerProspect
        Dim RsAcompProspect As ProspectGrupoRelacionamento
        Dim RsRlc As New ProspectAgrupRelacionamento
        Dim RsProspect As New Prospect

        'Tratamento de erro
        Try

            'Criação de objetos
            Dim strMsg As Text.StringBuilder = New Text.StringBuilder

            '---------------------------------------
            '           Carrega recordsets
            '---------------------------------------
            'Pegar dados do movimento gerenciado
            RsCampos = RsProspectAcomp.ConsultarAcompanhamentoPorChave(intNumProsp, intNumGrlc, intNumPgr, intNumRlc, intNumAcomp)
            ' The flow mirrors the plain-text version line for line. Each text line becomes a div,
            ' and <br> replaces the blank lines.
            If Not RsCampos.DefaultView.EOF Then

                strMsg.Append("<div><b>Foi registrado um novo comentário em um acompanhamento do qual você faz parte (Responsável ou participante das interações)</b></div>")
                strMsg.Append("<br>")
                RsProspect = RsProspectAcomp.ConsultarProspectPorChave(intNumProsp)
                If Not RsProspect.DefaultView.EOF Then
                    ' Only the prospect name goes through CodificarHtml. The number is inserted
                    ' directly, since it comes from a numeric key column.
                    strMsg.Append("<div><b>Prospect:</b> &nbsp;" & RsCampos.DefaultView("NumProsp_ppa").Value & "&nbsp;-&nbsp;" & CodificarHtml(RsProspect.DefaultView("Nome_ppt").Value) & "</div>")
                End If


                ' Number and date fields are inserted unencoded, while user names (next line) are
                ' encoded. &nbsp; runs keep the spacing that the plain version gets from blanks.
                strMsg.Append("<div><b>Núm. acomp:</b> &nbsp;" & RsCampos.DefaultView("Num_ppa").Value & "&nbsp;&nbsp;&nbsp;&nbsp;  <b>Data do acompanhamento:</b> &nbsp;" & RsCampos.DefaultView("DataAcomp_ppa").Value & "</div>")
                strMsg.Append("<div><b>Usr. Cad:</b> &nbsp;" & CodificarHtml(RsCampos.DefaultView("UsrCad_ppa").Value) & " &nbsp;&nbsp;&nbsp;&nbsp;   <b>Data Cad:</b>&nbsp;" & RsCampos.DefaultView("DataCad_ppa").Value & "</div>")

                RsAcompProspect = RsProspectAcomp.ConsultarGrupoDeRelacionamentoDoProspect(intNumProsp, intNumGrlc, intNumPgr)

                If Not RsAcompProspect.DefaultView.EOF Then
                    ' The group description is encoded, so a value such as "A & B" is written as
                    ' "A &amp; B" in the HTML.
                    strMsg.Append("<div><b>Grupo de relacionamento:</b>&nbsp;" & CodificarHtml(RsAcompProspect.DefaultView("Descr_grlc").Value) & "</div>")
                End If

                'Consultar o relacionamento
                RsRlc = RsProspectAcomp.ConsultarAgrupRelacionamentoDoProspect(intNumProsp, intNumGrlc, intNumPgr, intNumRlc)

                If Not RsRlc.DefaultView.EOF Then
                    strMsg.Append("<div><b>Relacionamento:</b>&nbsp; " & CodificarHtml(RsRlc.DefaultView("Descr_rlc").Value) & "</div>")
                    ' The two breaks are added only when the relationship line exists. Without it,
                    ' the observation follows directly after the previous div.
                    strMsg.Append("<br><br>")
                End If

                strMsg.Append("<div><b>Observação:</b> &nbsp;")
                ' A null observation yields an empty div through CodificarHtml, rather than the
                ' text of a DBNull value.
                strMsg.Append(CodificarHtml(RsCampos.DefaultView("Obs_ppa").Value) & "</div>")
                strMsg.Append("<br><br>")
                strMsg.Append("<div><b>Comentários registrados no acompanhamento: </b></div>")
                strMsg.Append("<br>")

            End If

            '-----------------------------------------------------------
            'EXIBE OS COMENTÁRIOS DE ACORDO O PARAMETRO NA PÁGINA EMAIL
            '-----------------------------------------------------------
            RsComent = RsProspectAcomp.ConsultarComentarioAcompanhamentoPorChaveOrdenadoPorData(intNumProsp, intNumGrlc, intNumPgr, intNumRlc, intNumAcomp)

            If Not RsComent.DefaultView.EOF Then
                While Not RsComent.DefaultView.EOF
                    ' Both the user code and the comment text are encoded. Line breaks typed
                    ' inside a comment are not converted, so they collapse into spaces when the
                    ' HTML is rendered.
                    strMsg.Append("<div><b>" & CodificarHtml(RsComent.DefaultView("UsrCad_pca").Value) & ":</b>&nbsp; " & CodificarHtml(RsComent.DefaultView("Comentario_pca").Value) & "</div>")
                    strMsg.Append("<br>")
                    ' This advance is what lets the loop reach EOF.
                    RsComent.DefaultView.MoveNext()
                End While
            End If

            'retorna msg do email
            Return strMsg.ToString()

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Turns any recordset value into HTML-safe text. Shared, because it uses no instance state.
    ''' </summary>
    Private Shared Function CodificarHtml(valor As Object) As String
        ' Nothing and DBNull both give an empty string, so missing columns never reach CStr.
        If valor Is Nothing OrElse Convert.IsDBNull(valor) Then Return String.Empty
        ' Any other value is converted with CStr and then encoded by the framework. For example,
        ' "<b>" becomes "&lt;b&gt;".
        Return System.Net.WebUtility.HtmlEncode(CStr(valor))
    End Function

    ''' <summary>
    ''' Sends one comment notification for a follow-up, both as an internal mail and as an external
    ''' mail. strLogin is passed to both mail services for each message.
    ''' </summary>
    Public Sub EnviarEmailInternoExternoComentAcomp(intNumProsp As Integer, intNumGrlc As Integer, intNumPgr As Integer, intNumRlc As Integer, intNumAcomp As Integer, strLogin As String)
        Dim RsCampos As New ProspectAcomp
        ' A fresh GerProspect instance is used to call the two Private builders, which is allowed
        ' because they belong to the same class.
        Dim RsProspect As New GerProspect

        Try

            Dim strMsgComent As String
            Dim strMsgComentEmHTML As String
            ' Starts as an empty string, so if the follow-up row is missing, the participant loop
            ' below compares against "" and skips no one on that account.
            Dim strStCampoUsrCad As String = ""
            Dim strUsrCad As String

            Dim GerMailExterno As New GerMailExterno
            Dim GerMailInterno As New GerMailInterno
            Dim Email As New EmailMensagem
            Dim GerUsuarios As New GerUsuarios

            ' Both message forms are built before any recipient is looked up. Every recipient
            ' therefore gets the same content, and each builder runs its queries once.
            strMsgComent = RsProspect.PreencheMensagemEmailComentarioAcompanhamento(intNumProsp, intNumGrlc, intNumPgr, intNumRlc, intNumAcomp)
            strMsgComentEmHTML = RsProspect.PreencheMensagemEmailComentarioAcompanhamentoemHTML(intNumProsp, intNumGrlc, intNumPgr, intNumRlc, intNumAcomp)

            '-------------------------
            'ENVIAR EMAIL PARA O RESPONSÁVEL DO ACOMPANHAMENTO
            'E PARA OS DEMAIS RESPONSÁVEIS DOS RELAC
            '------------------------------------------------
            'Pegar o código do usuário que cadastrou o acompanhamento.
            '------------------------------------
            RsCampos = RsProspect.ConsultarAcompanhamentoPorChave(intNumProsp, intNumGrlc, intNumPgr, intNumRlc, intNumAcomp)

            ' The creator is notified only when the follow-up exists; the participant loop further
            ' down runs either way.
            If Not RsCampos.DefaultView.EOF Then

                ' UsrCad_ppa holds the user code of whoever registered the follow-up. It is the
                ' key for the internal mail and for the user lookup that finds the address.
                strUsrCad = CStr(RsCampos.DefaultView("UsrCad_ppa").Value)

                'Armazenar o código que iremos enviar email interno.
                '---------------------------------------------------
                GerMailInterno.GerarMailInterno(strMsgComent.ToString, strUsrCad, strLogin, DateTime.Now, "")

                '----------------------
                'E-mail do usuário cad:
                '----------------------

                'Se tem e-mail
                '-------------
                strStCampoUsrCad = CStr(GerUsuarios.ConsultarUsuarioPorChave(strUsrCad).Email_usr)
                ' The internal mail above is generated even when the creator has no address; only
                ' the external mail depends on a non-empty Email_usr.
                If Not String.IsNullOrEmpty(strStCampoUsrCad) Then
                    Email.AddDestinatario(strStCampoUsrCad)
                    'Propriedades adicionais do email 
                    Email.ConteudoEmHtml = True
                    Email.Conteudo = strMsgComentEmHTML
                    ' The HTML body is sent through the user-type mail account, with strLogin
                    ' passed along.
                    GerMailExterno.EnviarEmailExterno(Email, EmailSmtpServidor.TipoContaEmail.Usuario, strLogin)
                End If
            End If

            Dim RsParc As Recordset
            Dim strStCampoUsrPar As String

            ' DISTINCT in the query means each user who commented appears once, however many
            ' comments they wrote.
            RsParc = RsProspect.ConsultarUsuarioDistintoComentariosAcompanhamento(intNumProsp, intNumGrlc, intNumPgr, intNumRlc, intNumAcomp)
            While Not RsParc.EOF
                '--------------------------
                'E-mail do usuário parc:
                '--------------------------
                'Se tem e-mail
                '-------------
                strStCampoUsrPar = CStr(GerUsuarios.ConsultarUsuarioPorChave(CStr(RsParc.Fields("UsrCad_pca").Value)).Email_usr)
                ' Commenters with no address are skipped, as are those whose address equals the
                ' creator's, so the creator is not mailed twice. Unlike the creator, a commenter
                ' with no address also gets no internal mail, because the internal mail sits
                ' inside this test.
                If Not String.IsNullOrEmpty(strStCampoUsrPar) And strStCampoUsrCad <> strStCampoUsrPar Then
                    GerMailInterno.GerarMailInterno(strMsgComent.ToString, CStr(RsParc.Fields("UsrCad_pca").Value), strLogin, DateTime.Now, "")
                    ' A new message object is created for each participant, so recipients from
                    ' earlier passes are not carried into this send.
                    Email = New EmailMensagem
                    Email.AddDestinatario(strStCampoUsrPar)
                    'Propriedades adicionais do email 
                    Email.ConteudoEmHtml = True
                    Email.Conteudo = strMsgComentEmHTML

                    GerMailExterno.EnviarEmailExterno(Email, EmailSmtpServidor.TipoContaEmail.Usuario, strLogin)
                End If
                ' Advancing here on every row, whether or not mail was sent, is what ends the
                ' loop.
                RsParc.MoveNext()
            End While

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Consultar todos os usuários que possui comentários registrados nos acompanhamentos
    ''' </summary>
    ''' <param name="intNumProsp"></param>
    ''' <param name="intNumAcomp"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ConsultarUsuarioDistintoComentariosAcompanhamento(intNumProsp As Integer, intNumGrlc As Integer, intNumPgr As Integer, intNumRlc As Integer, intNumAcomp As Integer) As Recordset
        'Criar objetos
        Dim ComentAcomp As New ProspectComentAcomp
        ' The query text is built by concatenating the five integer keys, so no parameter list is
        ' passed to LoadSqlRecordset.
        Dim strSQL As New Text.StringBuilder

        Try

            ' DISTINCT on UsrCad_pca returns one row per commenting user.
            strSQL.AppendLine("SELECT DISTINCT UsrCad_pca ")
            strSQL.AppendLine("FROM   ProspectComentAcomp ")
            ' The five conditions select the comments of a single follow-up, identified by
            ' prospect, group, group sequence, relationship and follow-up number.
            strSQL.AppendLine("WHERE  NumProsp_ppa = " & intNumProsp)
            strSQL.AppendLine("       AND NumGrlc_pca = " & intNumGrlc)
            strSQL.AppendLine("       AND NumPpa_pca = " & intNumAcomp)
            strSQL.AppendLine("       AND NumPgr_pca = " & intNumPgr)
            strSQL.AppendLine("       AND NumRlc_pca = " & intNumRlc)

            ' A raw ADO Recordset is returned, so callers move through it with EOF, MoveNext and
            ' Fields, as the sender does.
            Return ComentAcomp.LoadSqlRecordset(strSQL.ToString(), Nothing, CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try

    End Function
#End Region

    ''' <summary>
    ''' Returns at most one row holding the highest Num_pca for the follow-up. It returns no rows
    ''' when the follow-up has no comments yet.
    ''' </summary>
    Public Function ConsultarUltimoCodigoComentario(intNumProsp As Integer, intNumGrlc As Integer, intNumPgr As Integer, intNumRlc As Integer, intNumAcomp As Integer) As Recordset

        Try

            Dim strSQL As New Text.StringBuilder
            Dim objComent As New ProspectComentAcomp

            ' The keys are bound as named parameters; each dictionary key must match an @ name in
            ' the query below.
            Dim parametros As New System.Collections.Specialized.ListDictionary
            parametros.Add(ProspectComentAcomp.Parameters.NumProsp_ppa, intNumProsp)
            parametros.Add(ProspectComentAcomp.Parameters.NumGrlc_pca, intNumGrlc)
            parametros.Add(ProspectComentAcomp.Parameters.NumPgr_pca, intNumPgr)
            parametros.Add(ProspectComentAcomp.Parameters.NumRlc_pca, intNumRlc)
            parametros.Add(ProspectComentAcomp.Parameters.NumPpa_pca, intNumAcomp)

            'Consulta que pega o último número de comentário do acompanhamento
            strSQL.Append("SELECT TOP 1 Num_pca FROM ProspectComentAcomp WHERE NumProsp_ppa = @NumProsp_ppa AND NumGrlc_pca = @NumGrlc_pca AND NumPgr_pca = @NumPgr_pca AND NumRlc_pca = @NumRlc_pca AND NumPpa_pca = @NumPpa_pca ORDER BY Num_pca DESC")

            Return objComent.LoadSqlRecordset(strSQL.ToString(), parametros, CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw

        End Try
    End Function

    ''' <summary>
    ''' Inserir um grupo de relacionamento bo Prospect na ProspectGrupoRelacionamento.
    ''' </summary>
    ''' <param name="InfoProspGrupoRel"></param>
    ''' <returns></returns>
    ''' <remarks>Página: ProspectGrupoRelacionamentoGravar.aspx</remarks>
    Public Function InserirGrupoRelacionamentoDoProspect(InfoProspGrupoRel As ProspectGrupoRelacionamentoInfo) As Integer

        ' Holds the computed sequence and is also the return value, so the caller learns which
        ' number was assigned.
        Dim intNum As Integer

        Try

            Using GrupoRel As New ProspectGrupoRelacionamento
                'Vamos pegar o maior numero
                GrupoRel.Aggregate.Num_pgr.Function = AggregateParameter.Func.Max
                GrupoRel.Aggregate.Num_pgr.Alias = "MaxProspGrupoRel"

                'Clausula where para pegar todos os proximos registros
                GrupoRel.Where.NumProsp_pgr.Value = InfoProspGrupoRel.NumProsp_pgr
                GrupoRel.Where.NumGrlc_pgr.Value = InfoProspGrupoRel.NumGrlc_pgr

                'Carrega os dados
                GrupoRel.Query.Load("AND")

                'Analisar e colocar o proximo numero para inserir o registro
                'Se nao existir o sequencia sera 1, caso contrario sera o proximo
                If GrupoRel.IsColumnNull("MaxProspGrupoRel") Then
                    intNum = 1
                Else
                    ' Otherwise the next number is the current maximum plus one. For example,
                    ' existing 1, 2 and 4 give 5.
                    intNum = GrupoRel.DefaultView("MaxProspGrupoRel").Value + 1
                End If

                'Executa insert
                Using ProspGrupoRel As New ProspectGrupoRelacionamento
                    ' The assigned number is written into the caller's info object before the
                    ' insert, so the inserted row and the caller both carry it.
                    InfoProspGrupoRel.Num_pgr = intNum

                    ' The insert runs on a separate object from the one used for the MAX query.
                    ProspGrupoRel.Insert(InfoProspGrupoRel)
                End Using

                Return intNum
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Altera um grupo de relacionamento bo Prospect na ProspectGrupoRelacionamento.
    ''' </summary>
    ''' <param name="InfoProspGrupoRel"></param>
    ''' <remarks>Página: ProspectGrupoRelacionamentoGravar.aspx</remarks>
    Public Sub AlterarGrupoRelacionamentoDoProspect(InfoProspGrupoRel As ProspectGrupoRelacionamentoInfo)
        Try

            Using GrupoRel As New ProspectGrupoRelacionamento
                ' Alter writes the given info object, so its key fields must already identify an
                ' existing group row.
                GrupoRel.Alter(InfoProspGrupoRel)
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ExcluirGrupoRelacionamentoDoProspect(intNumProsp As Integer, intNumGrupo As Integer, intNum As Integer)
        Try

            Dim ProspGrup As New ProspectGrupoRelacionamento
            ' The arguments are passed as group, prospect, number, which is a different order from
            ' this method's own parameters.
            ProspGrup.Delete(intNumGrupo, intNumProsp, intNum)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Gerencia a gravação do grupo de relacionamento.
    ''' </summary>
    ''' <param name="InfoProspGrupoRel"></param>
    ''' <returns></returns>
    ''' <remarks>Página: ProspectGrupoRelacionamentoGravar.aspx</remarks>
    Public Function GerenciarGravacaoGrupoRelacionamentoDoProspect(InfoProspGrupoRel As ProspectGrupoRelacionamentoInfo) As Integer
        ' Group-type manager, used to read the relationships defined for the group type. It is
        ' disposed in the inner Finally.
        Dim objGerProspGrupoRel As GerGrupoRelacionamento
        Dim RsRlc As Relacionamento
        Dim InfoProspAgrupRel As ProspectAgrupRelacionamentoInfo

        ' The transaction manager is per thread, so every insert and alter made below, including
        ' those in the helper methods, joins this one transaction.
        Dim tm As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
        Try
            ' Starts the unit of work; it is committed only after all group and relationship
            ' writes succeed.
            tm.BeginTransaction()

            objGerProspGrupoRel = New GerGrupoRelacionamento()

            Try

                'Se o grupo não existe
                If InfoProspGrupoRel.Num_pgr.Equals(0) Then

                    'Inserir grupo
                    InfoProspGrupoRel.Num_pgr = InserirGrupoRelacionamentoDoProspect(InfoProspGrupoRel)

                    'Inserir os relacionamentos da ProspectAgrupRelacinamento
                    'Preparar o RS de relacionamentos
                    RsRlc = New Repositorio.Relacionamento
                    'Consultar os relacionamento por grupo
                    RsRlc = objGerProspGrupoRel.ConsultarRelacionamentoPorGrupo(InfoProspGrupoRel.NumGrlc_pgr)

                    ' A null result is treated as no template relationships, so only the group row
                    ' is inserted.
                    If Not RsRlc Is Nothing Then
                        'Varra o RS
                        While Not RsRlc.DefaultView.EOF
                            'Polular o info da ProspectAgrupRelac
                            InfoProspAgrupRel = New ProspectAgrupRelacionamentoInfo
                            'Se tempo_rlc diferente de Null
                            If Not CType(RsRlc.DefaultView.Fields("Tempo_rlc").Value, Object).Equals(DBNull.Value) OrElse
                               CType(RsRlc.DefaultView.Fields("Tempo_rlc").Value, Object).Equals(0) Then
                                ' Any non-null Tempo_rlc is taken as a number of days from today.
                                ' For example, Tempo_rlc 10 on 1 March gives a planned date of 11
                                ' March; a null Tempo_rlc leaves the planned date null.
                                InfoProspAgrupRel.DataPrev_par = DateAdd(DateInterval.Day, Double.Parse(CStr(RsRlc.DefaultView.Fields("Tempo_rlc").Value)), Now.Date)
                            Else
                                InfoProspAgrupRel.SetColumnNull("DataPrev_par")
                            End If

                            InfoProspAgrupRel.NumProsp_par = InfoProspGrupoRel.NumProsp_pgr
                            InfoProspAgrupRel.NumGrlc_par = InfoProspGrupoRel.NumGrlc_pgr
                            ' The relationship is tied to the sequence just assigned by
                            ' InserirGrupoRelacionamentoDoProspect, so the group must be inserted
                            ' first.
                            InfoProspAgrupRel.NumPgr_par = InfoProspGrupoRel.Num_pgr
                            InfoProspAgrupRel.NumRlc_par = RsRlc.DefaultView.Fields("Num_rlc").Value
                            ' New relationships start with type 0 and no end date, and are stamped
                            ' with today's date and the group's registering user.
                            InfoProspAgrupRel.Tipo_par = 0
                            InfoProspAgrupRel.SetColumnNull("DataFim_par")
                            InfoProspAgrupRel.DataCad_par = Now.Date
                            InfoProspAgrupRel.UsrCad_par = InfoProspGrupoRel.UsrCad_pgr

                            'Inserir o relacionamento
                            InserirAgrupRelacionamentoDoProspect(InfoProspAgrupRel)

                            'Vá para o próximo item
                            RsRlc.DefaultView.MoveNext()
                        End While
                    End If

                    If Not RsRlc Is Nothing Then
                        ' The template recordset is disposed once it has been read.
                        RsRlc.Dispose()
                        RsRlc = Nothing
                    End If

                Else
                    'Senao Alterar grupo de relacionamento
                    AlterarGrupoRelacionamentoDoProspect(InfoProspGrupoRel)

                    '*** Amarrela a data fim para o relacionamento ***
                    If Not InfoProspGrupoRel.IsColumnNull("DataFim_pgr") Then
                        'Consultar AgrupRelac sem data fim.
                        Dim RsAgRlc As New ProspectAgrupRelacionamento
                        ' Only relationships of this group that still have no end date are read.
                        ' Rows that were already closed keep their original end date.
                        RsAgRlc = ConsultarAgrupRelacionamentoDoProspectSemDataFim(InfoProspGrupoRel.NumProsp_pgr,
                                                        InfoProspGrupoRel.NumGrlc_pgr, InfoProspGrupoRel.Num_pgr)
                        'Varre o rs dos relacionamentos do grupo
                        If Not RsAgRlc Is Nothing Then
                            While Not RsAgRlc.DefaultView.EOF
                                'Colocar data fim nos itens de agrupRelac
                                InfoProspAgrupRel = New ProspectAgrupRelacionamentoInfo

                                'Carregar dados de chave nos itens do info do AgrupRelac
                                InfoProspAgrupRel.NumProsp_par = RsAgRlc.DefaultView("NumProsp_par").Value
                                ' The key fields are copied from the stored row, so the alter call
                                ' targets that exact relationship.
                                InfoProspAgrupRel.NumGrlc_par = RsAgRlc.DefaultView("NumGrlc_par").Value
                                InfoProspAgrupRel.NumPgr_par = RsAgRlc.DefaultView("NumPgr_par").Value
                                InfoProspAgrupRel.NumRlc_par = RsAgRlc.DefaultView("NumRlc_par").Value
                                InfoProspAgrupRel.Tipo_par = RsAgRlc.DefaultView("Tipo_par").Value
                                'Carregar necessário
                                InfoProspAgrupRel.DataFim_par = Now.Date
                                ' The planned date, registration date and user are copied from the
                                ' stored row, so the values passed on keep them and only the end
                                ' date changes to today.
                                InfoProspAgrupRel.DataPrev_par = RsAgRlc.DefaultView("DataPrev_par").Value
                                InfoProspAgrupRel.DataCad_par = RsAgRlc.DefaultView("DataCad_par").Value
                                InfoProspAgrupRel.UsrCad_par = RsAgRlc.DefaultView("UsrCad_par").Value
                                'Executar alteração
                                AlterarAgrupRelacionamentoDoProspect(InfoProspAgrupRel)

                                'próximo
                                RsAgRlc.DefaultView.MoveNext()
                            End While
                        End If

                        ' The open-relationship recordset is disposed after the loop.
                        If Not RsAgRlc Is Nothing Then
                            RsAgRlc.Dispose()
                            RsAgRlc = Nothing
                        End If
                    End If
                End If

            Finally
                ' The null-conditional call disposes the group-type manager on every path,
                ' including exceptions, which then reach the outer Catch.
                objGerProspGrupoRel?.Dispose()

            End Try

            ' Commit is reached only when the whole insert or alter branch finishes without an
            ' exception.
            tm.CommitTransaction()
            ' Returns the newly assigned sequence for a new group, or the unchanged one for an
            ' existing group.
            Return InfoProspGrupoRel.Num_pgr

        Catch ex As Exception
            ' Any failure rolls back the group row and all relationship rows together before the
            ' exception is rethrown.
            tm.RollbackTransaction()
            Throw
        End Try
    End Function


End Class
