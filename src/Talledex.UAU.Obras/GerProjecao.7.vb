' Records and queries the projected payments of purchase requisitions.
' GravarPagamentosSIRequisicao splits each projected installment of a requisition across the
' requisition's SI items in proportion to their values. It writes one PagamentosSI row per
' installment and item, using the bank, account and category stored by
' GravarRequisicaoParametrosProjecao. The other methods read, group or zero those payment rows and
' read, save or delete the per-requisition projection parameters. No state is shared between
' calls, since each method builds its own data objects, and every caught exception is rethrown
' unchanged.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

Partial Public Class GerProjecao
#Region "Funções Private"

    ''' <summary>
    ''' Monta uma Lista de strings no formato: INSUMO|MES
    ''' </summary>
    Private Function AdicionarListaMedicaoPLPorInsumoEMes(empresa As Integer, obra As String, insumosEMeses As List(Of String)) As List(Of String)
        ' Each row returned for the given insumo/month filter becomes one "insumo|month" string,
        ' with the month written month first as MM/dd/yyyy; an empty query result gives an empty
        ' list.
        Dim listaMedicaoPL As List(Of MedicaoPLInfo)
        Dim listaInsumosEMeses As New List(Of String)
        ' The query runs on a separate new GerProjecao instance rather than on Me.
        Dim obGerProjecao As New UAU.Obras.GerProjecao
        Try

            listaMedicaoPL = obGerProjecao.ConsultarMedicaoPLPorInsumo(empresa, obra, insumosEMeses).GetToList(Of MedicaoPLInfo)
            For Each itemMedicao As MedicaoPLInfo In listaMedicaoPL
                listaInsumosEMeses.Add(itemMedicao.Ins_medpl & "|" & Format(itemMedicao.Mes_medpl, "MM/dd/yyyy"))
            Next

            Return listaInsumosEMeses
        Catch ex As Exception
            ' Throw without an argument keeps the original stack trace, so this Catch adds nothing
            ' beyond letting the exception propagate.
            Throw
        End Try
    End Function
#End Region

    Public Function GravarPagamentosSIRequisicao(codigoEmpresa As Integer, codigoObra As String, numRequisicao As Integer, numPedReq As Integer) As Boolean
        Dim rsProjecao As UAUADODB.Recordset
        Dim obPagamentosSI As New PagamentosSI
        Dim obRequisicao As New RequisicaoCompra
        Dim infoPagamento As New PagamentosSIInfo
        Dim obItemPedSI As New ItemPedSI
        Dim obGerRequisicao As New GerRequisicaoCompra
        Dim obParametros As New RequisicaoParametrosProjecao
        Dim obGerRequisicaoCompra As New GerRequisicaoCompra
        Dim obGerSi As New GerSi
        Dim totalRequisicao As Double
        Dim percentual As Double
        Dim valorParcela As Double
        Dim totalParcelas As Double
        Dim codigoFornecedor As Integer
        Try
            ' The False value is never actually returned: the method either reaches the True
            ' assignment after the loops or rethrows.
            GravarPagamentosSIRequisicao = False
            ' When the requisition is not found, codigoFornecedor keeps its default 0, and 0 is
            ' then written as CodForn_psi on every inserted row.
            obRequisicao = obGerRequisicaoCompra.ConsultarRequisicaoPorChave(codigoEmpresa, numPedReq, codigoObra)
            If obRequisicao.RowCount > 0 Then
                codigoFornecedor = obRequisicao.CodForn_ReqComp
            End If
            ' Existing payments for this requisition are deleted first, so running the method
            ' again replaces the rows instead of adding duplicates. The same object is reused for
            ' the inserts below.
            obPagamentosSI = ConsultarPagamentosSIRequisicao(codigoEmpresa, codigoObra, numPedReq)
            If obPagamentosSI.RowCount > 0 Then
                ExcluirPagamentosSIRequisicao(codigoEmpresa, codigoObra, numPedReq)
            End If
            obParametros = ConsultarRequisicaoParametrosProjecaoPorChave(codigoEmpresa, codigoObra, numPedReq)
            rsProjecao = ConsultarRequisicaoProjecao(codigoEmpresa, codigoObra, numPedReq).UAURecordset
            ' This is the denominator of every SI share below. It is looked up by numRequisicao as
            ' a string, while the other lookups use numPedReq.
            totalRequisicao = obGerRequisicaoCompra.ConsultarTotalRequisicao(codigoEmpresa, codigoObra, CStr(numRequisicao), "")
            obItemPedSI = obGerRequisicao.ConsultarSIsValoresRequisicao(codigoEmpresa, codigoObra, numPedReq)
            Do While Not rsProjecao.EOF
                ' The inner loop leaves the SI view at EOF, so it must be rewound for each
                ' installment. totalParcelas restarts at zero because rounding is reconciled per
                ' installment.
                obItemPedSI.DefaultView.MoveFirst()
                totalParcelas = 0
                Do While Not obItemPedSI.DefaultView.EOF
                    ' The share is the item's value over the requisition total. For example, SI
                    ' values 300 and 700 with a total of 1000 give 0.3 and 0.7.
                    percentual = CDbl(obItemPedSI.DefaultView.Fields("valorSi").Value) / totalRequisicao
                    ' The product is rounded to two decimals by formatting and parsing it back.
                    ' For example, 100.01 × 0.3 = 30.003 becomes 30.00.
                    valorParcela = CDbl(Format(rsProjecao.Fields("ValorParc_ReqProj").Value * percentual, "###,###,###,###,##0.00"))
                    infoPagamento = New PagamentosSIInfo
                    infoPagamento.Empresa_psi = CShort(codigoEmpresa)
                    infoPagamento.Obra_psi = codigoObra
                    infoPagamento.DataPgto_psi = DateTime.Parse(CStr(rsProjecao.Fields("DataPag_ReqProj").Value))
                    infoPagamento.Valor_psi = valorParcela
                    infoPagamento.Ins_psi = CStr(obItemPedSI.DefaultView.Fields("InsVinc_pedsi").Value)
                    infoPagamento.PlMes_psi = CDate(obItemPedSI.DefaultView.Fields("PlMes_pedsi").Value)
                    ' The next sequence is requested for each row just before its insert, keyed by
                    ' empresa, obra, the linked insumo and the PL month of the item.
                    infoPagamento.Sequencia_psi = obGerSi.ConsultarProximaSequenciaPagamentosSI(codigoEmpresa, codigoObra, CStr(obItemPedSI.DefaultView.Fields("InsVinc_pedsi").Value), CDate(obItemPedSI.DefaultView.Fields("PlMes_pedsi").Value))
                    infoPagamento.Banco_psi = obParametros.Banco_rpp
                    infoPagamento.Conta_psi = obParametros.Conta_rpp
                    infoPagamento.CategMovFin_psi = obParametros.CategMovFin_rpp
                    infoPagamento.NumPedReq_psi = numPedReq
                    infoPagamento.CodForn_psi = codigoFornecedor
                    totalParcelas += valorParcela
                    ' On the last SI item (ADO AbsolutePosition is 1-based, so it equals
                    ' RecordCount there), any rounding gap is added to that item. For example, an
                    ' installment of 100.00 split in three equal shares gives 33.33 each,
                    ' totalling 99.99. The last row then gets +0.01 and becomes 33.34, so the rows
                    ' always add up to the installment.
                    If obItemPedSI.DefaultView.AbsolutePosition = obItemPedSI.DefaultView.RecordCount AndAlso totalParcelas <> CDbl(rsProjecao.Fields("ValorParc_ReqProj").Value) Then
                        valorParcela += CDbl(Format(rsProjecao.Fields("ValorParc_ReqProj").Value - totalParcelas, "###,###,###,###,##0.00"))
                        infoPagamento.Valor_psi = valorParcela
                    End If
                    ' Each projected installment therefore produces one row per SI item of the
                    ' requisition.
                    obPagamentosSI.Insert(infoPagamento)
                    obItemPedSI.DefaultView.MoveNext()
                Loop
                rsProjecao.MoveNext()
            Loop
            GravarPagamentosSIRequisicao = True
            Return GravarPagamentosSIRequisicao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sums Valor_psi per insumo, PL month, obra and empresa. The insumo, month and requisition
    ''' filters are applied only when they differ from their defaults ("" and -1).
    ''' </summary>
    Public Function ConsultarPagSiRequisicaoAgrupadoInsumoPlMes(codEmpresa As Integer, codObra As String, Optional insumoPl As String = "", Optional mesPlSi As String = "", Optional numPedReq As Integer = -1) As PagamentosSI
        Dim obPagamentosSI As New PagamentosSI
        Try
            With obPagamentosSI
                .Query.AddResultColumn("Ins_psi")
                .Query.AddResultColumn("PlMes_psi")
                .Query.AddResultColumn("Empresa_psi")
                .Query.AddResultColumn("Obra_psi")
                .Query.AddResultExpression("SUM(PagamentosSI.Valor_psi)", "Valor_psi")
                .Where.Empresa_psi.Value = codEmpresa
                .Where.Obra_psi.Value = codObra
                If insumoPl <> "" Then
                    .Where.Ins_psi.Value = insumoPl
                End If
                If mesPlSi <> "" Then
                    .Where.PlMes_psi.Value = mesPlSi
                End If
                If numPedReq <> -1 Then
                    .Where.NumPedReq_psi.Value = numPedReq
                End If
                ' ISNULL maps a missing requisition number to 0, so only payment rows linked to a
                ' requisition (number greater than 0) enter the sums.
                .Query.AddWhereParemeter(WhereParameter.Conj.AND, "ISNULL(NumPedReq_psi,0)", SqlDbType.VarChar, WhereParameter.Operand.GreaterThan, 0)
                .Query.AddGroupBy("Ins_psi")
                .Query.AddGroupBy("PlMes_psi")
                .Query.AddGroupBy("Obra_psi")
                .Query.AddGroupBy("Empresa_psi")
                .Query.Load("AND")
            End With
            Return obPagamentosSI
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sets every payment value of the requisition to 0 instead of deleting the rows, so their
    ''' insumo, month and sequence stay in place.
    ''' </summary>
    Public Function AtualizarPagamentosSIReqZerarValor(codEmpresa As Integer, codObra As String, numPedReq As Integer) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim obPagamentosSI As New PagamentosSI
        Dim sql As New System.Text.StringBuilder
        resultado.Sucesso = False
        Try
            With sql
                .AppendLine("UPDATE PagamentosSI  ")
                .AppendLine("SET Valor_psi = 0  ")
                .AppendLine("WHERE Empresa_psi =  " & CStr(codEmpresa))
                ' The obra is concatenated into the SQL text as a literal, so single quotes are
                ' doubled. Empresa and requisition number are integers and go in unquoted.
                .AppendLine("AND   Obra_psi =  '" & Replace(codObra, "'", "''") & "'")
                .AppendLine("AND   NumPedReq_psi =  " & CStr(numPedReq))
            End With
            obPagamentosSI.ExecuteSql(sql.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarRequisicaoParametrosProjecaoPorChave(codEmpresa As Integer, codObra As String, numPedReq As Integer) As RequisicaoParametrosProjecao
        Dim obParametros As New RequisicaoParametrosProjecao
        Try
            ' The key order is empresa, requisition number, obra. CShort raises an
            ' OverflowException for an empresa outside the Int16 range.
            obParametros.LoadByPrimaryKey(CShort(codEmpresa), numPedReq, codObra)
            Return obParametros
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function GravarRequisicaoParametrosProjecao(Info As RequisicaoParametrosProjecaoInfo) As ResultadoExecucao
        Dim obParametros As New RequisicaoParametrosProjecao
        Dim resultado As New ResultadoExecucao
        Try
            resultado.Sucesso = False
            ' Acts as an upsert: an existing row for the same empresa, obra and requisition is
            ' altered, otherwise a new one is inserted.
            obParametros = ConsultarRequisicaoParametrosProjecaoPorChave(Info.Empresa_rpp, Info.Obra_rpp, Info.NumPedReq_rpp)
            If obParametros.RowCount > 0 Then
                obParametros.Alter(Info)
            Else
                obParametros.Insert(Info)
            End If
            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ExcluirRequisicaoParametrosProjecao(Info As RequisicaoParametrosProjecaoInfo) As ResultadoExecucao
        Try
            Dim obParametros As New RequisicaoParametrosProjecao
            Dim resultado As New ResultadoExecucao With {.Sucesso = False}
            ' Deletion is driven entirely by the key values carried in Info.
            obParametros.Delete(Info)
            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The inner joins to CCorrente, CategoriasDeMovFin and TipoVenc mean a parameter row whose
    ''' account, category or due type has no match is not returned. Bancos is a left join, so a
    ''' missing bank only leaves the bank columns empty.
    ''' </summary>
    Public Function ConsultarRequisicaoParametrosProjecao(codEmpresa As Integer, codObra As String, numPedReq As Integer) As RequisicaoParametrosProjecao
        Dim obParametros As New RequisicaoParametrosProjecao
        Try
            With obParametros
                .Query.AddResultExpression("RequisicaoParametrosProjecao.* ")
                .Query.AddResultColumn("Numero_banco", Nothing, "CCorrente")
                .Query.AddResultColumn("Conta_banco")
                .Query.AddResultColumn("Descri_banco")
                .Query.AddResultColumn("Agencia_banco")
                .Query.AddResultColumn("Nome_banco")
                .Query.AddResultColumn("Codigo_cmf")
                .Query.AddResultColumn("Desc_cmf")
                .Query.AddResultColumn("Cod_tv")
                .Query.AddResultColumn("Descr_tv")
                .Joins.Add("CCorrente", JoinParameter.enumJoinType.InnerJoin)
                .Joins("CCorrente").Empresa_rpp.JoinColumn = "Empresa_banco"
                .Joins("CCorrente").Conta_rpp.JoinColumn = "Conta_banco"
                .Joins("CCorrente").Banco_rpp.JoinColumn = "Numero_banco"
                .Joins.Add("CategoriasDeMovFin", JoinParameter.enumJoinType.InnerJoin)
                .Joins("CategoriasDeMovFin").CategMovFin_rpp.JoinColumn = "Codigo_cmf"
                .Joins.Add("TipoVenc", JoinParameter.enumJoinType.InnerJoin)
                .Joins("TipoVenc").TipoVencParc_rpp.JoinColumn = "Cod_tv"
                .Joins.Add("Bancos", JoinParameter.enumJoinType.LeftJoin)
                ' Bancos is joined through the already joined CCorrente on Numero_banco, not
                ' directly to the parameter table.
                .Joins("Bancos").AddJoinCondition(.Joins("CCorrente"), _CCorrente.Parameters.Numero_banco, WhereParameter.Operand.Equal).JoinColumn = "Numero_banco"
                .Where.Empresa_rpp.Value = codEmpresa
                .Where.Empresa_rpp.UseParameter = False
                ' With UseParameter False the value is inlined into the SQL. That is why the obra
                ' is wrapped in quotes with inner quotes doubled here, while the numeric keys are
                ' set bare.
                .Where.Obra_rpp.Value = "'" & Replace(codObra, "'", "''") & "'"
                .Where.Obra_rpp.UseParameter = False
                .Where.NumPedReq_rpp.Value = numPedReq
                .Where.NumPedReq_rpp.UseParameter = False
                .Query.Load("AND")
            End With
            Return obParametros
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns at most one row: the parameters of the requisition with the highest NumPedReq across
    ''' the empresa/obra pairs in the comma-separated empresaObra list. Requisitions with
    ''' Estagio_ReqComp equal to 2 are excluded.
    ''' </summary>
    Public Function ConsultarParamProjecaoUltimaRequisicaoEmpObra(empresaObra As String, Optional numReq As String = "", Optional numPedReq As String = "", Optional contaAtiva As Boolean = False, Optional categoriaAtiva As Boolean = False) As RequisicaoParametrosProjecao
        Dim obParametros As New RequisicaoParametrosProjecao
        Try
            With obParametros
                .Query.Top = 1
                .Query.AddResultExpression("RequisicaoParametrosProjecao.* ")
                .Query.AddResultColumn("Numero_banco", Nothing, "CCorrente")
                .Query.AddResultColumn("Conta_banco")
                .Query.AddResultColumn("Descri_banco")
                .Query.AddResultColumn("Agencia_banco")
                .Query.AddResultColumn("Nome_banco")
                .Query.AddResultColumn("Codigo_cmf")
                .Query.AddResultColumn("Desc_cmf")
                .Query.AddResultColumn("Cod_tv")
                .Query.AddResultColumn("Descr_tv")
                .Joins.Add("CCorrente", JoinParameter.enumJoinType.InnerJoin)
                .Joins("CCorrente").Empresa_rpp.JoinColumn = "Empresa_banco"
                .Joins("CCorrente").Conta_rpp.JoinColumn = "Conta_banco"
                .Joins("CCorrente").Banco_rpp.JoinColumn = "Numero_banco"
                .Joins.Add("CategoriasDeMovFin", JoinParameter.enumJoinType.InnerJoin)
                .Joins("CategoriasDeMovFin").CategMovFin_rpp.JoinColumn = "Codigo_cmf"
                .Joins.Add("TipoVenc", JoinParameter.enumJoinType.InnerJoin)
                .Joins("TipoVenc").TipoVencParc_rpp.JoinColumn = "Cod_tv"
                .Joins.Add("Bancos", JoinParameter.enumJoinType.LeftJoin)
                .Joins("Bancos").AddJoinCondition(.Joins("CCorrente"), _CCorrente.Parameters.Numero_banco, WhereParameter.Operand.Equal).JoinColumn = "Numero_banco"
                .Joins.Add("RequisicaoCompra", JoinParameter.enumJoinType.InnerJoin)
                .Joins("RequisicaoCompra").Empresa_rpp.JoinColumn = "Empresa_ReqComp"
                .Joins("RequisicaoCompra").Obra_rpp.JoinColumn = "Obra_ReqComp"
                .Joins("RequisicaoCompra").NumPedReq_rpp.JoinColumn = "NumPed_ReqComp"
                ' The empresa/obra list is expanded by fn_ListEmpObr with ',' as separator and
                ' inner-joined, which limits the rows to those pairs.
                .Joins.Add("SELECT * FROM fn_ListEmpObr('" & Replace(empresaObra, "'", "''") & "',',')", "EmpObras", JoinParameter.enumJoinType.InnerJoin, True)
                .Joins("EmpObras").Empresa_rpp.JoinColumn = "Empresa"
                .Joins("EmpObras").Obra_rpp.JoinColumn = "Obra"
                .Query.AddWhereParemeter(WhereParameter.Conj.AND, "Estagio_ReqComp", SqlDbType.VarChar, WhereParameter.Operand.NotEqual, 2)
                ' numReq and numPedReq are passed to NOT IN filters that exclude the listed
                ' requisitions; empty strings skip these filters.
                If numReq <> "" Then
                    .Query.AddWhereParemeter(WhereParameter.Conj.AND, "Num_ReqComp", SqlDbType.VarChar, WhereParameter.Operand.NotIn, numReq)
                End If
                If numPedReq <> "" Then
                    .Query.AddWhereParemeter(WhereParameter.Conj.AND, "NumPed_ReqComp", SqlDbType.VarChar, WhereParameter.Operand.NotIn, numPedReq)
                End If
                ' When requested, only accounts and categories with AtInat equal to 0 are
                ' accepted.
                If contaAtiva Then
                    .Query.AddWhereParemeter(WhereParameter.Conj.AND, "AtInat_banco", SqlDbType.VarChar, WhereParameter.Operand.Equal, 0)
                End If
                If categoriaAtiva Then
                    .Query.AddWhereParemeter(WhereParameter.Conj.AND, "AtInat_cmf", SqlDbType.VarChar, WhereParameter.Operand.Equal, 0)
                End If
                ' The descending order combined with Top 1 is what selects the latest requisition;
                ' changing either alters which row is returned.
                .Query.AddOrderBy("NumPedReq_rpp", WhereParameter.Dir.DESC)
                .Query.Load("AND")
            End With
            Return obParametros
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns True when at least one projection parameter row uses the given due-type code, in any
    ''' empresa or obra.
    ''' </summary>
    Public Function PossuiVinculoTipoVencParametrosProjecaoRequisicao(codTipVenc As String) As Boolean
        Dim obParametros As New RequisicaoParametrosProjecao
        Try
            With obParametros
                ' The code is inlined as a quoted literal, with quotes doubled, because
                ' UseParameter is False.
                .Where.TipoVencParc_rpp.Value = "'" & Replace(codTipVenc, "'", "''") & "'"
                .Where.TipoVencParc_rpp.UseParameter = False
                .Query.Load("AND")
            End With
            If obParametros.RowCount > 0 Then
                PossuiVinculoTipoVencParametrosProjecaoRequisicao = True
            Else
                PossuiVinculoTipoVencParametrosProjecaoRequisicao = False
            End If
            Return PossuiVinculoTipoVencParametrosProjecaoRequisicao
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
