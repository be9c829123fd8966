' Manages patrimony maintenance records and their items: it numbers new maintenances, validates
' and deletes maintenances and items, queries items with their purchasing status, and resets
' billing rows linked to a payment process. The two deletion paths share one pattern: a Validar
' method collects every blocking reason into a ResultadoExecucao, and the matching Excluir step
' runs only when Sucesso is True. The ExisteVinculo helpers each load a repository collection
' filtered by maintenance and patrimony numbers and report whether any row came back. Both
' RetornarStatusItemManutencao and ConsultarItensManut left-join the SubQueryStatusItens result on
' the three item key columns to read StatusItem. Every method rethrows exceptions unchanged, and
' only ExcluirItemManutencao wraps its writes in a transaction.
Option Explicit On

Imports Talledex.UAU.Repositorio

Partial Public Class GerManutencaoPat

    ''' <summary>
    ''' Função para gerar um número de manutenção
    ''' </summary>
    Public Function GerarNumeroManutencao(ByVal NumeroPatrimonio As Integer) As Integer

        ' The next number is found by aggregating Num_Mnt over every maintenance of the given
        ' patrimony and adding one. If the aggregate under the alias returns 7, the result is 8.
        Dim colMnt As New Repositorio.Manutencao
        Dim numeroManutencao As Integer = 0

        Try
            With colMnt
                .Aggregate.Num_Mnt.Function = Talledex.UAU.DAL.AggregateParameter.Func.Último
                .Aggregate.Num_Mnt.Alias = "UltimaManutencao"
                .Where.NumPat_Mnt.Value = NumeroPatrimonio
                .Query.Load()

                ' A patrimony with no maintenances yields DBNull from the aggregate, so numbering
                ' starts at 1.
                If (TypeOf (.GetColumn("UltimaManutencao")) Is DBNull) Then
                    numeroManutencao = 1
                Else
                    ' The aggregate value is converted to text and parsed back, so it must hold a
                    ' plain integer for Integer.Parse to succeed.
                    numeroManutencao = Integer.Parse(CStr(.GetColumn("UltimaManutencao"))) + 1
                End If

            End With
            Return numeroManutencao
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Função que realiza exclusão de manutenção já criada com validações efetuadas em ValidarExclusaoManutencaoPatrimonio
    ''' </summary>
    ''' <returns>ResultadoExecucao</returns>
    Public Function ExcluirManutencaoPatrimonio(ByVal NumeroManutencao As Integer, ByVal NumeroPatrimonio As Integer) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao

        Try
            ' Deletion depends entirely on this validation. When it fails, the returned result
            ' carries the header and every blocking reason, and nothing is deleted.
            resultado = ValidarExclusaoManutencaoPatrimonio(NumeroManutencao, NumeroPatrimonio)

            If resultado.Sucesso Then
                Using manutencao As New Repositorio.Manutencao
                    ' The delete is keyed by patrimony and maintenance number in that order, which
                    ' is the reverse of this method's parameter order.
                    manutencao.Delete(NumeroPatrimonio, NumeroManutencao)
                End Using
                ' Runs only after a successful delete, so the patrimony status is recomputed
                ' without the removed maintenance.
                AtualizarStatusPatrimonio(NumeroPatrimonio)
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Função de validação para exclusão de manuntenção verificando se 
    ''' existe vinculo com itens de manutenção, serviço vinculo com item de manutenção,
    ''' alguma revisão programada que está vinculada a um item da manutenção
    ''' ou algum acréscimo ou desconto vinculado ao item de manutenção.
    ''' </summary>
    ''' <returns>ResultadoExecucao</returns>
    Public Function ValidarExclusaoManutencaoPatrimonio(ByVal NumeroManutencao As Integer, ByVal NumeroPatrimonio As Integer) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim numeroErros As Integer = 0
        Dim colResultItensManut = New Repositorio.Manutencao

        Try
            ' The header is added before any check runs and is removed at the end when no check
            ' fails. Callers therefore see it only together with at least one reason.
            resultado.AddMensagem(String.Format("Não será possível excluir a manutenção {0} do patrimônio {1}, pelo(s) motivo(s) seguinte(s): ", NumeroManutencao, NumeroPatrimonio) & vbLf & vbLf)
            ' The result stays failed unless the end of the method finds zero errors. Each check
            ' below runs regardless of the earlier ones, so the user gets every reason at once.
            resultado.Sucesso = False

            ' Only status 0 passes this check, which the message calls 'Criada'. The consultation
            ' must return at least one row, because row 0 is read directly.
            If CInt(ConsultarManutencao(NumeroManutencao, NumeroPatrimonio).GetDataSet.Tables(0).Rows(0)("Status_Mnt")) > 0 Then
                resultado.AddMensagem("Somente é permitido a exclusão de manutenções cujos status são iguais a 'Criada'. Verifique!.")
                numeroErros += 1
            End If

            ' A sequence of 0 means no item filter, so any item of this maintenance blocks the
            ' deletion.
            If ExisteVinculoComItensManut(NumeroManutencao, NumeroPatrimonio, 0) Then
                resultado.AddMensagem("Foi encontrado um ou mais itens vinculados a respectiva manutenção.")
                numeroErros += 1
            End If

            ' With sequence 0, a service linked to any item of the maintenance counts.
            If ExisteVinculoEntreServItensManut(NumeroManutencao, NumeroPatrimonio, 0) Then
                resultado.AddMensagem("Foi encontrado serviço(s) vinculado(s) a um ou mais itens da respectiva manutenção.")
                numeroErros += 1
            End If

            ' Passing 0 checks every item of the maintenance for a joined scheduled revision.
            If ExisteVinculoRevisaoProgramadaComItensManut(NumeroManutencao, NumeroPatrimonio, 0) Then
                resultado.AddMensagem("Foi encontrado revisão(ões) programada(s) vinculada(s) a um ou mais itens da respectiva manutenção.")
                numeroErros += 1
            End If

            If ExisteVinculoComDescAcrec(NumeroManutencao, NumeroPatrimonio) Then
                resultado.AddMensagem("Foi encontrado um ou mais acréscimos e/ou descontos vinculados a respectiva manutenção.")
                numeroErros += 1
            End If

            If ExisteVinculoComPatrimonioDepreciacao(NumeroManutencao, NumeroPatrimonio) Then
                resultado.AddMensagem("Foi encontrado um ou mais registros de depreciação vinculados a respectiva manutenção.")
                numeroErros += 1
            End If

            ' All six checks must pass, so Sucesso becomes True only when none of them added a
            ' message.
            If numeroErros = 0 Then
                resultado.Sucesso = True
                resultado.LimparMensagem()
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Função que verifica se existe itens de manutenção vinculado a manutenção.
    ''' </summary>
    ''' <returns>Booleano - True caso exista o vinculo.</returns>
    Public Function ExisteVinculoComItensManut(ByVal NumeroManutencao As Integer, ByVal NumeroPatrimonio As Integer, Optional ByVal NumeroSequencia As Integer = 0) As Boolean
        ' Maintenance and patrimony are always filtered. The item number is added only when it is
        ' positive, so 0 or a negative value asks whether the maintenance has any item at all.
        Dim colRes As New Repositorio.ItensManut
        Try
            With colRes
                .Where.NumMnt_ItensMnt.Operator = DAL.WhereParameter.Operand.Igual
                .Where.NumMnt_ItensMnt.Value = NumeroManutencao

                .Where.NumPat_ItensMnt.Operator = DAL.WhereParameter.Operand.Igual
                .Where.NumPat_ItensMnt.Value = NumeroPatrimonio

                If NumeroSequencia > 0 Then
                    .Where.Num_ItensMnt.Operator = DAL.WhereParameter.Operand.Igual
                    .Where.Num_ItensMnt.Value = NumeroSequencia
                End If

                .Query.Load()
            End With
            ' The method reports existence only. The loaded rows are not returned to the caller.
            Return (colRes.RowCount > 0)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Função que verifica se existe vinculo com desconto/acréscimento vinculado a manutenção.
    ''' </summary>
    ''' <returns>Booleano - True caso exista o vinculo.</returns>
    Public Function ExisteVinculoComDescAcrec(ByVal NumeroManutencao As Integer, ByVal NumeroPatrimonio As Integer) As Boolean
        ' Looks up discount and surcharge rows by the maintenance number and the patrimony number
        ' of that maintenance.
        Dim colRes As New Repositorio.DescAcrManutencao
        Try
            With colRes
                .Where.NumMnt_DescAcrMnt.Operator = DAL.WhereParameter.Operand.Igual
                .Where.NumMnt_DescAcrMnt.Value = NumeroManutencao

                .Where.NumPatMnt_DescAcrMnt.Operator = DAL.WhereParameter.Operand.Igual
                .Where.NumPatMnt_DescAcrMnt.Value = NumeroPatrimonio

                .Query.Load()

            End With
            Return (colRes.RowCount > 0)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Função que verifica se existe registro de depreciação para um dada manutenção
    ''' </summary>
    ''' <returns>Booleano - True caso exista o vinculo.</returns>
    Public Function ExisteVinculoComPatrimonioDepreciacao(ByVal NumeroManutencao As Integer, ByVal NumeroPatrimonio As Integer) As Boolean
        ' Any depreciation row tied to this maintenance and patrimony makes
        ' ValidarExclusaoManutencaoPatrimonio refuse the deletion.
        Dim colRes As New Repositorio.PatrimonioDepreciacao
        Try
            With colRes
                .Where.NumMnt_PatDep.Operator = DAL.WhereParameter.Operand.Igual
                .Where.NumMnt_PatDep.Value = NumeroManutencao

                .Where.NumPat_PatDep.Operator = DAL.WhereParameter.Operand.Igual
                .Where.NumPat_PatDep.Value = NumeroPatrimonio

                .Query.Load()
            End With
            Return (colRes.RowCount > 0)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Função que verifica se o item a ser excluído está vinculado a revisão programada, caso isso aconteça
    ''' a função verifica se a revisão programada já foi concluída, caso a revisão esteja concluída o item não pode ser excluído.
    ''' </summary>
    ''' <param name="Resultado">Resultado por referência ao qual serão adicionadas mensagens caso encontrem erros durante a validação</param>
    ''' <returns>Boolean com resultado da validação. True = Item pode ser excluído. False = Não pode ser excluído</returns>
    Private Function ValidarExclusaoItemVincRevProgramada(ByVal NumeroManutencao As Integer, ByVal NumeroPatrimonio As Integer, ByVal NumeroItem As Integer, ByRef Resultado As ResultadoExecucao) As Boolean
        ' This check reports through the ByRef result as well as its Boolean return, so
        ' ValidarExclusaoItemManutencao receives the message directly in its own result.
        Dim controllerRevProg As New GerRevisaoProgramada
        Dim resultRevProg As RevisaoProgramada

        Try
            resultRevProg = controllerRevProg.ConsultarRevisaoProgramadaVincItensManutencao(NumeroManutencao, NumeroPatrimonio, NumeroItem)

            ' An item with no linked revision, or with a linked revision in any status other than
            ' 4, is allowed. Only status 4 blocks, which the message describes as a concluded
            ' revision.
            If resultRevProg.RowCount > 0 Then
                If resultRevProg.GetInfoData().Status_RevProg = 4 Then
                    Resultado.AddMensagem("O item não poderá ser excluído, pois o mesmo está vinculado a uma revisão programada e concluída. Verifique!")
                    ' Sucesso is set to False here even though the caller already set it. The
                    ' caller still counts the returned False as an error.
                    Resultado.Sucesso = False
                    Return False
                End If
            End If

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns one StatusItem value for a single item, and ValidarExclusaoItemManutencao turns that
    ''' value into a blocking message.
    ''' </summary>
    Public Function RetornarStatusItemManutencao(ByVal ItemManutencao As Repositorio.ItensManutInfo) As GerManutencaoPat.StatusItem
        Dim auxColResult As New Repositorio.ItensManut

        Try
            With auxColResult
                ' A left join keeps the item row even when the status subquery has no matching
                ' row, in which case StatusItem comes back as DBNull.
                .Joins.Add(SubQueryStatusItens(), "StatusItensManutencao", DAL.JoinParameter.enumJoinType.LeftJoin, True)

                .Joins("StatusItensManutencao").Num_ItensMnt.JoinColumn = "Num_ItensMnt"
                .Joins("StatusItensManutencao").NumMnt_ItensMnt.JoinColumn = "NumMnt_ItensMnt"
                .Joins("StatusItensManutencao").NumPat_ItensMnt.JoinColumn = "NumPat_ItensMnt"

                ' When no item is passed, no filter is applied, and the status is read from
                ' whichever row comes first in the whole load.
                If ItemManutencao IsNot Nothing Then
                    .Where.Num_ItensMnt.Value = ItemManutencao.Num_ItensMnt
                    .Where.NumMnt_ItensMnt.Value = ItemManutencao.NumMnt_ItensMnt
                    .Where.NumPat_ItensMnt.Value = ItemManutencao.NumPat_ItensMnt
                End If

                ' StatusItem is the only column needed, so it is the only one requested from the
                ' joined query.
                .Query.AddResultColumn("StatusItem")
                .Query.Load()

                If auxColResult.RowCount > 0 Then
                    ' Codes 1 to 6 map to the purchasing stages. Any other code, no code (an item
                    ' outside the purchasing chain), or no row at all, falls through to StatusItem.Manutencao.
                    Dim codigoStatus = auxColResult.GetDataSet.Tables(0).Rows(0)("StatusItem")
                    Select Case If(IsDBNull(codigoStatus), 0S, CShort(codigoStatus))
                        Case 1
                            Return GerManutencaoPat.StatusItem.PedidosDeCompra
                        Case 2
                            Return GerManutencaoPat.StatusItem.EnviadoParaCotacao
                        Case 3
                            Return GerManutencaoPat.StatusItem.EnviadoparaSimulacao
                        Case 4
                            Return GerManutencaoPat.StatusItem.ConfirmacaoDeCompra
                        Case 5
                            Return GerManutencaoPat.StatusItem.FechamentoDeCompra
                        Case 6
                            Return GerManutencaoPat.StatusItem.Concluido
                    End Select
                End If

                ' This is reached when no row was loaded or when the code matched none of the six
                ' cases.
                Return GerManutencaoPat.StatusItem.Manutencao

            End With

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Sequencia narrows the check to one item only when it is greater than 0. Otherwise a service
    ''' on any item of the maintenance counts.
    ''' </summary>
    Public Function ExisteVinculoEntreServItensManut(ByVal NumeroManutencao As Integer, ByVal NumeroPatrimonio As Integer, Optional ByVal Sequencia As Integer = 0) As Boolean
        Dim auxColResult As New Repositorio.ServItemManut

        Try
            With auxColResult

                .Where.NumMnt_ServMnt.Operator = DAL.WhereParameter.Operand.Igual
                .Where.NumMnt_ServMnt.Value = NumeroManutencao

                .Where.NumPat_ServMnt.Operator = DAL.WhereParameter.Operand.Igual
                .Where.NumPat_ServMnt.Value = NumeroPatrimonio

                If Sequencia > 0 Then
                    .Where.NumItem_ServMnt.Operator = DAL.WhereParameter.Operand.Igual
                    .Where.NumItem_ServMnt.Value = Sequencia
                End If

                .Query.Load()
            End With

            Return (auxColResult.RowCount > 0)

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ExisteVinculoRevisaoProgramadaComItensManut(ByVal NumeroManutencao As Integer, ByVal NumeroPatrimonio As Integer, Optional ByVal NumeroSequencia As Integer = 0) As Boolean
        Dim auxColResult As New Repositorio.ItensManut

        Try
            With auxColResult
                ' This is an inner join on the revision number, the revision code and the
                ' revision's patrimony. Items without a matching RevisaoProgramada row are
                ' dropped, so a non-zero count means at least one linked revision exists.
                .Joins.Add("RevisaoProgramada", DAL.JoinParameter.enumJoinType.Join)
                .Joins("RevisaoProgramada").NumRevProg_ItensMnt.JoinColumn = "Num_RevProg"
                .Joins("RevisaoProgramada").CodRevGer_ItensMnt.JoinColumn = "CodRevPat_RevProg"
                .Joins("RevisaoProgramada").NumPatRevProg_ItensMnt.JoinColumn = "NumPat_RevProg"

                .Where.NumMnt_ItensMnt.Operator = DAL.WhereParameter.Operand.Igual
                .Where.NumMnt_ItensMnt.Value = NumeroManutencao
                .Where.NumMnt_ItensMnt.UseParameter = False

                .Where.NumPat_ItensMnt.Operator = DAL.WhereParameter.Operand.Igual
                .Where.NumPat_ItensMnt.Value = NumeroPatrimonio
                .Where.NumPat_ItensMnt.UseParameter = False

                ' As in the other existence checks, a positive sequence restricts the check to a
                ' single item. A sequence of 0 covers the whole maintenance.
                If NumeroSequencia > 0 Then
                    .Where.Num_ItensMnt.Operator = DAL.WhereParameter.Operand.Igual
                    .Where.Num_ItensMnt.Value = NumeroSequencia
                    .Where.Num_ItensMnt.UseParameter = False
                End If

                .Query.Load()
            End With

            Return (auxColResult.RowCount > 0)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' ItemManutencao must not be Nothing, because its item code is read for the header before any
    ''' check runs.
    ''' </summary>
    Public Function ValidarExclusaoItemManutencao(ByVal ItemManutencao As Repositorio.ItensManutInfo) As ResultadoExecucao
        Dim resultadoExclusao As New ResultadoExecucao
        Dim numeroErros As Integer = 0
        Dim statusItemDescricao As String = String.Empty
        Dim statusItemManut As New GerManutencaoPat.StatusItem

        Try
            resultadoExclusao.AddMensagem(String.Format("Não será possível excluir o item {0}, pelo(s) motivo(s) seguinte(s): ", ItemManutencao.CodIns_ItensMnt) & vbLf & vbLf)
            resultadoExclusao.Sucesso = False

            With ItemManutencao
                ' Unlike the maintenance-level check, this call passes the item's own sequence, so
                ' only services on this item count.
                If ExisteVinculoEntreServItensManut(.NumMnt_ItensMnt, .NumPat_ItensMnt, .Num_ItensMnt) Then
                    resultadoExclusao.AddMensagem("Foi encontrado serviço(s) vinculado(s) a um ou mais itens da respectiva manutenção.")
                    numeroErros += 1
                End If

                ' Every status except Manutencao blocks the deletion, with a stage-specific
                ' message. For example, Concluido produces "O item X foi faturado." for item code
                ' X.
                statusItemManut = RetornarStatusItemManutencao(ItemManutencao)

                Select Case statusItemManut
                    Case GerManutencaoPat.StatusItem.PedidosDeCompra
                        statusItemDescricao = "O item {0} está vinculado a um pedido de compra."
                    Case GerManutencaoPat.StatusItem.EnviadoParaCotacao
                        statusItemDescricao = "O item {0} foi enviado para a cotação."
                    Case GerManutencaoPat.StatusItem.EnviadoparaSimulacao
                        statusItemDescricao = "O item {0} foi enviado para a simulação."
                    Case GerManutencaoPat.StatusItem.ConfirmacaoDeCompra
                        statusItemDescricao = "O item {0} está em processo de confirmação da compra."
                    Case GerManutencaoPat.StatusItem.FechamentoDeCompra
                        statusItemDescricao = "O item {0} está em processo de fechamento da compra."
                    Case GerManutencaoPat.StatusItem.Concluido
                        statusItemDescricao = "O item {0} foi faturado."
                    Case GerManutencaoPat.StatusItem.Manutencao
                        ' Manutencao leaves the description empty, so no message or error is added
                        ' for an item outside the purchasing chain.
                        Exit Select
                End Select

                If Not String.IsNullOrEmpty(statusItemDescricao) Then
                    resultadoExclusao.AddMensagem(String.Format(statusItemDescricao, .CodIns_ItensMnt))
                    numeroErros += 1
                End If
            End With

            ' This check writes its own message into resultadoExclusao through the ByRef
            ' parameter. Only the error count is updated here.
            If Not ValidarExclusaoItemVincRevProgramada(ItemManutencao.NumMnt_ItensMnt, ItemManutencao.NumPat_ItensMnt, ItemManutencao.Num_ItensMnt, resultadoExclusao) Then
                numeroErros += 1
            End If

            ' As in the maintenance validation, clearing the messages removes the header when
            ' nothing blocked the deletion.
            If numeroErros = 0 Then
                resultadoExclusao.Sucesso = True
                resultadoExclusao.LimparMensagem()
            End If

            Return resultadoExclusao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads every item of a maintenance together with its status code, input description, default
    ''' unit and temporary quotation column, for callers that list items.
    ''' </summary>
    Public Function ConsultarItensManut(ByVal NumeroManutencao As Integer, ByVal NumeroPatrimonio As Integer) As Repositorio.ItensManut
        Dim colResult As New Repositorio.ItensManut

        Try
            With colResult

                ' The left join keeps items that have no status row, leaving StatusItem as DBNull
                ' for them.
                .Joins.Add(SubQueryStatusItens(), "StatusItensManutencao", DAL.JoinParameter.enumJoinType.LeftJoin, True)

                .Joins("StatusItensManutencao").Num_ItensMnt.JoinColumn = "Num_ItensMnt"
                .Joins("StatusItensManutencao").NumMnt_ItensMnt.JoinColumn = "NumMnt_ItensMnt"
                .Joins("StatusItensManutencao").NumPat_ItensMnt.JoinColumn = "NumPat_ItensMnt"

                ' The input and unit joins are inner joins, so an item without a matching input or
                ' unit row is left out of the result. The quotation join is a left join and keeps
                ' such items.
                GerManutencaoPat.ItensManutJoins.Join(colResult, GerManutencaoPat.ItensManutJoins.JoinsBetween.ItensManut_Join_InsumosGeral, DAL.JoinParameter.enumJoinType.Join)
                GerManutencaoPat.ItensManutJoins.Join(colResult, GerManutencaoPat.ItensManutJoins.JoinsBetween.InsumosGeral_Join_UnidInsumoGeral, DAL.JoinParameter.enumJoinType.Join)
                GerManutencaoPat.ItensManutJoins.Join(colResult, GerManutencaoPat.ItensManutJoins.JoinsBetween.ItensManut_Join_ItensCot_temp, DAL.JoinParameter.enumJoinType.LeftJoin)

                ' Selects every ItensManut column plus the status, so the returned collection
                ' still carries all item fields alongside the joined columns.
                .Query.AddResultExpression("ItensManut.*, StatusItem")
                .Query.AddResultColumn("Descr_ins")
                .Query.AddResultColumn("Cotacao_temp")
                .Query.AddResultColumn("CodUn_UnIns")

                .Where.NumMnt_ItensMnt.Operator = DAL.WhereParameter.Operand.Igual
                .Where.NumMnt_ItensMnt.Value = NumeroManutencao
                .Where.NumMnt_ItensMnt.UseParameter = False

                .Where.NumPat_ItensMnt.Operator = DAL.WhereParameter.Operand.Igual
                .Where.NumPat_ItensMnt.Value = NumeroPatrimonio
                .Where.NumPat_ItensMnt.UseParameter = False

                ' Only unit rows with Padrao_UnIns equal to 1 are kept. This condition is built
                ' directly on the joined unit table because it has no entry in the ItensManut
                ' Where set.
                Dim remContaPadrao As New DAL.WhereParameter("Padrao_UnIns", Repositorio._UnidInsumoGeral.Parameters.Padrao_UnIns, DAL.WhereParameter.Operand.Igual)
                remContaPadrao.Value = 1
                remContaPadrao.UseParameter = False
                .Query.AddWhereParemeter(remContaPadrao)

                .Query.Load()

            End With

            Return colResult
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Filters items by company, obra and payment process number with no joins, so only ItensManut
    ''' columns are loaded.
    ''' </summary>
    Public Function ConsultarItensManutPorProcesso(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer) As Repositorio.ItensManut
        Dim collResultado As New Repositorio.ItensManut

        Try
            With collResultado
                .Where.Empresa_ItensMnt.Value = empresa
                .Where.Obra_ItensMnt.Value = obra
                .Where.NumProcPag_ItensMnt.Value = processo
                .Query.Load()
            End With

            Return collResultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub ExcluirItemManutencao(ByVal ItemManutencao As Repositorio.ItensManutInfo)
        ' Takes the transaction manager of the current thread. The revision update and the item
        ' delete below then commit or roll back together.
        Dim xTransactionMgr As DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr()

        Try

            Dim controllerRevisao As New GerRevisaoProgramada
            With ItemManutencao

                ' Passing 0 as the item fetches revisions linked to any item of this maintenance.
                ' This lookup runs before the transaction begins.
                Dim resultColRevisaoProgramadas As Repositorio.RevisaoProgramada = controllerRevisao.ConsultarRevisaoProgramadaVincItensManutencao(.NumMnt_ItensMnt,
                                                                                                                                                   .NumPat_ItensMnt,
                                                                                                                                                   0)

                xTransactionMgr.BeginTransaction()

                ' The revision is changed only when exactly one linked revision exists and it is
                ' the one this item points to. In that case its status is set to 2 before the item
                ' is removed.
                If resultColRevisaoProgramadas.RowCount = 1 AndAlso resultColRevisaoProgramadas.GetInfoData.Num_RevProg = .NumRevProg_ItensMnt Then
                    Dim infoRevisaoProgramada As Repositorio.RevisaoProgramadaInfo = resultColRevisaoProgramadas.GetInfoData
                    infoRevisaoProgramada.Status_RevProg = CByte(2)
                    controllerRevisao.GravarDadosRevisaoProgramada(infoRevisaoProgramada, 0)
                End If

                Using itensManut As New Repositorio.ItensManut
                    ' The delete happens after the revision update inside the same transaction, so
                    ' a failure in either step rolls back both.
                    itensManut.Delete(ItemManutencao)
                End Using

                xTransactionMgr.CommitTransaction()
            End With

        Catch ex As Exception
            ' Any exception in the try block, including one raised before BeginTransaction,
            ' reaches this rollback before being rethrown.
            xTransactionMgr.RollbackTransaction()
            Throw
        End Try

    End Sub

    Public Sub AlterarItemManutencao(infoItensManutencao As Repositorio.ItensManutInfo)
        Try
            ' The whole info object is passed to Alter, so every field it carries is written back
            ' for that item.
            Using itensManut As New Repositorio.ItensManut
                itensManut.Alter(infoItensManutencao)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Unlinks the ItensFatLoc rows of one payment process: each matching row gets a NULL process
    ''' and status 0.
    ''' </summary>
    Public Function AlterarItensFatLoc(ByVal empresa As Short, ByVal obra As String, ByVal processo As Integer) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim sqlString As New Text.StringBuilder
        Dim moSQLEntity As New DAL.SqlClientEntity()

        Try
            sqlString.Append(" UPDATE ItensFatLoc SET ProcFat_ItensFat = NULL, Status_ItensFat = 0 ")
            ' The company and process are numeric and are appended as literals. The obra is a
            ' quoted string with each single quote doubled, so an obra of O'B becomes 'O''B'.
            sqlString.Append(" WHERE EmpLoc_ItensFat  = " & empresa)
            sqlString.Append(" AND   ObraLoc_ItensFat = '" & Replace(obra, "'", "''") & "'")
            sqlString.Append(" AND   ProcFat_ItensFat = " & processo)
            ' The UPDATE runs as plain command text, outside any transaction started in this
            ' method.
            moSQLEntity.ExecuteSql(sqlString.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

            ' Success is reported whenever ExecuteSql does not throw, even if no row matched the
            ' filter.
            resultado.Sucesso = True
            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' A Nothing item is ignored silently. Any other item is saved through AlterarItemManutencao,
    ''' so this method only updates existing items.
    ''' </summary>
    Public Sub GravarItemManutencao(ByVal infoItemManutencao As Repositorio.ItensManutInfo)
        Try
            If Not infoItemManutencao Is Nothing Then
                AlterarItemManutencao(infoItemManutencao)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
