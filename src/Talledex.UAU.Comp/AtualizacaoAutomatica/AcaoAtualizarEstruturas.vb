' Brings the local result-viewer structures (folders, query structures and their links, forms,
' charts, reports, documents and dashboard models) in line with rows fetched through
' SuporteNetSite, as one step of the automatic update. IniciarAcao is the entry point. It resolves
' the reference date, opens the thread's transaction, runs the deletion steps and then the
' insert/update steps, and commits. Every fetch reuses the version and reference-date values held
' in the private parametros, which Configurar fills before the run. The insert/update steps share
' the algumaEstruturaAtualizada flag, and its final value decides whether the last-update date is
' stored and whether the action reports success.
Namespace AtualizacaoAutomatica
    ''' <summary>
    ''' Most private steps follow the same shape: fetch a named data set for the current version and
    ''' reference date, report progress with OnExecutandoAcao, then copy each returned row into a
    ''' repository call. Each step rethrows any failure so that IniciarAcao can roll back.
    ''' </summary>
    Public Class AcaoAtualizarEstruturas
        Inherits AcaoAtualizacaoAutomatica

        ''' <summary>
        ''' Holds this action's own copy of the query settings. Every ConsultaDadosSuporteNetBuffer
        ''' call reads its versaoModuloUso, NovaVersao and DataReferencia.
        ''' </summary>
        Private parametros As New ConfigConsultaDados
        ''' <summary>
        ''' Set to True by any insert/update step that receives at least one row (or a form script).
        ''' Nothing in this class sets it back to False, so on a reused instance it keeps its
        ''' earlier value.
        ''' </summary>
        Private algumaEstruturaAtualizada As Boolean

        ''' <summary>
        ''' Fixed label for this action, exposed through the base class's Descricao property.
        ''' </summary>
        Public Overrides ReadOnly Property Descricao() As String
            Get
                Return "Atualização de estruturas "
            End Get
        End Property

        ''' <summary>
        ''' Copies the five settings one by one into the private instance rather than keeping the
        ''' caller's object. When IniciarAcao later overwrites DataReferencia, the caller's
        ''' ConfigConsultaDados is left unchanged.
        ''' </summary>
        Public Sub Configurar(ByVal parametrosConsultaDados As ConfigConsultaDados)
            parametros.DataReferencia = parametrosConsultaDados.DataReferencia
            parametros.versaoModuloUso = parametrosConsultaDados.versaoModuloUso
            parametros.NovaVersao = parametrosConsultaDados.NovaVersao
            parametros.UsuarioLogado = parametrosConsultaDados.UsuarioLogado
            parametros.BuscaAtualizaTudo = parametrosConsultaDados.BuscaAtualizaTudo
        End Sub

        ''' <summary>
        ''' Runs the whole synchronisation under the current thread's transaction manager. Any
        ''' exception from a step rolls back everything done inside the transaction and is reported
        ''' through OnAcaoFinalizada instead of being rethrown.
        ''' </summary>
        Public Overrides Sub IniciarAcao()
            Dim FConfigGeral As New GerConfiguracoesUAU
            Dim Transacao As DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr()

            Try
                ' Replaces the configured reference date with the one that
                ' ConsultarDataUltimaAtualizacao returns for the key "EstruturasVisualizadores",
                ' passing the configured date and the BuscaAtualizaTudo flag along. This runs
                ' before the transaction is opened, so every later fetch uses the resolved date.
                parametros.DataReferencia = ConsultarDataUltimaAtualizacao("EstruturasVisualizadores", "Buscando data da última atualização das estruturas do vizualizador de resultados... ", parametros.DataReferencia, parametros.BuscaAtualizaTudo)

                ' The deletions and the inserts share this one transaction, so a failure in any
                ' step undoes both halves together.
                Transacao.BeginTransaction()

                ' Deletions run before the inserts and updates, so rows removed upstream are gone
                ' before new or changed rows are written.
                ExcluirEstruturas()
                Dim atualizado As Boolean = AtualizarEstruturas()
                ' Only the insert/update half affects this flag. A run that only deleted rows does
                ' not record a new last-update date.
                If atualizado Then
                    OnExecutandoAcao("Gravando data da última atualização das estruturas do vizualizador de resultados. ")
                    ' Stores today's date as text under
                    ' "UltimaAtualizDados"/"EstruturasVisualizadores". Now.Date.ToString() formats
                    ' with the current culture, so whatever reads this value back has to parse it
                    ' with the same conventions.
                    FConfigGeral.GravarConfigGerais("UltimaAtualizDados", "EstruturasVisualizadores", Now.Date.ToString(), False)
                End If
                ' The commit happens whether or not anything was inserted, so deletions are kept
                ' even when the action then reports "Nenhuma estrutura atualizada!".
                Transacao.CommitTransaction()
                If atualizado Then
                    ' Success is reported only when the update half wrote something. Otherwise the
                    ' result is False with a message, even though no error occurred.
                    OnAcaoFinalizada(True, " ")
                Else
                    OnAcaoFinalizada(False, " Nenhuma estrutura atualizada!")

                End If
            Catch ex As Exception
                ' Undoes every write made inside the transaction. The exception message becomes
                ' the failure text passed to OnAcaoFinalizada.
                Transacao.RollbackTransaction()
                OnAcaoFinalizada(False, ex.Message)
            Finally
                ' Setting the local to Nothing only drops the reference; no Dispose or cleanup
                ' runs on the object.
                If FConfigGeral IsNot Nothing Then FConfigGeral = Nothing

            End Try
        End Sub

        ''' <summary>
        ''' Fixed order: documents, reports, charts, forms, then the folder/structure links and the
        ''' structures themselves. The per-type removals by NumEtc_pec run before the structure rows
        ''' they belong to are deleted.
        ''' </summary>
        Private Sub ExcluirEstruturas()
            ExcluirDocumentos()
            ExcluirRelatorios()
            ExcluirGraficos()
            ExcluirFormularioEstrutCons()
            ExcluirVinculosEstruturas()
        End Sub

        ''' <summary>
        ''' Removes, in three passes, folder–structure links, general-query entries and query
        ''' structures that the fetched "_Delete" data sets list. Each pass runs only when its data
        ''' set returns rows.
        ''' </summary>
        Private Sub ExcluirVinculosEstruturas()
            Dim dados As New DataTable
            Dim suporteNet As New SuporteNetSite
            Dim consGer As New GerConsultaGeral
            Dim pec As New Repositorio.PastaEstrutConsInfo

            Try
                OnExecutandoAcao("Buscando os vínculos excluídos das estruturas com as pastas... ")
                dados = suporteNet.ConsultaDadosSuporteNetBuffer("PastaEstrutCons_Delete", parametros.versaoModuloUso, parametros.NovaVersao, parametros.DataReferencia, Date.MinValue)
                If dados.Rows.Count > 0 Then
                    OnExecutandoAcao("Excluindo vínculo com as pastas das estruturas ... ")

                    ' The same pec object is refilled for every row. Fields not set here keep
                    ' whatever an earlier row left in them.
                    For Each row As DataRow In dados.Rows
                        pec.NumPasta_pec = row("NumPasta_pec")
                        pec.TipoPasta_pec = row("TipoPasta_pec")
                        pec.NumEtc_pec = row("NumEtc_pec")
                        pec.IntExtEstrut_pec = 0
                        ' The external flag of the folder depends only on its number: NumPasta_pec
                        ' = 1 gives 1, and any other number (for example 7) gives 0.
                        ' AlterarPastaEstrutCons applies the same rule when inserting links.
                        pec.IntExtPasta_pec = IIf(row("NumPasta_pec") = 1, 1, 0)

                        consGer.ExcluirPastaEstrutCons(pec)
                    Next
                    ' Clear empties the table before the variable is pointed at the next fetch's
                    ' result.
                    dados.Clear()
                End If

                OnExecutandoAcao("Buscando os vínculos excluídos das estruturas gerais ...")
                dados = suporteNet.ConsultaDadosSuporteNetBuffer("EstruturaConsultaGeral_Delete", parametros.versaoModuloUso, parametros.NovaVersao, parametros.DataReferencia, Date.MinValue)
                If dados.Rows.Count > 0 Then

                    ' Desabilitando relacionamento FK_DashboardModelo_EstruturaConsultaGeral
                    '
                    OnExecutandoAcao("Desabilitando relacionamento FK_DashboardModelo_EstruturaConsultaGeral da tabela DashboardModelo ... ")
                    ' The foreign key from DashboardModelo to EstruturaConsultaGeral is switched
                    ' off so that general-query rows still referenced by dashboard models can be
                    ' deleted. A separate ConsultaGeral repository opens and disposes just for
                    ' this statement.
                    Using os As New Repositorio.ConsultaGeral
                        os.ExecuteSql("ALTER TABLE DashboardModelo NOCHECK CONSTRAINT FK_DashboardModelo_EstruturaConsultaGeral")
                    End Using

                    OnExecutandoAcao("Excluindo vínculo com as estruturas gerais ... ")
                    For Each row As DataRow In dados.Rows
                        ' The general-query deletions are keyed by the NumEtc_pec column of this
                        ' data set, so each call receives a structure number rather than a
                        ' general-query number.
                        consGer.ExcluirEstruturaConsultaGeral(row("NumEtc_pec"))
                    Next

                    ' Habilitando relacionamento FK_DashboardModelo_EstruturaConsultaGeral
                    '
                    OnExecutandoAcao("Habilitando relacionamento FK_DashboardModelo_EstruturaConsultaGeral da tabela DashboardModelo ... ")
                    Using os As New Repositorio.ConsultaGeral
                        ' T-SQL CHECK CONSTRAINT without WITH CHECK re-enables the key for future
                        ' writes but does not validate existing rows, so dashboard models that
                        ' pointed at the deleted entries stay in place. If a deletion above
                        ' throws, this statement is not reached.
                        os.ExecuteSql("ALTER TABLE DashboardModelo CHECK CONSTRAINT FK_DashboardModelo_EstruturaConsultaGeral")
                    End Using

                    dados.Clear()
                End If

                OnExecutandoAcao("Buscando os vínculos excluídos das estruturas ...")
                ' This data set identifies structures by Num_etc, unlike the two earlier passes,
                ' which read NumEtc_pec.
                dados = suporteNet.ConsultaDadosSuporteNetBuffer("EstruturaConsulta_Delete", parametros.versaoModuloUso, parametros.NovaVersao, parametros.DataReferencia, Date.MinValue)
                If dados.Rows.Count > 0 Then

                    OnExecutandoAcao("Excluindo vínculo com as estruturas ... ")
                    For Each row As DataRow In dados.Rows
                        consGer.ExcluirEstruturaConsulta(row("Num_etc"))
                    Next

                End If

            Catch ex As Exception
                ' A bare Throw rethrows the original exception with its stack trace intact, and
                ' the exception reaches IniciarAcao's rollback.
                Throw
            Finally
                ' These assignments release only the local references; none of these objects is
                ' disposed here.
                If dados IsNot Nothing Then dados = Nothing
                If suporteNet IsNot Nothing Then suporteNet = Nothing
                If consGer IsNot Nothing Then consGer = Nothing
                If pec IsNot Nothing Then pec = Nothing
            End Try
        End Sub

        ''' <summary>
        ''' Deletions of form/structure bindings arrive as a single script value rather than as rows
        ''' to loop over.
        ''' </summary>
        Private Sub ExcluirFormularioEstrutCons()
            Dim dados As New DataTable
            Dim suporteNet As New SuporteNetSite
            Dim formEstruct As New Repositorio.FormularioEstrutCons

            Try
                OnExecutandoAcao("Buscando os Formulários Estrutura Consulta que foram excluídos ... ")
                dados = suporteNet.ConsultaDadosSuporteNetBuffer("FormularioEstrutCons_Delete", parametros.versaoModuloUso, parametros.NovaVersao, parametros.DataReferencia, Date.MinValue)
                If dados.Rows.Count > 0 Then
                    OnExecutandoAcao("Excluindo os Formulários Estrutura Consulta no Uau ... ")
                    ' Only the "dados" column of the first row is executed by
                    ' ExecutarStoredProcedureTemporaria. If the data set returned more rows, the
                    ' rest are ignored.
                    formEstruct.ExecutarStoredProcedureTemporaria(dados.Rows(0)("dados"))
                End If

            Catch ex As Exception
                Throw
            Finally
                If dados IsNot Nothing Then dados = Nothing
                If suporteNet IsNot Nothing Then suporteNet = Nothing
            End Try
        End Sub

        ''' <summary>
        ''' Deletes each listed chart by its structure number, then runs the GraficoConfig and
        ''' GraficoParametro consistency passes.
        ''' </summary>
        Private Sub ExcluirGraficos()
            Dim dados As New DataTable
            Dim suporteNet As New SuporteNetSite
            Dim consGer As New GerGrafico

            Try
                OnExecutandoAcao("Buscando os gráficos do vizualizador de resultados que foram excluídos ... ")
                dados = suporteNet.ConsultaDadosSuporteNetBuffer("Grafico_Delete", parametros.versaoModuloUso, parametros.NovaVersao, parametros.DataReferencia, Date.MinValue)

                If dados.Rows.Count > 0 Then
                    OnExecutandoAcao("Excluindo gráficos no Uau ... ")
                    For Each row As DataRow In dados.Rows
                        consGer.ExcluirGrafico(row("NumEtc_pec"))
                    Next
                End If

                ' exclui consistencias
                '
                OnExecutandoAcao("Verificando consistência da tabela GraficoConfig ... ")
                ' The consistency passes run even when no chart was deleted. They receive the same
                ' dados table that the deletion fetch returned, with all its rows.
                consGer.PesquisarGraficoConfig(dados)

                OnExecutandoAcao("Verificando consistência da tabela GraficoParametro ... ")
                consGer.PesquisarGraficoParametro(dados)

            Catch ex As Exception
                Throw
            Finally
                If dados IsNot Nothing Then dados = Nothing
                If suporteNet IsNot Nothing Then suporteNet = Nothing
                If consGer IsNot Nothing Then consGer = Nothing
            End Try
        End Sub

        ''' <summary>
        ''' Same pattern as ExcluirGraficos for reports: a per-structure delete, then four
        ''' consistency passes over the report tables.
        ''' </summary>
        Private Sub ExcluirRelatorios()
            Dim dados As New DataTable
            Dim suporteNet As New SuporteNetSite
            Dim consGer As New GerRelatorio

            Try
                OnExecutandoAcao("Buscando os relatórios do vizualizador de resultados que foram excluídos ... ")
                dados = suporteNet.ConsultaDadosSuporteNetBuffer("Relatorio_Delete", parametros.versaoModuloUso, parametros.NovaVersao, parametros.DataReferencia, Date.MinValue)

                If dados.Rows.Count > 0 Then
                    OnExecutandoAcao("Excluindo relatórios no Uau ... ")

                    For Each row As DataRow In dados.Rows
                        consGer.ExcluirRelatorio(row("NumEtc_pec"))
                    Next

                End If

                ' exclui consistencias
                '
                OnExecutandoAcao("Verificando consistência da tabela RelatorioParametroUsuario ... ")
                ' The four consistency calls run on every execution, each receiving the
                ' "Relatorio_Delete" result table (possibly empty).
                consGer.PesquisarRelatorioParametroUsuario(dados)

                OnExecutandoAcao("Verificando consistência da tabela RelatorioParametro ... ")
                consGer.PesquisarRelatorioParametro(dados)

                OnExecutandoAcao("Verificando consistência da tabela RelatorioConfig ... ")
                consGer.PesquisarRelatorioConfig(dados)

                OnExecutandoAcao("Verificando consistência da tabela RelatorioTexto ... ")
                consGer.PesquisarRelatorioTexto(dados)

            Catch ex As Exception
                Throw
            Finally
                If dados IsNot Nothing Then dados = Nothing
                If suporteNet IsNot Nothing Then suporteNet = Nothing
                If consGer IsNot Nothing Then consGer = Nothing
            End Try
        End Sub

        ''' <summary>
        ''' Same pattern as the chart and report removals, applied to documents and their four
        ''' dependent tables.
        ''' </summary>
        Private Sub ExcluirDocumentos()
            Dim dados As New DataTable
            Dim suporteNet As New SuporteNetSite
            Dim consGer As New GerDocumentos

            Try
                OnExecutandoAcao("Buscando os documentos do vizualizador de resultados que foram excluídos ... ")
                dados = suporteNet.ConsultaDadosSuporteNetBuffer("Documento_Delete", parametros.versaoModuloUso, parametros.NovaVersao, parametros.DataReferencia, Date.MinValue)

                If dados.Rows.Count > 0 Then
                    ' Unlike the other removals, this progress message includes the number of
                    ' documents about to be deleted, for example "total de 12".
                    OnExecutandoAcao(String.Format("Excluindo documentos no Uau total de {0} ... ", dados.Rows.Count.ToString()))

                    For Each row As DataRow In dados.Rows
                        consGer.ExcluirDocumentos(row("NumEtc_pec"))
                    Next

                End If

                ' exclui consistencias
                '
                OnExecutandoAcao("Verificando consistência da tabela DocumentoCampoFormato ... ")
                consGer.PesquisarDocumentoCampoFormato(dados)

                OnExecutandoAcao("Verificando consistência da tabela DocumentoParametro ... ")
                consGer.PesquisarDocumentoParametro(dados)

                OnExecutandoAcao("Verificando consistência da tabela AprovacaoDocumentoTexto ... ")
                consGer.PesquisarAprovacaoDocumentoTexto(dados)

                OnExecutandoAcao("Verificando consistência da tabela DocumentoTexto ... ")
                consGer.PesquisarDocumentoTexto(dados)

            Catch ex As Exception
                Throw
            Finally
                If dados IsNot Nothing Then dados = Nothing
                If suporteNet IsNot Nothing Then suporteNet = Nothing
                If consGer IsNot Nothing Then consGer = Nothing
            End Try
        End Sub

        Private Sub ExcluirDashboards()
            Dim dados As New DataTable
            Dim suporteNet As New SuporteNetSite
            Dim consGer As New GerDashBoard

            Try
                OnExecutandoAcao("Buscando os dashboard's que serão excluídos ... ")
                dados = suporteNet.ConsultaDadosSuporteNetBuffer("Dashboard_Delete", parametros.versaoModuloUso, parametros.NovaVersao, parametros.DataReferencia, Date.MinValue)
                If dados.Rows.Count > 0 Then
                    OnExecutandoAcao("Excluindo dashboard no Uau ... ")
                    For Each row As DataRow In dados.Rows
                        consGer.ExcluirDashboard(row("NumEtc_pec"))
                    Next
                End If

            Catch ex As Exception
                Throw
            Finally
                If dados IsNot Nothing Then dados = Nothing
                If suporteNet IsNot Nothing Then suporteNet = Nothing
                If consGer IsNot Nothing Then consGer = Nothing
            End Try
        End Sub


        ''' <summary>
        ''' Runs the three insert/update groups in order and returns the shared flag. Any one of
        ''' them setting it is enough for IniciarAcao to treat the run as having updated something.
        ''' </summary>
        Private Function AtualizarEstruturas() As Boolean
            AlterarVinculosEstruturas()
            AlterarFormularioEstrutCons()
            AlterarEstruturas()
            Return algumaEstruturaAtualizada
        End Function

        ''' <summary>
        ''' Folders and query structures are written before the link tables that carry their keys
        ''' (NumPasta_pec, NumEtc_pec, NumEtc_ecg). Each of the four data sets is applied only when
        ''' it returns rows.
        ''' </summary>
        Private Sub AlterarVinculosEstruturas()
            Dim dados As New DataTable
            Dim suporteNet As New SuporteNetSite

            Try

                OnExecutandoAcao("Buscando as pastas alteradas ... ")
                dados = suporteNet.ConsultaDadosSuporteNetBuffer("PastasConsulta", parametros.versaoModuloUso, parametros.NovaVersao, parametros.DataReferencia, Date.MinValue)
                If dados.Rows.Count > 0 Then
                    AlterarPastas(dados)
                    ' The flag is set as soon as a data set has rows, even if every row turns out
                    ' to exist already and nothing is inserted.
                    algumaEstruturaAtualizada = True
                    dados.Clear()
                End If

                OnExecutandoAcao("Buscando as estruturas consulta alteradas ... ")
                dados = suporteNet.ConsultaDadosSuporteNetBuffer("EstruturaConsulta", parametros.versaoModuloUso, parametros.NovaVersao, parametros.DataReferencia, Date.MinValue)
                If dados.Rows.Count > 0 Then
                    AlterarEstruturaConsulta(dados)
                    algumaEstruturaAtualizada = True
                    dados.Clear()
                End If

                OnExecutandoAcao("Buscando as pastas estruturas consulta alteradas ... ")
                dados = suporteNet.ConsultaDadosSuporteNetBuffer("PastaEstrutCons", parametros.versaoModuloUso, parametros.NovaVersao, parametros.DataReferencia, Date.MinValue)
                If dados.Rows.Count > 0 Then
                    AlterarPastaEstrutCons(dados)
                    algumaEstruturaAtualizada = True
                    dados.Clear()
                End If

                OnExecutandoAcao("Buscando as estruturas consulta geral alteradas ... ")
                dados = suporteNet.ConsultaDadosSuporteNetBuffer("EstruturaConsultaGeral", parametros.versaoModuloUso, parametros.NovaVersao, parametros.DataReferencia, Date.MinValue)
                If dados.Rows.Count > 0 Then
                    AlterarEstruturaConsultaGeral(dados)
                    algumaEstruturaAtualizada = True
                    dados.Clear()
                End If

            Catch ex As Exception
                Throw
            Finally
                If dados IsNot Nothing Then dados = Nothing
                If suporteNet IsNot Nothing Then suporteNet = Nothing
            End Try
        End Sub

        ''' <summary>
        ''' Insert-only sync of general-query entries: a row already present locally is skipped,
        ''' never updated.
        ''' </summary>
        Private Sub AlterarEstruturaConsultaGeral(ByVal dadosEstruturaConsultaGeral As DataTable)
            Dim consGer As New GerConsultaGeral
            Dim ecg As New Repositorio.EstruturaConsultaGeral
            Dim ecgInfo As New Repositorio.EstruturaConsultaGeralInfo

            OnExecutandoAcao("Alterando as estruturas consulta geral no Uau ... ")

            For Each row As DataRow In dadosEstruturaConsultaGeral.Rows
                ' Only the three key fields are set before the lookup. Because ecgInfo is shared
                ' across rows, its other fields still hold the previous row's values at this
                ' point.
                ecgInfo.NumEtc_ecg = row("NumEtc_ecg")
                ecgInfo.NumCons_ecg = row("NumCons_ecg")
                ecgInfo.Num_ecg = row("Num_ecg")

                ' When the lookup's view reports EOF, the entry is treated as missing and is
                ' inserted. Otherwise the row is skipped.
                If consGer.ConsultarEstruturaConsultaGeral(ecgInfo).DefaultView.EOF Then

                    With ecgInfo
                        .NumEtc_ecg = row("NumEtc_ecg")
                        .NumCons_ecg = row("NumCons_ecg")
                        .Num_ecg = row("Num_ecg")
                        .IntExtCons_ecg = 0
                        .IntExtConsPai_ecg = 0
                        .IntExtEstrut_ecg = 0
                        .IntExtEstrutPai_ecg = 0
                        ' Each parent column is optional in the fetched table. A missing column or
                        ' a DBNull value both become 0. For example, a row with NumEcgPai_ecg = 5
                        ' and no NumConsPai_ecg column gives NumEcgPai_ecg 5 and NumConsPai_ecg 0.
                        If dadosEstruturaConsultaGeral.Columns.Contains("NumEcgPai_ecg") Then
                            If IsDBNull(row("NumEcgPai_ecg")) Then
                                .NumEcgPai_ecg = 0
                            Else
                                .NumEcgPai_ecg = row("NumEcgPai_ecg")
                            End If
                        Else
                            .NumEcgPai_ecg = 0
                        End If
                        If dadosEstruturaConsultaGeral.Columns.Contains("NumConsPai_ecg") Then
                            If IsDBNull(row("NumConsPai_ecg")) Then
                                .NumConsPai_ecg = 0
                            Else
                                .NumConsPai_ecg = row("NumConsPai_ecg")
                            End If
                        Else
                            .NumConsPai_ecg = 0
                        End If
                        If dadosEstruturaConsultaGeral.Columns.Contains("NumEtcPai_ecg") Then
                            If IsDBNull(row("NumEtcPai_ecg")) Then
                                .NumEtcPai_ecg = 0
                            Else
                                .NumEtcPai_ecg = row("NumEtcPai_ecg")
                            End If
                        Else
                            .NumEtcPai_ecg = 0
                        End If
                    End With

                    ' The internal/external markers set above are always 0 for entries created by
                    ' this sync.
                    consGer.InserirEstruturaConsultaGeral(ecgInfo)

                End If
            Next row

        End Sub

        ''' <summary>
        ''' Insert-only sync of folder–structure links. Existing links are left untouched, and new
        ''' ones are stamped with the logged-in user and the current time.
        ''' </summary>
        Private Sub AlterarPastaEstrutCons(ByVal dadosPastaEstrutCons As DataTable)
            Dim consGer As New GerConsultaGeral
            Dim pec As New Repositorio.PastaEstrutCons
            Dim pecInfo As New Repositorio.PastaEstrutConsInfo

            OnExecutandoAcao("Alterando as pastas estruturas consulta no Uau ... ")

            For Each row As DataRow In dadosPastaEstrutCons.Rows

                pecInfo.NumPasta_pec = row("NumPasta_pec")
                pecInfo.TipoPasta_pec = row("TipoPasta_pec")
                pecInfo.NumEtc_pec = row("NumEtc_pec")

                ' The lookup uses the folder number, folder type and structure number just set.
                ' Only a link with no match is inserted.
                If consGer.ConsultarPastaEstrutCons(pecInfo).DefaultView.EOF Then

                    pecInfo.NumPasta_pec = row("NumPasta_pec")
                    pecInfo.TipoPasta_pec = row("TipoPasta_pec")
                    pecInfo.NumEtc_pec = row("NumEtc_pec")
                    pecInfo.UsrCad_pec = parametros.UsuarioLogado
                    pecInfo.DataCad_pec = Now
                    pecInfo.IntExtEstrut_pec = 0
                    ' NumPasta_pec = 1 gives 1 and any other number gives 0. This matches the rule
                    ' used when deleting links, so the deletion and insert sides build the same
                    ' key shape.
                    pecInfo.IntExtPasta_pec = IIf(row("NumPasta_pec") = 1, 1, 0)
                    consGer.InserirPastaEstrutCons(pecInfo)

                End If
            Next row

        End Sub

        ''' <summary>
        ''' Upsert of query structures by Num_etc: a missing structure is inserted with audit
        ''' fields, and an existing one gets its name and description overwritten.
        ''' </summary>
        Private Sub AlterarEstruturaConsulta(ByVal dadosEstruturaConsulta As DataTable)
            Dim consGer As New GerConsultaGeral
            Dim etc As New Repositorio.EstruturaConsulta
            Dim etcInfo As New Repositorio.EstruturaConsultaInfo

            OnExecutandoAcao("Alterando as estruturas consulta no Uau ... ")

            For Each row As DataRow In dadosEstruturaConsulta.Rows
                ' The existence check is limited to structures of origin UAU, so a local structure
                ' with the same number but another origin does not count as a match.
                If consGer.ConsultarEstruturaConsulta(row("Num_etc"), EnumOrigemVisualizadoreResultadoFiltro.UAU).DefaultView.EOF Then

                    etcInfo.Num_etc = row("Num_etc")
                    etcInfo.Nome_etc = row("Nome_etc")
                    etcInfo.Descr_etc = row("Descr_etc")
                    etcInfo.IntExt_etc = 0
                    etcInfo.UsrCad_etc = parametros.UsuarioLogado
                    etcInfo.DataCad_etc = Now
                    consGer.InserirEstruturaConsulta(etcInfo)

                Else

                    etcInfo.Num_etc = row("Num_etc")
                    etcInfo.Nome_etc = row("Nome_etc")
                    etcInfo.Descr_etc = row("Descr_etc")
                    ' On the update path only Num_etc, Nome_etc and Descr_etc are refreshed, so
                    ' IntExt_etc and the audit fields are not recomputed for existing structures.
                    consGer.AlterarEstruturaConsulta(etcInfo)

                End If
            Next row

        End Sub

        ''' <summary>
        ''' Upsert of result-viewer folders. Whether a folder is a root decides both its origin and
        ''' how its parent columns are written.
        ''' </summary>
        Private Sub AlterarPastas(ByVal dadosPastasAlteradasSupNet As DataTable)
            Dim consGer As New GerConsultaGeral
            Dim pst As New Repositorio.PastasConsulta
            Dim pstInfo As New Repositorio.PastasConsultaInfo
            Dim origem As EnumOrigemVisualizadoreResultado

            OnExecutandoAcao("Alterando as pastas no Uau ... ")

            For Each row As DataRow In dadosPastasAlteradasSupNet.Rows
                ' A folder is Personalizada only when both parent number and parent type are
                ' DBNull. If either one is present it is UAU, for example a row with a parent
                ' number and a null parent type.
                If row("NumPastaPai_pst").Equals(DBNull.Value) AndAlso row("TipoPastaPai_pst").Equals(DBNull.Value) Then
                    origem = EnumOrigemVisualizadoreResultado.Personalizada
                Else
                    origem = EnumOrigemVisualizadoreResultado.UAU
                End If

                ' The lookup includes the derived origin, so the same Num_pst/Tipo_pst under the
                ' other origin does not count as existing.
                If consGer.ConsultarPastasConsulta(row("Num_pst"), row("Tipo_pst"), origem).DefaultView.EOF Then

                    With pstInfo
                        .Num_pst = row("Num_pst")
                        .Tipo_pst = row("Tipo_pst")
                        ' The origin enum value itself is stored as the folder's internal/external
                        ' marker.
                        .IntExt_pst = origem

                        If row("NumPastaPai_pst").Equals(DBNull.Value) Then
                            .SetColumnNull("NumPastaPai_pst")
                            .SetColumnNull("IntExtPastaPai_pst")
                        Else
                            .NumPastaPai_pst = row("NumPastaPai_pst")
                            ' A parent number of 1 marks the parent as external (1), and any other
                            ' parent number gives 0. A null parent nulls both the parent number
                            ' and this marker.
                            .IntExtPastaPai_pst = IIf(row("NumPastaPai_pst") = 1, 1, 0)
                        End If

                        If row("TipoPastaPai_pst").Equals(DBNull.Value) Then
                            .SetColumnNull("TipoPastaPai_pst")
                        Else
                            .TipoPastaPai_pst = row("TipoPastaPai_pst")
                        End If

                        .Descr_pst = row("Descr_pst")
                        .UsrCad_pst = parametros.UsuarioLogado
                        .DataCad_pst = Now
                    End With

                    consGer.InserirPastasConsulta(pstInfo)
                Else
                    ' The update path rewrites description, parent number, parent type and type,
                    ' but does not touch IntExt_pst, IntExtPastaPai_pst or the audit fields.
                    With pstInfo
                        .Num_pst = row("Num_pst")
                        .Descr_pst = row("Descr_pst")

                        If row("NumPastaPai_pst").Equals(DBNull.Value) Then
                            .SetColumnNull("NumPastaPai_pst")
                        Else
                            .NumPastaPai_pst = row("NumPastaPai_pst")
                        End If
                        If row("TipoPastaPai_pst").Equals(DBNull.Value) Then
                            .SetColumnNull("TipoPastaPai_pst")
                        Else
                            .TipoPastaPai_pst = row("TipoPastaPai_pst")
                        End If
                        .Tipo_pst = row("Tipo_pst")

                    End With
                    consGer.AlterarPastasConsulta(pstInfo)
                End If
            Next row
        End Sub

        ''' <summary>
        ''' Mirror of ExcluirFormularioEstrutCons for newly registered forms: the script in the
        ''' first row's "dados" column is executed, and any further rows are ignored.
        ''' </summary>
        Private Sub AlterarFormularioEstrutCons()
            Dim dados As New DataTable
            Dim suporteNet As New SuporteNetSite
            Dim formEstruct As New Repositorio.FormularioEstrutCons

            Try
                OnExecutandoAcao("Buscando os Formulários Estrutura Consulta que foram cadastrados ... ")
                dados = suporteNet.ConsultaDadosSuporteNetBuffer("FormularioEstrutCons_Insert", parametros.versaoModuloUso, parametros.NovaVersao, parametros.DataReferencia, Date.MinValue)
                If dados.Rows.Count > 0 Then
                    OnExecutandoAcao("Cadastrando os Formulários Estrutura Consulta no Uau ... ")
                    formEstruct.ExecutarStoredProcedureTemporaria(dados.Rows(0)("dados"))
                    ' Executing the script counts as an update even though the number of rows it
                    ' touches is not checked.
                    algumaEstruturaAtualizada = True
                End If
            Catch ex As Exception
                Throw
            Finally
                If dados IsNot Nothing Then dados = Nothing
                If suporteNet IsNot Nothing Then suporteNet = Nothing
            End Try
        End Sub


        ''' <summary>
        ''' Fixed order: charts, reports, documents, then dashboard models.
        ''' </summary>
        Private Sub AlterarEstruturas()
            CadastrarGraficos()
            CadastrarRelatorios()
            CadastrarDocumentos()
            CadastrarDashboards()
        End Sub


        ''' <summary>
        ''' Inserts document parameters, texts and field formats in three independent passes. Each
        ''' row is copied into a shared Info object with both internal/external markers forced to 0.
        ''' </summary>
        Private Sub CadastrarDocumentos()
            Dim dados As New DataTable
            Dim suporteNet As New SuporteNetSite
            Dim documentos As New GerDocumentos
            Dim dcfInfo As New Repositorio.DocumentoCampoFormatoInfo
            Dim dprInfo As New Repositorio.DocumentoParametroInfo
            Dim dtxInfo As New Repositorio.DocumentoTextoInfo

            Try
                OnExecutandoAcao("Buscando os parâmetros dos documentos para serem atualizados no uau ... ")
                dados = suporteNet.ConsultaDadosSuporteNetBuffer("DocumentoParametro", parametros.versaoModuloUso, parametros.NovaVersao, parametros.DataReferencia, Date.MinValue)
                If dados.Rows.Count > 0 Then
                    OnExecutandoAcao("Cadastrando os parâmetros dos documentos no uau ... ")
                    For Each row As DataRow In dados.Rows
                        dprInfo.NumEtc_dpr = row("NumEtc_dpr")
                        dprInfo.NumCons_dpr = row("NumCons_dpr")
                        dprInfo.NumEcg_dpr = row("NumEcg_dpr")
                        dprInfo.Parametro_dpr = row("Parametro_dpr")
                        dprInfo.Tipo_dpr = row("Tipo_dpr")
                        dprInfo.Descr_dpr = row("Descr_dpr")
                        dprInfo.ValorDef_dpr = row("ValorDef_dpr")
                        dprInfo.Origem_dpr = row("Origem_dpr")
                        dprInfo.IntExtCons_dpr = 0
                        dprInfo.IntExtEstrut_dpr = 0
                        dprInfo.ConsParam_dpr = row("ConsParam_dpr")
                        dprInfo.Restrito_dpr = row("Restrito_dpr")
                        dprInfo.MultiSelecao_dpr = row("MultiSelecao_dpr")
                        ' Every fetched row goes straight to an insert call with no existence
                        ' check here. Whether repeated rows are tolerated depends on
                        ' InserirDocumentoParametro and the other Inserir calls.
                        documentos.InserirDocumentoParametro(dprInfo)
                    Next
                    algumaEstruturaAtualizada = True
                    dados.Clear()
                End If

                OnExecutandoAcao("Buscando os textos dos documentos para serem atualizados no uau ... ")
                dados = suporteNet.ConsultaDadosSuporteNetBuffer("DocumentoTexto", parametros.versaoModuloUso, parametros.NovaVersao, parametros.DataReferencia, Date.MinValue)
                If dados.Rows.Count > 0 Then
                    OnExecutandoAcao("Cadastrando os textos dos documentos no uau ... ")
                    For Each row As DataRow In dados.Rows
                        dtxInfo.NumEtc_dtx = row("NumEtc_dtx")
                        dtxInfo.NumCons_dtx = row("NumCons_dtx")
                        dtxInfo.NumEcg_dtx = row("NumEcg_dtx")
                        dtxInfo.IntExtCons_dtx = 0
                        dtxInfo.IntExtEstrut_dtx = 0
                        dtxInfo.Texto_dtx = row("Texto_dtx")
                        documentos.InserirDocumentoTexto(dtxInfo)
                    Next
                    algumaEstruturaAtualizada = True
                    dados.Clear()
                End If

                OnExecutandoAcao("Buscando formatos dos campos dos documentos para serem atualizados no uau ... ")
                dados = suporteNet.ConsultaDadosSuporteNetBuffer("DocumentoCampoFormato", parametros.versaoModuloUso, parametros.NovaVersao, parametros.DataReferencia, Date.MinValue)
                If dados.Rows.Count > 0 Then
                    OnExecutandoAcao("Cadastrando formatos dos campos dos documentos no uau ... ")
                    For Each row As DataRow In dados.Rows
                        dcfInfo.NumEtc_dcf = row("NumEtc_dcf")
                        dcfInfo.NumCons_dcf = row("NumCons_dcf")
                        dcfInfo.NumEcg_dcf = row("NumEcg_dcf")
                        dcfInfo.Campo_dcf = row("Campo_dcf")
                        dcfInfo.IntExtCons_dcf = 0
                        dcfInfo.IntExtEstrut_dcf = 0
                        dcfInfo.Formatacao_dcf = row("Formatacao_dcf")
                        documentos.InserirDocumentoCampoFormato(dcfInfo)
                    Next
                    ' The last pass does not call Clear, because the table is not reused after it.
                    algumaEstruturaAtualizada = True
                End If

            Catch ex As Exception
                Throw
            Finally
                If dados IsNot Nothing Then dados = Nothing
                If suporteNet IsNot Nothing Then suporteNet = Nothing
                If documentos IsNot Nothing Then documentos = Nothing
                If dcfInfo IsNot Nothing Then dcfInfo = Nothing
                If dprInfo IsNot Nothing Then dprInfo = Nothing
                If dtxInfo IsNot Nothing Then dtxInfo = Nothing
            End Try

        End Sub

        ''' <summary>
        ''' Inserts report configurations and parameters from the reference-date fetches, then pulls
        ''' report texts one day at a time from the start date up to today.
        ''' </summary>
        Private Sub CadastrarRelatorios()
            Dim dados As New DataTable
            Dim suporteNet As New SuporteNetSite
            Dim consGer As New GerRelatorio
            Dim relConfInfo As New Repositorio.RelatorioConfigInfo
            Dim relParamInfo As New Repositorio.RelatorioParametroInfo
            Dim relTextoInfo As New Repositorio.RelatorioTextoInfo
            Dim pr_DataInicial As Date = Nothing
            Dim pr_DataInicialTexto As Date = Nothing
            Dim pr_DataFinal As Date = Nothing

            Try
                OnExecutandoAcao("Buscando as configurações dos relatórios para serem atualizados no uau ... ")
                dados = suporteNet.ConsultaDadosSuporteNetBuffer("RelatorioConfig", parametros.versaoModuloUso, parametros.NovaVersao, parametros.DataReferencia, Date.MinValue)
                If dados.Rows.Count > 0 Then
                    OnExecutandoAcao("Cadastrando as configurações dos relatórios no uau ... ")
                    For Each row As DataRow In dados.Rows
                        relConfInfo.NumEtc_relc = row("NumEtc_relc")
                        relConfInfo.NumCons_relc = row("NumCons_relc")
                        relConfInfo.NumEcg_relc = row("NumEcg_relc")
                        relConfInfo.TipoCampo_relc = row("TipoCampo_relc")
                        relConfInfo.Campo_relc = row("Campo_relc")
                        relConfInfo.IntExtCons_relc = 0
                        relConfInfo.IntExtEstrut_relc = 0
                        consGer.InserirRelatorioConfig(relConfInfo)
                    Next
                    algumaEstruturaAtualizada = True
                    dados.Clear()
                End If

                OnExecutandoAcao("Buscando os parâmetros dos relatórios para serem atualizados no uau ... ")
                dados = suporteNet.ConsultaDadosSuporteNetBuffer("RelatorioParametro", parametros.versaoModuloUso, parametros.NovaVersao, parametros.DataReferencia, Date.MinValue)
                If dados.Rows.Count > 0 Then
                    OnExecutandoAcao("Cadastrando os parâmetros dos relatórios no uau ... ")
                    For Each row As DataRow In dados.Rows
                        relParamInfo.Parametro_relp = row("Parametro_relp")
                        relParamInfo.NumEtc_relp = row("NumEtc_relp")
                        relParamInfo.NumCons_relp = row("NumCons_relp")
                        relParamInfo.NumEcg_relp = row("NumEcg_relp")
                        relParamInfo.Tipo_relp = row("Tipo_relp")
                        relParamInfo.Descr_relp = row("Descr_relp")
                        relParamInfo.ValorDef_relp = row("ValorDef_relp")
                        relParamInfo.IntExtCons_relp = 0
                        relParamInfo.IntExtEstrut_relp = 0
                        relParamInfo.ConsParam_relp = row("ConsParam_relp")
                        ' The flags are parsed from their text form. Boolean.Parse accepts
                        ' "True"/"False" in any case and throws FormatException for other text
                        ' such as "1", which aborts the whole run.
                        relParamInfo.Restrito_relp = Boolean.Parse(row("Restrito_relp").ToString())
                        relParamInfo.MultiSelecao_relp = Boolean.Parse(row("MultiSelecao_relp").ToString())

                        consGer.InserirRelatorioParametro(relParamInfo)
                    Next
                    algumaEstruturaAtualizada = True
                    dados.Clear()
                End If

                ' Se nao for chamado pela tela de atualizacao de automaticos ou ela NAO informou
                ' a data de referencia...
                If parametros.DataReferencia = Date.MinValue Then
                    ' With no reference date, the start falls back to
                    ' menorDataAtualizacaoAutomatica parsed with Date.Parse, so that value must be
                    ' a date string readable in the current culture.
                    pr_DataInicial = Date.Parse(menorDataAtualizacaoAutomatica)
                    pr_DataInicialTexto = DateAdd("d", 1, Date.Parse(menorDataAtualizacaoAutomatica))
                Else
                    pr_DataInicial = parametros.DataReferencia
                    pr_DataInicialTexto = DateAdd("d", 1, parametros.DataReferencia)
                End If

                ' The end bound is captured once, so the loop stops at the date this line runs,
                ' even if processing crosses midnight.
                pr_DataFinal = Now

                OnExecutandoAcao("Buscando os textos dos relatórios para serem atualizados no uau ...")

                ' One query per day, each covering a window of one day. For example, if the start
                ' is two days before today, the windows are D-2→D-1, D-1→D and D→D+1, which makes
                ' three queries.
                Do While (pr_DataInicial.Date <= pr_DataFinal.Date)
                    ' Tem que rodar por data
                    OnExecutandoAcao("Processando da data " & pr_DataInicial & " à data " & pr_DataInicialTexto)

                    ' This fetch uses ConsultaDadosSuporteNet rather than the Buffer variant and
                    ' passes the window's end date instead of Date.MinValue.
                    dados = suporteNet.ConsultaDadosSuporteNet("RelatorioTexto", parametros.versaoModuloUso, parametros.NovaVersao, pr_DataInicial, pr_DataInicialTexto)
                    OnExecutandoAcao("Quantidade de registros a serem atualizados: " & dados.Rows.Count())
                    If dados.Rows.Count > 0 Then
                        For Each row As DataRow In dados.Rows
                            relTextoInfo.NumEtc_reltxt = row("NumEtc_reltxt")
                            relTextoInfo.NumCons_reltxt = row("NumCons_reltxt")
                            relTextoInfo.NumEcg_reltxt = row("NumEcg_reltxt")
                            relTextoInfo.Num_reltxt = row("Num_reltxt")
                            relTextoInfo.Descricao_reltxt = row("Descricao_reltxt")
                            relTextoInfo.Designer_reltxt = row("Designer_reltxt")
                            relTextoInfo.IntExtCons_reltxt = 0
                            relTextoInfo.IntExtEstrut_reltxt = 0
                            consGer.InserirRelatorioTexto(relTextoInfo)
                        Next
                        algumaEstruturaAtualizada = True
                    End If

                    ' The window slides forward by exactly one day, so consecutive windows share
                    ' their boundary date.
                    pr_DataInicial = pr_DataInicialTexto
                    pr_DataInicialTexto = DateAdd("d", 1, pr_DataInicial)
                Loop

            Catch ex As Exception
                Throw
            Finally
                If dados IsNot Nothing Then dados = Nothing
                If suporteNet IsNot Nothing Then suporteNet = Nothing
                If consGer IsNot Nothing Then consGer = Nothing
                If relConfInfo IsNot Nothing Then relConfInfo = Nothing
                If relParamInfo IsNot Nothing Then relParamInfo = Nothing
            End Try
        End Sub

        ''' <summary>
        ''' Inserts chart configurations and then chart parameters, copying fields row by row with
        ''' the internal/external markers forced to 0.
        ''' </summary>
        Private Sub CadastrarGraficos()
            Dim dados As New DataTable
            Dim suporteNet As New SuporteNetSite
            Dim consGer As New GerGrafico
            Dim grfConInfo As New Repositorio.GraficoConfigInfo
            Dim grfParamInfo As New Repositorio.GraficoParametroInfo

            Try
                OnExecutandoAcao("Buscando as configurações dos gráficos para serem atualizados no uau ... ")
                dados = suporteNet.ConsultaDadosSuporteNetBuffer("GraficoConfig", parametros.versaoModuloUso, parametros.NovaVersao, parametros.DataReferencia, Date.MinValue)
                If dados.Rows.Count > 0 Then
                    OnExecutandoAcao("Cadastrando as configurações dos gráficos no Uau ... ")

                    For Each row As DataRow In dados.Rows
                        grfConInfo.NumEtc_gfc = row("NumEtc_gfc")
                        grfConInfo.NumCons_gfc = row("NumCons_gfc")
                        grfConInfo.NumEcg_gfc = row("NumEcg_gfc")
                        grfConInfo.EixoX_gfc = row("EixoX_gfc")
                        grfConInfo.EixoY_gfc = row("EixoY_gfc")
                        grfConInfo.EixoValor_gfc = row("EixoValor_gfc")
                        grfConInfo.IntExtCons_gfc = 0
                        grfConInfo.IntExtEstrut_gfc = 0
                        grfConInfo.Titulo_gfc = row("Titulo_gfc")
                        ' No existence check is made before inserting, and the same grfConInfo
                        ' instance is refilled and resent for each row.
                        consGer.InserirGraficoConfig(grfConInfo)
                    Next
                    algumaEstruturaAtualizada = True
                    dados.Clear()
                End If

                OnExecutandoAcao("Buscando os parâmetros dos gráficos para serem atualizados no uau ... ")
                dados = suporteNet.ConsultaDadosSuporteNetBuffer("GraficoParametro", parametros.versaoModuloUso, parametros.NovaVersao, parametros.DataReferencia, Date.MinValue)
                If dados.Rows.Count > 0 Then
                    OnExecutandoAcao("Cadastrando os parâmetros dos gráficos no Uau ... ")

                    For Each row As DataRow In dados.Rows
                        grfParamInfo.Parametro_gfp = row("Parametro_gfp")
                        grfParamInfo.NumEtc_gfp = row("NumEtc_gfp")
                        grfParamInfo.NumCons_gfp = row("NumCons_gfp")
                        grfParamInfo.NumEcg_gfp = row("NumEcg_gfp")
                        grfParamInfo.Tipo_gfp = row("Tipo_gfp")
                        grfParamInfo.Descr_gfp = row("Descr_gfp")
                        grfParamInfo.ValorDef_gfp = row("ValorDef_gfp")
                        grfParamInfo.IntExtCons_gfp = 0
                        grfParamInfo.IntExtEstrut_gfp = 0
                        grfParamInfo.ConsParam_gfp = row("ConsParam_gfp")
                        grfParamInfo.Restrito_gfp = row("Restrito_gfp")
                        grfParamInfo.MultiSelecao_gfp = row("MultiSelecao_gfp")
                        ' Restrito_gfp and MultiSelecao_gfp are assigned straight from the row,
                        ' unlike the report parameters, which go through Boolean.Parse.
                        consGer.InserirGraficoParametro(grfParamInfo)
                    Next
                    algumaEstruturaAtualizada = True
                End If

            Catch ex As Exception
                Throw
            Finally
                If dados IsNot Nothing Then dados = Nothing
                If suporteNet IsNot Nothing Then suporteNet = Nothing
                If consGer IsNot Nothing Then consGer = Nothing
            End Try
        End Sub

        ''' <summary>
        ''' Writes each fetched dashboard model through GravarDashboardModelo, stripping a leading
        ''' "?" from its XML first.
        ''' </summary>
        Private Sub CadastrarDashboards()
            Dim dados As New DataTable
            Dim suporteNet As New SuporteNetSite
            Dim consGer As New GerDashBoard
            Dim dashInfo As New Repositorio.DashboardModeloInfo

            Try
                OnExecutandoAcao("Buscando os dashboards modelos a serem atualizados no uau ... ")
                dados = suporteNet.ConsultaDadosSuporteNetBuffer("DashboardModelo", parametros.versaoModuloUso, parametros.NovaVersao, parametros.DataReferencia, Date.MinValue)
                If dados.Rows.Count > 0 Then
                    OnExecutandoAcao("Cadastrando os modelos de dashboards no uau ... ")
                    For Each row As DataRow In dados.Rows
                        With dashInfo
                            .Num_dashmod = row("Num_dashmod")
                            .NumEtc_dashmod = row("NumEtc_dashmod")
                            .NumCons_dashmod = row("NumCons_dashmod")
                            .NumEcg_dashmod = row("NumEcg_dashmod")
                            .Descricao_dashmod = row("Descricao_dashmod")

                            ' Only a "?" in the very first position is removed, and only one
                            ' character: "?<dash/>" becomes "<dash/>", while "<dash/>?" is kept as
                            ' is.
                            If row("Xml_dashmod").ToString().IndexOf("?") = 0 Then
                                .Xml_dashmod = row("Xml_dashmod").ToString().Substring(1)
                            Else
                                .Xml_dashmod = row("Xml_dashmod")
                            End If

                            .IntExtCons_dashmod = 0
                            .IntExtEstrut_dashmod = 0
                        End With

                        ' The dashInfo instance is refilled and saved once per row, and all of its
                        ' fields are set before each call.
                        consGer.GravarDashboardModelo(dashInfo)

                    Next
                    algumaEstruturaAtualizada = True
                    dados.Clear()
                End If

            Catch ex As Exception
                Throw
            Finally
                If dados IsNot Nothing Then dados = Nothing
                If suporteNet IsNot Nothing Then suporteNet = Nothing
                If consGer IsNot Nothing Then consGer = Nothing
            End Try
        End Sub
    End Class
End Namespace
