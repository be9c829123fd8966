' Keeps scheduled revisions of an asset (patrimônio) and their items. It validates, saves and
' deletes them, turns an approved revision into a preventive maintenance with items, and schedules
' the next revision, either from the asset's revision setup or from the last scheduled revision.
' The numeric status drives the flow. Status 2 lets GerarManutencaoPatrimonio create a maintenance
' and move the revision to 3. From 3 upward ManutencaoGerada reports True, and item saves and
' deletion are refused. Only status 4 lets the automatic scheduler chain a new revision. Multi-row
' writes run in the thread's TransactionMgr, begun and committed here and rolled back in the Catch
' before rethrowing.
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.DAL
Imports Talledex.UAU.BoletoRegistroOnLine
Imports Talledex.UAU.Config
Imports Talledex.UAU.Cobranca.Services
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.EmprestimoFolha
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Interfaces.Infra
Imports System.Security.Cryptography
Imports Talledex.UAU.Recebimentos
Imports System.Web.Security
Imports Talledex.UAU.TeldeLin
Imports Talledex.UAU.ConfigInadimplencia
Imports Talledex.UAU.Infra.WcfHelpers
Imports Talledex.UAU.Pagamentos
Imports Talledex.UAU.GestaoArmazenamentos

''' <summary>
''' ComClass makes Visual Basic generate COM interfaces for the public members, so changing a public
''' signature here also changes what COM callers see.
''' </summary>
<ComClass()>
Public Class GerRevisaoProgramada

