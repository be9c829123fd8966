' Manages prospect records: it numbers and inserts them, alters them, deletes them with their
' dependent data, and queries them by key, by repeated phone or e-mail, or by part of an e-mail.
' Inserts and alterations each write an LGPD audit entry after the database call succeeds. The
' private notice builders call the repeated-phone or repeated-e-mail query to list the other
' prospects that share the contact. They then call ConsultarResponsavelComLogin to find the user
' logins of the responsibles and queue one internal mail per login through GerMailInterno. Each
' method rethrows any exception unchanged.
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports System.Data

<ComClass()>
Partial Public Class GerProspect
    Implements IDisposable

#Region "Métodos privados"

    ''' <summary>
    ''' Builds a notice about the phone DDD_ptl/Fone_ptl being shared with other prospects and
    ''' queues it for each responsible with a user login. Nothing is sent when no other prospect
    ''' matches.
    ''' </summary>
    Private Sub EnviarAvisoResponsavelTel(Num_ppt As Integer, Nome_ppt As String, DDD_ptl As String, Fone_ptl As String, strResponsavel As String, strLogin As String, shtIncrementoEmSegundos As Int16)
        Try
            Dim strTexto As New StringBuilder
            Dim objProsp As New Prospect

            ' Excludes Num_ppt itself, so a row count of zero means the phone is not repeated.
            objProsp = ConsultarProspectComFoneRepetido(Num_ppt, DDD_ptl, Fone_ptl)

            Dim _GerPessoas As New GerPessoas

            If objProsp.RowCount = 0 Then
                'não tem nenhum prospect para emitir aviso                
            Else
                'Prepara o texto do e-mail para enviar a informações necessárias
                strTexto.Append("Foi encontrado o mesmo telefone cadastrado em mais de um prospect.")
                strTexto.AppendLine()
                strTexto.AppendLine()
                strTexto.Append("TELEFONE: " & DDD_ptl & " " & Fone_ptl)
                strTexto.AppendLine()
                strTexto.Append("PROSPECT: " & Nome_ppt & "  ")
                ' An empty responsible name is printed as "Sem responsável" instead of leaving the
                ' label blank.
                If strResponsavel = "" Then
                    strTexto.Append("RESPONSÁVEL: " & "Sem responsável")
                Else
                    strTexto.Append("RESPONSÁVEL: " & strResponsavel)
                End If
                strTexto.AppendLine()
                strTexto.Append("DATA CADASTRO: " & Date.Today.ToString("dd/MM/yyyy") & " - HORA CADASTRO: " & DateTime.Now.ToString("HH:mm:ss"))
                strTexto.AppendLine()
                strTexto.AppendLine()
                strTexto.Append("Telefone existente no(s) seguinte(s) prospect(s): ")
                strTexto.AppendLine()

                ' One line per other prospect that shares the phone; the query already replaces a
                ' missing responsible name with "Sem responsável".
                While Not objProsp.DefaultView.EOF
                    strTexto.Append("PROSPECT: " & objProsp.DefaultView.Fields("Num_ppt").Value & " " & objProsp.DefaultView.Fields("Nome_ppt").Value)
                    strTexto.Append(" RESPONSÁVEL: " & objProsp.DefaultView.Fields("Nome_pes").Value)
                    strTexto.AppendLine()
                    objProsp.DefaultView.MoveNext()
                End While

                strTexto.AppendLine()
                strTexto.AppendLine()
                strTexto.Append("Ps.: Essa mensagem é enviada automaticamente pelo sistema, ")
                strTexto.Append("ao ser cadastrado novos telefones e o mesmo já existir ")
                strTexto.Append("em outros prospect.")

                'Consultar Responsável com Login
                objProsp = New Prospect
                ' This lookup filters only by DDD and phone, not by prospect number, so the
                ' responsible of the prospect being saved also receives the notice when they have
                ' a login.
                objProsp = ConsultarResponsavelComLogin(DDD_ptl, Fone_ptl)

                Dim objGerMailInterno As New GerMailInterno

                ' Each recipient gets a later scheduled time. With shtIncrementoEmSegundos = 30
                ' and three logins, the mails are stamped now+30 s, now+60 s and now+90 s.
                Dim dteProximoIncremento As DateTime = DateTime.Now()
                While Not objProsp.DefaultView.EOF
                    dteProximoIncremento = dteProximoIncremento.AddSeconds(shtIncrementoEmSegundos)
                    ' The same message text is sent to every login; strLogin is passed as the
                    ' sender.
                    objGerMailInterno.GerarMailInterno(strTexto.ToString,
                        objProsp.DefaultView.Fields("Login_usr").Value, strLogin, dteProximoIncremento, "")

                    objProsp.DefaultView.MoveNext()
                End While
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as the phone notice, but keyed on an exact match of Email_ppt against the other
    ''' prospects.
    ''' </summary>
    Private Sub EnviarAvisoResponsavelEmail(Num_ppt As Integer, Nome_ppt As String, Email_ppt As String, strResponsavel As String, strLogin As String, shtIncrementoEmSegundos As Int16)
        Try
            Dim strTexto As New StringBuilder
            Dim objProsp As New Prospect

            ' Prospect Num_ppt is left out, so only other prospects with this e-mail are counted.
            objProsp = ConsultarProspectComEmailRepetido(Num_ppt, Email_ppt)

            If objProsp.RowCount = 0 Then
                'não tem nenhum prospect para emitir aviso
            Else
                'Prepara o texto do e-mail para enviar a informações necessárias
                strTexto.Append("Foi encontrado o mesmo e-mail cadastrado em mais de um prospect.")
                strTexto.AppendLine()
                strTexto.AppendLine()
                strTexto.Append("EMAIL: " & Email_ppt & " ")
                strTexto.AppendLine()
                strTexto.Append("PROSPECT: " & Nome_ppt & "  ")
                If strResponsavel = "" Then
                    strTexto.Append("RESPONSÁVEL: " & "Sem responsável")
                Else
                    strTexto.Append("RESPONSÁVEL: " & strResponsavel)
                End If
                strTexto.AppendLine()
                strTexto.Append("DATA CADASTRO: " & Date.Today.ToString("dd/MM/yyyy") & " - HORA CADASTRO: " & DateTime.Now.ToString("HH:mm:ss"))
                strTexto.AppendLine()
                strTexto.AppendLine()
                strTexto.Append("E-mail(s) existente(s) no(s) seguinte(s) prospect(s): ")
                strTexto.AppendLine()

                While Not objProsp.DefaultView.EOF
                    strTexto.Append("PROSPECT: " & objProsp.DefaultView.Fields("Num_ppt").Value & " " & objProsp.DefaultView.Fields("Nome_ppt").Value)
                    strTexto.Append(" RESPONSÁVEL: " & objProsp.DefaultView.Fields("Nome_pes").Value)
                    strTexto.AppendLine()
                    objProsp.DefaultView.MoveNext()
                End While
                strTexto.AppendLine()
                strTexto.AppendLine()
                strTexto.Append("Ps.: Essa mensagem é enviada automaticamente pelo sistema, ")
                strTexto.Append("ao ser cadastrado novos e-mails e o mesmo já existir ")
                strTexto.Append("em outros prospect.")

                'Consultar Responsável com Login
                objProsp = New Prospect
                ' Picks the e-mail overload of ConsultarResponsavelComLogin, which matches every
                ' prospect with this e-mail, including the one being saved.
                objProsp = ConsultarResponsavelComLogin(Email_ppt)

                Dim objGerMailInterno As New GerMailInterno

                Dim dteProximoIncremento As DateTime = DateTime.Now()
                While Not objProsp.DefaultView.EOF
                    ' Stepping the time before each send means even the first mail is scheduled
                    ' one increment after now.
                    dteProximoIncremento = dteProximoIncremento.AddSeconds(shtIncrementoEmSegundos)
                    objGerMailInterno.GerarMailInterno(strTexto.ToString,
                        objProsp.DefaultView.Fields("Login_usr").Value, strLogin, dteProximoIncremento, "")

                    objProsp.DefaultView.MoveNext()
                End While

            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when a prospect other than Num_ppt has exactly CPF_ppt. The two conditions are
    ''' combined with AND.
    ''' </summary>
    Private Function ExisteCPF_CNPJProspect(Num_ppt As Integer, CPF_ppt As String) As Boolean
        Try
            Dim objProspect As New Prospect
            objProspect.Where.Num_ppt.Operator = WhereParameter.Operand.Different
            objProspect.Where.Num_ppt.Value = Num_ppt

            objProspect.Where.CPF_ppt.Value = CPF_ppt
            objProspect.Query.Load("AND")

            If objProspect.RowCount > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Métodos para prospects - GerProspect"

    ''' <summary>
    ''' Assigns the next prospect number as the current maximum plus one, inserts the row and logs
    ''' the inclusion. Returns the number that was assigned.
    ''' </summary>
    Public Function InserirProspect(Info As ProspectInfo) As Integer
        Try
            Dim iMaxNum_ppt As Integer
            Dim obj As New Prospect

            ' Loads only MAX(Num_ppt) under the alias MaxProsp instead of reading the whole table.
            obj.Aggregate.Num_ppt.Function = AggregateParameter.Func.Max
            obj.Aggregate.Num_ppt.Alias = "MaxProsp"
            obj.Query.Load("AND")

            ' A NULL maximum means the table has no prospects, so numbering starts at 1. Otherwise
            ' a maximum of 41 gives 42.
            If obj.IsColumnNull("MaxProsp") Then
                iMaxNum_ppt = 1
            Else
                iMaxNum_ppt = obj.DefaultView.Fields("MaxProsp").Value + 1
            End If

            ' A fresh Prospect is used for the insert so the aggregate query state does not carry
            ' over into it.
            obj = New Prospect

            ' The computed number is written back into Info, so the caller's object and the audit
            ' entry both carry it.
            Info.Num_ppt = iMaxNum_ppt
            obj.Insert(Info)

            Using ObjLogAuditoriaLgpd = New LogAuditoriaLgpd()
                ObjLogAuditoriaLgpd.GravarLog(DAL.DataContext.LgpdOperacao.Inclusao, ContextoUsoLGPD.CadastroProspects, Info.Num_ppt)
            End Using

            Return iMaxNum_ppt
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Alters the prospect from Info and then logs the change under Info.Num_ppt. If Alter throws,
    ''' no audit entry is written.
    ''' </summary>
    Public Sub AlterarProspect(Info As ProspectInfo)
        Try
            Dim obj As New Prospect
            obj.Alter(Info)

            Using ObjLogAuditoriaLgpd = New LogAuditoriaLgpd()
                ObjLogAuditoriaLgpd.GravarLog(DAL.DataContext.LgpdOperacao.Alteracao, ContextoUsoLGPD.CadastroProspects, Info.Num_ppt)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ' Repeat of EnumExcluirProspect in GerProspect.18.vb, numbered as the API's model and client read it.
#If False Then
    Public Enum EnumExcluirProspect
        Excluido
        ErrorPropostaVenda
        ErrorGrupoRelacionamento
    End Enum
#End If

    ''' <summary>
    ''' Refuses deletion while the prospect is in a relationship group or on a sales proposal,
    ''' checking in that order. Otherwise it cleans up queue entries and dependent data and deletes
    ''' the prospect, all in one transaction.
    ''' </summary>
    Public Function ExcluirProspect(Num_ppt As Integer) As EnumExcluirProspect

        Dim objGerPropostaVenda As New GerPropostaVenda
        Dim _GerLocalAtendimentoFila As New GerLocalAtendimentoFila
        Dim _LocalAtendimentoFilaCorretor As New LocalAtendimentoFilaCorretor
        Dim objProspect As New Prospect
        Dim _GerAnexo As New GerAnexo

        ' These checks run before the transaction starts, so a refusal changes nothing and returns
        ' a status instead of throwing.
        If (ConsultarGrupoDeRelacionamentoSemEmpresaObra(Num_ppt, True, EnumVisaoProsp.Todos).DefaultView.EOF = False) Then
            Return EnumExcluirProspect.ErrorGrupoRelacionamento
        End If

        If objGerPropostaVenda.ConsultarPropostaClientesPorNumCliente(Num_ppt).DefaultView.EOF = False Then
            Return EnumExcluirProspect.ErrorPropostaVenda
        End If

        Dim transaction As DAL.TransactionMgr
        ' The transaction manager is bound to the current thread, so the deletions called below
        ' join the same transaction.
        transaction = DAL.TransactionMgr.ThreadTransactionMgr()
        Try

            transaction.BeginTransaction()

            ' Fetches every broker-queue entry that references this prospect, whatever the stand
            ' or queue status.
            _LocalAtendimentoFilaCorretor = _GerLocalAtendimentoFila.ConsultarLocalAtendimentoFilaCorretorPorProspect(GerLocalAtendimentoFila.EnumOrderFilaCorretor.ChaveStand,
                                                                                                                      GerLocalAtendimentoFila.EnumConsultaStatusStand.Todos,
                                                                                                                      GerLocalAtendimentoFila.EnumConsultaStatusStandFilaCorretor.Todos,
                                                                                                                      Num_ppt)

            Do Until _LocalAtendimentoFilaCorretor.DefaultView.EOF

                ' Queue entries registered today release the broker to the end of the queue. Entries
                ' from earlier days are kept but repointed to -1 instead of this prospect.
                If CDate(_LocalAtendimentoFilaCorretor.DefaultView.Fields(_LocalAtendimentoFilaCorretor.ColumnNamesCOM.DataCadStd_sfc).Value) = Date.Today Then
                    ' An entry dated today is released through LiberarCorretorFila, using its
                    ' stand number, registration date and person code as the key.
                    _GerLocalAtendimentoFila.LiberarCorretorFila(_LocalAtendimentoFilaCorretor.DefaultView.Fields(_LocalAtendimentoFilaCorretor.ColumnNamesCOM.NumStd_sfc).Value,
                                                                 _LocalAtendimentoFilaCorretor.DefaultView.Fields(_LocalAtendimentoFilaCorretor.ColumnNamesCOM.DataCadStd_sfc).Value,
                                                                 _LocalAtendimentoFilaCorretor.DefaultView.Fields(_LocalAtendimentoFilaCorretor.ColumnNamesCOM.CodPes_sfc).Value)
                Else

                    ' An older entry keeps its history, and only its prospect reference changes to
                    ' -1.
                    _GerLocalAtendimentoFila.AlterarProspectLocalAtendimentoFilaCorretor(_LocalAtendimentoFilaCorretor.DefaultView.Fields(_LocalAtendimentoFilaCorretor.ColumnNamesCOM.NumStd_sfc).Value,
                                                                                         _LocalAtendimentoFilaCorretor.DefaultView.Fields(_LocalAtendimentoFilaCorretor.ColumnNamesCOM.DataCadStd_sfc).Value,
                                                                                         _LocalAtendimentoFilaCorretor.DefaultView.Fields(_LocalAtendimentoFilaCorretor.ColumnNamesCOM.CodPes_sfc).Value,
                                                                                         -1)
                End If

                _LocalAtendimentoFilaCorretor.DefaultView.MoveNext()

            Loop

            ' Dependent data is removed before the prospect row itself. Because it all happens in
            ' this transaction, a failure in any step undoes every step.
            ExcluirProspectHistoricoRespons(Num_ppt)

            ExcluirProspectTel(Num_ppt)

            ExcluirPretensoesProspect(Num_ppt)

            ExcluirDocumentosProspect(Num_ppt)
            ExcluirDependentesProspect(Num_ppt)
            ExcluirDadosAdicionais(Num_ppt)

            ' Attachments are found by the text key "PROSPECT " plus the number, e.g. "PROSPECT
            ' 42" for prospect 42.
            _GerAnexo.ExcluirAnexos("PROSPECT " & Num_ppt, 0, True, Nothing)

            ExcluirEnderecoProspect(Num_ppt)
            ' The prospect's LGPD audit entries are also deleted inside the same transaction.
            ExcluirLogAuditoriaLGPDProspect(Num_ppt)

            objProspect.Delete(Num_ppt)

            transaction.CommitTransaction()

            ' The function result is set through its name. It is reached only when the commit
            ' succeeds.
            ExcluirProspect = EnumExcluirProspect.Excluido

        Catch ex As Exception
            ' Any failure after BeginTransaction rolls back every change made above and then
            ' rethrows, so the caller sees an exception rather than a status.
            transaction.RollbackTransaction()
            Throw
        End Try
    End Function

    Public Function ConsultarProspectPorChave(Num_ppt As Integer) As Prospect
        Try
            Dim obj As New Prospect
            ' Loads the single row whose primary key is Num_ppt into a new Prospect.
            obj.LoadByPrimaryKey(Num_ppt)
            Return obj
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists prospects other than Num_ppt that share the phone, returning number, name and
    ''' responsible name.
    ''' </summary>
    Public Function ConsultarProspectComFoneRepetido(Num_ppt As Integer, DDD_ptl As String, Fone_ptl As String) As Prospect
        Try
            Dim obj As New Prospect

            obj.Query.AddResultColumn("Num_ppt")
            obj.Query.AddResultColumn("Nome_ppt")
            ' The left join on Pessoas can leave Nome_pes NULL, so ISNULL puts "Sem responsável"
            ' in its place under the same column name.
            obj.Query.AddResultColumn("ISNULL(Nome_pes,'Sem responsável')", "Nome_pes")

            Dim _ProspectTel As New ProspectTel
            ' The inner join keeps only prospects that have at least one ProspectTel row.
            obj.Joins.Add("ProspectTel", DAL.JoinParameter.enumJoinType.InnerJoin)
            obj.Joins("ProspectTel").Num_ppt.JoinColumn = "NumProsp_ptl"

            obj.Joins.Add("Pessoas", DAL.JoinParameter.enumJoinType.LeftJoin)
            obj.Joins("Pessoas").CodPesRespons_ppt.JoinColumn = "Cod_pes"

            Dim _PesTel As New PesTel

            obj.Joins.Add("PesTel", DAL.JoinParameter.enumJoinType.LeftJoin)
            ' Joins PesTel through CodPes_ppt to Pes_tel, so the match can also come from a phone
            ' stored in PesTel.
            obj.Joins("PesTel").CodPes_ppt.JoinColumn = "Pes_tel"

            ' The parentheses keep the OR on Fone_tel from escaping into the Num_ppt condition
            ' that is ANDed after them.
            obj.Query.OpenParenthesis()
            _ProspectTel.Where.DDD_ptl.Value = DDD_ptl

            obj.Query.AddWhereParemeter(_ProspectTel.Where.DDD_ptl)
            _ProspectTel.Where.Fone_ptl.Value = Fone_ptl

            obj.Query.AddWhereParemeter(_ProspectTel.Where.Fone_ptl)

            ' Adds an OR alternative that matches PesTel.Fone_tel against the same number, without
            ' a DDD.
            obj.Query.AddWhereParemeter(DAL.WhereParameter.Conj.Or_, "Fone_tel",
                                        SqlDbType.VarChar, DAL.WhereParameter.Operand.Equal, _ProspectTel.Where.Fone_ptl.Value)

            obj.Query.CloseParenthesis()

            ' The prospect being checked is excluded from its own duplicate list.
            obj.Where.Num_ppt.Operator = WhereParameter.Operand.Different
            obj.Where.Num_ppt.Value = Num_ppt


            obj.Query.Load("AND")
            Return obj

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists prospects other than Num_ppt whose Email_ppt equals the given e-mail, with the
    ''' responsible name or "Sem responsável".
    ''' </summary>
    Public Function ConsultarProspectComEmailRepetido(Num_ppt As Integer, Email_ppt As String) As Prospect
        Try
            Dim obj As New Prospect
            obj.Query.AddResultColumn("Num_ppt")
            obj.Query.AddResultColumn("Nome_ppt")
            obj.Query.AddResultColumn("ISNULL(Nome_pes,'Sem responsável')", "Nome_pes")

            obj.Joins.Add("Pessoas", DAL.JoinParameter.enumJoinType.LeftJoin)
            obj.Joins("Pessoas").CodPesRespons_ppt.JoinColumn = "Cod_pes"
            obj.Where.Email_ppt.Value = Email_ppt

            obj.Query.AddWhereParemeter(obj.Where.Email_ppt)

            obj.Where.Num_ppt.Operator = WhereParameter.Operand.Different
            obj.Where.Num_ppt.Value = Num_ppt

            obj.Query.Load("AND")
            Return obj
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Finds prospects whose e-mail contains the given text anywhere. It returns number, name,
    ''' e-mail and responsible name.
    ''' </summary>
    Public Function ConsultarProspectContendoParteDoEmail(email As String) As Prospect
        Try
            Dim obj As New Prospect
            obj.Query.AddResultColumn("Num_ppt")
            obj.Query.AddResultColumn("Nome_ppt")
            obj.Query.AddResultColumn("Email_ppt")

            obj.Query.AddResultColumn("ISNULL(Nome_pes,'Sem responsável')", "Nome_pes")

            obj.Joins.Add("Pessoas", DAL.JoinParameter.enumJoinType.LeftJoin)
            obj.Joins("Pessoas").CodPesRespons_ppt.JoinColumn = "Cod_pes"

            obj.Where.Email_ppt.Operator = WhereParameter.Operand.Like
            ' Wraps the text in wildcards for LIKE, so "gmail" becomes "%gmail%".
            obj.Where.Email_ppt.Value = "%" & email & "%"

            obj.Query.Load("AND")
            Return obj
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the distinct user logins of the responsibles of every prospect that has this DDD and
    ''' phone.
    ''' </summary>
    Public Function ConsultarResponsavelComLogin(DDD_ptl As String, Fone_ptl As String) As Prospect
        Try
            Dim obj As New Prospect

            obj.Query.AddResultColumn("Login_usr")

            Dim _ProspectTel As New ProspectTel

            obj.Joins.Add("ProspectTel", DAL.JoinParameter.enumJoinType.InnerJoin)
            obj.Joins("ProspectTel").Num_ppt.JoinColumn = "NumProsp_ptl"

            Dim _Usuario As New Usuarios

            ' The Usuarios join is a left join, and the IS NOT NULL filter below drops
            ' responsibles without a login.
            obj.Joins.Add("Usuarios", DAL.JoinParameter.enumJoinType.LeftJoin)
            obj.Joins("Usuarios").CodPesRespons_ppt.JoinColumn = "CodPes_usr"

            _ProspectTel.Where.DDD_ptl.Value = DDD_ptl
            obj.Query.AddWhereParemeter(_ProspectTel.Where.DDD_ptl)
            _ProspectTel.Where.Fone_ptl.Value = Fone_ptl
            obj.Query.AddWhereParemeter(_ProspectTel.Where.Fone_ptl)

            _Usuario.Where.Login_usr.Operator = WhereParameter.Operand.IsNotNull
            obj.Query.AddWhereParemeter(_Usuario.Where.Login_usr)

            ' Grouping by Login_usr yields each login once, even when several matching prospects
            ' share one responsible, so nobody gets the same notice twice.
            obj.Query.AddGroupBy("Login_usr")

            obj.Query.Load("AND")

            Return obj
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same as the phone overload, but it matches prospects by exact Email_ppt and needs no extra
    ''' join.
    ''' </summary>
    Public Function ConsultarResponsavelComLogin(Email_ppt As String) As Prospect
        Try
            Dim obj As New Prospect

            obj.Query.AddResultColumn("Login_usr")

            Dim _Usuario As New Usuarios

            obj.Joins.Add("Usuarios", DAL.JoinParameter.enumJoinType.LeftJoin)
            obj.Joins("Usuarios").CodPesRespons_ppt.JoinColumn = "CodPes_usr"

            obj.Where.Email_ppt.Value = Email_ppt
            obj.Query.AddWhereParemeter(obj.Where.Email_ppt)

            _Usuario.Where.Login_usr.Operator = WhereParameter.Operand.IsNotNull
            ' Only responsibles that have a user login are returned, because the internal mail is
            ' addressed by login.
            obj.Query.AddWhereParemeter(_Usuario.Where.Login_usr)

            obj.Query.AddGroupBy("Login_usr")

            obj.Query.Load("AND")

            Return obj
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
