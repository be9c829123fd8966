Imports Talledex.UAU.Repositorio

''' <summary>
''' Rules of the service contracts (table Contratos).
''' </summary>
Partial Public Class GerContratos
    Implements IDisposable

    ''' <summary>
    ''' Loads the contract of the given company and number; RowCount is 0 when there is none.
    ''' </summary>
    Public Function ConsultarContratoPorChave(ByVal empresa As Short, ByVal contrato As Integer) As Contratos
        Dim objContratos As New Contratos
        objContratos.LoadByPrimaryKey(contrato, empresa)
        Return objContratos
    End Function

    ''' <summary>
    ''' Every contract with its company: Codigo_emp, Desc_emp, Cod_cont and Objeto_cont.
    ''' </summary>
    Public Function ConsultarContratoComEmpresas() As Contratos
        Dim objContratos As New Contratos
        objContratos.LoadFromSql("SELECT Empresas.Codigo_emp, Empresas.Desc_emp, Contratos.Cod_cont, Contratos.Objeto_cont FROM Contratos " &
                                 "INNER JOIN Empresas ON Codigo_emp = Empresa_cont")
        Return objContratos
    End Function

    ''' <summary>
    ''' Kind of an addition or discount on a process (0 addition, 1 discount).
    ''' </summary>
    Public Enum TipoAcresDesc
        Acrescimo = 0
        Desconto = 1
    End Enum

    ''' <summary>
    ''' Which decimal places ObterCasasDecimaisDoContrato returns: 0 the general configuration, the
    ''' others (the screens that ask) the contract's own (CasaDecQtde_Cont, CasaDecPreco_Cont).
    ''' </summary>
    Public Enum TipoConfigCasasDecimais
        Geral = 0
        Contrato = 1
        ContItem = 2
        MEDS = 3
        TipoMedicao = 4
        Preco = 5
        Aplicacao = 6
        Quantidade = 7
        ContPlan_Medicoes = 8
        ContratosCadastrados = 9
        Medicao = 10
        OutrosPercentuais = 11
        Valor = 12
        intConfigCasasDecimaisDoContrato = 13
    End Enum

    ''' <summary>
    ''' Decimal places of quantity and price. For any kind but Geral (the contract's own screens),
    ''' the contract's columns answer; a column the contract leaves empty (or a contract that is
    ''' not found) keeps the general value.
    ''' </summary>
    Public Function ObterCasasDecimaisDoContrato(ByVal tipoConfig As TipoConfigCasasDecimais, ByVal empresa As Short, ByVal contrato As Integer) As CasaDecimal
        Dim casaDecimal As CasaDecimal = New GerConfiguracoesUAU().ObterConfiguracaoDeCasasDecimais()
        If tipoConfig = TipoConfigCasasDecimais.Geral Then Return casaDecimal

        Dim objContratos As Contratos = ConsultarContratoPorChave(empresa, contrato)
        If objContratos.RowCount > 0 Then
            If Not objContratos.IsColumnNull("CasaDecQtde_Cont") Then casaDecimal.Qtde = objContratos.CasaDecQtde_Cont
            If Not objContratos.IsColumnNull("CasaDecPreco_Cont") Then casaDecimal.Preco = objContratos.CasaDecPreco_Cont
        End If
        Return casaDecimal
    End Function

    ''' <summary>
    ''' The items of the contract that stand for the given service.
    ''' </summary>
    Public Function ConsultarItensContratoPorServ_Itens(ByVal empresa As Short, ByVal contrato As Integer, ByVal servico As String) As ItensContrato
        Dim objItens As New ItensContrato
        With objItens.Where
            .Empresa_itens.Value = empresa
            .Contrato_itens.Value = contrato
            .Serv_itens.Value = servico
        End With
        objItens.Query.Load("AND")
        Return objItens
    End Function

    ''' <summary>
    ''' The contract advances paid by the process of the work.
    ''' </summary>
    Public Function ConsultarAdiantamentoContrato(ByVal empresa As Short, ByVal obra As String, ByVal processo As Integer) As AdiantamentoContrato
        Dim objAdiant As New AdiantamentoContrato
        With objAdiant.Where
            .Empresa_AdCont.Value = empresa
            .Obra_AdCont.Value = obra
            .NumProc_AdCont.Value = processo
        End With
        objAdiant.Query.Load("AND")
        Return objAdiant
    End Function

    ''' <summary>
    ''' The contract advances paid by the process, each with its contract's Objeto_cont.
    ''' </summary>
    Public Function ConsultarContratoPorProcessoAdiantamento(ByVal empresa As Short, ByVal obra As String, ByVal processo As Integer) As AdiantamentoContrato
        Dim objAdiant As New AdiantamentoContrato
        Dim params As New System.Collections.Specialized.ListDictionary
        params.Add(AdiantamentoContrato.Parameters.Empresa_AdCont, empresa)
        params.Add(AdiantamentoContrato.Parameters.Obra_AdCont, obra)
        params.Add(AdiantamentoContrato.Parameters.NumProc_AdCont, processo)
        objAdiant.LoadFromSql("SELECT AdiantamentoContrato.*, Contratos.Objeto_cont FROM AdiantamentoContrato " &
                              "INNER JOIN Contratos ON Empresa_cont = Empresa_AdCont AND Cod_cont = Contrato_AdCont " &
                              "WHERE Empresa_AdCont = @Empresa_AdCont AND Obra_AdCont = @Obra_AdCont AND NumProc_AdCont = @NumProc_AdCont", params)
        Return objAdiant
    End Function

    ''' <summary>
    ''' The next advance number of the contract: one above the highest, 1 for the first.
    ''' </summary>
    Public Function RetornaProxNumAdiant(ByVal empresa As Short, ByVal contrato As Integer) As Integer
        Dim objAdiant As New AdiantamentoContrato
        Dim params As New System.Collections.Specialized.ListDictionary
        params.Add(AdiantamentoContrato.Parameters.Empresa_AdCont, empresa)
        params.Add(AdiantamentoContrato.Parameters.Contrato_AdCont, contrato)
        objAdiant.LoadFromSql("SELECT COALESCE(MAX(Num_AdCont), 0) + 1 AS ProxNum FROM AdiantamentoContrato " &
                              "WHERE Empresa_AdCont = @Empresa_AdCont AND Contrato_AdCont = @Contrato_AdCont", params)
        Return CInt(objAdiant.GetColumn("ProxNum"))
    End Function

    Public Sub GravarAdiantamento(ByVal adiantamento As AdiantamentoContratoInfo)
        Dim objAdiant As New AdiantamentoContrato
        objAdiant.Insert(adiantamento)
    End Sub

    ''' <summary>
    ''' The planning links of the contract (ContratoPl rows whose CodCont_ContPl is the contract).
    ''' </summary>
    Public Function ConsultarContratoPl(ByVal empresa As Short, ByVal contrato As Integer) As ContratoPl
        Dim objContratoPl As New ContratoPl
        With objContratoPl.Where
            .Empresa_ContPl.Value = empresa
            .CodCont_ContPl.Value = contrato
        End With
        objContratoPl.Query.Load("AND")
        Return objContratoPl
    End Function

    ''' <summary>
    ''' The planning links of the contract made item by item (ItensContPl rows whose ContratoServ_icp is the contract).
    ''' </summary>
    Public Function ConsultarVinculoContratoPorItemAoPlanejamentoPorContrato(ByVal empresa As Short, ByVal obra As String, ByVal contrato As Integer) As ItensContPl
        Dim objItensContPl As New ItensContPl
        With objItensContPl.Where
            .Empresa_icp.Value = empresa
            .Obra_icp.Value = obra
            .ContratoServ_icp.Value = contrato
        End With
        objItensContPl.Query.Load("AND")
        Return objItensContPl
    End Function

    ''' <summary>
    ''' The planning links of the contract (ContratoPl rows whose CodCont_ContPl is the contract) with
    ''' their balance Saldo_ContPL (linked less approved value). A product or planning contract of 0
    ''' and an empty item, service or input are not filtered.
    ''' </summary>
    Public Function ConsultarVinculosContratoComPL(ByVal empresa As Short, ByVal contrato As Integer, Optional ByVal produto As Integer = 0,
                                                   Optional ByVal contratoPlanejamento As Integer = 0, Optional ByVal item As String = "",
                                                   Optional ByVal servico As String = "", Optional ByVal insumo As String = "") As ContratoPl
        Dim objContratoPl As New ContratoPl
        Dim params As New System.Collections.Specialized.ListDictionary
        Dim sql As String = "SELECT ContratoPl.*, COALESCE(ValorVinc_ContPl, 0) - COALESCE(ValorAprov_ContPl, 0) AS Saldo_ContPL FROM ContratoPl " &
                            "WHERE Empresa_ContPl = @Empresa_ContPl AND CodCont_ContPl = @CodCont_ContPl"
        params.Add(ContratoPl.Parameters.Empresa_ContPl, empresa)
        params.Add(ContratoPl.Parameters.CodCont_ContPl, contrato)
        If produto <> 0 Then
            sql &= " AND Produto_ContPl = @Produto_ContPl"
            params.Add(ContratoPl.Parameters.Produto_ContPl, produto)
        End If
        If contratoPlanejamento <> 0 Then
            sql &= " AND Contrato_ContPl = @Contrato_ContPl"
            params.Add(ContratoPl.Parameters.Contrato_ContPl, contratoPlanejamento)
        End If
        If item <> "" Then
            sql &= " AND Item_ContPl = @Item_ContPl"
            params.Add(ContratoPl.Parameters.Item_ContPl, item)
        End If
        If servico <> "" Then
            sql &= " AND Serv_ContPl = @Serv_ContPl"
            params.Add(ContratoPl.Parameters.Serv_ContPl, servico)
        End If
        If insumo <> "" Then
            sql &= " AND Ins_ContPl = @Ins_ContPl"
            params.Add(ContratoPl.Parameters.Ins_ContPl, insumo)
        End If
        objContratoPl.LoadFromSql(sql, params)
        Return objContratoPl
    End Function

    Public Function ConsultarContratoPlPorChave(ByVal empresa As Short, ByVal obra As String, ByVal numContrato As Integer, ByVal produto As Integer,
                                                ByVal contratoPl As Integer, ByVal item As String, ByVal servico As String, ByVal insumo As String) As ContratoPl
        Dim objContratoPl As New ContratoPl
        objContratoPl.LoadByPrimaryKey(numContrato, contratoPl, empresa, insumo, item, obra, produto, servico)
        Return objContratoPl
    End Function

    ''' <summary>
    ''' The planned amount linked to contracts (sum of ValorVinc_ContPl) of one planning entry, only
    ''' of the contract numContratoVinc when it is above 0; 0 when none.
    ''' </summary>
    Public Function BuscarVerbaEmContrato(ByVal empresa As Short, ByVal obra As String, ByVal servico As String, ByVal insumo As String,
                                          ByVal item As String, ByVal contrato As Integer, ByVal produto As Integer, ByVal numContratoVinc As Integer) As Double
        Dim objContratoPl As New ContratoPl
        Dim params As New System.Collections.Specialized.ListDictionary
        Dim sql As String = "SELECT COALESCE(SUM(ValorVinc_ContPl), 0) AS Total FROM ContratoPl " &
                            "WHERE Empresa_ContPl = @Empresa_ContPl AND Obra_ContPl = @Obra_ContPl AND Serv_ContPl = @Serv_ContPl AND Ins_ContPl = @Ins_ContPl " &
                            "AND Item_ContPl = @Item_ContPl AND Contrato_ContPl = @Contrato_ContPl AND Produto_ContPl = @Produto_ContPl"
        params.Add(ContratoPl.Parameters.Empresa_ContPl, empresa)
        params.Add(ContratoPl.Parameters.Obra_ContPl, obra)
        params.Add(ContratoPl.Parameters.Serv_ContPl, servico)
        params.Add(ContratoPl.Parameters.Ins_ContPl, insumo)
        params.Add(ContratoPl.Parameters.Item_ContPl, item)
        params.Add(ContratoPl.Parameters.Contrato_ContPl, contrato)
        params.Add(ContratoPl.Parameters.Produto_ContPl, produto)
        If numContratoVinc > 0 Then
            sql &= " AND CodCont_ContPl = @CodCont_ContPl"
            params.Add(ContratoPl.Parameters.CodCont_ContPl, numContratoVinc)
        End If
        objContratoPl.LoadFromSql(sql, params)
        Return CDbl(objContratoPl.GetColumn("Total"))
    End Function

    Public Sub GravarAdContSi(ByVal adContSi As AdContSiInfo)
        Dim objAdContSi As New AdContSi
        objAdContSi.Insert(adContSi)
    End Sub

    Public Sub ExcluirAdContSi(ByVal adContSi As AdContSiInfo)
        Dim objAdContSi As New AdContSi
        objAdContSi.Delete(adContSi)
    End Sub

    ''' <summary>
    ''' The advance items (AdContSi) that the process pays, of every contract.
    ''' </summary>
    Public Function ConsultarAdContSiPorProcesso(ByVal empresa As Short, ByVal obra As String, ByVal processo As Integer) As AdContSi
        Dim objAdContSi As New AdContSi
        With objAdContSi.Where
            .Empresa_AdSi.Value = empresa
            .Obra_AdSi.Value = obra
            .NumProc_AdSi.Value = processo
        End With
        objAdContSi.Query.Load("AND")
        Return objAdContSi
    End Function

    ''' <summary>
    ''' The item links (AdContSi) of one advance of the contract in the work.
    ''' </summary>
    Public Function ConsultarAdContSi(ByVal empresa As Short, ByVal obra As String, ByVal contrato As Integer, ByVal numAdiantamento As Integer) As AdContSi
        Dim objAdContSi As New AdContSi
        With objAdContSi.Where
            .Empresa_AdSi.Value = empresa
            .Obra_AdSi.Value = obra
            .NumContrato_AdSi.Value = contrato
            .NumAd_AdSi.Value = numAdiantamento
        End With
        objAdContSi.Query.Load("AND")
        Return objAdContSi
    End Function

    ''' <summary>
    ''' The item links (AdContSi) of one advance of the contract, whatever the work.
    ''' </summary>
    Public Function ConsultarAdContSiPorChaveNumAd(ByVal empresa As Short, ByVal contrato As Integer, ByVal numAdiantamento As Integer) As AdContSi
        Dim objAdContSi As New AdContSi
        With objAdContSi.Where
            .Empresa_AdSi.Value = empresa
            .NumContrato_AdSi.Value = contrato
            .NumAd_AdSi.Value = numAdiantamento
        End With
        objAdContSi.Query.Load("AND")
        Return objAdContSi
    End Function

    ''' <summary>
    ''' The item links (AdContSi) of the contract that the process pays.
    ''' </summary>
    Public Function ConsultarAdContSiPorContratoEProcesso(ByVal empresa As Short, ByVal obra As String, ByVal contrato As Integer, ByVal processo As Integer) As AdContSi
        Dim objAdContSi As New AdContSi
        With objAdContSi.Where
            .Empresa_AdSi.Value = empresa
            .Obra_AdSi.Value = obra
            .NumContrato_AdSi.Value = contrato
            .NumProc_AdSi.Value = processo
        End With
        objAdContSi.Query.Load("AND")
        Return objAdContSi
    End Function

    ''' <summary>
    ''' The measurement links (AdContSiMed) of one advance in one measurement of the contract.
    ''' </summary>
    Public Function ConsultarAdContSiMedPorAdiantNaMedicao(ByVal empresa As Short, ByVal contrato As Integer, ByVal medicao As Integer, ByVal numAdiantamento As Integer) As AdContSiMed
        Dim objAdContSiMed As New AdContSiMed
        With objAdContSiMed.Where
            .Empresa_AdSiMed.Value = empresa
            .Contrato_AdSiMed.Value = contrato
            .CodMed_AdSiMed.Value = medicao
            .NumAdiantVinc_AdSiMed.Value = numAdiantamento
        End With
        objAdContSiMed.Query.Load("AND")
        Return objAdContSiMed
    End Function

    ''' <summary>
    ''' The measurement links (AdContSiMed) of one advance item (AdContSi by its Num_AdSi).
    ''' </summary>
    Public Function ConsultarAdContSiMedPorNumero(ByVal numAdContSi As Integer) As AdContSiMed
        Dim objAdContSiMed As New AdContSiMed
        objAdContSiMed.Where.NumAdContSi_AdSiMed.Value = numAdContSi
        objAdContSiMed.Query.Load("AND")
        Return objAdContSiMed
    End Function

    ''' <summary>
    ''' The advance items of the process that stand for the given input of the process.
    ''' </summary>
    Public Function ConsultarAdContSiPorItemProcesso(ByVal empresa As Short, ByVal obra As String, ByVal processo As Integer, ByVal insumo As String) As AdContSi
        Dim objAdContSi As New AdContSi
        With objAdContSi.Where
            .Empresa_AdSi.Value = empresa
            .Obra_AdSi.Value = obra
            .NumProc_AdSi.Value = processo
            .InsumoProc_AdSi.Value = insumo
        End With
        objAdContSi.Query.Load("AND")
        Return objAdContSi
    End Function

    ''' <summary>
    ''' Removes the measurement links (AdContSiMed) of one advance item of the contract.
    ''' </summary>
    Public Sub ExcluirVinculoAdContSiMedDoAdiantamentoContrato(ByVal empresa As Short, ByVal contrato As Integer, ByVal numAdContSi As Integer)
        Dim objAdContSiMed As New AdContSiMed
        With objAdContSiMed.Where
            .Empresa_AdSiMed.Value = empresa
            .Contrato_AdSiMed.Value = contrato
            .NumAdContSi_AdSiMed.Value = numAdContSi
        End With
        objAdContSiMed.Query.DeleteFromQuery()
    End Sub

    Public Function ConsultarVincAdiantMedicaoPorChave(ByVal empresa As Short, ByVal contrato As Integer, ByVal numAdiant As Integer, ByVal medicao As Integer) As VincAdiantMedicao
        Dim objVinc As New VincAdiantMedicao
        objVinc.LoadByPrimaryKey(medicao, contrato, empresa, numAdiant)
        Return objVinc
    End Function

    ''' <summary>
    ''' True when the contract follow-up named by the FVS origin key ("ACOMPEXECCONTRATO
    ''' acompanhamento-contrato-servico-obra-empresa") is already tied to a measurement (CodMed_aec).
    ''' Any other origin gives False.
    ''' </summary>
    Public Function ExisteMedicaoParaAcompanhamento(ByVal origem As String) As Boolean
        Const prefixo As String = "ACOMPEXECCONTRATO "
        If origem Is Nothing OrElse Not origem.StartsWith(prefixo) Then Return False
        Dim partes As String() = origem.Substring(prefixo.Length).Split("-"c)
        Dim objAcomp As New AcompExecContrato
        objAcomp.LoadByPrimaryKey(CInt(partes(0)), CInt(partes(1)), CShort(partes(partes.Length - 1)))
        If objAcomp.RowCount = 0 OrElse objAcomp.IsColumnNull("CodMed_aec") Then Return False
        Return objAcomp.CodMed_aec <> 0
    End Function

    ''' <summary>
    ''' The value of the advance already taken by measurements (sum of Valor_AdMed), 0 when none.
    ''' </summary>
    Public Function ConsultarTotalVincAdiantMedicaoPorEmpresaContratoENumAdiant(ByVal empresa As Short, ByVal contrato As Integer, ByVal numAdiant As Integer) As Double
        Dim objVinc As New VincAdiantMedicao
        Dim params As New System.Collections.Specialized.ListDictionary
        params.Add(VincAdiantMedicao.Parameters.Empresa_AdMed, empresa)
        params.Add(VincAdiantMedicao.Parameters.Contrato_AdMed, contrato)
        params.Add(VincAdiantMedicao.Parameters.NumAdiant_AdMed, numAdiant)
        objVinc.LoadFromSql("SELECT COALESCE(SUM(Valor_AdMed), 0) AS Total FROM VincAdiantMedicao " &
                            "WHERE Empresa_AdMed = @Empresa_AdMed AND Contrato_AdMed = @Contrato_AdMed AND NumAdiant_AdMed = @NumAdiant_AdMed", params)
        Return CDbl(objVinc.GetColumn("Total"))
    End Function

    ''' <summary>
    ''' The pending rows (SiPend) of one planned service input, every month, earliest first.
    ''' </summary>
    Public Function ConsultarSiPendPorSI(ByVal empresa As Short, ByVal obra As String, ByVal contrato As Integer, ByVal produto As Integer,
                                         ByVal item As String, ByVal servico As String, ByVal insumo As String) As SiPend
        Dim objSiPend As New SiPend
        With objSiPend.Where
            .Empresa_si.Value = empresa
            .Obra_si.Value = obra
            .Contrato_si.Value = contrato
            .Prod_si.Value = produto
            .Item_si.Value = item
            .Comp_si.Value = servico
            .Ins_si.Value = insumo
        End With
        objSiPend.Query.AddOrderBy(SiPend.ColumnNames.PlMes_si, WhereParameter.Dir.ASC)
        objSiPend.Query.Load("AND")
        Return objSiPend
    End Function

    ''' <summary>
    ''' The highest advance number of the contract, 0 when it has none.
    ''' </summary>
    Public Function RetornaUltNumAdiant(ByVal empresa As Short, ByVal contrato As Integer) As Integer
        Dim objAdiant As New AdiantamentoContrato
        Dim params As New System.Collections.Specialized.ListDictionary
        params.Add(AdiantamentoContrato.Parameters.Empresa_AdCont, empresa)
        params.Add(AdiantamentoContrato.Parameters.Contrato_AdCont, contrato)
        objAdiant.LoadFromSql("SELECT COALESCE(MAX(Num_AdCont), 0) AS UltNum FROM AdiantamentoContrato " &
                              "WHERE Empresa_AdCont = @Empresa_AdCont AND Contrato_AdCont = @Contrato_AdCont", params)
        Return CInt(objAdiant.GetColumn("UltNum"))
    End Function

    ''' <summary>
    ''' The value of all advances paid by the process already taken by measurements, 0 when none.
    ''' </summary>
    Public Function BuscarTotalVincAdiantMedicao(ByVal empresa As Short, ByVal obra As String, ByVal processo As Integer) As Double
        Dim objVinc As New VincAdiantMedicao
        Dim params As New System.Collections.Specialized.ListDictionary
        params.Add(AdiantamentoContrato.Parameters.Empresa_AdCont, empresa)
        params.Add(AdiantamentoContrato.Parameters.Obra_AdCont, obra)
        params.Add(AdiantamentoContrato.Parameters.NumProc_AdCont, processo)
        objVinc.LoadFromSql("SELECT COALESCE(SUM(Valor_AdMed), 0) AS Total FROM VincAdiantMedicao " &
                            "INNER JOIN AdiantamentoContrato ON Empresa_AdCont = Empresa_AdMed AND Contrato_AdCont = Contrato_AdMed AND Num_AdCont = NumAdiant_AdMed " &
                            "WHERE Empresa_AdCont = @Empresa_AdCont AND Obra_AdCont = @Obra_AdCont AND NumProc_AdCont = @NumProc_AdCont", params)
        Return CDbl(objVinc.GetColumn("Total"))
    End Function

    ''' <summary>
    ''' True when the process pays an advance of some contract; with seRelacionarContratoPl only
    ''' contracts linked to the planning count. contratosVinc gets the contracts, comma separated.
    ''' </summary>
    Public Function VerificaProcAdContrato(ByVal empresa As Short, ByVal obra As String, ByVal processo As Integer,
                                           Optional ByVal seRelacionarContratoPl As Boolean = False, Optional ByRef contratosVinc As String = "") As Boolean
        Dim objAdiant As New AdiantamentoContrato
        Dim params As New System.Collections.Specialized.ListDictionary
        Dim sql As String = "SELECT Empresa_AdCont, Obra_AdCont, Contrato_AdCont FROM AdiantamentoContrato "
        If seRelacionarContratoPl Then
            sql &= "INNER JOIN ContratoPl ON Empresa_ContPl = Empresa_AdCont AND CodCont_ContPl = Contrato_AdCont "
        End If
        sql &= "WHERE Empresa_AdCont = @Empresa_AdCont AND Obra_AdCont = @Obra_AdCont AND NumProc_AdCont = @NumProc_AdCont " &
               "GROUP BY Empresa_AdCont, Obra_AdCont, Contrato_AdCont"
        params.Add(AdiantamentoContrato.Parameters.Empresa_AdCont, empresa)
        params.Add(AdiantamentoContrato.Parameters.Obra_AdCont, obra)
        params.Add(AdiantamentoContrato.Parameters.NumProc_AdCont, processo)
        objAdiant.LoadFromSql(sql, params)
        Do While Not objAdiant.DefaultView.EOF
            contratosVinc &= objAdiant.GetColumn("Contrato_AdCont") & ", "
            objAdiant.MoveNext()
        Loop
        If Len(contratosVinc) - 2 > 0 Then contratosVinc = Left(contratosVinc, Len(contratosVinc) - 2)
        Return objAdiant.RowCount > 0
    End Function

    ''' <summary>
    ''' Sets the total (Total_AdCont) of the advances of the contract paid by the process.
    ''' </summary>
    Public Sub AtualizarAdiantamentoContrato(ByVal empresa As Short, ByVal obra As String, ByVal processo As Integer, ByVal contrato As Integer, ByVal total As Double)
        Dim objAdiant As New AdiantamentoContrato
        Dim params As New System.Collections.Specialized.ListDictionary
        params.Add(AdiantamentoContrato.Parameters.Total_AdCont, total)
        params.Add(AdiantamentoContrato.Parameters.Empresa_AdCont, empresa)
        params.Add(AdiantamentoContrato.Parameters.Obra_AdCont, obra)
        params.Add(AdiantamentoContrato.Parameters.NumProc_AdCont, processo)
        params.Add(AdiantamentoContrato.Parameters.Contrato_AdCont, contrato)
        objAdiant.ExecuteSql("UPDATE AdiantamentoContrato SET Total_AdCont = @Total_AdCont " &
                             "WHERE Empresa_AdCont = @Empresa_AdCont AND Obra_AdCont = @Obra_AdCont AND NumProc_AdCont = @NumProc_AdCont AND Contrato_AdCont = @Contrato_AdCont", params)
    End Sub

    ''' <summary>
    ''' Applies to one advance of the process its share (valoresDivididos, keyed by contract) of a
    ''' discount (acrescimo False, Total_AdCont goes down) or surcharge (acrescimo True, it goes up),
    ''' rounded to precisao digits. False with mensagemErro when the contract has no share, the
    ''' advance is not found, or the new total would fall below 0 or above totalProcesso (the process
    ''' value after the adjustment). With somenteValidar nothing is written.
    ''' </summary>
    Public Function AplicarDescontoAdiantamento(ByVal empresa As Short, ByVal obra As String, ByVal contrato As Integer, ByVal numAdiant As Integer,
                                                ByVal valoresDivididos As GerirListaEntidade, ByVal acrescimo As Boolean, ByVal precisao As Integer,
                                                ByVal somenteValidar As Boolean, ByVal totalProcesso As Double, ByVal processo As Integer,
                                                ByRef mensagemErro As String) As Boolean
        Dim objAdiant As New AdiantamentoContrato
        Dim params As New System.Collections.Specialized.ListDictionary
        Dim parte As Double
        Dim novoTotal As Double

        If Not valoresDivididos.ObterValor(CStr(contrato), parte) Then
            mensagemErro = String.Format("O contrato {0} não possui valor a aplicar no adiantamento {1}.", contrato, numAdiant)
            Return False
        End If

        params.Add(AdiantamentoContrato.Parameters.Empresa_AdCont, empresa)
        params.Add(AdiantamentoContrato.Parameters.Obra_AdCont, obra)
        params.Add(AdiantamentoContrato.Parameters.NumProc_AdCont, processo)
        params.Add(AdiantamentoContrato.Parameters.Contrato_AdCont, contrato)
        params.Add(AdiantamentoContrato.Parameters.Num_AdCont, numAdiant)
        objAdiant.LoadFromSql("SELECT Total_AdCont FROM AdiantamentoContrato " &
                              "WHERE Empresa_AdCont = @Empresa_AdCont AND Obra_AdCont = @Obra_AdCont AND NumProc_AdCont = @NumProc_AdCont " &
                              "AND Contrato_AdCont = @Contrato_AdCont AND Num_AdCont = @Num_AdCont", params)
        If objAdiant.RowCount = 0 Then
            mensagemErro = String.Format("O adiantamento {0} do contrato {1} não foi encontrado no processo {2}.", numAdiant, contrato, processo)
            Return False
        End If

        novoTotal = Math.Round(CDbl(objAdiant.GetColumn("Total_AdCont")) + If(acrescimo, parte, -parte), precisao)
        If novoTotal < 0 OrElse novoTotal > totalProcesso Then
            mensagemErro = String.Format("O novo total do adiantamento {0} do contrato {1} ({2}) fica fora do valor do processo ({3}).", numAdiant, contrato, novoTotal, totalProcesso)
            Return False
        End If

        If Not somenteValidar Then
            params.Add(AdiantamentoContrato.Parameters.Total_AdCont, novoTotal)
            objAdiant.ExecuteSql("UPDATE AdiantamentoContrato SET Total_AdCont = @Total_AdCont " &
                                 "WHERE Empresa_AdCont = @Empresa_AdCont AND Obra_AdCont = @Obra_AdCont AND NumProc_AdCont = @NumProc_AdCont " &
                                 "AND Contrato_AdCont = @Contrato_AdCont AND Num_AdCont = @Num_AdCont", params)
        End If

        Return True
    End Function

    ''' <summary>
    ''' The contract of the given company and number, with the city of its supplier's main address
    ''' (NumCid_pend); RowCount is 0 when there is none.
    ''' </summary>
    Public Function ConsultarContrato(ByVal empresa As Short, ByVal contrato As Integer) As Contratos
        Dim objContratos As New Contratos
        Dim params As New System.Collections.Specialized.ListDictionary
        params.Add(Contratos.Parameters.Empresa_cont, empresa)
        params.Add(Contratos.Parameters.Cod_cont, contrato)
        objContratos.LoadFromSql("SELECT Contratos.*, PesEndereco.NumCid_pend FROM Contratos " &
                                 "LEFT JOIN PesEndereco ON PesEndereco.CodPes_pend = Contratos.CodPes_cont AND PesEndereco.Tipo_pend = 0 " &
                                 "WHERE Empresa_cont = @Empresa_cont AND Cod_cont = @Cod_cont", params)
        Return objContratos
    End Function

    ''' <summary>
    ''' The contract of the given company and number, with the city of its work (NumCid_obr).
    ''' </summary>
    Public Function ConsultarContratoPorEmpresaContrato(ByVal empresa As Short, ByVal contrato As Integer) As Contratos
        Dim objContratos As New Contratos
        Dim params As New System.Collections.Specialized.ListDictionary
        params.Add(Contratos.Parameters.Empresa_cont, empresa)
        params.Add(Contratos.Parameters.Cod_cont, contrato)
        objContratos.LoadFromSql("SELECT Contratos.*, Obras.NumCid_obr FROM Contratos " &
                                 "INNER JOIN Obras ON Obras.Empresa_obr = Contratos.Empresa_cont AND Obras.Cod_obr = Contratos.Obra_cont " &
                                 "WHERE Empresa_cont = @Empresa_cont AND Cod_cont = @Cod_cont", params)
        Return objContratos
    End Function

    ''' <summary>
    ''' The fiscal service code of the measurement's contract items (codigoservicofiscal), the city of
    ''' the measurement's supplier main address (municipioFornecedor), the measurement's place of
    ''' service (municipioPrestacaoServico) and the contract's work (obra); EOF when no item of the
    ''' contract has a fiscal service code.
    ''' </summary>
    Public Function BuscarPorCodigoServicoMedicao(ByVal empresa As Short, ByVal contrato As Integer, ByVal medicao As Integer) As UAUADODB.Recordset
        Dim objMedicoes As New Medicoes
        Dim params As New System.Collections.Specialized.ListDictionary
        params.Add(Medicoes.Parameters.Empresa_med, empresa)
        params.Add(Medicoes.Parameters.Contrato_med, contrato)
        params.Add(Medicoes.Parameters.Cod_med, medicao)
        Return objMedicoes.LoadSqlRecordset("SELECT TOP 1 Composicoes.NumCsf_comp AS codigoservicofiscal, PesEndereco.NumCid_pend AS municipioFornecedor, " &
                                            "Medicoes.NumCid_med AS municipioPrestacaoServico, Contratos.Obra_cont AS obra FROM Medicoes " &
                                            "INNER JOIN Contratos ON Contratos.Empresa_cont = Medicoes.Empresa_med AND Contratos.Cod_cont = Medicoes.Contrato_med " &
                                            "INNER JOIN ItensContrato ON ItensContrato.Empresa_itens = Contratos.Empresa_cont AND ItensContrato.Contrato_itens = Contratos.Cod_cont " &
                                            "INNER JOIN Composicoes ON Composicoes.Cod_comp = ItensContrato.Serv_itens " &
                                            "LEFT JOIN PesEndereco ON PesEndereco.CodPes_pend = ISNULL(Medicoes.CodPes_med, Contratos.CodPes_cont) AND PesEndereco.Tipo_pend = 0 " &
                                            "WHERE Medicoes.Empresa_med = @Empresa_med AND Medicoes.Contrato_med = @Contrato_med AND Medicoes.Cod_med = @Cod_med " &
                                            "AND COALESCE(Composicoes.NumCsf_comp, 0) > 0 ORDER BY ItensContrato.Item_itens", params)
    End Function

    ''' <summary>
    ''' Columns of a discount row as DescontosContrato reads them, over DescItensContrato (d), the
    ''' contract item, the discount kind, the contract, its work and the suppliers. The caller adds
    ''' the measurement join (Medicoes) and the filter.
    ''' </summary>
    Private Const SQL_DESCONTOS_ITENS As String =
        "SELECT d.Empresa_descI, d.Contrato_descI, d.Item_descI, ItensContrato.Descr_itens AS Descr_Itens, {0} AS Taxa_descI, {1} AS Valor_descI, " &
        "d.DtCriacao_descI, d.Quem_descI, d.Cod_descI, DescontoContrato.Descr_DescCon, TipoImposto.TipoImposto_imp AS TipoImposto, ItensContrato.Serv_itens, " &
        "d.CAP_descI, d.ItemProc_descI, d.Forn_descI, Forn.nome_pes AS DescrFornecedor, ISNULL(Medicoes.CodPes_med, Contratos.CodPes_cont) AS CodPes_cont, " &
        "FornContrato.nome_pes AS DescrFornContrato, d.ChqNominal_DescI, d.Venc_descI, d.CodigoCmf_DescI, DescontoContrato.GeraTributoSobreRetencao_DescCon, " &
        "DescontoContrato.HistLancPago_descCon, DescontoContrato.HistLanc_DescCon, DescontoContrato.NumImp_DescCon, DescontoContrato.TipoPgto_DescCon, " &
        "d.FornProcPrincipal_DescI, NULL AS CodigoServFiscal, DescontoContrato.Tipo_DescCon, NULL AS CodImposto, NULL AS tipoImpostoCad, " &
        "Obras.NumCid_obr AS NumCid, {2} AS tipoOrigem_DescM FROM DescItensContrato AS d " &
        "INNER JOIN ItensContrato ON ItensContrato.Empresa_itens = d.Empresa_descI AND ItensContrato.Contrato_itens = d.Contrato_descI AND ItensContrato.Item_itens = d.Item_descI " &
        "INNER JOIN DescontoContrato ON DescontoContrato.Cod_DescCon = d.Cod_descI " &
        "LEFT JOIN TipoImposto ON TipoImposto.Num_Imp = DescontoContrato.NumImp_DescCon " &
        "INNER JOIN Contratos ON Contratos.Empresa_cont = d.Empresa_descI AND Contratos.Cod_cont = d.Contrato_descI " &
        "INNER JOIN Obras ON Obras.Empresa_obr = Contratos.Empresa_cont AND Obras.Cod_obr = Contratos.Obra_cont "

    ''' <summary>
    ''' The discounts of the contract's items (DescItensContrato), in the columns DescontosContrato
    ''' reads. medicao only chooses whose supplier CodPes_cont names: the measurement's when it has
    ''' one, else the contract's.
    ''' </summary>
    Public Function ConsultarDescontoContrato(ByVal empresa As Short, ByVal contrato As Integer, ByVal medicao As Integer) As DescItensContrato
        Dim objDescontos As New DescItensContrato
        Dim params As New System.Collections.Specialized.ListDictionary
        params.Add(Medicoes.Parameters.Empresa_med, empresa)
        params.Add(Medicoes.Parameters.Contrato_med, contrato)
        params.Add(Medicoes.Parameters.Cod_med, medicao)
        objDescontos.LoadFromSql(String.Format(SQL_DESCONTOS_ITENS, "d.Taxa_descI", "d.Valor_DescI", "0") &
                                 "LEFT JOIN Medicoes ON Medicoes.Empresa_med = d.Empresa_descI AND Medicoes.Contrato_med = d.Contrato_descI AND Medicoes.Cod_med = @Cod_med " &
                                 "LEFT JOIN Pessoas AS FornContrato ON FornContrato.Cod_pes = ISNULL(Medicoes.CodPes_med, Contratos.CodPes_cont) " &
                                 "LEFT JOIN Pessoas AS Forn ON Forn.Cod_pes = d.Forn_descI " &
                                 "WHERE d.Empresa_descI = @Empresa_med AND d.Contrato_descI = @Contrato_med", params)
        Return objDescontos
    End Function

    ''' <summary>
    ''' The discounts of the measurement (DescMedicao) over their contract item discounts, with the
    ''' measurement's rate and value, in the columns DescontosContrato reads.
    ''' </summary>
    Public Function ConsultarDescontosMedicao(ByVal empresa As Short, ByVal contrato As Integer, ByVal medicao As Integer) As DescItensContrato
        Dim objDescontos As New DescItensContrato
        Dim params As New System.Collections.Specialized.ListDictionary
        params.Add(Medicoes.Parameters.Empresa_med, empresa)
        params.Add(Medicoes.Parameters.Contrato_med, contrato)
        params.Add(Medicoes.Parameters.Cod_med, medicao)
        objDescontos.LoadFromSql(String.Format(SQL_DESCONTOS_ITENS, "DescMedicao.TaxaDescI_DescM", "DescMedicao.Valor_DescM", "DescMedicao.Tipo_DescM") &
                                 "INNER JOIN DescMedicao ON DescMedicao.Empresa_DescM = d.Empresa_descI AND DescMedicao.Contrato_DescM = d.Contrato_descI " &
                                 "AND DescMedicao.CodDescI_DescM = d.Cod_descI AND DescMedicao.Item_DescM = d.Item_descI " &
                                 "INNER JOIN Medicoes ON Medicoes.Empresa_med = DescMedicao.Empresa_DescM AND Medicoes.Contrato_med = DescMedicao.Contrato_DescM AND Medicoes.Cod_med = DescMedicao.CodMed_DescM " &
                                 "LEFT JOIN Pessoas AS FornContrato ON FornContrato.Cod_pes = ISNULL(Medicoes.CodPes_med, Contratos.CodPes_cont) " &
                                 "LEFT JOIN Pessoas AS Forn ON Forn.Cod_pes = d.Forn_descI " &
                                 "WHERE DescMedicao.Empresa_DescM = @Empresa_med AND DescMedicao.Contrato_DescM = @Contrato_med AND DescMedicao.CodMed_DescM = @Cod_med", params)
        Return objDescontos
    End Function

    ''' <summary>
    ''' Fails, naming the first one, when a contract of the person has an item whose service
    ''' composition carries the fiscal service code.
    ''' </summary>
    Public Function VerificaImpactoContratoAlteracaoServicoFiscalDaPessoa(ByVal codPessoa As Integer, ByVal codServicoFiscal As Integer) As ResultadoExecucao
        Return VerificarImpactoServicoFiscalDaPessoa("SELECT TOP 1 Contratos.Empresa_cont AS Empresa, Contratos.Cod_cont AS Contrato, 0 AS Numero FROM Contratos " &
                                                     "INNER JOIN ItensContrato ON ItensContrato.Empresa_itens = Contratos.Empresa_cont AND ItensContrato.Contrato_itens = Contratos.Cod_cont " &
                                                     "INNER JOIN Composicoes ON Composicoes.Cod_comp = ItensContrato.Serv_itens " &
                                                     "WHERE Contratos.CodPes_cont = @CodPes_cont AND Composicoes.NumCsf_comp = @NumCsf_comp",
                                                     codPessoa, codServicoFiscal, "o contrato {1} da empresa {0}")
    End Function

    ''' <summary>
    ''' Fails, naming the first one, when a measurement of the person (its own supplier, else its
    ''' contract's) measures a contract item whose service composition carries the fiscal service code.
    ''' </summary>
    Public Function VerificarImpactoMedicaoAlteracaoServicoFiscalDaPessoa(ByVal codPessoa As Integer, ByVal codServicoFiscal As Integer) As ResultadoExecucao
        Return VerificarImpactoServicoFiscalDaPessoa("SELECT TOP 1 Contratos.Empresa_cont AS Empresa, Contratos.Cod_cont AS Contrato, Medicoes.Cod_med AS Numero FROM Medicoes " &
                                                     "INNER JOIN Contratos ON Contratos.Empresa_cont = Medicoes.Empresa_med AND Contratos.Cod_cont = Medicoes.Contrato_med " &
                                                     "INNER JOIN ItensContrato ON ItensContrato.Empresa_itens = Contratos.Empresa_cont AND ItensContrato.Contrato_itens = Contratos.Cod_cont " &
                                                     "INNER JOIN Composicoes ON Composicoes.Cod_comp = ItensContrato.Serv_itens " &
                                                     "WHERE ISNULL(Medicoes.CodPes_med, Contratos.CodPes_cont) = @CodPes_cont AND Composicoes.NumCsf_comp = @NumCsf_comp",
                                                     codPessoa, codServicoFiscal, "a medição {2} do contrato {1} da empresa {0}")
    End Function

    ''' <summary>
    ''' Fails, naming the first one, when an addendum of a contract of the person has an item whose
    ''' service composition carries the fiscal service code.
    ''' </summary>
    Public Function VerificaImpactoAditivoContratoAlteracaoServicoFiscalDaPessoa(ByVal codPessoa As Integer, ByVal codServicoFiscal As Integer) As ResultadoExecucao
        Return VerificarImpactoServicoFiscalDaPessoa("SELECT TOP 1 Contratos.Empresa_cont AS Empresa, Contratos.Cod_cont AS Contrato, AditivoItensContrato.NumAditivo_ItensAd AS Numero FROM AditivoItensContrato " &
                                                     "INNER JOIN Contratos ON Contratos.Empresa_cont = AditivoItensContrato.Empresa_ItensAd AND Contratos.Cod_cont = AditivoItensContrato.Contrato_ItensAd " &
                                                     "INNER JOIN Composicoes ON Composicoes.Cod_comp = AditivoItensContrato.Serv_ItensAd " &
                                                     "WHERE Contratos.CodPes_cont = @CodPes_cont AND Composicoes.NumCsf_comp = @NumCsf_comp",
                                                     codPessoa, codServicoFiscal, "o aditivo {2} do contrato {1} da empresa {0}")
    End Function

    Private Function VerificarImpactoServicoFiscalDaPessoa(ByVal sql As String, ByVal codPessoa As Integer, ByVal codServicoFiscal As Integer, ByVal descricao As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim objContratos As New Contratos
        Dim params As New System.Collections.Specialized.ListDictionary
        params.Add(Contratos.Parameters.CodPes_cont, codPessoa)
        params.Add(Composicoes.Parameters.NumCsf_comp, codServicoFiscal)
        Dim rs As UAUADODB.Recordset = objContratos.LoadSqlRecordset(sql, params)
        If rs.EOF Then
            resultado.Sucesso = True
        Else
            resultado.Sucesso = False
            resultado.Mensagem = "O código de serviço fiscal da pessoa está em uso em " &
                String.Format(descricao, rs.Fields("Empresa").Value, rs.Fields("Contrato").Value, rs.Fields("Numero").Value) & "."
        End If
        Return resultado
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
    ''' The item of the contract, loaded by its key; RowCount is 0 when there is none.
    ''' </summary>
    Public Function ConsultarItensContratoPorChave(ByVal empresa As Short, ByVal contrato As Integer, ByVal item As Short) As ItensContrato
        Dim objItens As New ItensContrato
        objItens.LoadByPrimaryKey(contrato, empresa, item)
        Return objItens
    End Function

    ''' <summary>
    ''' The contract advances paid by the processes of the work; processos is a comma list of
    ''' process numbers.
    ''' </summary>
    Public Function ConsultarAdiantamentosContratoPorProcessos(ByVal empresa As Short, ByVal obra As String, ByVal processos As String) As AdiantamentoContrato
        Return CarregarPorLista(Of AdiantamentoContrato)("SELECT * FROM AdiantamentoContrato WHERE Empresa_AdCont = @Empresa AND Obra_AdCont = @Obra",
                                                         ParametrosEmpresaObra(empresa, obra), "NumProc_AdCont", processos, SqlDbType.Int)
    End Function

    ''' <summary>
    ''' Takes valor off the value approved (ValorAprov_ContPl) on the contract's link to the
    ''' planned input, when the advance booked on it is reduced by that much.
    ''' </summary>
    Public Sub AtualizarContratoPLDoAdiantamento(ByVal empresa As Short, ByVal contrato As Integer, ByVal obra As String, ByVal contratoPlanejamento As Integer,
                                                 ByVal produto As Integer, ByVal servico As String, ByVal item As String, ByVal insumo As String,
                                                 ByVal valor As Double)
        Dim parametros As New System.Collections.Specialized.ListDictionary
        parametros.Add(ContratoPl.Parameters.ValorAprov_ContPl, valor)
        parametros.Add(ContratoPl.Parameters.Empresa_ContPl, empresa)
        parametros.Add(ContratoPl.Parameters.CodCont_ContPl, contrato)
        parametros.Add(ContratoPl.Parameters.Obra_ContPl, obra)
        parametros.Add(ContratoPl.Parameters.Contrato_ContPl, contratoPlanejamento)
        parametros.Add(ContratoPl.Parameters.Produto_ContPl, produto)
        parametros.Add(ContratoPl.Parameters.Serv_ContPl, servico)
        parametros.Add(ContratoPl.Parameters.Item_ContPl, item)
        parametros.Add(ContratoPl.Parameters.Ins_ContPl, insumo)
        Using objContratoPl As New Repositorio.ContratoPl
            objContratoPl.ExecuteSql("UPDATE ContratoPL SET ValorAprov_ContPl = ValorAprov_ContPl - @ValorAprov_ContPl " &
                                     "WHERE Empresa_ContPl = @Empresa_ContPl AND CodCont_ContPl = @CodCont_ContPl AND Obra_ContPl = @Obra_ContPl " &
                                     "AND Contrato_ContPl = @Contrato_ContPl AND Produto_ContPl = @Produto_ContPl AND Serv_ContPl = @Serv_ContPl " &
                                     "AND Item_ContPl = @Item_ContPl AND Ins_ContPl = @Ins_ContPl", parametros, UAUADODB.CommandTypeEnum.adCmdText)
        End Using
    End Sub

    ''' <summary>
    ''' The pending SIs (SiPend) of the planned inputs the contract is linked to (ContratoPl), with
    ''' their month (Mes) and pending value (SaldoSI = Qdade_si * Preco_si).
    ''' </summary>
    Public Function ConsultarSiVinculadasContrato(ByVal empresa As Short, ByVal contrato As Integer) As SiPend
        Dim objSiPend As New SiPend
        Dim parametros As New System.Collections.Specialized.ListDictionary
        parametros.Add(ContratoPl.Parameters.Empresa_ContPl, empresa)
        parametros.Add(ContratoPl.Parameters.CodCont_ContPl, contrato)
        objSiPend.LoadFromSql("SELECT DISTINCT SiPend.*, PlMes_si AS Mes, Qdade_si * Preco_si AS SaldoSI FROM SiPend " &
                              "INNER JOIN ContratoPL ON Empresa_ContPl = Empresa_si AND Obra_ContPl = Obra_si AND Produto_ContPl = Prod_si " &
                              "AND Contrato_ContPl = Contrato_si AND Item_ContPl = Item_si AND Serv_ContPl = Comp_si AND Ins_ContPl = Ins_si " &
                              "WHERE Empresa_ContPl = @Empresa_ContPl AND CodCont_ContPl = @CodCont_ContPl", parametros)
        Return objSiPend
    End Function

    ''' <summary>
    ''' Loads into a new entity the rows of consulta (SELECT ... FROM ... WHERE condicoes, with
    ''' their parameters already in parametros) whose coluna is one of valores: a comma list, each
    ''' value bare or quoted with its quotes doubled.
    ''' </summary>
    Private Function CarregarPorLista(Of T As {BusinessEntity, New})(ByVal consulta As String,
                                                                     ByVal parametros As System.Collections.Specialized.ListDictionary,
                                                                     ByVal coluna As String, ByVal valores As String, ByVal tipo As SqlDbType) As T
        Dim entidade As New T
        Dim lista As New List(Of Object)
        For Each valor As String In valores.Split(","c)
            valor = valor.Trim()
            If valor.Length >= 2 AndAlso valor.StartsWith("'") AndAlso valor.EndsWith("'") Then valor = valor.Substring(1, valor.Length - 2).Replace("''", "'")
            If valor = "" Then Continue For
            If tipo = SqlDbType.VarChar Then lista.Add(valor) Else lista.Add(CInt(valor))
        Next
        entidade.LoadFromSql(consulta & " AND " & MetodosGerais.CondicaoEmLista(coluna, "Lista", lista, tipo, If(tipo = SqlDbType.VarChar, 100, 0), parametros), parametros)
        Return entidade
    End Function

    ''' <summary>
    ''' Parameters @Empresa and, when given, @Obra for the queries by lists.
    ''' </summary>
    Private Function ParametrosEmpresaObra(ByVal empresa As Integer, Optional ByVal obra As String = Nothing) As System.Collections.Specialized.ListDictionary
        Dim parametros As New System.Collections.Specialized.ListDictionary
        parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Empresa", SqlDbType.SmallInt), empresa)
        If obra IsNot Nothing Then parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Obra", SqlDbType.VarChar, 10), obra)
        Return parametros
    End Function

    ''' <summary>
    ''' The contracts linked (ContratoPl) to the planned inputs of the work whose keys are in
    ''' chaves: quoted keys, each empresa, obra, produto, contrato, item, serviço and insumo joined
    ''' with no separator, separated by commas.
    ''' </summary>
    Public Function ConsultarContratosPorPlanejamento(ByVal empresa As Integer, ByVal obra As String, ByVal chaves As String) As Contratos
        Return CarregarPorLista(Of Contratos)("SELECT DISTINCT Contratos.* FROM Contratos INNER JOIN ContratoPL ON Empresa_ContPl = Empresa_cont AND CodCont_ContPl = Cod_cont " &
                                              "WHERE Empresa_cont = @Empresa AND Obra_ContPl = @Obra", ParametrosEmpresaObra(empresa, obra),
                                              "CAST(Empresa_ContPl AS VARCHAR(10)) + Obra_ContPl + CAST(Produto_ContPl AS VARCHAR(10)) + " &
                                              "CAST(Contrato_ContPl AS VARCHAR(10)) + Item_ContPl + Serv_ContPl + Ins_ContPl", chaves, SqlDbType.VarChar)
    End Function

    ''' <summary>
    ''' The links of the contracts (comma list) to the planned inputs of the work (ContratoPl).
    ''' </summary>
    Public Function ConsultarContratoPLPorContratos(ByVal empresa As Integer, ByVal obra As String, ByVal contratos As String) As ContratoPl
        Return CarregarPorLista(Of ContratoPl)("SELECT ContratoPL.* FROM ContratoPL WHERE Empresa_ContPl = @Empresa AND Obra_ContPl = @Obra",
                                               ParametrosEmpresaObra(empresa, obra), "CodCont_ContPl", contratos, SqlDbType.Int)
    End Function

    ''' <summary>
    ''' The measured values of the contracts (comma list) on the planned inputs of the work (MedicaoPL).
    ''' </summary>
    Public Function ConsultarMedicaoPLPorContratos(ByVal empresa As Integer, ByVal obra As String, ByVal contratos As String) As MedicaoPL
        Return CarregarPorLista(Of MedicaoPL)("SELECT MedicaoPL.* FROM MedicaoPL WHERE Empresa_medpl = @Empresa AND Obra_medpl = @Obra",
                                              ParametrosEmpresaObra(empresa, obra), "CodCont_medpl", contratos, SqlDbType.Int)
    End Function

    ''' <summary>
    ''' The links of the items of the contracts (comma list) to the planned inputs of the work (ItensContSi).
    ''' </summary>
    Public Function ConsultarVinculosPorContratos(ByVal empresa As Integer, ByVal obra As String, ByVal contratos As String) As ItensContSi
        Return CarregarPorLista(Of ItensContSi)("SELECT ItensContSi.* FROM ItensContSi WHERE Empresa_ItSi = @Empresa AND Obra_ItSi = @Obra",
                                                ParametrosEmpresaObra(empresa, obra), "Contrato_ItSi", contratos, SqlDbType.Int)
    End Function

    ''' <summary>
    ''' The advances of the contracts (comma list) paid in the work (AdiantamentoContrato).
    ''' </summary>
    Public Function ConsultarAdiantamentosPorContratos(ByVal empresa As Integer, ByVal obra As String, ByVal contratos As String) As AdiantamentoContrato
        Return CarregarPorLista(Of AdiantamentoContrato)("SELECT AdiantamentoContrato.* FROM AdiantamentoContrato WHERE Empresa_AdCont = @Empresa AND Obra_AdCont = @Obra",
                                                         ParametrosEmpresaObra(empresa, obra), "Contrato_AdCont", contratos, SqlDbType.Int)
    End Function

    ''' <summary>
    ''' The SIs of the work that the advances of the contracts (comma list) are booked on (AdContSi).
    ''' </summary>
    Public Function ConsultarVinculosAdiantamentosPorContratos(ByVal empresa As Integer, ByVal obra As String, ByVal contratos As String) As AdContSi
        Return CarregarPorLista(Of AdContSi)("SELECT AdContSi.* FROM AdContSi WHERE Empresa_AdSi = @Empresa AND Obra_AdSi = @Obra",
                                             ParametrosEmpresaObra(empresa, obra), "NumContrato_AdSi", contratos, SqlDbType.Int)
    End Function

    ''' <summary>
    ''' The advance values taken off in the measurements of the contracts (comma list) in the work (AdContSiMed).
    ''' </summary>
    Public Function ConsultarVinculosAdiantamentosMedicaoPorContratos(ByVal empresa As Integer, ByVal obra As String, ByVal contratos As String) As AdContSiMed
        Return CarregarPorLista(Of AdContSiMed)("SELECT AdContSiMed.* FROM AdContSiMed WHERE Empresa_AdSiMed = @Empresa AND Obra_AdSiMed = @Obra",
                                                ParametrosEmpresaObra(empresa, obra), "Contrato_AdSiMed", contratos, SqlDbType.Int)
    End Function

    ''' <summary>
    ''' The measurements of the contracts (comma list) of the company (Medicoes).
    ''' </summary>
    Public Function ConsultarMedicoesContratos(ByVal empresa As Integer, ByVal contratos As String) As Medicoes
        Return CarregarPorLista(Of Medicoes)("SELECT Medicoes.* FROM Medicoes WHERE Empresa_med = @Empresa",
                                             ParametrosEmpresaObra(empresa), "Contrato_med", contratos, SqlDbType.Int)
    End Function

    ''' <summary>
    ''' The payment processes of the work made for measurements (CodMed_Proc) of the contracts (comma list).
    ''' </summary>
    Public Function ConsultarProcessosPagamentoPorPlanejamento(ByVal empresa As Integer, ByVal obra As String, ByVal contratos As String) As Dados_Proc
        Return CarregarPorLista(Of Dados_Proc)("SELECT Dados_Proc.* FROM Dados_Proc WHERE Empresa_proc = @Empresa AND Obra_Proc = @Obra AND ISNULL(CodMed_Proc, 0) <> 0",
                                               ParametrosEmpresaObra(empresa, obra), "Contrato_Proc", contratos, SqlDbType.Int)
    End Function

    ''' <summary>
    ''' The links to the planned inputs (ItemProcSI) of the processes (comma list) of the work.
    ''' </summary>
    Public Function ConsultarVinculosProcessosPagamento(ByVal empresa As Integer, ByVal obra As String, ByVal processos As String) As ItemProcSI
        Return CarregarPorLista(Of ItemProcSI)("SELECT ItemProcSI.* FROM ItemProcSI WHERE Empresa_itsi = @Empresa AND Obra_itsi = @Obra",
                                               ParametrosEmpresaObra(empresa, obra), "NumProc_itsi", processos, SqlDbType.Int)
    End Function

    ''' <summary>
    ''' The advance of the contract paid by the process (AdiantamentoContrato); RowCount is 0 when
    ''' the process is no advance of the contract.
    ''' </summary>
    Public Function ConsultarAdiantamentoContratoPorContratoEProcesso(ByVal empresa As Short, ByVal contrato As Integer, ByVal processo As Integer) As AdiantamentoContrato
        Dim objAdiant As New AdiantamentoContrato
        With objAdiant.Where
            .Empresa_AdCont.Value = empresa
            .Contrato_AdCont.Value = contrato
            .NumProc_AdCont.Value = processo
        End With
        objAdiant.Query.Load("AND")
        Return objAdiant
    End Function

    ''' <summary>
    ''' The SIs the advance of the contract is booked on (AdContSi), each with the description
    ''' (Descr_ins) and unit (UnidadeIns) of its planned input and the description of its planned
    ''' service (Descr_plt).
    ''' </summary>
    Public Function ConsultarAdContSiComItemDetalhado(ByVal empresa As Short, ByVal obra As String, ByVal contrato As Integer, ByVal numAdiantamento As Integer) As AdContSi
        Dim objAdContSi As New AdContSi
        Dim parametros As New System.Collections.Specialized.ListDictionary
        parametros.Add(AdContSi.Parameters.Empresa_AdSi, empresa)
        parametros.Add(AdContSi.Parameters.Obra_AdSi, obra)
        parametros.Add(AdContSi.Parameters.NumContrato_AdSi, contrato)
        parametros.Add(AdContSi.Parameters.NumAd_AdSi, numAdiantamento)
        objAdContSi.LoadFromSql("SELECT AdContSi.*, Insumos.Descr_ins, Insumos.Unid_ins AS UnidadeIns, PlanTotal.Descr_plt FROM AdContSi " &
                                "LEFT JOIN Insumos ON Empresa_ins = Empresa_AdSi AND Obra_ins = Obra_AdSi AND Cod_ins = InsumoPL_AdSi " &
                                "LEFT JOIN PlanTotal ON Empresa_plt = Empresa_AdSi AND Obra_plt = Obra_AdSi AND Prod_plt = Prod_AdSi " &
                                "AND Contrato_plt = Contrato_AdSi AND Item_plt = Item_AdSi AND Serv_plt = Comp_AdSi " &
                                "WHERE Empresa_AdSi = @Empresa_AdSi AND Obra_AdSi = @Obra_AdSi AND NumContrato_AdSi = @NumContrato_AdSi " &
                                "AND NumAd_AdSi = @NumAd_AdSi", parametros)
        Return objAdContSi
    End Function

    ''' <summary>
    ''' The SI of an advance (AdContSi) by its number.
    ''' </summary>
    Public Function ConsultarAdContSiPorChave(ByVal numAdContSi As Integer) As AdContSi
        Dim objAdContSi As New AdContSi
        objAdContSi.LoadByPrimaryKey(numAdContSi)
        Return objAdContSi
    End Function

    Public Sub InserirVincAdiantMedicao(ByVal info As VincAdiantMedicaoInfo)
        Using objVinc As New VincAdiantMedicao
            objVinc.Insert(info)
        End Using
    End Sub

    Public Sub AlterarVincAdiantMedicao(ByVal info As VincAdiantMedicaoInfo)
        Using objVinc As New VincAdiantMedicao
            objVinc.Alter(info)
        End Using
    End Sub

    Public Sub ExcluirVincAdiantMedicao(ByVal info As VincAdiantMedicaoInfo)
        Using objVinc As New VincAdiantMedicao
            objVinc.Delete(info)
        End Using
    End Sub

    ''' <summary>
    ''' The approvals the user gave to the contract (AprovacaoContrato); RowCount is 0 when none.
    ''' </summary>
    Public Function ConsultarAprovacaoContratoPorUsuario(ByVal contrato As Integer, ByVal empresa As Short, ByVal usuario As String) As AprovacaoContrato
        Dim objAprovacao As New AprovacaoContrato
        With objAprovacao.Where
            .Empresa_ApCont.Value = empresa
            .CodCont_ApCont.Value = contrato
            .UsrAprov_ApCont.Value = usuario
        End With
        objAprovacao.Query.Load("AND")
        Return objAprovacao
    End Function

    ''' <summary>
    ''' The kind of contract (TipoContrato) by its code.
    ''' </summary>
    Public Function ConsultarTipoContratoPorChave(ByVal codigo As String) As TipoContrato
        Dim objTipo As New TipoContrato
        objTipo.LoadByPrimaryKey(codigo)
        Return objTipo
    End Function

    ''' <summary>
    ''' Every item of the contract (ItensContrato).
    ''' </summary>
    Public Function ConsultarItensContratoPorEmpresaEContrato(ByVal empresa As Integer, ByVal contrato As Integer) As ItensContrato
        Dim objItens As New ItensContrato
        With objItens.Where
            .Empresa_itens.Value = empresa
            .Contrato_itens.Value = contrato
        End With
        objItens.Query.Load("AND")
        Return objItens
    End Function

    ''' <summary>
    ''' The structures of the contract (EstruturaContrato) for the service; servico "" for every service.
    ''' </summary>
    Public Function ConsultarEstruturaContrato(ByVal empresa As Short, ByVal contrato As Integer, ByVal servico As String) As EstruturaContrato
        Dim objEstrutura As New EstruturaContrato
        With objEstrutura.Where
            .Empresa_est.Value = empresa
            .Contrato_est.Value = contrato
            If Not String.IsNullOrEmpty(servico) Then .Serv_est.Value = servico
        End With
        objEstrutura.Query.Load("AND")
        Return objEstrutura
    End Function

    ''' <summary>
    ''' Sets the status of the contract (Status_cont).
    ''' </summary>
    Public Sub AtualizarStatusContrato(ByVal empresa As Short, ByVal contrato As Integer, ByVal status As Byte)
        Dim parametros As New System.Collections.Specialized.ListDictionary
        parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Status_cont", SqlDbType.TinyInt), status)
        parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Empresa_cont", SqlDbType.SmallInt), empresa)
        parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Cod_cont", SqlDbType.Int), contrato)
        Using objContratos As New Contratos
            objContratos.ExecuteSql("UPDATE Contratos SET Status_cont = @Status_cont WHERE Empresa_cont = @Empresa_cont AND Cod_cont = @Cod_cont", parametros)
        End Using
    End Sub

    ''' <summary>
    ''' The last history entry of the contract (ContratosHist, highest Num_conthist); Nothing when
    ''' the contract has none.
    ''' </summary>
    Public Function ConsultarUltimoContratoHist(ByVal empresa As Short, ByVal contrato As Integer) As ContratosHistInfo
        Dim objHist As New ContratosHist
        Dim parametros As New System.Collections.Specialized.ListDictionary
        parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Empresa_ContHist", SqlDbType.SmallInt), empresa)
        parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Cod_ContHist", SqlDbType.Int), contrato)
        objHist.LoadFromSql("SELECT TOP 1 * FROM ContratosHist WHERE Empresa_ContHist = @Empresa_ContHist AND Cod_ContHist = @Cod_ContHist " &
                            "ORDER BY Num_conthist DESC", parametros)
        If objHist.RowCount = 0 Then Return Nothing
        Return objHist.GetInfoData()
    End Function

    ''' <summary>
    ''' The links of the contract to the planned inputs of the work (ContratoPl); RowCount is 0
    ''' when the contract is not linked to the planning.
    ''' </summary>
    Public Function ConsultarVinculoContratoAoPlanejamentoPorContrato(ByVal empresa As Short, ByVal obra As String, ByVal contrato As Integer) As ContratoPl
        Dim objContratoPl As New ContratoPl
        With objContratoPl.Where
            .Empresa_ContPl.Value = empresa
            .Obra_ContPl.Value = obra
            .CodCont_ContPl.Value = contrato
        End With
        objContratoPl.Query.Load("AND")
        Return objContratoPl
    End Function

    ''' <summary>
    ''' The description of the kind of the contract (Descr_TipCon of its Tipo_Cont); "" when
    ''' there is none.
    ''' </summary>
    Public Function RetornarTipoContrato(ByVal empresa As Short, ByVal contrato As Integer) As String
        Dim objContratos As Contratos = ConsultarContratoPorChave(empresa, contrato)
        If objContratos.RowCount = 0 OrElse objContratos.IsColumnNull("Tipo_Cont") Then Return ""
        Dim objTipo As TipoContrato = ConsultarTipoContratoPorChave(objContratos.Tipo_Cont)
        If objTipo.RowCount = 0 Then Return ""
        Return objTipo.Descr_TipCon
    End Function

    ''' <summary>
    ''' The advance values taken off in measurements (AdContSiMed) from the SIs the advance of the
    ''' contract is booked on.
    ''' </summary>
    Public Function ConsultarSiAdiantamentoMedicaoPorAdiantamento(ByVal empresa As Short, ByVal contrato As Integer, ByVal numAdiantamento As Integer) As AdContSiMed
        Dim objAdContSiMed As New AdContSiMed
        Dim parametros As New System.Collections.Specialized.ListDictionary
        parametros.Add(AdContSi.Parameters.Empresa_AdSi, empresa)
        parametros.Add(AdContSi.Parameters.NumContrato_AdSi, contrato)
        parametros.Add(AdContSi.Parameters.NumAd_AdSi, numAdiantamento)
        objAdContSiMed.LoadFromSql("SELECT AdContSiMed.* FROM AdContSiMed INNER JOIN AdContSi ON Num_AdSi = NumAdContSi_AdSiMed " &
                                   "WHERE Empresa_AdSi = @Empresa_AdSi AND NumContrato_AdSi = @NumContrato_AdSi AND NumAd_AdSi = @NumAd_AdSi", parametros)
        Return objAdContSiMed
    End Function

    ''' <summary>
    ''' The processes (comma list) of the work that came from a quotation (NumCot_Proc).
    ''' </summary>
    Public Function ConsultarProcessosPagamentoCotacao(ByVal empresa As Short, ByVal obra As String, ByVal processos As String) As Dados_Proc
        Return CarregarPorLista(Of Dados_Proc)("SELECT Dados_Proc.* FROM Dados_Proc WHERE Empresa_proc = @Empresa AND Obra_Proc = @Obra AND ISNULL(NumCot_Proc, 0) <> 0",
                                               ParametrosEmpresaObra(empresa, obra), "Num_Proc", processos, SqlDbType.Int)
    End Function

    ''' <summary>
    ''' The other processes of the work from the quotation: those of NumCot_Proc cotacao that are
    ''' not in processos (comma list).
    ''' </summary>
    Public Function ConsultarProcessosPagamentoPorCotacoes(ByVal empresa As Short, ByVal obra As String, ByVal cotacao As Integer, ByVal processos As String) As Dados_Proc
        Dim parametros As System.Collections.Specialized.ListDictionary = ParametrosEmpresaObra(empresa, obra)
        parametros.Add(UAUADODBUtil.CriaADODBAParameter("@NumCot_Proc", SqlDbType.Int), cotacao)
        Return CarregarPorLista(Of Dados_Proc)("SELECT Dados_Proc.* FROM Dados_Proc WHERE Empresa_proc = @Empresa AND Obra_Proc = @Obra AND NumCot_Proc = @NumCot_Proc",
                                               parametros, "Num_Proc NOT", processos, SqlDbType.Int)
    End Function

End Class
