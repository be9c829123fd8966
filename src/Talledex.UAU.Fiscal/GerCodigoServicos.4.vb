' Works out tax withholding settings for a fiscal service code and, for individuals, computes INSS
' and IRRF amounts from the bracket tables. INSS and ISS rates come from the most specific
' configuration found: CNAE or person rows, then city-hall rows, then the service code's own
' defaults. The IRRF calculation calls the INSS calculation first and subtracts its value from the
' taxable base. The per-date and per-person dictionaries are shared across calls and are never
' cleared here. _totalItensMedicao must be set before any call with GeraMedicao True. ListTabIRRF
' and ListTabReducaoIRRF are refilled by the IRRF method before the bracket helpers read them.
Imports System.ComponentModel
Imports System.Text
Imports System.Xml.Serialization
Imports UAUADODB
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.WUI
Imports Talledex.UAU.Interfaces
Imports Talledex.UAU.Fiscal.Impostos
Imports Talledex.UAU.TeldeLin
Imports Talledex.UAU.EmprestimoFolha
Imports Talledex.UAU.Fiscal.ContratoSocial
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.Fiscal.Impostos.Interfaces
Imports System.Collections.Concurrent

Partial Public Class GerCodigoServicos

#Region "Configuração de impostos"
    ''' <summary>
    ''' Returns INSS settings by precedence: the CNAE row, then the person row, then the service
    ''' code defaults. The result stays empty when the service code is not found, the person has no
    ''' fiscal record, or ReterINSS_pfis is false.
    ''' </summary>
    Public Function BuscaConfiguracaoImpostosCodigoServicoFiscalPorCNAE(ByVal CodigoServico As Integer, ByVal CodigoCNAE As String, ByVal CodigoPessoa As Integer) As AliquotaImpostoCodigoServicoFiscal
        Try
            Dim oPesFiscal As New PesFiscal
            Dim oConsulta As New GerPessoas
            Dim oCodigoServicoFiscal As New CodigoServicoFiscal
            Dim Aliquota As New AliquotaImpostoCodigoServicoFiscal

            With oCodigoServicoFiscal
                .Where.Num_csf.Value = CodigoServico
                .Query.Load()
            End With

            If Not oCodigoServicoFiscal.DefaultView.EOF Then
                oPesFiscal = oConsulta.ConsultarPessoaFiscalPorChave(CodigoPessoa)
                ' INSS values are filled only when the person's fiscal record asks for INSS
                ' withholding. Otherwise the caller gets an AliquotaImpostoCodigoServicoFiscal
                ' with default fields.
                If Not oPesFiscal.DefaultView.EOF AndAlso CBool(oPesFiscal.DefaultView.Fields("ReterINSS_pfis").Value) Then
                    Dim oCodigoServicoFiscalCNAE As New CodigoServicoFiscalCNAE
                    oCodigoServicoFiscalCNAE = BuscarCodigoServicoFiscalPorCNAE(CodigoServico, CodigoCNAE)
                    If Not oCodigoServicoFiscalCNAE.DefaultView.EOF Then
                        Aliquota.PorcBaseCalculoINSS_csf = oCodigoServicoFiscalCNAE.PorcBaseCalculoINSS_csfc
                        Aliquota.PorcINSS_csf = oCodigoServicoFiscalCNAE.PorcINSS_csfc
                        Aliquota.DeduzirNfINSS_csf = oCodigoServicoFiscalCNAE.DeduzirNfINSS_csfc
                        ' Returning early here lets a CNAE-specific row override any
                        ' person-specific or default configuration.
                        Return Aliquota
                    End If

                    Dim oCodigoServicoFiscalPessoa As New CodigoServicoFiscalPessoa
                    oCodigoServicoFiscalPessoa = BuscarCodigoServicoFiscalPorPessoa(CodigoServico, CodigoPessoa)
                    If Not oCodigoServicoFiscalPessoa.DefaultView.EOF Then
                        Aliquota.PorcBaseCalculoINSS_csf = oCodigoServicoFiscalPessoa.PorcBaseCalculoINSS_csfp
                        Aliquota.PorcINSS_csf = oCodigoServicoFiscalPessoa.PorcINSS_csfp
                        Aliquota.DeduzirNfINSS_csf = oCodigoServicoFiscalPessoa.DeduzirNfINSS_csfp
                        Return Aliquota
                    End If

                    ' Fallback uses the service code row already loaded above, so the defaults
                    ' apply only when neither CNAE nor person rows exist.
                    Aliquota.PorcBaseCalculoINSS_csf = oCodigoServicoFiscal.PorcBaseCalculoINSS_csf
                    Aliquota.PorcINSS_csf = oCodigoServicoFiscal.PorcINSS_csf
                    Aliquota.DeduzirNfINSS_csf = oCodigoServicoFiscal.DeduzirNfINSS_csf
                End If
            End If

            Return Aliquota
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' ISS settings are looked up only for persons flagged ReterISS_pfis. A person-specific row
    ''' wins over the city-hall row for the emitter/service city pair. CodigoCidadeEmitente and
    ''' CodigoCidadePrestacao must be numeric strings, or CInt throws.
    ''' </summary>
    Public Function BuscaConfiguracaoImpostosCodigoServicoFiscalISS(ByVal CodigoServico As Integer, ByVal CodigoPessoa As Integer, ByVal CodigoCidadeEmitente As String, ByVal CodigoCidadePrestacao As String, Optional ByVal TipoNotaFiscal As TipoNotaFiscais = TipoNotaFiscais.EntradaESaida) As AliquotaImpostoCodigoServicoFiscal
        Try
            Dim oPesFiscal As New PesFiscal
            Dim oConsulta As New GerPessoas
            Dim Aliquota As New AliquotaImpostoCodigoServicoFiscal
            Dim oCodigoImposto As New CodigoImposto
            Dim rs As New Recordset
            ' The taxing city starts as the emitting city. Only a matching city-hall row that
            ' carries its own NumCid_csfp can replace it.
            Dim CidadeImposto As Integer = CInt(CodigoCidadeEmitente)

            oPesFiscal = oConsulta.ConsultarPessoaFiscalPorChave(CodigoPessoa)
            If Not oPesFiscal.DefaultView.EOF AndAlso CBool(oPesFiscal.DefaultView.Fields("ReterISS_pfis").Value) Then
                Dim oCodigoServicoFiscalPessoa As New CodigoServicoFiscalPessoa
                oCodigoServicoFiscalPessoa = BuscarCodigoServicoFiscalPorPessoa(CodigoServico, CodigoPessoa)
                If Not oCodigoServicoFiscalPessoa.DefaultView.EOF Then
                    Aliquota.PorcBaseCalculoISS_csfp = oCodigoServicoFiscalPessoa.PorcBaseCalculoISS_csfp
                    Aliquota.PorcISS_csfp = oCodigoServicoFiscalPessoa.PorcISS_csfp
                    Aliquota.DeduzirNfISS_csfp = oCodigoServicoFiscalPessoa.DeduzirNfISS_csfp
                Else
                    Dim oCodigoServicoFiscalPrefeitura As New CodigoServicoFiscalPrefeitura
                    oCodigoServicoFiscalPrefeitura = BuscarCodigoServicoFiscalPorPrefeitura(CodigoServico, CInt(CodigoCidadeEmitente), CInt(CodigoCidadePrestacao), "", "")
                    If Not oCodigoServicoFiscalPrefeitura.DefaultView.EOF Then
                        Aliquota.PorcBaseCalculoISS_csfp = oCodigoServicoFiscalPrefeitura.PorcBaseCalculoISS_csfp
                        Aliquota.PorcISS_csfp = oCodigoServicoFiscalPrefeitura.PorcISS_csfp
                        Aliquota.DeduzirNfISS_csfp = oCodigoServicoFiscalPrefeitura.DeduzirNfISS_csfp
                        ' When the city-hall row names a city, that value, after
                        ' MetodosGerais.SeparaCodigo, becomes the city whose ISS tax code is
                        ' looked up below.
                        If Not String.IsNullOrEmpty(oCodigoServicoFiscalPrefeitura.GetColumn("NumCid_csfp").ToString()) Then
                            CidadeImposto = CInt(MetodosGerais.SeparaCodigo(CStr(oCodigoServicoFiscalPrefeitura.GetColumn("NumCid_csfp")), ""))
                        End If
                    End If
                End If

                ' The SRF tax codes are resolved only when TipoNotaFiscal has underlying value 0
                ' and a positive city is known. When the person row was used, CidadeImposto is
                ' still the emitting city.
                If TipoNotaFiscal = 0 AndAlso CidadeImposto > 0 Then
                    oCodigoImposto = ConsultarCodigoImpostoISSPorCidade(CidadeImposto)
                    If oCodigoImposto.RowCount > 0 Then
                        ' Uses the first row's NumImposto for the city together with the service
                        ' code. The recordset fields are copied as strings into the result.
                        rs = ConsultarParametrosCodigoSRF(CInt(oCodigoImposto.GetColumn("NumImposto")), CodigoServico)
                        If rs.RecordCount > 0 Then
                            Aliquota.NumCimpISS = CStr(rs("NumImposto").Value)
                            Aliquota.CodImpostoISS = CStr(rs("CodImposto").Value)
                            Aliquota.ISS_CidadeImposto = CidadeImposto
                        End If
                    End If
                End If
            End If

            Return Aliquota
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "IRRF PF"
    ''' <summary>
    ''' Computes INSS for an individual provider. The base is ValorServico, or _totalItensMedicao
    ''' when GeraMedicao is True. The rate and amount come from the cached GerCalculoINSS for the
    ''' date. Nothing is filled unless the person's retention flag is set.
    ''' </summary>
    Public Function BuscarCodigoServicoFiscalINSSPF(ByVal CodigoPessoa As Integer, ByVal CodigoServico As Integer, ByVal AnoVigente As DateTime, ByVal ValorServico As Double, Optional ByVal GeraMedicao As Boolean = False) As AliquotasCodigoServicoPF
        Try
            Dim Aliquotas As New AliquotasCodigoServicoPF()
            Dim ValorImposto As Double = 0.0
            Dim ValorBase As Double = 0.0
            Dim oCalculoINSS As GerCalculoINSS = obterCalculoINSS(AnoVigente)
            Dim Retencao As Boolean = ObterParametroRetencaoINSSPesFis(CodigoPessoa)

            If GeraMedicao = False Then
                ValorBase = ValorServico
            Else
                ValorBase = _totalItensMedicao
            End If

            If Retencao = True Then
                Aliquotas.PorcAliquota = oCalculoINSS.GetAliquota(1, ValorBase)
                Aliquotas.DeduzirValorNF = True
                ValorImposto = oCalculoINSS.GetCalculaINSS(1, ValorBase)

                ' When the computed tax hit the maximum retention, it is prorated to this
                ' service's share of the measurement total. For example, a 900 ceiling, a 10000
                ' total and a 2500 service give 900 / 10000 * 2500 = 225. This applies whenever
                ' _totalItensMedicao is positive, whatever GeraMedicao is.
                If ValorImposto = oCalculoINSS.GetMaiorRetencao() And _totalItensMedicao > 0 Then
                    ValorImposto = ValorImposto / _totalItensMedicao * ValorServico
                End If

                Aliquotas.ValorImposto = ValorImposto
            End If
            Return Aliquotas
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' One GerCalculoINSS is built per distinct DateTime key and reused afterwards. Two different
    ''' dates in the same year therefore create two instances.
    ''' </summary>
    Private Function obterCalculoINSS(AnoVigente As DateTime) As GerCalculoINSS
        Try
            If (Not _cacheCalculoINSS.ContainsKey(AnoVigente)) Then
                Dim oCalculoINSS As New GerCalculoINSS(AnoVigente)
                _cacheCalculoINSS.Add(AnoVigente, oCalculoINSS)
            End If
            Return _cacheCalculoINSS.Item(AnoVigente)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Caches each person's INSS retention flag for the lifetime of this object. A person without a
    ''' fiscal record is stored as 0, which reads back as no retention.
    ''' </summary>
    Private Function ObterParametroRetencaoINSSPesFis(CodigoPessoa As Integer) As Boolean
        Try

            If (Not _cacheRetencaoINSSPesFis.ContainsKey(CodigoPessoa)) Then
                Dim oConsulta As New GerPessoas
                Dim oPesFiscal As New PesFiscal
                oPesFiscal = oConsulta.ConsultarPessoaFiscalPorChave(CodigoPessoa)
                If Not oPesFiscal.DefaultView.EOF Then
                    _cacheRetencaoINSSPesFis.Add(CodigoPessoa, oPesFiscal.ReterINSS_pfis)
                Else
                    _cacheRetencaoINSSPesFis.Add(CodigoPessoa, 0)
                End If
            End If

            Return _cacheRetencaoINSSPesFis.Item(CodigoPessoa)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Computes IRRF for an individual provider. The base is the gross value minus the dependents
    ''' deduction minus INSS. Under the simplified-discount rule it is instead the gross value minus
    ''' that discount. The base then selects the bracket for the effective table. The result is
    ''' empty unless the IRRF retention flag is set and a bracket matches.
    ''' </summary>
    Public Function BuscarCodigoServicoFiscalIRRFPF(ByVal CodigoServico As Integer, ByVal CodigoPessoa As Integer, ByVal ValorServico As Double, ByVal AnoVigente As DateTime, Optional ByVal GeraMedicao As Boolean = False) As AliquotasCodigoServicoPF
        Try
            Dim oTabIRRFDesconto As New TabIRRFDesconto
            Dim oDependente As New Dependente
            Dim oTabIRRF As New TabIRRF
            Dim ValorBase As Double = 0.0
            Dim ValorDeducaoDependente As Double = 0.0
            Dim TotalDependentes As Double = 0.0
            Dim sql As New StringBuilder
            Dim rs As New Recordset
            Dim Retencao As Boolean = ObterParametroRetencaoIRRFPesFis(CodigoPessoa)
            Dim oAliquotasCodigoServicoPFINSS As New AliquotasCodigoServicoPF
            Dim Aliquotas As New AliquotasCodigoServicoPF
            Dim oTabIRRFReducao As New TabIRRFReducao
            Dim oGerTabIRRF As New GerTabIRRF
            Dim VlrDescSimplificado As Double = 0
            Dim ValorRetAntSoClt As Double = 0
            Dim oTabIRRF2 As New TabIRRF
            Dim ValorReduzido As Double = 0
            Dim baseIsentaIRRF As Double


            If Retencao = True Then
                With oDependente
                    ' Counts this person's dependent rows with DepIrrf_Dep equal to 0. The count
                    ' multiplies the per-dependent deduction below.
                    .Where.CodFunc_Dep.Value = CodigoPessoa
                    .Where.DepIrrf_Dep.Value = 0
                    .Aggregate.CodDepCad_Dep.Function = DAL.AggregateParameter.Func.Count
                    .Aggregate.CodDepCad_Dep.Alias = "TotalDep"
                    .Query.Load()
                    TotalDependentes = .DefaultView.Fields("TotalDep").Value
                End With

                With sql
                    .Append("SELECT * FROM TabIRRFDesconto ")

                    'Atribui do banco de dados a data de vigência vigente ao calcula o IRRF
                    .Append(" INNER JOIN ( ")
                    ' The subquery picks the latest deduction table whose start date is not after
                    ' AnoVigente. The join then keeps only rows of that effective table.
                    .Append(String.Format(" SELECT MAX(DataInicioVig_IRDesc) AS datavigencia FROM TabIRRFDesconto WHERE DataInicioVig_IRDesc <= {0} ", MetodosGerais.FormatarDataBD(AnoVigente)))
                    .Append(" ) MaiorData ")
                    .Append(" ON TabIRRFDesconto.DataInicioVig_IRDesc = MaiorData.datavigencia ")

                    rs = oTabIRRFDesconto.LoadSqlRecordset(.ToString())

                    If rs.EOF = False Then
                        ' The per-dependent amount is multiplied by the count. For example, 2
                        ' dependents at 200 give a deduction of 400. With no table row, the
                        ' dependents deduction and the simplified percentage both stay 0.
                        ValorDeducaoDependente = TotalDependentes * rs("ValorDedDependente_IRDesc").Value
                        ' Holds the single per-dependent amount, not the product. It is returned
                        ' later as ValorDeducaoDependente.
                        ValorRetAntSoClt = rs("ValorDedDependente_IRDesc").Value
                        ' A null percentage is treated as 0, which makes the simplified discount
                        ' 0.
                        VlrDescSimplificado = If(IsDBNull(rs("PercDescSimplificado_IRDesc").Value), 0D, Convert.ToDecimal(rs("PercDescSimplificado_IRDesc").Value))
                    End If

                End With

                ' INSS must be computed before the base is formed, because its value is
                ' subtracted. In the measurement case ValorServico is overwritten with the total,
                ' so every later step uses the total as the gross value.
                If (GeraMedicao = False) Then
                    oAliquotasCodigoServicoPFINSS = BuscarCodigoServicoFiscalINSSPF(CodigoPessoa, CodigoServico, AnoVigente, ValorServico)
                    ValorBase = ValorServico - ValorDeducaoDependente - oAliquotasCodigoServicoPFINSS.ValorImposto
                Else
                    oAliquotasCodigoServicoPFINSS = BuscarCodigoServicoFiscalINSSPF(CodigoPessoa, CodigoServico, AnoVigente, _totalItensMedicao)
                    ValorBase = _totalItensMedicao - ValorDeducaoDependente - oAliquotasCodigoServicoPFINSS.ValorImposto
                    ValorServico = _totalItensMedicao
                End If

                ' Coleção de faixas do IRRF utilizada para saber qual a menor faixa
                Dim oTabIR As TabIRRF = oGerTabIRRF.ConsultarTabelaIRRFPorVigencia(AnoVigente)

                If oTabIR.RowCount = 0 Then
                    ' ListTabIRRF must be filled here because GetListaFaixaInicial reads it on the
                    ' next step.
                    ListTabIRRF = New List(Of TabIRRFInfo)
                Else
                    ListTabIRRF = oTabIR.GetToList(Of TabIRRFInfo)()
                End If

                oTabIR = Nothing

                ' The simplified discount is a percentage of the lowest bracket bound. For
                ' example, a bound of 2000 at 25 percent gives 500.
                _ValorDeducaoDescSimplificado = Math.Round(GetListaFaixaInicial * (VlrDescSimplificado / 100), 2)
                ' Measures the deductions already applied as gross minus base. For example, a
                ' gross of 5000 and a base of 4400 give 600. A non-positive base counts as no
                ' deduction, giving 0.
                ValorReduzido = ValorServico - IIf(ValorBase > 0, ValorBase, ValorServico)

                ' From the 2026 year of AnoVigente onward, the simplified discount replaces the
                ' legal deductions when it is larger. With 500 against 600 the base is kept; with
                ' 700 against 600 the base becomes gross minus 700.
                If _ValorDeducaoDescSimplificado > ValorReduzido And Year(AnoVigente) >= 2026 Then
                    ValorBase = ValorServico - _ValorDeducaoDescSimplificado
                End If

                With sql
                    .Clear()
                    .Append(" SELECT * FROM TabIRRF ")
                    .Append(" INNER JOIN (")
                    .Append(" SELECT MAX(DataInicioVig_IR) AS datavigencia FROM TabIRRF ")
                    .Append(String.Format(" WHERE TabIRRF.DataInicioVig_IR<= {0} ", MetodosGerais.FormatarDataBD(AnoVigente)))
                    .Append(" ) MaiorData ")
                    .Append(" ON TabIRRF.DataInicioVig_IR = MaiorData.datavigencia ")
                    ' The base is turned into text with the comma swapped for a dot to suit the
                    ' SQL literal. Only the bracket with ValorInferior_IR <= base <=
                    ' ValorLimite_IR is returned. A base that falls outside every bracket leaves
                    ' the result empty.
                    .Append(String.Format(" AND TabIRRF.ValorInferior_IR<={0} AND TabIRRF.ValorLimite_IR >= {0} ", Replace(ValorBase, ",", ".")))
                    rs = oTabIRRF.LoadSqlRecordset(.ToString())
                End With


                ' Everything below runs only when a bracket matched. The reduction list is loaded
                ' here, just before the helpers that read it.
                If Not rs.EOF Then

                    'Registra a base do IRRF sem redução
                    _BaseReducaoIRRF = ValorServico

                    ' Coleção de faixas reduzidas do IRRF
                    Dim oTabIRReducao As TabIRRFReducao = oGerTabIRRF.ConsultarTabelaReducaoIRRFPorVigencia(AnoVigente)

                    If oTabIRReducao.RowCount = 0 Then
                        ListTabReducaoIRRF = New List(Of TabIRRFReducaoInfo)
                    Else
                        ListTabReducaoIRRF = oTabIRReducao.GetToList(Of TabIRRFReducaoInfo)()
                    End If

                    oTabIRReducao = Nothing

                    ' The rate comes from the matched bracket, and withholding is always deducted
                    ' from the invoice.
                    Aliquotas.PorcAliquota = rs("Aliquota_IR").Value
                    Aliquotas.DeduzirValorNF = True
                    ' A non-positive base is reported as the gross value instead, matching the
                    ' fallback used when computing ValorReduzido.
                    Aliquotas.ValorBaseImposto = IIf(ValorBase > 0, ValorBase, ValorServico)

                    ' The exempt portion is the bracket's reduction factor applied to the gross
                    ' value stored in _BaseReducaoIRRF, rounded to 2 decimals.
                    baseIsentaIRRF = MetodosGerais.ArredN(Me.GetListaFatorReducaoPorFaixa * _BaseReducaoIRRF, 2)
                    ValorReduzido = Me.GetListaValorReducaoPorFaixa(ValorBase, Aliquotas.PorcAliquota, rs("ValorDeducao_IR").Value, baseIsentaIRRF)

                    ' The total deduction is the bracket's fixed deduction plus the extra
                    ' reduction computed from the base, rate, deduction and exempt portion.
                    Aliquotas.ValorDeducao = rs("ValorDeducao_IR").Value + ValorReduzido
                    Aliquotas.ValorDeducaoDependente = ValorRetAntSoClt

                End If
            End If

            Return Aliquotas
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same caching as the INSS flag, but reads ReterIR_pfis. Persons without a fiscal record are
    ''' cached as not retaining.
    ''' </summary>
    Private Function ObterParametroRetencaoIRRFPesFis(CodigoPessoa As Integer) As Boolean
        Try

            If (Not _cacheRetencaoIRRFPesFis.ContainsKey(CodigoPessoa)) Then
                Dim oConsulta As New GerPessoas
                Dim oPesFiscal As New PesFiscal
                oPesFiscal = oConsulta.ConsultarPessoaFiscalPorChave(CodigoPessoa)
                If Not oPesFiscal.DefaultView.EOF Then
                    _cacheRetencaoIRRFPesFis.Add(CodigoPessoa, oPesFiscal.ReterIR_pfis)
                Else
                    _cacheRetencaoIRRFPesFis.Add(CodigoPessoa, 0)
                End If
            End If

            Return _cacheRetencaoIRRFPesFis.Item(CodigoPessoa)
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "IRRF PF"

    ''' <summary>
    ''' Each exempt bracket (rate 0) contributes its upper limit, and every other bracket its lower
    ''' bound minus 0.01; the smallest wins. For example, brackets up to 2000.00 at rate 0 and from
    ''' 2000.01 give 2000.00 and 2000.00, so the result is 2000. An empty list yields 0.
    ''' </summary>
    Private ReadOnly Property GetListaFaixaInicial As Double
        Get
            If ListTabIRRF.Count = 0 Then
                GetListaFaixaInicial = Nothing
            Else
                GetListaFaixaInicial = ListTabIRRF.Min(Function(i) If(i.Aliquota_IR = 0, i.ValorLimite_IR, i.ValorInferior_IR - 0.01))
            End If
        End Get
    End Property


