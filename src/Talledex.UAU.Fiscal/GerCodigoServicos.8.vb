' Works out the tax withholdings for a service invoice, and can also look up the first
' contract-discount setting for a given tax code. CalcularDescontoRetencaoImpostoCodigoServico
' wraps the service number in a one-row in-memory recordset, validates the parameters, and only
' then calls GerarListaImpostos. GerarListaImpostos reads the discount parameter rows and computes
' each tax amount with formulas that depend on whether the supplier is a legal entity. It resolves
' a business-day due date for each tax, merges rows that share a discount type into one entry, and
' finally drops merged CSRF entries whose total is below the retention minimum. Option Strict Off
' lets recordset field values be compared and passed as typed arguments without explicit casts.
Option Strict Off
Option Explicit On

Imports System.Collections.Generic
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Fiscal.Impostos
Imports Talledex.UAU.Fiscal.ServicoFiscal
Imports Talledex.UAU.Fiscal.Interfaces
Imports Talledex.UAU.Fiscal.ImpostosCodigoServico
Imports Talledex.UAU.Interfaces.Infra

Partial Public Class GerCodigoServicos

    ''' <summary>
    ''' Returns at most one row (TOP 1) of contract-discount settings for the tax whose code number
    ''' (Num_Cimp) equals tipoImposto. The inner joins require matching TipoImposto and
    ''' CodigoImposto rows. The left joins keep the setting even when the CAP, supplier, item or
    ''' category is missing, and the looked-up names are then null.
    ''' </summary>
    Public Function ConsultarParametrosDescontoContratoPorTipoImposto(ByVal tipoImposto As Integer) As UAUADODB.Recordset
        Dim rs As New UAUADODB.Recordset
        Dim _DescontoContrato As DescontoContrato = New DescontoContrato

        Try
            Dim strSQL As String
            strSQL = String.Format("SELECT TOP 1 Cod_DescCon, 
                                    Descr_DescCon,
                                    ChqNominal_DescCon, 
                                    Forn_DescCon, 
                                    Nome_pes, 
                                    Cap_DescCon,
                                    Desc_cger,
                                    ItemProc_DescCon,
                                    Descr_Ins,
                                    CodigoCmf_DescCon,
                                    Desc_cmf,
                                    HistLanc_DescCon,
                                    HistLancPago_DescCon,
                                    Venc_DescCon,
                                    TipoPgto_DescCon
                               FROM DescontoContrato
                               INNER JOIN TipoImposto
                                    ON TipoImposto.Num_Imp = DescontoContrato.NumImp_DescCon
                               INNER JOIN CodigoImposto
                                    ON  TipoImposto.Num_Imp = CodigoImposto.NumImp_Cimp
                               LEFT OUTER JOIN CAP
                                    ON DescontoContrato.Cap_DescCon = CAP.Codigo_cger
                               LEFT OUTER JOIN Pessoas
                                    ON DescontoContrato.Forn_DescCon = Pessoas.cod_pes
                               LEFT OUTER JOIN InsumosGeral
                                    ON DescontoContrato.ItemProc_DescCon = InsumosGeral.Cod_ins
                               LEFT OUTER JOIN CategoriasDeMovFin
                                    ON CategoriasDeMovFin.Codigo_cmf = DescontoContrato.CodigoCmf_DescCon
                               WHERE CodigoImposto.Num_Cimp = {0}", tipoImposto)

            ' The DescontoContrato instance exists only to run this query. The Finally releases it
            ' whether or not the query throws, and the Catch rethrows the original exception
            ' unchanged.
            rs = _DescontoContrato.LoadSqlRecordset(strSQL.ToString, , UAUADODB.CommandTypeEnum.adCmdText)
        Catch ex As Exception
            Throw
        Finally
            _DescontoContrato = Nothing
        End Try

        Return rs
    End Function

#Region "Liquidos"

    ''' <summary>
    ''' The entry point for the withholding calculation. mensagem is ByRef and always receives the
    ''' validator's message, even on success. When validation fails, the result is an empty array
    ''' rather than Nothing. The integer numeroServico is passed on to GerarListaImpostos, which
    ''' takes a String and converts it implicitly.
    ''' </summary>
    Public Function CalcularDescontoRetencaoImpostoCodigoServico(ByVal CodigoEmpresa As Integer, ByVal CodigoObra As String, ByVal CodigoPessoa As Integer, ByVal numeroServico As Integer, ByVal TipoNotaFiscal As TipoNotaFiscais, ByVal ValorServico As Double, ByVal AnoVigente As String, ByVal CodigoCidade As Integer, Optional ByRef mensagem As String = "", Optional ByVal calcularSomenteISS As Boolean = False, Optional ByVal codigoServico As String = "", Optional ByVal gerarRetencoesPeloValorDaNF As Boolean = False, Optional ByVal dataEmissaoNF As String = "") As DescontoImpostoCodigoServicoFiscal()
        Try
            Dim resultado As ResultadoExecucao = New ResultadoExecucao()
            Dim ListaImpostos As List(Of DescontoImpostoCodigoServicoFiscal) = New List(Of DescontoImpostoCodigoServicoFiscal)

            ' The validator takes a recordset rather than a number, so the service number is first
            ' wrapped in a one-row recordset.
            Dim rs As UAUADODB.Recordset = MontarRecordsetCodServFiscal(numeroServico)

            ' codigoServico and TipoNotaFiscal take part in validation as well as in the later
            ' calculation.
            resultado = ValidarParametrosImpostosPorCodigoServicoFiscal(rs, CodigoPessoa, CodigoCidade, codigoServico, TipoNotaFiscal)
            mensagem = resultado.Mensagem

            If resultado.Sucesso Then
                ListaImpostos = GerarListaImpostos(numeroServico, CodigoPessoa, CodigoEmpresa, CodigoObra, CodigoCidade, TipoNotaFiscal, ValorServico, AnoVigente, calcularSomenteISS, codigoServico, gerarRetencoesPeloValorDaNF, dataEmissaoNF)
            End If

            ' Without a successful validation the list is still the empty one created above, so
            ' callers get a zero-length array.
            Return ListaImpostos.ToArray()

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Adds the three withheld amounts without rounding, for example 6.50 + 30.00 + 10.00 = 46.50.
    ''' </summary>
    Public Function CalcularValorCSRF(ByVal valorPIS As Double, ByVal valorCOFINS As Double, ByVal valorCSLL As Double) As Double
        Try
            Return valorPIS + valorCOFINS + valorCSLL
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds a disconnected recordset with a single field, CodCSF, of ADO type 200 (adVarChar) and
    ''' size 10, so the integer is stored as text.
    ''' </summary>
    Public Function MontarRecordsetCodServFiscal(ByVal CodigoServico As Integer) As UAUADODB.Recordset
        Dim rs As New UAUADODB.Recordset

        Try
            rs.Fields.Append("CodCSF", 200, 10)
            ' The recordset must be opened before AddNew. Update commits the new row and leaves
            ' the cursor on it for the reader.
            rs.Open()
            rs.AddNew()
            rs.Fields("CodCSF").Value = CodigoServico
            rs.Update()
        Catch ex As Exception
            Throw
        End Try

        Return rs
    End Function

    ''' <summary>
    ''' Returns one entry per discount type, each with its amount rounded to two places, its rate,
    ''' CAP, supplier and due date. When no parameter rows match, it returns an empty list without
    ''' any further lookups.
    ''' </summary>
    Public Function GerarListaImpostos(ByVal numeroServico As String, ByVal codigoPessoa As Integer, ByVal codigoEmpresa As Integer, ByVal CodigoObra As String,
                                       ByVal codigoCidade As Integer, ByVal TipoNotaFiscal As TipoNotaFiscais, ByVal ValorServico As Double, ByVal AnoVigente As String, Optional ByVal calcularSomenteISS As Boolean = False, Optional ByVal codigoServico As String = "", Optional ByVal gerarRetencoesPeloValorDaNF As Boolean = False, Optional ByVal dataEmissaoNF As String = "") As List(Of DescontoImpostoCodigoServicoFiscal)

        Dim ListaImpostos As List(Of DescontoImpostoCodigoServicoFiscal) = New List(Of DescontoImpostoCodigoServicoFiscal)
        Dim rsDescontoContrato As UAUADODB.Recordset
        Dim ConfiguracaoImposto As AliquotaImpostoCodigoServicoFiscal
        Dim DescontoPoupupado As DescontoImpostoCodigoServicoFiscal
        Dim prmCodigoServFiscalPF As AliquotasCodigoServicoPF = New AliquotasCodigoServicoPF()

        Dim _TipoVencimento As GerTipoVencimento = New GerTipoVencimento()
        Dim _Pessoas As GerPessoas = New GerPessoas()
        Dim dadosTipoVenc As TipoVencInfo
        Dim valorImposto As Double
        Dim codigoCidadePessoa, index As Integer
        Dim tipoRegimeTributario As Integer
        Dim tipoPessoa As Byte
        Dim DataVencToda As Date
        Dim CodObraFiscal As String = String.Empty
        Dim CodObraDescricao As String = String.Empty
        ' Despite its name, this holds the rate percentage stored on each entry. Merged entries
        ' add their rates together.
        Dim codNaturza As Double
        ' The supplier's name is read once, before the loop. It is used for every row whose
        ' FornProcPrinc flag says the invoice supplier is the one to pay.
        Dim nomeFornecedor As String = _Pessoas.ConsultarPessoasPorChave(codigoPessoa).Nome_pes()
        Dim _DescontoContratoProc As New UAUADODB.Recordset
        Dim DescProcPrinc As Boolean = False
        Dim CodigoCapProc As String = ""
        Dim DescCapProc As String = ""
        Dim _Capdesc As New CAP

        Try
            ' Uses the city of the supplier's main address. A missing or
            ' non-numeric city becomes 0.
            If Not Integer.TryParse(_Pessoas.ConsultarEnderecoPorPessoaETipo(codigoPessoa, PesEndereco.TipoEndereco.Principal).GetInfoData.GetValueColumn("NumCid_pend"), codigoCidadePessoa) Then
                codigoCidadePessoa = 0
            End If

            ' The parameter rows depend on the service number, the ISS-only flag and both city
            ' codes: the supplier's main-address city and the service city.
            rsDescontoContrato = ConsultarParametrosDescontoImposto(numeroServico, calcularSomenteISS, codigoCidadePessoa, codigoCidade)

            If Not rsDescontoContrato.EOF Then
                ' The person type picks which of the two Select blocks below computes each row's
                ' amount.
                tipoPessoa = _Pessoas.ConsultarTipoPessoa(codigoPessoa)

                rsDescontoContrato.MoveFirst()

                ' The rates and CAP codes for every tax are loaded once, before the loop, and
                ' reused for each row.
                ConfiguracaoImposto = BuscaConfiguracaoImpostosCodigoServicoFiscal(codigoEmpresa, codigoPessoa, numeroServico, codigoCidadePessoa, codigoCidade, TipoNotaFiscal, tipoPessoa, "", codigoServico)
                ' This holiday flag from the company and obra applies to every due-date
                ' calculation below.
                Dim UtilizarFeriado As Byte = _TipoVencimento.RetornarTipoValidaFeriado(codigoEmpresa, CodigoObra)
                CodObraFiscal = ConsultarObraFiscal(codigoEmpresa, CodigoObra)
                ' The obra description is looked up only when a fiscal obra code exists. Otherwise
                ' both values stay empty on the entries.
                If Not CodObraFiscal = "" Then
                    CodObraDescricao = ConsultarDescricaoObra(codigoEmpresa, CodObraFiscal)
                End If

                Do While Not rsDescontoContrato.EOF
                    ' With an emission date, payment type 2 starts its due date from the invoice
                    ' date, and everything else starts from today. CDate throws on an unparseable
                    ' date, and the exception is rethrown.
                    If dataEmissaoNF <> "" AndAlso rsDescontoContrato.Fields("TipoPgto").Value = 2 Then 'TipoPgto_Impostos1_DescimpMunip
                        DataVencToda = CDate(dataEmissaoNF)
                    Else
                        DataVencToda = Now.Date
                    End If

                    ' Appending "" turns a Null field into an empty string, so rows with no
                    ' due-date type skip ProximaData and keep the start date.
                    If rsDescontoContrato.Fields("TipoVenc").Value & "" <> "" Then
                        dadosTipoVenc = _TipoVencimento.ConsultarTipoVencimentoPorChave(rsDescontoContrato.Fields("TipoVenc").Value & "").GetInfoData
                        DataVencToda = _TipoVencimento.ProximaData(DataVencToda, dadosTipoVenc, False, UtilizarFeriado, codigoEmpresa, Nothing)
                    End If

                    ' Every row's date is finally moved to a business day, using the same holiday
                    ' flag.
                    DataVencToda = _TipoVencimento.RetornaDataUtil(DataVencToda, UtilizarFeriado, codigoEmpresa, "", 0)

                    Dim numeroImposto As Integer

                    ' For legal entities, amount = value × base% × rate%. For example, 1000 with a
                    ' 100% base and 1.5% IRRF gives 1000 × 100/100 × 0.015 = 15.00. A tax type not
                    ' listed here leaves valorImposto at 0, so the row adds nothing.
                    If tipoPessoa = GerPessoas.EnumTipoPessoa.Juridica Then
                        Select Case rsDescontoContrato.Fields("TipoImpostoCad").Value
                            Case TiposDeImpostoNotaFiscal.IRRF
                                valorImposto = ValorServico * ConfiguracaoImposto.PorcBaseCalculoIRRF_csf / 100 * (ConfiguracaoImposto.PorcIRRF_csf / 100)
                                codNaturza = ConfiguracaoImposto.PorcIRRF_csf
                                CodigoCapProc = ConfiguracaoImposto.IRRF_CAPSERVICO
                                DescCapProc = ConfiguracaoImposto.IRRF_CAPDESCSERVICO
                            Case TiposDeImpostoNotaFiscal.PIS
                                valorImposto = ValorServico * ConfiguracaoImposto.PorcBaseCalculoPIS_csf / 100 * (ConfiguracaoImposto.PorcPIS_csf / 100)
                                codNaturza = ConfiguracaoImposto.PorcPIS_csf
                                CodigoCapProc = ConfiguracaoImposto.PIS_CAPSERVICO
                                DescCapProc = ConfiguracaoImposto.PIS_CAPDESCSERVICO
                            Case TiposDeImpostoNotaFiscal.COFINS
                                valorImposto = ValorServico * ConfiguracaoImposto.PorcBaseCalculoCOFINS_csf / 100 * (ConfiguracaoImposto.PorcCOFINS_csf / 100)
                                codNaturza = ConfiguracaoImposto.PorcCOFINS_csf
                                CodigoCapProc = ConfiguracaoImposto.COFINS_CAPSERVICO
                                DescCapProc = ConfiguracaoImposto.COFINS_CAPDESCSERVICO
                            Case TiposDeImpostoNotaFiscal.CSLL
                                valorImposto = ValorServico * ConfiguracaoImposto.PorcBaseCalculoCSLL_csf / 100 * (ConfiguracaoImposto.PorcCSLL_csf / 100)
                                codNaturza = ConfiguracaoImposto.PorcCSLL_csf
                                CodigoCapProc = ConfiguracaoImposto.CSLL_CAPSERVICO
                                DescCapProc = ConfiguracaoImposto.CSLL_CAPDESCSERVICO
                            ' When DeduzirNfINSSAdicional_csf is set, the additional INSS rate is
                            ' added to the main one, for example 11 + 2 = 13%. So 1000 on a 100%
                            ' base gives 130.00, and the stored rate is 13.
                            Case TiposDeImpostoNotaFiscal.INSS
                                valorImposto = (ValorServico * ConfiguracaoImposto.PorcBaseCalculoINSS_csf / 100) * ((ConfiguracaoImposto.PorcINSS_csf + IIf(ConfiguracaoImposto.DeduzirNfINSSAdicional_csf, ConfiguracaoImposto.PorcINSSAdicional_csf, 0)) / 100)
                                codNaturza = ConfiguracaoImposto.PorcINSS_csf + IIf(ConfiguracaoImposto.DeduzirNfINSSAdicional_csf, ConfiguracaoImposto.PorcINSSAdicional_csf, 0)
                                CodigoCapProc = ConfiguracaoImposto.INSS_CAPSERVICO
                                DescCapProc = ConfiguracaoImposto.INSS_CAPDESCSERVICO
                            Case TiposDeImpostoNotaFiscal.ISS
                                valorImposto = ValorServico * ConfiguracaoImposto.PorcBaseCalculoISS_csfp / 100 * (ConfiguracaoImposto.PorcISS_csfp / 100)
                                codNaturza = ConfiguracaoImposto.PorcISS_csfp
                                CodigoCapProc = ConfiguracaoImposto.ISS_CAPSERVICO
                                DescCapProc = ConfiguracaoImposto.ISS_CAPDESCSERVICO
                        End Select
                    Else
                        ' For other person types only IRRF, INSS and ISS are computed. PIS, COFINS
                        ' and CSLL rows keep an amount of 0 and are skipped.
                        Select Case rsDescontoContrato.Fields("TipoImpostoCad").Value
                            Case TiposDeImpostoNotaFiscal.IRRF
                                ' The IRRF here is base × rate − deduction, floored at zero. For
                                ' example, 3000 × 15% − 354.80 gives 95.20, while a deduction
                                ' larger than the product gives 0. AnoVigente must convert with
                                ' CDate.
                                prmCodigoServFiscalPF = BuscarCodigoServicoFiscalIRRFPF(numeroServico, codigoPessoa, ValorServico, CDate(AnoVigente), False)
                                valorImposto = (prmCodigoServFiscalPF.ValorBaseImposto * (prmCodigoServFiscalPF.PorcAliquota / 100)) - prmCodigoServFiscalPF.ValorDeducao
                                If valorImposto <= 0 Then
                                    valorImposto = 0
                                End If
                                codNaturza = prmCodigoServFiscalPF.PorcAliquota
                                CodigoCapProc = ConfiguracaoImposto.IRRF_CAPSERVICO
                                DescCapProc = ConfiguracaoImposto.IRRF_CAPDESCSERVICO
                            Case TiposDeImpostoNotaFiscal.INSS
                                prmCodigoServFiscalPF = BuscarCodigoServicoFiscalINSSPF(codigoPessoa, numeroServico, CDate(AnoVigente), ValorServico, False)
                                ' For this person type the INSS amount is taken as computed by the
                                ' lookup, with no further formula here.
                                valorImposto = prmCodigoServFiscalPF.ValorImposto
                                codNaturza = prmCodigoServFiscalPF.PorcAliquota
                                CodigoCapProc = ConfiguracaoImposto.INSS_CAPSERVICO
                                DescCapProc = ConfiguracaoImposto.INSS_CAPDESCSERVICO
                            Case TiposDeImpostoNotaFiscal.ISS
                                valorImposto = ValorServico * ConfiguracaoImposto.PorcBaseCalculoISS_csfp / 100 * (ConfiguracaoImposto.PorcISS_csfp / 100)
                                codNaturza = ConfiguracaoImposto.PorcISS_csfp
                                CodigoCapProc = ConfiguracaoImposto.ISS_CAPSERVICO
                                DescCapProc = ConfiguracaoImposto.ISS_CAPDESCSERVICO
                        End Select
                    End If

                    ' Rounding happens before the zero test, so an amount that ArredN brings to 0
                    ' creates no entry.
                    valorImposto = MetodosGerais.ArredN(valorImposto, 2)

                    If valorImposto > 0 Then

                        ' When the service configuration gives no CAP for this tax, the row's own
                        ' CAP code and description are used instead.
                        If CodigoCapProc = "" Then
                            CodigoCapProc = CStr(rsDescontoContrato.Fields("CAP").Value)
                            DescCapProc = CStr(rsDescontoContrato.Fields("DescricaoCAP").Value)
                        End If

                        ' When DescProcPrinc is set, the tax number and discount type come from
                        ' _DescontoContratoProc instead of the current row.
                        If DescProcPrinc = True Then
                            numeroImposto = _DescontoContratoProc.Fields("NumImposto").Value
                            tipoRegimeTributario = _DescontoContratoProc.Fields("TipoImposto").Value
                        Else
                            numeroImposto = rsDescontoContrato.Fields("NumImposto").Value
                            tipoRegimeTributario = rsDescontoContrato.Fields("TipoImposto").Value
                        End If

                        'Quando o parametro gerarRetencoesPeloValorDaNF = true, estamos trazendo o 
                        'imposto de Retenção Adicional, porém, para salvar, preciso salvar o código
                        'do imposto de retenção adicional, para que o filtro dele seja utilizado, assim
                        'esse bloco de teste analisa que se estivermos trazendo retenção adicional e
                        'estiver recuperando o imposto principal, espero achar aqui o imposto adicional
                        'para que o tipo de imposto seja corretamente gravado
                        If gerarRetencoesPeloValorDaNF AndAlso
                            rsDescontoContrato.Fields("TipoImposto").Value = TiposDeImpostoNotaFiscal.CSRF Then

                            ' In NF-value mode, a CSRF row is keyed by its own TipoImpostoCad. It
                            ' is then grouped and saved under that tax rather than merged into a
                            ' single CSRF entry.
                            tipoRegimeTributario = rsDescontoContrato.Fields("TipoImpostoCad").Value
                        End If

                        ' Entries are grouped by TipoDesconto. For example, PIS, COFINS and CSLL
                        ' rows typed CSRF all get the key CSRF. Their amounts 6.50, 30.00 and
                        ' 10.00 merge into one 46.50 entry, and their rates 0.65, 3 and 1 add up
                        ' to 4.65.
                        index = ListaImpostos.FindIndex(Function(x) x.TipoDesconto = tipoRegimeTributario)
                        'Não existe imposto adicionado
                        If index = -1 Then
                            ' Or, not OrElse, so the minimum query runs even for
                            ' CSRF. Those rows are always accepted here. Their merged
                            ' total is checked after the loop instead.
                            If VerificarDescontoMaiorValorMinimoRetencao(codigoEmpresa, numeroImposto, valorImposto) Or tipoRegimeTributario = TiposDeImpostoNotaFiscal.CSRF Then
                                ' A non-CSRF row below the minimum is not added. A later row with
                                ' the same key then reaches this test again on its own amount.
                                DescontoPoupupado = New DescontoImpostoCodigoServicoFiscal()

                                ' This branch recomputes the due date from today, not from the
                                ' invoice date, and clears DescProcPrinc after one use.
                                If DescProcPrinc = True Then
                                    DataVencToda = Now.Date
                                    If _DescontoContratoProc.Fields("TipoVenc").Value & "" <> "" Then
                                        dadosTipoVenc = _TipoVencimento.ConsultarTipoVencimentoPorChave(_DescontoContratoProc.Fields("TipoVenc").Value & "").GetInfoData
                                        DataVencToda = _TipoVencimento.ProximaData(DataVencToda, dadosTipoVenc, False, UtilizarFeriado, codigoEmpresa, Nothing)
                                    End If
                                    DataVencToda = _TipoVencimento.RetornaDataUtil(DataVencToda, UtilizarFeriado, codigoEmpresa, "", 0)
                                    DescontoPoupupado = PreencheDescontoContratoPorServicoFiscal(numeroImposto, _DescontoContratoProc.Fields("DescrCodImposto").Value, _DescontoContratoProc.Fields("ItemProcesso").Value, _DescontoContratoProc.Fields("DescItemProcesso").Value,
                                                                                                 If(_DescontoContratoProc.Fields("FornProcPrinc").Value, codigoPessoa, _DescontoContratoProc.Fields("CodFornecedor").Value), If(_DescontoContratoProc.Fields("FornProcPrinc").Value,
                                                                                                 nomeFornecedor, _DescontoContratoProc.Fields("NomeFornecedor").Value),
                                                                                                 tipoRegimeTributario, _DescontoContratoProc.Fields("Nominal").Value, _DescontoContratoProc.Fields("TipoVenc").Value, CodigoCapProc,
                                                                                                 DescCapProc, _DescontoContratoProc.Fields("CodImposto").Value, _DescontoContratoProc.Fields("CodMovFinanc").Value,
                                                                                                 _DescontoContratoProc.Fields("DescMovFinanc").Value, _DescontoContratoProc.Fields("TipoPgtoImposto").Value, _DescontoContratoProc.Fields("HistLancPagoImposto").Value & "",
                                                                                                 _DescontoContratoProc.Fields("HistLancImposto").Value & "", _DescontoContratoProc.Fields("FornProcPrinc").Value, valorImposto, DataVencToda,
                                                                                                 CodObraFiscal, CodObraDescricao, _DescontoContratoProc.Fields("TipoVenc").Value, codNaturza)
                                    DescProcPrinc = False
                                Else
                                    ' FornProcPrinc chooses between the invoice supplier
                                    ' (codigoPessoa and the name read earlier) and the row's own
                                    ' supplier. Null history fields become empty strings.
                                    DescontoPoupupado = PreencheDescontoContratoPorServicoFiscal(rsDescontoContrato.Fields("NumImposto").Value, rsDescontoContrato.Fields("DescrCodImposto").Value, rsDescontoContrato.Fields("ItemProcesso").Value, rsDescontoContrato.Fields("DescricaoItem").Value,
                                                                                                 If(rsDescontoContrato.Fields("FornProcPrinc").Value, codigoPessoa, rsDescontoContrato.Fields("CodFornecedor").Value), If(rsDescontoContrato.Fields("FornProcPrinc").Value,
                                                                                                 nomeFornecedor, rsDescontoContrato.Fields("DescricaoFornecedor").Value),
                                                                                                 tipoRegimeTributario, rsDescontoContrato.Fields("Nominal").Value, rsDescontoContrato.Fields("TipoVenc").Value, CodigoCapProc,
                                                                                                 DescCapProc, rsDescontoContrato.Fields("CodImposto").Value, rsDescontoContrato.Fields("CodMovFinanc").Value,
                                                                                                 rsDescontoContrato.Fields("DescricaoCmf").Value, rsDescontoContrato.Fields("TipoPgto").Value, rsDescontoContrato.Fields("HistLancPago").Value & "",
                                                                                                 rsDescontoContrato.Fields("HistLanc").Value & "", rsDescontoContrato.Fields("FornProcPrinc").Value, valorImposto, DataVencToda,
                                                                                                 CodObraFiscal, CodObraDescricao, rsDescontoContrato.Fields("TipoVenc").Value, codNaturza)
                                End If

                                ' This is the only place that adds entries. Later rows with the
                                ' same key only change the amount and rate of this entry, so its
                                ' supplier, CAP and due date stay as set here.
                                ListaImpostos.Add(DescontoPoupupado)
                            End If
                        Else
                            'Imposto ja adicionado anteriormente
                            ListaImpostos.Item(index).TaxaImposto += codNaturza
                            ' A merged row adds its rate and its rounded amount to the existing
                            ' entry without re-checking the minimum. The CSRF check after the loop
                            ' handles that case for CSRF.
                            ListaImpostos.Item(index).ValorImposto += valorImposto
                        End If
                    End If

                    ' The reset keeps a later row whose tax type no Select case handles from
                    ' reusing this amount.
                    valorImposto = 0

                    rsDescontoContrato.MoveNext()
                Loop

                'Dessa forma o metodo GerarRetencoesPorServico chama somente uma vez
                'Caso as premissas mudem (que só chama 1 retenção adicional para cada NF)
                'pode ser preciso adicionar alguma logica que verifica quando os codigos
                'de retenção adicional se repetem, e ai dividir pela quantidade de itens 
                'na NF e gerar a quantidade adequada de itens retenção adicional correta.
                If Not gerarRetencoesPeloValorDaNF Then
                    ' FindAll returns a separate list, so removing items from ListaImpostos inside
                    ' this loop does not disturb the enumeration. Each merged CSRF total is
                    ' checked against the minimum for its own CodImposto, for example 46.50. In
                    ' NF-value mode this check is skipped entirely.
                    For Each itemRetencaoAdicional In ListaImpostos.FindAll(Function(x) x.TipoDesconto = TiposDeImpostoNotaFiscal.CSRF)
                        If Not VerificarDescontoMaiorValorMinimoRetencao(codigoEmpresa, itemRetencaoAdicional.CodImposto, itemRetencaoAdicional.ValorImposto) Then
                            ListaImpostos.Remove(itemRetencaoAdicional)
                            Continue For
                        End If
                    Next
                End If
            End If

            ' The list may be empty, either when no parameter rows matched or when every amount
            ' was zero or below its minimum.
            Return ListaImpostos

        Catch ex As Exception
            Throw
        End Try

    End Function


#End Region

End Class
