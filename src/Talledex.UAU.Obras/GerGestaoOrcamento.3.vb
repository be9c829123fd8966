' Copies one budget, identified by empresa, obra and numOrca, from the working tables into their
' Ge counterparts, tagging every copied row with numGe. It also offers thin repository wrappers
' that build, load, insert, alter and delete single PlanilhaCronogramaGe and
' EstruturaOrcaCronogramaGe rows. Each Gravar* method runs an INSERT ... SELECT through a new
' UAU.DAL.SqlClientEntity and reports Sucesso only after the statement returns.
' GravarDadosOrcamentoGe chains these copies in a fixed order and stops at the first failure.
' PredPlanServOrcaGe must run after PlanilhaGe because it joins against the PlanilhaGe rows of the
' same numGe.
Imports System.Text
Imports UAUADODB

Partial Public Class GerGestaoOrcamento


    ''' <summary>
    ''' Loads one PlanilhaCronogramaGe row through the repository and returns the loaded entity.
    ''' LoadByPrimaryKey gets its arguments as empresa, item, numGe, numOrca, obra, periodo,
    ''' servico, not in this method's parameter order, so a new key field must be placed by that
    ''' call's signature, not by position here.
    ''' </summary>
    Public Function ConsultarPlanilhaCronogramaGePorChave(empresa As Short, item As String, numOrca As Integer, obra As String,
                        periodo As String, servico As String, numGe As Integer) As UAU.Repositorio.PlanilhaCronogramaGe
        Dim InfoPlanilhaGe As New UAU.Repositorio.PlanilhaCronogramaGe
        Try
            ' CDate parses periodo with the current culture's date rules; text it cannot read
            ' throws InvalidCastException, which the Catch rethrows unchanged.
            InfoPlanilhaGe.LoadByPrimaryKey(empresa, item, numGe, numOrca, obra, CDate(periodo), servico)

            Return InfoPlanilhaGe
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Only fills a new PlanilhaCronogramaGeInfo with the given values and touches no database;
    ''' pass the result to a repository method to persist it.
    ''' </summary>
    Public Function PreencheInfoPlanilhaCronogramaGe(empresa As Short, obra As String, numOrca As Integer, servico As String,
                     itemPl As String, periodo As Date, quantidade As Double, numGe As Integer) As UAU.Repositorio.PlanilhaCronogramaGeInfo

        Dim InfoPlanilhaCronogramaGe As New UAU.Repositorio.PlanilhaCronogramaGeInfo
        Try

            InfoPlanilhaCronogramaGe.Empresa_plm = empresa
            InfoPlanilhaCronogramaGe.Obra_plm = obra
            InfoPlanilhaCronogramaGe.NumOrca_plm = numOrca
            InfoPlanilhaCronogramaGe.Serv_plm = servico
            InfoPlanilhaCronogramaGe.Item_plm = itemPl
            InfoPlanilhaCronogramaGe.Periodo_plm = periodo
            InfoPlanilhaCronogramaGe.Qtde_plm = quantidade
            InfoPlanilhaCronogramaGe.NumGe_plm = numGe

            Return InfoPlanilhaCronogramaGe
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Sucesso is set only after Insert returns, so a failed insert surfaces as the rethrown
    ''' exception, never as a result with Sucesso False.
    ''' </summary>
    Public Function InserirEstruturaOrcaCronogramaGe(InfoEstruturaOrcaCronogramaGe As Repositorio.EstruturaOrcaCronogramaGeInfo) As Comp.ResultadoExecucao
        Dim ResultadoProcesso As New Comp.ResultadoExecucao
        Dim EstruturaOrcaCronogramaGe As New Repositorio.EstruturaOrcaCronogramaGe
        Try
            EstruturaOrcaCronogramaGe.Insert(InfoEstruturaOrcaCronogramaGe)
            ResultadoProcesso.Sucesso = True
            Return ResultadoProcesso
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same pattern as the insert wrapper, calling Alter; the row to change is whichever one the
    ''' repository matches from the info's fields.
    ''' </summary>
    Public Function AtualizarEstruturaOrcaCronogramaGe(InfoEstruturaOrcaCronogramaGe As Repositorio.EstruturaOrcaCronogramaGeInfo) As Comp.ResultadoExecucao
        Dim ResultadoProcesso As New Comp.ResultadoExecucao
        Dim EstruturaOrcaCronogramaGe As New Repositorio.EstruturaOrcaCronogramaGe
        Try
            EstruturaOrcaCronogramaGe.Alter(InfoEstruturaOrcaCronogramaGe)
            ResultadoProcesso.Sucesso = True
            Return ResultadoProcesso
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same pattern again, calling Delete with the given info object.
    ''' </summary>
    Public Function ExcluirEstruturaOrcaCronogramaGe(InfoEstruturaOrcaCronogramaGe As Repositorio.EstruturaOrcaCronogramaGeInfo) As Comp.ResultadoExecucao
        Dim ResultadoProcesso As New Comp.ResultadoExecucao
        Dim EstruturaOrcaCronogramaGe As New Repositorio.EstruturaOrcaCronogramaGe
        Try
            EstruturaOrcaCronogramaGe.Delete(InfoEstruturaOrcaCronogramaGe)
            ResultadoProcesso.Sucesso = True
            Return ResultadoProcesso
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Unlike the PlanilhaCronogramaGe lookup, periodo arrives already as a Date, and the key adds
    ''' sequencia; the repository call takes the fields in its own order, not this method's.
    ''' </summary>
    Public Function ConsultarEstruturaOrcaCronogramaGePorChave(empresa As Short, obra As String, numOrca As Integer, servico As String, item As String,
                         periodo As Date, sequencia As String, numGe As Integer) As UAU.Repositorio.EstruturaOrcaCronogramaGe
        Dim InfoEstruturaOrca As New UAU.Repositorio.EstruturaOrcaCronogramaGe
        Try
            InfoEstruturaOrca.LoadByPrimaryKey(empresa, item, numGe, numOrca, obra, periodo, sequencia, servico)

            Return InfoEstruturaOrca
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds an unsaved EstruturaOrcaCronogramaGeInfo from the arguments; itemPl goes into
    ''' Item_eoc and sequencia completes the key used by ConsultarEstruturaOrcaCronogramaGePorChave.
    ''' </summary>
    Public Function PreencheInfoEstruturaOrcaCronogramaGe(empresa As Short, obra As String, numOrca As Integer, servico As String,
                     itemPl As String, periodo As Date, sequencia As String, quantidade As Double, numGe As Integer) As UAU.Repositorio.EstruturaOrcaCronogramaGeInfo

        Dim InfoEstruturaOrca As New UAU.Repositorio.EstruturaOrcaCronogramaGeInfo
        Try

            InfoEstruturaOrca.Empresa_eoc = empresa
            InfoEstruturaOrca.Obra_eoc = obra
            InfoEstruturaOrca.NumOrca_eoc = numOrca
            InfoEstruturaOrca.Serv_eoc = servico
            InfoEstruturaOrca.Item_eoc = itemPl
            InfoEstruturaOrca.Periodo_eoc = periodo
            InfoEstruturaOrca.Sequencia_eoc = sequencia
            InfoEstruturaOrca.Qtde_eoc = quantidade
            InfoEstruturaOrca.NumGe_eoc = numGe

            Return InfoEstruturaOrca
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Copies the budget into the Ge tables in this order: PlanilhaGe, InsumoOrcaGe, CInsOrcaGe,
    ''' PlanilhaCInsOrcaGe, PredPlanServOrcaGe, PlanilhaCronogramaGe. Each step runs only when the
    ''' one before reported Sucesso; otherwise the current result is returned at once. Exceptions
    ''' from any step propagate.
    ''' </summary>
    Public Function GravarDadosOrcamentoGe(ByVal empresa As Short, obra As String, numOrca As Integer, numGe As Integer) As Comp.ResultadoExecucao
        Dim ResultadoProcesso As New Comp.ResultadoExecucao
        Dim SB As New StringBuilder
        Dim sqlDal As New UAU.DAL.SqlClientEntity

        Try

            ' PlanilhaGe goes first because PredPlanServOrcaGe later maps its links through the
            ' PlanilhaGe rows tagged with numGe; without them every link would be dropped by the
            ' joins.
            ResultadoProcesso.Sucesso = Me.GravarPlanilhaGe(empresa, obra, numOrca, numGe).Sucesso

            If ResultadoProcesso.Sucesso = True Then

                ' The progress message is raised only once PlanilhaGe has been copied, just before
                ' the remaining tables.
                EventosStatusProcessamentoGestaoOrcValue.onExecutarAcao("Gravando os dados do orçamento na gestão...")

                ResultadoProcesso.Sucesso = Me.GravarInsumoOrcaGe(empresa, obra, numOrca, numGe).Sucesso

                If ResultadoProcesso.Sucesso = True Then
                    ResultadoProcesso.Sucesso = Me.GravarCInsOrcaGe(empresa, obra, numOrca, numGe).Sucesso
                Else
                    Return ResultadoProcesso
                End If
                If ResultadoProcesso.Sucesso = True Then
                    ResultadoProcesso.Sucesso = Me.GravarPlanilhaCInsOrcaGe(empresa, obra, numOrca, numGe).Sucesso
                Else
                    Return ResultadoProcesso
                End If

                If ResultadoProcesso.Sucesso = True Then
                    ' Must come after GravarPlanilhaGe in this chain, since its query reads
                    ' PlanilhaGe rows with NumGe_pla equal to numGe.
                    ResultadoProcesso.Sucesso = Me.GravarPredPlanServOrcaGe(empresa, obra, numOrca, numGe).Sucesso
                Else
                    Return ResultadoProcesso
                End If

                If ResultadoProcesso.Sucesso = True Then
                    ' The schedule quantities are the last table copied here;
                    ' EstruturaOrcaCronogramaGe is written by GravarDadosCronogramaGe or
                    ' GravarEstruturaOrcaCronogramaGe.
                    ResultadoProcesso.Sucesso = Me.GravarPlanilhaCronogramaGe(empresa, obra, numOrca, numGe).Sucesso
                Else
                    Return ResultadoProcesso
                End If

                If ResultadoProcesso.Sucesso = True Then
                    Return ResultadoProcesso
                End If

            End If
            Return ResultadoProcesso
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Copies every Planilha row of the budget into PlanilhaGe with an explicit column list,
    ''' putting numGe into NumGe_pla, the last column. A budget with no Planilha rows inserts
    ''' nothing and still reports Sucesso.
    ''' </summary>
    Public Function GravarPlanilhaGe(empresa As Short, obra As String, numOrca As Integer, numGe As Integer) As Comp.ResultadoExecucao

        Dim ResultadoProcesso As New Comp.ResultadoExecucao
        Dim SB As New StringBuilder
        Dim sqlDal As New UAU.DAL.SqlClientEntity

        Try

            ' Num_pla appears in neither column list, so a PlanilhaGe copy does not keep its
            ' source's Num_pla; GravarPredPlanServOrcaGe therefore finds copies by their key
            ' columns.
            SB.Append(" INSERT INTO PlanilhaGe (Empresa_pla, Obra_pla, NumOrca_pla, Serv_pla, Item_pla, descr_pla, unid_pla, prodeq_pla, custo_pla, qdade_pla, dini_pla, dfim_pla, BDI_pla, CustoPorcent_pla, CustoUnitMao_pla, CustoUnitEquip_pla, CustoUnitMat_pla, CustoUnitServ_pla, CustoUnit_pla, CustoTot_pla, CustoUnitTrans_pla, CivilPes_pla, Anexos_Pla, DescrDetalhe_Pla, CodCateg_Pla, ItemQtdeUnid_pla, ItemPai_pla, Agrupador_pla, Totalizador_pla, Predecessoras_pla, NumGe_pla)")
            SB.Append(" SELECT " +
                      "Planilha.Empresa_pla, Planilha.Obra_pla, Planilha.NumOrca_pla, Planilha.Serv_pla, Planilha.Item_pla, Planilha.descr_pla, Planilha.unid_pla, Planilha.prodeq_pla, Planilha.custo_pla, Planilha.qdade_pla, Planilha.dini_pla, Planilha.dfim_pla, Planilha.BDI_pla, Planilha.CustoPorcent_pla, Planilha.CustoUnitMao_pla, Planilha.CustoUnitEquip_pla, Planilha.CustoUnitMat_pla, Planilha.CustoUnitServ_pla, Planilha.CustoUnit_pla, Planilha.CustoTot_pla, Planilha.CustoUnitTrans_pla, Planilha.CivilPes_pla, Planilha.Anexos_Pla, Planilha.DescrDetalhe_Pla, Planilha.CodCateg_Pla, Planilha.ItemQtdeUnid_pla, Planilha.ItemPai_pla, Planilha.Agrupador_pla, Planilha.Totalizador_pla, Planilha.Predecessoras_pla, " & numGe &
                      " FROM Planilha ")
            SB.Append(" WHERE Empresa_pla = " & empresa)

            ' Doubling each single quote keeps obra inside the SQL literal, so an obra of A'B is
            ' sent as 'A''B'.
            SB.Append(" AND Obra_pla = '" & Replace(obra, "'", "''") & "'")

            SB.Append(" AND NumOrca_pla = " & numOrca)

            ' Calling this again with the same numGe inserts the rows again; whether that succeeds
            ' depends on the keys defined on PlanilhaGe.
            sqlDal.ExecuteSql(SB.ToString, Nothing, CommandTypeEnum.adCmdText, Nothing)
            SB.Clear()

            ResultadoProcesso.Sucesso = True
            Return ResultadoProcesso
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Copies the budget's EstruturaOrca rows into EstruturaOrcaGe with numGe appended. It stages
    ''' them in #TempInsert, copies the stage in one insert, then runs a loop that adds any rows
    ''' still missing, and finally drops the stage.
    ''' </summary>
    Private Function GravarEstruturaOrcaGe(empresa As Short, obra As String, numOrca As Integer, numGe As Integer) As Comp.ResultadoExecucao
        Dim ResultadoProcesso As New Comp.ResultadoExecucao
        Dim SB As New StringBuilder
        Dim sqlDal As New UAU.DAL.SqlClientEntity

        Try

            ' TOP 0 with SELECT INTO creates an empty #TempInsert shaped like EstruturaOrcaGe. The
            ' statements that follow can see this temp table only if sqlDal runs them in the same
            ' database session.
            sqlDal.ExecuteSql("SELECT TOP 0 * INTO #TempInsert FROM EstruturaOrcaGe", Nothing, CommandTypeEnum.adCmdText, Nothing)

            SB.Append(" INSERT INTO #TempInsert ")
            ' SELECT * plus numGe relies on EstruturaOrcaGe having every EstruturaOrca column in
            ' the same order, followed by one extra column for numGe.
            SB.Append(" SELECT *, " & numGe &
                      " FROM EstruturaOrca ")
            SB.Append(" WHERE Empresa_eo = " & empresa)

            SB.Append(" AND Obra_eo = '" & Replace(obra, "'", "''") & "'")

            SB.Append(" AND NumOrca_eo = " & numOrca)

            sqlDal.ExecuteSql(SB.ToString, Nothing, CommandTypeEnum.adCmdText, Nothing)
            SB.Clear()

            ' TABLOCK takes a table-level lock on EstruturaOrcaGe for this single insert of all
            ' staged rows.
            SB.Append(" INSERT INTO EstruturaOrcaGe WITH (TABLOCK) SELECT * FROM #TempInsert ")

            sqlDal.ExecuteSql(SB.ToString, Nothing, CommandTypeEnum.adCmdText, Nothing)
            SB.Clear()

            ' Copies, two at a time, each EstruturaOrca row of the budget that has no
            ' EstruturaOrcaGe row with the same Empresa, Obra, NumOrca, Item, Serv, Sequencia and
            ' numGe. The loop ends when an insert adds no rows; for example, five missing rows
            ' take passes of 2, 2 and 1, and a fourth pass of 0 breaks.
            SB.Append($" WHILE 1 = 1
                            BEGIN
                               INSERT INTO EstruturaOrcaGe
                               SELECT TOP (2) *, {numGe}
                               FROM EstruturaOrca
                               WHERE Empresa_eo = {empresa}
                                 AND Obra_eo = '{Replace(obra, "'", "''")}'
                                 AND NumOrca_eo = {numOrca}
                                 AND NOT EXISTS (
                                    SELECT 1
                                    FROM EstruturaOrcaGe g
                                    WHERE g.Empresa_eo = EstruturaOrca.Empresa_eo
		                            and g.Obra_eo = EstruturaOrca.Obra_eo
		                            and g.NumOrca_eo = EstruturaOrca.NumOrca_eo
		                            and g.Item_eo = EstruturaOrca.Item_eo
		                            and g.Serv_eo = EstruturaOrca.Serv_eo
		                            and g.Sequencia_eo = EstruturaOrca.Sequencia_eo
		                            and g.NumGe_eo = {numGe}
                                 )

                               IF @@ROWCOUNT = 0 BREAK
                            END ")

            sqlDal.ExecuteSql(SB.ToString, Nothing, CommandTypeEnum.adCmdText, Nothing)
            SB.Clear()

            ' The stage is dropped explicitly because it belongs to the session and would
            ' otherwise remain for later statements on that connection.
            sqlDal.ExecuteSql(" DROP TABLE #TempInsert", Nothing, CommandTypeEnum.adCmdText, Nothing)

            ResultadoProcesso.Sucesso = True
            Return ResultadoProcesso
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Copies the budget's InsumoOrca rows into InsumoOrcaGe. Here the budget number is matched on
    ''' CodOrc_InsO, not on a NumOrca column.
    ''' </summary>
    Private Function GravarInsumoOrcaGe(empresa As Short, obra As String, numOrca As Integer, numGe As Integer) As Comp.ResultadoExecucao

        Dim ResultadoProcesso As New Comp.ResultadoExecucao
        Dim SB As New StringBuilder
        Dim sqlDal As New UAU.DAL.SqlClientEntity

        Try

            SB.Append(" INSERT INTO InsumoOrcaGe (Empresa_InsO, Obra_InsO, CodOrc_InsO, CodIns_InsO, CodUn_InsO, NumGe_InsO, TipoControle_InsO) ")
            ' The numGe literal sits sixth in the select so that it lands in NumGe_InsO, the sixth
            ' entry of the insert column list, with TipoControle_InsO after it.
            SB.Append(" SELECT Empresa_InsO, Obra_InsO, CodOrc_InsO, CodIns_InsO, CodUn_InsO, " & numGe &
                      ", TipoControle_InsO FROM InsumoOrca ")
            SB.Append(" WHERE Empresa_InsO = " & empresa)

            SB.Append(" AND Obra_InsO = '" & Replace(obra, "'", "''") & "'")

            SB.Append(" AND CodOrc_InsO = " & numOrca)

            sqlDal.ExecuteSql(SB.ToString, Nothing, CommandTypeEnum.adCmdText, Nothing)
            SB.Clear()

            ResultadoProcesso.Sucesso = True
            Return ResultadoProcesso
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Copies the budget's CInsOrca rows into CInsOrcaGe, listing the same twenty source columns on
    ''' both sides and writing numGe into NumGe_cio.
    ''' </summary>
    Private Function GravarCInsOrcaGe(empresa As Short, obra As String, numOrca As Integer, numGe As Integer) As Comp.ResultadoExecucao

        Dim ResultadoProcesso As New Comp.ResultadoExecucao
        Dim SB As New StringBuilder
        Dim sqlDal As New UAU.DAL.SqlClientEntity

        Try

            SB.Append(" INSERT INTO CInsOrcaGe (Empresa_cio, Obra_cio, NumOrca_cio, Comp_cio, Ins_cio, Coef_cio, TIns_cio, Preco_cio, " +
                      "Moeda_cio, DtCot_cio, Tipo_cio, Encargo_cio, CategGrupo_cio, coefProd_cio, coefImProd_cio, DMT_cio, precoImProd_cio, civilPes_cio, Anexos_cio, ProdEq_Cio, NumGe_cio)")
            ' The select list must stay in the same order as the insert list above, because the
            ' two are matched by position.
            SB.Append(" SELECT " +
                      "Empresa_cio, Obra_cio, NumOrca_cio, Comp_cio, Ins_cio, Coef_cio, TIns_cio, Preco_cio, Moeda_cio, DtCot_cio, Tipo_cio, Encargo_cio," +
                      " CategGrupo_cio, coefProd_cio, coefImProd_cio, DMT_cio, precoImProd_cio, civilPes_cio, Anexos_cio, ProdEq_Cio, " & numGe & " FROM CInsOrca ")
            SB.Append(" WHERE Empresa_CIO = " & empresa)

            SB.Append(" AND Obra_CIO = '" & Replace(obra, "'", "''") & "'")

            SB.Append(" AND NumOrca_CIO = " & numOrca)

            sqlDal.ExecuteSql(SB.ToString, Nothing, CommandTypeEnum.adCmdText, Nothing)
            SB.Clear()

            ResultadoProcesso.Sucesso = True
            Return ResultadoProcesso
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Copies the budget's PlanilhaCInsOrca rows into PlanilhaCInsOrcaGe with numGe appended after
    ''' all source columns.
    ''' </summary>
    Private Function GravarPlanilhaCInsOrcaGe(empresa As Short, obra As String, numOrca As Integer, numGe As Integer) As Comp.ResultadoExecucao

        Dim ResultadoProcesso As New Comp.ResultadoExecucao
        Dim SB As New StringBuilder
        Dim sqlDal As New UAU.DAL.SqlClientEntity

        Try

            SB.Append(" INSERT INTO PlanilhaCInsOrcaGe ")
            ' With no column list, a column added to PlanilhaCInsOrca but not to
            ' PlanilhaCInsOrcaGe, in the same position before the numGe column, makes this insert
            ' fail.
            SB.Append(" SELECT *, " & numGe &
                      " FROM PlanilhaCInsOrca ")
            SB.Append(" WHERE Empresa_PlaCIO = " & empresa)

            SB.Append(" AND Obra_PlaCIO = '" & Replace(obra, "'", "''") & "'")

            SB.Append(" AND NumOrca_PlaCIO = " & numOrca)

            sqlDal.ExecuteSql(SB.ToString, Nothing, CommandTypeEnum.adCmdText, Nothing)
            SB.Clear()

            ResultadoProcesso.Sucesso = True
            Return ResultadoProcesso
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Copies the predecessor links of the budget's Planilha rows into PredPlanServOrcaGe. Each
    ''' link is mapped onto the Num_pla values of the numGe copies, with Tipo and Latencia carried
    ''' over unchanged.
    ''' </summary>
    Public Function GravarPredPlanServOrcaGe(empresa As Short, obra As String, numOrca As Integer, numGe As Integer) As Comp.ResultadoExecucao

        Dim ResultadoProcesso As New Comp.ResultadoExecucao
        Dim SQL As String
        Dim sqlDal As New UAU.DAL.SqlClientEntity


        Try

            ' Each predecessor link is rebuilt against the snapshot. Both ends are looked up in
            ' Planilha by Num_pla and matched to PlanilhaGe on Empresa, Obra, NumOrca, Item,
            ' Serv and NumGe. A link whose end has no copied row is dropped by the inner joins.
            SQL = $"INSERT INTO PredPlanServOrcaGe ([NumPla_opps],[NumPlaPred_opps],[Tipo_opps],[Latencia_opps],[NumGe_opps])
                            SELECT PlanilhaGe.Num_pla,PlanilhaGePred.Num_pla,[Tipo_opps],[Latencia_opps], {numGe}
                            FROM PredPlanServOrca
                            INNER JOIN Planilha 
                            ON Planilha.Num_pla = PredPlanServOrca.NumPla_opps
                            INNER JOIN PlanilhaGe 
                            on PlanilhaGe.Empresa_pla = Planilha.Empresa_pla
                            and PlanilhaGe.Obra_pla = Planilha.Obra_pla
                            and PlanilhaGe.NumOrca_pla = Planilha.NumOrca_pla
                            and PlanilhaGe.Item_pla = Planilha.Item_pla
                            and PlanilhaGe.Serv_pla = Planilha.Serv_pla
                            and PlanilhaGe.NumGe_pla = {numGe}
                            INNER JOIN Planilha PlanilhaPred 
                            ON PlanilhaPred.Num_pla = PredPlanServOrca.NumPlaPred_opps
                            INNER JOIN PlanilhaGe PlanilhaGePred 
                            on PlanilhaGePred.Empresa_pla = PlanilhaPred.Empresa_pla
                            and PlanilhaGePred.Obra_pla = PlanilhaPred.Obra_pla
                            and PlanilhaGePred.NumOrca_pla = PlanilhaPred.NumOrca_pla
                            and PlanilhaGePred.Item_pla = PlanilhaPred.Item_pla
                            and PlanilhaGePred.Serv_pla = PlanilhaPred.Serv_pla
                            and PlanilhaGePred.NumGe_pla = {numGe}
                            WHERE Planilha.Empresa_pla = {empresa}
                            AND Planilha.Obra_pla = '{Replace(obra, "'", "''")}'
                            AND Planilha.NumOrca_pla = {numOrca}"

            ' Only links whose successor row belongs to this budget are selected, because the
            ' WHERE filters the first Planilha join.
            sqlDal.ExecuteSql(SQL, Nothing, CommandTypeEnum.adCmdText, Nothing)

            ResultadoProcesso.Sucesso = True
            Return ResultadoProcesso
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Copies PlanilhaCronograma and then EstruturaOrcaCronograma for the budget, running the
    ''' second copy only when the first reported Sucesso.
    ''' </summary>
    Private Function GravarDadosCronogramaGe(empresa As Short, obra As String, numOrca As Integer, numGe As Integer) As Comp.ResultadoExecucao

        Dim ResultadoProcesso As New Comp.ResultadoExecucao
        Dim SB As New StringBuilder
        Dim sqlDal As New UAU.DAL.SqlClientEntity

        Try

            ResultadoProcesso.Sucesso = Me.GravarPlanilhaCronogramaGe(empresa, obra, numOrca, numGe).Sucesso

            If ResultadoProcesso.Sucesso = True Then
                ResultadoProcesso.Sucesso = Me.GravarEstruturaOrcaCronogramaGe(empresa, obra, numOrca, numGe).Sucesso
            End If
            Return ResultadoProcesso
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Copies the budget's PlanilhaCronograma rows into PlanilhaCronogramaGe, appending numGe after
    ''' all source columns. The target must therefore mirror the source's columns in order and add
    ''' the numGe column last.
    ''' </summary>
    Public Function GravarPlanilhaCronogramaGe(empresa As Short, obra As String, numOrca As Integer, numGe As Integer) As Comp.ResultadoExecucao

        Dim ResultadoProcesso As New Comp.ResultadoExecucao
        Dim SB As New StringBuilder
        Dim sqlDal As New UAU.DAL.SqlClientEntity

        Try

            SB.Append(" INSERT INTO PlanilhaCronogramaGe ")
            SB.Append(" SELECT *, " & numGe &
                      " FROM PlanilhaCronograma ")
            SB.Append(" WHERE Empresa_plm = " & empresa)

            SB.Append(" AND Obra_plm = '" & Replace(obra, "'", "''") & "'")

            SB.Append(" AND NumOrca_plm = " & numOrca)

            sqlDal.ExecuteSql(SB.ToString, Nothing, CommandTypeEnum.adCmdText, Nothing)
            SB.Clear()

            ResultadoProcesso.Sucesso = True
            Return ResultadoProcesso
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Copies the budget's EstruturaOrcaCronograma rows into EstruturaOrcaCronogramaGe with numGe
    ''' appended, under the same column-order rule as the other SELECT * copies.
    ''' </summary>
    Public Function GravarEstruturaOrcaCronogramaGe(empresa As Short, obra As String, numOrca As Integer, numGe As Integer) As Comp.ResultadoExecucao

        Dim ResultadoProcesso As New Comp.ResultadoExecucao
        Dim SB As New StringBuilder
        Dim sqlDal As New UAU.DAL.SqlClientEntity

        Try

            SB.Append(" INSERT INTO EstruturaOrcaCronogramaGe ")
            ' A budget with no schedule structure rows inserts nothing and still reports Sucesso.
            SB.Append(" SELECT *, " & numGe &
                      " FROM EstruturaOrcaCronograma ")
            SB.Append(" WHERE Empresa_eoc = " & empresa)

            SB.Append(" AND Obra_eoc = '" & Replace(obra, "'", "''") & "'")

            SB.Append(" AND NumOrca_eoc = " & numOrca)

            sqlDal.ExecuteSql(SB.ToString, Nothing, CommandTypeEnum.adCmdText, Nothing)
            SB.Clear()

            ResultadoProcesso.Sucesso = True
            Return ResultadoProcesso
        Catch ex As Exception
            Throw
        End Try
    End Function


End Class
