' Part of the medição class, covering how contract advances (adiantamentos) are linked to a
' measurement and how measurement items are written, removed and tied to execution follow-ups.
' Advance linking reads the session temp table #adiantamentosItemContrato joined to ItensMedicao,
' validates it, then hands each row to GerAdiantamentoContrato. Item writes build one batched SQL
' script of inserts and updates per item, and the contract must not be stopped. Removing items or
' changing follow-ups flips AcompExecContrato rows between status 1 (free, no measurement) and
' status 2 (tied to a measurement). Validators from GerMedicao or GerMedicaoCOM run before each
' change, and a failed validation returns its ResultadoExecucao at once.
Imports UAUADODB
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Dal.Interfaces
Imports System.Text.RegularExpressions
Imports System.Text
Imports System.Runtime.InteropServices
Imports Newtonsoft.Json

Partial Public Class MedicaoContrato
    Implements IDisposable


    ''' <summary>
    ''' Links each pending advance in the temp table to the measurement. Validation runs first, so
    ''' nothing is added when any process is blocked or an item would be exceeded.
    ''' </summary>
    Public Function AtualizarAdiantamentosMedicaoDadosTemp(empresa As Integer, contrato As Integer, medicao As Integer, usuario As String) As ResultadoExecucao
        Dim ret As New ResultadoExecucao
        Dim objRegContabil As New GerAdiantamentoContrato
        Dim rstItens As New ItensContSi
        Dim rstAdts As New AdiantamentoContrato
        Try
            ' The validator's result is returned unchanged on failure, so its messages reach the
            ' caller as they are.
            ret = ValidarAdiantamentosMedicaoDadosTemp(empresa, contrato, medicao)
            If Not ret.Sucesso Then
                Return ret
            End If

            ' AdiantamentoContrato
            rstAdts.loadDefaultView($"SELECT NumProc_AdSi, ValorVincular, Item_itens, InsumoProc_AdSi
                                              FROM #adiantamentosItemContrato 
                                            INNER JOIN ItensMedicao
                                                ON Empresa_itens = Empresa_Item
                                               AND Contrato_itens =  Contrato_Item
                                               AND Item_itens = ItensCont_Item
                                             WHERE Empresa_itens = {empresa} 
                                               AND Contrato_itens = {contrato} 
                                               AND CodMed_Item = {medicao}
                                               AND ValorVincular > 0 ")

            ' One call per row with a positive ValorVincular, always with proportional
            ' distribution. The call carries the contract item and process input so the amount
            ' lands on that item.
            Do Until rstAdts.DefaultView.EOF
                ret = objRegContabil.AdicionarAdiantamentoMedicao(empresa,
                                                                    contrato,
                                                                    medicao,
                                                                    rstAdts.GetColumn("NumProc_AdSi"),
                                                                    rstAdts.GetColumn("ValorVincular"),
                                                                    GerAdiantamentoContrato.DistribuicaoAdiantamento.Proporcional,
                                                                    usuario,
                                                                    "",
                                                                    False,
                                                                    rstAdts.GetColumn("Item_itens"),
                                                                    rstAdts.GetColumn("InsumoProc_AdSi"))
                ' Rows already added stay added when a later row fails. Nothing here rolls them
                ' back.
                If Not ret.Sucesso Then
                    Return ret ';Obs: Não inserido adiantamento(ListaResultado)
                End If
                rstAdts.MoveNext()
            Loop
            ' Success is decided by the message text, not only by the last call's flag. Any
            ' non-blank message left in ret marks the whole run as failed.
            ret.Sucesso = String.IsNullOrEmpty(ret.Mensagem.Trim)
            Return ret
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs two checks against the temp table. The first is a per-process block on linking advances
    ''' whose items are not yet delivered. The second is a per-item cap that applies unless the
    ''' general setting allows the excess.
    ''' </summary>
    Private Function ValidarAdiantamentosMedicaoDadosTemp(empresa As Short, contrato As Integer, medicao As Integer) As ResultadoExecucao
        Dim ret As New ResultadoExecucao
        Dim objContrato As New GerContratos
        Dim rstAdts As New AdiantamentoContrato
        Dim retValida As String
        Dim MsgAdiantamento As String
        Dim AdiantamentoServico As String

        Dim objConfig As New GerConfiguracoesUAU
        Try
            ret.Sucesso = True
            ' Groups by process and obra, adding the amount already linked to the measurement
            ' (Valor_AdSiMed) to the amount about to be linked. The block check therefore sees the
            ' full value per process.
            rstAdts.loadDefaultView($"SELECT NumProc_AdSi, SUM(Valor_AdSiMed + ValorVincular) AS  ValorVinculado, Obra_AdSi
                                              FROM #adiantamentosItemContrato 
                                            INNER JOIN ItensMedicao
                                                ON Empresa_itens = Empresa_Item
                                               AND Contrato_itens =  Contrato_Item
                                               AND Item_itens = ItensCont_Item
                                             WHERE Empresa_itens = {empresa} 
                                               AND Contrato_itens = {contrato} 
                                               AND CodMed_Item = {medicao}
                                               AND ValorVincular > 0 
                                               GROUP BY NumProc_AdSi, Obra_AdSi ")
            Do Until rstAdts.DefaultView.EOF
                ' A non-empty return string means the process is blocked. Its text is appended
                ' after the standard warning.
                retValida = objContrato.ValidarBloqueioVinculoAdiantamentoEmMedicao(empresa,
                                                        rstAdts.GetColumn("Obra_AdSi"),
                                                        rstAdts.GetColumn("NumProc_AdSi"),
                                                        rstAdts.GetColumn("ValorVinculado"))
                ' Every blocked process is collected before returning, so the user sees all of
                ' them at once instead of only the first.
                If Not String.IsNullOrEmpty(retValida) Then
                    AdiantamentoServico = "ATENÇÃO! O processo não pode ser adicionado a medição como adiantamento! " + vbCrLf +
                            "Os itens do processo ainda não foram entregues. Para adicionar o processo como adiantamento pode ser feito uma das seguintes opções abaixo:" + vbCrLf +
                            " - Realizar o acompanhamento do processo que está sendo vinculado a medição." + vbCrLf +
                            " - Marcar a configuração do sistema que permite vincular o processo na medição, mesmo com os itens não entregues." + vbCrLf +
                            "      (Utiliários / Configuração do Sistema / Obras / Permitir vínculo de adiantamento em medição, com itens não entregues)" + vbCrLf + vbCrLf

                    ret.Sucesso = False
                    ret.AddMensagem(AdiantamentoServico)
                    ret.AddMensagem(retValida)
                    ret.AddMensagem("")
                End If
                rstAdts.MoveNext()
            Loop
            ' The per-item check is skipped when any process was blocked.
            If Not ret.Sucesso Then
                Return ret
            End If
            ' "Nao" is both the default and the value that forbids the excess, so an unset
            ' configuration enforces the cap.
            If objConfig.ConsultarConfigGerais("ConfGeral", "WPermitirExcedentePorItemMedicao", "Nao") = "Nao" Then
                ' Starts as failure and only becomes success when the query below finds no item
                ' over its total.
                ret.Sucesso = False
                ' validação de quanto pode adicionar de adiantamento no item de medição
                rstAdts = New AdiantamentoContrato
                ' HAVING keeps only items where the summed ValorVincular is above the item's
                ' total. For example, advances of 600 and 500 on an item whose total is 1000 give
                ' 1100, so that item is returned.
                rstAdts.loadDefaultView($"SELECT ItensMedicao.ItensCont_Item, ItensMedicao.Total_item, SUM(ISNULL(ValorVincular, 0)) ValorVincular
                                                  FROM #adiantamentosItemContrato 
                                                 INNER JOIN ItensMedicao
                                                    ON Empresa_itens = Empresa_Item
                                                   AND Contrato_itens =  Contrato_Item
                                                   AND Item_itens = ItensCont_Item
                                                 WHERE Empresa_itens = {empresa} 
                                                   AND Contrato_itens = {contrato} 
                                                   AND CodMed_Item = {medicao}
                                                 GROUP BY ItensMedicao.ItensCont_Item, ItensMedicao.Total_item
                                                 HAVING SUM(ISNULL(ValorVincular, 0)) > ItensMedicao.Total_item ")
                ' No row over its total means every item fits, so validation passes.
                If rstAdts.RowCount = 0 Then
                    ret.Sucesso = True
                    Return ret
                End If
                ' Fills the detail text for each item over its limit. Only Total_item goes through
                ' Format with two decimals.
                Do Until rstAdts.DefaultView.EOF
                    ret.Mensagem = "Item do contrato: " & rstAdts.DefaultView.Fields("ItensCont_Item").Value
                    ret.Mensagem = "Total a vincular do adiantamento: R$ " & rstAdts.DefaultView.Fields("ValorVincular").Value
                    ret.Mensagem = "Total do item na medição: R$ " & Format(rstAdts.DefaultView.Fields("Total_item").Value, "###,##0.00") & vbCrLf & vbCrLf

                    rstAdts.DefaultView.MoveNext()
                Loop
                ' Keeps the text the loop left in Mensagem, clears ret, then writes a heading
                ' before it and a hint about the configuration after it. Sucesso stays False.
                MsgAdiantamento = ret.Mensagem
                ret.LimparMensagem()
                ret.Mensagem = "O valor a vincular dos adiantamentos a seguir supera o valor dos itens da medição:" & vbCrLf & vbCrLf & MsgAdiantamento & vbCrLf & "Considere a alteração da configuração geral ""Permitir exceder valor de adiantamento por item de medição"" para que seja permitido vínculo dessa forma."
            End If
            Return ret
        Catch ex As Exception
            Throw
        Finally
            ' Disposed in Finally, so it is released on return, on failure and on exception.
            objContrato.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Thin wrappers over the ItensMedicao persistence object. They return True when the call does
    ''' not throw and rethrow otherwise.
    ''' </summary>
    Public Function InserirItensMedicao(Info As ItensMedicaoInfo) As Boolean
        Try
            Dim objPersistence As New ItensMedicao
            objPersistence.Insert(Info)
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function AlterarItensMedicao(Info As ItensMedicaoInfo) As Boolean
        Try
            Dim objPersistence As New ItensMedicao
            objPersistence.Alter(Info)
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' The persistence Delete takes the key in the order measurement, contract, company, input,
    ''' contract item, which differs from this method's parameter order.
    ''' </summary>
    Public Function ExcluirItensMedicao(empresa As Short, contrato As Integer, codMed As Integer, codItem As String, codItemContrato As Integer) As Boolean
        Try
            Dim objPersistence As New ItensMedicao
            objPersistence.Delete(codMed, contrato, empresa, codItem, codItemContrato)
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Returns the loaded persistence object itself so the caller reads its fields.
    ''' </summary>
    Public Function ConsultarItensMedicaoPorChave(ByVal empresa As Short, ByVal contrato As Integer, ByVal codMed As Integer, ByVal CodItem As String, ByVal CodItemContrato As Integer) As ItensMedicao
        Try
            Dim objPersistence As New ItensMedicao
            objPersistence.LoadByPrimaryKey(codMed, contrato, empresa, CodItem, CodItemContrato)
            Return objPersistence
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Maps each row to a removal request by column name, so the table must have empresa, obra,
    ''' contrato, codMedicao, Insumo, contItem and usuario. A missing column throws.
    ''' </summary>
    <ComVisible(False)>
    Public Function GerarListaInfoItensMedicao(ByVal dt As DataTable) As List(Of infoItensMedicao)
        Try
            Return dt.Rows.Cast(Of DataRow)().Select(Function(item) New infoItensMedicao() With {
                .Empresa_Item = item("empresa"),
                .Obra = item("obra"),
                .Contrato_Item = item("contrato"),
                .CodMed_Item = item("codMedicao"),
                .Ins_Item = item("Insumo"),
                .ItensCont_Item = item("contItem"),
                .Usuario = item("usuario")
            }).ToList()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same mapping for follow-up changes. StatusAcompItemMedicao decides later whether a follow-up
    ''' is freed or tied to the measurement.
    ''' </summary>
    <ComVisible(False)>
    Public Function GerarListaInfoAcompItensMedicao(ByVal dt As DataTable) As List(Of infoAcompItensMedicao)
        Try
            Return dt.Rows.Cast(Of DataRow)().Select(Function(item) New infoAcompItensMedicao() With {
                .Empresa_Aec = item("empresa"),
                .Obra = item("obra"),
                .Contrato_Aec = item("contrato"),
                .CodMed_Aec = item("codMed"),
                .Cod_Aec = item("codAcomp"),
                .Item_Aec = item("contItem"),
                .Serv_Aec = item("servico"),
                .Usuario = item("usuario"),
                .valorAcompExcluido = item("valorAcompExcluido"),
                .valorMedicao = item("valorMedicao"),
                .StatusAcompItemMedicao = item("StatusAcompItemMedicao")
            }).ToList()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Processes items in list order. Each one is validated, deleted, then its tied follow-ups are
    ''' freed. A validation failure stops the run with the earlier items already removed.
    ''' </summary>
    <ComVisible(False)>
    Public Function EfetivaExclusaoItensMedicao(ByVal info As List(Of infoItensMedicao)) As ResultadoExecucao
        Dim ret As New ResultadoExecucao
        Dim objRepositorio As New AcompExecContrato
        Dim objGerMedicao As New GerMedicaoCOM
        Try
            For Each item In info
                ret = objGerMedicao.ValidarExclusaoItemMedicao(item.Empresa_Item, item.Obra, item.Contrato_Item, item.CodMed_Item, item.Ins_Item, item.ItensCont_Item, item.Usuario)
                If Not ret.Sucesso Then
                    Return ret
                End If
                ' Deletes the item first, then resets follow-ups of that item and input that are
                ' at status 2 for this measurement back to status 1 with no measurement.
                ExcluirItensMedicao(item.Empresa_Item, item.Contrato_Item, item.CodMed_Item, item.Ins_Item, item.ItensCont_Item)
                ' Single quotes in the input code are doubled and Nothing becomes an empty string,
                ' so the literal stays well formed.
                objRepositorio.ExecuteSql($"UPDATE AcompExecContrato Set Status_aec = 1, CodMed_aec = NULL 
                                        WHERE Empresa_aec = {item.Empresa_Item} 
                                        And Contrato_aec = {item.Contrato_Item} 
                                        AND CodMed_aec = {item.CodMed_Item}
                                        AND Serv_aec = '{If(item.Ins_Item, "").Replace("'", "''")}'
                                        AND Item_aec = {item.ItensCont_Item}
                                        AND Status_aec = 2")
            Next
            ' Holds the last validation result, or a new ResultadoExecucao when the list is empty.
            Return ret
        Catch ex As Exception
            Throw
        End Try
    End Function

    <ComVisible(False)>
    Public Function AtualizarAcompDosItensDaMedicao(ByVal info As List(Of infoAcompItensMedicao)) As ResultadoExecucao
        Dim ret As New ResultadoExecucao
        Dim objRepositorio As New AcompExecContrato
        Try
            For Each acompItemMed In info
                ' Only the untie path is validated, using the excluded follow-up value and the
                ' measurement value.
                If acompItemMed.StatusAcompItemMedicao = 1 Then
                    Dim objGerMedicao As New GerMedicao
                    ret = objGerMedicao.ValidarExclusaoAcompItemMedicao(acompItemMed.Empresa_Aec, acompItemMed.Obra, acompItemMed.Contrato_Aec, acompItemMed.CodMed_Aec, acompItemMed.Usuario, acompItemMed.valorAcompExcluido, acompItemMed.valorMedicao)
                    If Not ret.Sucesso Then
                        Return ret
                    End If
                    ' Matches on the follow-up code and on this measurement and status 2, so a
                    ' follow-up tied to another measurement is left alone.
                    objRepositorio.ExecuteSql($"UPDATE AcompExecContrato Set Status_aec = 1, CodMed_aec = NULL 
                                        WHERE Empresa_aec = {acompItemMed.Empresa_Aec} 
                                        And Contrato_aec = {acompItemMed.Contrato_Aec} 
                                        And Cod_aec = {acompItemMed.Cod_Aec}
                                        AND CodMed_aec = {acompItemMed.CodMed_Aec}
                                        AND Serv_aec = '{If(acompItemMed.Serv_Aec, "").Replace("'", "''")}'
                                        AND Item_aec = {acompItemMed.Item_Aec}
                                        AND Status_aec = 2")
                Else
                    ' Ties only follow-ups still at status 1, so one already tied to any
                    ' measurement is not moved.
                    objRepositorio.ExecuteSql($"UPDATE AcompExecContrato Set Status_aec = 2, CodMed_aec = {acompItemMed.CodMed_Aec}
                                        WHERE Empresa_aec = {acompItemMed.Empresa_Aec} 
                                        And Contrato_aec = {acompItemMed.Contrato_Aec} 
                                        And Cod_aec = {acompItemMed.Cod_Aec}
                                        AND Serv_aec = '{If(acompItemMed.Serv_Aec, "").Replace("'", "''")}'
                                        AND Item_aec = {acompItemMed.Item_Aec}
                                        AND Status_aec = 1")
                End If
            Next
            ' On the tie path ret is never reassigned, so the result reflects only the last untie
            ' validation.
            Return ret
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The key order for Delete is code, contract, company.
    ''' </summary>
    Public Function ExcluirAcompExecContrato(ByVal empresa As Short, ByVal contrato As Integer, ByVal codAcomp As Integer) As Boolean
        Try
            Dim objPersistence As New AcompExecContrato
            objPersistence.Delete(codAcomp, contrato, empresa)
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Validates the whole list with GerMedicao before anything is written, then wraps each
    ''' ItensMedicaoInfo in an ItemMedicao for the batch writer.
    ''' </summary>
    <ComVisible(False)>
    Public Function GravarItensMedicao(ByVal empresa As Short, ByVal obra As String, ByVal contrato As Integer, ByVal medicao As Short, ByVal listItensMed As List(Of ItensMedicaoInfo), ByVal usuario As String) As ResultadoExecucao
        Dim ret As New ResultadoExecucao
        Dim objGerMedicao As New GerMedicao
        Dim lista As New List(Of ItemMedicao)

        Dim inclusao As Boolean

        Try
            ret = objGerMedicao.ValidarItensMedicao(empresa, obra, contrato, medicao, usuario, listItensMed)
            If Not ret.Sucesso Then
                Return ret
            End If
            listItensMed.ForEach(Sub(item)
                                     lista.Add(New ItemMedicao With {.ItensMedicaoInfo = item})
                                 End Sub)
            ' The writer's result is returned as is, including its contract-status and material
            ' checks.
            ret = InserirDadosItensMedicao(empresa, contrato, medicao, lista)
            inclusao = ret.Sucesso
            Return ret
        Catch ex As Exception
            Throw
        End Try
    End Function

    <ComVisible(False)>
    Public Function InserirDadosItensMedicao(empresa As Short, contrato As Integer, medicao As Integer, novosItensMedicao As List(Of ItemMedicao)) As ResultadoExecucao
        Dim ret As New ResultadoExecucao
        Dim rstItensMed As New ItensMedicao
        Dim listaInfoItensMedicao As New List(Of ItensMedicaoInfo)
        Dim objGerMedicao As New GerMedicao

        Dim strSQL As New StringBuilder
        Dim RstContratos As New Contratos
        Try
            ret.Sucesso = True
            ' An empty list returns success without loading the contract or touching the database.
            If novosItensMedicao.Count = 0 Then
                Return ret
            End If
            ' Current items of the measurement, used to choose between insert and update.
            listaInfoItensMedicao = objGerMedicao.ConsultarItensMedicaoPorEmpresaContratoEMedicao(empresa, contrato, medicao).GetToList(Of ItensMedicaoInfo)

            ' Verificar se o contrato encontra-se paralisado

            RstContratos.LoadByPrimaryKey(contrato, empresa)

            ' Any situation other than 0 blocks the write. Choose maps 1 to 4 to names, so
            ' situation 2 gives "Cancelado". Outside 1 to 4, Choose returns Nothing and the name
            ' comes out empty.
            If RstContratos.Situacao_cont <> 0 Then
                ret.Sucesso = False
                ret.Mensagem = $"Não é possível atualizar os itens da medição, pois o contrato está ''{Choose(RstContratos.Situacao_cont, "Paralisado", "Cancelado", "Concluído", "Em encerramento")}''."
                Return ret
            End If

            For Each item In novosItensMedicao
                ' Forces every item onto this measurement before its SQL is built.
                item.ItensMedicaoInfo.CodMed_Item = medicao

                ' The follow-up statement is added for every item, before its insert or update.
                strSQL.AppendLine(MontarConsultaAtualizacaoItensMedicao(item, TipoAtualizacaoItemMedicao.AcompExecContrato))

                ' A match is by contract item within this measurement. Adding the new item to the
                ' list below means a second entry for the same contract item in one batch becomes
                ' an update instead of a duplicate insert.
                If listaInfoItensMedicao.FindIndex(Function(info) info.ItensCont_Item = item.ItensMedicaoInfo.ItensCont_Item And info.CodMed_Item = medicao) = -1 Then
                    ' inserir item medicao
                    strSQL.AppendLine(MontarConsultaAtualizacaoItensMedicao(item, TipoAtualizacaoItemMedicao.InsercaoItemMedicao))

                    listaInfoItensMedicao.Add(New ItensMedicaoInfo With {
                                              .CodMed_Item = medicao,
                                              .Ins_Item = item.ItensMedicaoInfo.Ins_Item,
                                              .ItensCont_Item = item.ItensMedicaoInfo.ItensCont_Item})
                Else
                    ' atualiza valores
                    strSQL.AppendLine(MontarConsultaAtualizacaoItensMedicao(item, TipoAtualizacaoItemMedicao.AtualizacaoItemMedicao))

                End If
            Next
            ' One measurement-total statement is built from the first item. The list is known to
            ' be non-empty here because of the check above.
            strSQL.AppendLine(MontarConsultaAtualizacaoItensMedicao(novosItensMedicao.FirstOrDefault, TipoAtualizacaoItemMedicao.AtualizacaoValorMedicao))

            ' If the batch throws, the exception propagates and the later validation does not run.
            rstItensMed.ExecuteSql(strSQL.ToString)

            ' Runs after the write, so a failing result here is reported with the items already
            ' saved. Using disposes GerContratos.
            Using objGerContratos As New GerContratos
                ret = objGerContratos.ValidarMedicaoServicoComMaterialVinculado(empresa, contrato, medicao)
            End Using

            Return ret
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