#End Region

#Region "Consulta"
    ''' <summary>
    ''' Loads the CNAE-specific rows for a service code. Callers test DefaultView.EOF to know
    ''' whether any configuration exists.
    ''' </summary>
    Public Function BuscarCodigoServicoFiscalPorCNAE(ByVal NumCsf_csfc As Integer, ByVal CodigoAec_csfc As String) As CodigoServicoFiscalCNAE
        Try
            Dim oCodigoServicoFiscalCNAE As New CodigoServicoFiscalCNAE

            With oCodigoServicoFiscalCNAE
                .Where.NumCsf_csfc.Value = NumCsf_csfc
                .Where.CodigoAec_csfc.Value = CodigoAec_csfc
                .Query.Load()
            End With

            Return oCodigoServicoFiscalCNAE
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the person-specific rows for a service code. It is shared by the INSS and ISS lookups,
    ''' which read different columns of the same row.
    ''' </summary>
    Private Function BuscarCodigoServicoFiscalPorPessoa(ByVal NumCsf_csfp As Integer, ByVal CodPes_csfp As Integer) As CodigoServicoFiscalPessoa
        Try
            Dim oCodigoServicoFiscalPessoa As New CodigoServicoFiscalPessoa

            With oCodigoServicoFiscalPessoa
                .Where.NumCsf_csfp.Value = NumCsf_csfp
                .Where.CodPes_csfp.Value = CodPes_csfp
                .Query.Load()
            End With

            Return oCodigoServicoFiscalPessoa
        Catch ex As Exception
            Throw
        End Try
    End Function


#End Region
End Class
