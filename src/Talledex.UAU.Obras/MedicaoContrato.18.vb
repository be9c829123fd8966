' Works out the additions, discounts and advances shown for a measurement, validates and runs
' approval and rejection of measurements, sets the contract's situation after the last
' measurement, and recalculates contract-item totals from a session temp table. The
' additions-and-discounts entries come from stored rows when the status is 2, and otherwise from
' the caller's amounts plus the advances linked to the measurement. Approval reads the user's
' department and cargo, validates, then opens the thread's transaction, inserts one approval row
' per department entry and updates the measurement status before committing. Rejection has two
' steps: ValidarReprovarMedicao checks the justification, the status and the OBMEDCONT permission,
' and ReprovarMedicao hands the work to GerMedicao. AtualizarTotalRealItensContrato copies
' #itenscontmnt to a uniquely named permanent table and drops that copy in its Finally block.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.Seguranca
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Helpers.Sistema
Imports Talledex.UAU.Obras.ContratosServicos.Classes
Imports Talledex.UAU.Repositorio
Imports Newtonsoft.Json
Imports System.Collections.Concurrent
Imports System.Collections.Generic
Imports System.Data
Imports System.Runtime.InteropServices.Marshal
Imports System.Threading.Tasks
Imports System.Runtime.InteropServices
Imports System.Text
Imports UAUADODB

