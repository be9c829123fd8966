''' <summary>
''' Rules of the contract measurements (table Medicoes).
''' </summary>
Public Class GerMedicao
    Implements IDisposable

    Private _configExcedentePorItem As ConfigGerais

    Public Sub New()
    End Sub

    ''' <summary>
    ''' configExcedentePorItem is the general setting WPermitirExcedentePorItemMedicao (ConfGeral)
    ''' when the caller has already read it; with Nothing it is read when needed.
    ''' </summary>
    Public Sub New(ByVal configExcedentePorItem As ConfigGerais)
        _configExcedentePorItem = configExcedentePorItem
    End Sub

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
            Dim configGerais As ConfigGerais = If(_configExcedentePorItem, geConfigUAU.ConsultarConfigGeraisPorChave("ConfGeral", "WPermitirExcedentePorItemMedicao"))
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
            cargo = objUsrLot.GetColumn(UsrLot.ColumnNames.Cargo_ul) & ""
        End If
    End Sub

    ''' <summary>
    ''' The municipal service code of the measurement (CodServicoNFSe_med); RowCount is 0 when there
    ''' is no such measurement.
    ''' </summary>
    Public Function ConsultarCodigoServicoMunicipioMedicao(ByVal empresa As Short, ByVal contrato As Integer, ByVal medicao As Integer) As Medicoes
        Dim objMedicoes As New Medicoes
        With objMedicoes
            .Where.Empresa_med.Value = empresa
            .Where.Contrato_med.Value = contrato
            .Where.Cod_med.Value = medicao
            .Query.AddResultColumn(Medicoes.ColumnNames.CodServicoNFSe_med)
            .Query.Load()
        End With
        Return objMedicoes
    End Function

    ''' <summary>
    ''' Writes the municipal service code of the measurement (CodServicoNFSe_med).
    ''' </summary>
    Public Sub AtualizarCodigoServicoMedicao(ByVal empresa As Short, ByVal contrato As Integer, ByVal medicao As Integer, ByVal codigoServico As String)
        Dim objMedicoes As New Medicoes
        Dim params As New System.Collections.Specialized.ListDictionary
        params.Add(Medicoes.Parameters.CodServicoNFSe_med, codigoServico)
        params.Add(Medicoes.Parameters.Empresa_med, empresa)
        params.Add(Medicoes.Parameters.Contrato_med, contrato)
        params.Add(Medicoes.Parameters.Cod_med, medicao)
        objMedicoes.ExecuteSql("UPDATE Medicoes SET CodServicoNFSe_med = @CodServicoNFSe_med " &
                               "WHERE Empresa_med = @Empresa_med AND Contrato_med = @Contrato_med AND Cod_med = @Cod_med", params)
    End Sub

    ''' <summary>
    ''' The discounts of the measurement (DescMedicao) with the rate and value of their contract item
    ''' discount and the kind of discount. tipoServMat other than 9 takes only the items of that kind
    ''' (TipoServMat_Itens); itensCont, when given, is the comma-separated list of the contract items
    ''' taken.
    ''' </summary>
    Public Function ConsultarDescMedicaoPorEmpresaContratoEMedicao(ByVal empresa As Short, ByVal contrato As Integer, ByVal medicao As Integer,
                                                                   Optional ByVal tipoServMat As Byte = 9, Optional ByVal itensCont As String = "") As DescMedicao
        Dim objDescMedicao As New DescMedicao
        Dim params As New System.Collections.Specialized.ListDictionary
        Dim sql As New System.Text.StringBuilder
        sql.Append("SELECT DescMedicao.Empresa_DescM, DescMedicao.Contrato_DescM, DescMedicao.CodMed_DescM, DescMedicao.CodDescI_DescM, DescMedicao.Item_DescM, ")
        sql.Append("DescItensContrato.Taxa_descI AS Taxa_DescI, DescMedicao.TaxaDescI_DescM, DescItensContrato.Valor_DescI, DescMedicao.Valor_DescM, ")
        sql.Append("ISNULL(DescontoContrato.GeraTributoSobreRetencao_DescCon, 0) AS GeraTributoSobreRetencao_DescCon, DescMedicao.Tipo_DescM AS TipoOrigem_DescM, DescontoContrato.Tipo_DescCon ")
        sql.Append("FROM DescMedicao ")
        sql.Append("INNER JOIN DescItensContrato ON DescItensContrato.Empresa_descI = DescMedicao.Empresa_DescM AND DescItensContrato.Contrato_descI = DescMedicao.Contrato_DescM ")
        sql.Append("AND DescItensContrato.Cod_descI = DescMedicao.CodDescI_DescM AND DescItensContrato.Item_descI = DescMedicao.Item_DescM ")
        sql.Append("INNER JOIN ItensContrato ON ItensContrato.Empresa_itens = DescMedicao.Empresa_DescM AND ItensContrato.Contrato_itens = DescMedicao.Contrato_DescM AND ItensContrato.Item_itens = DescMedicao.Item_DescM ")
        sql.Append("LEFT JOIN DescontoContrato ON DescontoContrato.Cod_DescCon = DescMedicao.CodDescI_DescM ")
        sql.Append("WHERE DescMedicao.Empresa_DescM = @Empresa_DescM AND DescMedicao.Contrato_DescM = @Contrato_DescM AND DescMedicao.CodMed_DescM = @CodMed_DescM")
        params.Add(DescMedicao.Parameters.Empresa_DescM, empresa)
        params.Add(DescMedicao.Parameters.Contrato_DescM, contrato)
        params.Add(DescMedicao.Parameters.CodMed_DescM, medicao)
        If tipoServMat <> 9 Then
            sql.Append(" AND ItensContrato.TipoServMat_Itens = @TipoServMat_Itens")
            params.Add(UAUADODBUtil.CriaADODBAParameter("@TipoServMat_Itens", SqlDbType.TinyInt), tipoServMat)
        End If
        If Not String.IsNullOrWhiteSpace(itensCont) Then
            Dim itens As New List(Of Integer)
            For Each item As String In itensCont.Split(","c)
                If item.Trim() = "" Then Continue For
                itens.Add(CInt(item.Trim()))
            Next
            If itens.Count > 0 Then sql.Append(" AND " & MetodosGerais.CondicaoEmLista("DescMedicao.Item_DescM", "Item_DescM", itens, SqlDbType.Int, 0, params))
        End If
        objDescMedicao.LoadFromSql(sql.ToString(), params)
        Return objDescMedicao
    End Function

