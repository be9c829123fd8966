' Queries equipment and maintenance records through repository objects, builds report datasets
' with per-maintenance total columns, and saves maintenance records. The report query is built in
' a fixed order: result columns, then joins, then filters, then one AND-combined load. The report
' methods read the loaded rows into a DataSet, collect (Num_Mnt, NumPat_Mnt) pairs, add four total
' columns and have TotaisManutencao fill them when there are rows. Saving either inserts, alters,
' or concludes a maintenance; concluding may also close its originating scheduled revision in one
' transaction. Each save that completes then recomputes the equipment's Status_Pat with a
' hand-built SQL UPDATE.
Imports System.Collections.Generic
Imports System.Linq
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports UAUADODB

<ComClass()>
Partial Public Class GerManutencaoPat

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Lists a company's and obra's equipment whose Status_Pat is 1 or 2, optionally narrowed by a
    ''' LIKE on Complemento_Pat, with the insumo description. The location-item join is LEFT, so
    ''' equipment with no location items still appears. Grouping by every plain column folds several
    ''' location items into one row per equipment.
    ''' </summary>
    Public Function ConsultarPatrimonioManutencao(ByVal CodigoEmpresa As Integer, ByVal CodigoObra As String, Optional ByVal DescricaoPatrimonio As String = "") As Repositorio.Patrimonio

        Dim repPatr As New Repositorio.Patrimonio

        Try

            With repPatr
                .Joins.Add("ItensPatLoc", JoinParameter.enumJoinType.LEFT)
                .Joins("ItensPatLoc").Num_Pat.JoinColumn = "NumPat_ItensLoc"
                .Joins.Add("InsumosGeral", JoinParameter.enumJoinType.LEFT)
                .Joins("InsumosGeral").CodIns_Pat.JoinColumn = "Cod_ins"

                .Query.AddResultColumn("Num_Pat")
                .Query.AddResultColumn("CodPat_Pat")
                .Query.AddResultColumn("Complemento_Pat")
                .Query.AddResultColumn("CodIns_Pat")
                .Query.AddResultColumn("Status_Pat")
                .Query.AddResultColumn("Descr_ins")
                ' Locacao is filled only for equipment with status 2, with the highest location
                ' code among its joined items; for status 1 it is NULL.
                .Query.AddResultExpression("CASE WHEN Status_Pat = 2 THEN MAX(CodLoc_ItensLoc) ELSE NULL END AS Locacao")

                .Where.Status_Pat.Operator = WhereParameter.Operand.IN
                ' An IN operand takes its list as one comma-separated string.
                .Where.Status_Pat.Value = "1,2"

                If Not String.IsNullOrEmpty(DescricaoPatrimonio) Then
                    .Where.Complemento_Pat.Operator = WhereParameter.Operand.Like
                    .Where.Complemento_Pat.Value = DescricaoPatrimonio
                End If

                .Where.Empresa_Pat.Operator = WhereParameter.Operand.Equal
                .Where.Empresa_Pat.Value = CodigoEmpresa
                ' Company and obra go into the SQL without parameters.
                .Where.Empresa_Pat.UseParameter = False

                .Where.Obra_Pat.Operator = WhereParameter.Operand.Equal
                ' The obra code becomes a quoted literal with single quotes doubled, so A'B is
                ' written as 'A''B'.
                .Where.Obra_Pat.Value = String.Format("'{0}'", Replace(CodigoObra, "'", "''"))
                .Where.Obra_Pat.UseParameter = False

                ' The AND plus parentheses keep the following OR inside the item-status test.
                ' Without them it would bypass the company, obra and status filters.
                .Query.AddConjunction(WhereParameter.Conj.AND_)
                .Query.OpenParenthesis()

                Dim conditionParameter As WhereParameter = New WhereParameter("Status_ItensLoc", _ItensPatLoc.Parameters.Status_ItensLoc, WhereParameter.Operand.IN)
                conditionParameter.Value = "0,1,2"
                conditionParameter.UseParameter = False
                .Query.AddWhereParemeter(conditionParameter)

                ' The IS NULL branch keeps equipment that the LEFT JOIN matched to no location
                ' item at all.
                .Query.AddWhereParemeter(WhereParameter.Conj.OR_, "Status_ItensLoc", SqlDbType.TinyInt, WhereParameter.Operand.IsNull, System.DBNull.Value)
                .Query.CloseParenthesis()

                ' Every non-aggregated result column must be grouped, or the MAX in Locacao would
                ' make the query invalid.
                .Query.AddGroupBy("Num_Pat")
                .Query.AddGroupBy("CodPat_Pat")
                .Query.AddGroupBy("Complemento_Pat")
                .Query.AddGroupBy("CodIns_Pat")
                .Query.AddGroupBy("Status_Pat")
                .Query.AddGroupBy("Descr_ins")

                ' The loaded rows stay in repPatr, which the caller receives.
                .Query.Load()
            End With

            Return repPatr

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Turns each row into one identifier pair, in row order; an empty table gives an empty list.
    ''' Both columns must hold non-null values, since each is assigned to an Integer.
    ''' </summary>
    Private Function ObterIdentificadoresManutencao(ByVal DadosManutencao As DataTable) As List(Of IdentificadorManutencao)

        Try

            Dim NumeroManutencao As Integer
            Dim NumeroPatrimonio As Integer
            Dim IdentificadoresManutencao As New List(Of IdentificadorManutencao)

            For Each itemManutencao As DataRow In DadosManutencao.Rows
                NumeroManutencao = itemManutencao("Num_Mnt")
                NumeroPatrimonio = itemManutencao("NumPat_Mnt")
                IdentificadoresManutencao.Add(New IdentificadorManutencao(NumeroManutencao, NumeroPatrimonio))
            Next itemManutencao

            Return IdentificadoresManutencao

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Adds the maintenance columns plus two computed text columns to the query. Status_Mnt 0 gives
    ''' Criada, 1 gives Aprovada, 2 gives Concluída, and any other value gives Faturada. Tipo_mnt 0
    ''' gives Interna, anything else Externa.
    ''' </summary>
    Private Sub DefinirColunasConsultaManutencaoPatrimonio(ByRef repManutencao As Repositorio.Manutencao)

        Try

            ' The CASE is built from the inside out, each step placing the previous expression in
            ' its ELSE branch. That yields one CASE chain tested in the order 0, 1, 2.
            Dim ExpressaoStatus As String = String.Format("case when {0} = 2 then 'Concluída' else 'Faturada' end", "Status_Mnt")
            Dim ExpressaoStatus2 As String = String.Format("case when {0} = 1 then 'Aprovada' else {1} end", "Status_Mnt", ExpressaoStatus)
            Dim ExpressaoStatusDescritivo As String = String.Format("case when {0} = 0 then 'Criada' else {1} end", "Status_Mnt", ExpressaoStatus2)
            Dim ExpressaoTipoManutencao As String = String.Format("case when {0} = 0 then 'Interna' else 'Externa' end", "Tipo_mnt")

            With repManutencao.Query

                .AddResultColumn("Num_Mnt")
                .AddResultColumn("NumPat_Mnt")
                .AddResultColumn("Tipo_mnt")
                .AddResultColumn("Status_Mnt")
                .AddResultColumn("CodPat_Pat")
                .AddResultColumn("Cod_ins")
                .AddResultColumn("Descr_ins")
                .AddResultExpression(String.Format("{0} as DescStatus", ExpressaoStatusDescritivo))
                .AddResultExpression(String.Format("{0} as DescTipoManutencao", ExpressaoTipoManutencao))
            End With

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Joins Manutencao to Patrimonio on the equipment number, then InsumosGeral to Patrimonio's
    ''' CodIns_Pat rather than to Manutencao. Both joins are LEFT, so a maintenance keeps its row
    ''' even without a matching equipment or insumo; the pulled-in columns are then null.
    ''' </summary>
    Private Sub MontarRelacConsultaManutencaoPatrimonio(ByRef repManutencao As Repositorio.Manutencao)

        Try

            With repManutencao
                .Joins.Add("Patrimonio", JoinParameter.enumJoinType.LEFT)
                .Joins("Patrimonio").NumPat_Mnt.JoinColumn = "Num_Pat"
                .Joins.Add("InsumosGeral", JoinParameter.enumJoinType.LEFT)
                ' AddJoinCondition ties this join to the Patrimonio join, so Patrimonio must be
                ' added first.
                .Joins("InsumosGeral").AddJoinCondition(.Joins("Patrimonio"), Patrimonio.Parameters.CodIns_Pat, WhereParameter.Operand.Equal).JoinColumn = "Cod_ins"
            End With

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Adds each filter only when a value is given. A default Date skips that date bound; empty
    ''' Status or TipoManutencao skips that filter; CodigoEmpresa of zero or less skips the company
    ''' filter. Status and TipoManutencao are comma-separated IN lists such as "0,1".
    ''' </summary>
    Private Sub MontarWhereConsultaManutencaoPatrimonio(ByRef repManutencao As Repositorio.Manutencao, ByVal PeriodoDe As Date, ByVal PeriodoAte As Date, _
                                                        ByVal Status As String, ByVal TipoManutencao As String, ByVal CodigoEmpresa As Integer, ByVal CodigoObra As String)
        Try

            With repManutencao
                ' An unset Date equals Nothing, so no lower bound is applied.
                If PeriodoDe <> Nothing Then
                    With .Where.DataCad_Mnt
                        .Operator = WhereParameter.Operand.MoreOrEqual
                        .Value = PeriodoDe
                    End With
                End If

                If PeriodoAte <> Nothing Then
                    ' The upper bound uses a TearOff parameter so it does not replace the lower
                    ' bound already set on DataCad_Mnt.
                    With repManutencao.Where.TearOff.DataCad_Mnt
                        .Operator = WhereParameter.Operand.LessThan
                        ' Adding a day makes the whole end date match even when times are
                        ' stored. For PeriodoAte 10/05, rows before 11/05 00:00 match.
                        .Value = PeriodoAte.AddDays(1)
                    End With
                End If

                If Not String.IsNullOrEmpty(Status) Then
                    .Where.Status_Mnt.Operator = WhereParameter.Operand.IN
                    .Where.Status_Mnt.Value = Status
                End If

                If Not String.IsNullOrEmpty(TipoManutencao) Then
                    .Where.Tipo_mnt.Operator = WhereParameter.Operand.IN
                    .Where.Tipo_mnt.Value = TipoManutencao
                End If

                If CodigoEmpresa > 0 Then
                    .Where.Empresa_Mnt.Operator = WhereParameter.Operand.Equal
                    .Where.Empresa_Mnt.Value = CodigoEmpresa
                End If

                If Not String.IsNullOrEmpty(CodigoObra) Then
                    .Where.Obra_Mnt.Operator = WhereParameter.Operand.Equal
                    .Where.Obra_Mnt.Value = CodigoObra
                End If

            End With

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Runs the three builders in the order columns, joins, filters, then loads with all conditions
    ''' joined by AND. The selected columns CodPat_Pat, Cod_ins and Descr_ins come from the joined
    ''' tables.
    ''' </summary>
    Public Function ConsultarManutencaoPatrimonio(ByVal PeriodoDe As Date, ByVal PeriodoAte As Date, ByVal Status As String, _
                                                  ByVal TipoManutencao As String, ByVal CodigoEmpresa As Integer, ByVal CodigoObra As String) As Repositorio.Manutencao

        Dim RepManutencao As New Repositorio.Manutencao

        Try

            DefinirColunasConsultaManutencaoPatrimonio(RepManutencao)
            MontarRelacConsultaManutencaoPatrimonio(RepManutencao)
            MontarWhereConsultaManutencaoPatrimonio(RepManutencao, PeriodoDe, PeriodoAte, Status, TipoManutencao, CodigoEmpresa, CodigoObra)
            RepManutencao.Query.Load("AND")

            Return RepManutencao

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the report query as a DataSet whose first table gains SubTotal, TotalAcrescimo,
    ''' TotalDesconto and Total columns. The identifier pairs are read before those columns are
    ''' added.
    ''' </summary>
    Public Function ObterRelacaoETotaisManutencaoPatrimonio(ByVal PeriodoDe As Date, ByVal PeriodoAte As Date, ByVal Status As String, _
                                                            ByVal TipoManutencao As String, ByVal CodigoEmpresa As Integer, ByVal CodigoObra As String) As DataSet

        Dim dsManutencao As New DataSet
        Dim RepManutencaoPatr As BusinessEntity
        Dim IdentificadoresManutencao As List(Of IdentificadorManutencao)

        Try

            RepManutencaoPatr = ConsultarManutencaoPatrimonio(PeriodoDe, PeriodoAte, Status, TipoManutencao, CodigoEmpresa, CodigoObra)
            dsManutencao = RepManutencaoPatr.GetDataSet()
            IdentificadoresManutencao = ObterIdentificadoresManutencao(dsManutencao.Tables(0))

            ' Columns.Add with only a name creates String columns, which start empty for every
            ' row.
            With dsManutencao.Tables(0).Columns
                .Add("SubTotal")
                .Add("TotalAcrescimo")
                .Add("TotalDesconto")
                .Add("Total")
            End With

            ' With no rows the totals step is skipped and the table is returned with the new
            ' columns but no rows.
            If RepManutencaoPatr.RowCount > 0 Then
                Dim CalculoTotais As New TotaisManutencao(IdentificadoresManutencao)
                CalculoTotais.ProcessarCalculoTotais()
                CalculoTotais.CopiarTotaisParaManutencao(dsManutencao.Tables(0))
            End If

            Return dsManutencao

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds a two-table DataSet for one maintenance: its header row, with totals filled as in the
    ''' report, and its items. The tables are named Manutencao and ItensManut.
    ''' </summary>
    Public Function ObterRelacaoManutencaoEItensManutecao(ByVal NumeroManutencao As Integer, ByVal NumeroPatrimonio As Integer) As DataSet

        Try

            Dim RepManutencao As BusinessEntity = ConsultarManutencao(NumeroManutencao, NumeroPatrimonio)
            Dim RepItensManut As BusinessEntity = ConsultarItensManut(NumeroManutencao, NumeroPatrimonio)
            ' The tables are copied because a DataTable that belongs to one DataSet cannot be
            ' added to another.
            Dim dsManutencao As DataTable = RepManutencao.GetDataSet().Tables(0).Copy
            Dim dsItensManut As DataTable = RepItensManut.GetDataSet().Tables(0).Copy
            Dim dsRetorno As New DataSet
            Dim IdentificadoresManutencao As List(Of IdentificadorManutencao) = ObterIdentificadoresManutencao(dsManutencao)

            With dsManutencao.Columns
                .Add("SubTotal")
                .Add("TotalAcrescimo")
                .Add("TotalDesconto")
                .Add("Total")
            End With

            If RepManutencao.RowCount > 0 Then
                Dim TotaisManutencao As New TotaisManutencao(IdentificadoresManutencao)
                TotaisManutencao.ProcessarCalculoTotais()
                TotaisManutencao.CopiarTotaisParaManutencao(dsManutencao)
            End If

            dsManutencao.TableName = "Manutencao"
            dsItensManut.TableName = "ItensManut"

            dsRetorno.Tables.Add(dsManutencao.Copy)
            dsRetorno.Tables.Add(dsItensManut.Copy)

            Return dsRetorno

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds and returns SQL text only, listing each maintenance item with StatusItem, the highest
    ''' stage code over all its joined rows. The CASE takes the first true branch per row: a payment
    ''' process gives 6, an approved simulation 5, a rejected one 4, a simulated insumo 3, a
    ''' quotation 2, an order 1, otherwise 0. An item whose joined rows give 2 and 5 gets 5.
    ''' </summary>
    Private Function SubQueryStatusItens() As String

        Try

            Dim RepItensManut As New ItensManut
            Dim CaseStatusItens20 As New StringBuilder
            CaseStatusItens20.Append("CASE WHEN NumProcPag_ItensMnt IS NOT NULL THEN 6 ")
            CaseStatusItens20.AppendLine("WHEN Aprovado_Simc = 1 THEN 5 ")
            CaseStatusItens20.AppendLine("WHEN Aprovado_Simc = 0 THEN 4 ")
            CaseStatusItens20.AppendLine("WHEN CodIns_Sim IS NOT NULL THEN 3 ")
            CaseStatusItens20.AppendLine("WHEN Cotacao_temp > 0 THEN 2 ")
            CaseStatusItens20.AppendLine("WHEN NumPedido_ItensMnt IS NOT NULL THEN 1 ")
            CaseStatusItens20.AppendLine("ELSE 0 END ")

            With RepItensManut.Query
                .AddResultColumn("Num_ItensMnt")
                .AddResultColumn("NumMnt_ItensMnt")
                .AddResultColumn("NumPat_ItensMnt")
                ' MAX over the CASE is what collapses the several joined quotation and simulation
                ' rows per item into one value.
                .AddResultColumn(String.Format("MAX ({0})", CaseStatusItens20.ToString()), "StatusItem")

                ' All joins are LEFT, so an item not yet along the whole quotation and
                ' simulation chain still gets the code of the stage it reached.
                ItensManutJoins.Join(RepItensManut, ItensManutJoins.JoinsBetween.ItensManut_Join_ItensCot_temp, JoinParameter.enumJoinType.LEFT)
                ItensManutJoins.Join(RepItensManut, ItensManutJoins.JoinsBetween.ItensCot_temp_Join_Cotacao, JoinParameter.enumJoinType.LEFT)
                ItensManutJoins.Join(RepItensManut, ItensManutJoins.JoinsBetween.Cotacao_Join_Simulacoes, JoinParameter.enumJoinType.LEFT)
                ItensManutJoins.Join(RepItensManut, ItensManutJoins.JoinsBetween.Simulacoes_Join_ItensSimulados, JoinParameter.enumJoinType.LEFT)
                ItensManutJoins.Join(RepItensManut, ItensManutJoins.JoinsBetween.ItensSimulados_Join_ItensSimuladosConf, JoinParameter.enumJoinType.LEFT)

                .AddGroupBy("Num_ItensMnt")
                .AddGroupBy("NumMnt_ItensMnt")
                .AddGroupBy("NumPat_ItensMnt")

                ' GenerateSQL returns the statement text instead of loading rows.
                Return .GenerateSQL("AND")

            End With

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads one maintenance by its composite key (maintenance number and equipment number), with
    ''' every Manutencao column plus the insumo description and equipment complement. The returned
    ''' repository may be empty; callers check RowCount.
    ''' </summary>
    Public Function ConsultarManutencao(ByVal NumeroManutencao As Integer, ByVal NumeroPatrimonio As Integer) As Repositorio.Manutencao

        Dim RepManutencao As New Repositorio.Manutencao

        Try

            With RepManutencao

                ' Joins are added before the result columns that read Descr_ins and
                ' Complemento_Pat from the joined tables.
                MontarRelacConsultaManutencaoPatrimonio(RepManutencao)

                .Query.AddResultExpression("Manutencao.*")
                .Query.AddResultColumn("Descr_ins")
                .Query.AddResultColumn("Complemento_Pat")

                .Where.Num_Mnt.Operator = WhereParameter.Operand.Equal
                .Where.Num_Mnt.Value = NumeroManutencao

                .Where.NumPat_Mnt.Operator = WhereParameter.Operand.Equal
                .Where.NumPat_Mnt.Value = NumeroPatrimonio

                .Query.Load("AND")

                Return RepManutencao

            End With

        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Used both for plain edits from GravarManutencao and inside the transaction opened by
    ''' ConcluirManutencao.
    ''' </summary>
    Public Sub AlterarManutencao(ByVal InfoManutencao As Repositorio.ManutencaoInfo)

        Try

            Using RepManutencao As New Repositorio.Manutencao
                RepManutencao.Alter(InfoManutencao)
            End Using

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub InserirManutencao(ByVal DadosManutencao As Repositorio.ManutencaoInfo)

        Try

            Using RepManutencao As New Repositorio.Manutencao
                RepManutencao.Insert(DadosManutencao)
            End Using

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Walks the maintenance's items in order and stops at the first one whose CodRevGer_ItensMnt
    ''' is not null. It then loads the scheduled revision by that item's three revision key fields.
    ''' If no item qualifies, it returns an empty RevisaoProgramada, which ConcluirManutencao
    ''' detects through RowCount.
    ''' </summary>
    Private Function ConsultarRevisaoProgramadaOrigem(ByVal NumeroManutencao As Integer, ByVal NumeroPatrimonio As Integer) As Repositorio.RevisaoProgramada

        Try

            Dim RepItensManut As Repositorio.ItensManut = ConsultarItensManut(NumeroManutencao, NumeroPatrimonio)
            Dim RepRevProg As New Repositorio.RevisaoProgramada
            Dim UnProg As New GerRevisaoProgramada

            If RepItensManut.RowCount > 0 Then
                ' MoveNext runs only when the item has no revision link, since a found link leaves
                ' the loop first.
                While Not RepItensManut.DefaultView.EOF
                    Dim InfoItensManutencao As ItensManutInfo = RepItensManut.GetInfoData()
                    If Not InfoItensManutencao.IsColumnNull("CodRevGer_ItensMnt") Then
                        RepRevProg = UnProg.ConsultarRevisaoProgramadaPorChave(InfoItensManutencao.NumRevProg_ItensMnt, InfoItensManutencao.CodRevGer_ItensMnt, InfoItensManutencao.NumPatRevProg_ItensMnt)
                        Exit While
                    End If

                    RepItensManut.MoveNext()
                End While
            End If

            Return RepRevProg

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Succeeds unless the revision's return odometer is null or zero. In that case it fails and
    ''' adds a message asking for the odometer before conclusion.
    ''' </summary>
    Private Function ValidarConclusaoRevisaoProgramada(ByVal DadosRevisaoProgramada As Repositorio.RevisaoProgramadaInfo) As ResultadoExecucao

        Dim Resultado As New ResultadoExecucao

        Try

            Resultado.Sucesso = True

            With DadosRevisaoProgramada
                If .IsColumnNull("HodometroRetorno_RevProg") OrElse .HodometroRetorno_RevProg = 0 Then
                    Resultado.AddMensagem("O hodômetro de término, referente a revisão programada que deu origem a essa manutenção, deve ser informado antes da conclusão deste. Verifique!")
                    Resultado.Sucesso = False
                End If
            End With

            Return Resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Concludes a maintenance. If it came from a scheduled revision still below status 4, that
    ''' revision must pass validation. It is then set to status 4 with the current date and time as
    ''' its end date, and saved with the maintenance in one transaction. A failed validation saves
    ''' nothing and returns the message. Without such a revision, only the maintenance is saved,
    ''' outside any transaction.
    ''' </summary>
    Private Function ConcluirManutencao(ByRef DadosManutencao As Repositorio.ManutencaoInfo) As ResultadoExecucao

        Dim Resultado As New ResultadoExecucao
        Dim Transaction As TransactionMgr = TransactionMgr.ThreadTransactionMgr()

        Try
            Dim UnRev As New GerRevisaoProgramada
            Dim RepRevProg As Repositorio.RevisaoProgramada

            With DadosManutencao
                RepRevProg = ConsultarRevisaoProgramadaOrigem(.Num_Mnt, .NumPat_Mnt)
            End With

            ' A revision already at status 4 or above is not validated or changed again.
            If RepRevProg.RowCount > 0 AndAlso RepRevProg.GetInfoData().Status_RevProg < 4 Then
                Dim DadosRevProg As Repositorio.RevisaoProgramadaInfo = RepRevProg.GetInfoData()

                Resultado = ValidarConclusaoRevisaoProgramada(DadosRevProg)

                If Resultado.Sucesso Then
                    DadosRevProg.Status_RevProg = 4
                    DadosRevProg.DataTermino_RevProg = Date.Now

                    ' Both updates sit between begin and commit, so the maintenance and the
                    ' revision are saved together or rolled back together on an exception.
                    Transaction.BeginTransaction()
                    AlterarManutencao(DadosManutencao)
                    UnRev.AlterarRevisaoProgramada(DadosRevProg)
                    Transaction.CommitTransaction()
                End If

            Else
                ' Resultado starts with Sucesso unset, so it is set to True explicitly here.
                AlterarManutencao(DadosManutencao)
                Resultado.Sucesso = True
            End If

            Return Resultado

        Catch ex As Exception
            ' Any exception rolls the thread transaction back before being rethrown.
            Transaction.RollbackTransaction()
            Throw
        End Try

    End Function

    ''' <summary>
    ''' A positive Num_Mnt marks an existing maintenance: status 2 goes through ConcluirManutencao,
    ''' any other status is altered directly. Otherwise GerarNumeroManutencao assigns a number from
    ''' the equipment number, the caller's object receives it, and Resultado.Mensagem returns it.
    ''' The equipment status is recomputed after each branch, even when concluding fails validation.
    ''' </summary>
    Public Function GravarManutencao(ByRef DadosManutencao As ManutencaoInfo) As ResultadoExecucao

        Dim Resultado As New ResultadoExecucao

        Try

            Resultado.Sucesso = True

            If DadosManutencao.Num_Mnt > 0 Then
                If DadosManutencao.Status_Mnt = 2 Then
                    Resultado = ConcluirManutencao(DadosManutencao)
                Else
                    AlterarManutencao(DadosManutencao)
                End If
            Else
                ' The number is assigned before the insert, because the insert writes the record
                ' under that key.
                DadosManutencao.Num_Mnt = GerarNumeroManutencao(DadosManutencao.NumPat_Mnt)
                Resultado.Mensagem = DadosManutencao.Num_Mnt
                InserirManutencao(DadosManutencao)
            End If

            AtualizarStatusPatrimonio(DadosManutencao.NumPat_Mnt)

            Return Resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Recomputes Status_Pat for one equipment. It becomes 6 if any maintenance has status 0 or 1,
    ''' otherwise 2 if any location item has status 0 or 1, otherwise 1. With no open maintenance or
    ''' item and a current status other than 2 or 6, the subquery returns no row and the INNER JOIN
    ''' leaves the status unchanged. For example, equipment at 6 whose only maintenance just reached
    ''' status 2 is set to 1.
    ''' </summary>
    Public Sub AtualizarStatusPatrimonio(ByVal IdPatrimonio As Integer)

        Dim RepPatr As New Repositorio.Patrimonio
        Dim SqlAtualizacaoStatusPatrimonio As New StringBuilder

        Try

            With SqlAtualizacaoStatusPatrimonio

                .AppendLine("UPDATE Patrimonio")
                .AppendLine("SET    Status_Pat = Estado")
                .AppendLine("FROM   Patrimonio")
                .AppendLine("       INNER JOIN (")
                ' The CASE is evaluated per joined row and MAX takes the largest, so 6 outranks 2,
                ' which outranks 1, across all rows.
                .AppendLine("                SELECT Num_Pat ,MAX( CASE  WHEN Status_Mnt IN (0 ,1) THEN 6 WHEN Status_ItensLoc IN (0 ,1) THEN 2 ELSE 1 END ) Estado")
                .AppendLine("                FROM   Patrimonio  AS PAT")
                .AppendLine("                       LEFT JOIN Manutencao ON  NumPat_Mnt = PAT.Num_Pat")
                .AppendLine("                       LEFT JOIN ItensPatLoc ON  NumPat_ItensLoc = PAT.Num_Pat")
                .AppendLine("                WHERE  (")
                .AppendLine("                           Manutencao.Status_Mnt IN (0 ,1)")
                .AppendLine("                           OR ItensPatLoc.Status_ItensLoc IN (0 ,1)")
                ' Including current statuses 2 and 6 lets equipment that no longer has open work
                ' return to 1 instead of being skipped.
                .AppendLine("                           OR PAT.Status_Pat IN (2 ,6)")
                .AppendLine("                       )")
                .AppendFormat("                       AND PAT.Num_Pat = {0} ", IdPatrimonio).AppendLine()
                .AppendLine("                GROUP BY PAT.Num_Pat")
                .AppendLine("            ) AS TabAux ON  TabAux.Num_Pat = Patrimonio.Num_Pat")
                .AppendFormat("WHERE  Patrimonio.Num_Pat = {0}", IdPatrimonio)

            End With

            ' Runs the statement through the Patrimonio repository.
            RepPatr.ExecuteSql(SqlAtualizacaoStatusPatrimonio.ToString())

        Catch ex As Exception
            Throw
        End Try

    End Sub

End Class
