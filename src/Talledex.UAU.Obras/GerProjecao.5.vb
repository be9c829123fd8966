' Reads and sums measured values in MedicaoPL, deletes MedicaoPL rows, lists the payment
' projections of a contract and spreads a measured amount over the contract's instalments in
' MedicoesPagamentos. The query methods set result columns, joins, filters and grouping on a data
' object and call Load, or hand raw SQL to loadDefaultView, and return the loaded object for
' callers to read through its recordset. The multi-row delete first lists the matching
' measurements with the eight-key ConsultarCustosMedicaoPorPL and then removes each one through
' the Boolean ExcluirMedicaoPLPorSI. CalcularValorMedicoesPagamentos takes its amount from
' RetornaValorMedido, while DistribuirValorMedicoesPagamentos receives it from the caller; both
' walk the instalments with the same fill-in-order loop.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Objetos
Imports Talledex.UAU.Comum.Interfaces
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Enum
Imports Talledex.UAU.Helpers

Partial Public Class GerProjecao
#Region "Propriedades Privadas"
#End Region

#Region "Propriedades Publicas"
#End Region

#Region "Construtor/Destruidor"
#End Region

#Region "Metodos de Gravacao"
#End Region

#Region "Métodos Publicos"
    ''' <summary>
    ''' Sums Valor_medpl per company, contract code, measurement number and projected measurement
    ''' date for the rows matching all eight keys. The inner join drops MedicaoPL rows that have no
    ''' MedicoesProjetadas row with the same company, contract code and measurement number.
    ''' </summary>
    Public Function ConsultarCustosMedicaoPorPL(empresa As Integer, obra As String, produto As Integer, contrato As Integer, item As String,
                                               servico As String, insumo As String, mes As DateTime) As MedicaoPL

        Try

            Dim medicao As MedicaoPL = New MedicaoPL()

            medicao.Query.AddResultColumn(MedicaoPL.ColumnNames.Empresa_medpl)
            medicao.Query.AddResultColumn(MedicaoPL.ColumnNames.CodCont_medpl)
            medicao.Query.AddResultColumn(MedicaoPL.ColumnNames.NumMed_medpl)
            medicao.Query.AddResultColumn(MedicoesProjetadas.ColumnNames.DataMed_medproj)
            ' Here the sum is exposed as ValorMedicao, unlike the other overloads, which name it
            ' Valor_medpl, so callers of this overload must read that alias. COALESCE turns a NULL
            ' sum into 0.
            medicao.Query.AddResultColumn("COALESCE(SUM(Valor_medpl),0)", "ValorMedicao")

            medicao.Joins.Add("MedicoesProjetadas", JoinParameter.enumJoinType.INNER)
            medicao.Joins("MedicoesProjetadas").Empresa_medpl.JoinColumn = MedicoesProjetadas.ColumnNames.Empresa_medproj
            medicao.Joins("MedicoesProjetadas").CodCont_medpl.JoinColumn = MedicoesProjetadas.ColumnNames.CodCont_medproj
            medicao.Joins("MedicoesProjetadas").NumMed_medpl.JoinColumn = MedicoesProjetadas.ColumnNames.Num_medproj

            medicao.Where.Empresa_medpl.Value = empresa
            medicao.Where.Empresa_medpl.Operator = WhereParameter.Operand.Equal
            medicao.Where.Obra_medpl.Value = obra
            medicao.Where.Obra_medpl.Operator = WhereParameter.Operand.Equal
            medicao.Where.Produto_medpl.Value = produto
            medicao.Where.Produto_medpl.Operator = WhereParameter.Operand.Equal
            medicao.Where.Contrato_medpl.Value = contrato
            medicao.Where.Contrato_medpl.Operator = WhereParameter.Operand.Equal
            medicao.Where.Item_medpl.Value = item
            medicao.Where.Item_medpl.Operator = WhereParameter.Operand.Equal
            medicao.Where.Serv_medpl.Value = servico
            medicao.Where.Serv_medpl.Operator = WhereParameter.Operand.Equal
            medicao.Where.Ins_medpl.Value = insumo
            medicao.Where.Ins_medpl.Operator = WhereParameter.Operand.Equal
            medicao.Where.Mes_medpl.Value = mes
            medicao.Where.Mes_medpl.Operator = WhereParameter.Operand.Equal

            ' DataMed_medproj must be grouped because it is selected next to an aggregate. SQL
            ' rejects a non-aggregated result column that is missing from GROUP BY.
            medicao.Query.AddGroupBy(MedicaoPL.ColumnNames.Empresa_medpl)
            medicao.Query.AddGroupBy(MedicaoPL.ColumnNames.CodCont_medpl)
            medicao.Query.AddGroupBy(MedicaoPL.ColumnNames.NumMed_medpl)
            medicao.Query.AddGroupBy(MedicoesProjetadas.ColumnNames.DataMed_medproj)

            medicao.Query.AddOrderBy(MedicaoPL.ColumnNames.Empresa_medpl, WhereParameter.Dir.ASC)
            medicao.Query.AddOrderBy(MedicaoPL.ColumnNames.CodCont_medpl, WhereParameter.Dir.ASC)
            medicao.Query.AddOrderBy(MedicaoPL.ColumnNames.NumMed_medpl, WhereParameter.Dir.ASC)

            medicao.Query.Load()

            Return medicao

        Catch ex As Exception

            ' A bare Throw rethrows the original exception unchanged, so the Try only passes
            ' errors on to the caller.
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Recupera todos os contratos e busca pelo insumo e mês
    ''' </summary>
    ''' <param name="empresa">Empresa. Sempre obrigatório</param>
    ''' <param name="obra">Obra. Sempre obrigatório</param>
    Public Function ConsultarCustosMedicaoPorPL(empresa As Integer, obra As String, insumo As String,
                                               mes As DateTime) As MedicaoPL

        ' This filter is narrower than the eight-key overload's because product, contract, item
        ' and service are left open. The rows therefore span every contract of the work that used
        ' the input in that month, with one row per company, contract code and measurement number.
        Try

            Dim medicao As MedicaoPL = New MedicaoPL()

            medicao.Query.AddResultColumn(MedicaoPL.ColumnNames.Empresa_medpl)
            medicao.Query.AddResultColumn(MedicaoPL.ColumnNames.CodCont_medpl)
            medicao.Query.AddResultColumn(MedicaoPL.ColumnNames.NumMed_medpl)
            medicao.Query.AddResultColumn("COALESCE(SUM(Valor_medpl),0)", "Valor_medpl")

            medicao.Where.Empresa_medpl.Value = empresa
            medicao.Where.Empresa_medpl.Operator = WhereParameter.Operand.Equal
            medicao.Where.Obra_medpl.Value = obra
            medicao.Where.Obra_medpl.Operator = WhereParameter.Operand.Equal
            medicao.Where.Ins_medpl.Value = insumo
            medicao.Where.Ins_medpl.Operator = WhereParameter.Operand.Equal
            medicao.Where.Mes_medpl.Value = mes
            medicao.Where.Mes_medpl.Operator = WhereParameter.Operand.Equal

            medicao.Query.AddGroupBy(MedicaoPL.ColumnNames.Empresa_medpl)
            medicao.Query.AddGroupBy(MedicaoPL.ColumnNames.CodCont_medpl)
            medicao.Query.AddGroupBy(MedicaoPL.ColumnNames.NumMed_medpl)

            medicao.Query.AddOrderBy(MedicaoPL.ColumnNames.Empresa_medpl, WhereParameter.Dir.ASC)
            medicao.Query.AddOrderBy(MedicaoPL.ColumnNames.CodCont_medpl, WhereParameter.Dir.ASC)
            medicao.Query.AddOrderBy(MedicaoPL.ColumnNames.NumMed_medpl, WhereParameter.Dir.ASC)

            medicao.Query.Load()

            Return medicao

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' The list is joined with commas and passed to dbo.fn_ListForTable with ',' as separator. Only
    ''' MedicaoPL rows whose Ins_medpl and Mes_medpl equal the function's Campo1 and Campo2 take
    ''' part.
    ''' </summary>
    Public Function ConsultarCustosMedicaoPorPL(empresa As Integer, obra As String, insumosEMeses As List(Of String)) As MedicaoPL
        Dim resp As MedicaoPL
        Dim medicaoPL As MedicaoPL = New MedicaoPL()

        Try
            ' Ins_medpl and Mes_medpl are grouped as well as selected, so each input and month
            ' gets its own sum per measurement. Single quotes in the joined list and in obra are
            ' doubled so they stay inside the quoted SQL literals; for example, obra O'1 is
            ' written as 'O''1'. empresa is an Integer and goes in unquoted.
            Dim sql As String = String.Format("SELECT [Empresa_medpl],
                           [CodCont_medpl],
                           [NumMed_medpl], Ins_medpl, Mes_medpl,
                           COALESCE(SUM(Valor_medpl), 0)  AS [Valor_medpl]
                    FROM   MedicaoPL
                    INNER JOIN dbo.fn_ListForTable('{0}', ',') AS flft
                    ON flft.Campo1 = MedicaoPl.Ins_medpl
                    AND flft.Campo2 = MedicaoPl.Mes_medpl
                    WHERE  [MedicaoPL].[Empresa_medpl] = {1}
                    AND [MedicaoPL].[Obra_medpl] = '{2}'
                    GROUP BY
                           [Empresa_medpl],
                           [CodCont_medpl],
                           [NumMed_medpl], Ins_medpl, Mes_medpl
                    ORDER BY
                           [Empresa_medpl]                ASC,
                           [CodCont_medpl]                ASC,
                           [NumMed_medpl]                 ASC", Replace(String.Join(",", insumosEMeses.ToArray()), "'", "''"), empresa, Replace(obra, "'", "''"))

            ' medicaoPL has no Where or Query settings, so the whole statement is the text built
            ' above.
            medicaoPL.loadDefaultView(sql)

            resp = medicaoPL
        Catch ex As Exception

            Throw

        End Try

        Return resp

    End Function

    ''' <summary>
    ''' Returns the total of Valor_medpl for one company and contract code, or 0 when no row
    ''' matches. Grouping by exactly the two filter columns yields at most one row.
    ''' </summary>
    Public Function ConsultarTotalMedicaoPLContrato(empresa As Integer, contrato As Integer) As Double

        Try
            Dim medicao As MedicaoPL = New MedicaoPL()

            With medicao
                .Query.AddResultColumn(MedicaoPL.ColumnNames.Empresa_medpl)
                .Query.AddResultColumn(MedicaoPL.ColumnNames.CodCont_medpl)
                .Query.AddResultColumn("COALESCE(SUM(Valor_medpl),0)", "Valor_medpl")

                .Where.Empresa_medpl.Value = empresa
                .Where.Empresa_medpl.Operator = WhereParameter.Operand.Equal
                .Where.CodCont_medpl.Value = contrato
                .Where.CodCont_medpl.Operator = WhereParameter.Operand.Equal

                .Query.AddGroupBy(MedicaoPL.ColumnNames.Empresa_medpl)
                .Query.AddGroupBy(MedicaoPL.ColumnNames.CodCont_medpl)
                .Query.Load()

                If Not medicao.UAURecordset.EOF Then
                    ' The SUM column was aliased Valor_medpl so that it can be read back by this
                    ' column name.
                    ConsultarTotalMedicaoPLContrato = CDbl(medicao.UAURecordset.Fields(MedicaoPL.ColumnNames.Valor_medpl).Value)
                Else
                    ConsultarTotalMedicaoPLContrato = 0
                End If

            End With

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Deletes the single MedicaoPL row identified by its full key, including contract code and
    ''' measurement number, and returns the Sucesso flag of ExcluirMedicaoPL.
    ''' </summary>
    Public Function ExcluirMedicaoPLPorSI(empresa As Integer, obra As String, produto As Integer, contrato As Integer, item As String,
                                          servico As String, insumo As String, mes As String, codigoCont As Integer, numeroMed As Integer) As Boolean
        Dim resp As Boolean

        Try
            ' The month arrives as text and DateTime.Parse reads it under the current culture, so
            ' it must be written in a form that culture accepts. CShort throws OverflowException
            ' for a company outside the Short range. The key goes to ConsultarMedicaoPLPorChave in
            ' that method's own order, with contract code and measurement number right after obra.
            Dim info As MedicaoPLInfo = ConsultarMedicaoPLPorChave(CShort(empresa), obra, codigoCont, numeroMed, insumo, servico, item, produto, contrato, DateTime.Parse(mes)).GetInfoData()

            resp = ExcluirMedicaoPL(info).Sucesso
        Catch ex As Exception

            Throw

        End Try

        Return resp

    End Function

    ''' <summary>
    ''' Deletes every measurement row for one company, work, product, contract, item, service, input
    ''' and month by listing the matching measurements and deleting each by its contract code and
    ''' measurement number. Sucesso becomes True once the loop ends, also when nothing matched, and
    ''' the Boolean result of each inner delete is not checked.
    ''' </summary>
    Public Function ExcluirMedicaoPLPorSI(Empresa_medpl As Short, Obra_medpl As String, Contrato_medpl As Integer, Ins_medpl As String, Serv_medpl As String,
                                          Item_medpl As String, Produto_medpl As Integer, Mes_medpl As DateTime) As ResultadoExecucao
        Dim resp As ResultadoExecucao
        Dim resultado As ResultadoExecucao = New ResultadoExecucao()
        resultado.Sucesso = False

        Try
            ' The arguments are reordered into the eight-key query's order, with product before
            ' contract and item, service and input after it. The month is converted to text and
            ' parsed back under the current culture before the query runs.
            Dim rs As UAUADODB.Recordset = ConsultarCustosMedicaoPorPL(Empresa_medpl, Obra_medpl, Produto_medpl, Contrato_medpl, Item_medpl, Serv_medpl, Ins_medpl, DateTime.Parse(CStr(Mes_medpl))).UAURecordset

            Do While Not rs.EOF
                ' Ten arguments with the month as a String select the Boolean overload, so this
                ' call does not recurse. Each pass reads CodCont_medpl and NumMed_medpl from the
                ' recordset that was loaded before any delete ran.
                ExcluirMedicaoPLPorSI(Empresa_medpl, Obra_medpl, Produto_medpl, Contrato_medpl, Item_medpl, Serv_medpl, Ins_medpl, CStr(Mes_medpl), CInt(rs.Fields("CodCont_medpl").Value), CInt(rs.Fields("NumMed_medpl").Value))
                rs.MoveNext()
            Loop

            resultado.Sucesso = True
            resp = resultado
        Catch ex As Exception

            Throw ex

        End Try

        Return resp

    End Function

    ''' <summary>
    ''' Lists each projected measurement of a contract with its instalments, each instalment's open
    ''' balance and its share of the surcharge. The surcharge total and the projected total are
    ''' fetched first because their values are written into the SQL as literals.
    ''' </summary>
    Public Function ConsultaProjecoesMedicaoContrato(Empresa As Integer, Contrato As Integer) As MedicoesProjetadas
        Dim resp As MedicoesProjetadas

        Try
            Dim projecoes As MedicoesProjetadas = New MedicoesProjetadas()
            Dim acrescimo As Double = ConsultarTotalAcrescimoPagamentosSIContrato(Empresa, Contrato)
            Dim totalProjetado As Double = ConsultarMedicoesTotalProjetado(Empresa, Contrato, True)

            With projecoes
                Dim pagamentos As MedicoesPagamentos = New MedicoesPagamentos()

                ' The join uses company, contract code and measurement number, and projected
                ' measurements that have no instalment row are dropped.
                .Joins.Add("MedicoesPagamentos", JoinParameter.enumJoinType.INNER)
                .Joins("MedicoesPagamentos").Empresa_medproj.JoinColumn = "Empresa_medpag"
                .Joins("MedicoesPagamentos").CodCont_medproj.JoinColumn = "CodCont_medpag"
                .Joins("MedicoesPagamentos").Num_medproj.JoinColumn = "NumMed_medpag"

                ' The filters apply to the joined MedicoesPagamentos columns, so they are built on
                ' a separate MedicoesPagamentos object and added to this query with
                ' AddWhereParemeter. MedicoesProjetadas itself gets no filter of its own.
                pagamentos.Where.Empresa_medpag.Operator = WhereParameter.Operand.Equal
                pagamentos.Where.Empresa_medpag.Value = Empresa
                .Query.AddWhereParemeter(pagamentos.Where.Empresa_medpag)
                pagamentos.Where.CodCont_medpag.Operator = WhereParameter.Operand.Equal
                pagamentos.Where.CodCont_medpag.Value = Contrato
                .Query.AddWhereParemeter(pagamentos.Where.CodCont_medpag)

                .Query.AddResultColumn("Num_medproj")
                .Query.AddResultColumn("DataMed_medproj")
                .Query.AddResultColumn("NumParc_medpag")
                .Query.AddResultColumn("DataPag_medpag")
                .Query.AddResultColumn("PorcParc_medpag")
                .Query.AddResultColumn("ValorParc_medpag")
                .Query.AddResultColumn("ValorMedido_medpag")
                ' The surcharge share of each instalment is its open balance divided by the
                ' contract's projected total, times the total surcharge, rounded to 2 decimals.
                ' Example: balance 1000, projected total 10000, surcharge 500 gives 50.00. Str
                ' always writes a period as the decimal separator, so the SQL literals do not
                ' depend on the culture. A zero surcharge or a zero projected total gives a share
                ' of 0.
                .Query.AddResultColumn("case when " & Str(acrescimo) & " = 0 or " & Str(totalProjetado) & " = 0 then 0 else CAST(((ValorParc_medpag - COALESCE(ValorMedido_medpag,0)) / " & Str(totalProjetado) & ") * " & Str(acrescimo) & " AS NUMERIC(18,2)) end ", "Acrescimo_medpag")
                ' The open balance is the instalment value minus the measured value, with NULL
                ' counted as 0. For example, 1000 with 400 measured gives 600.
                .Query.AddResultColumn("ValorParc_medpag - ISNULL(ValorMedido_medpag,0)", "SaldoProjecao")

                .Query.Load()
            End With

            resp = projecoes
        Catch ex As Exception

            Throw ex

        End Try

        Return resp

    End Function

    ''' <summary>
    ''' Totals ValorParc_Proc over the Parc_Proc rows of the company and work that have a
    ''' ParcProcMedicao row for the contract.
    ''' </summary>
    Public Function RetornaValorMedido(empresa As Integer, obra As String, contrato As Integer) As Double
        Dim valorMedido As Double

        Try
            Dim parcelas As Parc_Proc = New Parc_Proc()
            Dim parcelasMedicao As ParcProcMedicao = New ParcProcMedicao()

            parcelas.Joins.Add("ParcProcMedicao", JoinParameter.enumJoinType.INNER)
            parcelas.Joins("ParcProcMedicao").Empresa_proc.JoinColumn = "Empresa_Proc"
            parcelas.Joins("ParcProcMedicao").Num_Proc.JoinColumn = "Num_Proc"
            parcelas.Joins("ParcProcMedicao").NumParc_Proc.JoinColumn = "NumParc_Proc"

            parcelas.Where.Empresa_proc.Operator = WhereParameter.Operand.Equal
            parcelas.Where.Empresa_proc.Value = empresa
            parcelas.Where.Obra_Proc.Operator = WhereParameter.Operand.Equal
            parcelas.Where.Obra_Proc.Value = obra

            With parcelas
                ' The contract filter belongs to the joined ParcProcMedicao table and comes from a
                ' separate object. Its operator and value are set after it is added but before
                ' Load runs.
                .Query.AddWhereParemeter(parcelasMedicao.Where.Contrato_Proc)
                parcelasMedicao.Where.Contrato_Proc.Operator = WhereParameter.Operand.Equal
                parcelasMedicao.Where.Contrato_Proc.Value = contrato

                .Query.AddResultColumn("COALESCE(SUM(Parc_Proc.ValorParc_Proc),0)", "TotalMedicoes")
                .Query.Load()
            End With

            ' An aggregate without GROUP BY returns exactly one row, so the field is read without
            ' an EOF check. COALESCE makes it 0 when nothing matches.
            valorMedido = CDbl(parcelas.DefaultView.Fields("TotalMedicoes").Value)
        Catch ex As Exception

            Throw ex

        End Try

        Return valorMedido

    End Function

    ''' <summary>
    ''' Recomputes how much of each instalment of a contract counts as measured. It calls
    ''' AlterarMedicoesPagamentosZerarValorPagamento, takes the measured total from
    ''' RetornaValorMedido and fills the instalments in turn, each up to its open balance. For
    ''' example, with instalments of 300 and 500 and 600 measured, the first gets 300 (300 left),
    ''' the second gets 300 (0 left) and the loop stops. An amount larger than all open balances
    ''' leaves the rest unassigned and still returns Sucesso True.
    ''' </summary>
    Public Function CalcularValorMedicoesPagamentos(empresa As Integer, obra As String, contrato As Integer) As ResultadoExecucao
        Dim resp As ResultadoExecucao
        Dim pagamentos As MedicoesPagamentos = New MedicoesPagamentos()
        Dim valorMedido As Double
        Dim saldoParcela As Double
        Dim info As MedicoesPagamentosInfo = New MedicoesPagamentosInfo()
        Dim resultado As ResultadoExecucao = New ResultadoExecucao()
        resultado.Sucesso = False

        Try
            ' The contract is passed as text here but as an Integer to the queries below.
            AlterarMedicoesPagamentosZerarValorPagamento(CShort(empresa), CStr(contrato))

            pagamentos = ConsultarMedicoesPagamentosPorContrato(CShort(empresa), contrato)

            valorMedido = RetornaValorMedido(empresa, obra, contrato)

            ' When nothing was measured, the instalments stay as the earlier call left them and
            ' success is returned.
            If valorMedido = 0 Then
                resultado.Sucesso = True
                Return resultado
            End If

            Do While Not pagamentos.DefaultView.EOF

                ' The balance is the current row's instalment value minus its already measured
                ' value.
                saldoParcela = CDbl(pagamentos.DefaultView.Fields("ValorParc_medpag").Value - pagamentos.DefaultView.Fields("ValorMedido_medpag").Value)

                ' Rows with a zero or negative balance get nothing. When the balance exceeds the
                ' remaining amount, the row takes only that remainder, which then drops to 0.
                If saldoParcela > 0 Then
                    If saldoParcela > valorMedido Then
                        saldoParcela = valorMedido
                        valorMedido = 0
                    Else
                        valorMedido -= saldoParcela
                    End If

                    ' The row is copied into an info object, its measured value is raised by the
                    ' share, and the change is written back through AlterarMedicoesPagamentos.
                    info = pagamentos.GetInfoData()
                    info.ValorMedido_medpag = info.ValorMedido_medpag + saldoParcela
                    AlterarMedicoesPagamentos(info)
                End If

                If valorMedido = 0 Then
                    Exit Do
                End If

                ' The instalments are read again after each write, and the inner loop skips rows
                ' whose balance is now exactly 0. Each pass therefore starts at the first row
                ' still open, in the order ConsultarMedicoesPagamentosPorContrato returns.
                pagamentos = ConsultarMedicoesPagamentosPorContrato(CShort(empresa), contrato)

                Do While Not pagamentos.DefaultView.EOF AndAlso pagamentos.DefaultView.Fields("ValorParc_medpag").Value - pagamentos.DefaultView.Fields("ValorMedido_medpag").Value = 0
                    pagamentos.DefaultView.MoveNext()
                Loop

            Loop

            resultado.Sucesso = True
            resp = resultado
        Catch ex As Exception

            Throw ex

        End Try

        Return resp

    End Function

    ''' <summary>
    ''' Uses the same fill-in-order loop as CalcularValorMedicoesPagamentos but adds the caller's
    ''' amount on top of the stored measured values, without resetting them or calling
    ''' RetornaValorMedido. For example, with open balances of 200 and 700 and 500 to spread, the
    ''' first row gets 200 and the second 300.
    ''' </summary>
    Public Function DistribuirValorMedicoesPagamentos(empresa As Integer, obra As String, contrato As Integer, valorMedicoes As Double) As ResultadoExecucao
        Dim resp As ResultadoExecucao
        Dim pagamentos As MedicoesPagamentos = New MedicoesPagamentos()
        Dim saldoParcela As Double
        Dim info As MedicoesPagamentosInfo = New MedicoesPagamentosInfo()
        Dim resultado As ResultadoExecucao = New ResultadoExecucao()
        resultado.Sucesso = False

        Try
            pagamentos = ConsultarMedicoesPagamentosPorContrato(CShort(empresa), contrato)

            If valorMedicoes = 0 Then
                resultado.Sucesso = True
                Return resultado
            End If

            Do While Not pagamentos.DefaultView.EOF

                saldoParcela = CDbl(pagamentos.DefaultView.Fields("ValorParc_medpag").Value - pagamentos.DefaultView.Fields("ValorMedido_medpag").Value)

                If saldoParcela > 0 Then
                    ' A negative amount is smaller than any positive balance, so all of it goes to
                    ' the first open row, lowering that row's measured value, and then the loop
                    ' ends.
                    If saldoParcela > valorMedicoes Then
                        saldoParcela = valorMedicoes
                        valorMedicoes = 0
                    Else
                        valorMedicoes -= saldoParcela
                    End If

                    info = pagamentos.GetInfoData()
                    info.ValorMedido_medpag = info.ValorMedido_medpag + saldoParcela
                    AlterarMedicoesPagamentos(info)
                End If

                If valorMedicoes = 0 Then
                    Exit Do
                End If

                ' Re-reads the instalments as CalcularValorMedicoesPagamentos does, so each pass
                ' begins at the first row whose balance is not exactly 0.
                pagamentos = ConsultarMedicoesPagamentosPorContrato(CShort(empresa), contrato)

                Do While Not pagamentos.DefaultView.EOF AndAlso pagamentos.DefaultView.Fields("ValorParc_medpag").Value - pagamentos.DefaultView.Fields("ValorMedido_medpag").Value = 0
                    pagamentos.DefaultView.MoveNext()
                Loop

            Loop

            resultado.Sucesso = True
            resp = resultado
        Catch ex As Exception

            Throw ex

        End Try

        Return resp

    End Function

#End Region

End Class
