' Works out tax codes, rates and calculation bases for a contract's items, as part of the partial
' class GerCodigoServicos. ConsultarCodigoImposto picks a city and runs one SQL query that returns
' a row for each current contract item and each tax code linked to the item's fiscal service code.
' The city is the contract's city, or the medição's place of service when that place has its own
' service-code configuration. BuscarListaDeDescontos passes list building to DescontosContrato.
' Both BuscarTaxasImpostos overloads finish in InformarTaxaEBaseCalculo, which writes Taxa and
' BaseCalculo onto the given discount item, and exceptions reach the caller unchanged.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL.AcessoDadosException
Imports Talledex.UAU.Comp
Imports System.Runtime.InteropServices
Imports System.Xml.Serialization
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Repositorios
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Fiscal.Classes
Imports Talledex.UAU.NotasFiscais

Partial Public Class GerCodigoServicos


    ''' <summary>
    ''' Returns a DescItensContrato loaded from a single query. A codMedicao above zero lets a
    ''' medição override both the city and, in the SQL, the supplier (CodPes_med instead of
    ''' CodPes_cont). The chosen city is formatted into the query twice: once to pick a
    ''' city-specific ISS code and once to pick the prefeitura ISS rate.
    ''' </summary>
    Public Function ConsultarCodigoImposto(codEmpresa As Short, codContrato As Integer, codMedicao As Integer) As DescItensContrato
        ' Receives the query result through loadDefaultView and is returned as it is.
        Dim oDescontos As New DescItensContrato
        ' Feeds placeholder {1}, the city-specific ISS code choice, and placeholder {2}, the
        ' CodigoServicoFiscalPrefeitura join that decides the ISS rate.
        Dim numCidade As Integer
        Dim gerContratos As New GerContratos
        ' A second instance of this class, used only for the prefeitura check in the medição
        ' branch.
        Dim gerCodigoServico As New GerCodigoServicos

        Try
            ' The default city is the NumCid_pend column of the contract lookup. It stays in
            ' effect when codMedicao is zero or negative, when the medição lookup returns no row,
            ' or when the medição's municipality has no prefeitura configuration for the service
            ' code.
            numCidade = gerContratos.ConsultarContrato(codEmpresa, codContrato).GetColumn("NumCid_pend")

            If codMedicao > 0 Then
                Dim lrcMedicao As UAUADODB.Recordset
                ' Reads the fiscal service code and municipality of service recorded for this
                ' medição; only the current (first) record of the recordset is examined.
                lrcMedicao = gerContratos.BuscarPorCodigoServicoMedicao(codEmpresa, codContrato, codMedicao)

                'Verifica se este código de serviço teve algum município de prestação de serviço
                If lrcMedicao.EOF = False Then
                    ' The municipality replaces the city only when the prefeitura lookup returns
                    ' at least one row for that service code and municipality. Example: contract
                    ' city 10 and medição municipality 20 with a prefeitura row gives numCidade
                    ' 20; without that row numCidade stays 10.
                    If gerCodigoServico.ConsultarCodigoServicoFiscalPrefeitura(lrcMedicao.Fields("codigoservicofiscal").Value, lrcMedicao.Fields("municipioPrestacaoServico").Value, True, "").DefaultView.EOF = False Then
                        numCidade = lrcMedicao.Fields("municipioPrestacaoServico").Value
                    End If
                End If
            End If

            ' CROSS APPLY pairs each item with the tax codes of its service code: IRRF, PIS,
            ' COFINS, INSS and CSLL, plus CBS, IBSUF and IBSMun, each tagged with the
            ' tipoImpostoCad written in its UNION branch. For ISS, TOP 1 ordered by ORIGEM prefers
            ' a code of the same tax type whose NumCidade_Cimp equals {1} (ORIGEM 0) over the
            ' service code's default ISS code (ORIGEM 1), so only one ISS code is returned per
            ' item.
            oDescontos.loadDefaultView(String.Format(" SELECT TipoImposto_imp              AS Tipo_DescCon, " & vbNewLine &
                                                     "                                                Empresa_itens                AS Empresa_descI, " & vbNewLine &
                                                     "                                                Contrato_itens               AS Contrato_descI,  " & vbNewLine &
                                                     "                                                Item_itens                   AS Item_descI, " & vbNewLine &
                                                     "                                                Descr_itens                  AS Descr_itens, " & vbNewLine &
                                                     "                                                Serv_itens                   AS Serv_itens, " & vbNewLine &
                                                     "                                                DataCad_Cimp                 AS DtCriacao_descI, " & vbNewLine &
                                                     "                                                ISNULL(Medicoes.CodPes_med, Contratos.CodPes_cont)   AS CodPes_cont, " & vbNewLine &
                                                     "                                                UsrCad_Cimp                  AS Quem_descI, " & vbNewLine &
                                                     "                                                CodigoCMF_Cimp               AS CodigoCmf_DescI, " & vbNewLine &
                                                     "                                                NominalProc_Cimp             AS ChqNominal_DescI, " & vbNewLine &
                                                     "                                                FornProcPrincipal_Cimp       AS FornProcPrincipal_DescI, " & vbNewLine &
                                                     "                                                HistLancPago_Cimp            AS HistLancPago_descCon, " & vbNewLine &
                                                     "                                                HistLanc_Cimp                AS HistLanc_DescCon, " & vbNewLine &
                                                     "                                                TipoPgto_Cimp                AS TipoPgto_DescCon, " & vbNewLine &
                                                     "                                                Num_csf                      AS CodigoServFiscal, " & vbNewLine &
                                                     "                                                NumCid_obr                   AS NumCid, " & vbNewLine &
                                                     "                                                Num_Imp                      AS Cod_DescI, " & vbNewLine &
                                                     "                                                Descr_Imp                    AS Descr_DescCon, " & vbNewLine &
                                                     "                                                Num_Cimp                     AS CodImposto, " & vbNewLine &
                                                     "                                                9                            AS TipoImposto, " & vbNewLine &
                                                     "                                                CASE " & vbNewLine &
                                                     "                                                     WHEN Num_Cimp = NumCimpPIS_csf THEN PorcPIS_csf" & vbNewLine &
                                                     "                                                     WHEN Num_Cimp = NumCimpINSS_csf THEN PorcINSS_csf" & vbNewLine &
                                                     "                                                     WHEN Num_Cimp = NumCimpIRRF_csf THEN PorcIRRF_csf" & vbNewLine &
                                                     "                                                     WHEN Num_Cimp = NumCimpCOFINS_csf THEN PorcCOFINS_csf" & vbNewLine &
                                                     "                                                     WHEN Num_Cimp = NumCimpCSLL_csf THEN PorcCSLL_csf" & vbNewLine &
                                                     "                                                     WHEN TipoImposto_imp = 6 THEN" & vbNewLine &
                                                     "																				                      CASE " & vbNewLine &
                                                     "																					                      WHEN COALESCE(CodigoServFiscalPref.Num_csfp,0) = 0  THEN PorcISS_csf" & vbNewLine &
                                                     "																					                       ELSE PorcISS_csfp" & vbNewLine &
                                                     "																			                         END" & vbNewLine &
                                                     "                                                END AS Taxa_descI," & vbNewLine &
                                                     "                                                ISNULL(CodTv_cimp, '')       AS Venc_descI, " & vbNewLine &
                                                     "                                                ISNULL(CodIns_cimpi, '')     AS ItemProc_descI, " & vbNewLine &
                                                     "                                                CASE WHEN FornProcPrincipal_Cimp = 1 THEN ISNULL(Medicoes.CodPes_med, Contratos.CodPes_cont) ELSE CodFornProc_Cimp END AS Forn_descI, " & vbNewLine &
                                                     "                                                CASE WHEN FornProcPrincipal_Cimp = 1 THEN FornContrato.nome_pes ELSE Pessoas.nome_pes END AS DescrFornecedor , " & vbNewLine &
                                                     "                                                FornContrato.nome_pes        AS DescrFornContrato , " & vbNewLine &
                                                     "                                                ISNULL(Cap_cimpi, '')        AS CAP_descI, " & vbNewLine &
                                                     "                                                0                            AS Valor_DescI, " & vbNewLine &
                                                     "                                                0                            AS GeraTributoSobreRetencao_DescCon, " & vbNewLine &
                                                     "                                                0                            AS NumImp_DescCon," & vbNewLine &
                                                     "                                                CodigoImposto.tipoImpostoCad," & vbNewLine &
                                                     "                                                1                            AS tipoOrigem_DescM" & vbNewLine &
                                                     "                                           FROM ItensContrato " & vbNewLine &
                                                     "                                          INNER JOIN Contratos  " & vbNewLine &
                                                     "                                             ON ItensContrato.Contrato_itens = Contratos.Cod_cont " & vbNewLine &
                                                     "                                            AND ItensContrato.Empresa_itens = Contratos.Empresa_cont" & vbNewLine &
                                                     "                                           LEFT JOIN Medicoes" & vbNewLine &
                                                     "                                             ON Medicoes.Contrato_med = Contratos.Cod_cont" & vbNewLine &
                                                     "                                            AND Medicoes.Empresa_med = ItensContrato.Empresa_itens" & vbNewLine &
                                                     "                                            AND Medicoes.Cod_med = {0} " & vbNewLine &
                                                     "                                           LEFT JOIN Pessoas AS FornContrato " & vbNewLine &
                                                     "                                             ON ISNULL(Medicoes.CodPes_med, Contratos.CodPes_cont) = FornContrato.Cod_pes " & vbNewLine &
                                                     "                                          INNER JOIN Obras " & vbNewLine &
                                                     "                                             ON Contratos.Empresa_cont = Obras.Empresa_obr " & vbNewLine &
                                                     "                                            AND Contratos.Obra_cont = Obras.Cod_obr " & vbNewLine &
                                                     "                                          INNER JOIN Composicoes " & vbNewLine &
                                                     "                                             ON Serv_itens = Composicoes.Cod_comp " & vbNewLine &
                                                     "                                          INNER JOIN CodigoServicoFiscal " & vbNewLine &
                                                     "                                             ON Composicoes.NumCsf_comp = CodigoServicoFiscal.Num_csf " & vbNewLine &
                                                     "                                          CROSS APPLY (SELECT ci.*, TabAux.tipoImpostoCad" & vbNewLine &
                                                     "				                                         FROM CodigoImposto ci" & vbNewLine &
                                                     "			                                            INNER JOIN (SELECT Num_csf, NumCimpIRRF_csf AS NumImposto, 0 tipoImpostoCad FROM CodigoServicoFiscal " & vbNewLine &
                                                     "													                UNION ALL " & vbNewLine &
                                                     "													               SELECT Num_csf, NumCimpPIS_csf AS NumImposto, 2 tipoImpostoCad FROM CodigoServicoFiscal " & vbNewLine &
                                                     "												                    UNION ALL " & vbNewLine &
                                                     "													               SELECT Num_csf, NumCimpCOFINS_csf AS NumImposto, 3 tipoImpostoCad FROM CodigoServicoFiscal " & vbNewLine &
                                                     "													                UNION ALL " & vbNewLine &
                                                     "													               SELECT Num_csf, NumCimpINSS_csf AS NumImposto, 5 tipoImpostoCad FROM CodigoServicoFiscal " & vbNewLine &
                                                     "													                UNION ALL " & vbNewLine &
                                                     "												                   SELECT Num_csf, NumCimpCSLL_csf AS NumImposto, 4 tipoImpostoCad FROM CodigoServicoFiscal " & vbNewLine &
                                                     "													                UNION ALL " & vbNewLine &
                                                     "													               SELECT IssAux.Num_csf, IssAux.NumImposto, IssAux.tipoImpostoCad FROM (SELECT TOP 1 CodigoImposto.Num_csf, CodigoImposto.NumImposto, CodigoImposto.tipoImpostoCad FROM (
																	SELECT ci.Num_csf, CodigoImposto.Num_Cimp NumImposto, ci.tipoImpostoCad, 0 ORIGEM
																	FROM CodigoImposto
																	INNER JOIN (
																		SELECT Num_csf, NumCimpISS_csf AS NumImposto, 6 tipoImpostoCad, codImposto.NumImp_Cimp
																		FROM CodigoImposto AS codImposto
																		INNER JOIN CodigoServicoFiscal AS csf ON csf.NumCimpISS_csf = codImposto.Num_Cimp
																		WHERE csf.Num_csf = Composicoes.NumCsf_comp
																	) ci ON CodigoImposto.NumImp_Cimp = ci.NumImp_Cimp AND CodigoImposto.NumCidade_Cimp = {1}
																	UNION ALL 
																	SELECT Num_csf, NumCimpISS_csf AS NumImposto, 6 tipoImpostoCad,  1 ORIGEM FROM CodigoServicoFiscal WHERE Num_csf = Composicoes.NumCsf_comp
																) CodigoImposto ORDER BY CodigoImposto.ORIGEM) AS IssAux
                                                      UNION ALL
		                                                SELECT Num_csf,NumCimpCBS_csf AS NumImposto,7 tipoImpostoCad FROM CodigoServicoFiscal
		                                                UNION ALL
		                                                SELECT Num_csf,NumCimpIBSUF_csf AS NumImposto,8 tipoImpostoCad FROM CodigoServicoFiscal
		                                                UNION ALL
		                                                SELECT Num_csf,NumCimpIBSMun_csf AS NumImposto,9 tipoImpostoCad FROM CodigoServicoFiscal
						                                        ) AS TabAux ON ci.Num_Cimp = TabAux.NumImposto  " & vbNewLine &
                                                     "                                                        WHERE TabAux.Num_csf = Composicoes.NumCsf_comp" & vbNewLine &
                                                     "                                                    ) CodigoImposto" & vbNewLine &
                                                     "                                           LEFT JOIN Pessoas " & vbNewLine &
                                                     "                                             ON CodigoImposto.CodFornProc_Cimp = Pessoas.Cod_pes " & vbNewLine &
                                                     "                                          INNER JOIN TipoImposto " & vbNewLine &
                                                     "                                             ON CodigoImposto.NumImp_Cimp = TipoImposto.Num_Imp " & vbNewLine &
                                                     "                                           LEFT JOIN CodigoImpostoItemProcesso  AS CodigoImpostoItemProcesso " & vbNewLine &
                                                     "                                             ON CodigoImposto.Num_Cimp = CodigoImpostoItemProcesso.NumCimp_cimpi " & vbNewLine &
                                                     "                                           LEFT JOIN CodigoServicoFiscalPrefeitura AS CodigoServFiscalPref" & vbNewLine &
                                                     "											            ON CodigoServFiscalPref.NumCsf_csfp = Composicoes.NumCsf_comp" & vbNewLine &
                                                     "											           AND CodigoServFiscalPref.NumCid_csfp = {2}" & vbNewLine &
                                                     "                                          WHERE Empresa_Itens = {3}" & vbNewLine &
                                                     "                                            AND Contrato_Itens = {4}" & vbNewLine &
                                                     "                                            AND ContratoAtual_Cont = 1", codMedicao, numCidade, numCidade, codEmpresa, codContrato))

            ' In the returned rows, Taxa_descI is the service code's PIS, INSS, IRRF, COFINS or
            ' CSLL percentage when the code fills that slot. For codes whose TipoImposto_imp is 6
            ' it is PorcISS_csfp when a prefeitura row exists for city {2}, and PorcISS_csf
            ' otherwise. Any other code gets NULL, because the CASE has no ELSE. Forn_descI uses
            ' the medição or contract supplier when FornProcPrincipal_Cimp is 1, and
            ' CodFornProc_Cimp otherwise.
            Return oDescontos
        Catch ex As Exception
            ' Rethrows with the original stack trace; nothing is cleaned up or wrapped here.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Pesquisa descontos do contrato considerando os itens existentes
    ''' </summary>
    ''' <param name="Empresa">Empresa</param>
    ''' <param name="Contrato">Contrato</param>
    ''' <returns>Lista código de impostos</returns>
    Public Function BuscarListaDeDescontos(Empresa As Int16, Contrato As Int32) As UAU.Fiscal.Classes.DescontosContratoInfo()
        Dim oblsDescontosContrato As New DescontosContrato
        Try
            ' GerarListaDeDescontos fills ListaDescontosContrato on this new instance; 0 and True
            ' are passed as fixed arguments.
            oblsDescontosContrato.GerarListaDeDescontos(Empresa, Contrato, 0, True)
            ' ToArray copies the list into a new array, so changes to the array do not touch the
            ' DescontosContrato list.
            Return oblsDescontosContrato.ListaDescontosContrato.ToArray
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Busca as taxas dos impostos sobre nota fiscal e retorna os valores
    ''' </summary>
    ''' <param name="CodEmpresa">Empresa do contrato</param>
    ''' <param name="NumContrato">Número do contrato</param>
    ''' <param name="CodigoPessoa">Código da pessoa para pegar o fornecedor contrato</param>
    ''' <param name="CodServFiscal">Código da serviço fiscal</param>
    ''' <returns>retorna os valores dos impostos</returns>
    ''' <remarks>
    ''' Na propriedade DescontosContratoInfo.BaseImposto deve conter o valor da nota fiscal, 
    ''' pois caso o imposto seja uma retenção, é calculado o valor base em cima desta propriedade
    ''' </remarks>
    Public Function BuscarTaxasImpostos(ByVal CodEmpresa As Int16, ByVal NumContrato As Int32, ByVal CodigoPessoa As Int32, ByVal CodServFiscal As Int32, itemDescontos As UAU.Fiscal.Classes.DescontosContratoInfo, tipoDesconto As Integer, Optional ValorServicos As Double = 0.0) As UAU.Fiscal.Classes.DescontosContratoInfo

        Dim OGerContratos As New GerContratos
        Dim oRSContrato As New Contratos
        Dim oGerPessoas As New GerPessoas

        Dim tipoFornecedor As Byte
        Dim codigoCidadeEmitente As Integer

        Dim oAliquotasCodigoServicoFiscal As New AliquotaImpostoCodigoServicoFiscal

        ' Runs before the Try block, so a failure in the address lookup goes straight to the
        ' caller, which matches what the Catch would do. A NumCid_pend that does not parse as an
        ' integer leaves codigoCidadeEmitente at 0.
        If Integer.TryParse(New GerPessoas().ConsultarEnderecoPorPessoaETipo(CodigoPessoa, PesEndereco.TipoEndereco.Principal).GetInfoData.GetValueColumn("NumCid_pend"), codigoCidadeEmitente) = False Then
            codigoCidadeEmitente = 0
        End If


        Try
            ' Supplies NumCid_obr, the contract's work city, which is passed to the rate lookup as
            ' the second city.
            oRSContrato = OGerContratos.ConsultarContratoPorEmpresaContrato(CodEmpresa, NumContrato)
            ' tipoFornecedor picks the branch in InformarTaxaEBaseCalculo: 1 uses the service-code
            ' rates directly, and any other value tries per-supplier tables first.
            tipoFornecedor = oGerPessoas.ConsultarTipoPessoa(CodigoPessoa)

            ' Rates are resolved for this company, person, service code, emitter city and contract
            ' city. A DBNull NumCid_obr is sent as 0 instead of failing the conversion.
            oAliquotasCodigoServicoFiscal = BuscaConfiguracaoImpostosCodigoServicoFiscal(CodEmpresa, CodigoPessoa, CodServFiscal, codigoCidadeEmitente, If(IsDBNull(oRSContrato.DefaultView.Fields("NumCid_obr").Value), 0, oRSContrato.DefaultView.Fields("NumCid_obr").Value), TipoNotaFiscais.EntradaESaida, tipoFornecedor, "", "")

            ' tipoDesconto is the tax type that InformarTaxaEBaseCalculo switches on (0 IRRF, 2
            ' PIS, 3 COFINS, 4 CSLL, 5 INSS, 6 ISS). An unlisted code returns the item untouched.
            Return InformarTaxaEBaseCalculo(oAliquotasCodigoServicoFiscal, CodigoPessoa, tipoFornecedor, tipoDesconto, itemDescontos, ValorServicos)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Overload for callers that already hold the rates. The supplier and tax type come from
    ''' itemDesconto (FornecedorContrato and tipoDescontoCad), and tipoPessoa is passed through as
    ''' given.
    ''' </summary>
    Public Function BuscarTaxasImpostos(itemDesconto As DescontosContrato.infoDescontosContrato, aliquotas As AliquotaImpostoCodigoServicoFiscal, codigoCidadeEmitente As Integer, codigoCidadePrestacao As Integer, tipoPessoa As Byte, Optional ValorServicos As Double = 0.0) As DescontosContratoInfo
        Try
            Return InformarTaxaEBaseCalculo(aliquotas, itemDesconto.FornecedorContrato, tipoPessoa, itemDesconto.tipoDescontoCad, itemDesconto, ValorServicos)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sets Taxa and BaseCalculo on itemDescontos for the tax type in TipoImposto and returns that
    ''' same item. For TipoPessoa 1 both values come straight from oAliquotas. For any other
    ''' TipoPessoa, only IRRF, INSS and ISS get per-supplier lookups with a fallback to oAliquotas.
    ''' </summary>
    Public Function InformarTaxaEBaseCalculo(oAliquotas As AliquotaImpostoCodigoServicoFiscal, CodFornecedor As Integer, TipoPessoa As Byte, TipoImposto As Integer, itemDescontos As DescontosContratoInfo, Optional ByVal ValorServicos As Double = 0.0) As DescontosContratoInfo
        Dim objAliquota As New AliquotasCodigoServicoPF
        Dim oAliquotaISSPrestador As New AliquotaImpostoCodigoServicoFiscal

        Try
            ' In this branch every supported type reads oAliquotas only, with no per-supplier
            ' lookup. ISS reads the prefeitura columns (_csfp), not PorcISS_csf.
            If TipoPessoa = 1 Then
                Select Case TipoImposto
                    Case 0 'IRRF
                        itemDescontos.Taxa = oAliquotas.PorcIRRF_csf
                        itemDescontos.BaseCalculo = oAliquotas.PorcBaseCalculoIRRF_csf
                    Case 2 'PIS
                        itemDescontos.Taxa = oAliquotas.PorcPIS_csf
                        itemDescontos.BaseCalculo = oAliquotas.PorcBaseCalculoPIS_csf
                    Case 3 'COFINS
                        itemDescontos.Taxa = oAliquotas.PorcCOFINS_csf
                        itemDescontos.BaseCalculo = oAliquotas.PorcBaseCalculoCOFINS_csf
                    Case 4 'CSLL
                        itemDescontos.Taxa = oAliquotas.PorcCSLL_csf
                        itemDescontos.BaseCalculo = oAliquotas.PorcBaseCalculoCSLL_csf
                    Case 5 'INSS
                        ' The additional INSS percentage is added only when
                        ' DeduzirNfINSSAdicional_csf is true. Example: PorcINSS_csf 11 and
                        ' PorcINSSAdicional_csf 2 give 13 with the flag set and 11 without it. The
                        ' base percentage is not adjusted.
                        itemDescontos.Taxa = oAliquotas.PorcINSS_csf + IIf(oAliquotas.DeduzirNfINSSAdicional_csf, oAliquotas.PorcINSSAdicional_csf, 0)
                        itemDescontos.BaseCalculo = oAliquotas.PorcBaseCalculoINSS_csf
                    Case 6 'ISS
                        itemDescontos.Taxa = oAliquotas.PorcISS_csfp
                        itemDescontos.BaseCalculo = oAliquotas.PorcBaseCalculoISS_csfp
                End Select
            Else
                ' PIS, COFINS and CSLL have no Case in this branch, so for these person types
                ' their Taxa and BaseCalculo stay as they arrived.
                Select Case TipoImposto
                    Case 0 'IRRF
                        ' Per-supplier IRRF lookup using the service value and a reference date
                        ' built from "01/01/" plus the current four-digit year, so the lookup
                        ' always uses the start of the current calendar year.
                        objAliquota = BuscarCodigoServicoFiscalIRRFPF(itemDescontos.CodCsf, CodFornecedor, ValorServicos, "01/01/" + Format(Date.Now, "yyyy"), False)

                        ' The fallback is decided by the rate alone. When PorcAliquota is above 0,
                        ' both Taxa and BaseCalculo come from the table, even if PorcAliquotaBase
                        ' is 0. At 0 or below, both come from oAliquotas; for example, a table
                        ' rate of 0 gives Taxa = PorcIRRF_csf and BaseCalculo =
                        ' PorcBaseCalculoIRRF_csf.
                        itemDescontos.Taxa = IIf(objAliquota.PorcAliquota > 0, objAliquota.PorcAliquota, oAliquotas.PorcIRRF_csf)
                        itemDescontos.BaseCalculo = IIf(objAliquota.PorcAliquota > 0, objAliquota.PorcAliquotaBase, oAliquotas.PorcBaseCalculoIRRF_csf)
                    Case 5 'INSS
                        ' The argument order differs from the IRRF call: supplier first, then
                        ' service code, date and value. Unlike the TipoPessoa 1 branch, no
                        ' additional INSS percentage is added on either the table path or the
                        ' fallback path.
                        objAliquota = BuscarCodigoServicoFiscalINSSPF(CodFornecedor, itemDescontos.CodCsf, "01/01/" + Format(Date.Now, "yyyy"), ValorServicos, False)

                        itemDescontos.Taxa = IIf(objAliquota.PorcAliquota > 0, objAliquota.PorcAliquota, oAliquotas.PorcINSS_csf)
                        itemDescontos.BaseCalculo = IIf(objAliquota.PorcAliquota > 0, objAliquota.PorcAliquotaBase, oAliquotas.PorcBaseCalculoINSS_csf)
                    Case 6 'ISS
                        ' ISS is looked up for the item's service code, the supplier and the
                        ' item's NumCid; -1 and EntradaESaida are passed as fixed arguments.
                        oAliquotaISSPrestador = BuscaConfiguracaoImpostosCodigoServicoFiscalISS(itemDescontos.CodCsf, CodFornecedor, itemDescontos.NumCid, -1, TipoNotaFiscais.EntradaESaida)

                        ' A positive prestador rate wins and brings its own base. Otherwise the
                        ' prefeitura columns of oAliquotas are used, the same ones the TipoPessoa
                        ' 1 branch reads.
                        itemDescontos.Taxa = IIf(oAliquotaISSPrestador.PorcISS_csfp > 0, oAliquotaISSPrestador.PorcISS_csfp, oAliquotas.PorcISS_csfp)
                        itemDescontos.BaseCalculo = IIf(oAliquotaISSPrestador.PorcISS_csfp > 0, oAliquotaISSPrestador.PorcBaseCalculoISS_csfp, oAliquotas.PorcBaseCalculoISS_csfp)
                End Select
            End If

            ' Both BuscarTaxasImpostos overloads return this value directly to their callers.
            Return itemDescontos
        Catch ex As Exception
            ' Rethrows unchanged; the item may already have Taxa set when a later step fails.
            Throw
        End Try
    End Function

End Class
