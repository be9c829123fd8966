' Pulls the blocked-email list for this company from the remote site and inserts into the local
' EmailsBloqueados table each email and log pair not already there. It then asks the site to
' delete every entry it returned, by Num_emb. ExisteEmailLog does the local duplicate check. When
' the company number is -1, nothing is fetched and the action still finishes as successful.
Imports Talledex.UAU.Repositorio

Namespace AtualizacaoAutomatica

    Public Class AcaoSincronizarEmail : Inherits AcaoAtualizacaoAutomatica

        Public Overrides ReadOnly Property Descricao() As String
            Get
                Return "Sincronismo de emails"
            End Get
        End Property

        Public Overrides Sub IniciarAcao()
            'Gerenciadores
            Dim GerConfiguracoes As New GerConfiguracoesUAU
            Dim GerUsuarios As New GerUsuarios
            Dim dt As DataTable
            'DTO
            Dim CodigoEmpresaTalledex As String
            ' Replaced after every row so the object just passed to Insert is not overwritten by
            ' the next row's values.
            Dim EmailInfo As New EmailsBloqueadosInfo
            Dim EmailProvider As New EmailsBloqueados
            Dim IdEmailSincronizado As New List(Of Integer)
            Dim existeemail As Boolean = False
            Try
                OnExecutandoAcao("Consultando número da empresa ...")
                CodigoEmpresaTalledex = GerConfiguracoes.ConsultarConfigGerais("ConfGeral", "WCodigoEmpresaTalledex", -1)
                If (CodigoEmpresaTalledex <> -1) Then

                    OnExecutandoAcao("Consultando emails bloqueados ...")

                    ' Only the first table of the returned DataSet is read.
                    dt = SuporteNetSite.AtuAutomatica(0).BuscarEmailsBloqueados(CodigoEmpresaTalledex).Tables(0)

                    If (dt.Rows.Count() <> 0) Then

                        'GRAVA LOCALMENTE OS EMAILS BLOQUEADOS RECEBIDOS DA NETSITE
                        For Each itemDataRow As DataRow In dt.Rows


                            EmailInfo.Email_emb = itemDataRow("Email_emb")
                            EmailInfo.Log_emb = itemDataRow("Log_emb")
                            EmailInfo.DataCriacao_emb = itemDataRow("DataCriacao_emb")

                            If (Not ExisteEmailLog(EmailInfo.Email_emb, EmailInfo.Log_emb)) Then
                                EmailProvider.Insert(EmailInfo)
                                ' The "Gravando" progress message is raised only once, on the
                                ' first insert.
                                If existeemail = False Then
                                    OnExecutandoAcao("Gravando emails bloqueados ...")
                                End If
                                existeemail = True
                            End If

                            ' Every received id is collected, including emails already stored
                            ' locally, so the site-side delete clears all entries received in this
                            ' run.
                            IdEmailSincronizado.Add(itemDataRow("Num_emb"))
                            EmailInfo = New EmailsBloqueadosInfo
                        Next
                        If existeemail = False Then
                            OnExecutandoAcao("Nenhum email(s) encontrado para atualizar ...")
                        End If

                        'DELETA NA NETSITE OS BLOQUEIOS QUE JA FORAM SINCRONIZADOS
                        SuporteNetSite.AtuAutomatica(0).DeletarEmailsBloqueados(IdEmailSincronizado.ToArray())
                    Else
                        OnExecutandoAcao("Nenhum email(s) encontrado para atualizar ...")
                    End If
                End If
                OnAcaoFinalizada(True, "")
            Catch ex As Exception
                OnAcaoFinalizada(False, ex.Message)
            End Try
        End Sub


        ''' <summary>
        ''' Returns True when a local row has the same email and log number; the email has its
        ''' quotes doubled before it is placed in the query.
        ''' </summary>
        Private Function ExisteEmailLog(ByVal Email As String, ByVal LogAgendamento As String) As Boolean

            Dim emailsBlo As New Repositorio.EmailsBloqueados
            Dim SQLExisteEmails As String = String.Empty
            Dim existe As Boolean = False

            ' Parsed with the invariant culture; a non-numeric value throws here, which aborts the
            ' whole sync through IniciarAcao's Catch.
            Dim NumeroLog As Long = Long.Parse(LogAgendamento, System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture)
            SQLExisteEmails = String.Format(System.Globalization.CultureInfo.InvariantCulture, "SELECT * FROM EmailsBloqueados WHERE Email_emb = '{0}' AND Log_emb = {1}", Replace(Email, "'", "''"), NumeroLog)
            emailsBlo.loadDefaultView(SQLExisteEmails)


            If (emailsBlo.RowCount > 0) Then
                existe = True
            Else
                existe = False
            End If

            Return existe
        End Function

    End Class

End Namespace
