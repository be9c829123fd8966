' Builds and runs database queries over purchase requisitions (RequisicaoCompra) and their orders
' (Pedidos), and inserts new requisitions. InserirRequisicaoCompra reads the highest Num_ReqComp
' for the requisition's Empresa/Obra pair, assigns the next number and then inserts. The query
' methods either assemble entity queries from result columns, joins and filters, or build raw SQL
' text. All of them pass caller-supplied company/work lists into the SQL through EscaparAspas.
' Each method uses its own entity instance, so calls do not share query state.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.BusinessEntityAttributes
Imports System.Data.SqlTypes
Imports System.Data
Imports Talledex.UAU.Seguranca
Imports UAUADODB
Imports Talledex.UAU.Utils.ClasseBase


<ComClass()>
Partial Public Class GerRequisicaoCompra

    ''' <summary>
    ''' ConsultarRequisicaoOrdemCompra declares a local with this same name, so that method works on
    ''' its own instance and not on this field.
    ''' </summary>
    Private WithEvents _DadosRequisicaoCompra As New Repositorio.RequisicaoCompra
    ''' <summary>
    ''' Being Shared, one value is held for the whole process and is seen by every instance of the
    ''' class.
    ''' </summary>
    Private Shared Property _RespostaConfirmaAlteracaoDatasFatDireto As Byte

    ''' <summary>
    ''' Returns the Num_ReqComp given to the new row and also writes it into Info before inserting,
    ''' so the caller's object carries the number afterwards.
    ''' </summary>
    Public Function InserirRequisicaoCompra(ByVal Info As Repositorio.RequisicaoCompraInfo) As Integer
        Try
            'Atribui valor para o Num_ReqComp do próximo número da requisição que será inserido
            Dim _DadosReqComp As New Repositorio.RequisicaoCompra
            ' Numbering is per Empresa/Obra pair: MAX is taken only over rows matching both Where
            ' values, which are joined with AND by the Load call below.
            _DadosReqComp.Aggregate.Num_ReqComp.Function = DAL.AggregateParameter.Func.Max
            _DadosReqComp.Aggregate.Num_ReqComp.Alias = "Ultimo"
            _DadosReqComp.Where.Empresa_ReqComp.Value = Info.Empresa_ReqComp
            _DadosReqComp.Where.Obra_ReqComp.Value = Info.Obra_ReqComp
            _DadosReqComp.Query.Load("AND")

            'Testa se tem elementos na consulta
            If _DadosReqComp.RowCount > 0 Then
                ' The aggregate comes back under the alias "Ultimo"; for example, a highest
                ' existing number of 41 gives 42.
                Info.Num_ReqComp = CInt(ValC(CType(_DadosReqComp.DefaultView, RecordsetClass).Fields("Ultimo").Value) + 1)
            Else
                ' Used when the query returns no rows, so the first requisition of a pair gets 1.
                Info.Num_ReqComp = 1
            End If

            'insere a linha com a Num_ReqComp obtida acima

            _DadosReqComp = New Repositorio.RequisicaoCompra
            ' A fresh entity is used so the insert carries none of the aggregate or Where settings
            ' made on the query instance above.
            _DadosReqComp.Insert(Info)

            Return Info.Num_ReqComp

        Catch ex As Exception
            ' Throw without an argument rethrows the same exception with its original stack trace.
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Loads requisitions with order, work, supplier and company data. temWhere switches between a
    ''' filtered lookup and an unfiltered list sorted by number. retornaTotal adds a per-order Total
    ''' column.
    ''' </summary>
    Public Function ConsultarRequisicaoOrdemCompra(ByVal empresaObra As String, ByVal codigoFornecedor As Integer, ByVal numeroOrdemCompra As Integer, ByVal temWhere As Boolean, Optional ByVal retornaTotal As Boolean = False) As Repositorio.RequisicaoCompra
        Dim _DadosRequisicaoCompra As New Repositorio.RequisicaoCompra

        Try
            With _DadosRequisicaoCompra
                .Query.AddResultColumn("Num_ReqComp")
                .Query.AddResultColumn("NumReqG_ReqComp")
                .Query.AddResultColumn("CodForn_ReqComp")
                .Query.AddResultColumn("Empresa_ReqComp")
                .Query.AddResultColumn("Obra_ReqComp")
                .Query.AddResultColumn("NumPed_ReqComp")
                .Query.AddResultColumn("NumAc_ReqComp")
                .Query.AddResultColumn("Tipo_ReqComp")
                .Query.AddResultColumn("Origem_ReqComp")
                ' A zero order number is returned as NULL under the same column name; the
                ' OrdemCompra join below still matches on the stored value.
                .Query.AddResultColumn("CASE WHEN RequisicaoCompra.NumOC_ReqComp = 0 THEN NULL ELSE NumOC_ReqComp END", "NumOC_ReqComp")

                .Query.AddResultColumn("Anexos_ped")
                .Query.AddResultColumn("CasaDecPreco_Ped")
                .Query.AddResultColumn("CasaDecQtde_Ped")
                .Query.AddResultColumn("Cod_ped")
                .Query.AddResultColumn("Empresa_ped")
                .Query.AddResultColumn("Obra_ped")
                .Query.AddResultColumn("DtPedido_ped")
                .Query.AddResultColumn("Quem_ped")

                ' Style 103 formats the date as dd/mm/yyyy and style 108 as hh:mi:ss, giving
                ' separate display strings for date and time.
                .Query.AddResultColumn("CONVERT(VARCHAR,DtPedido_Ped,103)", "DtPedido")
                .Query.AddResultColumn("CONVERT(VARCHAR,DtPedido_Ped,108)", "HoraPedido")
                ' Converting through style 101 (mm/dd/yyyy) and back to DATETIME drops the time,
                ' so Data holds only the date part at midnight.
                .Query.AddResultColumn("CAST(CONVERT(VARCHAR, DtPedido_ped, 101) AS DATETIME)", "Data")

                .Query.AddResultExpression("ObsPedido_ped")

                .Query.AddResultColumn("Descr_obr")
                .Query.AddResultColumn("Nome_pes")
                .Query.AddResultColumn("Desc_emp")
                .Query.AddResultColumn("Codigo_emp")

                If retornaTotal Then
                    .Query.AddResultColumn("Total")

                    'fn_ListEmpObr
                    .Joins.Add(RetornaStringConsultaTotalItensCot_temp(empresaObra), "TabTotal", DAL.JoinParameter.enumJoinType.LeftJoin, True)
                    ' The derived table is matched on company, work and order number, the three
                    ' columns it groups by.
                    .Joins("TabTotal").AddJoinCondition(.Joins("RequisicaoCompra"), _RequisicaoCompra.Parameters.Empresa_ReqComp, WhereParameter.Operand.Equal).JoinColumn = "Empresa_temp"
                    .Joins("TabTotal").AddJoinCondition(.Joins("RequisicaoCompra"), _RequisicaoCompra.Parameters.Obra_ReqComp, WhereParameter.Operand.Equal).JoinColumn = "Obra_temp"
                    .Joins("TabTotal").AddJoinCondition(.Joins("RequisicaoCompra"), _RequisicaoCompra.Parameters.NumPed_ReqComp, WhereParameter.Operand.Equal).JoinColumn = "NumPedido_temp"
                End If

                .Joins.Add("Pedidos", DAL.JoinParameter.enumJoinType.LeftJoin)
                .Joins("Pedidos").Empresa_ReqComp.JoinColumn = "Empresa_ped"
                .Joins("Pedidos").Obra_ReqComp.JoinColumn = "Obra_ped"
                .Joins("Pedidos").NumPed_ReqComp.JoinColumn = "Cod_ped"

                .Joins.Add("Empresas", DAL.JoinParameter.enumJoinType.LeftJoin)
                .Joins("Empresas").Empresa_ReqComp.JoinColumn = "Codigo_emp"

                .Joins.Add("Pessoas", DAL.JoinParameter.enumJoinType.LeftJoin)
                .Joins("Pessoas").CodForn_ReqComp.JoinColumn = "Cod_pes"

                .Joins.Add("Obras", DAL.JoinParameter.enumJoinType.LeftJoin)
                .Joins("Obras").Empresa_ReqComp.JoinColumn = "Empresa_obr"
                .Joins("Obras").Obra_ReqComp.JoinColumn = "Cod_obr"

                .Joins.Add("OrdemCompra", DAL.JoinParameter.enumJoinType.LeftJoin)
                .Joins("OrdemCompra").Empresa_ReqComp.JoinColumn = "Empresa_Ocp"
                .Joins("OrdemCompra").Obra_ReqComp.JoinColumn = "Obra_Ocp"
                .Joins("OrdemCompra").NumOC_ReqComp.JoinColumn = "NumeroOC_Ocp"

                'fn_ListEmpObr
                .Joins.Add("SELECT * FROM fn_ListEmpObr('" & EscaparAspas(empresaObra) & "',',')", "EmpObras", DAL.JoinParameter.enumJoinType.LeftJoin, True)
                .Joins("EmpObras").Empresa_ReqComp.JoinColumn = "Empresa"
                .Joins("EmpObras").Obra_ReqComp.JoinColumn = "Obra"

                If temWhere Then
                    ' A supplier code of -1 or less leaves the supplier unfiltered, while
                    ' NumOC_ReqComp is always compared, including when the number is 0.
                    If codigoFornecedor > -1 Then
                        .Where.CodForn_ReqComp.Value = codigoFornecedor
                        .Where.CodForn_ReqComp.UseParameter = False
                    End If
                    .Where.NumOC_ReqComp.Value = numeroOrdemCompra
                    .Where.NumOC_ReqComp.UseParameter = False
                Else
                    ' Without filters, the highest requisition numbers come first.
                    .Query.AddOrderBy("Num_ReqComp", WhereParameter.Dir.DESC)
                End If

                .Query.Load("AND")
            End With
            Return _DadosRequisicaoCompra
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Produces SQL that totals quantity times budget price per company, work and order. The first
    ''' branch reads goods items from ItensCot_temp and the second reads service items from
    ''' ItensCotServ_temp. Both skip excluded rows and are limited to the given company/work list.
    ''' UNION ALL plus the outer GROUP BY merge the two sums into one row, so goods 100.00 plus
    ''' services 50.00 give Total 150.00. The output columns take the first branch's names.
    ''' </summary>
    Private Function RetornaStringConsultaTotalItensCot_temp(ByVal empresaObra As String) As String
        Try
            Return " SELECT Empresa_temp, Obra_temp, NumPedido_temp, SUM(Total) AS Total FROM (" & _
                   "     SELECT ItensCot_temp.Empresa_temp," & _
                   "           ItensCot_temp.Obra_temp," & _
                   "           ItensCot_temp.NumPedido_temp," & _
                   "           SUM(CAST((QtdeCot_temp * PrecoOrc_temp) AS NUMERIC(18, 2))) AS Total" & _
                   "    FROM   ItensCot_temp" & _
                   "        INNER JOIN Fn_ListEmpObr('" & EscaparAspas(empresaObra) & "', ',') AS EmpObr" & _
                   "            ON  ItensCot_temp.Empresa_temp = EmpObr.empresa" & _
                   "            AND ItensCot_temp.Obra_temp = EmpObr.Obra" & _
                   "    WHERE  ItensCot_temp.Excluido_temp = 0" & _
                   "    GROUP BY Empresa_temp, Obra_temp, NumPedido_temp" & _
                   " UNION ALL " & _
                   "     SELECT Empresa_ServTemp " & _
                   "           ,Obra_ServTemp " & _
                   "           ,NumPedido_ServTemp " & _
                   "           ,SUM(CAST((QtdeCot_ServTemp * PrecoOrc_ServTemp) AS NUMERIC(18, 2))) AS Total " & _
                   "       FROM ItensCotServ_temp " & _
                   " INNER JOIN Fn_ListEmpObr('" & EscaparAspas(empresaObra) & "', ',') AS EmpObr " & _
                   "         ON Empresa_ServTemp = EmpObr.empresa " & _
                   "        AND Obra_ServTemp = EmpObr.Obra " & _
                   "      WHERE Excluido_Servtemp = 0 " & _
                   "   GROUP BY Empresa_ServTemp, Obra_ServTemp, NumPedido_ServTemp " & _
                   " ) AS TotaisItens GROUP BY Empresa_temp, Obra_temp, NumPedido_temp "

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns confirmed requisitions at stage 0 that share a nonzero NumReqG_ReqComp with any
    ''' listed company/work/order triple, leaving out the listed ones themselves.
    ''' </summary>
    Public Function ConsultarRequisicoesMesmoGrupoRequisicaoGeral(empresaObraPedidoReq As String) As Recordset

        Dim cmd As String
        Dim _DadoSql As New DAL.SqlClientEntity
        Try
            ' TrimEnd drops trailing commas from the list. The inner join collects the group
            ' numbers. The LEFT JOIN with "EmpObrasPedidos2.Empresa IS NULL" removes rows that are
            ' in the list. DISTINCT keeps a requisition from repeating when several listed orders
            ' share its group.
            cmd = $"SELECT DISTINCT RequisicaoCompra.*
                      FROM RequisicaoCompra
                    INNER JOIN(
                      SELECT RC.NumReqG_ReqComp 
                        FROM RequisicaoCompra RC
                  INNER JOIN fn_ListEmpObrNum('{EscaparAspas(empresaObraPedidoReq.TrimEnd(","c))}',',') As EmpObrasPedidos
                          ON Empresa_ReqComp = Empresa
                         AND Obra_ReqComp = Obra
                         AND NumPed_ReqComp = Numero
		               WHERE ISNULL(NumReqG_ReqComp,0) <> 0) AS Req
	                      ON Req.NumReqG_ReqComp = RequisicaoCompra.NumReqG_ReqComp
                   LEFT JOIN fn_ListEmpObrNum('{EscaparAspas(empresaObraPedidoReq.TrimEnd(","c))}',',') As EmpObrasPedidos2
                          ON Empresa_ReqComp = EmpObrasPedidos2.Empresa
                         AND Obra_ReqComp = EmpObrasPedidos2.Obra
                         AND NumPed_ReqComp = EmpObrasPedidos2.Numero
		               WHERE EmpObrasPedidos2.Empresa IS NULL
                         AND Estagio_ReqComp = 0
                         AND Confirmada_ReqComp = 1 "

            Return _DadoSql.LoadSqlRecordset(cmd, commandType:=CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists orders with requisitions for one supplier at stage 0, summing their non-excluded temp
    ''' items. codContrato and the date range optionally narrow the result.
    ''' </summary>
    Public Function ConsultarRequisicaoApagar(ByVal empresaObra As String, ByVal codForn As Integer, Optional ByVal dataInicio As String = "", Optional ByVal dataFim As String = "", Optional ByVal codContrato As Integer = -1) As Repositorio.Pedidos
        Dim _DadosPedidos As New Repositorio.Pedidos

        Try
            With _DadosPedidos
                .Query.AddResultColumn("Anexos_ped")
                .Query.AddResultColumn("CasaDecPreco_Ped")
                .Query.AddResultColumn("CasaDecQtde_Ped")
                .Query.AddResultColumn("Cod_ped")
                .Query.AddResultColumn("DtPedido_ped")
                .Query.AddResultColumn("Empresa_ped")
                .Query.AddResultColumn("Obra_ped")
                .Query.AddResultColumn("CONVERT(VARCHAR,DtPedido_Ped,103)", "DtPedido")
                .Query.AddResultColumn("CONVERT(VARCHAR,DtPedido_Ped,108)", "HoraPedido")
                ' The cast and MAX let the observation appear in a grouped result without being
                ' listed in GROUP BY.
                .Query.AddResultColumn("MAX(CAST(ObsPedido_ped AS VARCHAR(8000)))", "ObsPedido_ped")
                .Query.AddResultColumn("Num_ReqComp")
                .Query.AddResultColumn("NumAc_ReqComp")
                .Query.AddResultColumn("CodForn_ReqComp")
                .Query.AddResultColumn("NumContServico_temp")
                ' Quantity and price are rounded to the order's own decimal places before
                ' multiplying; with 2 places each, 2.345 × 10.004 becomes 2.35 × 10.00 = 23.50.
                .Query.AddResultColumn("SUM(CAST(( ROUND(QtdeCot_temp, CasaDecQtde_Ped) * ROUND(PrecoOrc_temp, CasaDecPreco_Ped) ) AS NUMERIC(18, 2)))", "Total")
                ' Because Estagio_ReqComp is filtered to 0 below, Selecionar is always 0 in the
                ' result.
                .Query.AddResultColumn("Estagio_ReqComp", "Selecionar")

                .Joins.Add("RequisicaoCompra", DAL.JoinParameter.enumJoinType.LeftJoin)
                .Joins("RequisicaoCompra").Empresa_ped.JoinColumn = "Empresa_ReqComp"
                .Joins("RequisicaoCompra").Obra_ped.JoinColumn = "Obra_ReqComp"
                .Joins("RequisicaoCompra").Cod_ped.JoinColumn = "NumPed_ReqComp"

                .Joins.Add("ItensCot_temp", DAL.JoinParameter.enumJoinType.LeftJoin)
                .Joins("ItensCot_temp").Empresa_ped.JoinColumn = "Empresa_temp"
                .Joins("ItensCot_temp").Obra_ped.JoinColumn = "Obra_temp"
                .Joins("ItensCot_temp").Cod_ped.JoinColumn = "NumPedido_temp"

                'fn_ListEmpObr
                .Joins.Add("SELECT * FROM fn_ListEmpObr('" & EscaparAspas(empresaObra) & "',',')", "EmpObras", DAL.JoinParameter.enumJoinType.LeftJoin, True)
                .Joins("EmpObras").Empresa_ped.JoinColumn = "Empresa"
                .Joins("EmpObras").Obra_ped.JoinColumn = "Obra"

                .Query.AddWhereParemeter(WhereParameter.Conj.[AND], "CodForn_ReqComp", SqlDbType.Int, WhereParameter.Operand.Equal, codForn)
                .Query.AddWhereParemeter(WhereParameter.Conj.[AND], "Estagio_ReqComp", SqlDbType.TinyInt, WhereParameter.Operand.Equal, 0)
                .Query.AddWhereParemeter(WhereParameter.Conj.[AND], "Excluido_temp", SqlDbType.TinyInt, WhereParameter.Operand.Equal, 0)

                ' A positive contract code selects that contract only; 0 or the default -1 instead
                ' requires any non-null contract.
                If codContrato > 0 Then
                    .Query.AddWhereParemeter(WhereParameter.Conj.[AND], "NumContServico_temp", SqlDbType.Int, WhereParameter.Operand.Equal, codContrato)
                Else
                    .Query.AddWhereParemeter(WhereParameter.Conj.[AND], "NumContServico_temp", SqlDbType.Int, WhereParameter.Operand.IsNotNull, "")
                End If

                ' The range is applied only when dataInicio is not empty, and dataFim is then an
                ' exclusive upper bound. CDate parses with the current culture, so an empty or
                ' unparsable dataFim throws InvalidCastException.
                If dataInicio <> "" Then
                    .Where.DtPedido_ped.Operator = WhereParameter.Operand.GreaterThanOrEqual
                    .Where.DtPedido_ped.Value = CDate(dataInicio)
                    ' TearOff adds a second condition on the same column, so both bounds apply
                    ' together.
                    With _DadosPedidos.Where.TearOff.DtPedido_ped
                        .Operator = WhereParameter.Operand.LessThan
                        .Value = CDate(dataFim)
                    End With
                End If

                .Query.AddWhereParemeter(WhereParameter.Conj.[AND], "NumAc_ReqComp", SqlDbType.Int, WhereParameter.Operand.IsNotNull, "")

                ' Every non-aggregated result column is grouped, so Total sums the item rows of
                ' each order/requisition/contract combination.
                .Query.AddGroupBy("Anexos_ped")
                .Query.AddGroupBy("CasaDecPreco_Ped")
                .Query.AddGroupBy("CasaDecQtde_Ped")
                .Query.AddGroupBy("Cod_ped")
                .Query.AddGroupBy("DtPedido_ped")
                .Query.AddGroupBy("Empresa_ped")
                .Query.AddGroupBy("Obra_ped")
                .Query.AddGroupBy("CodForn_ReqComp")
                .Query.AddGroupBy("Num_ReqComp")
                .Query.AddGroupBy("NumAc_ReqComp")
                .Query.AddGroupBy("Estagio_ReqComp")
                .Query.AddGroupBy("NumContServico_temp")

                .Query.Load("AND")
            End With
            Return _DadosPedidos
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a SQL string literal; Nothing becomes
    ''' an empty string, and O'B becomes O''B.
    ''' </summary>
    Private Shared Function EscaparAspas(ByVal valor As String) As String
        Return If(valor, "").Replace("'", "''")
    End Function

End Class
