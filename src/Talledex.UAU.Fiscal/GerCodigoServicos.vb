' Builds the queries that load fiscal service codes together with their linked people, city halls
' and CNAE activities, and holds the band lookups used to reduce a computed IRRF amount. The three
' public BuscarCodigoServicoFiscal* lookups all go through MontaConsultaServicoFiscal, which joins
' every related table and differs only in the filter it applies. The two IRRF reduction properties
' share state: both search ListTabReducaoIRRF for the band containing _BaseReducaoIRRF. That list
' and that base must be set before either property is read, since Find on a Nothing list throws
' NullReferenceException.
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Dal.Interfaces.Infra
Imports Talledex.UAU.Interfaces.Infra.Query
Imports Talledex.UAU.Fiscal.Impostos
Imports Talledex.UAU.Comp

<ComClass()>
Partial Public Class GerCodigoServicos

    ''' <summary>
    ''' Captured once, when the instance is created, from the shared ThreadTransactionMgr; the
    ''' instance keeps that reference for its whole life.
    ''' </summary>
    Private AbrirTransacao As TransactionMgr = TransactionMgr.ThreadTransactionMgr

    Private Const TipoRegimeTributarioAmbos As Byte = 4

    '#######################################################################
    '#                                                                     #
    '#                                                                     #
    '#                   Variáveis de Calculo do IRRF                      #
    '#                                                                     #
    '#                                                                     #
    '#######################################################################

    '#######################################################################
    '# ListTabReducaoIRRF                                                  #
    '# Cotem a listagem da Tabela de Redução do IRRF                       #
    '#######################################################################
    Private ListTabReducaoIRRF As List(Of TabIRRFReducaoInfo)

    '#######################################################################
    '# _BaseReducaoIRRF                                                    #
    '# Cotem a Base de Calculo a ser usada num determinado Faixa de        #
    '# calcula                                                             #
    '#######################################################################
    Private _BaseReducaoIRRF As Double

    '#######################################################################
    '# _ValorDeducaoDescSimplificado                                       #
    '# Cotem o Valor Da Dedução Descrição Simplificado                     #
    '#######################################################################
    Private _ValorDeducaoDescSimplificado As Double

    '#######################################################################
    '# ListTabIRRF                                                         #
    '# Lista usada para carregar a Tabela de IRRF no IRRF_Calcular         #
    '#######################################################################
    Private ListTabIRRF As List(Of TabIRRFInfo)

    Private _ValorBaseLiquidaIRRF As Double

    '### CodigoServicoFiscalPessoa ###############################

    '#######################################################################
    '# _cacheRetencaoINSSPesFis                                              #
    '#######################################################################
    Private _cacheRetencaoINSSPesFis As New Dictionary(Of String, Boolean)

    '#######################################################################
    '# _cacheRetencaoIRRFPesFis                                              #
    '#######################################################################
    Private _cacheRetencaoIRRFPesFis As New Dictionary(Of String, Boolean)

    '### CodigoServicoFiscalPrefeitura ###############################

    '#######################################################################
    '# _cacheCodigoServicoFiscalPrefeitura                                              #
    '#######################################################################
    Private _cacheCodigoServicoFiscalPrefeitura As New Dictionary(Of String, CodigoServicoFiscalPrefeitura)

    '#######################################################################
    '# _cacheCalculoINSS                                              #
    '#######################################################################
    Private _cacheCalculoINSS As New Dictionary(Of DateTime, GerCalculoINSS)

    '#######################################################################
    '# GetListaValorReducaoPorFaixa                                        #
    '# Usada para Obter Redução por Faixa                                  #
    '#######################################################################
    Private ReadOnly Property GetListaValorReducaoPorFaixa(ByVal ValorBaseIRRF As Double, ByVal ValorAliquota As Double, _
                                                           ByVal ValorDeducaoTabelaIrrf As Double, ByVal ValorFatorReducao As Double) As Double

        Get
            ' Picks the first band, in list order, whose inclusive range
            ' ValorInferior_IRRed..ValorLimite_IRRed contains _BaseReducaoIRRF. The band is chosen
            ' from the field, not from the ValorBaseIRRF argument, so the two can differ. If bands
            ' overlap, list order decides which one wins.
            Dim oFaixa As TabIRRFReducaoInfo = ListTabReducaoIRRF.Find(Function(i) i.ValorInferior_IRRed <= _BaseReducaoIRRF And i.ValorLimite_IRRed >= _BaseReducaoIRRF)
            Dim Reducao As Double
            Dim IRRF_Aliquota As Double

            If oFaixa IsNot Nothing Then


                If _BaseReducaoIRRF > oFaixa.ValorLimite_IRRed Then
                    Reducao = 0
                Else
                    ' A band with a zero factor grants its fixed ValorReducao_IRRed, capped at the
                    ' tax actually computed. Example: base 4000 at 22.5% gives 900; minus a
                    ' deduction of 662.77 that leaves 237.23, so a band reduction of 300 yields
                    ' 237.23.
                    If oFaixa.FatorReducao_IRRed = 0 Then
                        IRRF_Aliquota = Math.Round((ValorBaseIRRF * (ValorAliquota / 100)) - ValorDeducaoTabelaIrrf, 2)
                        Reducao = Math.Min(oFaixa.ValorReducao_IRRed, IRRF_Aliquota)
                    Else
                        ' When the band has a factor, the caller's ValorFatorReducao is subtracted
                        ' from the band reduction before the same cap. Example: band 500 minus
                        ' factor value 120 gives 380; against a computed tax of 450 the result is
                        ' 380, and against 237.23 it is 237.23. Neither branch clamps at zero, so
                        ' a deduction larger than the product, or a factor value above the band
                        ' amount, yields a negative reduction.
                        IRRF_Aliquota = Math.Round((ValorBaseIRRF * (ValorAliquota / 100)) - ValorDeducaoTabelaIrrf, 2)
                        Reducao = Math.Min((oFaixa.ValorReducao_IRRed - ValorFatorReducao), IRRF_Aliquota)
                    End If

                End If

            Else

                ' No band contains the base, which includes the case of an empty list, so no
                ' reduction is applied.
                Reducao = 0

            End If

            Return Reducao
        End Get

    End Property

    ''' <summary>
    ''' Uses the same band lookup as GetListaValorReducaoPorFaixa, so for a given _BaseReducaoIRRF
    ''' both properties read the same band. It returns that band's FatorReducao_IRRed, or 0 when no
    ''' band matches. A band whose factor is 0 is therefore indistinguishable from no band at all.
    ''' </summary>
    Private ReadOnly Property GetListaFatorReducaoPorFaixa() As Double

        Get
            Dim oFaixa As TabIRRFReducaoInfo = ListTabReducaoIRRF.Find(Function(i) i.ValorInferior_IRRed <= _BaseReducaoIRRF And i.ValorLimite_IRRed >= _BaseReducaoIRRF)
            Dim FatorReducao As Double

            If oFaixa IsNot Nothing Then
                FatorReducao = oFaixa.FatorReducao_IRRed
            Else

                FatorReducao = 0

            End If

            Return FatorReducao
        End Get

    End Property

#Region " Variáveis de Item do Contrato "

    Private _totalItensMedicao As Double
    ''' <summary>
    ''' Plain private wrapper over _totalItensMedicao with no validation or side effects.
    ''' </summary>
    Private Property totalItensMedicao() As Double
        Get
            Return _totalItensMedicao
        End Get
        Set(ByVal value As Double)
            _totalItensMedicao = value
        End Set
    End Property