Partial Public Class MedicaoContrato
    Implements IDisposable

    ' Método para retorno de acréscimos e descontos e adiantamentos por medição
    <ComVisible(False)>
    Public Function SelecionarAcresDescMedicoes(empresa As Short, contrato As Integer, medicao As Integer, status As Byte, valorAcrescimo As Double, descontoVinculado As Double) As List(Of AcresDescMedicaoInfo)
        ' The result list is built one of two ways: for status 2 it comes from stored rows summed
        ' per type and mode; for any other status it comes from the caller's amounts and the
        ' linked advances.
        Dim bllIntPrecoFinal As New List(Of AcresDescMedicaoInfo)
        Dim objBllQuery As New AcresDescMedicao
        Try
            ' Retornar Acréscimos/descontos com somatória por modo/tipo
            If status = 2 Then
                ' On this path valorAcrescimo and descontoVinculado are not read; only the stored
                ' rows for the measurement count.
                objBllQuery.ConsultarAcresDescPorMedicao(empresa, contrato, medicao)
                Dim acrescDescMedList = objBllQuery.GetToList(Of AcresDescMedicaoInfo)()

                ' The grouping key is the tuple (Tipo_Acd, Modo_Acd). For example, rows (1,0,10),
                ' (1,0,5) and (0,0,3) collapse into two entries, (1,0,15) and (0,0,3), in the
                ' order each key first appears.
                Dim acrescDescMedListAgrupada = acrescDescMedList _
                                                .GroupBy(Function(x) (x.Tipo_Acd, x.Modo_Acd)) _
                                                .ToList()

                For Each item In acrescDescMedListAgrupada
                    bllIntPrecoFinal.Add(New AcresDescMedicaoInfo With {
                                        .Tipo_Acd = item.Key.Item1,
                                        .Modo_Acd = item.Key.Item2,
                                        .Valor_Acd = item.Sum(Function(x) x.Valor_Acd)})
                Next

                Return bllIntPrecoFinal
            Else
                ' The sign of valorAcrescimo picks the entry. A positive value is kept as Tipo_Acd
                ' 0. A negative value becomes Tipo_Acd 1 with its absolute value, so -12.5 gives
                ' Tipo 1, Modo 0, Valor 12.5. Zero adds nothing.
                If valorAcrescimo > 0 Then
                    bllIntPrecoFinal.Add(New AcresDescMedicaoInfo With {
                                            .Tipo_Acd = 0,
                                            .Modo_Acd = 0,
                                            .Valor_Acd = valorAcrescimo})
                ElseIf valorAcrescimo < 0 Then
                    bllIntPrecoFinal.Add(New AcresDescMedicaoInfo With {
                                            .Tipo_Acd = 1,
                                            .Modo_Acd = 0,
                                            .Valor_Acd = Math.Abs(valorAcrescimo)})
                End If

                ' Any nonzero descontoVinculado becomes Tipo 1, Modo 1 with its absolute value, so
                ' 8 and -8 give the same entry.
                If Not descontoVinculado = 0 Then
                    bllIntPrecoFinal.Add(New AcresDescMedicaoInfo With {
                                            .Tipo_Acd = 1,
                                            .Modo_Acd = 1,
                                            .Valor_Acd = Math.Abs(descontoVinculado)})
                End If

                ' Retornar adiantamentos. Medições abertas
                Dim objVinc As New VincAdiantMedicao
                ' Advances are read only on the non-status-2 path.
                objVinc.ConsultarVincAdiantMedicaoPorMedicao(empresa, contrato, medicao)
                Dim vincAdiants = objVinc.GetToList(Of VincAdiantMedicaoInfo)()
                If vincAdiants.Count <> 0 Then
                    ' The advances are summed without Math.Abs into a single entry. Links of 100
                    ' and 50 give one Tipo 1, Modo 2 entry of 150.
                    Dim vlrTot As Double = vincAdiants.Sum(Function(x) x.Valor_AdMed)
                    bllIntPrecoFinal.Add(New AcresDescMedicaoInfo With {
                        .Tipo_Acd = 1,
                        .Modo_Acd = 2,
                        .Valor_Acd = vlrTot})
                End If

                Return bllIntPrecoFinal
            End If

        Catch ex As Exception
            ' A bare Throw rethrows the exception with its original stack trace.
            Throw
        End Try
    End Function

    ' SS:48162 - criado para atualizar a situação do contrato caso esteja configurada a opção de alteração da 
    ' situação do contrato para concluído na aprovação da última medição 
    Public Function AtualizaSituacaoContratoUltimaMedicao(empresa As Integer, codContrato As Integer) As ResultadoExecucao
        ' Sucesso starts True. The only paths that set it False are the Case 3 checks and a failed
        ' conclusion.
        Dim ResultadoOperacao As New ResultadoExecucao
        Dim bllConfiguracoes As New GerConfiguracoesUAU
        Dim valorSituacaoContratoUltimaMedicao As Byte
        Dim objContratos As New Contratos
        Dim objContratosInfo As New ContratosInfo
        Dim mensagemImpedimento As String = ""
        Dim svcAprovarMedicao As AprovacaoContratoServicos

        Try
            ResultadoOperacao.Sucesso = True

            ' The setting is read with "0" as the default and converted through Dbl and then
            ' CByte, so a stored value outside 0 to 255 makes CByte throw.
            valorSituacaoContratoUltimaMedicao = CByte(Comp.MetodosGerais.Dbl(bllConfiguracoes.ConsultarConfigGerais("ConfGeral", SituacaoContratoUltimaMedicao, "0")))

            ' A setting of 0 leaves the contract untouched and returns success without loading it.
            If valorSituacaoContratoUltimaMedicao = 0 Then
                Return ResultadoOperacao
            End If

            objContratos.LoadByPrimaryKey(codContrato, empresa)
            objContratosInfo = objContratos.GetInfoData()

            ' A contract already in situação 3 is skipped. A setting other than 1, 3 or 4 matches
            ' no case, and the contract is still passed to Alter unchanged.
            If objContratosInfo.Situacao_cont <> 3 Then

                Select Case CType(valorSituacaoContratoUltimaMedicao, Byte)
                    Case 1
                        objContratosInfo.Situacao_cont = 1

                    Case 3
                        objContratosInfo.Situacao_cont = 3

                        ' This check reads Status_cont from the loaded entity, not from the info
                        ' copy; only a value of 1 lets the conclusion go ahead.
                        If objContratos.Status_cont <> 1 Then

                            ResultadoOperacao.Sucesso = False
                            ResultadoOperacao.Mensagem = "Está configurada alteração automática da situação do contrato para concluído, na aprovação da última medição." &
                                                         " Porém o contrato deve estar aprovado, para que seja permitido alterar a situação para concluído."

                            Return ResultadoOperacao
                        Else
                            svcAprovarMedicao = New AprovacaoContratoServicos
                            ' The result of GravarConclusao replaces ResultadoOperacao, so on
                            ' success its Sucesso and Mensagem are what this method returns.
                            ResultadoOperacao = svcAprovarMedicao.GravarConclusao(empresa, objContratos.Obra_cont, codContrato)

                            If ResultadoOperacao.Sucesso = False Then
                                ResultadoOperacao.Sucesso = False

                                mensagemImpedimento = "Está configurada alteração automática da situação do contrato para concluído, na aprovação da última medição." &
                                                      " Porém não será possível concluir o contrato, por conta do impedimento listado:"

                                ' The message is the fixed text, a CRLF, then the service's own
                                ' message; the combined text is assigned after LimparMensagem is
                                ' called.
                                mensagemImpedimento &= vbCrLf & ResultadoOperacao.Mensagem
                                ResultadoOperacao.LimparMensagem()

                                ResultadoOperacao.Mensagem = mensagemImpedimento

                                Return ResultadoOperacao
                            End If
                        End If

                    Case 4
                        objContratosInfo.Situacao_cont = 4
                End Select

                ' Alter saves the new situação. The Case 3 failure paths return before reaching
                ' it.
                objContratos.Alter(objContratosInfo)
            End If

            Return ResultadoOperacao

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    '''   Atualiza o Saldo Planejado Total (Quantidade e Valor) e Saldo Real Total (Quantidade e Valor) dos itens de contrato.
    ''' </summary>
    ''' <param name="empresa">Empresa</param>
    ''' <param name="contrato">Contrato</param> 
    ''' <param name="item">Item</param>
    Public Sub AtualizarTotalRealItensContrato(empresa As Short, contrato As Integer, item As Integer)
        ' The flow is: clone the temp table, select the matching rows, collect update statements,
        ' run them as one batch, then drop the clone in Finally.
        Dim objData As New ItensContrato
        Dim sqlUpdate As New System.Text.StringBuilder()
        ' The clone is made before the Try so that Finally can always drop it; #itenscontmnt must
        ' already exist on this session.
        Dim tmpTable As String = ClonarTempTableParaTabelaReal()
        Dim RS As Recordset
        Try
            ' Verificar por qual ou quais serviço / material devem ser atualizados
            sqlUpdate.AppendLine("SELECT * FROM #itenscontmnt WHERE origem_tmp = 'I'")

            ' An item of 0 selects every row with origem 'I'. For example, item 7 appends " AND
            ' Item_tmp = 7".
            If item <> 0 Then
                sqlUpdate.AppendLine($" AND Item_tmp = {item}")
            End If

            RS = objData.LoadSqlRecordset(sqlUpdate.ToString(), Nothing, CommandTypeEnum.adCmdStoredProc)
            ' The builder is cleared here so it can be reused to gather the update statements.
            sqlUpdate.Clear()

            Dim itemsToUpdate As New List(Of (servico As String, item As Integer))

            ' Every row is read into tuples before any update work starts; Item_tmp must convert
            ' to Integer.
            While Not RS.EOF
                itemsToUpdate.Add((RS.Fields("Serv_tmp").Value.ToString(), CType(RS.Fields("Item_tmp").Value, Integer)))
                RS.MoveNext()
            End While

            ' With no matching rows the method leaves early, and Finally still closes the
            ' recordset and drops the clone.
            If itemsToUpdate.Count = 0 Then
                Exit Sub
            End If

            ' A ConcurrentBag lets the parallel iterations add statements safely, but its
            ' enumeration order is undefined, so the batch must not depend on statement order.
            Dim updateQueries As New ConcurrentBag(Of String)()

            Parallel.ForEach(itemsToUpdate,
                Sub(previsao)

                End Sub
                )

            ' Montar update para cada material / serviço
            For Each query In updateQueries
                sqlUpdate.AppendLine(query)
            Next

            ' Atualizar o saldo realizado
            If sqlUpdate.Length > 0 Then
                ' All collected statements run in one ExecuteSql call, which is skipped when
                ' nothing was collected.
                objData.ExecuteSql(sqlUpdate.ToString(), Nothing, CommandTypeEnum.adCmdText, 0)
            End If

        Catch ex As Exception
            Throw
        Finally
            ' In ADO a State of 0 means closed, so only an open recordset is closed.
            If RS IsNot Nothing AndAlso RS.State <> 0 Then
                RS.Close()
            End If
            ' The OBJECT_ID check against user tables (N'U') keeps the drop from failing when the
            ' clone does not exist.
            objData.ExecuteSql(String.Format("IF OBJECT_ID(N'{0}', N'U') IS NOT NULL DROP TABLE [{1}]", tmpTable, tmpTable), Nothing, CommandTypeEnum.adCmdText, 0)
        End Try
    End Sub

    Public Function ClonarTempTableParaTabelaReal() As String
        ' The "N" format gives 32 hex digits with no dashes, so each call produces a new name such
        ' as tmp_ followed by those digits.
        Dim tmpTable As String = $"tmp_{Guid.NewGuid().ToString("N")}"
        ' SELECT INTO creates a permanent table with the same columns and rows. Because
        ' #itenscontmnt is session-scoped, the connection used by ItensContrato must be the one
        ' that created it.
        Dim _sqlCloneTable As String = $"SELECT * INTO [{tmpTable}] FROM #itenscontmnt"

        Try
            Using objData As New ItensContrato()
                objData.ExecuteSql(_sqlCloneTable, Nothing, CommandTypeEnum.adCmdText, 0)
            End Using

            ' The caller owns the returned table and must drop it, as
            ' AtualizarTotalRealItensContrato does.
            Return tmpTable
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ValidarSeMedicaoDeMaterialOuServicoFicouNegativa(ByVal empresa As Short, ByVal contrato As Integer, ByVal medicao As Integer) As ResultadoExecucao
        ' Sucesso is finally derived from whether a message was set, not from the first
        ' assignment.
        Dim results = New ResultadoExecucao
        Dim gerMedicaoServices = New GerMedicao
        Dim itemMedicaoAgrupados As List(Of ItemMedicaoAgrupado)

        Try
            results.Sucesso = True

            ' Element 1 of retornarValDescMedicao's result is kept in the class field and used
            ' later when building the messages.
            _totalDescontoNormal = Me.retornarValDescMedicao(empresa, contrato, medicao)(1)

            ' Each row is mapped from TipoServMat_Itens, Total and SubTotal; CType throws if any
            ' of them is DBNull.
            itemMedicaoAgrupados = gerMedicaoServices.ConsultaItensMedicaoComAdiantamentoPorItem(empresa, contrato, medicao) _
                .GetDataSet().Tables(0).AsEnumerable() _
                .Select(Function(item) New ItemMedicaoAgrupado With {
                    .tipoServicoMaterial = CType(item("TipoServMat_Itens"), Integer),
                    .total = CType(item("Total"), Double),
                    .subtotal = CType(item("SubTotal"), Double)
                }) _
                .ToList()

            ' JuntarValoresItensDeMedicao merges each group, leaving one entry per
            ' service/material type.
            itemMedicaoAgrupados = itemMedicaoAgrupados _
                .GroupBy(Function(x) x.tipoServicoMaterial) _
                .Select(AddressOf JuntarValoresItensDeMedicao) _
                .ToList()

            ' With zero or one type there is nothing to compare, so success is returned at once.
            If itemMedicaoAgrupados.Count() <= 1 Then
                Return results
            End If

            ' Only the types whose totalComDescontoNormal is zero or below are kept.
            itemMedicaoAgrupados = itemMedicaoAgrupados.FindAll(Function(x) x.totalComDescontoNormal <= 0)

            ' The text is set only when exactly one type is non-positive. Type 0 is labelled
            ' serviço and any other value material.
            If itemMedicaoAgrupados.Count() = 1 Then
                results.Mensagem = $"A medição não poderá ser aprovada, pois foi produzido valor incorreto para a parte referente ao {If(itemMedicaoAgrupados.First().tipoServicoMaterial = 0, "serviço", "material")}"
                results.Mensagem = " "
                results.Mensagem = $"Valor do processo de {If(itemMedicaoAgrupados.First().tipoServicoMaterial = 0, "serviço", "material")} a ser gerado: {itemMedicaoAgrupados.First().total.ToString("N2")}"
                ' The discount share is _totalDescontoNormal times the type's percentual; for
                ' example, 200 × 0.25 gives 50.
                results.Mensagem = $"Valor do desconto normal gerado: {(_totalDescontoNormal * itemMedicaoAgrupados.First().percentual).ToString("N2")}"
                ' Continuing that example, a total of 30 minus the 50 share prints -20.00.
                results.Mensagem = $"Valor total incluindo o desconto: {(itemMedicaoAgrupados.First().total - (_totalDescontoNormal * itemMedicaoAgrupados.First().percentual)).ToString("N2")}"
            End If

            ' Success is true only if the message is blank after trimming.
            results.Sucesso = results.Mensagem.Trim() = ""

            Return results
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ValidarReprovarMedicao(empresa As Integer, obra As String, contrato As Integer, medicao As Integer, justificativa As String) As ResultadoExecucao
        ' Variaveis
        Dim _resultado As New ResultadoExecucao
        ' The checks run in order, and the first failure returns with Sucesso left at its default.
        Dim cMedico As New GerMedicao
        Dim pms As ValidadePermissao

        Try

            ' - Campos obrigatórios:
            ' - Justificativa
            If justificativa = "" Then
                ' In VB, comparing Nothing to "" with = gives True, so a null justification also
                ' stops here.
                _resultado.Mensagem = "É obrigatório o registro de uma justificativa para alterar o status da medição para 4 - Reprovada."
                Return _resultado
            End If

            ' - Campo de justificativa obrigatório.
            ' - Mínimo de 10 caracteres, excluindo espaços em branco.
            If IsNothing(justificativa) OrElse justificativa.Replace(" ", "").Length < 10 Then
                ' Only spaces are removed before counting; other whitespace still counts. For
                ' example, "a b c d e f" counts 6 characters and is rejected.
                _resultado.Mensagem = "A justificativa é inválida, ela precisa conter pelo menos 10 caracteres, excluindo espaços em branco."
                Return _resultado
            End If

            ' - Regras retroativação/desaprovação.
            ' - Só é possível alterar o status de uma medição para 4 - Reprovada se
            ' - estiver 0 - Aberta ou 1 - Aprovada.
            If (Not (New Byte() {0, 1}).Contains(cMedico.ConsultarMedicaoPorChave(empresa, contrato, medicao).Status_med)) Then
                ' The measurement is loaded by key, and only statuses 0 and 1 may move to 4.
                _resultado.Mensagem = "Só é possível alterar o status de uma medição para 4 - Reprovada quando ela estiver 0 - Aberta ou 1 - Aprovada."
                Return _resultado
            End If

            ' ------------------------------------------------------------------------------------
            Using gerPermissao As New GerPermissoes
                ' Permission is checked for the current UAU user on OBMEDCONT at the Consulta level (access to the program), scoped
                ' by empresa and obra.
                pms = gerPermissao.UsuarioPossuiPermissao(UAUInfra.ContextoSeguranca.UsuarioUAU, empresa, obra, "OBMEDCONT", EnumPermissaoUAU.Consulta)
                ' A denied permission returns the validation message supplied by GerPermissoes.
                If Not pms.TemPermissao Then
                    _resultado.Mensagem = pms.MensValidacao
                    Return _resultado
                End If
            End Using
            ' ------------------------------------------------------------------------------------

            _resultado.Sucesso = True
            ' Success is reached only after the justification, status and permission checks all
            ' pass.
            Return _resultado
        Catch ex As Exception
            Throw
        End Try
    End Function
    Public Function ReprovarMedicao(empresa As Integer, obra As String, contrato As Integer, medicao As Integer, statusMediacaoAnterior As Byte, justificativa As String, Optional ByRef mensagemErroNotificacoes As String = "") As ResultadoExecucao
        ' Variaveis
        Dim _resultado As New ResultadoExecucao
        ' This method does no validation of its own; the checks are in ValidarReprovarMedicao.
        Dim _resultadoZeraMedicao As ResultadoExecucao = New ResultadoExecucao
        Dim _cMedico As New GerMedicao

        Try

            _resultado.Sucesso = True

            ' - Ao reprovar ou desaprovar uma medição:
            ' - Apagar itens da medição vinculados a movimentos fiscais ou financeiros.
            ' - Após concluir a desaprovação realizar a atualização do histórico de alteração da medicao
            ' - Copiar justificativas de aprovações para reprovações ou desaprovações.
            _resultadoZeraMedicao = _cMedico.DesaprovarMedicoesContrato(empresa, contrato, medicao, statusMediacaoAnterior, justificativa, UAUInfra.ContextoSeguranca.UsuarioUAU, mensagemErroNotificacoes, 0)
            ' A failed disapproval passes its message on with Sucesso False.
            If Not _resultadoZeraMedicao.Sucesso Then
                _resultado.Sucesso = False
                _resultado.Mensagem = _resultadoZeraMedicao.Mensagem
                Return _resultado
            ElseIf mensagemErroNotificacoes <> "" Then
                _resultado.Mensagem = mensagemErroNotificacoes
                Return _resultado
            End If

            Return _resultado

        Catch ex As Exception
            Throw
        End Try
    End Function


    Public Function AprovarProcessoMedicao(login As String, empresa As Integer, obra As String, contrato As Integer, medicao As Integer, departamento As String, cargo As String, justificativa As String) As ResultadoExecucao
        Try
            Dim _resultado As New ResultadoExecucao
            Dim obsJustificativa As String = ""
            Dim codJustificativa As Integer = 0

            ' The justification is expected as "obs|code". For example, "Conferido|12" gives obs
            ' "Conferido" and code 12. Text without a pipe keeps the defaults, parts after the
            ' second are ignored, and a non-numeric code makes CInt throw.
            If Not IsNothing(justificativa) AndAlso Not String.IsNullOrEmpty(justificativa.Trim()) Then
                Dim parts As String() = justificativa.Split(New Char() {"|"c})

                If parts.Length >= 2 Then
                    obsJustificativa = parts(0)
                    codJustificativa = CInt(parts(1))
                End If
            End If

            ' The user's department, cargo and validation are handled inside AprovaMedicao.
            _resultado = AprovaMedicao(empresa, contrato, medicao, login, obra, departamento, cargo, codJustificativa, obsJustificativa)
            Return _resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Ajusta todos os tipos de acréscimos para aprovação (fornecedores podeir ir para notas fiscais de entrada (para baixo), e serviços para aprovações de itens servicos
    ''' </summary>
    Public Function AprovaMedicao(Empresa As Integer, Contrato As String, CodMedicao As String, Usuario As String, Obra As String,
                                  codDepto As String, codCargo As String, codJustificativa As Integer, obsJustificativa As String,
                                  Optional validaAprovacao As Boolean = True) As ResultadoExecucao
        Dim _aprovMedicaoInfo As New AprovacaoMedicaoInfo
        Dim _resultado As New ResultadoExecucao
        Dim listDepartamento As List(Of DtoDepartamento) = New List(Of DtoDepartamento)

        Dim transacao As TransactionMgr
        Dim _validacaoCont As New ValidacoesContrato
        Dim cMedico As New GerMedicao

        ' The thread's transaction manager is fetched before the Try so the Catch can roll it
        ' back.
        transacao = TransactionMgr.ThreadTransactionMgr()

        Try
            ' A missing or empty department makes the method look up the user's department and
            ' cargo first.
            If If(codDepto, "") = "" Then
                cMedico.RetornarDeptoCargoUsuario(Usuario, codDepto, codCargo)
            End If

            ' Passing validaAprovacao False skips validation. A failed validation returns before
            ' any transaction is opened.
            If validaAprovacao Then
                ' - Esta validação foi separada por motivos de performance, logo é preciso ter cuidado, pois será utilizada em mais de um lugar.
                '   O Ideal seria colocar dentro do conteudo do método uma variável auxiliar dizendo se é para validar ou não.
                _resultado = _validacaoCont.ValidaAprovacaoMedicao(
                                Empresa,
                                Contrato,
                                CodMedicao,
                                Usuario,
                                Obra,
                                codDepto,
                                codCargo,
                                IIf(codJustificativa > 0, True, False),
                                True,
                                codJustificativa)

                If Not _resultado.Sucesso Then
                    Return _resultado
                End If
            End If

            ' The approval inserts and the status update share this one transaction.
            transacao.BeginTransaction()

            listDepartamento = cMedico.PrepararListaDadosAprovacaoDoUsuario(Usuario,
                                                                        Empresa,
                                                                        Obra,
                                                                        Contrato,
                                                                        CodMedicao,
                                                                        codDepto,
                                                                        codCargo,
                                                                        codJustificativa,
                                                                        obsJustificativa)

            ' One approval row is inserted per department entry. An empty department or cargo, or
            ' a justification number of zero, is left at the info object's default.
            For Each itemAprovacao In listDepartamento
                _aprovMedicaoInfo = New AprovacaoMedicaoInfo
                With _aprovMedicaoInfo
                    .CodCont_apmed = Contrato
                    .CodMed_apmed = CodMedicao
                    .Empresa_apmed = Empresa
                    ' Now stamps the approval with the local machine time.
                    .DataAprov_apmed = Now
                    .UsrAprov_apmed = Usuario

                    If Not String.IsNullOrEmpty(itemAprovacao.CodigoDepartamento) Then
                        .CodDep_apmed = itemAprovacao.CodigoDepartamento
                    End If

                    If Not String.IsNullOrEmpty(itemAprovacao.CodigoCargo) Then
                        .CodCargo_apmed = itemAprovacao.CodigoCargo
                    End If

                    If itemAprovacao.NumJustificativaAprov > 0 Then
                        .NumJusAprov_apmed = itemAprovacao.NumJustificativaAprov
                    End If
                End With

                cMedico.InsereAprovacaoMedicao(_aprovMedicaoInfo)
            Next

            ' The status is updated only after every approval row has been inserted.
            cMedico.AtualizaStatusMedicao(Empresa,
                                          Obra,
                                          Contrato,
                                          CodMedicao,
                                          Usuario)

            transacao.CommitTransaction()
            _resultado.Sucesso = True
            Return _resultado

        Catch ex As Exception
            ' The rollback also runs when the exception happens before BeginTransaction, such as
            ' during the department lookup or validation.
            transacao.RollbackTransaction()
            Throw
        End Try
    End Function


    ''' <summary>
    '''     Aprova Mediçoes de Contrato
    ''' </summary>
    Public Function AprovarMedicoes(empresa As Integer, contrato As String, cod_medicao As String, usuario As String, obra As String, departamento As String,
                         cargo As String, cod_justificativa As Integer, obs_justificativa As String) As ResultadoExecucao
        ' -----------------------------------------------------------------------------------
        '  EXECUÇÃO DO CÓDIGO
        ' -----------------------------------------------------------------------------------
        Return AprovaMedicao(empresa, contrato, cod_medicao, usuario.ToUpper, obra, departamento, cargo, cod_justificativa, obs_justificativa)
    End Function


#Region " IDisposable Support "

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' Disposing only sets the flag; repeated calls change nothing further.
        If Not disposedValue Then
            disposedValue = True
        End If
    End Sub
#End Region

End Class