#Region "Funções Auxiliares"
    ''' <summary>
    ''' Tells ProgramarRevisao, ProgramarItensRevisao, IdentificarProxDataRevisao and
    ''' ObterFuturaRevisao which column names the DataRow carries. RevisaoPatrimonio rows are asset
    ''' revision setup rows (CodRevGer_RevPat, NumPat_RevPat, DataInicial_RevPat,
    ''' HodoInicial_RevPat). RevisaoProgramada rows come from ConsultarUltimaRevisoeProgramada and
    ''' use the _RevProg columns plus the joined setup columns.
    ''' </summary>
    Public Enum OrigemRevisao
        RevisaoPatrimonio
        RevisaoProgramada
    End Enum
#End Region

#Region "Criação de Tipos de Dados Complexos"
    ''' <summary>
    ''' Pairs a revision header with the items that ProgramarAutomaticamenteProxRevisao inserts with
    ''' it in one transaction. As a Structure its ItensRevisao stays Nothing unless filled, and
    ''' GerarFuturasRevisoes reads Nothing as "no revision due".
    ''' </summary>
    Public Structure RevisaoFutura
        Public Property Revisao As RevisaoProgramadaInfo
        Public Property ItensRevisao As List(Of ItensRevisaoProgramadaInfo)
    End Structure
#End Region

#Region "Manutenção de Revisão Pogramada"
    ''' <summary>
    ''' Loads the revision through ConsultarRevisaoProgramadaPorChave and compares the status that
    ''' GetInfoData reads. No row gives False. Status 1 or 2 gives False, and 3 or 4 gives True.
    ''' With NumeroRevisao 0 the key query drops the number filter, so a row of any revision of that
    ''' asset and code decides.
    ''' </summary>
    Public Function ManutencaoGerada(ByVal NumeroRevisao As Integer, ByVal CodigoRevisao As Integer, ByVal NumeroPatrimonio As Integer) As Boolean
        Try
            Dim RProg As RevisaoProgramada = ConsultarRevisaoProgramadaPorChave(NumeroRevisao, CodigoRevisao, NumeroPatrimonio)
            If RProg.RowCount > 0 Then
                Return (RProg.GetInfoData.Status_RevProg > 2) '--> Só existe manutenção gerada a partir do Status 3--> Sim
            Else
                Return False
            End If
        Catch ex As System.Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Private because new headers get their number from GerarSequenciaRevisaoProgramada or
    ''' ProgramarRevisao before reaching here. The Using disposes the repository right after the
    ''' insert.
    ''' </summary>
    Private Sub InserirRevisaoProgramada(ByVal DadosRevisaoProgramada As RevisaoProgramadaInfo)
        Try
            Using Repositorio As New RevisaoProgramada
                Repositorio.Insert(DadosRevisaoProgramada)
            End Using
        Catch ex As System.Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Writes the whole info object back. GravarDadosRevisaoProgramada uses it for edits, and
    ''' GerarManutencaoPatrimonio uses it to move the status to 3.
    ''' </summary>
    Public Sub AlterarRevisaoProgramada(ByVal DadosRevisaoProgramada As RevisaoProgramadaInfo)
        Try
            Using Repositorio As New RevisaoProgramada
                Repositorio.Alter(DadosRevisaoProgramada)
            End Using
        Catch ex As System.Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Deletion checks ValidarExclusaoRevisaoProgramada first. On refusal its messages are returned
    ''' and nothing is touched. Items are removed one by one before the header that their key points
    ''' to, all inside one transaction, so a failure part way leaves header and items as they were.
    ''' </summary>
    Public Function ExcluirRevisaoProgramada(ByVal DadosRevisaoProgramada As RevisaoProgramadaInfo) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim Itens As ItensRevisaoProgramada
        ' Taken before the Try so the Catch can reach the same manager to roll back.
        Dim Tm As TransactionMgr = TransactionMgr.ThreadTransactionMgr
        Try
            resultado = ValidarExclusaoRevisaoProgramada(DadosRevisaoProgramada)
            If resultado.Sucesso Then
                ' Passes the header's code, asset and number. NumSeq_ItensRevProg stays 0, so
                ' ConsultarItensRevisaoProgramada adds no sequence filter and returns every item
                ' of this revision. Note that the header's CodRevPat_RevProg maps to the item's
                ' CodRevProg_ItensRevProg.
                Itens = ConsultarItensRevisaoProgramada(New ItensRevisaoProgramadaInfo() With {.CodRevProg_ItensRevProg = DadosRevisaoProgramada.CodRevPat_RevProg, .NumPat_ItensRevProg = DadosRevisaoProgramada.NumPat_RevProg, .NumRevProg_ItensRevProg = DadosRevisaoProgramada.Num_RevProg})
                If Itens.RowCount > 0 Then
                    Tm.BeginTransaction()
                    ' GetInfoData reads the current row and MoveNext advances it until DefaultView
                    ' reports EOF. Each pass deletes by the row's own four-part key.
                    While Not Itens.DefaultView.EOF
                        With Itens.GetInfoData
                            ExcluirItemRevisaoProgramada(.CodRevProg_ItensRevProg, .NumPat_ItensRevProg, .NumRevProg_ItensRevProg, .NumSeq_ItensRevProg)
                        End With
                        Itens.MoveNext()
                    End While

                    Using Repositorio As New RevisaoProgramada
                        Repositorio.Delete(DadosRevisaoProgramada)
                    End Using

                    Tm.CommitTransaction()
                Else
                    ' With no items only the header row is deleted, and no transaction is begun
                    ' for that single statement.
                    Using Repositorio As New RevisaoProgramada
                        Repositorio.Delete(DadosRevisaoProgramada)
                    End Using
                End If
            End If
            ' Carries the validation result: either the refusal messages, or success after the
            ' deletes.
            Return resultado
        Catch ex As System.Exception
            ' Rolls back whatever the manager has open for this thread before rethrowing the
            ' original exception.
            Tm.RollbackTransaction()
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Num_RevProg 0 means a new revision. It gets the next number for its asset and code and is
    ''' inserted; any other number updates the stored row. NumeroRevisao returns the number used.
    ''' For example, a new revision for an asset whose code already has revisions 1 and 2 is
    ''' inserted as 3 and NumeroRevisao becomes 3.
    ''' </summary>
    Public Function GravarDadosRevisaoProgramada(ByVal DadosRevisaoProgramada As RevisaoProgramadaInfo, ByRef NumeroRevisao As Integer) As ResultadoExecucao
        Try
            Dim resultado As ResultadoExecucao = ValidarGravacaoRevisaoProgramada(DadosRevisaoProgramada)
            ' Runs before the Sucesso check, so even a rejected object comes back with its empty
            ' dates, empty strings and non-numeric values marked as null columns.
            TratarValoresNulosRevisao(DadosRevisaoProgramada)
            If resultado.Sucesso Then
                If DadosRevisaoProgramada.Num_RevProg = 0 Then
                    ' Numbers are per asset and revision code, not global: two codes of the same
                    ' asset can each have a revision 1.
                    NumeroRevisao = GerarSequenciaRevisaoProgramada(DadosRevisaoProgramada.NumPat_RevProg, DadosRevisaoProgramada.CodRevPat_RevProg)
                    DadosRevisaoProgramada.Num_RevProg = NumeroRevisao
                    InserirRevisaoProgramada(DadosRevisaoProgramada)
                Else
                    NumeroRevisao = DadosRevisaoProgramada.Num_RevProg
                    AlterarRevisaoProgramada(DadosRevisaoProgramada)
                End If

            End If
            Return resultado
        Catch ex As System.Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Reads MAX(Num_RevProg) for the asset and code under the alias UltimaRevisao and adds 1. For
    ''' example, a maximum of 4 gives 5.
    ''' </summary>
    Private Function GerarSequenciaRevisaoProgramada(ByVal NumeroPatrimonio As Integer, ByVal CodigoRevisao As Integer) As Integer
        Dim RevisaoProgramada As New RevisaoProgramada
        Dim NumeroRevProg As Integer = 0
        Try
            With RevisaoProgramada
                .Aggregate.Num_RevProg.Function = AggregateParameter.Func.Max
                .Aggregate.Num_RevProg.Alias = "UltimaRevisao"
                .Where.NumPat_RevProg.Operator = WhereParameter.Operand.Equal
                .Where.NumPat_RevProg.Value = NumeroPatrimonio
                .Where.CodRevPat_RevProg.Operator = WhereParameter.Operand.Equal
                .Where.CodRevPat_RevProg.Value = CodigoRevisao

                .Query.Load()

                ' MAX over no matching rows yields a single NULL, seen as DBNull, so the first
                ' revision of an asset and code gets number 1.
                If TypeOf .GetColumn("UltimaRevisao") Is DBNull Then
                    NumeroRevProg = 1
                Else
                    ' The column value is parsed from its text form with Integer.Parse before
                    ' adding 1.
                    NumeroRevProg = Integer.Parse(.GetColumn("UltimaRevisao")) + 1
                End If
            End With

            Return NumeroRevProg
        Catch ex As System.Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Items may be saved only when the header row is found and its status is at most 2. A missing
    ''' header or a status of 3 or more (maintenance already generated) each add a message and set
    ''' Sucesso to False.
    ''' </summary>
    Public Function ValidarGravacaoItensRevisaoProgramada(ByVal NumeroRevisao As Integer, ByVal CodigoRevisao As Integer, ByVal NumeroPatrimonio As Integer) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Try
            Dim RPRog As RevisaoProgramada = ConsultarRevisaoProgramadaPorChave(NumeroRevisao, CodigoRevisao, NumeroPatrimonio)
            ' Starts as success and each broken rule turns it off, so the caller needs to check
            ' only Sucesso and the messages.
            resultado.Sucesso = True

            If RPRog.RowCount > 0 Then
                If RPRog.GetInfoData.Status_RevProg > 2 Then
                    resultado.AddMensagem("Não é possível alterar ou inserir qualquer item desta revisão, pois a manutenção referente a mesma já foi gerada. Verifique!")
                    resultado.Sucesso = False
                End If
            Else
                resultado.AddMensagem("Os dados da revisão programada devem ser primeiramente gravados. Verifique!")
                resultado.Sucesso = False
            End If
            Return resultado
        Catch ex As System.Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Private. GravarItensRevisaoProgramada reaches it only for keys absent from the stored
    ''' snapshot, and ProgramarAutomaticamenteProxRevisao reaches it for freshly built items.
    ''' </summary>
    Private Sub InserirItemRevisaoProgramada(ByVal ItemRevisao As ItensRevisaoProgramadaInfo)
        Try
            Using Repositorio As New ItensRevisaoProgramada
                Repositorio.Insert(ItemRevisao)
            End Using
        Catch ex As System.Exception
            Throw
        End Try
    End Sub
    Private Sub AlterarItemRevisaoProgramada(ByVal ItemRevisao As ItensRevisaoProgramadaInfo)
        Try
            Using Repositorio As New ItensRevisaoProgramada
                Repositorio.Alter(ItemRevisao)
            End Using
        Catch ex As System.Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Deletes one item by its full key of revision code, asset, revision number and sequence.
    ''' </summary>
    Private Sub ExcluirItemRevisaoProgramada(ByVal CodigoRevisao As Integer, ByVal NumeroPatrimonio As Integer, ByVal NumeroRevisao As Integer, ByVal NumeroSequencia As Integer)
        Try
            Using Repositorio As New ItensRevisaoProgramada
                Repositorio.Delete(CodigoRevisao, NumeroPatrimonio, NumeroRevisao, NumeroSequencia)
            End Using
        Catch ex As System.Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Inserts each list item whose four-part key is not a row of ItensConsultados.
    ''' ItensConsultados is the snapshot copied before AlterarOuExcluirItensRevisaoProgramada ran,
    ''' so keys already stored were handled there. Items carrying another revision's key are never
    ''' in the snapshot and so are inserted here.
    ''' </summary>
    Private Sub InserirItensRevisaoProgramada(ByVal ItensParaInserir As List(Of ItensRevisaoProgramadaInfo), ByVal ItensConsultados As DataTable)
        Try
            Dim PrimaryKeys As New List(Of DataColumn)
            ' Declares four slots, indices 0 to 3, one per key column. They are refilled for each
            ' item, in the same order as the PrimaryKey columns set below.
            Dim KeyValues(3) As Object
            For Each PItem As ItensRevisaoProgramadaInfo In ItensParaInserir
                With PItem
                    KeyValues(0) = .CodRevProg_ItensRevProg
                    KeyValues(1) = .NumPat_ItensRevProg
                    KeyValues(2) = .NumRevProg_ItensRevProg
                    KeyValues(3) = .NumSeq_ItensRevProg
                    'Identifica se as colunas chaves já foram selecionadas.
                    If ItensConsultados.PrimaryKey.Count = 0 Then
                        PrimaryKeys.Add(ItensConsultados.Columns("CodRevProg_ItensRevProg"))
                        PrimaryKeys.Add(ItensConsultados.Columns("NumPat_ItensRevProg"))
                        PrimaryKeys.Add(ItensConsultados.Columns("NumRevProg_ItensRevProg"))
                        PrimaryKeys.Add(ItensConsultados.Columns("NumSeq_ItensRevProg"))

                        ItensConsultados.PrimaryKey = PrimaryKeys.ToArray
                    End If

                    ' Find returns Nothing when no row has these four values, which marks the item
                    ' as new.
                    If ItensConsultados.Rows.Find(KeyValues) Is Nothing Then
                        TratarValoresNulosItensRevisao(PItem)
                        InserirItemRevisaoProgramada(PItem)
                    End If
                End With
            Next
        Catch ex As System.Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Walks the stored rows. A row whose sequence matches an item with this revision's number,
    ''' code and asset is updated from that item. A row with no match is deleted only when its
    ''' Origem_ItensRevProg is 2. Example: stored sequences 1 (origin 1), 2 and 3 (origin 2), with
    ''' list items 2 and 5. Then 2 is altered, 3 is deleted and 1 is kept, and 5 is left for
    ''' InserirItensRevisaoProgramada.
    ''' </summary>
    Private Sub AlterarOuExcluirItensRevisaoProgramada(ByVal NumeroRevisao As Integer, ByVal CodigoRevisao As Integer, ByVal NumeroPatrimonio As Integer, ByVal ItensParaAlterarOuExcluir As List(Of ItensRevisaoProgramadaInfo), ByVal ItensConsultados As DataTable)
        Try
            Dim seq As Integer
            Dim ItemExiste As Boolean
            For Each Row As DataRow In ItensConsultados.Rows
                ' The sequence alone identifies a stored row, because the snapshot was already
                ' filtered to this revision's code, asset and number.
                seq = CInt(Row.Item("NumSeq_ItensRevProg"))

                ' ItemExiste stays True only while no list item matches this row; the loop body
                ' sets it False on any match.
                ItemExiste = True
                For Each PItem As ItensRevisaoProgramadaInfo In (From item As ItensRevisaoProgramadaInfo In ItensParaAlterarOuExcluir
                                                                Where item.NumSeq_ItensRevProg = seq AndAlso
                                              item.NumRevProg_ItensRevProg = NumeroRevisao AndAlso
                                              item.CodRevProg_ItensRevProg = CodigoRevisao AndAlso
                                              item.NumPat_ItensRevProg = NumeroPatrimonio).ToList

                    ' Nulls are normalized on each matched item before it overwrites the stored
                    ' row.
                    TratarValoresNulosItensRevisao(PItem)
                    AlterarItemRevisaoProgramada(PItem)
                    ItemExiste = False
                Next

                'Se o item não existir na coleção de itens e não foi gerado pelo Cadastro de Revisões Programada de Patrimônios, o item será Excluído!
                If ItemExiste AndAlso CByte(Row.Item("Origem_ItensRevProg")) = 2 Then
                    ' Origin 1 items, the ones ProgramarItensRevisao copies from the asset's
                    ' revision setup, are never deleted here even when the list omits them.
                    ExcluirItemRevisaoProgramada(CodigoRevisao, NumeroPatrimonio, NumeroRevisao, seq)
                End If

            Next
        Catch ex As System.Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Validates that the header exists and is still editable. In one transaction it then snapshots
    ''' the stored items, updates or deletes against that snapshot, and inserts what the snapshot
    ''' lacks. The snapshot must be taken first: after the inserts, new items would be found in it
    ''' and treated as stored.
    ''' </summary>
    Public Function GravarItensRevisaoProgramada(ByVal NumeroRevisao As Integer, ByVal CodigoRevisao As Integer, ByVal NumeroPatrimonio As Integer, ByVal ItensRevisao As List(Of ItensRevisaoProgramadaInfo)) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim Tm As TransactionMgr = TransactionMgr.ThreadTransactionMgr
        Try
            resultado = ValidarGravacaoItensRevisaoProgramada(NumeroRevisao, CodigoRevisao, NumeroPatrimonio)
            If resultado.Sucesso Then
                Tm.BeginTransaction()
                ' Copy gives a DataTable detached from the repository's DataSet, so setting
                ' PrimaryKey on it in InserirItensRevisaoProgramada leaves the repository's table
                ' untouched.
                Dim Dt As DataTable = ConsultarItensRevisaoProgramada(New ItensRevisaoProgramadaInfo With {.NumRevProg_ItensRevProg = NumeroRevisao, .CodRevProg_ItensRevProg = CodigoRevisao, .NumPat_ItensRevProg = NumeroPatrimonio}).GetDataSet.Tables(0).Copy
                AlterarOuExcluirItensRevisaoProgramada(NumeroRevisao, CodigoRevisao, NumeroPatrimonio, ItensRevisao, Dt)
                InserirItensRevisaoProgramada(ItensRevisao, Dt)

                Tm.CommitTransaction()
            End If
            Return resultado
        Catch ex As System.Exception
            ' Any exception in the alter, delete or insert phase undoes all three together.
            Tm.RollbackTransaction()
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Builds a filtered search. Each criterion applies only when given: NumeroPatrimonio and
    ''' CodigoEmpresa above 0, non-empty strings, and both dates not Date.MinValue. Inner joins to
    ''' Patrimonio, InsumosGeral and Equipamento mean a revision whose asset has no matching row in
    ''' any of these tables is not returned.
    ''' </summary>
    Public Function ConsultarRevisaoProgramada(ByVal Placa As String, _
                        ByVal Status As String, ByVal Programacao As String, _
                        ByVal DataPrevInicio As Date, ByVal DataPrevFim As Date, _
                        ByVal CodigoEmpresa As Integer, ByVal CodigoObra As String, ByVal NumeroPatrimonio As Integer) As RevisaoProgramada
        Dim Repositorio As New RevisaoProgramada
        Try
            Dim WPlaca, WEmpresa, WObra, WDataFim As WhereParameter
            With Repositorio
                RevisaoProgramadaJoins.Join(Repositorio, RevisaoProgramadaJoins.JoinBetween.RevisaoProgramada_And_Patrimonio, JoinParameter.enumJoinType.JoinInner)
                RevisaoProgramadaJoins.Join(Repositorio, RevisaoProgramadaJoins.JoinBetween.Patrimonio_And_InsumosGeral, JoinParameter.enumJoinType.JoinInner)
                RevisaoProgramadaJoins.Join(Repositorio, RevisaoProgramadaJoins.JoinBetween.Patrimonio_And_Equipamento, JoinParameter.enumJoinType.JoinInner)
                .Query.AddResultExpression("RevisaoProgramada.*")
                .Query.AddResultColumn("Placa_Equ")
                .Query.AddResultColumn("Complemento_Pat")
                .Query.AddResultColumn("Descr_ins")

                If NumeroPatrimonio > 0 Then
                    .Where.NumPat_RevProg.Operator = WhereParameter.Operand.Equal
                    .Where.NumPat_RevProg.Value = NumeroPatrimonio
                End If

                If Not String.IsNullOrEmpty(Placa) Then
                    ' Placa_Equ belongs to the joined Equipamento table, so its filter is a new
                    ' WhereParameter built from that table's parameter, not the repository's own
                    ' Where.
                    WPlaca = New WhereParameter("Placa_Equ", _Equipamento.Parameters.Placa_Equ, WhereParameter.Operand.Equal)
                    WPlaca.Value = Placa
                    .Query.AddWhereParemeter(WPlaca)
                End If
                If Not String.IsNullOrEmpty(Status) Then
                    .Where.Status_RevProg.Operator = WhereParameter.Operand.LikeIni
                    .Where.Status_RevProg.Value = Status
                End If
                If Not String.IsNullOrEmpty(Programacao) Then
                    .Where.Programacao_RevProg.Operator = WhereParameter.Operand.LikeIni
                    .Where.Programacao_RevProg.Value = Programacao
                End If
                ' Both dates must be set; one alone adds no date filter. The upper bound is
                ' exclusive and one day past DataPrevFim, so a date-only end on day 10 gives
                ' "before day 11 at midnight" and keeps every time of day 10.
                If Not DataPrevInicio = Date.MinValue AndAlso Not DataPrevFim = Date.MinValue Then
                    .Where.DataPrevista_RevProg.Operator = WhereParameter.Operand.GreaterThanOrEqual
                    .Where.DataPrevista_RevProg.Value = DataPrevInicio
                    ' TearOff supplies a second parameter on the same column, because the built-in
                    ' DataPrevista_RevProg parameter already holds the lower bound.
                    WDataFim = Repositorio.Where.TearOff.DataPrevista_RevProg
                    WDataFim.Operator = WhereParameter.Operand.LessThan
                    WDataFim.Value = DataPrevFim.AddDays(1)
                    .Query.AddWhereParemeter(WDataFim)

                End If

                ' Empresa_Pat and Obra_Pat live on Patrimonio, reached through the first join.
                If CodigoEmpresa > 0 Then
                    WEmpresa = New WhereParameter("Empresa_Pat", _Patrimonio.Parameters.Empresa_Pat, WhereParameter.Operand.Equal)
                    WEmpresa.Value = CodigoEmpresa
                    .Query.AddWhereParemeter(WEmpresa)
                End If
                If Not String.IsNullOrEmpty(CodigoObra) Then
                    WObra = New WhereParameter("Obra_Pat", _Patrimonio.Parameters.Obra_Pat, WhereParameter.Operand.Equal)
                    WObra.Value = CodigoObra
                    .Query.AddWhereParemeter(WObra)
                End If

                .Query.Load()
            End With
            Return Repositorio
        Catch ex As System.Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Asset and revision code are always filtered, but the revision number only when above 0, so 0
    ''' returns every revision of that asset and code. The four inner joins mean a revision lacking
    ''' a Patrimonio, InsumosGeral, Equipamento or RevisaoGeral row is not found, and callers then
    ''' treat it as missing. Patrimonio.* supplies Empresa_Pat and Obra_Pat to
    ''' GerarManutencaoPatrimonio.
    ''' </summary>
    Public Function ConsultarRevisaoProgramadaPorChave(ByVal NumeroRevisao As Integer, ByVal CodigoRevisao As Integer, ByVal NumeroPatrimonio As Integer) As RevisaoProgramada
        Dim Repositorio As New RevisaoProgramada
        Try
            With Repositorio
                RevisaoProgramadaJoins.Join(Repositorio, RevisaoProgramadaJoins.JoinBetween.RevisaoProgramada_And_Patrimonio, JoinParameter.enumJoinType.JoinInner)
                RevisaoProgramadaJoins.Join(Repositorio, RevisaoProgramadaJoins.JoinBetween.Patrimonio_And_InsumosGeral, JoinParameter.enumJoinType.JoinInner)
                RevisaoProgramadaJoins.Join(Repositorio, RevisaoProgramadaJoins.JoinBetween.Patrimonio_And_Equipamento, JoinParameter.enumJoinType.JoinInner)
                ' RevisaoProgramada_And_RevisaoGeral is added after the Patrimonio joins, but it
                ' links through the base RevisaoProgramada entry, not through Patrimonio.
                RevisaoProgramadaJoins.Join(Repositorio, RevisaoProgramadaJoins.JoinBetween.RevisaoProgramada_And_RevisaoGeral, JoinParameter.enumJoinType.JoinInner)
                .Query.AddResultExpression("RevisaoProgramada.*,Patrimonio.*")
                .Query.AddResultColumn("Placa_Equ")
                .Query.AddResultColumn("Descr_ins")
                .Query.AddResultColumn("Descricao_RevGer")
                .Where.NumPat_RevProg.Operator = WhereParameter.Operand.Equal
                .Where.NumPat_RevProg.Value = NumeroPatrimonio
                .Where.CodRevPat_RevProg.Operator = WhereParameter.Operand.Equal
                .Where.CodRevPat_RevProg.Value = CodigoRevisao
                If NumeroRevisao > 0 Then
                    .Where.Num_RevProg.Operator = WhereParameter.Operand.Equal
                    .Where.Num_RevProg.Value = NumeroRevisao
                End If

                .Query.Load()
            End With
            Return Repositorio
        Catch ex As System.Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Filters by the three header key parts taken from the given info object. A
    ''' NumSeq_ItensRevProg above 0 narrows the result to one item. The inner joins to InsumosGeral,
    ''' Unidade and SubGrupoPatrimonio leave out items lacking any of those rows, and this query
    ''' also feeds the snapshot used by GravarItensRevisaoProgramada.
    ''' </summary>
    Public Function ConsultarItensRevisaoProgramada(ByVal ItemRevisao As ItensRevisaoProgramadaInfo) As ItensRevisaoProgramada
        Dim Repositorio As New ItensRevisaoProgramada
        Try
            With Repositorio
                ItensRevisaoProgramadaJoins.Join(Repositorio, ItensRevisaoProgramadaJoins.JoinBetween.ItensRevisaoProgramada_And_InsumosGeral, JoinParameter.enumJoinType.JoinInner)
                ItensRevisaoProgramadaJoins.Join(Repositorio, ItensRevisaoProgramadaJoins.JoinBetween.ItensRevisaoProgramada_And_Unidade, JoinParameter.enumJoinType.JoinInner)
                ItensRevisaoProgramadaJoins.Join(Repositorio, ItensRevisaoProgramadaJoins.JoinBetween.ItensRevisaoProgramada_And_SubGrupo, JoinParameter.enumJoinType.JoinInner)
                .Query.AddResultExpression("ItensRevisaoProgramada.*")
                .Query.AddResultColumn("Descr_ins")
                .Query.AddResultColumn("Descricao_Un")
                .Query.AddResultColumn("Descricao_SubGrPat")
                .Where.NumPat_ItensRevProg.Operator = WhereParameter.Operand.Equal
                .Where.NumPat_ItensRevProg.Value = ItemRevisao.NumPat_ItensRevProg
                .Where.CodRevProg_ItensRevProg.Operator = WhereParameter.Operand.Equal
                .Where.CodRevProg_ItensRevProg.Value = ItemRevisao.CodRevProg_ItensRevProg
                .Where.NumRevProg_ItensRevProg.Operator = WhereParameter.Operand.Equal
                .Where.NumRevProg_ItensRevProg.Value = ItemRevisao.NumRevProg_ItensRevProg
                If ItemRevisao.NumSeq_ItensRevProg > 0 Then
                    .Where.NumSeq_ItensRevProg.Operator = WhereParameter.Operand.Equal
                    .Where.NumSeq_ItensRevProg.Value = ItemRevisao.NumSeq_ItensRevProg
                End If
                .Query.Load()
            End With
            Return Repositorio
        Catch ex As System.Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Returns at most one row: the highest-numbered scheduled revision for the asset and code,
    ''' with the return odometer, status, end date and the setup's frequencies that
    ''' ObterFuturaRevisao needs. No row means nothing was scheduled yet, and GerarFuturasRevisoes
    ''' then starts from the asset setup.
    ''' </summary>
    Public Function ConsultarUltimaRevisoeProgramada(ByVal NumeroPatrimonio As Integer, ByVal CodigoRevisao As Integer) As RevisaoProgramada
        Try
            Dim Repositorio As New RevisaoProgramada
            With Repositorio
                ' The join to RevisaoPatrimonio on asset and code brings in DataInicial_RevPat and
                ' the frequency and advance columns of the setup this revision belongs to.
                RevisaoProgramadaJoins.Join(Repositorio, RevisaoProgramadaJoins.JoinBetween.RevisaoProgramada_And_RevisaoPatrimonio, JoinParameter.enumJoinType.JoinInner)
                ' MAX(Num_RevProg) is taken per group of every other selected column, and Top 1
                ' keeps the group of the highest number. The alias keeps the column name Num_RevProg, so
                ' ProgramarRevisao can read it as the last number and add 1.
                .Aggregate.Num_RevProg.Function = AggregateParameter.Func.Max
                .Aggregate.Num_RevProg.Alias = "Num_RevProg"
                With .Query
                    .Top = 1
                    .AddResultColumn("CodRevPat_RevProg")
                    .AddResultColumn("NumPat_RevProg")
                    .AddResultColumn("HodometroRetorno_RevProg")
                    .AddResultColumn("ValorPrevisto_RevProg")
                    .AddResultColumn("Status_RevProg")
                    .AddResultColumn("DataTermino_RevProg")
                    .AddResultColumn("DataInicial_RevPat")
                    .AddResultColumn("FreqUtilizacao_RevPat")
                    .AddResultColumn("AntUtilizacao_RevPat")
                    .AddResultColumn("FreqDia_RevPat")
                    .AddResultColumn("AntDia_RevPat")
                End With
                .Where.NumPat_RevProg.Operator = WhereParameter.Operand.Equal
                .Where.NumPat_RevProg.Value = NumeroPatrimonio
                .Where.CodRevPat_RevProg.Operator = WhereParameter.Operand.Equal
                .Where.CodRevPat_RevProg.Value = CodigoRevisao
                With .Query
                    .AddGroupBy("CodRevPat_RevProg")
                    .AddGroupBy("NumPat_RevProg")
                    .AddGroupBy("HodometroRetorno_RevProg")
                    .AddGroupBy("ValorPrevisto_RevProg")
                    .AddGroupBy("Status_RevProg")
                    .AddGroupBy("DataTermino_RevProg")
                    .AddGroupBy("DataInicial_RevPat")
                    .AddGroupBy("FreqUtilizacao_RevPat")
                    .AddGroupBy("AntUtilizacao_RevPat")
                    .AddGroupBy("FreqDia_RevPat")
                    .AddGroupBy("AntDia_RevPat")
                    ' Orders by the aliased maximum, so Top 1 keeps the group holding the highest
                    ' revision number.
                    .AddOrderBy("Num_RevProg", WhereParameter.Dir.DESC)
                    .Load()
                End With
            End With
            Return Repositorio
        Catch ex As System.Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Finds scheduled revisions linked to items of one maintenance. The join on ItensManut matches
    ''' revision code, asset and number against CodRevGer_ItensMnt, NumPat_ItensMnt and
    ''' NumRevProg_ItensMnt, the link columns that GerarItemManutencaoPatrimonio fills. Num_ItensMnt
    ''' in the result tells which item each row came from. NumeroItem 0 means every item of the
    ''' maintenance.
    ''' </summary>
    Public Function ConsultarRevisaoProgramadaVincItensManutencao(ByVal NumeroManutencao As Integer, ByVal NumeroPatrimonio As Integer, Optional ByVal NumeroItem As Integer = 0) As RevisaoProgramada
        Try
            Dim Repositorio As New RevisaoProgramada
            With Repositorio
                .Joins.Add("ItensManut", JoinParameter.enumJoinType.JoinInner)
                .Joins("ItensManut").CodRevPat_RevProg.JoinColumn = "CodRevGer_ItensMnt"
                .Joins("ItensManut").NumPat_RevProg.JoinColumn = "NumPat_ItensMnt"
                .Joins("ItensManut").Num_RevProg.JoinColumn = "NumRevProg_ItensMnt"
                .Query.AddResultColumn("Num_ItensMnt")
                .Query.AddResultExpression("RevisaoProgramada.*")

                With .Where
                End With

                ' Filters on ItensManut columns need WhereParameters built from that table's
                ' parameters, since the repository's own Where only covers RevisaoProgramada
                ' columns.
                Dim WParam As New WhereParameter("NumMnt_ItensMnt", _ItensManut.Parameters.NumMnt_ItensMnt, WhereParameter.Operand.Equal)
                WParam.Value = NumeroManutencao
                Repositorio.Query.AddWhereParemeter(WParam)

                Dim WParam1 As New WhereParameter("NumPat_ItensMnt", _ItensManut.Parameters.NumPat_ItensMnt, WhereParameter.Operand.Equal)
                WParam1.Value = NumeroPatrimonio
                Repositorio.Query.AddWhereParemeter(WParam1)

                If NumeroItem > 0 Then
                    Dim WParam2 As New WhereParameter("Num_ItensMnt", _ItensManut.Parameters.Num_ItensMnt, WhereParameter.Operand.Equal)
                    WParam2.Value = NumeroItem
                    Repositorio.Query.AddWhereParemeter(WParam2)
                End If

                With .Query
                    .AddResultExpression("RevisaoProgramada.*")
                    .AddResultColumn("Num_ItensMnt")
                    .Load()
                End With

            End With

            Return Repositorio

        Catch ex As System.Exception
            Throw
        End Try
    End Function
#End Region

#Region "Gerar Manutenção a partir da Revisão Programada"
    ''' <summary>
    ''' Only a found revision with status 2 proceeds. Status below 2 or above 2 only adds a message,
    ''' with no transaction begun, and a revision not found returns the result untouched. In the
    ''' success path the header, the items, the status change to 3 and the asset status update are
    ''' committed together.
    ''' </summary>
    Public Function GerarManutencaoPatrimonio(ByVal NumeroRevisao As Integer, ByVal CodigoRevisao As Integer, ByVal NumeroPatrimonio As Integer, ByVal Usuario As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim Tm As TransactionMgr = TransactionMgr.ThreadTransactionMgr
        Try
            Dim RevisProg As RevisaoProgramada = ConsultarRevisaoProgramadaPorChave(NumeroRevisao, CodigoRevisao, NumeroPatrimonio)
            If RevisProg.RowCount > 0 Then
                ' Status is read from the column's text form, so the comparisons below are on a
                ' Byte.
                Dim Status As Byte = Byte.Parse(RevisProg.GetColumn("Status_RevProg"))
                If Status = 2 Then 'Revisão Aprovada
                    ' Empresa_Pat and Obra_Pat exist in the row because
                    ' ConsultarRevisaoProgramadaPorChave selects Patrimonio.*.
                    Dim CodEmp As Integer = Integer.Parse(RevisProg.GetColumn("Empresa_Pat"))
                    Dim CodObr As String = RevisProg.GetColumn("Obra_Pat")
                    Dim RevisProgInfo As RevisaoProgramadaInfo = RevisProg.GetInfoData
                    Tm.BeginTransaction()

                    ' The header is inserted before its items, which need its number. If item
                    ' generation then fails, the rollback below removes this header too.
                    Dim NumeroManutencao As Integer = GerarManutencaoPatrimonio(CodEmp, CodObr, NumeroPatrimonio, Usuario)
                    ' A revision with no item to change, review or lubricate generates nothing: its message is returned.
                    resultado = GerarItensManutencaoPatrimonio(NumeroManutencao, NumeroPatrimonio, RevisProgInfo)
                    ' GerarItensManutencaoPatrimonio reports failure only through messages, so any
                    ' message counts as failure here.
                    If resultado.QuantidadeMensagens > 0 Then
                        Tm.RollbackTransaction()
                        Return resultado
                    End If

                    'Alterar o Status da Revisão Programada
                    RevisProgInfo.Status_RevProg = 3
                    ' Once status 3 is stored, ManutencaoGerada returns True for this revision,
                    ' item saves are refused and the revision can no longer be deleted.
                    AlterarRevisaoProgramada(RevisProgInfo)
                    ' Visual Basic needs Call to invoke a member directly on a New expression as a
                    ' statement. The asset status update runs inside the same transaction as the
                    ' maintenance it reflects.
                    Call New GerManutencaoPat().AtualizarStatusPatrimonio(NumeroPatrimonio)

                    Tm.CommitTransaction()
                    resultado.Sucesso = True
                ElseIf Status < 2 Then
                    resultado.AddMensagem("Para que a manutenção seja gerada a revisão programada deve ser primeiramente aprovada. Verifique!")
                Else
                    resultado.AddMensagem("A manutenção referente a esta revisão já foi gerada. Verifique!")
                End If
            End If

            Return resultado
        Catch ex As System.Exception
            Tm.RollbackTransaction()
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Creates the maintenance header for the asset and returns its number. The number comes from
    ''' GerManutencaoPat.GerarNumeroManutencao for this asset before the insert. Columns with no
    ''' value at generation are marked null explicitly rather than left at their type defaults. When
    ''' called from the overload above, it runs inside that method's transaction.
    ''' </summary>
    Public Function GerarManutencaoPatrimonio(ByVal CodigoEmpresa As Integer, ByVal CodigoObra As String, ByVal NumeroPatrimonio As Integer, ByVal Usuario As String) As Integer
        Try
            Dim MntInfo As New ManutencaoInfo
            Dim GrInfo As New GerManutencaoPat
            With MntInfo
                .Empresa_Mnt = CodigoEmpresa
                .Obra_Mnt = CodigoObra
                .Num_Mnt = GrInfo.GerarNumeroManutencao(NumeroPatrimonio)
                .NumPat_Mnt = NumeroPatrimonio
                .Status_Mnt = 0 'Manutenção Solicitada (A tabela de Status nâo é referente a tabela PA_TAMPS. Ela é gerada estaticamente)
                .UsrCad_Mnt = Usuario
                .Tipo_mnt = 1 'Tipo Preventiva
                'Colunas com valor nulo
                .SetColumnNull("CodLoc_Mnt")
                .SetColumnNull("DataAprov_mnt")
                .SetColumnNull("DataCad_Mnt")
                .SetColumnNull("DataReceb_Mnt")
                .SetColumnNull("Obs_Mnt")
                .SetColumnNull("ObsReceb_Mnt")
                .SetColumnNull("UsrAprov_Mnt")
                .SetColumnNull("UsrReceb_Mnt")
            End With

            Using Rep As New Manutencao
                Rep.Insert(MntInfo)
            End Using

            Return MntInfo.Num_Mnt
        Catch ex As System.Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Loads every item of the revision and converts each one whose Tarefa_ItensRevProg is not 3,
    ''' counting the conversions. No items, or no convertible item, returns a message with Sucesso
    ''' False, and the caller rolls back. Example: tarefas 3 and 3 give zero conversions and the
    ''' second message; tarefas 0 and 3 give one maintenance item.
    ''' </summary>
    Private Function GerarItensManutencaoPatrimonio(ByVal NumeroManutencao As Integer, ByVal NumeroPatrimonio As Integer, ByVal Revisao As RevisaoProgramadaInfo) As ResultadoExecucao
        Try
            '------------------------------------------------------------------------------------------------------
            'Foi definido com o pessoal de Negócio que:
            'Todo Item da revisão Programada só será convertido em um Item de Manutenção, se este tiver o Tipo de Tarefa como: 0 (Trocar), 1 (Revisar) ou 2 (Lubrificar)
            'Itens que possuem o Tipo de Tarefa como 3 (Limpar) NÂO serão convertidos em iten de manutenção
            '------------------------------------------------------------------------------------------------------
            Dim resultado As New ResultadoExecucao
            Dim ItensRevisao As ItensRevisaoProgramada
            Dim NumeroRegistrosProcessados As Integer = 0
            'Obtendo todos os itens da revisão do patrimônio
            ItensRevisao = ConsultarItensRevisaoProgramada(New ItensRevisaoProgramadaInfo With {.NumPat_ItensRevProg = Revisao.NumPat_RevProg, .CodRevProg_ItensRevProg = Revisao.CodRevPat_RevProg, .NumRevProg_ItensRevProg = Revisao.Num_RevProg})

            If ItensRevisao.RowCount > 0 Then
                While Not ItensRevisao.DefaultView.EOF
                    ' The test excludes only 3, so every other tarefa value is converted.
                    If ItensRevisao.GetInfoData.Tarefa_ItensRevProg <> 3 Then
                        GerarItemManutencaoPatrimonio(NumeroManutencao, NumeroPatrimonio, Revisao, ItensRevisao.GetInfoData)
                        NumeroRegistrosProcessados += 1
                    End If

                    ItensRevisao.MoveNext()
                End While

                If NumeroRegistrosProcessados = 0 Then
                    resultado.Sucesso = False
                    resultado.AddMensagem("Para que a geração do(s) item(ns) da manutenção aconteça é indispensável que pelo um item da revisão seja configurado para 'Trocar', 'Revisar' ou 'Lubrificar'. Verifique!")
                End If
            Else
                resultado.Sucesso = False
                resultado.AddMensagem("Para que a geração da manutenção aconteça pelo menos um item deve ser cadastrado para a revisão programada. Verifique!")
            End If


            Return resultado
        Catch ex As System.Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Builds one maintenance item from one revision item. Num_ItensMnt reuses the revision item's
    ''' sequence, so skipped tarefa 3 items leave gaps in the maintenance numbering. CodRevGer,
    ''' NumPatRevProg and NumRevProg link the item back to the revision for
    ''' ConsultarRevisaoProgramadaVincItensManutencao. The user recorded is the revision's last
    ''' editor, and the unit price is the revision item's ValorUnit, which ProgramarItensRevisao
    ''' sets to 0 for scheduled items.
    ''' </summary>
    Private Sub GerarItemManutencaoPatrimonio(ByVal NumeroManutencao As Integer, ByVal NumeroPatrimonio As Integer, ByVal Revisao As RevisaoProgramadaInfo, ByVal ItemRevisao As ItensRevisaoProgramadaInfo)
        Try
            '----------------------------------------------------------------------------------------
            '** OBSERVAÇÃO: TALOCAL DA INFORMAÇÃO DOS RESPONSÁVEIS (PESSOAS) PELOS ITENS DA MANUTENÇÃO
            '             VIA GERAÇÃO SERÁ REALZIADO PELA ROTINA "Informar Problemas Solicitação de Manutenção
            '             do Patrimônio
            '----------------------------------------------------------------------------------------
            Dim ItensMnt As New ItensManutInfo
            With ItensMnt
                .Num_ItensMnt = ItemRevisao.NumSeq_ItensRevProg
                .NumMnt_ItensMnt = NumeroManutencao
                .NumPat_ItensMnt = NumeroPatrimonio
                .CodRevGer_ItensMnt = Revisao.CodRevPat_RevProg
                .NumPatRevProg_ItensMnt = Revisao.NumPat_RevProg
                .NumRevProg_ItensMnt = Revisao.Num_RevProg
                .UsrAlt_ItensMnt = Revisao.UsrAlt_RevProg
                .DataAlt_ItensMnt = Date.Now
                .CodIns_ItensMnt = ItemRevisao.CodIns_ItensRevProg
                .CodUn_ItensMnt = ItemRevisao.CodUn_ItensRevProg
                .PrecoUnit_ItensMnt = ItemRevisao.ValorUnit_ItensRevProg
                .Qtde_ItensMnt = ItemRevisao.Quantidade_ItensRevProg
                .Tipo_ItensMnt = 0 'Registro de Baixa de Estoque
                '-------------------------
                '** INFORMAÇÔES FIXAS
                '-------------------------
                .Cotar_ItensMnt = False

                .SetColumnNull("Anexos_ItensMnt")
                .SetColumnNull("Empresa_ItensMnt")
                .SetColumnNull("Obra_ItensMnt")
                .SetColumnNull("Insumo_ItensMnt")
                .SetColumnNull("ItemPed_ItensMnt")
                .SetColumnNull("NumPedido_ItensMnt")
                .SetColumnNull("NumProcPag_ItensMnt")
                .SetColumnNull("Obs_ItensMnt")
                .SetColumnNull("PorcServ_ItensMnt")

            End With

            Using Rep As New ItensManut
                Rep.Insert(ItensMnt)
            End Using

        Catch ex As System.Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Programar Automaticamente Próxima Revisão"
    ''' <summary>
    ''' Each future revision gets its own transaction: header first, then its items. Revisions
    ''' committed before a failure stay stored, and only the one in progress is rolled back before
    ''' the exception propagates. An empty list inserts nothing.
    ''' </summary>
    Public Sub ProgramarAutomaticamenteProxRevisao(ByVal NumeroPatrimonio As Integer, ByVal HodTerminoAbas As Double, ByVal Usuario As String)
        Dim Tm As TransactionMgr = TransactionMgr.ThreadTransactionMgr

        Dim FuturasRevisoes As List(Of RevisaoFutura)
        Try
            FuturasRevisoes = GerarFuturasRevisoes(NumeroPatrimonio, HodTerminoAbas, Usuario)
            If Not FuturasRevisoes Is Nothing Then
                For Each rev As RevisaoFutura In FuturasRevisoes
                    Tm.BeginTransaction()
                    InserirRevisaoProgramada(rev.Revisao)
                    For Each item As ItensRevisaoProgramadaInfo In rev.ItensRevisao
                        InserirItemRevisaoProgramada(item)
                    Next
                    Tm.CommitTransaction()
                Next
            End If
        Catch ex As System.Exception
            Tm.RollbackTransaction()
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' For each revision setup row of the asset, it looks up the last scheduled revision with that
    ''' code. If there is one, the next revision chains from it; if not, revision 1 is built from
    ''' the setup row. A result is kept only when ItensRevisao was filled, meaning the revision is
    ''' due. A due revision whose setup has no items still gets an empty list, not Nothing, so its
    ''' header is inserted with no items.
    ''' </summary>
    Private Function GerarFuturasRevisoes(ByVal NumeroPatrimonio As Integer, ByVal HodTerminoAbas As Double, ByVal Usuario As String) As List(Of RevisaoFutura)
        Dim Revisoes As RevisaoPatrimonio
        Dim RevProg As RevisaoProgramada
        Try
            Dim GR As New GerRevisaoPatrimonio
            ' The asset number is passed as text because this lookup takes its key as a string.
            Revisoes = GR.ConsultarDadosRevisaoPatrimonio(GerRevisaoPatrimonio.ConsultarPor.NumeroPatrimonio, CStr(NumeroPatrimonio), "")
            Dim RevFuts As New List(Of RevisaoFutura)
            Dim CodigoRevisao As Integer
            Dim FuturaRevisao As RevisaoFutura
            If Revisoes.RowCount > 0 Then
                For Each row As DataRow In Revisoes.GetDataSet.Tables(0).Rows
                    CodigoRevisao = CInt(row.Item("CodRevGer_RevPat"))
                    RevProg = ConsultarUltimaRevisoeProgramada(NumeroPatrimonio, CodigoRevisao)
                    If RevProg.RowCount > 0 Then
                        FuturaRevisao = ObterFuturaRevisao(RevProg.GetDataSet.Tables(0).Rows(0), OrigemRevisao.RevisaoProgramada, Usuario, HodTerminoAbas)
                    Else
                        FuturaRevisao = ObterFuturaRevisao(row, OrigemRevisao.RevisaoPatrimonio, Usuario, HodTerminoAbas)
                    End If
                    If Not FuturaRevisao.ItensRevisao Is Nothing Then
                        RevFuts.Add(FuturaRevisao)
                    End If
                Next

            End If
            Return RevFuts
        Catch ex As System.Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Builds the header of the next revision. Chained from the last scheduled revision, it keeps
    ''' code and asset, adds 1 to the number and carries ValorPrevisto_RevProg. Built from the asset
    ''' setup, it gets number 1 and ValorPrevisto 0. Both start at status 0 with priority and
    ''' programming 0, planned for seven days ahead.
    ''' </summary>
    Private Function ProgramarRevisao(ByVal Revisao As DataRow, ByVal Origem As OrigemRevisao, ByVal Usuario As String, ByVal HodometroAtual As Double) As RevisaoProgramadaInfo
        Try
            Dim FutRevProg As New RevisaoProgramadaInfo
            Dim DataUltimaRevisao As Date
            Dim HodUltimaRevisao As Double
            With FutRevProg
                'Preenchendo Dados Direto da Revisão patrimonio ou da última Revisaoprogramada----------------- 
                If Origem = OrigemRevisao.RevisaoProgramada Then
                    .CodRevPat_RevProg = CInt(Revisao.Item("CodRevPat_RevProg"))
                    .NumPat_RevProg = CInt(Revisao.Item("NumPat_RevProg"))
                    ' Num_RevProg here is the MAX aliased in ConsultarUltimaRevisoeProgramada, so
                    ' a last revision 4 gives 5. The addition is done on the Object column value
                    ' before CInt.
                    .Num_RevProg = CInt(Revisao.Item("Num_RevProg") + 1)
                    .ValorPrevisto_RevProg = CDbl(Revisao.Item("ValorPrevisto_RevProg"))
                    DataUltimaRevisao = CDate(Revisao.Item("DataTermino_RevProg")) 'Para que não seja um novo hodômetro que autorize a programar a revisão de um patrimônio, a data de última revisão também deve ser superior ou igual a data da última revisão
                Else
                    DataUltimaRevisao = CDate(Revisao.Item("DataInicial_RevPat")) 'Para que não seja um novo hodômetro que autorize a programar a revisão de um patrimônio, a data de última revisão também deve ser superior ou igual a data da última revisão
                    .CodRevPat_RevProg = CInt(Revisao.Item("CodRevGer_RevPat"))
                    .NumPat_RevProg = CInt(Revisao.Item("NumPat_RevPat"))
                    .Num_RevProg = 1
                    .ValorPrevisto_RevProg = 0
                End If

                HodUltimaRevisao = CDbl(Revisao.Item("AntUtilizacao_RevPat"))
                '-------------------------------------------------------------------------------------------------

                '----------------------------------------------------------------------------
                'Campos que serão igualemente preenchidos independete da origem da Revisão
                '----------------------------------------------------------------------------
                .DataPrevista_RevProg = Date.Now
                ' Date.Now keeps the time of day, so running at 10:30 plans the revision for 10:30
                ' seven days later.
                .DataPrevista_RevProg = .DataPrevista_RevProg.AddDays(7)
                .UsrAlt_RevProg = Usuario
                .Prioridade_RevProg = 0
                ' Status 0 comes before Agendada (1). The revision must then pass
                ' ValidarMudancaStatus through 1 and 2 before a maintenance can be generated.
                .Status_RevProg = 0
                .Programacao_RevProg = 0
                .DataAlt_RevProg = Date.Now
                '----------------------------------------------------------------------------
            End With

            Return FutRevProg
        Catch ex As System.Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Item lists are always copied from the asset's revision setup for the code and asset, even
    ''' when chaining from the last scheduled revision, so edits made to earlier scheduled items are
    ''' not carried forward. Each copy takes NumeroRevisao as its revision number, keeps the setup's
    ''' sequence, gets Origem 1 so AlterarOuExcluirItensRevisaoProgramada never deletes it, and
    ''' starts with unit value 0. An empty setup yields an empty list.
    ''' </summary>
    Private Function ProgramarItensRevisao(ByVal NumeroRevisao As Integer, ByVal Revisao As DataRow, ByVal Origem As OrigemRevisao, ByVal Usuario As String) As List(Of ItensRevisaoProgramadaInfo)
        Try
            Dim CodigoRevisao As Integer
            Dim NumeroPatrimonio As Integer
            Dim ItensRevisao As ItensRevisaoPatrimonio
            Dim ItensRevisaoProgramada As New List(Of ItensRevisaoProgramadaInfo)
            Dim GR As New GerRevisaoPatrimonio

            'Identificando o Código da Revisão
            If Origem = OrigemRevisao.RevisaoProgramada Then
                CodigoRevisao = CInt(Revisao.Item("CodRevPat_RevProg"))
                NumeroPatrimonio = CInt(Revisao.Item("NumPat_RevProg"))
            Else
                CodigoRevisao = CInt(Revisao.Item("CodRevGer_RevPat"))
                NumeroPatrimonio = CInt(Revisao.Item("NumPat_RevPat"))
            End If

            ItensRevisao = GR.ConsultarItensRevisaoPatrimonio(GerRevisaoPatrimonio.ConsultarItensRevisaoPor.CodigoRevisaoEnumeroPatrimonio, NumeroPatrimonio, CodigoRevisao, 0)
            If ItensRevisao.RowCount > 0 Then
                While Not ItensRevisao.DefaultView.EOF
                    Dim itemRP As New ItensRevisaoProgramadaInfo
                    With ItensRevisao.GetInfoData
                        itemRP.CodIns_ItensRevProg = .CodIns_ItensRevPat
                        itemRP.CodRevProg_ItensRevProg = .CodRevGer_ItensRevPat
                        itemRP.CodSubGrPat_ItensRevProg = .CodSubGrPat_ItensRevPat
                        itemRP.CodUn_ItensRevProg = .CodUn_ItensRevPat
                        itemRP.DataAlt_ItensRevProg = Date.Now
                        itemRP.NumPat_ItensRevProg = .NumPat_ItensRevPat
                        itemRP.NumRevProg_ItensRevProg = NumeroRevisao
                        itemRP.NumSeq_ItensRevProg = .NumSeq_ItensRevPat
                        ' Origin 1 marks items copied from the setup;
                        ' AlterarOuExcluirItensRevisaoProgramada deletes only origin 2 items
                        ' missing from a saved list.
                        itemRP.Origem_ItensRevProg = 1 '1-Cadastro de Serviços para o Patrimônio (Manutenção) Atual (Attach)
                        itemRP.Quantidade_ItensRevProg = CDbl(.Quantidade_ItensRevPat)
                        itemRP.Tarefa_ItensRevProg = .Tarefa_ItensRevPat
                        itemRP.ValorUnit_ItensRevProg = 0
                        itemRP.UsrAlt_ItensRevProg = Usuario

                        ItensRevisaoProgramada.Add(itemRP)

                    End With

                    ItensRevisao.MoveNext()
                End While
            End If

            Return ItensRevisaoProgramada
        Catch ex As System.Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Chains from the last scheduled revision only when it has status 4. The next odometer point
    ''' is HodometroRetorno_RevProg plus FreqUtilizacao_RevPat minus AntUtilizacao_RevPat. Example:
    ''' return 10000, frequency 5000, advance 200 give 14800. A reading of 14900 makes the revision
    ''' due, while 14000 with no due date reached returns a RevisaoFutura whose fields stay Nothing.
    ''' </summary>
    Private Function ObterFuturaRevisaoApartirUltimaRevisaoProgramada(ByVal RevisaoProgramada As DataRow, ByVal ProximaDataRevisao As Date, ByVal HodTerminoAbas As Double, ByVal Usuario As String) As RevisaoFutura
        Try
            Dim StatusUltimaRevisao As Byte = CByte(RevisaoProgramada.Item("Status_RevProg"))
            Dim FutRevProg As New RevisaoFutura
            Dim ProxHodRevisao As Double

            If StatusUltimaRevisao = 4 Then 'Somente quando a revisão estiver concluida será possível programar uma nova revisão
                'Para que seja programada uma revisão futura, o hodômetro terminando abas deve ser superior ou igual ao
                'próximo hodômetro de revisão ou a data atual deve ser maior ou igual a data que encerra a abas da revisão atual
                ProxHodRevisao = CDbl(RevisaoProgramada.Item("HodometroRetorno_RevProg"))
                ' CalcProxHodometro adds the frequency and subtracts the advance to the return
                ' reading read just above.
                ProxHodRevisao = CalcProxHodometro(RevisaoProgramada, ProxHodRevisao)

                ' Date.MinValue is IdentificarProxDataRevisao's "no day frequency": only the odometer counts then.
                If HodTerminoAbas >= ProxHodRevisao OrElse (Date.Now >= ProximaDataRevisao AndAlso ProximaDataRevisao > Date.MinValue) Then
                    'Preenchendo Dados da Revisão---------------------------------------------------------
                    'Obs.: É necessário que seja preenchido, para a proposta de ProgramarRevisoes a partir de uma revisão Concluida, que
                    '      seja definido a origem como Revisão Programada
                    FutRevProg.Revisao = ProgramarRevisao(RevisaoProgramada, OrigemRevisao.RevisaoProgramada, Usuario, HodTerminoAbas)
                    FutRevProg.ItensRevisao = ProgramarItensRevisao(FutRevProg.Revisao.Num_RevProg, RevisaoProgramada, OrigemRevisao.RevisaoProgramada, Usuario)
                End If
            End If

            Return FutRevProg
        Catch ex As System.Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Used when nothing was scheduled yet for this code, so there is no status to check. The base
    ''' reading is HodoInicial_RevPat. Example: initial 0, frequency 1000, advance 100 make the
    ''' revision due once the reading reaches 900.
    ''' </summary>
    Private Function ObterFuturaRevisaoApartirRevisaoPatrimonio(ByVal RevisaoPatrimonio As DataRow, ByVal ProximaDataRevisao As Date, ByVal HodTerminoAbas As Double, ByVal Usuario As String) As RevisaoFutura
        Try
            Dim HodUltimaRevisao As Double = CDbl(RevisaoPatrimonio.Item("HodoInicial_RevPat"))
            Dim FutRevProg As New RevisaoFutura
            Dim ProxHodRevisao As Double

            ProxHodRevisao = CalcProxHodometro(RevisaoPatrimonio, HodUltimaRevisao)
            ''Implementado teste com a ProximaDataRevisao>0, pois agora algumas buscas de ProximaHodômetro ocasionalmente contém Data da
            ''Próxima Revisão = "31/12/0001 00:00:00", uma vez que o cálculo da frequência para datas foi realizado para que apenas
            ''Casos onde a frequência está definida seja possível fazer o cálculo para identificar a data da próxima revisão, desta forma nos
            ''Casos de não estar definida a frequência a data de retorna 31/12/0001 para facilitar a identificação de que não foi
            ''Configurada uma datapara a próxima utilização. Porém, como na rotina é realizada essa validação para gerar a próxima revisão, 
            ''Foi necessário verificar se a data era maior que 31/12/0001, para que a próxima revisão fosse gerada apesar de não haver uma data
            ''definida para a próxima revisão, mas configurada a próxima permitida para o hodôtmetro do patrimônio.
            If HodTerminoAbas >= ProxHodRevisao OrElse (Date.Now >= ProximaDataRevisao AndAlso ProximaDataRevisao > Date.MinValue) Then
                'é necessário que seja preenchido, para a proposta de ProgramarRevisoes a partir da Revisão Patrimonio, que
                'seja definido a origem como Revisão Patrimonio
                FutRevProg.Revisao = ProgramarRevisao(RevisaoPatrimonio, OrigemRevisao.RevisaoPatrimonio, Usuario, HodTerminoAbas)
                FutRevProg.ItensRevisao = ProgramarItensRevisao(FutRevProg.Revisao.Num_RevProg, RevisaoPatrimonio, OrigemRevisao.RevisaoPatrimonio, Usuario)
            End If


            Return FutRevProg
        Catch ex As System.Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Computes the due date once from the row and origin, then hands it to the branch that reads
    ''' that origin's columns.
    ''' </summary>
    Private Function ObterFuturaRevisao(ByVal Revisao As DataRow, ByVal Origem As OrigemRevisao, ByVal Usuario As String, ByVal HodTerminoAbas As Double) As RevisaoFutura
        Try
            Dim FutRevProg As RevisaoFutura
            Dim ProxDataRevisao As Date = IdentificarProxDataRevisao(Revisao, Origem)


            If Origem = OrigemRevisao.RevisaoProgramada Then
                FutRevProg = ObterFuturaRevisaoApartirUltimaRevisaoProgramada(Revisao, ProxDataRevisao, HodTerminoAbas, Usuario)
            Else
                FutRevProg = ObterFuturaRevisaoApartirRevisaoPatrimonio(Revisao, ProxDataRevisao, HodTerminoAbas, Usuario)
            End If

            Return FutRevProg
        Catch ex As System.Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns base reading plus FreqUtilizacao_RevPat minus AntUtilizacao_RevPat. The second
    ''' argument is the base reading, not the current one: callers pass HodometroRetorno_RevProg or
    ''' HodoInicial_RevPat. CDbl of a DBNull throws, so both setup columns must be filled in any row
    ''' that reaches here.
    ''' </summary>
    Private Function CalcProxHodometro(ByVal Revisao As DataRow, ByVal HodTerminoAbas As Double) As Double
        Try
            Dim FreqUtilizacao, AntUtilizacao As Double

            'Obtendo a Frequencia de Utilização e o Antecipar de utilização da Próxima Revisão-------------------
            FreqUtilizacao = CDbl(Revisao.Item("FreqUtilizacao_RevPat"))
            AntUtilizacao = CDbl(Revisao.Item("AntUtilizacao_RevPat"))
            '-----------------------------------------------------------------------------------------------------

            Return HodTerminoAbas + FreqUtilizacao - AntUtilizacao
        Catch ex As System.Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Returns the base date plus FreqDia_RevPat minus AntDia_RevPat days, with the time cut off by
    ''' .Date. The base is DataTermino_RevProg for a chained revision and DataInicial_RevPat for a
    ''' first one. Example: frequency 30 and advance 5 give the day 25 days after the base.
    ''' Date.MinValue is the answer when both day columns are null.
    ''' </summary>
    Private Function IdentificarProxDataRevisao(ByVal Revisao As DataRow, ByVal Origem As OrigemRevisao) As Date
        Try
            'Obtendo as Frequencia por Dia e o Antecipar de Dia da Próxima revisão-------------------------------
            If IsDBNull(Revisao.Item("FreqDia_RevPat")) AndAlso IsDBNull(Revisao.Item("AntDia_RevPat")) Then
                Return Date.MinValue 'Se nenhuma das duas informações de frequencia estiver preenchida não é possível calcular a data da próxima revisão
            End If
            Dim ProxDataRevisao As Date = Date.MinValue
            Dim FreqDia, AntDia As Integer
            ' Past the check above, at least one column is filled. CInt of a DBNull throws, so
            ' rows need both day columns filled or both empty.
            FreqDia = CInt(Revisao.Item("FreqDia_RevPat"))
            AntDia = CInt(Revisao.Item("AntDia_RevPat"))
            If Origem = OrigemRevisao.RevisaoProgramada Then
                ' When DataTermino_RevProg is null the base stays Date.MinValue before the days
                ' are added.
                If Not IsDBNull(Revisao.Item("DataTermino_RevProg")) Then
                    ProxDataRevisao = CDate(Revisao.Item("DataTermino_RevProg"))
                End If
            Else
                ProxDataRevisao = CDate(Revisao.Item("DataInicial_RevPat"))
            End If

            Return ProxDataRevisao.AddDays(FreqDia - AntDia).Date
        Catch ex As System.Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Goes over the info object's public properties by reflection, using each property name as a
    ''' column name. A column already null stays null, and a property whose text is blank or only
    ''' spaces is marked null. A numeric 0 has the text "0" and is kept. OrElse skips reading the
    ''' value when the column is already null.
    ''' </summary>
    Private Sub TratarValoresNulosItensRevisao(ByRef ItensRevisao As ItensRevisaoProgramadaInfo)
        Try
            Dim OInfo As Object = ItensRevisao
            Dim PropInfos() As Reflection.PropertyInfo = OInfo.GetType().GetProperties()

            For Each Pinfo As Reflection.PropertyInfo In PropInfos
                If ItensRevisao.IsColumnNull(Pinfo.Name) OrElse (String.IsNullOrWhiteSpace(Pinfo.GetValue(ItensRevisao).ToString())) Then
                    ItensRevisao.SetColumnNull(Pinfo.Name)
                End If
            Next

        Catch ex As System.Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Stricter than TratarValoresNulosItensRevisao. A non-null column is kept only when it is a
    ''' Date other than Date.MinValue, a non-empty String, or a value that IsNumeric accepts.
    ''' Anything else, for example an unset date left at Date.MinValue or an empty string, is marked
    ''' null. Numeric zeros such as status 0 pass IsNumeric and are kept.
    ''' </summary>
    Private Sub TratarValoresNulosRevisao(ByRef Revisao As RevisaoProgramadaInfo)
        Try
            Dim OInfo As Object = Revisao
            Dim PropInfos() As Reflection.PropertyInfo = OInfo.GetType().GetProperties()
            Dim Valor As Object
            For Each Pinfo As Reflection.PropertyInfo In PropInfos
                If Not Revisao.IsColumnNull(Pinfo.Name) Then
                    Valor = Pinfo.GetValue(Revisao)
                    ' AndAlso makes the Date and String comparisons run only for properties of
                    ' those types, so a value is never compared with Date.MinValue unless it is a
                    ' Date.
                    If (Pinfo.PropertyType Is GetType(Date) AndAlso Valor <> Date.MinValue) OrElse (Pinfo.PropertyType Is GetType(String) AndAlso Not String.IsNullOrEmpty(Valor)) OrElse IsNumeric(Valor) Then
                        Continue For
                    End If
                End If
                Revisao.SetColumnNull(Pinfo.Name)
            Next
        Catch ex As System.Exception
            Throw
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Queries without joins, so any scheduled revision for the asset and code counts, whatever its
    ''' status and whether or not related rows exist.
    ''' </summary>
    Public Function ExisteVinculoEntreRevisaoProgERevisaoPat(ByVal NumeroPatrimonio As Integer, ByVal CodigoRevisao As Integer) As Boolean
        Try
            Dim RevisaoProgramada As New RevisaoProgramada

            With RevisaoProgramada
                .Where.NumPat_RevProg.Operator = WhereParameter.Operand.Equal
                .Where.NumPat_RevProg.Value = NumeroPatrimonio
                .Where.CodRevPat_RevProg.Operator = WhereParameter.Operand.Equal
                .Where.CodRevPat_RevProg.Value = CodigoRevisao

                .Query.Load()
                Return .RowCount > 0
            End With

        Catch ex As System.Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Deletion is refused once ManutencaoGerada reports a status of 3 or more, and the refusal
    ''' returns at once with one message.
    ''' </summary>
    Public Function ValidarExclusaoRevisaoProgramada(ByVal DadosRevisaoProgramada As RevisaoProgramadaInfo) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim MntPat As New GerManutencaoPat
        Try

            'Não é possível deletar uma Revisão Programada que já possuir Manutenções vinculadas a mesma.
            If Me.ManutencaoGerada(DadosRevisaoProgramada.Num_RevProg, DadosRevisaoProgramada.CodRevPat_RevProg, DadosRevisaoProgramada.NumPat_RevProg) Then
                resultado.AddMensagem("Essa revisão já deu origem a uma ou mais manutenções, portanto, não poderá ser excluída. Verifique!")
                resultado.Sucesso = False
                Return resultado
            End If
            resultado.Sucesso = True
            Return resultado

        Catch ex As System.Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Checks only the target status. Moving to 1 requires DataInicio_RevProg not to be null, and
    ''' moving to 2 requires a current status of at least 1. Every other target passes. Example:
    ''' current 0 to target 2 is refused, and current 1 to target 2 passes.
    ''' </summary>
    Public Function ValidarMudancaStatus(ByVal StatusAtual As Byte, ByVal DadosRevisaoProgramada As RevisaoProgramadaInfo) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Try
            resultado.Sucesso = True
            With DadosRevisaoProgramada
                Select Case .Status_RevProg
                    Case 1 'Mudança para Status Agendada
                        'Para que o Serviço seja agendado é indispensável que a data de Início do mesmmos esteja preenchida
                        If .IsColumnNull("DataInicio_RevProg") Then
                            resultado.AddMensagem("O agendamento da revisão depende da informação da data em que a mesma irá iniciar. Verifique!")
                            resultado.Sucesso = False
                        End If
                    Case 2 'Mudança para Aprovada
                        If StatusAtual < 1 Then
                            resultado.AddMensagem("O status da revisão deve ser primeiramente registrado como 'Agendada'. Verifique!")
                            resultado.Sucesso = False
                        End If
                End Select
            End With
            Return resultado
        Catch ex As System.Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Feeds ValidarMudancaStatus with the stored status of an existing revision, or 0 otherwise.
    ''' </summary>
    Public Function ValidarGravacaoRevisaoProgramada(ByVal DadosRevisaoProgramada As RevisaoProgramadaInfo) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Try
            With DadosRevisaoProgramada
                ' For a new revision Num_RevProg is 0, so this lookup matches every revision of
                ' the asset and code; a new revision has no status yet, so its current status is
                ' taken as 0, as when none exists.
                Dim RP As RevisaoProgramada = ConsultarRevisaoProgramadaPorChave(.Num_RevProg, .CodRevPat_RevProg, .NumPat_RevProg)
                ' A new revision, or an existing one the joined key query cannot find, is
                ' validated as if its current status were 0, so saving it directly as 2 is
                ' refused.
                If .Num_RevProg > 0 AndAlso RP.RowCount > 0 Then
                    resultado = ValidarMudancaStatus(RP.GetInfoData.Status_RevProg, DadosRevisaoProgramada)
                Else
                    resultado = ValidarMudancaStatus(0, DadosRevisaoProgramada)
                End If
            End With
            Return resultado
        Catch ex As System.Exception
            Throw
        End Try
    End Function

#Region "Relacionamentos"
    ''' <summary>
    ''' Adds named joins to a RevisaoProgramada repository. Join picks the helper for the requested
    ''' pair. Only the Patrimonio and InsumosGeral cases pass JoinTipo on; the other three always
    ''' join inner. The InsumosGeral and Equipamento joins look up .Joins("Patrimonio"), so
    ''' RevisaoProgramada_And_Patrimonio must be added before them, as every caller in this class
    ''' does.
    ''' </summary>
    Public NotInheritable Class RevisaoProgramadaJoins
        Public Shared Sub Join(ByRef repositorio As RevisaoProgramada, ByVal RelacionamentoEntre As JoinBetween, ByVal JoinTipo As JoinParameter.enumJoinType)
            Try
                Select Case RelacionamentoEntre
                    Case JoinBetween.RevisaoProgramada_And_Patrimonio
                        RevisaoProgramada_Join_Patrimonio(repositorio, JoinTipo)
                    Case JoinBetween.Patrimonio_And_InsumosGeral
                        Patrimonio_Join_InsumosGeral(repositorio, JoinTipo)
                    Case JoinBetween.Patrimonio_And_Equipamento
                        Patrimonio_Join_Equipamento(repositorio, JoinParameter.enumJoinType.JoinInner)
                    Case JoinBetween.RevisaoProgramada_And_RevisaoGeral
                        RevisaoProgramada_and_RevisaoGeral(repositorio, JoinParameter.enumJoinType.JoinInner)
                    Case JoinBetween.RevisaoProgramada_And_RevisaoPatrimonio
                        RevisaoProgramada_Join_RevisaoPatrimonio(repositorio, JoinParameter.enumJoinType.JoinInner)
                End Select
            Catch ex As System.Exception
                Throw
            End Try
        End Sub
        Private Shared Sub RevisaoProgramada_Join_Patrimonio(ByRef repositorio As RevisaoProgramada, ByVal JoinTipo As JoinParameter.enumJoinType)
            Try
                With repositorio
                    .Joins.Add("Patrimonio", JoinTipo)
                    ' A single-column join: the revision's asset number equals Num_Pat.
                    .Joins("Patrimonio").NumPat_RevProg.JoinColumn = "Num_Pat"
                End With
            Catch ex As System.Exception
                Throw
            End Try
        End Sub
        Private Shared Sub RevisaoProgramada_and_RevisaoGeral(ByRef repositorio As RevisaoProgramada, ByVal JoinTipo As JoinParameter.enumJoinType)
            Try
                With repositorio
                    .Joins.Add("RevisaoGeral", JoinTipo)
                    ' The condition is anchored on the base RevisaoProgramada entry: its
                    ' CodRevPat_RevProg equals Codigo_RevGer.
                    .Joins("RevisaoGeral").AddJoinCondition(.Joins("RevisaoProgramada"), _RevisaoProgramada.Parameters.CodRevPat_RevProg, WhereParameter.Operand.Equal).JoinColumn = "Codigo_RevGer"
                End With
            Catch ex As System.Exception
                Throw
            End Try
        End Sub
        Private Shared Sub RevisaoProgramada_Join_RevisaoPatrimonio(ByRef repositorio As RevisaoProgramada, ByVal JoinTipo As JoinParameter.enumJoinType)
            Try
                With repositorio
                    .Joins.Add("RevisaoPatrimonio", JoinTipo)
                    ' Two-column join matching asset and revision code, so each scheduled revision
                    ' gets the setup row of its own code on the same asset.
                    .Joins("RevisaoPatrimonio").NumPat_RevProg.JoinColumn = "NumPat_RevPat"
                    .Joins("RevisaoPatrimonio").CodRevPat_RevProg.JoinColumn = "CodRevGer_RevPat"
                End With
            Catch ex As System.Exception
                Throw
            End Try
        End Sub
        Private Shared Sub Patrimonio_Join_InsumosGeral(ByRef repositorio As RevisaoProgramada, ByVal JoinTipo As JoinParameter.enumJoinType)
            Try
                With repositorio
                    .Joins.Add("InsumosGeral", JoinTipo)
                    ' Chained through Patrimonio: the asset's CodIns_Pat equals Cod_ins, which is
                    ' why Descr_ins describes the asset, not the revision.
                    .Joins("InsumosGeral").AddJoinCondition(.Joins("Patrimonio"), _Patrimonio.Parameters.CodIns_Pat, WhereParameter.Operand.Equal).JoinColumn = "Cod_ins"
                End With
            Catch ex As System.Exception
                Throw
            End Try
        End Sub
        Private Shared Sub Patrimonio_Join_Equipamento(ByRef repositorio As RevisaoProgramada, ByVal JoinTipo As JoinParameter.enumJoinType)
            Try
                With repositorio
                    .Joins.Add("Equipamento", JoinTipo)
                    ' Chained through Patrimonio: Num_Pat equals NumPat_Equ, which supplies
                    ' Placa_Equ to the searches.
                    .Joins("Equipamento").AddJoinCondition(.Joins("Patrimonio"), _Patrimonio.Parameters.Num_Pat, WhereParameter.Operand.Equal).JoinColumn = "NumPat_Equ"
                End With
            Catch ex As System.Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Only selects a case in Join; the order of the names has no effect on the join order,
        ''' which follows the order of the Join calls.
        ''' </summary>
        Public Enum JoinBetween
            RevisaoProgramada_And_Patrimonio
            RevisaoProgramada_And_RevisaoGeral
            RevisaoProgramada_And_RevisaoPatrimonio
            Patrimonio_And_InsumosGeral
            Patrimonio_And_Equipamento
        End Enum
    End Class

    ''' <summary>
    ''' Adds the three lookups on item columns: insumo, unit and asset subgroup. Every case joins
    ''' inner whatever JoinTipo is, so items lacking any of these rows drop out of
    ''' ConsultarItensRevisaoProgramada.
    ''' </summary>
    Public NotInheritable Class ItensRevisaoProgramadaJoins
        Public Shared Sub Join(ByRef repositorio As ItensRevisaoProgramada, ByVal RelacionamentoEntre As JoinBetween, ByVal JoinTipo As JoinParameter.enumJoinType)
            Try
                Select Case RelacionamentoEntre
                    Case JoinBetween.ItensRevisaoProgramada_And_InsumosGeral
                        ItensRevisaoProgramada_Join_InsumosGeral(repositorio, JoinParameter.enumJoinType.JoinInner)
                    Case JoinBetween.ItensRevisaoProgramada_And_Unidade
                        ItensRevisaoProgramada_Join_Unidade(repositorio, JoinParameter.enumJoinType.JoinInner)
                    Case JoinBetween.ItensRevisaoProgramada_And_SubGrupo
                        ItensRevisaoProgramada_Join_SubGrupo(repositorio, JoinParameter.enumJoinType.JoinInner)
                End Select
            Catch ex As System.Exception
                Throw
            End Try
        End Sub
        Private Shared Sub ItensRevisaoProgramada_Join_InsumosGeral(ByRef repositorio As ItensRevisaoProgramada, ByVal JoinTipo As JoinParameter.enumJoinType)
            Try
                With repositorio
                    .Joins.Add("InsumosGeral", JoinTipo)
                    ' The item's CodIns_ItensRevProg equals Cod_ins, which gives Descr_ins for
                    ' each item.
                    .Joins("InsumosGeral").CodIns_ItensRevProg.JoinColumn = "Cod_ins"
                End With
            Catch ex As System.Exception
                Throw
            End Try
        End Sub
        Private Shared Sub ItensRevisaoProgramada_Join_Unidade(ByRef repositorio As ItensRevisaoProgramada, ByVal JoinTipo As JoinParameter.enumJoinType)
            Try
                With repositorio
                    .Joins.Add("Unidade", JoinTipo)
                    .Joins("Unidade").CodUn_ItensRevProg.JoinColumn = "Cod_Un"
                End With
            Catch ex As System.Exception
                Throw
            End Try
        End Sub
        Private Shared Sub ItensRevisaoProgramada_Join_SubGrupo(ByRef repositorio As ItensRevisaoProgramada, ByVal JoinTipo As JoinParameter.enumJoinType)
            Try
                With repositorio
                    .Joins.Add("SubGrupoPatrimonio", JoinTipo)
                    ' The item's CodSubGrPat_ItensRevProg equals Codigo_SubGrPat, which gives
                    ' Descricao_SubGrPat.
                    .Joins("SubGrupoPatrimonio").CodSubGrPat_ItensRevProg.JoinColumn = "Codigo_SubGrPat"
                End With
            Catch ex As System.Exception
                Throw
            End Try
        End Sub

        Public Enum JoinBetween
            ItensRevisaoProgramada_And_InsumosGeral
            ItensRevisaoProgramada_And_Unidade
            ItensRevisaoProgramada_And_SubGrupo
        End Enum
    End Class
#End Region

End Class