#End Region

#Region "Busca Serviço Fiscal."

    ''' <summary>
    ''' The Integer key is passed into MontaConsultaServicoFiscal's String parameter, so it is
    ''' converted implicitly and becomes an equality filter on Num_csf.
    ''' </summary>
    Public Function BuscarCodigoServicoFiscalPorChave(ByVal Num_csf As Integer) As CodigoServicoFiscal

        Try
            Return MontaConsultaServicoFiscal(TipoConsultaCodigoServico.PorNum_csf, Num_csf)

        Catch ex As Exception
            ' The bare Throw rethrows with the original stack trace, so this Try/Catch changes
            ' nothing about how errors reach the caller. The same holds for every Try/Catch in
            ' this class.
            Throw
        End Try

    End Function

    Public Function BuscarCodigoServicoFiscalPorCodigoServico(ByVal CodigoCsrf_csf As String) As CodigoServicoFiscal

        Try
            Return MontaConsultaServicoFiscal(TipoConsultaCodigoServico.PorCodigoCsrf_csf, CodigoCsrf_csf)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' A status of 2 adds no filter at all, so the returned object holds every fiscal code
    ''' regardless of AtInat_csf. Any other value filters on equality.
    ''' </summary>
    Public Function BuscarCodigoServicoFiscalPorStatus(ByVal AtInat_csf As Byte) As CodigoServicoFiscal

        Try
            Return MontaConsultaServicoFiscal(TipoConsultaCodigoServico.Status, AtInat_csf)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds one query over CodigoServicoFiscal and loads it. The tax, Reinf, NBS, classification,
    ''' situation and operation-indicator tables are all left joins, so a code that lacks any of
    ''' them still comes back with null columns. Only the Usuarios join is inner, so rows whose
    ''' UsrCad_csf matches no Login_usr are dropped.
    ''' </summary>
    Private Function MontaConsultaServicoFiscal(ByVal TipoPesquisa As TipoConsultaCodigoServico, ByVal ValorPesquisa As String) As CodigoServicoFiscal

        Try
            Dim oCsf As New CodigoServicoFiscal

            ' The prefixes in these expressions, such as IRRF, PIS or CBS, are the join aliases
            ' registered further down. Renaming an alias requires changing both places, or the
            ' generated SQL will reference an unknown table.
            oCsf.Query.AddResultExpression("IRRF.Descr_Cimp", "Desc_IRRF")
            oCsf.Query.AddResultExpression("PIS.Descr_Cimp", "Desc_PIS")
            oCsf.Query.AddResultExpression("COFINS.Descr_Cimp", "DESC_COFINS")
            oCsf.Query.AddResultExpression("CSLL.Descr_Cimp", "DESC_CSOCIAL")
            oCsf.Query.AddResultExpression("INSS.Descr_Cimp", "Desc_INSS")
            oCsf.Query.AddResultExpression("ISS.Descr_Cimp", "Desc_ISS")
            oCsf.Query.AddResultExpression("CBS.Descr_Cimp", "Desc_CBS")
            oCsf.Query.AddResultExpression("IBSUF.Descr_Cimp", "Desc_IBSUF")
            oCsf.Query.AddResultExpression("IBSMUN.Descr_Cimp", "Desc_IBSMUN")

            oCsf.Query.AddResultExpression("IRRF.CodImposto_Cimp", "CodImpostoIRRF_csf")
            oCsf.Query.AddResultExpression("PIS.CodImposto_Cimp", "CodImpostoPIS_csf")
            oCsf.Query.AddResultExpression("COFINS.CodImposto_Cimp", "CodImpostoCOFINS_csf")
            oCsf.Query.AddResultExpression("CSLL.CodImposto_Cimp", "CodImpostoCSLL_csf")
            oCsf.Query.AddResultExpression("INSS.CodImposto_Cimp", "CodImpostoINSS_csf")
            oCsf.Query.AddResultExpression("ISS.CodImposto_Cimp", "CodImpostoISS_csf")
            oCsf.Query.AddResultExpression("CBS.CodImposto_Cimp", "CodImpostoCBS_csf")
            oCsf.Query.AddResultExpression("IBSUF.CodImposto_Cimp", "CodImpostoIBSUF_csf")
            oCsf.Query.AddResultExpression("IBSMUN.CodImposto_Cimp", "CodImpostoIBSMUN_csf")

            oCsf.Query.AddResultExpression("TREINF.Codigo_ttsr", "CodigoTipoServico_csf")
            oCsf.Query.AddResultExpression("TREINF.Descr_ttsr", "DescTipoServico_csf")

            oCsf.Query.AddResultExpression("NaturezaRendimentoReinf.Codigo_tnrr", "Codigo_tnrr")
            oCsf.Query.AddResultExpression("NaturezaRendimentoReinf.Descr_tnrr", "Descr_tnrr")

            oCsf.Query.AddResultExpression("SituacaoTributaria.Num_st", "Num_st")
            oCsf.Query.AddResultExpression("SituacaoTributaria.Codigo_st", "Codigo_st")
            oCsf.Query.AddResultExpression("SituacaoTributaria.Descricao_st", "Descricao_st")

            oCsf.Query.AddResultExpression("ClassificacaoTributaria.Num_ct", "Num_ct")
            oCsf.Query.AddResultExpression("ClassificacaoTributaria.Codigo_ct", "Codigo_ct")
            oCsf.Query.AddResultExpression("ClassificacaoTributaria.Descricao_ct", "Descricao_ct")
            oCsf.Query.AddResultExpression("ClassificacaoTributaria.PorcentReducaoCBS_ct", "PorcentReducaoCBS_ct")
            oCsf.Query.AddResultExpression("ClassificacaoTributaria.PorcentReducaoIBS_ct", "PorcentReducaoIBS_ct")
            ' ISNULL turns a missing classification, or a null flag, into 0, so
            ' TributacaoRegular_ct is never null even when the left join finds no row.
            oCsf.Query.AddResultExpression("ISNULL(ClassificacaoTributaria.TributacaoRegular_ct, 0)", "TributacaoRegular_ct")

            ' ClassificacaoTributaria and SituacaoTributaria are joined a second time under the
            ' *Reg aliases. This second pair is driven by NumClassTribReg_csf instead of
            ' NumClassTrib_csf, so the regular classification is returned alongside the main one.
            oCsf.Query.AddResultExpression("SituacaoTributariaReg.Num_st", "Num_st_Reg")
            oCsf.Query.AddResultExpression("SituacaoTributariaReg.Codigo_st", "Codigo_st_Reg")
            oCsf.Query.AddResultExpression("SituacaoTributariaReg.Descricao_st", "Descricao_st_Reg")

            oCsf.Query.AddResultExpression("ClassificacaoTributariaReg.Num_ct", "Num_ct_Reg")
            oCsf.Query.AddResultExpression("ClassificacaoTributariaReg.Codigo_ct", "Codigo_ct_Reg")
            oCsf.Query.AddResultExpression("ClassificacaoTributariaReg.Descricao_ct", "Descricao_ct_Reg")

            oCsf.Query.AddResultExpression("TabIndicadorOperacao.Codigo_tiop", "Codigo_tiop")
            oCsf.Query.AddResultExpression("TabIndicadorOperacao.Descr_tiop", "Descr_tiop")

            oCsf.Query.AddResultExpression("TabNBS.Descr_nbs", "Descr_nbs")

            '#Reforma Tributária
            oCsf.Query.AddResultExpression("TabCodigoTributacaoNacional.Descr_tctn", "Descr_tctn")


            ' Inner join: only codes whose registering user exists in Usuarios are returned, and
            ' Login_usr is added to the result.
            oCsf.Joins.Add("Usuarios", JoinParameter.enumJoinType.Inner)
            oCsf.Joins("Usuarios").UsrCad_csf.JoinColumn = "Login_usr"
            oCsf.Query.Joins("Usuarios").AddResultColumnFromJoinedTable("Login_usr")

            ' CodigoImposto is joined once per tax under a distinct alias, each on its own
            ' NumCimp*_csf column. One code row therefore carries the description and code of up
            ' to nine taxes.
            oCsf.Joins.Add("CodigoImposto", "IRRF", JoinParameter.enumJoinType.LeftJoin)
            oCsf.Joins("IRRF").NumCimpIRRF_csf.JoinColumn = "Num_Cimp"

            oCsf.Joins.Add("CodigoImposto", "INSS", JoinParameter.enumJoinType.LeftJoin)
            oCsf.Joins("INSS").NumCimpINSS_csf.JoinColumn = "Num_Cimp"

            oCsf.Joins.Add("CodigoImposto", "PIS", JoinParameter.enumJoinType.LeftJoin)
            oCsf.Joins("PIS").NumCimpPIS_csf.JoinColumn = "Num_Cimp"

            oCsf.Joins.Add("CodigoImposto", "COFINS", JoinParameter.enumJoinType.LeftJoin)
            oCsf.Joins("COFINS").NumCimpCOFINS_csf.JoinColumn = "Num_Cimp"

            oCsf.Joins.Add("CodigoImposto", "CSLL", JoinParameter.enumJoinType.LeftJoin)
            oCsf.Joins("CSLL").NumCimpCSLL_csf.JoinColumn = "Num_Cimp"

            oCsf.Joins.Add("CodigoImposto", "ISS", JoinParameter.enumJoinType.LeftJoin)
            oCsf.Joins("ISS").NumCimpISS_csf.JoinColumn = "Num_Cimp"

            oCsf.Joins.Add("CodigoImposto", "CBS", JoinParameter.enumJoinType.LeftJoin)
            oCsf.Joins("CBS").NumCimpCBS_csf.JoinColumn = "Num_Cimp"

            oCsf.Joins.Add("CodigoImposto", "IBSUF", JoinParameter.enumJoinType.LeftJoin)
            oCsf.Joins("IBSUF").NumCimpIBSUF_csf.JoinColumn = "Num_Cimp"

            oCsf.Joins.Add("CodigoImposto", "IBSMUN", JoinParameter.enumJoinType.LeftJoin)
            oCsf.Joins("IBSMUN").NumCimpIBSMun_csf.JoinColumn = "Num_Cimp"

            oCsf.Joins.Add("TabTipoServicoReinf", "TREINF", JoinParameter.enumJoinType.LeftJoin)
            oCsf.Joins("TREINF").CodigoTtsr_csf.JoinColumn = "Codigo_ttsr"

            oCsf.Joins.Add("TabNaturezaRendimentoReinf", "NaturezaRendimentoReinf", JoinParameter.enumJoinType.LeftJoin)
            oCsf.Joins("NaturezaRendimentoReinf").CodigoTnrr_csf.JoinColumn = "Codigo_tnrr"

            oCsf.Joins.Add("TabNBS", "TabNBS", JoinParameter.enumJoinType.LeftJoin)
            oCsf.Joins("TabNBS").CodigoNbs_csf.JoinColumn = "Codigo_nbs"

            oCsf.Joins.Add("ClassificacaoTributaria", "ClassificacaoTributaria", JoinParameter.enumJoinType.LeftJoin)
            oCsf.Joins("ClassificacaoTributaria").NumClassTrib_csf.JoinColumn = "Num_ct"

            '#Reforma Tributária
            oCsf.Joins.Add("TabCodigoTributacaoNacional", "TabCodigoTributacaoNacional", JoinParameter.enumJoinType.LeftJoin)
            oCsf.Joins("TabCodigoTributacaoNacional").CodigoTctn_csf.JoinColumn = "Codigo_tctn"

            oCsf.Joins.Add("SituacaoTributaria", "SituacaoTributaria", JoinParameter.enumJoinType.LeftJoin)
            ' SituacaoTributaria is linked to the ClassificacaoTributaria join through NumST_ct =
            ' Num_st, not to the main table. It looks that join up by alias, so it must be added
            ' after the ClassificacaoTributaria join.
            oCsf.Joins("SituacaoTributaria").AddJoinCondition(oCsf.Joins("ClassificacaoTributaria"), ClassificacaoTributaria.Parameters.NumST_ct, WhereParameter.Operand.Equal).JoinColumn = "Num_st"

            oCsf.Joins.Add("ClassificacaoTributaria", "ClassificacaoTributariaReg", JoinParameter.enumJoinType.LeftJoin)
            oCsf.Joins("ClassificacaoTributariaReg").NumClassTribReg_csf.JoinColumn = "Num_ct"

            oCsf.Joins.Add("SituacaoTributaria", "SituacaoTributariaReg", JoinParameter.enumJoinType.LeftJoin)
            ' This join follows the same pattern through the ClassificacaoTributariaReg alias, so
            ' it must stay after that join is added.
            oCsf.Joins("SituacaoTributariaReg").AddJoinCondition(oCsf.Joins("ClassificacaoTributariaReg"), ClassificacaoTributaria.Parameters.NumST_ct, WhereParameter.Operand.Equal).JoinColumn = "Num_st"

            oCsf.Joins.Add("TabIndicadorOperacao", "TabIndicadorOperacao", JoinParameter.enumJoinType.LeftJoin)
            oCsf.Joins("TabIndicadorOperacao").CodigoTiop_csf.JoinColumn = "Codigo_tiop"

            ' PorNum_csf and Status set UseParameter to False, while PorCodigoCsrf_csf keeps the
            ' default parameter handling for its string value.
            Select Case TipoPesquisa
                Case TipoConsultaCodigoServico.PorNum_csf
                    oCsf.Where.Num_csf.Operator = WhereParameter.Operand.Equal
                    oCsf.Where.Num_csf.UseParameter = False
                    oCsf.Where.Num_csf.Value = ValorPesquisa

                Case TipoConsultaCodigoServico.Status
                    ' ValorPesquisa is a String here, so it is compared numerically through
                    ' implicit conversion. The value always comes from a Byte, so the conversion
                    ' cannot fail.
                    If Not ValorPesquisa = 2 Then
                        oCsf.Where.AtInat_csf.Operator = WhereParameter.Operand.Equal
                        oCsf.Where.AtInat_csf.UseParameter = False
                        oCsf.Where.AtInat_csf.Value = ValorPesquisa
                    End If

                Case TipoConsultaCodigoServico.PorCodigoCsrf_csf
                    oCsf.Where.CodigoCsrf_csf.Operator = WhereParameter.Operand.Equal
                    oCsf.Where.CodigoCsrf_csf.Value = ValorPesquisa
            End Select

            ' Runs the query. Status lookups can match many rows, so callers receive the loaded
            ' collection object, not a single record.
            oCsf.Query.Load()

            Return oCsf

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Busca Serviço Fiscal por Pessoa"

    ''' <summary>
    ''' Loads every person row linked to the given fiscal code and adds Nome_pes from Pessoas. The
    ''' inner join drops rows whose Cod_pes has no matching person.
    ''' </summary>
    Public Function BuscarCodigoServicoFiscalPorPessoa(ByVal NumCsf_csfp As Integer) As CodigoServicoFiscalPessoa
        Try
            Dim ocsfp As New CodigoServicoFiscalPessoa

            ocsfp.Joins.Add("Pessoas", JoinParameter.enumJoinType.Inner)
            ocsfp.Joins("Pessoas").CodPes_csfp.JoinColumn = "Cod_pes"
            ocsfp.Query.Joins("Pessoas").AddResultColumnFromJoinedTable("Nome_pes")


            ocsfp.Where.NumCsf_csfp.Operator = WhereParameter.Operand.Equal
            ocsfp.Where.NumCsf_csfp.Value = NumCsf_csfp

            ocsfp.Query.Load()

            Return ocsfp

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region "Busca Serviço Fiscal por Prefeitura "

    ''' <summary>
    ''' Loads the city-hall rows of a fiscal code with the city name, state and IBGE code. Cidades
    ''' is an inner join, so rows whose city is missing are excluded. NaturezaOperacao is a left
    ''' join on CodServico_csfp, so Codigo_nop is null when there is no match.
    ''' </summary>
    Public Function BuscarCodigoServicoFiscalPorPrefeitura(ByVal NumCsf_csfp As Integer) As CodigoServicoFiscalPrefeitura

        Try
            Dim oCsfp As New CodigoServicoFiscalPrefeitura

            oCsfp.Joins.Add("Cidades", JoinParameter.enumJoinType.Inner)
            oCsfp.Joins("Cidades").NumCid_csfp.JoinColumn = "Num_cid"

            oCsfp.Query.Joins("Cidades").AddResultColumnFromJoinedTable("Desc_cid")
            oCsfp.Query.Joins("Cidades").AddResultColumnFromJoinedTable("DescUF_cid")
            oCsfp.Query.Joins("Cidades").AddResultColumnFromJoinedTable("CodIBGE_cid")

            oCsfp.Joins.Add("NaturezaOperacao", JoinParameter.enumJoinType.LeftJoin)
            oCsfp.Joins("NaturezaOperacao").CodServico_csfp.JoinColumn = "Codigo_nop"
            oCsfp.Query.Joins("NaturezaOperacao").AddResultColumnFromJoinedTable("Codigo_nop")

            oCsfp.Where.NumCsf_csfp.Operator = WhereParameter.Operand.Equal
            oCsfp.Where.NumCsf_csfp.Value = NumCsf_csfp

            oCsfp.Query.Load()

            Return oCsfp

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Busca Serviço Fiscal por CNAE"

    ''' <summary>
    ''' Loads the CNAE rows of a fiscal code with Descricao_aec. The inner join drops rows whose
    ''' Codigo_aec has no matching AtividadeEconomica.
    ''' </summary>
    Public Function BuscarCodigoServicoFiscalPorCNAE(ByVal NumCsf_csfc As Integer) As CodigoServicoFiscalCNAE
        Try
            Dim ocsfc As New CodigoServicoFiscalCNAE

            ocsfc.Joins.Add("AtividadeEconomica", JoinParameter.enumJoinType.Inner)
            ocsfc.Joins("AtividadeEconomica").CodigoAec_csfc.JoinColumn = "Codigo_aec"
            ocsfc.Query.Joins("AtividadeEconomica").AddResultColumnFromJoinedTable("Descricao_aec")

            ocsfc.Where.NumCsf_csfc.Operator = WhereParameter.Operand.Equal
            ocsfc.Where.NumCsf_csfc.Value = NumCsf_csfc

            ocsfc.Query.Load()

            Return ocsfc

        Catch ex As Exception
            Throw
        End Try
    End Function


#End Region

End Class
