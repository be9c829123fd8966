Imports Talledex.UAU.Repositorio

''' <summary>
''' Rules of the service contracts (table Contratos).
''' </summary>
Public Class GerContratos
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
