' Both overloads of CalcularDescontoRetencaoImpostoCodigoServico turn a recordset of tax parameter
' rows for a service code into an array of DescontoImpostoCodigoServicoFiscal withholding
' discounts. Each row is priced by its TipoImpostoCad code: when the person type is 1 the rate
' comes from percentages on the service-code configuration, otherwise from the PF lookups for IRRF
' and INSS. Rows that share supplier, description, CAP, financial movement and maturity type are
' merged into one discount by summing rate and value. The first overload loads parameters and
' configuration itself and applies a minimum-retention check and a due-date calculation. The
' second takes the recordset and configuration from its caller, reduces the ISS and INSS bases by
' item deductions, and stamps Now as the date.
Imports System.Collections.Generic
Imports UAUADODB
Imports System.Linq
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Interfaces.Infra

Partial Public Class GerCodigoServicos

#Region "Totalizador"

#Region "Codigo Servicos Fiscal Totalizador"

    ''' <summary>
    ''' Self-contained overload: it looks up the parameter rows, the person's tax type and the tax
    ''' configuration, then prices each row. AnoVigente goes through CDate, so it must be a string
    ''' that converts to a date. DataPag and DataMed only choose the base for the due date. When no
    ''' parameter row is found, none of the other queries run and an empty array is returned.
    ''' </summary>
    Public Function CalcularDescontoRetencaoImpostoCodigoServico(ByVal CodigoEmpresa As Int32, _
                                       ByVal CodigoObra As String, _
                                       ByVal CodigoPessoa As Int32, _
                                       ByVal CodigoServico As Int32, _
                                       ByVal TipoNotaFiscal As TipoNotaFiscais, _
                                       ByVal ValorServico As Double, _
                                       ByVal AnoVigente As String, _
                                       ByVal DataMed As Date, _
                                       ByVal DataPag As Date, _
                                       ByVal CodigoCidade As Int32, _
                                       Optional ByRef mensagem As String = "", _
                                       Optional ByVal TotalItensMedicao As Double = 0, _
                                       Optional ByVal GeraMedicao As Boolean = False) As DescontoImpostoCodigoServicoFiscal()

        ' Filled by BuscaConfiguracaoImpostosCodigoServicoFiscal only when there is at least one
        ' parameter row. It supplies the percentages and CAP texts used in both branches.
        Dim rsImposto As New AliquotaImpostoCodigoServicoFiscal
        ' Holds the INSS PF lookup. In the IRRF case with GeraMedicao it also supplies the INSS
        ' amount that is taken off the IRRF base.
        Dim AliquotaCodServFisPF As New AliquotasCodigoServicoPF
        ' Holds the IRRF PF lookup: base, rate and deduction.
        Dim AliquotaCodServFisPF2 As New AliquotasCodigoServicoPF

        Try

            Dim oResultadoExecucao As New ResultadoExecucao
            Dim rsImpostos As New Recordset
            Dim oGerTipoVencimento As New GerTipoVencimento
            Dim oTipoVenc As New TipoVencInfo
            ' Reset to 0 after every row. A TipoImpostoCad code that matches no Case leaves it at
            ' 0, so that row is skipped by the positive-value test.
            Dim valorImposto As Double = 0
            Dim porcImp As Double = 0
            Dim resultDesconto As New List(Of DescontoImpostoCodigoServicoFiscal)
            Dim descontoImpostoTemp As New DescontoImpostoCodigoServicoFiscal
            Dim pessoa As New GerPessoas
            Dim DescricaoCapServico As String = ""
            Dim DecrcricaoCapDescServico As String = ""
            Dim DataVenc As DateTime

            ' Traz o numero da cidade
            Dim tCidade As Int32
            ' City number from the person's address of type 0. When the stored value does not
            ' parse as an integer, tCidade is set to Nothing, which is 0 for Int32. It is passed
            ' with CodigoCidade both to the parameter query and to the configuration lookup.
            If Not Int32.TryParse(CStr(pessoa.ConsultarEnderecoPorPessoaETipo(CodigoPessoa, 0).GetInfoData().GetValueColumn("NumCid_pend")), _
                                  tCidade) Then tCidade = Nothing
            ' Busca de parämetros da tabela parImpostosCodServFiscal para essa pessoa, obra e serviço
            rsImpostos = ConsultarParametrosDescontoImposto(CodigoServico, False, tCidade, CodigoCidade)

            ' Set from ConsultarTipoPessoa. A value of 1 selects the percentage branch, and every
            ' other value goes to the branch whose cases are labelled PF.
            Dim TipoImposto As Byte
            Dim TipoVencValFeriado As Byte
            Dim obraMatriz As String = ""
            Dim descricaoObra As String = ""


            ' All configuration, holiday-rule and main-work queries are skipped when the parameter
            ' recordset is empty.
            If Not rsImpostos.EOF Then
                ' Busca a Configuraçao de imposto
                TipoImposto = New GerPessoas().ConsultarTipoPessoa(CodigoPessoa)
                ' The two trailing empty strings are passed as they stand. The returned object is
                ' read for every row, so it is fetched once, outside the loop.
                rsImposto = BuscaConfiguracaoImpostosCodigoServicoFiscal(CodigoEmpresa, CodigoPessoa, CodigoServico, tCidade, CodigoCidade, TipoNotaFiscal, TipoImposto, "", "")
                ' The holiday validation rule for this company and work. It is used later by
                ' RetornaDataUtil to move each due date onto a business day.
                TipoVencValFeriado = oGerTipoVencimento.RetornarTipoValidaFeriado(CodigoEmpresa, CodigoObra)
                ' Busca a obra matriz, caso seja um sub
                obraMatriz = ConsultarObraFiscal(CodigoEmpresa, CodigoObra)
                ' When ConsultarObraFiscal returns an empty string there is no main work, and both
                ' values stay empty. Both are copied into each new discount.
                descricaoObra = ""
                If obraMatriz <> "" Then
                    descricaoObra = ConsultarDescricaoObra(CodigoEmpresa, obraMatriz)
                End If

                ' One row per configured tax. The cursor moves forward at the bottom of the loop,
                ' including for rows that are skipped.
                While Not rsImpostos.EOF

                    If TipoImposto = 1 Then

                        ' Only codes 2 to 6 are priced in this branch, so an IRRF row (code 0)
                        ' yields no discount here. Worked example: a service of 1000, a PIS base
                        ' of 100% and a PIS rate of 0.65 give 1000 * 100 / 100 * 0.0065 = 6.5.
                        Select Case rsImpostos.Fields("TipoImpostoCad").Value

                            Case 2 'PIS
                                valorImposto = ValorServico * rsImposto.PorcBaseCalculoPIS_csf / 100 * (rsImposto.PorcPIS_csf / 100)
                                porcImp = rsImposto.PorcPIS_csf
                                DescricaoCapServico = rsImposto.PIS_CAPSERVICO
                                DecrcricaoCapDescServico = rsImposto.PIS_CAPDESCSERVICO

                            Case 3 'COFINS
                                valorImposto = ValorServico * rsImposto.PorcBaseCalculoCOFINS_csf / 100 * (rsImposto.PorcCOFINS_csf / 100)
                                porcImp = rsImposto.PorcCOFINS_csf
                                DescricaoCapServico = rsImposto.COFINS_CAPSERVICO
                                DecrcricaoCapDescServico = rsImposto.COFINS_CAPDESCSERVICO

                            Case 4 ' CSLL
                                valorImposto = ValorServico * rsImposto.PorcBaseCalculoCSLL_csf / 100 * (rsImposto.PorcCSLL_csf / 100)
                                porcImp = rsImposto.PorcCSLL_csf
                                DescricaoCapServico = rsImposto.CSLL_CAPSERVICO
                                DecrcricaoCapDescServico = rsImposto.CSLL_CAPDESCSERVICO

                            Case 5 ' INSS
                                ' The additional INSS rate is added only when
                                ' DeduzirNfINSSAdicional_csf is true. For example, 11 + 2 = 13% on
                                ' a 1000 service with a 100% base gives 130. porcImp gets the same
                                ' sum so the stored rate matches the value.
                                valorImposto = ValorServico * rsImposto.PorcBaseCalculoINSS_csf / 100 * ((rsImposto.PorcINSS_csf + IIf(rsImposto.DeduzirNfINSSAdicional_csf, rsImposto.PorcINSSAdicional_csf, 0)) / 100)
                                porcImp = rsImposto.PorcINSS_csf + IIf(rsImposto.DeduzirNfINSSAdicional_csf, rsImposto.PorcINSSAdicional_csf, 0)
                                DescricaoCapServico = rsImposto.INSS_CAPSERVICO
                                DecrcricaoCapDescServico = rsImposto.INSS_CAPDESCSERVICO

                            Case 6 ' ISS Próprio
                                valorImposto = ValorServico * rsImposto.PorcBaseCalculoISS_csfp / 100 * (rsImposto.PorcISS_csfp / 100)
                                porcImp = rsImposto.PorcISS_csfp
                                DescricaoCapServico = rsImposto.ISS_CAPSERVICO
                                DecrcricaoCapDescServico = rsImposto.ISS_CAPDESCSERVICO

                        End Select

                    Else

                        ' Copies the measurement total into the class field _totalItensMedicao
                        ' before the PF lookups run. Any class member that reads that field during
                        ' those calls sees this call's total.
                        _totalItensMedicao = TotalItensMedicao

                        Select Case rsImpostos.Fields("TipoImpostoCad").Value

                            Case 0 ' IRRF

                                ' Called with GeraMedicao so the lookup can take the measurement
                                ' into account. Its ValorBaseImposto, PorcAliquota and
                                ' ValorDeducao drive the formula below.
                                AliquotaCodServFisPF2 = BuscarCodigoServicoFiscalIRRFPF(CodigoServico, CodigoPessoa, ValorServico, CDate(AnoVigente), GeraMedicao)

                                ' The share of the total measurement that this service represents.
                                ' For example, 2500 of 10000 gives 0.25, and with a 200 deduction
                                ' that attributes 50. A zero total assigns the whole deduction to
                                ' this service.
                                Dim PercentualDed As Double
                                If _totalItensMedicao <> 0 Then
                                    PercentualDed = (ValorServico / _totalItensMedicao)
                                Else
                                    PercentualDed = 1
                                End If
                                Dim valDedutivelAtribuir As Double
                                valDedutivelAtribuir = PercentualDed * AliquotaCodServFisPF2.ValorDeducao

                                ' Without GeraMedicao, the base is the one returned by the IRRF
                                ' lookup. With GeraMedicao, the base is the service value minus
                                ' the PF INSS amount. Example: 3000 - 330 = 2670, at 15% gives
                                ' 400.5, minus 50 deducted gives 350.5.
                                If Not GeraMedicao Then
                                    valorImposto = (AliquotaCodServFisPF2.ValorBaseImposto * (AliquotaCodServFisPF2.PorcAliquota / 100)) - valDedutivelAtribuir
                                Else
                                    AliquotaCodServFisPF = BuscarCodigoServicoFiscalINSSPF(CodigoPessoa, CodigoServico, CDate(AnoVigente), ValorServico, GeraMedicao)
                                    valorImposto = ((ValorServico - AliquotaCodServFisPF.ValorImposto) * (AliquotaCodServFisPF2.PorcAliquota / 100)) - valDedutivelAtribuir
                                End If

                                ' A deduction larger than the tax is clamped to 0, so the row is
                                ' then dropped by the positive-value test.
                                If valorImposto <= 0 Then valorImposto = 0

                                porcImp = AliquotaCodServFisPF2.PorcAliquota
                                DescricaoCapServico = rsImposto.IRRF_CAPSERVICO
                                DecrcricaoCapDescServico = rsImposto.IRRF_CAPDESCSERVICO

                            Case 5 ' INSS - PF

                                ' For PF the INSS value and rate come straight from the lookup,
                                ' not from the configuration percentages.
                                AliquotaCodServFisPF = BuscarCodigoServicoFiscalINSSPF(CodigoPessoa, CodigoServico, CDate(AnoVigente), ValorServico, GeraMedicao)
                                valorImposto = AliquotaCodServFisPF.ValorImposto

                                porcImp = AliquotaCodServFisPF.PorcAliquota
                                DescricaoCapServico = rsImposto.INSS_CAPSERVICO
                                DecrcricaoCapDescServico = rsImposto.INSS_CAPDESCSERVICO

                            Case 6 ' ISS - PF

                                ' The ISS formula and fields are identical to ISS Próprio in the
                                ' other branch.
                                valorImposto = ValorServico * rsImposto.PorcBaseCalculoISS_csfp / 100 * (rsImposto.PorcISS_csfp / 100)
                                porcImp = rsImposto.PorcISS_csfp
                                DescricaoCapServico = rsImposto.ISS_CAPSERVICO
                                DecrcricaoCapDescServico = rsImposto.ISS_CAPDESCSERVICO

                        End Select

                    End If
                    ' Zero and negative results produce no discount at all, so they never reach
                    ' the due-date and merge logic.
                    If valorImposto > 0 Then
                        'Adicionado validação para que o desconto com ValorImposto menor ou igual a zero não seja adicionado.

                        If DescricaoCapServico & "" = "" Then
                            ' When the configuration has no CAP text for this tax, the row's own
                            ' CAP and its description are used instead.
                            DescricaoCapServico = rsImpostos.Fields("CAP").Value
                            DecrcricaoCapDescServico = rsImpostos.Fields("DescricaoCAP").Value
                        End If

                        Dim oGerParDesconto As New GerParDesconto

                        ' A value below the minimum retention for this NumImposto is dropped
                        ' before any date work is done.
                        If VerificarDescontoMaiorValorMinimoRetencao(CodigoEmpresa, rsImpostos.Fields("NumImposto").Value, valorImposto) Then

                            ' TipoPgto 1 bases the due date on the payment date. Any other value
                            ' bases it on the measurement date.
                            If Dbl(rsImpostos.Fields("TipoPgto").Value) = 1 Then
                                DataVenc = DataPag
                            Else
                                DataVenc = DataMed
                            End If

                            ' An empty TipoVenc keeps the base date. Otherwise the date is
                            ' advanced once by that maturity rule through ProximaData.
                            If rsImpostos.Fields("TipoVenc").Value & "" <> "" Then
                                oTipoVenc = oGerTipoVencimento.ConsultarTipoVencimentoPorChave(rsImpostos.Fields("TipoVenc").Value & "").GetInfoData()
                                DataVenc = oGerTipoVencimento.ProximaData(DataVenc, oTipoVenc, False, 1, CodigoEmpresa, Nothing)
                            End If

                            ' Runs for every kept row, whether or not a maturity rule was applied,
                            ' so the final date always follows the holiday rule of the work.
                            DataVenc = oGerTipoVencimento.RetornaDataUtil(DataVenc, TipoVencValFeriado, CodigoEmpresa, "", 0)

                            ' The merge key compares the existing entries against the current
                            ' row's supplier, tax description, CAP, financial movement code and
                            ' maturity type. For example, PIS and COFINS rows that share all five
                            ' fields become one discount whose rate and value are summed.
                            Dim indexExistente As Integer = resultDesconto.FindIndex(Function(desconto) desconto.CodFornecedor = rsImpostos.Fields("CodFornecedor").Value _
                                                                                     AndAlso desconto.DescricaoDesconto = rsImpostos.Fields("DescrCodImposto").Value _
                                                                                     AndAlso desconto.Cap = rsImpostos.Fields("CAP").Value _
                                                                                     AndAlso desconto.CodigoCmf = rsImpostos.Fields("CodMovFinanc").Value _
                                                                                     AndAlso desconto.TipoVencimento = rsImpostos.Fields("TipoVenc").Value)

                            If indexExistente = -1 Then
                                descontoImpostoTemp = New DescontoImpostoCodigoServicoFiscal()

                                ' Builds a new discount from the row with the computed value, the
                                ' due date, the main work and its description. The maturity type
                                ' is passed in two parameter positions.
                                descontoImpostoTemp = PreencheDescontoContratoPorServicoFiscal(rsImpostos.Fields("NumImposto").Value, _
                                                                                            rsImpostos.Fields("DescrCodImposto").Value, _
                                                                                            rsImpostos.Fields("ItemProcesso").Value & "", _
                                                                                            rsImpostos.Fields("DescricaoItem").Value & "", _
                                                                                            CInt(Dbl(rsImpostos.Fields("CodFornecedor").Value)), _
                                                                                            rsImpostos.Fields("DescricaoFornecedor").Value & "", _
                                                                                            CInt(Dbl(rsImpostos.Fields("TipoImposto").Value)), _
                                                                                            rsImpostos.Fields("Nominal").Value & "", _
                                                                                            rsImpostos.Fields("TipoVenc").Value & "", _
                                                                                            DescricaoCapServico & "", _
                                                                                            DecrcricaoCapDescServico & "", _
                                                                                            CStr(rsImpostos.Fields("CodImposto").Value), _
                                                                                            rsImpostos.Fields("CodMovFinanc").Value & "", _
                                                                                            rsImpostos.Fields("DescricaoCmf").Value & "", _
                                                                                            Dbl(rsImpostos.Fields("TipoPgto").Value & ""), _
                                                                                            rsImpostos.Fields("HistLancPago").Value & "", _
                                                                                            rsImpostos.Fields("HistLanc").Value & "", _
                                                                                            CBool(rsImpostos.Fields("FornProcPrinc").Value), _
                                                                                            CDbl(valorImposto), _
                                                                                            DataVenc, _
                                                                                            obraMatriz, _
                                                                                            descricaoObra, _
                                                                                            rsImpostos.Fields("TipoVenc").Value & "", _
                                                                                            porcImp)
                                resultDesconto.Add(descontoImpostoTemp)

                            Else
                                ' A merged entry keeps the first row's other data, such as the due
                                ' date and NumImposto. Only the rate and the value grow.
                                resultDesconto(indexExistente).TaxaImposto += porcImp
                                resultDesconto(indexExistente).ValorImposto += valorImposto
                            End If
                        End If
                    End If

                    ' Ensures the next row starts from 0, since its Case may not assign a value.
                    valorImposto = 0
                    rsImpostos.MoveNext()
                End While
            End If

            ' The entries appear in the order in which their key was first seen.
            Return resultDesconto.ToArray

        Catch ex As Exception
            ' Rethrows the exception with its original stack. The Finally block does nothing.
            Throw

        Finally

        End Try

    End Function
    
    ''' <summary>
    ''' Overload for callers that already hold the person type, the parameter rows and the
    ''' configuration, so no lookups run here and no minimum-retention check is made. It reads
    ''' rsImpostos forward until EOF, so the caller gets it back at end of file. The ISS and INSS
    ''' bases are reduced by ValDeducaoBaseISSItem and ValDeducaoBaseINSSItem, and each discount is
    ''' dated Now.
    ''' </summary>
    Public Function CalcularDescontoRetencaoImpostoCodigoServico(ByVal CodigoEmpresa As Int32, _
                                           ByVal CodigoObra As String, _
                                           ByVal CodigoPessoa As Int32, _
                                           ByVal CodigoServico As Int32, _
                                           ByVal TipoNotaFiscal As TipoNotaFiscais, _
                                           ByVal ValorServico As Double, _
                                           ByVal AnoVigente As String, _
                                           ByVal TipoPessoa As Byte, _
                                           ByVal rsImpostos As Recordset, _
                                           ByVal oConfImpostoCodServFiscal As AliquotaImpostoCodigoServicoFiscal, _
                                           Optional ByVal TotalItensMedicao As Double = 0, _
                                           Optional ByVal GeraMedicao As Boolean = False, _
                                           Optional ByVal ValDeducaoBaseISSItem As Double = 0, _
                                           Optional ByVal ValDeducaoBaseINSSItem As Double = 0) As DescontoImpostoCodigoServicoFiscal()


        ' Receives the IRRF PF lookup here. INSS PF uses its own local inside its Case.
        Dim AliquotaCodServFisPF As New AliquotasCodigoServicoPF
        Dim AliquotaCodServFisPF2 As New AliquotasCodigoServicoPF

        Try
            Dim valorImposto As Double = 0
            Dim porcImp As Double = 0
            Dim resultDesconto As New List(Of DescontoImpostoCodigoServicoFiscal)
            Dim descontoImpostoTemp As New DescontoImpostoCodigoServicoFiscal
            Dim oTipoVenc As New TipoVencInfo
            Dim oGerTipoVencimento As New GerTipoVencimento

            Dim CapServico As String = ""
            Dim DecrcricaoCapDescServico As String = ""

            If Not rsImpostos.EOF Then
                While Not rsImpostos.EOF

                    ' This branch also prices IRRF (code 0) from the configuration percentages,
                    ' which the first overload's type-1 branch does not.
                    If TipoPessoa = 1 Then

                        Select Case rsImpostos.Fields("TipoImpostoCad").Value

                            Case 0 ' IRRF
                                valorImposto = ValorServico * oConfImpostoCodServFiscal.PorcBaseCalculoIRRF_csf / 100 * (oConfImpostoCodServFiscal.PorcIRRF_csf / 100)
                                porcImp = oConfImpostoCodServFiscal.PorcIRRF_csf
                                CapServico = oConfImpostoCodServFiscal.IRRF_CAPSERVICO
                                DecrcricaoCapDescServico = oConfImpostoCodServFiscal.IRRF_CAPDESCSERVICO

                            Case 2 'PIS
                                valorImposto = ValorServico * oConfImpostoCodServFiscal.PorcBaseCalculoPIS_csf / 100 * (oConfImpostoCodServFiscal.PorcPIS_csf / 100)
                                porcImp = oConfImpostoCodServFiscal.PorcPIS_csf
                                CapServico = oConfImpostoCodServFiscal.PIS_CAPSERVICO
                                DecrcricaoCapDescServico = oConfImpostoCodServFiscal.PIS_CAPDESCSERVICO

                            Case 3 'COFINS
                                valorImposto = ValorServico * oConfImpostoCodServFiscal.PorcBaseCalculoCOFINS_csf / 100 * (oConfImpostoCodServFiscal.PorcCOFINS_csf / 100)
                                porcImp = oConfImpostoCodServFiscal.PorcCOFINS_csf
                                CapServico = oConfImpostoCodServFiscal.COFINS_CAPSERVICO
                                DecrcricaoCapDescServico = oConfImpostoCodServFiscal.COFINS_CAPDESCSERVICO

                            Case 4 ' CSLL
                                valorImposto = ValorServico * oConfImpostoCodServFiscal.PorcBaseCalculoCSLL_csf / 100 * (oConfImpostoCodServFiscal.PorcCSLL_csf / 100)
                                porcImp = oConfImpostoCodServFiscal.PorcCSLL_csf
                                CapServico = oConfImpostoCodServFiscal.CSLL_CAPSERVICO
                                DecrcricaoCapDescServico = oConfImpostoCodServFiscal.CSLL_CAPDESCSERVICO

                            Case 5 ' INSS
                                ' The item deduction is taken off before the base percentage.
                                ' Example: (1000 - 200) * 100 / 100 * 11% = 88, plus the
                                ' additional rate when DeduzirNfINSSAdicional_csf is true.
                                valorImposto = ((ValorServico - ValDeducaoBaseINSSItem) * oConfImpostoCodServFiscal.PorcBaseCalculoINSS_csf / 100) * ((oConfImpostoCodServFiscal.PorcINSS_csf + IIf(oConfImpostoCodServFiscal.DeduzirNfINSSAdicional_csf, oConfImpostoCodServFiscal.PorcINSSAdicional_csf, 0)) / 100)
                                porcImp = oConfImpostoCodServFiscal.PorcINSS_csf + IIf(oConfImpostoCodServFiscal.DeduzirNfINSSAdicional_csf, oConfImpostoCodServFiscal.PorcINSSAdicional_csf, 0)
                                CapServico = oConfImpostoCodServFiscal.INSS_CAPSERVICO
                                DecrcricaoCapDescServico = oConfImpostoCodServFiscal.INSS_CAPDESCSERVICO

                            Case 6 ' ISS Próprio
                                ' Example: (1000 - 150) * 100 / 100 * 5% = 42.5.
                                valorImposto = (ValorServico - ValDeducaoBaseISSItem) * oConfImpostoCodServFiscal.PorcBaseCalculoISS_csfp / 100 * (oConfImpostoCodServFiscal.PorcISS_csfp / 100)
                                porcImp = oConfImpostoCodServFiscal.PorcISS_csfp
                                CapServico = oConfImpostoCodServFiscal.ISS_CAPSERVICO
                                DecrcricaoCapDescServico = oConfImpostoCodServFiscal.ISS_CAPDESCSERVICO

                        End Select

                    Else
                        ' Same shared-field write as in the first overload, done before the PF
                        ' lookups.
                        _totalItensMedicao = TotalItensMedicao

                        Select Case rsImpostos.Fields("TipoImpostoCad").Value

                            Case 0 ' IRRF

                                ' GeraMedicao only reaches the lookup here. The formula below
                                ' always uses the lookup's ValorBaseImposto and never subtracts
                                ' INSS from the service value.
                                AliquotaCodServFisPF = BuscarCodigoServicoFiscalIRRFPF(CodigoServico, CodigoPessoa, ValorServico, CDate(AnoVigente), GeraMedicao)

                                Dim PercentualDed As Double
                                ' Proportional share of the deduction, with the whole deduction
                                ' applied when the measurement total is 0, exactly as in the first
                                ' overload.
                                If _totalItensMedicao <> 0 Then
                                    PercentualDed = (ValorServico / _totalItensMedicao)
                                Else
                                    PercentualDed = 1
                                End If
                                Dim valDedutivelAtribuir As Double
                                valDedutivelAtribuir = PercentualDed * AliquotaCodServFisPF.ValorDeducao

                                valorImposto = (AliquotaCodServFisPF.ValorBaseImposto * (AliquotaCodServFisPF.PorcAliquota / 100)) - valDedutivelAtribuir
                                ' A negative result after the deduction becomes 0. Unless the code
                                ' is 7, 8 or 9, that row is then dropped.
                                If valorImposto <= 0 Then valorImposto = 0

                                porcImp = AliquotaCodServFisPF.PorcAliquota
                                CapServico = oConfImpostoCodServFiscal.IRRF_CAPSERVICO
                                DecrcricaoCapDescServico = oConfImpostoCodServFiscal.IRRF_CAPDESCSERVICO

                            Case 5 ' INSS - PF

                                Dim AliquotaCodServFisPFINSS As AliquotasCodigoServicoPF
                                ' The INSS lookup receives the service value already reduced by
                                ' the item's INSS deduction, so its ValorImposto reflects the
                                ' reduced base.
                                AliquotaCodServFisPFINSS = BuscarCodigoServicoFiscalINSSPF(CodigoPessoa, CodigoServico, CDate(AnoVigente), ValorServico - ValDeducaoBaseINSSItem, GeraMedicao)
                                valorImposto = AliquotaCodServFisPFINSS.ValorImposto

                                porcImp = AliquotaCodServFisPFINSS.PorcAliquota
                                CapServico = oConfImpostoCodServFiscal.INSS_CAPSERVICO
                                DecrcricaoCapDescServico = oConfImpostoCodServFiscal.INSS_CAPDESCSERVICO

                            Case 6 ' ISS - PF

                                ' ISS for PF uses the same deducted base and configuration
                                ' percentages as ISS Próprio.
                                valorImposto = (ValorServico - ValDeducaoBaseISSItem) * oConfImpostoCodServFiscal.PorcBaseCalculoISS_csfp / 100 * _
                                                (oConfImpostoCodServFiscal.PorcISS_csfp / 100)
                                porcImp = oConfImpostoCodServFiscal.PorcISS_csfp
                                CapServico = oConfImpostoCodServFiscal.ISS_CAPSERVICO
                                DecrcricaoCapDescServico = oConfImpostoCodServFiscal.ISS_CAPDESCSERVICO

                        End Select

                    End If

                    ' Codes 7, 8 and 9 match no Case in either Select, so their value is 0. They
                    ' are still turned into, or merged with, a discount.
                    If valorImposto > 0 OrElse {7, 8, 9}.Contains(rsImpostos.Fields("TipoImpostoCad").Value) Then
                        'Adicionado validação para que o desconto com ValorImposto menor ou igual a zero não seja adicionado.
                        Dim indexExistente As Integer = resultDesconto.FindIndex(Function(desconto) desconto.CodFornecedor = rsImpostos.Fields("CodFornecedor").Value _
                                                                                 AndAlso desconto.DescricaoDesconto = rsImpostos.Fields("DescrCodImposto").Value _
                                                                                 AndAlso desconto.Cap = rsImpostos.Fields("CAP").Value _
                                                                                 AndAlso desconto.CodigoCmf = rsImpostos.Fields("CodMovFinanc").Value _
                                                                                 AndAlso desconto.TipoVencimento = rsImpostos.Fields("TipoVenc").Value)

                        ' Same CAP fallback as in the first overload. The merge key above already
                        ' reads CAP from the row, so this order does not change which entry is
                        ' matched.
                        If CapServico & "" = "" Then
                            CapServico = rsImpostos.Fields("CAP").Value
                            DecrcricaoCapDescServico = rsImpostos.Fields("DescricaoCAP").Value
                        End If

                        If indexExistente = -1 Then
                            descontoImpostoTemp = New DescontoImpostoCodigoServicoFiscal()

                            ' No due-date calculation runs here. The date is the current time, the
                            ' work is CodigoObra as given, and the work description is empty.
                            descontoImpostoTemp = PreencheDescontoContratoPorServicoFiscal(rsImpostos.Fields("NumImposto").Value, _
                                                                                        rsImpostos.Fields("DescrCodImposto").Value, _
                                                                                        rsImpostos.Fields("ItemProcesso").Value & "", _
                                                                                        rsImpostos.Fields("DescricaoItem").Value & "", _
                                                                                        CInt(Dbl(rsImpostos.Fields("CodFornecedor").Value)), _
                                                                                        rsImpostos.Fields("DescricaoFornecedor").Value & "", _
                                                                                        CInt(Dbl(rsImpostos.Fields("TipoImposto").Value)), _
                                                                                        rsImpostos.Fields("Nominal").Value & "", _
                                                                                        rsImpostos.Fields("TipoVenc").Value & "", _
                                                                                        CapServico & "", _
                                                                                        DecrcricaoCapDescServico & "", _
                                                                                        CStr(rsImpostos.Fields("CodImposto").Value), _
                                                                                        rsImpostos.Fields("CodMovFinanc").Value & "", _
                                                                                        rsImpostos.Fields("DescricaoCmf").Value & "", _
                                                                                        Dbl(rsImpostos.Fields("TipoPgto").Value & ""), _
                                                                                        rsImpostos.Fields("HistLancPago").Value & "", _
                                                                                        rsImpostos.Fields("HistLanc").Value & "", _
                                                                                        CBool(rsImpostos.Fields("FornProcPrinc").Value), _
                                                                                        CDbl(valorImposto), _
                                                                                        Now, _
                                                                                        CodigoObra, _
                                                                                        "", _
                                                                                        rsImpostos.Fields("TipoVenc").Value & "", _
                                                                                        porcImp)
                            resultDesconto.Add(descontoImpostoTemp)

                        Else
                            ' Merging sums rate and value into the first matching entry. All its
                            ' other fields stay unchanged.
                            resultDesconto(indexExistente).TaxaImposto += porcImp
                            resultDesconto(indexExistente).ValorImposto += valorImposto
                        End If
                    End If

                    valorImposto = 0
                    rsImpostos.MoveNext()
                End While
            End If

            ' The entries appear in the order in which their merge key was first seen, or the
            ' array is empty when rsImpostos had no rows.
            Return resultDesconto.ToArray

        Catch ex As Exception
            Throw

        Finally

        End Try

    End Function

#End Region

#End Region


End Class
