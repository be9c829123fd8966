' Prepares and records month-end closing for a set of obras. MontarListaDadosObrasSelecionadas
' fills the shared ListaDadosObrasFech. CarregarConfigVoltaAutomatico then attaches an
' automatic-closing configuration to each entry, and CarregarMesesParaFechamento reads that
' configuration to work out which months are still open and the window for transferring the SI
' balance. The writing side records a month as partially closed with GravarFechamentoParcial and
' later finishes it with ConcluirFechamento, touching the Obras, Volta and EstoqueTemp tables. All
' SQL is built as formatted text, with single quotes in text values doubled.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Linq

Partial Public Class GerFechamentoMes


#Region "Métodos Públicos"

    ''' <summary>
    ''' Fills the shared ListaDadosObrasFech with one DadosObraFecharMes per selected obra, taking
    ''' dates, group code and descriptions from the obras query. The list is appended to and never
    ''' cleared, so a second call with overlapping codes adds only the pairs not yet present.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Sub MontarListaDadosObrasSelecionadas(ByVal ListaobrasSelecionadas As List(Of String))
        ' The Catch only rethrows with Throw, which keeps the original stack trace; every method
        ' in this class follows that pattern.
        Try

            Dim component As New GerObras
            Dim repObras As New UAU.Repositorio.Obras


            ' The codes reach ConsultarObrasPorListaObras as one comma-separated string, e.g.
            ' {"001","002"} becomes "001,002"; an empty list yields an empty string.
            Dim obrasSeparadasPorVirgula As String = String.Join(",", ListaobrasSelecionadas.ToArray)
            repObras = component.ConsultarObrasPorListaObras(obrasSeparadasPorVirgula)

            Do While Not repObras.DefaultView.EOF
                ' An entry is skipped when the same Empresa and Obra pair is already in the list,
                ' which keeps duplicates out whether they come from repeated codes or from an
                ' earlier call.
                If ListaDadosObrasFech.Where(Function(dados) dados.Empresa = repObras.Empresa_obr AndAlso
                                                             dados.Obra = repObras.Cod_obr).Count = 0 Then

                    Me.ListaDadosObrasFech.Add(New DadosObraFecharMes With {
                                    .Empresa = repObras.Empresa_obr,
                                    .Obra = repObras.Cod_obr,
                                    .DataInicio = repObras.Dtini_obr,
                                    .DataFim = repObras.Dtfim_obr,
                                    .CodigoGrupo = repObras.CodGrupo_obr,
                                    .DescEmpresa = CStr(repObras.GetColumn("Desc_emp")),
                                    .DescObra = CStr(repObras.GetColumn("descr_obr")),
                                    .StatusObra = CStr(repObras.GetColumn("Status_Obr"))
                                 })
                End If
                ' MoveNext advances the cursor toward EOF; without it the loop would never end.
                repObras.MoveNext()
            Loop

        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Assigns each obra its automatic-closing configuration. A row matching both Obra and Empresa
    ''' wins, and the obra's group code is used only when no such row exists; among several matches
    ''' the first in loaded order is taken. Obras with no match, or all obras when the table is
    ''' empty, keep whatever infoVoltaAutomatico they already had, which CarregarMesesFechamentoObra
    ''' reads later.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Sub CarregarConfigVoltaAutomatico(ByVal listaDadosObras As List(Of DadosObraFecharMes))
        Try
            Dim repVolt As New VoltaAutomatico
            Dim listaVoltaAutomatico As New List(Of VoltaAutomaticoInfo)

            ' Called without identifiers, so every VoltaAutomatico row is loaded once and matched
            ' in memory instead of being queried per obra.
            repVolt = ConsultarVoltaAutomatico()


            If repVolt.RowCount > 0 Then
                listaVoltaAutomatico = MontarListaVoltaAutomatico(repVolt)

                For Each objDadosObra In listaDadosObras

                    Dim listaVoltaAutoObra As New List(Of VoltaAutomaticoInfo)

                    listaVoltaAutoObra.AddRange((From volt In listaVoltaAutomatico
                                                 Where volt.Obra_va = objDadosObra.Obra AndAlso
                                                       volt.Empresa_va = objDadosObra.Empresa).ToList)

                    ' Group-level fallback, reached only when no obra-specific row exists.
                    If listaVoltaAutoObra.Count = 0 Then
                        listaVoltaAutoObra.AddRange((From volt In listaVoltaAutomatico
                                                     Where volt.CodGrupoObr_va = objDadosObra.CodigoGrupo).ToList)
                    End If


                    If listaVoltaAutoObra.Count <> 0 Then
                        ' A fresh copy is stored, scoped either to the group or to the
                        ' empresa/obra by PreencherInfoVoltaAutomatico.
                        objDadosObra.infoVoltaAutomatico = PreencherInfoVoltaAutomatico(listaVoltaAutoObra.First)
                    End If

                Next
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Converts each loaded VoltaAutomatico row into a VoltaAutomaticoInfo, reading nullable
    ''' columns only after an IsColumnNull check. A null Empresa_va becomes 0, while null Obra_va,
    ''' CodGrupoObr_va and MesReferencia_va are left as the new object holds them.
    ''' </summary>
    Private Function MontarListaVoltaAutomatico(ByVal repVolt As VoltaAutomatico) As List(Of VoltaAutomaticoInfo)
        Try
            Dim listaVoltaAutomatico As New List(Of VoltaAutomaticoInfo)

            Do While Not repVolt.DefaultView.EOF
                Dim infoVolt As New VoltaAutomaticoInfo


                infoVolt.Num_va = repVolt.Num_va
                If Not repVolt.IsColumnNull("Empresa_va") Then
                    infoVolt.Empresa_va = repVolt.Empresa_va
                Else
                    infoVolt.Empresa_va = 0
                End If
                If Not repVolt.IsColumnNull("Obra_va") Then
                    infoVolt.Obra_va = repVolt.Obra_va
                End If
                If Not repVolt.IsColumnNull("CodGrupoObr_va") Then
                    infoVolt.CodGrupoObr_va = repVolt.CodGrupoObr_va
                End If
                infoVolt.AcaoPgtoSemQ_v = repVolt.AcaoPgtoSemQ_v
                infoVolt.AcaoServicoNaoAcompanhado_va = repVolt.AcaoServicoNaoAcompanhado_va
                infoVolt.AcaoDescartarPredecessorasServ_va = repVolt.AcaoDescartarPredecessorasServ_va
                infoVolt.AcaoPedidosEmCotacao_va = repVolt.AcaoPedidosEmCotacao_va
                infoVolt.AcaoEstoqueNaoAplicado_va = repVolt.AcaoEstoqueNaoAplicado_va
                infoVolt.AcaoPgtoAcompEntrega_va = repVolt.AcaoPgtoAcompEntrega_va
                infoVolt.AcaoSolicitacaoReplan_va = repVolt.AcaoSolicitacaoReplan_va
                infoVolt.AcaoSaldoSI_va = repVolt.AcaoSaldoSI_va
                infoVolt.AcaoLiberarPlan_va = repVolt.AcaoLiberarPlan_va
                infoVolt.TipoFechamento_va = repVolt.TipoFechamento_va
                infoVolt.PeriodoTransfSaldoSI_va = repVolt.PeriodoTransfSaldoSI_va
                If Not repVolt.IsColumnNull("MesReferencia_va") Then
                    infoVolt.MesReferencia_va = repVolt.MesReferencia_va
                End If

                listaVoltaAutomatico.Add(infoVolt)
                repVolt.MoveNext()
            Loop

            Return listaVoltaAutomatico

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' For each obra, builds the months still to close and, only when at least one exists, the SI
    ''' transfer window. The guard matters because CarregarMesesDistribTransfSaldoSI takes the Last
    ''' element of listaMesesFechamento, which throws on an empty list.
    ''' </summary>
    Private Sub CarregarMesesParaFechamento(ByVal listaDadosObras As List(Of DadosObraFecharMes))
        Try
            For Each objDadosObra In listaDadosObras

                CarregarMesesFechamentoObra(objDadosObra)

                If objDadosObra.listaMesesFechamento.Count > 0 Then
                    CarregarMesesDistribTransfSaldoSI(objDadosObra)
                End If

            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Lists the months of the obra's date range that have no Volta row yet and fall before the
    ''' reference month set by the closing type; all of them get the same following month,
    ''' MesEncontrado. Requires infoVoltaAutomatico to have been set by
    ''' CarregarConfigVoltaAutomatico.
    ''' </summary>
    Private Sub CarregarMesesFechamentoObra(ByVal dadosObra As DadosObraFecharMes)
        Try
            Dim volta As New GerVolta
            Dim listaVoltas As New List(Of VoltaInfo)
            Dim repVolta As New Volta

            repVolta = volta.ConsultarVolta(CShort(dadosObra.Empresa), dadosObra.Obra, "")

            If repVolta.RowCount > 0 Then
                ' listaVoltas stays empty when the obra has no Volta row, so every month in range
                ' is then treated as open.
                listaVoltas = repVolta.GetToList(Of VoltaInfo)
            End If


            ' Formatting to month/year and parsing back drops the day, so dates compare month by
            ' month; e.g. a start date of 15/03/2024 becomes 01/03/2024.
            Dim mesInicio As Date = CDate(dadosObra.DataInicio.ToString("MM/yyyy"))
            Dim mesFim As Date = CDate(dadosObra.DataFim.ToString("MM/yyyy"))
            Dim mesFechado As Date
            Dim mesReferencia As Date
            Dim MesEncontrado As Date = Date.MinValue


            ' The closing type sets the first month that stays open: 0 stops before the current
            ' month, 1 includes the current month, and 2 runs up to and including the configured
            ' MesReferencia_va. Any other value leaves mesReferencia at Date's default, so no
            ' month is added.
            Select Case dadosObra.infoVoltaAutomatico.TipoFechamento_va
                Case 0
                    mesReferencia = CDate(Date.Now.ToString("MM/yyyy"))
                Case 1
                    mesFechado = CDate(Date.Now.ToString("MM/yyyy"))
                    mesReferencia = mesFechado.AddMonths(1)
                Case 2
                    mesReferencia = dadosObra.infoVoltaAutomatico.MesReferencia_va.AddMonths(1)
            End Select

            ' MesEncontrado starts at the reference month and moves one month forward each time
            ' the Volta list, walked once in its stored order, holds the current candidate. E.g.
            ' reference 05/2024 with Volta months 05/2024 then 06/2024 gives 07/2024, while the
            ' order 06/2024 then 05/2024 gives 06/2024.
            MesEncontrado = mesReferencia

            If listaVoltas.Count > 0 Then
                For Each itemVolta In listaVoltas
                    If itemVolta.Mes_vo = MesEncontrado Then
                        MesEncontrado = MesEncontrado.AddMonths(1)
                    End If
                Next
            End If


            ' Example: start 01/2024, end 12/2024, reference 04/2024 and a Volta row for 01/2024
            ' add 02/2024 and 03/2024. Months are stored as text with CStr, which follows the
            ' current culture, and are parsed back with CDate elsewhere.
            Do While mesInicio <= mesFim And mesInicio < mesReferencia
                If listaVoltas.Where(Function(volt) volt.Mes_vo = mesInicio).Count = 0 Then
                    dadosObra.listaMesesFechamento.Add(New MesFechamento With {.Mes = CStr(mesInicio), .MesSubsequente = MesEncontrado})
                End If

                mesInicio = mesInicio.AddMonths(1)
            Loop

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Records the SI transfer window as a single MesFechamento, with Mes as the first month and
    ''' MesSubsequente as the last. Only the linear and proportional SI actions produce one, and the
    ''' window starts the month after the last month to close.
    ''' </summary>
    Private Sub CarregarMesesDistribTransfSaldoSI(ByVal dadosObra As DadosObraFecharMes)
        Try
            If dadosObra.infoVoltaAutomatico.AcaoSaldoSI_va = EnumeradoresFech.EnumSiSaldo.transLinear Or
               dadosObra.infoVoltaAutomatico.AcaoSaldoSI_va = EnumeradoresFech.EnumSiSaldo.transProporcional Then

                Dim mesInicioTransf As Date = CDate(dadosObra.DataInicio.ToString("MM/yyyy"))
                Dim mesFimTransf As Date = CDate(dadosObra.DataFim.ToString("MM/yyyy"))
                ' The last entry is the latest month, because CarregarMesesFechamentoObra adds
                ' months in ascending order.
                Dim ultimoMesFechado = CDate(dadosObra.listaMesesFechamento.Last.Mes)

                ' This overwrites the obra start month assigned above; only mesFimTransf keeps its
                ' initial value, the obra end month.
                mesInicioTransf = ultimoMesFechado.AddMonths(1)
                mesInicioTransf = CDate(mesInicioTransf.ToString("MM/yyyy"))


                ' Example: with last closing month 03/2024, three months gives 04/2024 to 06/2024
                ' and six months gives 04/2024 to 09/2024. Up to the end of the current year
                ' always ends in December, and a period not listed keeps the obra end month.
                Select Case dadosObra.infoVoltaAutomatico.PeriodoTransfSaldoSI_va
                    Case EnumeradoresFech.EnumPeriodoTransf.proxTresMeses
                        mesFimTransf = ultimoMesFechado.AddMonths(3)
                        mesFimTransf = CDate(mesFimTransf.ToString("MM/yyyy"))

                    Case EnumeradoresFech.EnumPeriodoTransf.proxSeisMeses
                        mesFimTransf = ultimoMesFechado.AddMonths(6)
                        mesFimTransf = CDate(mesFimTransf.ToString("MM/yyyy"))

                    Case EnumeradoresFech.EnumPeriodoTransf.ateUltimoMesAnoCorrente
                        mesFimTransf = New Date(Date.Now.Year, 12, 1)
                        mesFimTransf = CDate(mesFimTransf.ToString("MM/yyyy"))

                    Case EnumeradoresFech.EnumPeriodoTransf.ateUltimoMesObra
                        ' Keeps the obra end month set at the start of the method.
                        mesFimTransf = mesFimTransf

                End Select

                dadosObra.listaMesesDistribTransfSaldoSI.Add(New MesFechamento With {.Mes = CStr(mesInicioTransf),
                                                                                     .MesSubsequente = mesFimTransf})

            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds a new VoltaAutomaticoInfo from the matched configuration, so each obra holds its own
    ''' copy. The scope columns are made exclusive: a non-empty group code is kept and Empresa_va
    ''' and Obra_va are set null; otherwise Empresa_va and Obra_va are copied and the group code is
    ''' set null.
    ''' </summary>
    Private Function PreencherInfoVoltaAutomatico(ByVal voltaAutomatico As VoltaAutomaticoInfo) As VoltaAutomaticoInfo
        Try
            Dim infoVoltaAuto As New VoltaAutomaticoInfo

            infoVoltaAuto = New VoltaAutomaticoInfo With {
                                                           .AcaoDescartarPredecessorasServ_va = voltaAutomatico.AcaoDescartarPredecessorasServ_va,
                                                           .AcaoEstoqueNaoAplicado_va = voltaAutomatico.AcaoEstoqueNaoAplicado_va,
                                                           .AcaoLiberarPlan_va = voltaAutomatico.AcaoLiberarPlan_va,
                                                           .AcaoPedidosEmCotacao_va = voltaAutomatico.AcaoPedidosEmCotacao_va,
                                                           .AcaoPgtoAcompEntrega_va = voltaAutomatico.AcaoPgtoAcompEntrega_va,
                                                           .AcaoPgtoSemQ_v = voltaAutomatico.AcaoPgtoSemQ_v,
                                                           .AcaoSaldoSI_va = voltaAutomatico.AcaoSaldoSI_va,
                                                           .AcaoServicoNaoAcompanhado_va = voltaAutomatico.AcaoServicoNaoAcompanhado_va,
                                                           .AcaoSolicitacaoReplan_va = voltaAutomatico.AcaoSolicitacaoReplan_va,
                                                           .Num_va = voltaAutomatico.Num_va,
                                                           .TipoFechamento_va = voltaAutomatico.TipoFechamento_va
                                                          }
            If Not voltaAutomatico.IsColumnNull("CodGrupoObr_va") AndAlso
                   voltaAutomatico.CodGrupoObr_va <> "" Then
                infoVoltaAuto.CodGrupoObr_va = voltaAutomatico.CodGrupoObr_va
                infoVoltaAuto.SetColumnNull("Empresa_va")
                infoVoltaAuto.SetColumnNull("Obra_va")
            Else
                infoVoltaAuto.Empresa_va = voltaAutomatico.Empresa_va
                infoVoltaAuto.Obra_va = voltaAutomatico.Obra_va
                infoVoltaAuto.SetColumnNull("CodGrupoObr_va")
            End If
            ' MesReferencia_va is copied only when present; closing type 2 depends on it.
            If Not voltaAutomatico.IsColumnNull("MesReferencia_va") Then
                infoVoltaAuto.MesReferencia_va = voltaAutomatico.MesReferencia_va
            End If
            infoVoltaAuto.PeriodoTransfSaldoSI_va = voltaAutomatico.PeriodoTransfSaldoSI_va

            Return infoVoltaAuto

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads VoltaAutomatico rows. With no identifiers every row is returned; otherwise Num_va is
    ''' restricted to the given identifiers, and the where conditions are combined with AND.
    ''' </summary>
    Private Function ConsultarVoltaAutomatico(Optional ByVal identificadores As String = "") As VoltaAutomatico
        Try

            Dim repVolt As New VoltaAutomatico
            If Not String.IsNullOrEmpty(identificadores) Then
                repVolt.Where.Num_va.Operator = WhereParameter.Operand.Inside
                repVolt.Where.Num_va.Value = identificadores
            End If


            repVolt.Query.Load("AND")

            Return repVolt

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Records a month as partially closed. It first sets or clears the obra's replanning month,
    ''' then inserts a Volta row with status 0 and both transfer flags off; ConcluirFechamento later
    ''' moves that row to status 1.
    ''' </summary>
    Private Sub GravarFechamentoParcial(ByVal empresa As Short, ByVal obra As String, ByVal mesFechamento As Date, ByVal usuario As String,
                                       ByVal liberaPlanejamento As Byte, ByVal mesSubsequente As Date)
        Try

            Dim CR_ATIV As New Text.StringBuilder
            Dim CR_CONTATO_ITEM As New SqlClientEntity

            GravarAlteracoesParaReplanejamento(empresa, obra, mesSubsequente, liberaPlanejamento)
            InserirVolta(empresa, obra, mesFechamento, 0, False, False, usuario)


        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Sets MesReplanejar_obr for the obra. liberaPlanejamento = 1 writes NULL, and any other value
    ''' writes mesReplanejar as a MM/dd/yyyy literal. Single quotes in the obra code are doubled so
    ''' the value stays inside its SQL string.
    ''' </summary>
    Private Sub GravarAlteracoesParaReplanejamento(ByVal empresa As Short, ByVal obra As String, ByVal mesReplanejar As Date, ByVal liberaPlanejamento As Byte)
        Try
            Dim CR_ATIV As New Text.StringBuilder
            Dim CR_CONTATO_ITEM As New SqlClientEntity

            CR_ATIV.Append(String.Format(" UPDATE Obras
                             SET MesReplanejar_obr = {0}
                           WHERE Empresa_obr = {1}
                             And Cod_obr = '{2}' ", If(liberaPlanejamento = 1, "NULL", "'" & mesReplanejar.ToString("MM/dd/yyyy") & "'"),
                                                           empresa, Replace(obra, "'", "''")))

            CR_CONTATO_ITEM.ExecuteSql(CR_ATIV.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

        Catch ex As System.Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Finishes a month already recorded by GravarFechamentoParcial. It removes the month's pending
    ''' SI through GerSi, marks the Volta row with status 1, and deletes that month's EstoqueTemp
    ''' rows.
    ''' </summary>
    Private Sub ConcluirFechamento(ByVal empresa As Short, ByVal obra As String, ByVal mesFechamento As Date)
        Try
            Dim CR_ATIV As New Text.StringBuilder
            Dim CR_CONTATO_ITEM As New SqlClientEntity

            Dim componentSI As New GerSi

            componentSI.ExcluirSiPendente(empresa, obra, CStr(mesFechamento), 0, 0, "", "", "", False, True, True, False, True)

            AtualizarStatusVolta(empresa, obra, mesFechamento, 1)
            ExcluirRegistrosTemporariasDoMes(empresa, obra, mesFechamento)

        Catch ex As System.Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Inserts a Volta row for the empresa, obra and month only when none exists, so a repeated
    ''' call leaves the existing row, status included, unchanged. Data_vo is today's date, and dates
    ''' are written as MM/dd/yyyy literals.
    ''' </summary>
    Private Sub InserirVolta(ByVal empresa As Short, ByVal obra As String, ByVal mes As Date, ByVal status As Byte, ByVal transfQtde As Boolean, ByVal transfSolicPlanej As Boolean, ByVal usuario As String)
        Try
            Dim volta As New UAU.Repositorio.Volta

            ' Booleans become 0 or 1 through Math.Abs(CInt(...)), because CInt(True) is -1 in
            ' Visual Basic: True gives 1 and False gives 0.
            Dim query As String = String.Format("INSERT INTO Volta (Empresa_vo, Obra_vo, Data_vo, Mes_vo, Quem_vo, Status_vo, TransfQtde_vo, TransfSolicPlanej_vo)
                                    SELECT 
                                        {0} AS Empresa_vo,
                                        '{1}' AS Obra_vo,
                                        '{2}' AS Data_vo,
                                        '{3}' AS Mes_vo,
                                        '{4}' AS Quem_vo,
                                        {5} AS Status_vo,
                                        {6} AS TransfQtde_vo,
                                        {7} AS TransfSolicPlanej_vo
                                    WHERE NOT EXISTS (
                                        SELECT 1 
                                        FROM Volta 
                                        WHERE Empresa_vo = {8}
                                          AND Obra_vo = '{9}'
                                          AND Mes_vo = '{10}'
                                    )", empresa, Replace(obra, "'", "''"), Date.Now.ToString("MM/dd/yyyy"), mes.ToString("MM/dd/yyyy"), Replace(usuario, "'", "''"), status, Math.Abs(CInt(transfQtde)),
                                Math.Abs(CInt(transfSolicPlanej)), empresa, Replace(obra, "'", "''"), mes.ToString("MM/dd/yyyy"))

            volta.ExecuteSql(query, Nothing, CommandTypeEnum.adCmdText, 0)

        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Sets the status of one Volta row and stamps Data_vo with the current time. The date
    ''' placeholders are unquoted in the SQL text, so whatever MetodosGerais.FormatarDataBD returns
    ''' is inserted as it stands for both the assignment and the comparison.
    ''' </summary>
    Private Sub AtualizarStatusVolta(ByVal empresa As Short, ByVal obra As String, ByVal mes As Date, ByVal status As Byte)
        Try
            Dim CR_CONTATO_ITEM As New SqlClientEntity
            Dim sql As New Text.StringBuilder

            sql.Append(String.Format(" UPDATE Volta 
                             SET Status_vo = {0} 
                                ,Data_vo = {1}
                           WHERE Empresa_vo = {2}
                             AND Obra_vo = '{3}'
                             AND Mes_vo = {4}", status,
                                                 MetodosGerais.FormatarDataBD(Date.Now, True),
                                                 empresa,
                                                 Replace(obra, "'", "''"),
                                                 MetodosGerais.FormatarDataBD(mes, False)))


            CR_CONTATO_ITEM.ExecuteSql(sql.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Month-level cleanup called by ConcluirFechamento; it delegates to the month-scoped
    ''' EstoqueTemp delete.
    ''' </summary>
    Private Sub ExcluirRegistrosTemporariasDoMes(ByVal empresa As Short, ByVal obra As String, ByVal mes As Date)
        Try
            ExcluirRegistrosEstoqueTempMes(empresa, obra, mes)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Ends work on one obra. It deletes every EstoqueTemp row of the obra regardless of month,
    ''' then replaces the shared lists and dictionaries with empty ones so data gathered for this
    ''' obra is not carried into the next. CShort throws OverflowException if Empresa is outside the
    ''' Short range.
    ''' </summary>
    Private Sub ExcluirRegistrosTemporariasFechamento(ByVal dadosObraFecharMes As DadosObraFecharMes)
        Try
            ExcluirRegistrosEstoqueTemp(CShort(dadosObraFecharMes.Empresa), dadosObraFecharMes.Obra)

            ListaParcelasProrrogacao = New List(Of DadosParcelaProc)
            ListaServicosAprovados = New List(Of ServicosFechadosAprov)
            ListaServicosSemAcompanhamento = New List(Of ServicoFechadoInfo)
            ListaInsumosVerbaComSaldo = New List(Of InsumosVerbaSaldoPL)
            ListaInsumosQtdeComSaldo = New List(Of InsumosQuantidadeSaldoPL)
            ListaPedidos = New List(Of ItensPedidosFechamento)
            ListaPedidosFrete = New List(Of ItensPedidosFechamento)
            DicDescComposicoes = New Dictionary(Of String, String)
            DicUltimoNumLogMes = New Dictionary(Of String, Integer)
            _ListaVoltaLogExecucao = New List(Of VoltaLogExecucaoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Métodos Privados"

    ''' <summary>
    ''' Deletes the EstoqueTemp rows of one obra for a single month; the month is compared with the
    ''' literal produced by FormatarDataBD.
    ''' </summary>
    Private Sub ExcluirRegistrosEstoqueTempMes(ByVal empresa As Short, ByVal obra As String, ByVal mes As Date)
        Try
            Dim CR_CONTATO_ITEM As New SqlClientEntity
            Dim sql As New System.Text.StringBuilder

            sql.Append(String.Format(" DELETE FROM EstoqueTemp
                           WHERE Empresa_tmp = {0}
                             AND Obra_tmp = '{1}'
                             AND Mes_tmp = {2} ", empresa, Replace(obra, "'", "''"), MetodosGerais.FormatarDataBD(mes, False)))


            CR_CONTATO_ITEM.ExecuteSql(sql.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same delete without a month condition, so every temporary stock row of the obra is removed.
    ''' </summary>
    Private Sub ExcluirRegistrosEstoqueTemp(ByVal empresa As Short, ByVal obra As String)
        Try
            Dim CR_CONTATO_ITEM As New SqlClientEntity
            Dim sql As New System.Text.StringBuilder

            sql.Append(String.Format(" DELETE FROM EstoqueTemp
                           WHERE Empresa_tmp = {0}
                             AND Obra_tmp = '{1}'", empresa, Replace(obra, "'", "''")))


            CR_CONTATO_ITEM.ExecuteSql(sql.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

        Catch ex As System.Exception
            Throw
        End Try
    End Sub

#End Region

End Class
