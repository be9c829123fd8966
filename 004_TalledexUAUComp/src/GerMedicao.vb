Imports Talledex.UAU.Repositorio

''' <summary>
''' Rules of the contract measurements (table Medicoes).
''' </summary>
Public Class GerMedicao
    Implements IDisposable

    ''' <summary>
    ''' Loads the measurement of the given company, contract and number; RowCount is 0 when there is none.
    ''' </summary>
    Public Function ConsultarMedicaoPorChave(ByVal empresa As Short, ByVal contrato As Integer, ByVal medicao As Integer) As Medicoes
        Dim objMedicoes As New Medicoes
        objMedicoes.LoadByPrimaryKey(medicao, contrato, empresa)
        Return objMedicoes
    End Function

    ''' <summary>
    ''' True when the contract has no measurement numbered above the given one.
    ''' </summary>
    Public Function VerificaUltimaMedicaoContrato(ByVal empresa As Short, ByVal contrato As Integer, ByVal medicao As Integer) As Boolean
        Dim objMedicoes As New Medicoes
        With objMedicoes.Where
            .Empresa_med.Value = empresa
            .Contrato_med.Value = contrato
            .Cod_med.Value = medicao
            .Cod_med.Operator = WhereParameter.Operand.GreaterThan
        End With
        objMedicoes.Query.AddResultColumn(Medicoes.ColumnNames.Cod_med)
        objMedicoes.Query.Load("AND")
        Return objMedicoes.RowCount = 0
    End Function

    ''' <summary>
    ''' The approvals recorded for the measurement.
    ''' </summary>
    Public Function ConsultaAprovacaoMedicao(ByVal empresa As Short, ByVal contrato As Integer, ByVal medicao As Integer) As AprovacaoMedicao
        Dim objAprov As New AprovacaoMedicao
        With objAprov.Where
            .Empresa_apmed.Value = empresa
            .CodCont_apmed.Value = contrato
            .CodMed_apmed.Value = medicao
        End With
        objAprov.Query.Load("AND")
        Return objAprov
    End Function

    ''' <summary>
    ''' The measured inputs of one contract item in the measurement.
    ''' </summary>
    Public Function ConsultarItensMedicaoPorItemCont(ByVal empresa As Short, ByVal contrato As Integer, ByVal medicao As Integer, ByVal itemContrato As Short) As ItensMedicao
        Dim objItens As New ItensMedicao
        With objItens.Where
            .Empresa_Item.Value = empresa
            .Contrato_Item.Value = contrato
            .CodMed_Item.Value = medicao
            .ItensCont_Item.Value = itemContrato
        End With
        objItens.Query.Load("AND")
        Return objItens
    End Function

    ''' <summary>
    ''' The measured inputs of the measurement whose total (Total_Item) is above the balance of their
    ''' contract item (ItensContrato.SaldoMedicao_Itens). The last argument does not filter.
    ''' </summary>
    Public Function ConsultarItensMedicaoComValorExcedente(ByVal empresa As Short, ByVal contrato As Integer, ByVal medicao As Integer, ByVal opcao As Boolean) As ItensMedicao
        Dim objItens As New ItensMedicao
        Dim parametros As New System.Collections.Specialized.ListDictionary
        Dim strSQL As New System.Text.StringBuilder
        With parametros
            .Add(ItensMedicao.Parameters.Empresa_Item, empresa)
            .Add(ItensMedicao.Parameters.Contrato_Item, contrato)
            .Add(ItensMedicao.Parameters.CodMed_Item, medicao)
        End With
        With strSQL
            .Append("SELECT ItensMedicao.* FROM ItensMedicao INNER JOIN ItensContrato ")
            .Append("ON Empresa_itens = Empresa_Item AND Contrato_itens = Contrato_Item AND Item_itens = ItensCont_Item ")
            .AppendFormat("WHERE Empresa_Item = {0} AND Contrato_Item = {1} ", ItensMedicao.Parameters.Empresa_Item.Name, ItensMedicao.Parameters.Contrato_Item.Name)
            .AppendFormat("AND CodMed_Item = {0} AND Total_Item > SaldoMedicao_Itens", ItensMedicao.Parameters.CodMed_Item.Name)
        End With
        objItens.LoadFromSql(strSQL.ToString, parametros)
        Return objItens
    End Function

    ''' <summary>
    ''' The advance links (AdContSiMed) of one measured input of the contract item in the measurement.
    ''' </summary>
    Public Function ConsultarSiAdiantamentoMedicaoPorItemMedicao(ByVal empresa As Short, ByVal contrato As Integer, ByVal medicao As Integer,
                                                                 ByVal insumo As String, ByVal itemContrato As Short) As AdContSiMed
        Dim objAdContSiMed As New AdContSiMed
        With objAdContSiMed.Where
            .Empresa_AdSiMed.Value = empresa
            .Contrato_AdSiMed.Value = contrato
            .CodMed_AdSiMed.Value = medicao
            .InsMed__AdSiMed.Value = insumo
            .ItemContrato_AdSiMed.Value = itemContrato
        End With
        objAdContSiMed.Query.Load("AND")
        Return objAdContSiMed
    End Function

    Public Sub ExcluirVincAdiantMedicaoPorChave(ByVal empresa As Short, ByVal contrato As Integer, ByVal numAdiant As Integer, ByVal medicao As Integer)
        Dim objVinc As New VincAdiantMedicao
        objVinc.Delete(medicao, contrato, empresa, numAdiant)
    End Sub

    ''' <summary>
    ''' Deletes the measurement's installment links; a processo or parcela of 0 takes every
    ''' process or installment of the measurement.
    ''' </summary>
    Public Function ExcluirParcProcMedicao(ByVal empresa As Short, ByVal contrato As Integer, ByVal medicao As Integer, ByVal processo As Integer, ByVal parcela As Integer) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim objParc As New ParcProcMedicao
        With objParc
            .Where.Empresa_Proc.Value = empresa
            .Where.Contrato_Proc.Value = contrato
            .Where.CodMed_Proc.Value = medicao
            If processo <> 0 Then .Where.Num_Proc.Value = processo
            If parcela <> 0 Then .Where.NumParc_Proc.Value = parcela
            .Query.DeleteFromQuery("AND")
        End With
        resultado.Sucesso = True
        Return resultado
    End Function

    Public Sub GravarParcProcMedicao(ByVal parcela As ParcProcMedicaoInfo)
        Dim objParc As New ParcProcMedicao
        objParc.Insert(parcela)
    End Sub

    ''' <summary>
    ''' When the general setting WPermitirExcedentePorItemMedicao allows it, writes on each advance
    ''' link of the measured inputs above their contract item balance the part of its value that the
    ''' input's total no longer covers (links in NumAdiantVinc_AdSiMed order), and returns the sum of
    ''' those parts; 0 otherwise.
    ''' </summary>
    Public Function GravarExcedenteItensMedicao(ByVal codigoEmpresa As Integer, ByVal numeroContrato As Integer, ByVal codigoMedicao As Integer) As Double
        Dim itensMedicao As ItensMedicao
        Dim adContSiMedicao As AdContSiMed
        Dim valorAExcederAdiantamento As Double
        Dim valorDisponivelItem As Double
        Dim valorTotalItensExcedido As Double = 0

        Using geConfigUAU As New GerConfiguracoesUAU
            Dim configGerais As ConfigGerais = geConfigUAU.ConsultarConfigGeraisPorChave("ConfGeral", "WPermitirExcedentePorItemMedicao")
            If configGerais.RowCount = 0 OrElse configGerais.Valor_cfg = "Nao" Then
                Return valorTotalItensExcedido
            End If
        End Using

        itensMedicao = ConsultarItensMedicaoComValorExcedente(codigoEmpresa, numeroContrato, codigoMedicao, False)
        If itensMedicao.RowCount = 0 Then
            Return valorTotalItensExcedido
        End If

        Do Until itensMedicao.DefaultView.EOF()
            valorDisponivelItem = itensMedicao.Total_Item

            adContSiMedicao = ConsultarSiAdiantamentoMedicaoPorItemMedicao(codigoEmpresa, numeroContrato, codigoMedicao, itensMedicao.Ins_Item, itensMedicao.ItensCont_Item)
            adContSiMedicao.DefaultView.Sort = "NumAdiantVinc_AdSiMed"

            Do Until adContSiMedicao.DefaultView.EOF()
                If adContSiMedicao.Valor_AdSiMed > valorDisponivelItem Then
                    valorAExcederAdiantamento = adContSiMedicao.Valor_AdSiMed - valorDisponivelItem
                    valorDisponivelItem = 0
                Else
                    valorAExcederAdiantamento = 0
                    valorDisponivelItem = valorDisponivelItem - adContSiMedicao.Valor_AdSiMed
                End If

                valorTotalItensExcedido = valorTotalItensExcedido + valorAExcederAdiantamento

                adContSiMedicao.ValorExcedente_AdSiMed = Math.Round(valorAExcederAdiantamento, 2, MidpointRounding.AwayFromZero)
                adContSiMedicao.Alter(adContSiMedicao.GetInfoData)

                adContSiMedicao.MoveNext()
            Loop

            itensMedicao.MoveNext()
        Loop

        Return valorTotalItensExcedido
    End Function

    ''' <summary>
    ''' Fills the department and role of the user from UsrLot: the first department of the user
    ''' when departamento is empty, otherwise the user's role in that department. Both stay as
    ''' they are when the user has no such row.
    ''' </summary>
    Public Sub RetornarDeptoCargoUsuario(ByVal usuario As String, ByRef departamento As String, ByRef cargo As String)
        Dim objUsrLot As New UsrLot
        With objUsrLot.Where
            .User_ul.Value = usuario
            If If(departamento, "") <> "" Then .Depto_ul.Value = departamento
        End With
        objUsrLot.Query.AddOrderBy(UsrLot.ColumnNames.Depto_ul, WhereParameter.Dir.ASC)
        objUsrLot.Query.Load("AND")
        If objUsrLot.RowCount > 0 Then
            departamento = CStr(objUsrLot.GetColumn(UsrLot.ColumnNames.Depto_ul))
            cargo = CStr(objUsrLot.GetColumn(UsrLot.ColumnNames.Cargo_ul) & "")
        End If
    End Sub

#Region "IDisposable Support"
    Private disposedValue As Boolean

    Protected Overridable Sub Dispose(disposing As Boolean)
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub
#End Region
End Class
