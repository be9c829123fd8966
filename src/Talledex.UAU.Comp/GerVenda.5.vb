' Reads and writes a sale's data through the Repositorio classes, either with their query builders
' or with SQL text built here and run through LoadSqlRecordset. The methods cover the customer
' statement configuration per view type, due-date extension records and lookups of a sale's
' insurance, items, header, installment log and latest installment numbers.
' GravarConfigExtratoVenda runs the configuration delete and inserts inside the thread's
' transaction manager. GravarProrrogacao relies on BuscarUltimaProrrogacao to number each new
' extension record. Most members rethrow any exception unchanged. Text values placed into SQL have
' single quotes doubled and Nothing turned into an empty string.
Partial Public Class GerVenda

    Public Function ConsultarConfiguracaoExtratoCliente(ByVal TipoVisao_cec As Int16) As Repositorio.ConfiguracaoExtratoCliente
        ' The returned object holds the loaded rows, but only the field, value and view type
        ' columns are filled; other properties stay unloaded.
        Dim ConfiguracaoExtratoCliente As New Repositorio.ConfiguracaoExtratoCliente
        Try

            With ConfiguracaoExtratoCliente.Query
                Call .AddResultColumn(Repositorio.ConfiguracaoExtratoCliente.ColumnNames.Campo_cec)
                Call .AddResultColumn(Repositorio.ConfiguracaoExtratoCliente.ColumnNames.Valor_cec)
                Call .AddResultColumn(Repositorio.ConfiguracaoExtratoCliente.ColumnNames.TipoVisao_cec)

                ' Only rows of the requested view type are loaded; an unknown type gives an empty
                ' result, not an error.
                ConfiguracaoExtratoCliente.Where.TipoVisao_cec.Value = TipoVisao_cec

                Call .Load()
            End With

            Return ConfiguracaoExtratoCliente
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Replaces the whole configuration of one view type: delete its rows, then insert every
    ''' element of the array. The view type comes from the first element only, so elements with
    ''' other types are inserted without their old rows being removed.
    ''' </summary>
    Public Sub GravarConfigExtratoVenda(ByRef listaInfo() As Repositorio.ConfiguracaoExtratoClienteInfo)

        ' The manager is taken from the current thread, so BeginTransaction, CommitTransaction and
        ' RollbackTransaction must pair up on this thread.
        Dim tm As DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr

        Try
            tm.BeginTransaction()

            ' An empty array throws here; the catch block then rolls back and rethrows.
            ExcluirConfiguracaoExtratoCliente(listaInfo(0).TipoVisao_cec)

            For Each obj In listaInfo
                InserirConfiguracaoExtratoCliente(obj)
            Next

            tm.CommitTransaction()

        Catch ex As Exception

            ' Any failure in the delete or any insert lands here, so a partial insert run is
            ' rolled back rather than committed.
            tm.RollbackTransaction()
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Inserts one configuration row with a new repository object per call;
    ''' GravarConfigExtratoVenda is the caller that controls the transaction.
    ''' </summary>
    Private Sub InserirConfiguracaoExtratoCliente(ByVal Info As Repositorio.ConfiguracaoExtratoClienteInfo)
        Try

            Dim dao As New Repositorio.ConfiguracaoExtratoCliente
            dao.Insert(Info)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes every configuration row of the given view type; no rows matching is not an error.
    ''' </summary>
    Public Sub ExcluirConfiguracaoExtratoCliente(ByVal vTipoVisao_cec As Int16)
        Try

            Dim ConfiguracaoExtratoCliente As New Repositorio.ConfiguracaoExtratoCliente
            With ConfiguracaoExtratoCliente
                .Where.TipoVisao_cec.Value = vTipoVisao_cec

                .Query.DeleteFromQuery()
            End With


        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Records one due-date extension for a key, company and extension type, storing the old date
    ''' and the calling user. On success it returns Sucesso = True with a fixed message; on failure
    ''' the exception reaches the caller.
    ''' </summary>
    Public Function GravarProrrogacao(ByVal strChave As String, ByVal strEmpresa As String, ByVal dataAntiga As Date, ByVal tipoProrrogacao As Byte, ByVal strUsuario As String) As ResultadoExecucao
        Dim dao As New Repositorio.Prorrogacoes
        Dim obj As New Repositorio.ProrrogacoesInfo
        Dim resultado As New ResultadoExecucao
        Try
            ' The company arrives as text and is converted here, so a non-numeric value throws
            ' before anything is written.
            obj.Empresa_pror = CType(strEmpresa, Integer)
            obj.Chave_ProR = strChave
            obj.TipoPror_ProR = tipoProrrogacao
            obj.Data_ProR = dataAntiga

            ' Numbers the extension one above the highest existing one for the same company, key
            ' and type. Example: existing numbers 1 and 2 give 3; no existing rows give 0 + 1 = 1.
            ' A result above 32767 makes the Short conversion throw.
            obj.NumProrrog_ProR = CType((BuscarUltimaProrrogacao(obj, strChave) + 1), Short)

            obj.Usuario_ProR = strUsuario

            dao.Insert(obj)
            resultado.Sucesso = True
            resultado.Mensagem = "Data de prorrogação alterada com sucesso!"

            ' The result is returned by assigning to the function name.
            GravarProrrogacao = resultado
        Catch ex As Exception
            resultado.Sucesso = False
            resultado.Mensagem = "Não foi possível alterar a data de alteração!"
            resultado.Mensagem = ex.Message
            Throw

        Finally
            dao = Nothing
            obj = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the highest extension number for the company, key and type in the info object, or 0
    ''' when none exist. The caller must have filled Empresa_pror and TipoPror_ProR first.
    ''' </summary>
    Private Function BuscarUltimaProrrogacao(ByVal oProrrogacaoInfo As Repositorio.ProrrogacoesInfo, ByVal strChave As String) As Integer
        Dim rsResultado As New DAL.UAUrecordset
        Dim objRepositorio As New Repositorio.Prorrogacoes
        Dim strSql As New System.Text.StringBuilder
        Try
            strSql.Clear()
            ' MAX over no rows yields one row holding NULL, which the final IIf turns into 0.
            strSql.Append("SELECT MAX(NumProrrog_Pror) [UltimaProrrogacao]")
            strSql.Append("FROM Prorrogacoes ")
            strSql.Append("WHERE Empresa_Pror = @empresa ")
            ' The placeholder sits inside quotes, so the key is compared as a quoted LIKE pattern
            ' once replaced.
            strSql.Append("AND Chave_Pror LIKE '@chave' ")
            strSql.Append("AND TipoPror_Pror = @tipo ")

            strSql.Replace("@empresa", CType(oProrrogacaoInfo.Empresa_pror, String))
            ' The key's single quotes are doubled so it cannot end the quoted literal early.
            strSql.Replace("@chave", If(strChave, "").Replace("'", "''"))
            strSql.Replace("@tipo", CType(oProrrogacaoInfo.TipoPror_ProR, String))

            rsResultado = objRepositorio.LoadSqlRecordset(strSql.ToString)
            ' IIf evaluates both branches, but both only read the field, so the NULL case still
            ' yields 0.
            BuscarUltimaProrrogacao = CType(IIf(rsResultado.Fields("UltimaProrrogacao").Value.Equals(DBNull.Value), 0, rsResultado.Fields("UltimaProrrogacao").Value), Integer)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the insurance rows of one sale with the value column already scaled for display.
    ''' </summary>
    Public Function BuscaSegurosDaVenda(ByVal empresa As Int32, ByVal obra As String, ByVal numVenda As Int32) As UAUADODB.Recordset

        Dim objPipe As New Repositorio.VendasSeguro
        Dim sSQL As New System.Text.StringBuilder

        Try
            With sSQL
                .Append("SELECT Empresa_vseg,Obra_vseg, NumVend_vseg, Tipo_vseg, PorTaxa_vseg,UsrCad_vseg, DataCad_vseg, Cap_vseg, ")
                ' When PorTaxa_vseg is 1 the stored value is returned times 100, so a stored 0.015
                ' comes back as 1.5; other rows keep their stored amount.
                .Append("CASE PorTaxa_vseg WHEN 1 THEN Valor_vseg*100 ELSE Valor_vseg END as Valor_vseg ")
                .Append("FROM VendasSeguro ")
                .Append("WHERE VendasSeguro.Empresa_vseg =" & empresa.ToString)
                .Append("AND VendasSeguro.Obra_vseg = '" & If(obra, "").Replace("'", "''") & "' ")
                .Append("AND VendasSeguro.NumVend_vseg = " & numVenda.ToString)

            End With
            Return objPipe.LoadSqlRecordset(sSQL.ToString)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Lists a sale's items from both ItensVenda and ItensRecebidas with the product description,
    ''' unit identifier, planning control and a computed net total.
    ''' </summary>
    Public Function BuscaItensVendaParam(ByVal empresa As Int32, ByVal obra As String, ByVal numVenda As Int32) As UAUADODB.Recordset

        Dim objPipe As New Repositorio.ItensVenda
        Dim sSQL As New System.Text.StringBuilder

        Try
            With sSQL
                .Append("SELECT Produto_Itv, Descricao_psc, CodPerson_Itv, Identificador_unid, Qtde_Itv, PrecoProc_Itv, ValComissaoDir_Itv, ValorTotal, " & _
                       "       ValPreco_unid, Contrato_itv, Item_itv, Controle_ppl, UnicoItemDimob_itv " & _
                       " FROM ( ")
                ' ValorTotal is price times quantity minus direct commission, e.g. 100 * 2 - 10 =
                ' 190. UNION drops rows that are identical in both tables.
                .Append(" SELECT Empresa_itv, Obra_Itv, NumVend_Itv, Produto_Itv, CodPerson_Itv, Qtde_Itv, PrecoProc_Itv, ValComissaoDir_Itv, " & _
                       "      ((PrecoProc_Itv * Qtde_Itv) - ValComissaoDir_itv) AS ValorTotal, Contrato_itv, Item_itv, UnicoItemDimob_itv " &
                       "   FROM ItensVenda " & vbCrLf & _
                       "   UNION " & vbCrLf & _
                       "   SELECT Empresa_itr, Obra_Itr, NumVend_Itr, Produto_Itr, CodPerson_Itr, Qtde_Itr, PrecoProc_Itr, ValComissaoDir_Itr, " & _
                       "      ((PrecoProc_Itr * Qtde_Itr) - ValComissaoDir_itr) AS ValorTotal, Contrato_itr, Item_itr, UnicoItemDimob_itr " & _
                       "   FROM ItensRecebidas " & _
                       " ) AS Itens ")
                ' Joining to the union of Vendas and VendasRecebidas keeps only items whose sale
                ' header exists in one of them.
                .Append(" INNER JOIN ( " & _
                       "   SELECT Empresa_ven, Obra_ven, Num_ven " & _
                       "   FROM Vendas " & _
                       "   UNION " & _
                       "   SELECT Empresa_vrec, Obra_VRec, Num_VRec " & _
                       "   FROM VendasRecebidas " & _
                       " ) AS Vend " & _
                       "   ON Itens.Empresa_itv = Vend.Empresa_ven " & _
                       "   AND Itens.Obra_Itv = Vend.Obra_Ven " & _
                       "   AND Itens.NumVend_Itv = Vend.Num_Ven ")
                .Append(" INNER JOIN PrdSrv " & _
                       "   ON Itens.Produto_Itv = PrdSrv.NumProd_psc ")
                ' LEFT JOIN keeps items with no matching unit; Identificador_unid is then NULL.
                .Append(" LEFT JOIN UnidadePer " & _
                       "   ON Itens.Empresa_itv = UnidadePer.Empresa_unid " & _
                       "   AND Itens.Produto_Itv = UnidadePer.Prod_unid " & _
                       "   AND Itens.CodPerson_Itv = UnidadePer.NumPer_unid ")
                ' INNER JOIN drops any item without a matching PlanProd row, which is where
                ' Controle_ppl comes from.
                .Append(" INNER JOIN PlanProd " & _
                       "   ON PlanProd.Empresa_ppl = Itens.Empresa_itv " & _
                       "   AND PlanProd.Obra_ppl = Itens.Obra_Itv " & _
                       "   AND PlanProd.Prod_ppl = Itens.Produto_Itv " & _
                       "   AND PlanProd.Contrato_ppl = Itens.Contrato_Itv " & _
                       "   AND PlanProd.Item_ppl = Itens.Item_Itv ")
                .Append(" WHERE Itens.Empresa_itv = " & empresa.ToString & _
                       "   AND Itens.Obra_Itv = '" & If(obra, "").Replace("'", "''") & "'" & _
                       "   AND Itens.NumVend_Itv = " & numVenda.ToString)
            End With

            Return objPipe.LoadSqlRecordset(sSQL.ToString)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads a sale's header with the customer name, the project description, the unit identifier
    ''' and a combined label in Empreendimento_ven.
    ''' </summary>
    Public Function DetalhesDaVendaSelecionada(ByVal empresa As Int16, ByVal obra As String, ByVal numVenda As Int32) As Repositorio.Vendas

        Dim objPipe As New Repositorio.Vendas

        With objPipe
            With .Query

                ' Distinct is needed because the ItensVenda join gives one row per item; sales
                ' with several items in the same unit would otherwise repeat.
                .Distinct = True

                .AddResultColumn(Repositorio.Vendas.ColumnNames.Empresa_ven)
                .AddResultColumn(Repositorio.Vendas.ColumnNames.Obra_Ven)
                .AddResultColumn(Repositorio.Vendas.ColumnNames.Num_Ven)
                .AddResultColumn(Repositorio.Vendas.ColumnNames.Cliente_Ven)
                .AddResultColumn(Repositorio.Vendas.ColumnNames.Contrato_Ven)
                .AddResultColumn(Repositorio.Vendas.ColumnNames.Data_Ven)
                .AddResultColumn(Repositorio.Pessoas.ColumnNames.Nome_pes)
                .AddResultColumn(Repositorio.Obras.ColumnNames.Descr_obr)
                ' COALESCE gives an empty identifier instead of NULL when the item has no unit.
                .AddResultExpression("COALESCE(Identificador_unid, '')", Repositorio.UnidadePer.ColumnNames.Identificador_unid)
                ' Builds "project - sale number - unit", e.g. "Tower A - 15 - 101". The COALESCE
                ' keeps a missing unit from turning the whole concatenation into NULL.
                .AddResultExpression("Obras." & Repositorio.Obras.ColumnNames.Descr_obr & " + ' - ' + " &
                                     "CAST(Vendas." & Repositorio.Vendas.ColumnNames.Num_Ven & " AS VARCHAR) + ' - ' + " &
                                     "COALESCE(" & Repositorio.UnidadePer.ColumnNames.Identificador_unid & ", '')", "Empreendimento_ven")

                objPipe.Joins.Add("Pessoas", DAL.JoinParameter.enumJoinType.INNER)
                objPipe.Joins("Pessoas").Cliente_Ven.JoinColumn = Repositorio.Pessoas.ColumnNames.Cod_pes

                objPipe.Joins.Add("Obras", DAL.JoinParameter.enumJoinType.INNER)
                objPipe.Joins("Obras").Empresa_ven.JoinColumn = Repositorio.Obras.ColumnNames.Empresa_obr
                objPipe.Joins("Obras").Obra_Ven.JoinColumn = Repositorio.Obras.ColumnNames.Cod_obr

                ' This is an INNER join, so a sale with no ItensVenda rows returns no header at
                ' all.
                objPipe.Joins.Add("ItensVenda", DAL.JoinParameter.enumJoinType.INNER)
                objPipe.Joins("ItensVenda").Empresa_ven.JoinColumn = Repositorio.ItensVenda.ColumnNames.Empresa_itv
                objPipe.Joins("ItensVenda").Obra_Ven.JoinColumn = Repositorio.ItensVenda.ColumnNames.Obra_Itv
                objPipe.Joins("ItensVenda").Num_Ven.JoinColumn = Repositorio.ItensVenda.ColumnNames.NumVend_Itv

                ' The unit join uses the item's company, project, CodPerson and product; a LEFT
                ' join keeps items without a unit.
                objPipe.Joins.Add("UnidadePer", DAL.JoinParameter.enumJoinType.LEFT)
                objPipe.Joins("UnidadePer").AddJoinCondition(objPipe.Joins("ItensVenda"),
                                            Repositorio._ItensVenda.Parameters.Empresa_itv,
                                            DAL.WhereParameter.Operand.Equal).JoinColumn = Repositorio._UnidadePer.ColumnNames.Empresa_unid

                objPipe.Joins("UnidadePer").AddJoinCondition(objPipe.Joins("ItensVenda"),
                                            Repositorio._ItensVenda.Parameters.Obra_Itv,
                                            DAL.WhereParameter.Operand.Equal).JoinColumn = Repositorio._UnidadePer.ColumnNames.Obra_unid

                objPipe.Joins("UnidadePer").AddJoinCondition(objPipe.Joins("ItensVenda"),
                                            Repositorio._ItensVenda.Parameters.CodPerson_Itv,
                                            DAL.WhereParameter.Operand.Equal).JoinColumn = Repositorio._UnidadePer.ColumnNames.NumPer_unid

                objPipe.Joins("UnidadePer").AddJoinCondition(objPipe.Joins("ItensVenda"),
                                            Repositorio._ItensVenda.Parameters.Produto_Itv,
                                            DAL.WhereParameter.Operand.Equal).JoinColumn = Repositorio._UnidadePer.ColumnNames.Prod_unid

                objPipe.Where.Empresa_ven.Value = empresa
                objPipe.Where.Obra_Ven.Value = obra
                objPipe.Where.Num_Ven.Value = numVenda

                .Load()

            End With

            Return objPipe

        End With

    End Function

    ''' <summary>
    ''' Loads all columns of the VendasLogParc rows that match sale, project, company and
    ''' NumParam_Vlp exactly.
    ''' </summary>
    Public Function ConsultaNumParamPorChave(ByVal numVenda As Int32, ByVal obra As String, ByVal empresa As Int16, ByVal numParmVenda As Double) As Repositorio.VendasLogParc

        Dim objPipe As New Repositorio.VendasLogParc

        With objPipe

            With .Where

                .NumVen_Vlp.Value = numVenda
                ' Calling ToString on an obra of Nothing throws here.
                .Obra_Vlp.Value = obra.ToString
                .Empresa_vlp.Value = empresa
                .NumParam_Vlp.Value = numParmVenda

            End With

            .Query.Load()

            Return objPipe

        End With

    End Function

    ''' <summary>
    ''' Returns the sale number column of VendasRecebidas rows for the key; an empty recordset means
    ''' the sale is not there.
    ''' </summary>
    Public Function ConsultaNumVendaRec(ByVal numVenda As Int32, ByVal obra As String, ByVal empresa As Int16) As UAUADODB.Recordset

        Dim objPipe As New Repositorio.VendasRecebidas

        With objPipe

            With .Query

                .AddResultColumn(Repositorio.VendasRecebidas.ColumnNames.Num_VRec)

                With objPipe.Where

                    .Num_VRec.Value = numVenda
                    .Obra_VRec.Value = obra
                    .Empresa_vrec.Value = empresa

                End With

                .Load()

            End With

            ' The caller receives the DefaultView recordset rather than the repository object.
            Return objPipe.DefaultView

        End With

    End Function

    ''' <summary>
    ''' Returns the highest general installment number of a sale across ContasReceber, Recebidas and
    ''' ContasReceberHist, or 0 when none is found.
    ''' </summary>
    Public Function BuscaUltimoNumParcGer(ByVal numVenda As Integer, obra As String, empresa As Int16) As Integer
        Dim sql As New System.Text.StringBuilder
        Dim oVenda As New Repositorio.VendasRecebidas

        Try

            ' Each branch groups a whole table by sale and takes its maximum; the outer WHERE then
            ' keeps the requested sale and drops zero maxima. Example: ContasReceber max 5 and
            ' Recebidas max 8 give 8. The outer MAX always returns one row, and COALESCE makes it
            ' 0 when nothing matches.
            sql.Append(String.Format("
 SELECT COALESCE(MAX(MaxNumParcGer), 0)  AS MaxNumParcGer
 FROM   (
         SELECT COALESCE(MAX(ContasReceber.NumParcGer_Prc), 0) AS MaxNumParcGer
            , ContasReceber.Empresa_prc, ContasReceber.Obra_Prc, ContasReceber.NumVend_prc
         FROM   ContasReceber
         GROUP BY ContasReceber.Empresa_prc, ContasReceber.Obra_Prc, ContasReceber.NumVend_prc
         UNION  
         SELECT COALESCE(MAX(Recebidas.NumParcGer_Rec), 0) AS MaxNumParcGer
            , Recebidas.Empresa_rec, Recebidas.Obra_Rec, Recebidas.NumVend_Rec
         FROM   Recebidas
         GROUP BY Recebidas.Empresa_rec, Recebidas.Obra_Rec, Recebidas.NumVend_Rec
         UNION
         SELECT COALESCE(MAX(ContasReceberUltHist.NumParcGer_Prc), 0) AS MaxNumParcGer
            , ContasReceberUltHist.Empresa_prc, ContasReceberUltHist.Obra_Prc, ContasReceberUltHist.NumVend_prc
         FROM   ( SELECT MAX(NumVhist_prc) AS NumVhist_prc, Empresa_prc, Obra_Prc, NumVend_prc, NumParcGer_Prc 
                  FROM   ContasReceberHist
                  GROUP BY Empresa_prc, Obra_Prc, NumVend_prc, NumParcGer_Prc
         	    ) ContasReceberUltHist
         GROUP BY ContasReceberUltHist.Empresa_prc, ContasReceberUltHist.Obra_Prc, ContasReceberUltHist.NumVend_prc           
        ) AS Contas
 WHERE  Contas.MaxNumParcGer IS NOT NULL
    AND Contas.MaxNumParcGer <> 0
    AND Contas.Empresa_Prc = {0} 
    AND Contas.Obra_Prc    ='{1}'
    AND Contas.NumVend_Prc = {2} ", empresa, If(obra, "").Replace("'", "''"), numVenda))
            Dim rsResultado As UAUADODB.Recordset = oVenda.LoadSqlRecordset(sql.ToString)

            'Consulta
            If rsResultado.BOF = False Then
                ' The field is converted to Integer before returning.
                Return CType(rsResultado.Fields("MaxNumParcGer").Value, Integer)
            End If

            ' Reached only if the recordset came back with no row.
            Return 0

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Works like BuscaUltimoNumParcGer, but uses the installment number NumParc and counts only
    ''' installments of the given type.
    ''' </summary>
    Public Function BuscaUltimoNumParc(ByVal numVenda As Integer, obra As String, empresa As Int16, tipoParcela As String) As Integer
        Dim sql As New System.Text.StringBuilder
        Dim oVenda As New Repositorio.VendasRecebidas

        Try

            ' Tipo_Prc is part of each grouping, so the maximum is per installment type before the
            ' outer filter picks one type. A tipoParcela of Nothing is compared as an empty
            ' string.
            sql.Append(String.Format("
 SELECT COALESCE(MAX(MaxNumParc), 0)  AS MaxNumParc
 FROM   (
         SELECT COALESCE(MAX(ContasReceber.NumParc_Prc), 0) AS MaxNumParc
            , ContasReceber.Empresa_prc, ContasReceber.Obra_Prc, ContasReceber.NumVend_prc, ContasReceber.Tipo_Prc
         FROM   ContasReceber
         GROUP BY ContasReceber.Empresa_prc, ContasReceber.Obra_Prc, ContasReceber.NumVend_prc, ContasReceber.Tipo_Prc
         UNION  
         SELECT COALESCE(MAX(Recebidas.NumParc_Rec), 0) AS MaxNumParc
            , Recebidas.Empresa_rec, Recebidas.Obra_Rec, Recebidas.NumVend_Rec, Recebidas.Tipo_Rec
         FROM   Recebidas
         GROUP BY Recebidas.Empresa_rec, Recebidas.Obra_Rec, Recebidas.NumVend_Rec, Recebidas.Tipo_Rec
         UNION
         SELECT COALESCE(MAX(ContasReceberUltHist.NumParc_Prc), 0) AS MaxNumParc
            , ContasReceberUltHist.Empresa_prc, ContasReceberUltHist.Obra_Prc, ContasReceberUltHist.NumVend_prc, ContasReceberUltHist.Tipo_Prc
         FROM   ( SELECT MAX(NumVhist_prc) AS NumVhist_prc, Empresa_prc, Obra_Prc, NumVend_prc, NumParc_Prc, Tipo_Prc
                  FROM   ContasReceberHist
                  GROUP BY Empresa_prc, Obra_Prc, NumVend_prc, NumParc_Prc, Tipo_Prc
         	    ) ContasReceberUltHist
         GROUP BY ContasReceberUltHist.Empresa_prc, ContasReceberUltHist.Obra_Prc, ContasReceberUltHist.NumVend_prc, ContasReceberUltHist.Tipo_Prc
        ) AS Contas
 WHERE  Contas.MaxNumParc IS NOT NULL
    AND Contas.MaxNumParc <> 0
    AND Contas.Empresa_Prc = {0} 
    AND Contas.Obra_Prc    ='{1}'
    AND Contas.NumVend_Prc = {2}
    AND Contas.Tipo_Prc    ='{3}' ", empresa, If(obra, "").Replace("'", "''"), numVenda, If(tipoParcela, "").Replace("'", "''")))
            Dim rsResultado As UAUADODB.Recordset = oVenda.LoadSqlRecordset(sql.ToString)

            'Consulta
            If rsResultado.BOF = False Then
                ' The field is converted to Integer before returning.
                Return CType(rsResultado.Fields("MaxNumParc").Value, Integer)
            End If

            Return 0

        Catch ex As Exception
            Throw

        End Try

    End Function

End Class