#Region "IDisposable Support"
    Private disposedValue As Boolean

    Protected Overridable Sub Dispose(disposing As Boolean)
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub
#End Region
    ''' <summary>
    ''' The approvals the user gave to the measurement of the contract (AprovacaoMedicao); RowCount
    ''' is 0 when none.
    ''' </summary>
    Public Function ConsultarAprovacaoMedicaoPorUsuario(ByVal contrato As Integer, ByVal medicao As Integer, ByVal empresa As Short, ByVal usuario As String) As AprovacaoMedicao
        Dim objAprovacao As New AprovacaoMedicao
        With objAprovacao.Where
            .Empresa_apmed.Value = empresa
            .CodCont_apmed.Value = contrato
            .CodMed_apmed.Value = medicao
            .UsrAprov_apmed.Value = usuario
        End With
        objAprovacao.Query.Load("AND")
        Return objAprovacao
    End Function

    ''' <summary>
    ''' The items of the measurement of the contract (ItensMedicao).
    ''' </summary>
    Public Function ConsultarItensMedicaoPorEmpresaContratoEMedicao(ByVal empresa As Short, ByVal contrato As Integer, ByVal medicao As Integer) As ItensMedicao
        Dim objItens As New ItensMedicao
        With objItens.Where
            .Empresa_Item.Value = empresa
            .Contrato_Item.Value = contrato
            .CodMed_Item.Value = medicao
        End With
        objItens.Query.Load("AND")
        Return objItens
    End Function

    ''' <summary>
    ''' The measured items of the contract (ItensMedicao); medicao 0 for every measurement.
    ''' </summary>
    Public Function ConsultarItensMedicaoPorContrato(ByVal empresa As Short, ByVal contrato As Integer, ByVal medicao As Integer) As ItensMedicao
        Dim objItens As New ItensMedicao
        With objItens.Where
            .Empresa_Item.Value = empresa
            .Contrato_Item.Value = contrato
            If medicao <> 0 Then .CodMed_Item.Value = medicao
        End With
        objItens.Query.Load("AND")
        Return objItens
    End Function

    ''' <summary>
    ''' Deletes the advance value taken off in the measurement (AdContSiMed); True when done.
    ''' </summary>
    Public Function ExcluirAdContSiMed(ByVal info As AdContSiMedInfo) As Boolean
        Using objAdContSiMed As New AdContSiMed
            objAdContSiMed.Delete(info)
        End Using
        Return True
    End Function

    ''' <summary>
    ''' Saves the changes to the measurement (Medicoes).
    ''' </summary>
    Public Sub AtualizarMedicao(ByVal info As MedicoesInfo)
        Using objMedicoes As New Medicoes
            objMedicoes.Alter(info)
        End Using
    End Sub

    ''' <summary>
    ''' Records one approval of the measurement (AprovacaoMedicao).
    ''' </summary>
    Public Sub InsereAprovacaoMedicao(ByVal info As AprovacaoMedicaoInfo)
        Using objAprovacao As New AprovacaoMedicao
            objAprovacao.Insert(info)
        End Using
    End Sub

    ''' <summary>
    ''' The period of the measurement, written as the contract's is ("start a end"): from the
    ''' earliest start to the latest end of the contract's tracking entries (AcompExecContrato)
    ''' measured in it. An empty string when none is measured in it.
    ''' </summary>
    Public Function BuscarPeriodoMedicao(ByVal empresa As Short, ByVal contrato As Integer, ByVal medicao As Integer) As String
        Dim objAcomp As New AcompExecContrato
        Dim parametros As New System.Collections.Specialized.ListDictionary
        parametros.Add(AcompExecContrato.Parameters.Empresa_aec, empresa)
        parametros.Add(AcompExecContrato.Parameters.Contrato_aec, contrato)
        parametros.Add(AcompExecContrato.Parameters.CodMed_aec, medicao)
        objAcomp.LoadFromSql(String.Format("SELECT MIN(DtInicio_aec) AS DtInicio_aec, MAX(DtFim_aec) AS DtFim_aec FROM AcompExecContrato " &
                                           "WHERE Empresa_aec = {0} AND Contrato_aec = {1} AND CodMed_aec = {2}",
                                           AcompExecContrato.Parameters.Empresa_aec.Name, AcompExecContrato.Parameters.Contrato_aec.Name,
                                           AcompExecContrato.Parameters.CodMed_aec.Name), parametros)
        If objAcomp.RowCount = 0 OrElse IsDBNull(objAcomp.GetColumn("DtInicio_aec")) OrElse IsDBNull(objAcomp.GetColumn("DtFim_aec")) Then Return ""
        Return CStr(objAcomp.GetColumn("DtInicio_aec")) & " a " & CStr(objAcomp.GetColumn("DtFim_aec"))
    End Function

    ''' <summary>
    ''' Changes the value of the advance linked to the measurement (VincAdiantMedicao): set to,
    ''' added to or taken from it by tipoAtualizacao.
    ''' </summary>
    Public Function AtualizarVincAdiantMedicao(ByVal empresa As Short, ByVal contrato As Integer, ByVal medicao As Integer, ByVal numeroAdiantamento As Integer,
                                               ByVal valor As Double, ByVal tipoAtualizacao As GerSiAprovada.TipoAtualizacao) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim parametros As New System.Collections.Specialized.ListDictionary
        Dim novoValor As String = "@Valor"
        Select Case tipoAtualizacao
            Case GerSiAprovada.TipoAtualizacao.somarValor
                novoValor = "Valor_AdMed + @Valor"
            Case GerSiAprovada.TipoAtualizacao.subtrairValor
                novoValor = "Valor_AdMed - @Valor"
        End Select
        parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Valor", SqlDbType.Float), valor)
        parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Empresa", SqlDbType.SmallInt), empresa)
        parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Contrato", SqlDbType.Int), contrato)
        parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Medicao", SqlDbType.Int), medicao)
        parametros.Add(UAUADODBUtil.CriaADODBAParameter("@NumAdiant", SqlDbType.Int), numeroAdiantamento)
        Using objVinc As New VincAdiantMedicao
            objVinc.ExecuteSql("UPDATE VincAdiantMedicao SET Valor_AdMed = " & novoValor &
                               " WHERE Empresa_AdMed = @Empresa AND Contrato_AdMed = @Contrato AND CodMed_AdMed = @Medicao AND NumAdiant_AdMed = @NumAdiant", parametros)
        End Using
        resultado.Sucesso = True
        Return resultado
    End Function

    ''' <summary>
    ''' Deletes the advance links of the measurement (VincAdiantMedicao) whose value is zero.
    ''' </summary>
    Public Function ExcluirVincAdiantMedicaoZerado(ByVal empresa As Short, ByVal contrato As Integer, ByVal medicao As Integer) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim parametros As New System.Collections.Specialized.ListDictionary
        parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Empresa", SqlDbType.SmallInt), empresa)
        parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Contrato", SqlDbType.Int), contrato)
        parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Medicao", SqlDbType.Int), medicao)
        Using objVinc As New VincAdiantMedicao
            objVinc.ExecuteSql("DELETE FROM VincAdiantMedicao WHERE Empresa_AdMed = @Empresa AND Contrato_AdMed = @Contrato AND CodMed_AdMed = @Medicao AND Valor_AdMed = 0", parametros)
        End Using
        resultado.Sucesso = True
        Return resultado
    End Function

End Class
