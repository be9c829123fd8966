' Splits a contract measurement's amount across monthly planning balances, and keeps per-instance
' caches for lookups used by the projection. The two CalcularCustoProjecaoMedicao overloads read
' the contract's planning links as a recordset. They load pending monthly balances once through
' RetonarSaldoSiPend. Each link's amount is then spent against those balances month by month,
' producing one MedicaoPLInfo per month touched. The balance list is shared across all recordset
' rows in a call, so balance consumed by earlier rows is not available to later rows. The Obter*
' methods share one pattern: build a key with GerarChave, return the dictionary entry if present,
' and otherwise query, store and return.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.CalculoParcelas.Helpers
Imports Talledex.UAU.CalculoParcelas.Repositorios
Imports Talledex.UAU.CalculoParcelas.Services
Imports Talledex.UAU.CalculoParcelas.Services.Interfaces
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Fiscal
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Repositorio
Imports UAUADODB


Partial Public Class GerProjecao

#Region "Metodos de suporte"

    ''' <summary>
    ''' The amount per link is its Saldo_ContPL times percentualMed, rounded to two decimals. An
    ''' empty list is returned when no link has a positive saldo, or when no month from dataMed's
    ''' month onward has a positive Preco_si. Any part of the amount left after the last month with
    ''' balance produces no row, so the sum of Valor_medpl can be less than the computed amount.
    ''' </summary>
    <ComVisible(False)>
    Public Function CalcularCustoProjecaoMedicao(empresa As Integer, contrato As Integer, numeromedicao As Integer, percentualMed As Double, dataMed As Date) As List(Of MedicaoPLInfo)
        Dim managerContratos As GerContratos = New GerContratos
        Dim lstOut As New List(Of MedicaoPLInfo)
        Dim auxOut As MedicaoPLInfo
        Dim valMed As Double
        Dim idxMesAtual As Integer
        Dim rsContPL As Recordset


        Try
            ' Each recordset row is one contract-to-planning link; its Obra, Produto, Contrato,
            ' Item, Serv and Ins fields are copied into every output row it produces.
            rsContPL = CType(managerContratos.ConsultarVinculosContratoComPL(empresa, contrato), BusinessEntity).UAURecordset
            ' Truncates the measurement date to the first day of its month, e.g. 17/03 becomes
            ' 01/03, so the month comparisons against PlMes_si below include the whole measurement
            ' month.
            dataMed = CDate("01/" & Format(dataMed, "MM/yyyy"))

            Dim lstSipend As List(Of SiPendInfo) = New List(Of SiPendInfo)
            ' Loaded once per call and changed in place: Preco_si values go down as amounts are
            ' allocated, and nothing here writes them back.
            lstSipend = RetonarSaldoSiPend(empresa, contrato)

            Do While Not rsContPL.EOF
                If CDbl(rsContPL.Fields("Saldo_ContPL").Value) > 0 Then
                    ' Rounded through Format to two decimals before use, e.g. saldo 1234.567 with
                    ' percentual 0.1 gives 123.4567, which is allocated as 123.46.
                    valMed = Format((CDbl(rsContPL.Fields("Saldo_ContPL").Value) * percentualMed), "###,###,###,###,##0.00")

                    'Pesquisar o primeiro mes Menot que o mes da medio  e for maior que a data da medicao
                    idxMesAtual = lstSipend.FindIndex(Function(m) Not m.PlMes_si < dataMed AndAlso m.Preco_si > 0)

                    ' FindIndex picks the first entry in list order whose month is on or after the
                    ' measurement month and still has balance. A result of -1 means no such month;
                    ' the block below then finds none either, and the link produces no rows.
                    If idxMesAtual >= 0 Then
                        auxOut = New MedicaoPLInfo
                        auxOut.Empresa_medpl = empresa
                        auxOut.Obra_medpl = rsContPL.Fields("Obra_ContPL").Value
                        auxOut.CodCont_medpl = contrato
                        auxOut.NumMed_medpl = numeromedicao
                        auxOut.Produto_medpl = rsContPL.Fields("Produto_ContPL").Value
                        auxOut.Contrato_medpl = rsContPL.Fields("Contrato_ContPL").Value
                        auxOut.Item_medpl = rsContPL.Fields("Item_ContPL").Value
                        auxOut.Serv_medpl = rsContPL.Fields("Serv_ContPL").Value
                        auxOut.Ins_medpl = rsContPL.Fields("Ins_ContPL").Value
                        auxOut.Mes_medpl = lstSipend(idxMesAtual).PlMes_si
                        ' Worked case: amount 250, first month balance 100, next month 300. This
                        ' branch is skipped, the first month gets a row of 100 and drops to 0, and
                        ' 150 is left to spread.
                        If lstSipend(idxMesAtual).Preco_si >= valMed Then
                            auxOut.Valor_medpl = valMed
                            lstSipend(idxMesAtual).Preco_si = lstSipend(idxMesAtual).Preco_si - valMed
                            valMed = 0
                        Else
                            auxOut.Valor_medpl = lstSipend(idxMesAtual).Preco_si
                            lstSipend(idxMesAtual).Preco_si = 0
                            valMed = valMed - auxOut.Valor_medpl
                        End If

                        lstOut.Add(auxOut)
                    End If

                    If valMed > 0 Then
                        ' Evaluated after the first allocation, so the month just emptied is
                        ' excluded by Preco_si > 0. Continuing the example, the next month (300)
                        ' gets a row of 150 and keeps 150 for later links.
                        Dim QueryListSiPend As List(Of SiPendInfo) = lstSipend.Where(Function(m) m.PlMes_si >= dataMed AndAlso m.Preco_si > 0).ToList

                        For Each _row As SiPendInfo In QueryListSiPend
                            auxOut = New MedicaoPLInfo
                            auxOut.Empresa_medpl = empresa
                            auxOut.Obra_medpl = rsContPL.Fields("Obra_ContPL").Value
                            auxOut.CodCont_medpl = contrato
                            auxOut.NumMed_medpl = numeromedicao
                            auxOut.Produto_medpl = rsContPL.Fields("Produto_ContPL").Value
                            auxOut.Contrato_medpl = rsContPL.Fields("Contrato_ContPL").Value
                            auxOut.Item_medpl = rsContPL.Fields("Item_ContPL").Value
                            auxOut.Serv_medpl = rsContPL.Fields("Serv_ContPL").Value
                            auxOut.Ins_medpl = rsContPL.Fields("Ins_ContPL").Value
                            auxOut.Mes_medpl = _row.PlMes_si
                            If _row.Preco_si >= valMed Then
                                auxOut.Valor_medpl = valMed
                                ' IndexOf finds the same SiPendInfo object held by the filtered
                                ' list, so this updates the shared balance that later links will
                                ' see.
                                lstSipend(lstSipend.IndexOf(_row)).Preco_si = _row.Preco_si - valMed
                                valMed = 0
                            Else
                                auxOut.Valor_medpl = _row.Preco_si
                                lstSipend(lstSipend.IndexOf(_row)).Preco_si = 0
                                valMed = valMed - auxOut.Valor_medpl
                            End If

                            lstOut.Add(auxOut)

                            ' Stops once the amount is covered, so later months keep their
                            ' balance.
                            If valMed <= 0 Then Exit For
                        Next
                    End If

                End If
                ' Links skipped for a zero or negative saldo still advance here; without MoveNext
                ' the loop would not end.
                rsContPL.MoveNext()
            Loop

            Return lstOut

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Uses the same month-by-month allocation as the percentage overload. Here every link matching
    ''' the product, planning contract, item, service and input filters receives the full valorMed
    ''' instead of a share of its own saldo; saldo only decides whether a link takes part.
    ''' </summary>
    <ComVisible(False)>
    Public Function CalcularCustoProjecaoMedicao(empresa As Integer, contrato As Integer, numeromedicao As Integer, valorMed As Double, dataMed As Date, produto As Integer, contratopl As Integer, item As String, servico As String, insumo As String, mes As Date) As List(Of MedicaoPLInfo)
        Dim managerContratos As GerContratos = New GerContratos
        Dim lstOut As New List(Of MedicaoPLInfo)
        Dim auxOut As MedicaoPLInfo
        Dim idxMesAtual As Integer
        Dim rsContPL As Recordset


        Try
            ' The extra arguments narrow the link query. If more than one row matches, valorMed is
            ' allocated once per row from the same shared balances.
            rsContPL = CType(managerContratos.ConsultarVinculosContratoComPL(empresa, contrato, produto, contratopl, item, servico, insumo), BusinessEntity).UAURecordset
            dataMed = CDate("01/" & Format(dataMed, "MM/yyyy"))

            Dim lstSipend As List(Of SiPendInfo) = New List(Of SiPendInfo)
            lstSipend = RetonarSaldoSiPend(empresa, contrato)

            Do While Not rsContPL.EOF
                If CDbl(rsContPL.Fields("Saldo_ContPL").Value) > 0 Then
                    ' Reset for each link, so a shortfall on one link does not reduce the amount
                    ' of the next.
                    Dim valMed As Double = valorMed

                    'Pesquisar o primeiro mes Menot que o mes da medio  e for maior que a data da medicao
                    idxMesAtual = lstSipend.FindIndex(Function(m) Not m.PlMes_si < dataMed AndAlso m.Preco_si > 0)

                    If idxMesAtual >= 0 Then
                        auxOut = New MedicaoPLInfo
                        auxOut.Empresa_medpl = empresa
                        auxOut.Obra_medpl = rsContPL.Fields("Obra_ContPL").Value
                        auxOut.CodCont_medpl = contrato
                        auxOut.NumMed_medpl = numeromedicao
                        auxOut.Produto_medpl = rsContPL.Fields("Produto_ContPL").Value
                        auxOut.Contrato_medpl = rsContPL.Fields("Contrato_ContPL").Value
                        auxOut.Item_medpl = rsContPL.Fields("Item_ContPL").Value
                        auxOut.Serv_medpl = rsContPL.Fields("Serv_ContPL").Value
                        auxOut.Ins_medpl = rsContPL.Fields("Ins_ContPL").Value
                        auxOut.Mes_medpl = lstSipend(idxMesAtual).PlMes_si
                        If lstSipend(idxMesAtual).Preco_si >= valMed Then
                            auxOut.Valor_medpl = valMed
                            lstSipend(idxMesAtual).Preco_si = lstSipend(idxMesAtual).Preco_si - valMed
                            valMed = 0
                        Else
                            auxOut.Valor_medpl = lstSipend(idxMesAtual).Preco_si
                            lstSipend(idxMesAtual).Preco_si = 0
                            valMed = valMed - auxOut.Valor_medpl
                        End If

                        lstOut.Add(auxOut)
                    End If

                    If valMed > 0 Then
                        ' As in the other overload, the month emptied just above is excluded
                        ' because its Preco_si is now 0.
                        Dim QueryListSiPend As List(Of SiPendInfo) = lstSipend.Where(Function(m) m.PlMes_si >= dataMed AndAlso m.Preco_si > 0).ToList

                        For Each _row As SiPendInfo In QueryListSiPend
                            auxOut = New MedicaoPLInfo
                            auxOut.Empresa_medpl = empresa
                            auxOut.Obra_medpl = rsContPL.Fields("Obra_ContPL").Value
                            auxOut.CodCont_medpl = contrato
                            auxOut.NumMed_medpl = numeromedicao
                            auxOut.Produto_medpl = rsContPL.Fields("Produto_ContPL").Value
                            auxOut.Contrato_medpl = rsContPL.Fields("Contrato_ContPL").Value
                            auxOut.Item_medpl = rsContPL.Fields("Item_ContPL").Value
                            auxOut.Serv_medpl = rsContPL.Fields("Serv_ContPL").Value
                            auxOut.Ins_medpl = rsContPL.Fields("Ins_ContPL").Value
                            auxOut.Mes_medpl = _row.PlMes_si
                            If _row.Preco_si >= valMed Then
                                auxOut.Valor_medpl = valMed
                                lstSipend(lstSipend.IndexOf(_row)).Preco_si = _row.Preco_si - valMed
                                valMed = 0
                            Else
                                auxOut.Valor_medpl = _row.Preco_si
                                lstSipend(lstSipend.IndexOf(_row)).Preco_si = 0
                                valMed = valMed - auxOut.Valor_medpl
                            End If

                            lstOut.Add(auxOut)
                            If valMed <= 0 Then Exit For
                        Next
                    End If

                End If
                rsContPL.MoveNext()
            Loop

            Return lstOut

        Catch ex As Exception
            Throw ex
        End Try

    End Function


    ''' <summary>
    ''' Builds an empty table with no rows. Callers fill rows whose values must match these column
    ''' types, e.g. Empresa_psi and Banco_psi are Short rather than Integer.
    ''' </summary>
    Public Function CriarDataTablePagamentosSI() As DataTable
        Dim dt As New DataTable("PagamentosSI")

        dt.Columns.Add("Empresa_psi", GetType(Short))
        dt.Columns.Add("Obra_psi", GetType(String))
        dt.Columns.Add("DataPgto_psi", GetType(Date))
        dt.Columns.Add("Valor_psi", GetType(Double))
        dt.Columns.Add("Ins_psi", GetType(String))
        dt.Columns.Add("PlMes_psi", GetType(Date))
        dt.Columns.Add("Sequencia_psi", GetType(Integer))
        dt.Columns.Add("Acresc_psi", GetType(Double))
        dt.Columns.Add("CodForn_psi", GetType(Integer))
        dt.Columns.Add("Banco_psi", GetType(Short))
        dt.Columns.Add("Conta_psi", GetType(String))
        dt.Columns.Add("CategMovFin_psi", GetType(String))
        dt.Columns.Add("CodCont_psi", GetType(Integer))
        dt.Columns.Add("NumPedReq_psi", GetType(Integer))

        Return dt
    End Function

#End Region

#Region "Cache"

    ''' <summary>
    ''' Key parts are the strings as passed, so "01" and "1" for the same company are separate
    ''' entries.
    ''' </summary>
    Public Function ObterMedicoesPagamentos(empresa As String, contrato As String, numeromedicao As Integer) As UAUrecordset
        Dim chave As String = GerarChave(empresa, contrato, numeromedicao)

        If _cacheMedicoesPagamentos.ContainsKey(chave) Then
            Dim rs = _cacheMedicoesPagamentos(chave)
            ' The cached recordset object is handed to every caller, so its cursor is rewound to
            ' the first row on each hit. MoveFirst is skipped on an empty recordset, where there
            ' is no row to move to.
            If rs.RecordCount > 0 Then
                rs.MoveFirst()
            End If

            Return rs
        End If

        Dim rst = CType(ConsultarMedicoesPagamentos(empresa, contrato, numeromedicao), BusinessEntity).UAURecordset
        _cacheMedicoesPagamentos(chave) = rst

        Return rst
    End Function

    Public Function ObterValorMedicao(empresa As String, contrato As String, numeromedicao As Integer, valorMedidoZero As Boolean) As Double
        ' valorMedidoZero is part of the key, so the true and false variants are queried and
        ' cached separately.
        Dim chave As String = GerarChave(empresa, contrato, numeromedicao, valorMedidoZero)

        If _cacheValorMedicao.ContainsKey(chave) Then
            Return _cacheValorMedicao(chave)
        End If

        Dim valorMedicao As Double = ConsultarMedicoesTotalProjetado(empresa, contrato, numeromedicao, valorMedidoZero)
        _cacheValorMedicao(chave) = valorMedicao

        Return valorMedicao
    End Function

    Public Function ObterValorTotal(empresa As String, contrato As String) As Double
        Dim chave As String = GerarChave(empresa, contrato)

        If _cacheValorTotal.ContainsKey(chave) Then
            Return _cacheValorTotal(chave)
        End If

        ' CInt runs only on a cache miss, so a non-numeric empresa or contrato fails here rather
        ' than at key building.
        Dim valorTotal As Double = ConsultarTotalMedicaoPLContrato(CInt(empresa), CInt(contrato))
        _cacheValorTotal(chave) = valorTotal

        Return valorTotal
    End Function

    Public Function ObterSaldoDescontoPorTipoVenc(empresa As String, codCont As String) As Recordset
        Dim chave As String = GerarChave(empresa, codCont)

        If _cacheDescontos.ContainsKey(chave) Then
            Dim rs = _cacheDescontos(chave)
            If rs.RecordCount > 0 Then
                rs.MoveFirst()
            End If

            Return rs
        End If

        Dim manager As New GerContratos
        Dim rst = manager.BuscarSaldoDescontoPorTipoVenc(empresa, codCont)
        _cacheDescontos(chave) = rst

        Return rst
    End Function

    Public Function ObterTipoVencimentoPorChave(chaveVencimento As String) As TipoVencInfo
        If _cacheTipoVencimento.ContainsKey(chaveVencimento) Then
            Return _cacheTipoVencimento(chaveVencimento)
        End If

        Dim info = CType(New GerTipoVencimento().ConsultarTipoVencimentoPorChave(chaveVencimento), _TipoVenc).GetInfoData()
        _cacheTipoVencimento(chaveVencimento) = info

        Return info
    End Function

    ''' <summary>
    ''' Uses a dictionary separate from ObterSaldoDescontoPorTipoVenc, so the same
    ''' company-and-contract key does not collide between the two lookups.
    ''' </summary>
    Public Function ObterSaldoDescontoPorCodigoServico(empresa As String, codCont As String) As Recordset
        Dim chave As String = GerarChave(empresa, codCont)

        If _cacheSaldoDesconto.ContainsKey(chave) Then
            Dim rs = _cacheSaldoDesconto(chave)
            If rs.RecordCount > 0 Then
                rs.MoveFirst()
            End If

            Return rs
        End If

        Dim manager As New GerContratos
        Dim rst = manager.BuscarSaldoDescontoPorCodigoServico(empresa, codCont)
        _cacheSaldoDesconto(chave) = rst

        Return rst
    End Function

    ''' <summary>
    ''' Resolves the supplier's city and loads the tax-discount parameters for the service and
    ''' cities. Those parameters can adjust the payment date before the full argument list becomes
    ''' the cache key. Only a cache miss calls GerCodigoServicos to compute the discounts.
    ''' </summary>
    Private Function ObterDescontoRetencaoImpostoCodigoServico(
            CodigoEmpresa As Integer,
            CodigoObra As String,
            CodigoPessoa As Integer,
            CodigoServico As Integer,
            TipoNotaFiscal As TipoNotaFiscais,
            ValorServico As Double,
            AnoVigente As String,
            DataMed As Date,
            DataPag As Date,
            CodigoCidade As Integer) As DescontoImpostoCodigoServicoFiscal()

        Dim codigoCidadeFornecedor = ObterCodigoCidadeFornecedor(CodigoPessoa)
        Dim parametrosRecset = ObterParametrosDescontoImposto(
                                    CodigoServico, codigoCidadeFornecedor, CodigoCidade)

        If parametrosRecset.RecordCount > 0 Then
            ' When parameters exist but none has TipoPgto = 1, the payment date is replaced by the
            ' measurement date. Two calls that differ only in DataPag then share one cache entry
            ' and one result.
            parametrosRecset.Filter = "TipoPgto = 1"

            If parametrosRecset.EOF Then
                DataPag = DataMed
            End If

            ' Clearing the filter matters because the recordset is cached and shared; a leftover
            ' filter would hide rows from the next caller.
            parametrosRecset.Filter = ""
        End If

        ' Built after the DataPag adjustment, so the key matches the arguments actually passed to
        ' the calculation. Every argument, including ValorServico, is part of the key, so any
        ' change in value creates a new entry.
        Dim chave As String = GerarChave(
                CodigoEmpresa, CodigoObra, CodigoPessoa, CodigoServico, TipoNotaFiscal, ValorServico,
                AnoVigente, DataMed, DataPag, CodigoCidade)

        If _cacheDescontoImposto.ContainsKey(chave) Then Return _cacheDescontoImposto(chave)

        Dim manager As New GerCodigoServicos
        Dim descImp = manager.CalcularDescontoRetencaoImpostoCodigoServico(
                    CodigoEmpresa, CodigoObra, CodigoPessoa, CodigoServico, TipoNotaFiscal, ValorServico, AnoVigente,
                    DataMed, DataPag, CodigoCidade)

        _cacheDescontoImposto(chave) = descImp

        Return descImp
    End Function

    Private Function ObterParametrosDescontoImposto(
            CodigoServico As Integer,
            codigoCidadeFornecedor As Integer,
            CodigoCidade As Integer) As Recordset

        Dim chave As String = GerarChave(CodigoServico, codigoCidadeFornecedor, CodigoCidade)

        If cacheParametrosDescontoImposto.ContainsKey(chave) Then
            Dim rs = cacheParametrosDescontoImposto(chave)
            If rs.RecordCount > 0 Then
                rs.MoveFirst()
            End If

            Return rs
        End If

        Dim manager As New GerCodigoServicos
        ' The query receives only whether the supplier has a city (a nonzero code), while the key
        ' keeps the full code. Different nonzero supplier cities are therefore cached separately
        ' even though their query arguments are the same.
        Dim rst = manager.ConsultarParametrosDescontoImposto(
            CodigoServico, codigoCidadeFornecedor <> 0, CodigoCidade, 0)

        cacheParametrosDescontoImposto(chave) = rst

        Return rst
    End Function

    ''' <summary>
    ''' Returns the city number from the supplier's main address, or 0 when NumCid_pend does not
    ''' parse as an integer. The 0 is cached too, so a failed lookup is not retried for that person.
    ''' </summary>
    Private Function ObterCodigoCidadeFornecedor(CodigoPessoa As Integer) As Integer
        Dim ValorCache As Integer

        Dim manager As New GerPessoas

        If cacheCidadeFornecedor.ContainsKey(CodigoPessoa) Then
            ValorCache = cacheCidadeFornecedor(CodigoPessoa)
        Else
            If Not Integer.TryParse(CType(manager.ConsultarEnderecoPorPessoaETipo(CodigoPessoa, PesEndereco.TipoEndereco.Principal), _PesEndereco) _
                   .GetInfoData().GetValueColumn("NumCid_pend"), ValorCache) Then ValorCache = 0

            cacheCidadeFornecedor(CodigoPessoa) = ValorCache
        End If

        Return ValorCache
    End Function

    ''' <summary>
    ''' Joins the parts in order with "|" between them, e.g. (1, "OB01", 5) gives "1|OB01|5". Dates
    ''' and doubles appear in their default text form.
    ''' </summary>
    Private Shared Function GerarChave(ParamArray parametros As Object()) As String
        Return String.Join("|", parametros)
    End Function

#End Region

End Class
