' Fills an incoming invoice transfer object (DTONotaFiscalEntrada) from a payment process and its
' tax setup. The service-item routine reads each process item and reduces its value by any
' direct-billing amount for the linked contract measurement. It then takes PIS/COFINS codes, rates
' and the CFOP from the item's application record and computes the credit bases and values.
' Separate routines set default transport data and add up the product items already held in the
' object into its product totals. The object is passed ByRef to each routine and is the only state
' they share, so product items must be loaded before the totals routine runs.
#If Not WEB Then
Imports System.Data.SqlClient
#End If
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Fiscal.Utilitarios

Partial Public Class GerNotaFiscalEntrada

    ''' <summary>
    ''' Clears and rebuilds the object's service items, one per row returned for the process. The
    ''' person code picks the supplier whose state and nation are used to build the CFOP, and the
    ''' process type is passed on to the description lookup.
    ''' </summary>
    Public Sub PreencherDTOItensServico(ByVal empresa As Integer, ByVal obra As String, ByVal numProcesso As Integer,
                                        ByVal codigoPessoa As Integer, ByVal tipoProcesso As Integer,
                                        ByRef DTONFEntrada As DTONotaFiscalEntrada)
        Dim infoItensNotaFiscalEntServico As ItensNotaFiscalEntInfoExt
        Dim utilita As UAUFiscalUtilitarios
        Dim senior As New GerProcessoPagamento
        Dim repoItensProc As New Itens_Proc
        Dim rsVi_aplicacao As New UAUADODB.Recordset
        Dim repoVi_aplicacao As New AplicacaoProdInsumo
        Dim rsItensFornecedor As New UAUADODB.Recordset
        Dim compPessoas As New GerPessoas
        Dim repoPessoas As New Pessoas
        Dim compEmpresas As New GerEmpresas
        Dim repoEmpresas As New Empresas
        Dim rsEmpresa As New UAUADODB.Recordset
        Dim numAplicacao As Short
        Dim consultaVi_aplicacao As String
        Dim compCFOP As New GerCFOP
        Dim compAplicacao As New GerAplicacao

        ' Clearing first means that calling this again for the same object replaces the service
        ' items instead of appending duplicates.
        DTONFEntrada.DeletarItensServicos()

        'Inclui os itens da Medição de Faturamento
        repoItensProc = senior.ConsultarItensDoProcesso(empresa, obra, numProcesso)

        ' Each pass builds one item. The cursor advances inside the With block just before the
        ' item is added, so every row is visited exactly once.
        Do While Not repoItensProc.DefaultView.EOF
            utilita = New UAUFiscalUtilitarios
            infoItensNotaFiscalEntServico = New ItensNotaFiscalEntInfoExt

            With infoItensNotaFiscalEntServico
                If Not String.IsNullOrEmpty(repoItensProc.DefaultView.Fields("CodInsProc_Item").Value) Then
                    .NumServ_infe = repoItensProc.DefaultView.Fields("CodInsProc_Item").Value
                Else
                    .SetColumnNullBase(.ColumnNames.NumServ_infe)
                End If
                ' The arguments do not depend on the current row, so every item gets the same
                ' pair. Item1 is used as the contract and Item2 as the measurement, and a
                ' measurement above zero turns on the direct-billing reduction below.
                Dim contratoMedicao = senior.ConsultarContratoEMedicao(empresa, obra, numProcesso)
                Dim descricao = senior.ConsultarDescricaoItensProcesso(empresa, obra, numProcesso, repoItensProc.DefaultView.Fields("CodInsProc_Item").Value, CInt(contratoMedicao.Item1), tipoProcesso, 0)
                ' An empty description is stored as a null column instead of an empty string.
                If descricao = "" Then
                    .SetColumnNullBase(.ColumnNames.DescrServ_infe)
                Else
                    .DescrServ_infe = descricao
                End If
                If Not IsDBNull(repoItensProc.DefaultView.Fields("UnidProc_Item").Value) Then
                    .Unid_infe = repoItensProc.DefaultView.Fields("UnidProc_Item").Value
                Else
                    .SetColumnNullBase(.ColumnNames.Unid_infe)
                End If
                .Qtde_infe = repoItensProc.DefaultView.Fields("QtdeProc_Item").Value
                .ValUnit_infe = repoItensProc.DefaultView.Fields("ValUnitProc_Item").Value
                ' Gross value is quantity times unit price, for example 10 × 25.50 = 255.00. It is
                ' recomputed below when a direct-billing amount applies.
                .Valor_Infe = repoItensProc.DefaultView.Fields("QtdeProc_Item").Value * repoItensProc.DefaultView.Fields("ValUnitProc_Item").Value

                If contratoMedicao.Item2 > 0 Then
                    ' The work code is wrapped in single quotes with embedded quotes doubled
                    ' before it is passed on, so O'B becomes 'O''B'. The result is rounded to two
                    ' places with midpoint away from zero, so 2.125 becomes 2.13.
                    Dim valorFatDireto As Double = MetodosGerais.Round(RetornarValoresFatDiretoPorItem(empresa, "'" & Replace(obra, "'", "''") & "'", CInt(contratoMedicao.Item1), CInt(contratoMedicao.Item2), repoItensProc.DefaultView.Fields("ItemContProc_Item").Value), 2, MidpointRounding.AwayFromZero)

                    If valorFatDireto > 0 Then
                        ' The direct-billing amount is spread over the quantity and taken off the
                        ' unit price. With unit 25.50, quantity 10 and direct amount 55.00, the
                        ' unit becomes 25.50 - 5.50 = 20.00 and the value becomes 200.00.
                        .ValUnit_infe = repoItensProc.DefaultView.Fields("ValUnitProc_Item").Value - MetodosGerais.Dbl((valorFatDireto / repoItensProc.DefaultView.Fields("QtdeProc_Item").Value))
                        .Valor_Infe = repoItensProc.DefaultView.Fields("QtdeProc_Item").Value * .ValUnit_infe
                    End If
                End If
                .CalcImposto_infe = 1

                ' The application number comes from NumAplicacao and falls back to
                ' NumApiEntradaServ_efisc when that is empty. When TryParse fails it sets
                ' numAplicacao to 0, which replaces the value left from the previous row.
                Short.TryParse(IIf((repoItensProc.DefaultView.Fields("NumAplicacao").Value & "") <> "", repoItensProc.DefaultView.Fields("NumAplicacao").Value & "", repoItensProc.DefaultView.Fields("NumApiEntradaServ_efisc").Value & ""), numAplicacao)
                consultaVi_aplicacao = compAplicacao.MontaConsultaAplicacaProdIns(numAplicacao, empresa)

                ' When this query returns no rows, the tax codes, rates and CFOP below are not set
                ' for the item, and the credit values at the end are computed from the item's
                ' unset rates.
                rsVi_aplicacao = repoVi_aplicacao.ExecuteSql(consultaVi_aplicacao)

                If Not rsVi_aplicacao.EOF Then
                    ' Appending an empty string turns a DBNull field into "", so missing codes are
                    ' stored as null columns. The same pattern repeats for every optional field in
                    ' this block.
                    If (rsVi_aplicacao.Fields("CodPIS").Value & "") = "" Then
                        .SetColumnNullBase(.ColumnNames.STPis_infe)
                    Else
                        .STPis_infe = rsVi_aplicacao.Fields("CodPIS").Value
                    End If

                    If (rsVi_aplicacao.Fields("CodCofins").Value & "") = "" Then
                        .SetColumnNullBase(.ColumnNames.STCofins_infe)
                    Else
                        .STCofins_infe = rsVi_aplicacao.Fields("CodCofins").Value
                    End If
                    .DescricaoCofins_st = rsVi_aplicacao.Fields("Descr_STCofins").Value & ""
                    .DescricaoPis_st = rsVi_aplicacao.Fields("Descr_STPIS").Value & ""
                    If (rsVi_aplicacao.Fields("NaturezaCredito_api").Value & "") = "" Then
                        .SetColumnNullBase(.ColumnNames.NaturezaCredito_infe)
                    Else
                        .NaturezaCredito_infe = rsVi_aplicacao.Fields("NaturezaCredito_api").Value
                    End If

                    If (rsVi_aplicacao.Fields("NumSTCofins").Value & "") = "" Then
                        .SetColumnNullBase(.ColumnNames.NumSTCofins_infe)
                    Else
                        .NumSTCofins_infe = rsVi_aplicacao.Fields("NumSTCofins").Value
                    End If

                    If (rsVi_aplicacao.Fields("NumSTPIS").Value & "") = "" Then
                        .SetColumnNullBase(.ColumnNames.NumSTPis_infe)
                    Else
                        .NumSTPis_infe = rsVi_aplicacao.Fields("NumSTPIS").Value
                    End If

                    .Tipo_infe = rsVi_aplicacao.Fields("TipoCredito_api").Value & ""

                    ' These are percentages and are divided by 100 when the credit values are
                    ' computed after this block.
                    .PorcPisCredito_infe = Double.Parse(rsVi_aplicacao.Fields("PorcPIS").Value)
                    .PorcCofinsCredito_infe = Double.Parse(rsVi_aplicacao.Fields("PorcCofins").Value)

                    ' A CFOP is built only when the application has a suffix. It uses the entry
                    ' type, the supplier's state and nation and the company's state and nation. If
                    ' the supplier is not found, the CFOP is left unassigned.
                    If (rsVi_aplicacao.Fields("SufixoCFOP_api").Value & "") = "" Then
                        .SetColumnNullBase(.ColumnNames.CFOP_infe)
                    Else
                        repoPessoas = compPessoas.ConsultarPessoasComEnderecoPorChave(codigoPessoa)

                        rsEmpresa = compEmpresas.ConsultarEmpresaNotaFiscal(empresa)

                        If Not repoPessoas.DefaultView.EOF Then
                            .CFOP_infe = compCFOP.MontaCFOPNotaFiscal((rsVi_aplicacao.Fields("SufixoCFOP_api").Value & ""), GerCFOP.EnumTipoCFOP.Entrada, repoPessoas.DefaultView.Fields("UF").Value.ToString(), rsEmpresa.Fields("UF").Value.ToString(), repoPessoas.DefaultView.Fields("CodNacao").Value.ToString(), rsEmpresa.Fields("CodNacao").Value.ToString)
                        End If
                    End If
                End If

                ' Both credit bases are the final item value. For example, a base of 200.00 at
                ' 1.65% gives a PIS credit of 3.30, and at 7.6% it gives a COFINS credit of 15.20.
                .ValBasePisCredito_infe = .Valor_Infe
                .ValPisCredito_infe = .ValBasePisCredito_infe * (.PorcPisCredito_infe / 100)
                .ValBaseCofinsCredito_infe = .Valor_Infe
                .ValCofinsCredito_infe = .ValBaseCofinsCredito_infe * (.PorcCofinsCredito_infe / 100)
                ' An application number of 0, whether parsed or defaulted, is stored as null.
                If numAplicacao = 0 Then
                    .SetColumnNullBase(.ColumnNames.NumApi_infe)
                Else
                    .NumApi_infe = numAplicacao
                End If

                ' Service items built here never carry these three chart-of-accounts columns.
                .SetColumnNullBase(.ColumnNames.NumMscPlc_infe)

                .SetColumnNullBase(.ColumnNames.AnoPlc_infe)

                .SetColumnNullBase(.ColumnNames.ContaPlc_infe)
                repoItensProc.MoveNext()
            End With

            ' The item is added only after all its fields are set, so the object never holds a
            ' half-filled service item.
            DTONFEntrada.AddItensServico(infoItensNotaFiscalEntServico)
        Loop
    End Sub

    ''' <summary>
    ''' Returns valor_admed from the first row of the direct-billing query for one contract
    ''' measurement item. When the query returns no rows, the function ends without a Return and
    ''' yields the Double default of 0, which the caller treats as no reduction.
    ''' </summary>
    Public Function RetornarValoresFatDiretoPorItem(empresa As Short, obra As String, contrato As Integer, medicao As Integer, itensProcesso As String) As Double
        Dim txtSelect As String = ""
        Dim rs As New UAUADODB.Recordset

        ' txtSelect starts empty and is passed through to the query routine, which receives the
        ' already-quoted work code.
        rs = New GerProcessoPagamento().RetornarValoresFatDireto(empresa, obra, contrato, medicao, itensProcesso, txtSelect)

        If Not rs.EOF Then
            Return rs.Fields("valor_admed").Value
        End If

    End Function

    ''' <summary>
    ''' Sets the transport section to fixed defaults: freight code 9, zero quantity and weights, and
    ''' null plate, state, kind, brand, number and carrier person. The result does not depend on the
    ''' invoice's other contents.
    ''' </summary>
    Public Sub PreencherDTODadosTransporte(ByRef DTONFEntrada As DTONotaFiscalEntrada)
        With DTONFEntrada.infoNotasFiscaisEntTransporte
            .Frete_nfet = 9
            .SetColumnNull(.ColumnNames.Placa_nfet)
            .SetColumnNull(.ColumnNames.UfPlaca_nfet)
            .Qtde_nfet = 0
            .SetColumnNull(.ColumnNames.Especie_nfet)
            .SetColumnNull(.ColumnNames.Marca_nfet)
            .SetColumnNull(.ColumnNames.Numero_nfet)
            .PesoBruto_nfet = 0
            .PesoLiquido_nfet = 0
            .SetColumnNull(.ColumnNames.CodPes_nfet)

        End With
    End Sub

    ''' <summary>
    ''' Adds up every product item in the object into the product totals section, field by field,
    ''' and sets fixed flags and null tax code columns.
    ''' </summary>
    Private Sub PreencheNFTotalProduto(ByVal empresa As Integer, ByVal obra As String, ByVal numProcesso As Integer, ByRef DTONFEntrada As DTONotaFiscalEntrada)
        Dim senior As New GerProcessoPagamento
        Dim repoItensProc As New Itens_Proc
        Dim infoItensNotaFiscalEntProduto As New ItensNotaFiscalEntProdutoInfoExt

        Dim total_ValTotProd As Double
        Dim total_ValDesconto As Double
        Dim total_ValFrete As Double
        Dim total_ValSeguro As Double
        Dim total_ValDespAcess As Double
        Dim total_ValBaseIPI As Double
        Dim total_ValIpi As Double
        Dim total_ValIsenta As Double
        Dim total_ValOutras As Double
        Dim total_ValIsentaIPI As Double
        Dim total_ValOutrasIPI As Double
        Dim total_ValBaseICMSSub As Double
        Dim total_ValICMSSub As Double
        Dim total_ValBasePisCredito_infep As Double
        Dim total_ValPisCredito_infep As Double
        Dim total_ValBaseCofinsCredito_infep As Double
        Dim total_ValCofinsCredito_infep As Double
        Dim total_ValBaseIcms As Double
        Dim total_ValIcmsProd As Double
        Dim total_ValBaseCBSIBS As Double
        Dim total_ValCBS As Double
        Dim total_ValIBSUF As Double
        Dim total_ValIBSMunicipio As Double
        Dim quantidadeItens As Integer

        Try
            ' Subtracting one gives the last index, so an empty list produces a 0 To -1 loop that
            ' does not run, and every total stays 0.
            quantidadeItens = DTONFEntrada.TotalItensProduto() - 1
            For i As Integer = 0 To quantidadeItens
                infoItensNotaFiscalEntProduto = DTONFEntrada.RetornarListaItensProduto()(i)
                ' Each item field is parsed with Double.Parse before it is added, so every field
                ' must hold a numeric value.
                total_ValTotProd += Double.Parse(infoItensNotaFiscalEntProduto.ValTotProd_infep)
                total_ValDesconto += Double.Parse(infoItensNotaFiscalEntProduto.ValDesconto_infep)
                total_ValFrete += Double.Parse(infoItensNotaFiscalEntProduto.ValFrete_infep)
                total_ValBaseIPI += Double.Parse(infoItensNotaFiscalEntProduto.ValBaseIPI_infep)
                total_ValIpi += Double.Parse(infoItensNotaFiscalEntProduto.ValIpi_infep)
                total_ValIsenta += Double.Parse(infoItensNotaFiscalEntProduto.ValIsenta_infep)
                total_ValOutras += Double.Parse(infoItensNotaFiscalEntProduto.ValOutras_infep)
                total_ValIsentaIPI += Double.Parse(infoItensNotaFiscalEntProduto.ValIsentaIPI_infep)
                total_ValOutrasIPI += Double.Parse(infoItensNotaFiscalEntProduto.ValOutrasIPI_infep)
                total_ValBaseICMSSub += Double.Parse(infoItensNotaFiscalEntProduto.ValBaseICMSSub_infep)
                total_ValICMSSub += Double.Parse(infoItensNotaFiscalEntProduto.ValICMSSub_infep)
                total_ValBasePisCredito_infep += Double.Parse(infoItensNotaFiscalEntProduto.ValBasePisCredito_infep)
                total_ValPisCredito_infep += Double.Parse(infoItensNotaFiscalEntProduto.ValPisCredito_infep)
                total_ValBaseCofinsCredito_infep += Double.Parse(infoItensNotaFiscalEntProduto.ValBaseCofinsCredito_infep)
                total_ValCofinsCredito_infep += Double.Parse(infoItensNotaFiscalEntProduto.ValCofinsCredito_infep)
                total_ValBaseIcms += Double.Parse(infoItensNotaFiscalEntProduto.ValBaseIcms_Infep)
                total_ValIcmsProd += Double.Parse(infoItensNotaFiscalEntProduto.ValIcmsProd_infep)
                total_ValBaseCBSIBS += Double.Parse(infoItensNotaFiscalEntProduto.ValBaseCBSIBS_infep)
                total_ValCBS += Double.Parse(infoItensNotaFiscalEntProduto.ValCBS_infep)
                total_ValIBSUF += Double.Parse(infoItensNotaFiscalEntProduto.ValIBSUF_infep)
                total_ValIBSMunicipio += Double.Parse(infoItensNotaFiscalEntProduto.ValIBSMunicipio_infep)
            Next

            ' Insurance and accessory-expense totals are never accumulated in the loop, so they
            ' are written as 0. All inclusion and add-to-total flags are set to 1 whatever the
            ' item values are.
            With DTONFEntrada.infoNotaFiscalEntTotalProduto
                .ValTotProd_nfetp = total_ValTotProd
                .ValBaseIcms_nfetp = total_ValBaseIcms
                .ValIcms_nfetp = total_ValIcmsProd
                .ValBaseIPI_nfetp = total_ValBaseIPI
                .ValIpi_nfetp = total_ValIpi
                .ValBaseIcmsSub_nfetp = total_ValBaseICMSSub
                .ValIcmsSub_nfetp = total_ValICMSSub
                .SomaTotNFIcmsSub_nfetp = 1
                .ValFrete_nfetp = total_ValFrete
                .IncideIcmsFrete_nfetp = 1
                .SomaTotNfFrete_nfetp = 1
                .ValSeguro_nfetp = total_ValSeguro
                .IncideIcmsSeguro_nfetp = 1
                .SomaTotNfSeguro_nfetp = 1
                .ValDespAcess_nfetp = total_ValDespAcess
                .IncideIcmsDespAcess_nfetp = 1
                .SomaTotNfDespAcess_nfetp = 1
                .ValDesconto_nfetp = total_ValDesconto
                .IncideIPIFrete_nfetp = 1
                .IncideIPISeguro_nfetp = 1
                .IncideIPIDespAcess_nfetp = 1
                .IncideIPIDesconto_nfetp = 1
                .ValBaseCBSIBS_nfetp = total_ValBaseCBSIBS
                .ValCBS_nfetp = total_ValCBS
                .ValIBSUF_nfetp = total_ValIBSUF
                .ValIBSMunicipio_nfetp = total_ValIBSMunicipio

                .ValBasePisCredito_nfetp = total_ValBasePisCredito_infep
                .ValPisCredito_nfetp = total_ValPisCredito_infep
                .ValBaseCofinsCredito_nfetp = total_ValBaseCofinsCredito_infep
                .ValCofinsCredito_nfetp = total_ValCofinsCredito_infep

                ' The CBS and IBS amounts are totalled above, but their tax code and number
                ' columns are left null here.
                .SetColumnNull(.ColumnNames.CodImpostoCBS_nfetp)
                .SetColumnNull(.ColumnNames.NumCimpCBS_nfetp)
                .SetColumnNull(.ColumnNames.CodImpostoIBSUF_nfetp)
                .SetColumnNull(.ColumnNames.NumCimpIBSUF_nfetp)
                .SetColumnNull(.ColumnNames.CodImpostoIBSMun_nfetp)
                .SetColumnNull(.ColumnNames.NumCimpIBSMun_nfetp)
            End With
        Catch ex As Exception
            ' A bare Throw re-raises the original exception with its stack trace intact, so any
            ' parse failure reaches the caller unchanged.
            Throw
        End Try
    End Sub

End Class
