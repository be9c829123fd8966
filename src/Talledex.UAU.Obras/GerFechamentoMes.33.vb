' Removes the month-closure (volta) records of an empresa/obra, either for the single month in the
' parameters or for every PL month a process touches. Before doing so it checks the OBVOLTA and
' OBVOLTAAUTOMATICO permissions, then logs events, clears dependent closed-input and temp-stock
' data, and sends internal mail for each month. ExcluiFechamentoMes drives this flow and fills the
' instance-level PossuiMesObraFechado flag and ListSIMesReaberto list. FecharMesesReabertos reads
' that list, so it only has data to work on after ExcluiFechamentoMes has run on the same
' instance. The remaining methods supply the SQL lookups, message text and parameter objects these
' two use.
Imports UAUADODB
Imports Talledex.UAU.Repositorio

Partial Public Class GerFechamentoMes

    ''' <summary>
    ''' Returns Sucesso True with nothing changed when the obra controls PL reversal; otherwise it
    ''' collects the closed months, validates permissions, and then deletes and notifies per month.
    ''' </summary>
    Public Function ExcluiFechamentoMes(params As ParamExclusaoFechamentoMes) As UAU.Comp.ResultadoExecucao
        Dim retorno As UAU.Comp.ResultadoExecucao
        Try
            Dim ResultadoExec As New UAU.Comp.ResultadoExecucao
            Dim MesFechamentoList As New List(Of DadosMesFechamento)
            Dim GerVolta As New UAU.Comp.GerVolta
            Dim GerPermissoes As New UAU.Comp.GerPermissoes
            Dim ValidadePermissao As UAU.Comp.Seguranca.ValidadePermissao
            Dim bo_PermFechamentoAutomatico As Boolean
            Dim Mensagem As String = String.Empty

            ' Starts as success so that the early return for obras with ControlaEstornoPL_obr
            ' reports success without touching any data.
            ResultadoExec.Sucesso = True

            Using gerObras As New UAU.Comp.GerObras
                Dim InfoObra As Repositorio._Obras = gerObras.ConsultarObras(params.Empresa, params.Obra)

                If InfoObra.ControlaEstornoPL_obr Then
                    Return ResultadoExec
                End If
            End Using

            If params.BuscarMes Then
                Dim ModeloRsVolta As Recordset
                ' In process mode the months come from the process's own SI items and from its
                ' linked processes, and the UNION in the query removes duplicates.
                Dim rsProcSI As Recordset = Me.BuscarMesPLProcesso(params.Empresa, params.Obra, params.Processo)

                While Not rsProcSI.EOF
                    ' An EOF volta recordset means the month has no closure record, so the month
                    ' is not added to the list, yet its temp stock is still cleared below.
                    ModeloRsVolta = GerVolta.ConsultarVoltaPorChave(params.Empresa, params.Obra, rsProcSI("PlMes_itsi").Value).DefaultView
                    If Not ModeloRsVolta.EOF Then
                        'Processos podem conter UMA ou MAIS PL(s), neste caso outras PL(s) podem exitir processos com outros meses de plan.
                        'Verificar nas regras de negócio para replanejamento de meses fechados.
                        MesFechamentoList.Add(New DadosMesFechamento() With {.Mes = CDate(rsProcSI("PlMes_itsi").Value), .Quem = CStr(ModeloRsVolta("Quem_vo").Value), .Data = CDate(ModeloRsVolta("Data_Vo").Value)})

                        ' Within this file the flag is only ever set to True, never reset, so it
                        ' keeps its value across later calls on the same instance.
                        If CBool(ModeloRsVolta("Status_vo").Value) Then
                            Me.PossuiMesObraFechado = True
                        End If
                    End If

                    ' Temp stock is cleared for every month of the process, including months
                    ' without a volta row, unless the call is part of closing a month.
                    If Not params.FechandoMes Then
                        Using gerEstoque As New UAU.Comp.GerEstoque
                            gerEstoque.ExcluirEstoqueTempPorMes(params.Empresa, params.Obra, rsProcSI("PlMes_itsi").Value)
                        End Using
                    End If


                    rsProcSI.MoveNext()
                End While
            Else
                ' In single-month mode only params.Mes is examined. The flag is raised only when a
                ' process number is given and that month's Status_vo is true.
                Dim rsVolta As Recordset = GerVolta.ConsultarVoltaPorChave(params.Empresa, params.Obra, params.Mes).DefaultView
                If Not rsVolta.EOF Then
                    MesFechamentoList.Add(New DadosMesFechamento() With {.Mes = params.Mes, .Quem = CStr(rsVolta("Quem_vo").Value), .Data = CDate(rsVolta("Data_Vo").Value)})

                    If Not params.Processo = 0 AndAlso CBool(rsVolta("Status_vo").Value) Then
                        Me.PossuiMesObraFechado = True
                    End If
                End If
            End If

            'Validação de permissões
            If MesFechamentoList.Count <> 0 AndAlso params.ValidarPermissao Then
                ' If this check is skipped, bo_PermFechamentoAutomatico stays False, so the
                ' OBVOLTA check below always runs.
                If params.ValidarPermFechamentoAutomatico Then
                    bo_PermFechamentoAutomatico = CBool(GerPermissoes.PossuiPermissao(params.Usuario, params.Empresa, params.Obra, "OBVOLTAAUTOMATICO", UAU.Comp.EnumPermissaoUAU.Exclusao))
                End If

                'Se não tem permissão VoltaAutomatica (Verificar permissão OBVOLTA e OBVOLTAAUTOMATICO)
                If bo_PermFechamentoAutomatico = False Then
                    ' ProgramaSemPermissao ends as exactly "OBVOLTAAUTOMATICO" when the user has
                    ' OBVOLTA but not the automatic permission. MontarMensagemFechamento tests for
                    ' that value to choose the "abertura" wording.
                    params.ProgramaSemPermissao = "OBVOLTAAUTOMATICO"
                    ValidadePermissao = GerPermissoes.UsuarioPossuiPermissao(params.Usuario, params.Empresa, params.Obra, "OBVOLTA", UAU.Comp.EnumPermissaoUAU.Alteracao)
                    If Not ValidadePermissao.TemPermissao Then
                        ' On failure the value becomes "OBVOLTAAUTOMATICOOBVOLTA" and the method
                        ' returns at once, so no month is deleted.
                        params.ProgramaSemPermissao = params.ProgramaSemPermissao & "OBVOLTA"
                        ResultadoExec.Mensagem = ValidadePermissao.MensValidacao
                        ResultadoExec.Sucesso = False
                        Return ResultadoExec
                    End If
                End If
            End If

            'Se esta fechando um mes de uma processo e o mes contém alguma medição fechada, significa que esta
            'obra tem o controle de fechamento automático habilitada.
            '---------------------------------
            If PossuiMesObraFechado AndAlso GerPermissoes.PossuiPermissao(params.Usuario, params.Empresa, params.Obra, "OBVOLTAAUTOMATICO", Comp.EnumPermissaoUAU.Exclusao) Then
                ' Stores the approved SI items of the process in reopened months, for
                ' FecharMesesReabertos to close again later.
                ListSIMesReaberto = BuscaSiAprovadaMesReaberto(params.Empresa, params.Obra, params.Processo)

                If Not params.BuscarMes Then
                    ' In single-month mode only items planned in params.Mes are kept, so months
                    ' the user did not reopen are left alone.
                    ListSIMesReaberto.RemoveAll(Function(x) x.InfoItemProcSI.PLMes_itsi <> params.Mes)
                End If
            End If

            ' Each collected month gets the same sequence: optional event, volta deletion,
            ' optional PL-month advance, and cleanup of partial distribution and SI temp items
            ' unless the month is being closed.
            If MesFechamentoList.Count <> 0 Then

                Dim GerEventos As New Comp.GerEventos
                Dim GerObras As New Comp.GerObras
                Dim rsItemProcSI As New Repositorio.ItemPedSiTemp

                For Each DadosFechamentoMes As DadosMesFechamento In MesFechamentoList

                    ' Each month's text is appended on its own line, so every month's text
                    ' reaches MontarMensagemFechamento.
                    Mensagem &= If(Mensagem = "", "", Environment.NewLine) & String.Format("Mês {0} da Obra {1} da Empresa {2}. Informe o usuário '{3}' que fechou o mês pela última vez.", DadosFechamentoMes.Mes.ToString("MM/yyyy"), params.Obra, params.Empresa, DadosFechamentoMes.Quem)

                    ' An event is written only when MensagemEvento or OrigemEV is non-blank.
                    ' Example key for Empresa 1, Obra "A1", process 7: "1-A1-MêsPL:" followed by
                    ' the month as MM/yyyy, "-", the closure Data, "-Proc:7".
                    If (params.MensagemEvento & params.OrigemEV).Trim <> "" Then
                        Dim StrChaveEvento As String = CStr(params.Empresa) & "-" & params.Obra & "-MêsPL:" & DadosFechamentoMes.Mes.ToString("MM/yyyy") & "-" & DadosFechamentoMes.Data & "-Proc:" & params.Processo
                        Dim InfoEventos As UAU.Repositorio.EventosInfo = GerEventos.MontarInfoEventos(StrChaveEvento, "Abertura MêsPL", "Exclusão", params.Usuario, params.OrigemEV, "")
                        GerEventos.InserirEventos(InfoEventos)
                    End If

                    'Excluir volta do mês Corrente
                    GerVolta.ExcluirVolta(params.Empresa, params.Obra, DadosFechamentoMes.Mes)

                    'Alterar mês Pl
                    If params.AlterarMesPl Then GerObras.AlterarMesReplanejarObra(params.Empresa, params.Obra, DadosFechamentoMes.Mes.AddMonths(1))

                    ' The PL month is set to the month after the deleted one, so a December month
                    ' moves replanning to January of the next year.
                    If Not params.FechandoMes Then
                        'Excluir InsumoFechado de um processo que teve um estorno de custo.
                        '-------------------------------------------------------------------
                        Call ExcluirDistribuicaoParcial(params.Empresa, params.Obra, DadosFechamentoMes.Mes)
                        ' This runs only when reopening, after InsumoFechado and ServicoFechado
                        ' for the same month have been deleted.
                        rsItemProcSI.ExcluirPorEmpresaObraEMes(params.Empresa, params.Obra, DadosFechamentoMes.Mes)
                    End If
                Next
            End If

            'Verifica se existe estorno de custo para o mês e processo e exclui.
            Dim gerPlanejamento As New Comp.GerPlanejamento
            ' This step does not depend on whether any month was collected, and it always uses
            ' params.Mes, even in process mode.
            If IsDate(params.Mes) Then
                gerPlanejamento.ExcluirEstornoCusto(params.Empresa, params.Obra, params.Mes)
            End If

            If MesFechamentoList.Count <> 0 Then
                ' MensagemRetorno is only rebuilt when at least one month was reopened; otherwise
                ' it keeps whatever the caller set.
                params.MensagemRetorno = MontarMensagemFechamento(params, Mensagem)
            End If
            ' With an empty list this sends nothing.
            EnviaMensagemFechamento(params, MesFechamentoList)

            ' Success depends on ResultadoExec.Mensagem being blank. Within this method Mensagem
            ' is only assigned on the permission-failure path, which returns earlier.
            ResultadoExec.Sucesso = ResultadoExec.Mensagem.Trim = ""
            retorno = ResultadoExec
        Catch
            Throw
        End Try
        Return retorno
    End Function

    ''' <summary>
    ''' Regenerates the real composition per input for each listed item whose month was closed
    ''' (StatusVolta 1), then recreates a partial closure for each distinct month.
    ''' </summary>
    Public Function FecharMesesReabertos() As UAU.Comp.ResultadoExecucao
        Try
            Dim GerGeracaoComposicao As New GeracaoComposicaoReal
            Dim ListMesesParaFecharRelParcial As New List(Of VoltaInfo)
            Dim GerVolta As New Comp.GerVolta
            Dim ResultadoExecucao As New UAU.Comp.ResultadoExecucao

            ' This relies on ListSIMesReaberto having been filled by ExcluiFechamentoMes on this
            ' instance.
            For Each item As SIMesReaberto In ListSIMesReaberto.Where(Function(x) x.StatusVolta = 1).ToList()
                Dim InfoItemSI As New Repositorio.ItemProcSIInfo
                InfoItemSI = item.InfoItemProcSI

                ' Stops at the first failed composition and returns that result. Months are only
                ' closed after all compositions succeed.
                ResultadoExecucao = GerGeracaoComposicao.GerarComposicaoRealPorInsumo(InfoItemSI.Empresa_itsi, InfoItemSI.Obra_itsi, InfoItemSI.Prod_itsi, InfoItemSI.Contrato_itsi, InfoItemSI.Item_itsi, InfoItemSI.Comp_itsi, InfoItemSI.InsumoPL_itsi, InfoItemSI.PLMes_itsi, False)
                If Not ResultadoExecucao.Sucesso Then
                    Return ResultadoExecucao
                End If
                ' Duplicates are detected by Mes_vo alone. This is enough because the list comes
                ' from a query filtered by one empresa and obra; for example, three items in month
                ' M and one in month N give two entries.
                If ListMesesParaFecharRelParcial.FindIndex(Function(x) x.Mes_vo = InfoItemSI.PLMes_itsi) = -1 Then
                    ListMesesParaFecharRelParcial.Add(New VoltaInfo With {
                                                         .Empresa_vo = InfoItemSI.Empresa_itsi,
                                                         .Obra_vo = InfoItemSI.Obra_itsi,
                                                         .Mes_vo = InfoItemSI.PLMes_itsi
                                                         })
                End If
            Next

            ' For each month the old volta is deleted before the partial closure is written and
            ' then concluded, so the month ends with a single fresh closure.
            For Each mesParaFechar As VoltaInfo In ListMesesParaFecharRelParcial
                GerVolta.ExcluirVolta(mesParaFechar.Empresa_vo, mesParaFechar.Obra_vo, mesParaFechar.Mes_vo)
                GravarFechamentoParcial(mesParaFechar.Empresa_vo, mesParaFechar.Obra_vo, mesParaFechar.Mes_vo, Global.Talledex.UAU.Helpers.Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU, 1, mesParaFechar.Mes_vo)
                ConcluirFechamento(mesParaFechar.Empresa_vo, mesParaFechar.Obra_vo, mesParaFechar.Mes_vo)
            Next

            ' An empty or fully filtered list still reports success.
            ResultadoExecucao.Sucesso = True
            Return ResultadoExecucao
        Catch
            Throw
        End Try
    End Function

    Public Function MontarMensagemFechamento(params As ParamExclusaoFechamentoMes, mensagem As String) As String
        Try
            ' For ProUau, or when the message is blank, the text is returned without a heading.
            If Sistema <> "ProUau" AndAlso (mensagem.Trim <> "") Then
                If params.FechandoMes Then
                    mensagem = "Foi feito o fechamento dos seguintes meses: " & Environment.NewLine & mensagem
                Else
                    ' A user who lacked OBVOLTAAUTOMATICO gets the plain "abertura" heading. Every
                    ' other non-closing case is worded as reopening plus automatic closing.
                    If params.ProgramaSemPermissao = "OBVOLTAAUTOMATICO" Then
                        mensagem = "Foi feito a abertura dos seguintes meses: " & Environment.NewLine & mensagem
                    Else
                        mensagem = "Foi feito a abertura e o fechamento automático dos seguintes meses: " & Environment.NewLine & mensagem
                    End If
                End If
            End If
            Return mensagem
        Catch
            Throw
        End Try
    End Function

    Public Sub EnviaMensagemFechamento(params As ParamExclusaoFechamentoMes, listMesFechamento As List(Of DadosMesFechamento))
        Try
            ' Sends one internal mail per month, addressed to the user who last closed it.
            For Each item In listMesFechamento
                Call EnviaMensagemFechamento(params.Empresa, params.Obra, item.Mes, item.Quem, params.FechandoMes)
            Next
        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the empresa and obra descriptions, then picks the text by system and by whether
    ''' this is a closing or a deletion. The mail goes from the class's usuario to
    ''' usuarioFechamento.
    ''' </summary>
    Public Sub EnviaMensagemFechamento(empresa As Int16, obra As String, mes As DateTime, usuarioFechamento As String, EhFechamento As Boolean)
        Dim MSG As String = String.Empty
        Dim gerEmpresa As New Comp.GerEmpresas
        Dim gerMailInterno As New Comp.GerMailInterno
        Dim gerObras As New Comp.GerObras
        Dim inf_MailTemp As Repositorio.MailTempInfo
        Dim EmpresaStr As String = String.Empty
        Dim ObraStr As String = String.Empty
        Dim mailInfo As New Repositorio.MailInfo
        Dim mailTemp As New Repositorio.MailTemp

        Try

            EmpresaStr = CType(gerEmpresa.ConsultarEmpresaChave(empresa), Repositorio._Empresas).Desc_emp
            ObraStr = CType(gerObras.ConsultarObraPorChave(empresa, obra), Repositorio._Obras).Descr_obr

            If Sistema = "ProUau" Then
                ' The string literals span several source lines, so the line break and leading
                ' spaces become part of the message text.
                MSG = String.Format("O fechamento do mês {0} da empresa:  {1}  - {2} obra : {3}  -  {4}, 
                             agendado pelo usuário {5}, foi concluído com sucesso pelo usuário {6}.",
                            mes.ToString("MM/yyyy"), empresa, EmpresaStr, obra, ObraStr, usuarioFechamento, usuario)
            Else
                If EhFechamento Then
                    MSG = String.Format("O fechamento do mês {0} da empresa {1} - {2} obra {3} - {4},
                            realizado pelo usuário {5}, foi concluído pelo usuário {6}.",
                            mes.ToString("MM/yyyy"), empresa, EmpresaStr, obra, ObraStr, usuarioFechamento, usuario)
                Else
                    MSG = String.Format("O fechamento do mês {0} da empresa: {1} - {2} obra :  {3} - {4},
                             realizado pelo usuário {5}, foi excluído pelo usuário {6}.",
                             mes.ToString("MM/yyyy"), empresa, EmpresaStr, obra, ObraStr, usuarioFechamento, usuario)
                End If
            End If

            ' Single and double quotes are turned into backticks before the text is stored.
            MSG = MSG.Replace("'", "`").Replace("""", "`")

            ' The mail goes in with stSend 0 and stRead 1 and a fixed subject, followed by a
            ' MailTemp row with the same sender and recipient.
            mailInfo = MontarInfoMail(usuarioFechamento, usuario, Now(), MSG, 0, 1, "Mensagem Interna do Uau!")
            Call gerMailInterno.InserirMail(mailInfo)
            inf_MailTemp = New Repositorio.MailTempInfo
            inf_MailTemp.To_mtmp = usuarioFechamento
            inf_MailTemp.From_mtmp = usuario
            Call gerMailInterno.InserirMailTemp(inf_MailTemp)

        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Only copies the arguments into a new MailInfo and performs no lookup or validation.
    ''' </summary>
    Private Function MontarInfoMail(ByVal toMail As String, ByVal from As String, ByVal dateSend As DateTime, ByVal msg As String, _
                                    ByVal stSend As Byte, ByVal stRead As Byte, ByVal ass As String) As Repositorio.MailInfo
        Try
            Dim inf As New Repositorio.MailInfo()
            inf.To_mail = toMail
            inf.From_mail = from
            inf.Dthrsend_mail = dateSend
            inf.Msg_mail = msg
            inf.Stsend_mail = stSend
            inf.Stread_mail = stRead
            inf.Ass_mail = ass
            Return inf
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns one row per distinct PlMes_itsi of the process, taken from ItemProcSI and from
    ''' ProcVinc rows where the process is the linked one.
    ''' </summary>
    Public Function BuscarMesPLProcesso(ByVal empresa As Int16, ByVal obra As String, ByVal processo As Integer) As Recordset
        Dim sql As String = String.Empty
        Dim sqlEntity As New Talledex.UAU.DAL.SqlClientEntity
        Dim rs As Recordset
        Try
            ' Numbers are inserted as they are, and quotes in obra are doubled, so "A'B" becomes
            ' 'A''B' in the SQL.
            sql = String.Format("SELECT PlMes_itsi
                    FROM ItemProcSI 
                    WHERE NumProc_itsi = {0}
                    AND Obra_itsi = '{1}' 
                    AND Empresa_itsi =  {2}
                    UNION SELECT  PlMes_PrVinc
                    FROM ProcVinc 
                    WHERE NumProcVinc_PrVinc =  {3} 
                    AND Obra_PrVinc = '{4}'
                    AND Empresa_PrVinc =  {5}", processo, Replace(obra, "'", "''"), empresa, processo, Replace(obra, "'", "''"), empresa)
            rs = sqlEntity.LoadSqlRecordset(sql, Nothing, CommandTypeEnum.adCmdText)

            Return rs
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Turns each query row into an SIMesReaberto. StatusVolta and CodMedicao are 0 when the month
    ''' has no volta row or the process has no Dados_Proc row.
    ''' </summary>
    Public Function BuscaSiAprovadaMesReaberto(empresa As Int16, obra As String, processo As Integer) As List(Of SIMesReaberto)
        Try
            Dim listItemProcSI As List(Of SIMesReaberto)

            listItemProcSI = (From item In ConsultarSIsAprovadosProcessoMesesReabertos(empresa, obra, processo).GetDataSet().Tables(0).AsEnumerable()
                              Select New SIMesReaberto With {
                                  .InfoItemProcSI = New Repositorio.ItemProcSIInfo With {
                                        .Empresa_itsi = item("Empresa_itsi"),
                                        .Obra_itsi = item("Obra_itsi"),
                                        .Item_itsi = item("Item_itsi"),
                                        .Prod_itsi = item("Prod_itsi"),
                                        .Contrato_itsi = item("Contrato_itsi"),
                                        .Comp_itsi = item("Comp_itsi"),
                                        .InsumoPL_itsi = item("InsumoPL_itsi"),
                                        .PLMes_itsi = item("PlMes_itsi"),
                                        .NumProc_itsi = item("NumProc_itsi")
                                  },
                                  .StatusVolta = item("Status_vo"),
                                  .CodMedicao = item("CodMed_Proc")
                              }).ToList()

            Return listItemProcSI
        Catch
            Throw
        End Try
    End Function

    Public Function ConsultarSIsAprovadosProcessoMesesReabertos(empresa As Int16, obra As String, processo As Integer) As Repositorio.ItemProcSI
        Dim ItemProcSI As New Repositorio.ItemProcSI
        Dim sql As String = String.Empty
        Try
            ' The second UNION branch brings in items of other processes linked to this one
            ' through ProcVinc, reporting their own process number. The LEFT JOINs keep months
            ' without a closure record, and GROUP BY removes repeated rows.
            sql = String.Format("SELECT tabaux.*,
                            COALESCE(Status_vo, 0) AS Status_vo, ISNULL(Dados_proc.CodMed_Proc, 0) CodMed_Proc 
                    FROM   (  SELECT Empresa_itsi, Obra_itsi, NumProc_itsi, Item_itsi, Prod_itsi, Contrato_itsi, Comp_itsi, InsumoPl_itsi, PlMes_itsi
                                FROM   itemprocsi
                                WHERE  Empresa_itsi = {0}
                                AND Obra_itsi = '{1}'
                                AND NumProc_itsi = {2}
                                UNION
                                SELECT empresa_prvinc AS Empresa_itsi, obra_prvinc AS Obra_itsi, numProc_prvinc AS NumProc_itsi, item_prvinc AS Item_itsi, prod_prvinc AS Prod_itsi,
				                        contrato_prvinc AS Contrato_itsi, Comp_PrVinc AS Comp_itsi, insumopl_prvinc AS InsumoPl_itsi, plmes_prvinc AS PlMes_itsi
                                FROM  ProcVinc
                                INNER JOIN itemprocsi
                                ON  itemprocsi.Empresa_itsi = ProcVinc.Empresa_PrVinc
                                AND itemprocsi.Obra_itsi = ProcVinc.Obra_PrVinc
                                AND itemprocsi.NumProc_itsi = ProcVinc.NumProc_PrVinc
                                AND itemprocsi.InsumoProc_itsi = ProcVinc.InsumoProc_PrVinc
                                AND itemprocsi.Item_itsi = ProcVinc.Item_PrVinc
                                AND itemprocsi.Prod_itsi = ProcVinc.Prod_PrVinc
                                AND itemprocsi.Contrato_itsi = ProcVinc.Contrato_PrVinc
                                AND itemprocsi.Comp_itsi = ProcVinc.Comp_PrVinc
                                AND itemprocsi.InsumoPL_itsi = ProcVinc.InsumoPL_PrVinc
                                AND itemprocsi.PLMes_itsi = ProcVinc.PLMes_PrVinc
                                WHERE  Empresa_itsi = {3}
                                AND Obra_itsi = '{4}'
                                AND numProcVinc_prvinc = {5}
                            ) AS TabAux
                    LEFT JOIN volta ON volta.Empresa_vo = tabaux.Empresa_itsi AND volta.Obra_vo = tabaux.Obra_itsi AND volta.Mes_vo = tabaux.PlMes_itsi   
                    LEFT JOIN Dados_Proc ON Dados_Proc.Empresa_Proc = tabaux.Empresa_itsi AND Dados_Proc.Obra_Proc = tabaux.Obra_itsi AND Dados_Proc.Num_Proc = tabaux.NumProc_itsi   
                    GROUP BY Empresa_itsi, Obra_itsi, NumProc_itsi, Item_itsi, Prod_itsi, Contrato_itsi, Comp_itsi, InsumoPl_itsi, PlMes_itsi, Status_vo, CodMed_Proc
                    ORDER BY Empresa_itsi, Obra_itsi, PlMes_itsi", empresa, Replace(obra, "'", "''"), processo, empresa, Replace(obra, "'", "''"), processo)

            ItemProcSI.loadDefaultView(sql)

            Return ItemProcSI
        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Deletes both closed-input and closed-service rows for one month. Each delete is run
    ''' separately and no transaction is opened here.
    ''' </summary>
    Public Sub ExcluirDistribuicaoParcial(empresa As Int16, obra As String, mes As Date)
        Dim sql As String = String.Empty
        Dim sqlEntity As New Talledex.UAU.DAL.SqlClientEntity
        Try
            ' The month is written as an MM/dd/yyyy text literal, and the obra quotes are doubled
            ' as in the other queries.
            sql = String.Format("DELETE InsumoFechado 
                    WHERE Empresa_if =  {0}
                    AND Obra_if = '{1}'
                    AND Mesvo_if =  '{2}'", empresa, Replace(obra, "'", "''"), mes.ToString("MM/dd/yyyy"))

            sqlEntity.ExecuteSql(sql)

            sql = String.Format("DELETE ServicoFechado
                    WHERE Empresa_sf = {0}
                    AND Obra_sf = '{1}'
                    AND Mesvo_sf = '{2}'", empresa, Replace(obra, "'", "''"), mes.ToString("MM/dd/yyyy"))

            ' Runs after the InsumoFechado delete, so a failure at this point leaves that first
            ' delete already done.
            sqlEntity.ExecuteSql(sql)

        Catch
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Sets up process mode (BuscarMes True) with permission checks and a PL-month advance. Mes and
    ''' FechandoMes keep their defaults.
    ''' </summary>
    Public Function MontarParamsFechamento(empresa As Int16, obra As String, processo As Int32, origem As String, usuario As String) As ParamExclusaoFechamentoMes
        Try
            Return New ParamExclusaoFechamentoMes With {
                .ValidarPermissao = True,
                .Empresa = empresa,
                .Obra = obra,
                .Processo = processo,
                .AlterarMesPl = True,
                .BuscarMes = True,
                .MensagemEvento = "",
                .MensagemRetorno = "",
                .OrigemEV = origem,
                .Usuario = usuario,
                .ValidarPermFechamentoAutomatico = True
            }
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same as the other overload, but the caller picks BuscarMes and Mes. Passing False gives
    ''' single-month mode for mes.
    ''' </summary>
    Public Function MontarParamsFechamento(empresa As Int16, obra As String, processo As Int32, origem As String, usuario As String, buscarMes As Boolean, mes As Date) As ParamExclusaoFechamentoMes
        Try
            Return New ParamExclusaoFechamentoMes With {
                .ValidarPermissao = True,
                .Empresa = empresa,
                .Obra = obra,
                .Processo = processo,
                .AlterarMesPl = True,
                .BuscarMes = buscarMes,
                .MensagemEvento = "",
                .MensagemRetorno = "",
                .OrigemEV = origem,
                .Mes = mes,
                .Usuario = usuario,
                .ValidarPermFechamentoAutomatico = True
            }
        Catch
            Throw
        End Try
    End Function

End Class
