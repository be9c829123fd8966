' Builds the tax setup for one fiscal service code: which taxes apply, their accounting codes, and
' the percentages to use for a given company, person, city pair and note type. A single joined
' query loads the service row and, for each of nine taxes, the matching tax code, process item,
' account and tax type. Later lookups then overwrite parts of the result in a fixed order: the
' city record, the city's ISS tax, the person's retention flags, city percentages, person
' overrides, CNAE overrides for INSS, company overrides for ISS, and last the per-tax account
' overrides. Because each stage overwrites the one before, the order of the blocks decides which
' value wins.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Servicos
Imports System.Math
Imports UAUADODB
Imports System.Text

Partial Public Class GerCodigoServicos

    ''' <summary>
    ''' Returns a new AliquotaImpostoCodigoServicoFiscal filled from the service NumeroServico. If
    ''' that service row does not exist, the object comes back with only its default values.
    ''' Percentage fields are filled only when the person's fiscal record exists and flags the
    ''' matching retention. CodigoCNAE affects only the INSS values, and codigoServico is passed on
    ''' only to the city lookups.
    ''' </summary>
    Public Function BuscaConfiguracaoImpostosCodigoServicoFiscal(CodigoEmpresaEscrituracao As Integer,
                                                                 CodigoPessoa As Integer,
                                                                 NumeroServico As Integer,
                                                                 CodigoCidadeEmitente As Integer,
                                                                 CodigoCidadePrestacao As Integer,
                                                                 TipoNotaFiscal As TipoNotaFiscais,
                                                                 FlagTipoPessoa As TipoPessoa,
                                                                 CodigoCNAE As String,
                                                                 Optional codigoServico As String = "") As AliquotaImpostoCodigoServicoFiscal

        ' Any exception is rethrown unchanged, so a failing lookup or conversion reaches the
        ' caller and no partial result is returned.
        Try
            Dim repositorioPessoaFiscal As New PesFiscal
            Dim repositorioParceiro As New GerPessoas
            Dim repositorio As New CodigoServicoFiscal
            ' Result object that every later step writes into. Fields that no step touches keep
            ' whatever defaults the class gives them.
            Dim Config As New AliquotaImpostoCodigoServicoFiscal
            Dim repEmpFiscal As New EmpFiscal
            Dim sqlEstrutura As New StringBuilder
            ' Tax regime of the company. It stays 1 when the company record is missing or its
            ' regime column is empty. The value filters which tax codes the joins below accept.
            Dim intRegTributario As Byte = 1
            Dim repCodigoImposto As New CodigoImposto
            ' Receives the ISS parameters for the city's tax code. It is read only when the city
            ' lookup finds a tax code different from the service's.
            Dim RtsCAP As Recordset = New Recordset
            Dim repCodigoServicoFiscalPrefeitura As New CodigoServicoFiscalPrefeitura
            ' City used to pick the ISS tax code. It starts as the emitter city and is replaced
            ' when the city record names its own city.
            Dim cidadeReal As Integer = CodigoCidadeEmitente
            Dim rts As Recordset = New Recordset

            ' CShort narrows the company code to a 16-bit value, so a code above 32767 raises an
            ' OverflowException, which the Catch rethrows.
            repEmpFiscal.LoadByPrimaryKey(CShort(CodigoEmpresaEscrituracao))
            If repEmpFiscal.DefaultView.EOF = False Then
                ' An empty regime column leaves the default 1 in place. Otherwise the stored value
                ' is converted to a Byte.
                If (String.IsNullOrEmpty(repEmpFiscal.GetColumn("RegTributario_efisc").ToString) = False) Then
                    intRegTributario = CType(repEmpFiscal.GetColumn("RegTributario_efisc"), Byte)
                End If
            End If

            ' Each tax gets its own alias of CodigoImposto, and its columns are renamed with the
            ' tax prefix (IRRF_, PIS_, ISS_ and so on). This lets one row carry all nine taxes,
            ' and the copy blocks below read them back by those names.
            sqlEstrutura.Append(" SELECT IRRF.CodImposto_Cimp AS CodImpostoIRRF_csf, IRRF.CapImpostoReceita_cimp AS IRRF_CAP, IRRF.HistLancTxAdm_Cimp AS IRRF_historico, IRRF.NumImp_Cimp AS TipoImpostoIRRF, ")
            sqlEstrutura.Append("        PIS.CodImposto_Cimp  AS CodImpostoPIS_csf, PIS.CapImpostoReceita_cimp AS PIS_CAP, PIS.HistLancTxAdm_Cimp AS PIS_historico, PIS.NumImp_Cimp AS TipoImpostoPIS, ")
            sqlEstrutura.Append("        COFINS.CodImposto_Cimp AS CodImpostoCOFINS_csf, COFINS.CapImpostoReceita_cimp AS COFINS_CAP, COFINS.HistLancTxAdm_Cimp AS COFINS_historico, COFINS.NumImp_Cimp AS TipoImpostoCOFINS, ")
            sqlEstrutura.Append("        INSS.CodImposto_Cimp AS CodImpostoINSS_csf, INSS.CapImpostoReceita_cimp AS INSS_CAP, INSS.HistLancTxAdm_Cimp AS INSS_historico, INSS.NumImp_Cimp AS TipoImpostoINSS, ")
            sqlEstrutura.Append("        ISS.CodImposto_Cimp  AS CodImpostoISS_csf, ISS.CapImpostoReceita_cimp AS ISS_CAP, ISS.HistLancTxAdm_Cimp AS ISS_historico, ISS.NumImp_Cimp AS TipoImpostoISS, ISS.NumCidade_Cimp AS CidadeImpostoISS, ")
            sqlEstrutura.Append("        CSLL.CodImposto_Cimp AS CodImpostoCSLL_csf, CSLL.CapImpostoReceita_cimp AS CSLL_CAP, CSLL.HistLancTxAdm_Cimp AS CSLL_historico, CSLL.NumImp_Cimp AS TipoImpostoCSLL, ")
            sqlEstrutura.Append("        CBS.CodImposto_Cimp AS CodImpostoCBS_csf, CBS.CapImpostoReceita_cimp AS CBS_CAP, CBS.HistLancTxAdm_Cimp AS CBS_historico, CBS.NumImp_Cimp AS TipoImpostoCBS, ")
            sqlEstrutura.Append("        IBSUF.CodImposto_Cimp AS CodImpostoIBSUF_csf, IBSUF.CapImpostoReceita_cimp AS IBSUF_CAP, IBSUF.HistLancTxAdm_Cimp AS IBSUF_historico, IBSUF.NumImp_Cimp AS TipoImpostoIBSUF, ")
            sqlEstrutura.Append("        IBSMun.CodImposto_Cimp AS CodImpostoIBSMun_csf, IBSMun.CapImpostoReceita_cimp AS IBSMun_CAP, IBSMun.HistLancTxAdm_Cimp AS IBSMun_historico, IBSMun.NumImp_Cimp AS TipoImpostoIBSMun, ")
            ' For each tax, the account of its process item and that account's description come
            ' through the CodigoImpostoItemProcesso and CAP joins. These are the defaults that the
            ' city ISS lookup and the final account loop may replace.
            sqlEstrutura.Append("        ItemIRRF.Cap_cimpi AS IRRF_CapServico, CapIRRF.Desc_cger AS IRRF_CapDescServico, ItemINSS.Cap_cimpi AS INSS_CapServico,  CapINSS.Desc_cger AS INSS_CapDescServico,")
            sqlEstrutura.Append("        ItemPIS.Cap_cimpi AS PIS_CapServico, CapPIS.Desc_cger AS PIS_CapDescServico, ItemCOFINS.Cap_cimpi AS COFINS_CapServico, CapCOFINS.Desc_cger AS COFINS_CapDescServico, ")
            sqlEstrutura.Append("        ItemCSLL.Cap_cimpi AS CSLL_CapServico, CapCSLL.Desc_cger AS CSLL_CapDescServico,ItemISS.Cap_cimpi AS ISS_CapServico,CapISS.Desc_cger AS ISS_CapDescServico,")
            sqlEstrutura.Append("        ItemCBS.Cap_cimpi AS CBS_CapServico, CapCBS.Desc_cger AS CBS_CapDescServico, ItemIBSUF.Cap_cimpi AS IBSUF_CapServico, CapIBSUF.Desc_cger AS IBSUF_CapDescServico, ")
            sqlEstrutura.Append("        ItemIBSMun.Cap_cimpi AS IBSMun_CapServico, CapIBSMun.Desc_cger AS IBSMun_CapDescServico,")
            ' Tax type is joined only for PIS, COFINS, CSLL, CBS, IBSUF and IBSMun, so only those
            ' taxes fill a TipoImposto_ field in the result.
            sqlEstrutura.Append(vbTab & "       TipoImpostoPIS.TipoImposto_imp AS PIS_TipoImposto, TipoImpostoCOFINS.TipoImposto_imp AS COFINS_TipoImposto,  TipoImpostoCSLL.TipoImposto_imp AS CSLL_TipoImposto,")
            sqlEstrutura.Append(vbTab & "       TipoImpostoCBS.TipoImposto_imp AS CBS_TipoImposto, TipoImpostoIBSUF.TipoImposto_imp AS IBSUF_TipoImposto,  TipoImpostoIBSMun.TipoImposto_imp AS IBSMun_TipoImposto,")
            ' All service columns come back unprefixed. The repository's typed properties
            ' (NumCimpISS_csf, PorcISS_csf and so on) and the reduction percentages are read from
            ' them.
            sqlEstrutura.Append("        CodigoServicoFiscal.*,")
            sqlEstrutura.Append("        IRRF.CAPReceitaVenda_cimp AS IRRF_CAPReceitaVenda, IRRF.HistLancReceitaVenda_cimp AS IRRF_HistLancReceitaVenda,")
            sqlEstrutura.Append("        INSS.CAPReceitaVenda_cimp AS INSS_CAPReceitaVenda, INSS.HistLancReceitaVenda_cimp AS INSS_HistLancReceitaVenda,")
            sqlEstrutura.Append("        PIS.CAPReceitaVenda_cimp AS PIS_CAPReceitaVenda, PIS.HistLancReceitaVenda_cimp AS PIS_HistLancReceitaVenda,")
            sqlEstrutura.Append("        COFINS.CAPReceitaVenda_cimp AS COFINS_CAPReceitaVenda, COFINS.HistLancReceitaVenda_cimp AS COFINS_HistLancReceitaVenda,")
            sqlEstrutura.Append("        CSLL.CAPReceitaVenda_cimp AS CSLL_CAPReceitaVenda, CSLL.HistLancReceitaVenda_cimp AS CSLL_HistLancReceitaVenda,")
            sqlEstrutura.Append("        ISS.CAPReceitaVenda_cimp AS ISS_CAPReceitaVenda, ISS.HistLancReceitaVenda_cimp AS ISS_HistLancReceitaVenda,")
            sqlEstrutura.Append("        CBS.CAPReceitaVenda_cimp AS CBS_CAPReceitaVenda, CBS.HistLancReceitaVenda_cimp AS CBS_HistLancReceitaVenda,")
            sqlEstrutura.Append("        IBSUF.CAPReceitaVenda_cimp AS IBSUF_CAPReceitaVenda, IBSUF.HistLancReceitaVenda_cimp AS IBSUF_HistLancReceitaVenda,")
            sqlEstrutura.Append("        IBSMun.CAPReceitaVenda_cimp AS IBSMun_CAPReceitaVenda, IBSMun.HistLancReceitaVenda_cimp AS IBSMun_HistLancReceitaVenda")
            sqlEstrutura.Append(" FROM   CodigoServicoFiscal ")
            ' Every join is a LEFT JOIN, so the service row is returned even when a tax is not
            ' linked or is filtered out. The tax's columns then come back null, and its copy block
            ' below is skipped.
            sqlEstrutura.Append("     LEFT JOIN CodigoImposto    AS IRRF")
            sqlEstrutura.Append("         ON  CodigoServicoFiscal.NumCimpIRRF_csf = IRRF.Num_Cimp ")
            ' A linked tax code is accepted only if its regime equals the company's regime or the
            ' fixed value 4. For example, with company regime 2, a code stored with regime 3 joins
            ' as null and that tax is treated as absent.
            sqlEstrutura.AppendFormat("   AND IRRF.RegTributario_Cimp IN ({0}, {1}) ", intRegTributario, CByte(4))
            ' If a tax code has more than one process item, the join yields more than one row.
            ' Only the current first row is read below, so the account used then depends on the
            ' order the rows come back in.
            sqlEstrutura.Append("     LEFT JOIN CodigoImpostoItemProcesso  AS ItemIRRF ON IRRF.Num_Cimp = ItemIRRF.NumCimp_cimpi ")
            sqlEstrutura.Append("     LEFT JOIN CAP CapIRRF  ON ItemIRRF.Cap_cimpi  = CapIRRF.Codigo_cger ")
            sqlEstrutura.Append("     LEFT JOIN CodigoImposto    AS INSS ")
            sqlEstrutura.Append("         ON  CodigoServicoFiscal.NumCimpINSS_csf = INSS.Num_Cimp ")
            sqlEstrutura.AppendFormat("   AND INSS.RegTributario_Cimp IN ({0}, {1}) ", intRegTributario, CByte(4))
            sqlEstrutura.Append("     LEFT JOIN CodigoImpostoItemProcesso  AS ItemINSS ON INSS.Num_Cimp = ItemINSS.NumCimp_cimpi  ")
            sqlEstrutura.Append("     LEFT JOIN CAP CapINSS ON ItemINSS.Cap_cimpi  = CapINSS.Codigo_cger ")
            sqlEstrutura.Append("     LEFT JOIN CodigoImposto    AS PIS ")
            sqlEstrutura.Append("         ON  CodigoServicoFiscal.NumCimpPIS_csf = PIS.Num_Cimp ")
            sqlEstrutura.AppendFormat("   AND PIS.RegTributario_Cimp IN ({0}, {1}) ", intRegTributario, CByte(4))
            sqlEstrutura.Append("     LEFT JOIN TipoImposto AS TipoImpostoPIS ON TipoImpostoPIS.Num_Imp = PIS.NumImp_Cimp")
            sqlEstrutura.Append("     LEFT JOIN CodigoImpostoItemProcesso  AS ItemPIS ON PIS.Num_Cimp = ItemPIS.NumCimp_cimpi ")
            sqlEstrutura.Append("     LEFT JOIN CAP CapPIS ON ItemPIS.Cap_cimpi  = CapPIS.Codigo_cger ")
            sqlEstrutura.Append("     LEFT JOIN CodigoImposto    AS COFINS ")
            sqlEstrutura.Append("         ON  CodigoServicoFiscal.NumCimpCOFINS_csf = COFINS.Num_Cimp")
            sqlEstrutura.AppendFormat("   AND COFINS.RegTributario_Cimp IN ({0}, {1}) ", intRegTributario, CByte(4))
            sqlEstrutura.Append("     LEFT JOIN TipoImposto AS TipoImpostoCOFINS ON TipoImpostoCOFINS.Num_Imp = COFINS.NumImp_Cimp" & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab)
            sqlEstrutura.Append("     LEFT JOIN CodigoImpostoItemProcesso  AS ItemCOFINS ON COFINS.Num_Cimp = ItemCOFINS.NumCimp_cimpi ")
            sqlEstrutura.Append("     LEFT JOIN CAP CapCOFINS ON ItemCOFINS.Cap_cimpi =  CapCOFINS.Codigo_cger ")
            sqlEstrutura.Append("     LEFT JOIN CodigoImposto    AS CSLL ")
            sqlEstrutura.Append("         ON  CodigoServicoFiscal.NumCimpCSLL_csf = CSLL .Num_Cimp ")
            sqlEstrutura.AppendFormat("   AND CSLL.RegTributario_Cimp IN ({0}, {1}) ", intRegTributario, CByte(4))
            sqlEstrutura.Append("     LEFT JOIN TipoImposto AS TipoImpostoCSLL ON TipoImpostoCSLL.Num_Imp = CSLL.NumImp_Cimp")
            sqlEstrutura.Append("     LEFT JOIN CodigoImpostoItemProcesso  AS ItemCSLL ON CSLL.Num_Cimp = ItemCSLL.NumCimp_cimpi ")
            sqlEstrutura.Append("     LEFT JOIN CAP CapCSLL ON ItemCSLL.Cap_cimpi = CapCSLL.Codigo_cger ")
            sqlEstrutura.Append("     LEFT JOIN CodigoImposto    AS ISS ")
            sqlEstrutura.Append("         ON  CodigoServicoFiscal.NumCimpISS_csf = ISS .Num_Cimp")
            sqlEstrutura.AppendFormat("   AND ISS.RegTributario_Cimp IN ({0}, {1}) ", intRegTributario, CByte(4))
            sqlEstrutura.Append("      LEFT JOIN CodigoImpostoItemProcesso  AS ItemISS ON ISS.Num_Cimp = ItemISS.NumCimp_cimpi ")
            sqlEstrutura.Append("      LEFT JOIN CAP CapISS ON ItemISS.Cap_cimpi = CapISS.Codigo_cger ")
            sqlEstrutura.Append("     LEFT JOIN CodigoImposto    AS CBS ")
            sqlEstrutura.Append("         ON  CodigoServicoFiscal.NumCimpCBS_csf = CBS.Num_Cimp ")
            sqlEstrutura.AppendFormat("   AND CBS.RegTributario_Cimp IN ({0}, {1}) ", intRegTributario, CByte(4))
            sqlEstrutura.Append("     LEFT JOIN TipoImposto AS TipoImpostoCBS ON TipoImpostoCBS.Num_Imp = CBS.NumImp_Cimp")
            sqlEstrutura.Append("     LEFT JOIN CodigoImpostoItemProcesso  AS ItemCBS ON CBS.Num_Cimp = ItemCBS.NumCimp_cimpi ")
            sqlEstrutura.Append("     LEFT JOIN CAP CapCBS ON ItemCBS.Cap_cimpi = CapCBS.Codigo_cger ")
            sqlEstrutura.Append("     LEFT JOIN CodigoImposto    AS IBSUF ")
            sqlEstrutura.Append("         ON  CodigoServicoFiscal.NumCimpIBSUF_csf = IBSUF.Num_Cimp ")
            sqlEstrutura.AppendFormat("   AND IBSUF.RegTributario_Cimp IN ({0}, {1}) ", intRegTributario, CByte(4))
            sqlEstrutura.Append("     LEFT JOIN TipoImposto AS TipoImpostoIBSUF ON TipoImpostoIBSUF.Num_Imp = IBSUF.NumImp_Cimp")
            sqlEstrutura.Append("     LEFT JOIN CodigoImpostoItemProcesso  AS ItemIBSUF ON IBSUF.Num_Cimp = ItemIBSUF.NumCimp_cimpi ")
            sqlEstrutura.Append("     LEFT JOIN CAP CapIBSUF ON ItemIBSUF.Cap_cimpi = CapIBSUF.Codigo_cger ")
            sqlEstrutura.Append("     LEFT JOIN CodigoImposto    AS IBSMun ")
            sqlEstrutura.Append("         ON  CodigoServicoFiscal.NumCimpIBSMun_csf = IBSMun.Num_Cimp ")
            sqlEstrutura.AppendFormat("   AND IBSMun.RegTributario_Cimp IN ({0}, {1}) ", intRegTributario, CByte(4))
            sqlEstrutura.Append("     LEFT JOIN TipoImposto AS TipoImpostoIBSMun ON TipoImpostoIBSMun.Num_Imp = IBSMun.NumImp_Cimp")
            sqlEstrutura.Append("     LEFT JOIN CodigoImpostoItemProcesso  AS ItemIBSMun ON IBSMun.Num_Cimp = ItemIBSMun.NumCimp_cimpi ")
            sqlEstrutura.Append("     LEFT JOIN CAP CapIBSMun ON ItemIBSMun.Cap_cimpi = CapIBSMun.Codigo_cger ")
            ' NumeroServico is an Integer, so the formatted value is always a plain number. The
            ' query returns rows only for that one service.
            sqlEstrutura.AppendFormat(" WHERE  CodigoServicoFiscal.Num_csf = {0}", NumeroServico)

            repositorio.loadDefaultView(sqlEstrutura.ToString)
            ' With no service row, every step below is skipped and Config is returned as created.
            If repositorio.DefaultView.EOF = False Then

                ' Concatenating with an empty string turns a null field into "" before CStr runs,
                ' so these two codes never fail on null.
                Config.CodigoTtsr_csf = (CStr(repositorio.DefaultView.Fields("CodigoTtsr_csf").Value & ""))
                Config.CodigoTnrr_csf = (CStr(repositorio.DefaultView.Fields("CodigoTnrr_csf").Value & ""))
                ' CInt rounds halves to the nearest even number, for example 2.5 becomes 2 and 3.5
                ' becomes 4.
                Config.NumClassTrib_csf = CInt(Dbl(repositorio.DefaultView.Fields("NumClassTrib_csf").Value))

                ' A non-empty tax code is the test for whether the tax joined. When it passes, the
                ' whole group of ISS fields is copied. When it fails, those fields keep their
                ' defaults.
                If (String.IsNullOrEmpty(repositorio.GetColumn("CodImpostoISS_csf").ToString) = False) Then
                    ' The tax number is taken from the service's own column. The code, account and
                    ' history fields come from the joined, prefixed columns.
                    Config.NumCimpISS = CStr(repositorio.NumCimpISS_csf)
                    Config.CodImpostoISS = (repositorio.GetColumn("CodImpostoISS_csf").ToString)
                    Config.ISS_CAP = (repositorio.GetColumn("ISS_CAP").ToString)
                    Config.ISS_historico = (repositorio.GetColumn("ISS_historico").ToString)
                    Config.ISS_CAPSERVICO = (repositorio.GetColumn("ISS_CAPServico").ToString)
                    Config.ISS_CAPDESCSERVICO = (repositorio.GetColumn("ISS_CAPDescServico").ToString)
                    Config.ISS_CAPReceitaVenda = (repositorio.GetColumn("ISS_CAPReceitaVenda").ToString)
                    Config.ISS_HistLancReceitaVenda = (repositorio.GetColumn("ISS_HistLancReceitaVenda").ToString)
                End If

                If (String.IsNullOrEmpty(repositorio.GetColumn("CodImpostoIRRF_csf").ToString) = False) Then
                    Config.NumCimpIRRF_csf = CStr(repositorio.NumCimpIRRF_csf)
                    Config.CodImpostoIRRF_csf = repositorio.GetColumn("CodImpostoIRRF_csf").ToString
                    Config.IRRF_CAP = repositorio.GetColumn("IRRF_CAP").ToString
                    Config.IRRF_historico = repositorio.GetColumn("IRRF_historico").ToString
                    Config.IRRF_CAPSERVICO = repositorio.GetColumn("IRRF_CAPServico").ToString
                    Config.IRRF_CAPDESCSERVICO = repositorio.GetColumn("IRRF_CAPDescServico").ToString
                    Config.IRRF_CAPReceitaVenda = repositorio.GetColumn("IRRF_CAPReceitaVenda").ToString
                    Config.IRRF_HistLancReceitaVenda = repositorio.GetColumn("IRRF_HistLancReceitaVenda").ToString
                End If

                If (String.IsNullOrEmpty(repositorio.GetColumn("CodImpostoPIS_csf").ToString) = False) Then
                    ' PIS, COFINS, CSLL, CBS, IBSUF and IBSMun also copy their joined tax type.
                    ' IRRF, INSS and ISS have no tax type column in the query.
                    Config.NumCimpPIS_csf = repositorio.NumCimpPIS_csf
                    Config.CodImpostoPIS_csf = repositorio.GetColumn("CodImpostoPIS_csf").ToString
                    Config.PIS_CAP = repositorio.GetColumn("PIS_CAP").ToString
                    Config.PIS_historico = repositorio.GetColumn("PIS_historico").ToString
                    Config.PIS_CAPSERVICO = repositorio.GetColumn("PIS_CAPServico").ToString
                    Config.PIS_CAPDESCSERVICO = repositorio.GetColumn("PIS_CAPDescServico").ToString
                    Config.TipoImposto_PIS = CStr(repositorio.GetColumn("PIS_TipoImposto"))
                    Config.PIS_CAPReceitaVenda = repositorio.GetColumn("PIS_CAPReceitaVenda").ToString
                    Config.PIS_HistLancReceitaVenda = repositorio.GetColumn("PIS_HistLancReceitaVenda").ToString
                End If

                If (String.IsNullOrEmpty(repositorio.GetColumn("CodImpostoCOFINS_csf").ToString) = False) Then
                    Config.NumCimpCOFINS_csf = repositorio.NumCimpCOFINS_csf
                    Config.CodImpostoCOFINS_csf = repositorio.GetColumn("CodImpostoCOFINS_csf").ToString
                    Config.COFINS_CAP = repositorio.GetColumn("COFINS_CAP").ToString
                    Config.COFINS_historico = repositorio.GetColumn("COFINS_historico").ToString
                    Config.COFINS_CAPSERVICO = repositorio.GetColumn("COFINS_CAPServico").ToString
                    Config.COFINS_CAPDESCSERVICO = repositorio.GetColumn("COFINS_CAPDescServico").ToString
                    Config.TipoImposto_COFINS = CStr(repositorio.GetColumn("COFINS_TipoImposto"))
                    Config.COFINS_CAPReceitaVenda = repositorio.GetColumn("COFINS_CAPReceitaVenda").ToString
                    Config.COFINS_HistLancReceitaVenda = repositorio.GetColumn("COFINS_HistLancReceitaVenda").ToString
                End If

                If (String.IsNullOrEmpty(repositorio.GetColumn("CodImpostoCSLL_csf").ToString) = False) Then
                    Config.NumCimpCSLL_csf = CStr(repositorio.NumCimpCSLL_csf)
                    Config.CodImpostoCSLL_csf = repositorio.GetColumn("CodImpostoCSLL_csf").ToString
                    Config.CSLL_CAP = repositorio.GetColumn("CSLL_CAP").ToString
                    Config.CSLL_historico = repositorio.GetColumn("CSLL_historico").ToString
                    Config.CSLL_CAPSERVICO = repositorio.GetColumn("CSLL_CAPServico").ToString
                    Config.CSLL_CAPDESCSERVICO = repositorio.GetColumn("CSLL_CAPDescServico").ToString
                    Config.TipoImposto_CSLL = CStr(repositorio.GetColumn("CSLL_TipoImposto"))
                    Config.CSLL_CAPReceitaVenda = repositorio.GetColumn("CSLL_CAPReceitaVenda").ToString
                    Config.CSLL_HistLancReceitaVenda = repositorio.GetColumn("CSLL_HistLancReceitaVenda").ToString
                End If

                If (String.IsNullOrEmpty(repositorio.GetColumn("CodImpostoINSS_csf").ToString) = False) Then
                    Config.NumCimpINSS_csf = CStr(repositorio.NumCimpINSS_csf)
                    Config.CodImpostoINSS_csf = repositorio.GetColumn("CodImpostoINSS_csf").ToString
                    Config.INSS_CAP = repositorio.GetColumn("INSS_CAP").ToString
                    Config.INSS_historico = repositorio.GetColumn("INSS_historico").ToString
                    Config.INSS_CAPSERVICO = repositorio.GetColumn("INSS_CAPServico").ToString
                    Config.INSS_CAPDESCSERVICO = repositorio.GetColumn("INSS_CAPDescServico").ToString
                    Config.INSS_CAPReceitaVenda = repositorio.GetColumn("INSS_CAPReceitaVenda").ToString
                    Config.INSS_HistLancReceitaVenda = repositorio.GetColumn("INSS_HistLancReceitaVenda").ToString
                End If

                If (String.IsNullOrEmpty(repositorio.GetColumn("CodImpostoCBS_csf").ToString) = False) Then
                    Config.NumCimpCBS_csf = CStr(repositorio.NumCimpCBS_csf)
                    Config.CodImpostoCBS_csf = repositorio.GetColumn("CodImpostoCBS_csf").ToString
                    Config.CBS_CAP = repositorio.GetColumn("CBS_CAP").ToString
                    Config.CBS_historico = repositorio.GetColumn("CBS_historico").ToString
                    Config.CBS_CAPSERVICO = repositorio.GetColumn("CBS_CAPServico").ToString
                    Config.CBS_CAPDESCSERVICO = repositorio.GetColumn("CBS_CAPDescServico").ToString
                    Config.TipoImposto_CBS = CStr(repositorio.GetColumn("CBS_TipoImposto"))
                    Config.CBS_CAPReceitaVenda = repositorio.GetColumn("CBS_CAPReceitaVenda").ToString
                    Config.CBS_HistLancReceitaVenda = repositorio.GetColumn("CBS_HistLancReceitaVenda").ToString
                End If

                If (String.IsNullOrEmpty(repositorio.GetColumn("CodImpostoIBSUF_csf").ToString) = False) Then
                    Config.NumCimpIBSUF_csf = CStr(repositorio.NumCimpIBSUF_csf)
                    Config.CodImpostoIBSUF_csf = repositorio.GetColumn("CodImpostoIBSUF_csf").ToString
                    Config.IBSUF_CAP = repositorio.GetColumn("IBSUF_CAP").ToString
                    Config.IBSUF_historico = repositorio.GetColumn("IBSUF_historico").ToString
                    Config.IBSUF_CAPSERVICO = repositorio.GetColumn("IBSUF_CAPServico").ToString
                    Config.IBSUF_CAPDESCSERVICO = repositorio.GetColumn("IBSUF_CAPDescServico").ToString
                    Config.TipoImposto_IBSUF = CStr(repositorio.GetColumn("IBSUF_TipoImposto"))
                    Config.IBSUF_CAPReceitaVenda = repositorio.GetColumn("IBSUF_CAPReceitaVenda").ToString
                    Config.IBSUF_HistLancReceitaVenda = repositorio.GetColumn("IBSUF_HistLancReceitaVenda").ToString
                End If

                If (String.IsNullOrEmpty(repositorio.GetColumn("CodImpostoIBSMun_csf").ToString) = False) Then
                    Config.NumCimpIBSMun_csf = CStr(repositorio.NumCimpIBSMun_csf)
                    Config.CodImpostoIBSMun_csf = repositorio.GetColumn("CodImpostoIBSMun_csf").ToString
                    Config.IBSMun_CAP = repositorio.GetColumn("IBSMun_CAP").ToString
                    Config.IBSMun_historico = repositorio.GetColumn("IBSMun_historico").ToString
                    Config.IBSMun_CAPSERVICO = repositorio.GetColumn("IBSMun_CAPServico").ToString
                    Config.IBSMun_CAPDESCSERVICO = repositorio.GetColumn("IBSMun_CAPDescServico").ToString
                    Config.TipoImposto_IBSMun = CStr(repositorio.GetColumn("IBSMun_TipoImposto"))
                    Config.IBSMun_CAPReceitaVenda = repositorio.GetColumn("IBSMun_CAPReceitaVenda").ToString
                    Config.IBSMun_HistLancReceitaVenda = repositorio.GetColumn("IBSMun_HistLancReceitaVenda").ToString
                End If

                ' The reduction percentages are read even when CBS or IBS did not join. CDbl
                ' raises an InvalidCastException if the column's text is not numeric, and the
                ' Catch rethrows it.
                Config.PorcentReducaoCBS_csf = CDbl(repositorio.GetColumn("PorcentReducaoCBS_csf").ToString)
                Config.PorcentReducaoIBS_csf = CDbl(repositorio.GetColumn("PorcentReducaoIBS_csf").ToString)

                '-- Verifica os impostos da cidade (Ex: ISS)
                repCodigoServicoFiscalPrefeitura = BuscarCodigoServicoFiscalPorPrefeitura(NumeroServico, CodigoCidadeEmitente, CodigoCidadePrestacao, codigoServico, CStr(TipoNotaFiscal))

                If repCodigoServicoFiscalPrefeitura.DefaultView.EOF = False Then
                    Config.CodServico_csfp = repCodigoServicoFiscalPrefeitura.CodServico_csfp
                    Config.CodTributacaoMunicipio_csfp = repCodigoServicoFiscalPrefeitura.CodTributacaoMunicipio_csfp
                    Config.NaturezaOperacao_csfp = repCodigoServicoFiscalPrefeitura.NaturezaOperacao_csfp
                    Config.RegimeEspecialTributacao_csfp = repCodigoServicoFiscalPrefeitura.RegimeEspecialTributacao_csfp
                    Config.CarregarCeidaObra_csfp = repCodigoServicoFiscalPrefeitura.CarregarCEIDaObra_csfp
                    ' When the city record names a city, SeparaCodigo pulls the code out of that
                    ' column and it replaces the emitter city for the ISS tax lookup. Otherwise
                    ' the emitter city stays in use.
                    If (String.IsNullOrEmpty(repCodigoServicoFiscalPrefeitura.GetColumn("NumCid_csfp").ToString) = False) Then
                        cidadeReal = CInt(SeparaCodigo(CStr(repCodigoServicoFiscalPrefeitura.GetColumn("NumCid_csfp")), ""))
                    End If
                End If

                ' A city code of zero or below skips the city ISS step, leaving the ISS values
                ' from the service row.
                If cidadeReal > 0 Then
                    repCodigoImposto = ConsultarCodigoImpostoISSPorCidade(cidadeReal)

                    If repCodigoImposto.RowCount > 0 Then
                        ' Parameters are fetched only when the city's ISS tax number differs from
                        ' the one the service already uses. If they are the same, the service-row
                        ' ISS fields are kept.
                        If Config.NumCimpISS <> repCodigoImposto.GetColumn("NumImposto") Then
                            ' Reads the ISS parameters for the city's tax code combined with this
                            ' service. If no row comes back, ISS stays as loaded from the service
                            ' row.
                            RtsCAP = ConsultarParametrosCodigoSRF(CInt(repCodigoImposto.GetColumn("NumImposto")), NumeroServico)
                            If RtsCAP.RecordCount > 0 Then
                                Config.NumCimpISS = CStr(RtsCAP.Fields("NumImposto").Value)
                                Config.CodImpostoISS = CStr(RtsCAP.Fields("CodImposto").Value)
                                ' Only the number, code, process account, its description and
                                ' history are replaced. ISS_CAP and the sales-revenue account and
                                ' history keep the values from the service row's ISS join.
                                Config.ISS_CAPSERVICO = (RtsCAP.Fields("CAP").Value).ToString
                                Config.ISS_CAPDESCSERVICO = (RtsCAP.Fields("DescCAP").Value).ToString
                                Config.ISS_historico = (RtsCAP.Fields("HistLancTxAdm").Value).ToString
                                ' ISS_CidadeImposto is set only on this path, so it shows that the
                                ' ISS tax came from a city override.
                                Config.ISS_CidadeImposto = cidadeReal
                            End If
                        End If
                    End If
                End If

                '-- Verifica alterações da pessoa
                repositorioPessoaFiscal = repositorioParceiro.ConsultarPessoaFiscalPorChave(CodigoPessoa)
                ' Without a fiscal record for the person, no percentage field is set at all. Only
                ' the account loop after this block still runs.
                If repositorioPessoaFiscal.DefaultView.EOF = False Then

                    '-- Verifica os impostos da pessoa

                    If repositorioPessoaFiscal.DefaultView.Fields("ReterISS_pfis").Value Then
                        ' ISS values land in the _csfp fields, the same fields the city, person
                        ' and company overrides below write to. Whichever block runs last decides
                        ' the final ISS values.
                        Config.PorcBaseCalculoISS_csfp = repositorio.PorcBaseCalculoISS_csf
                        Config.PorcISS_csfp = repositorio.PorcISS_csf
                        Config.DeduzirNfISS_csfp = repositorio.DeduzirNfISS_csf
                    End If

                    If repositorioPessoaFiscal.DefaultView.Fields("ReterIR_pfis").Value Then
                        Config.PorcBaseCalculoIRRF_csf = repositorio.PorcBaseCalculoIRRF_csf
                        Config.PorcIRRF_csf = repositorio.PorcIRRF_csf
                        Config.DeduzirNfIRRF_csf = repositorio.DeduzirNfIRRF_csf
                    End If

                    If repositorioPessoaFiscal.DefaultView.Fields("ReterPIS_pfis").Value Then
                        Config.PorcBaseCalculoPIS_csf = repositorio.PorcBaseCalculoPIS_csf
                        Config.PorcPIS_csf = repositorio.PorcPIS_csf
                        Config.DeduzirNfPIS_csf = repositorio.DeduzirNfPIS_csf
                    End If

                    If repositorioPessoaFiscal.DefaultView.Fields("ReterCOFINS_pfis").Value Then
                        Config.PorcBaseCalculoCOFINS_csf = repositorio.PorcBaseCalculoCOFINS_csf
                        Config.PorcCOFINS_csf = repositorio.PorcCOFINS_csf
                        Config.DeduzirNfCOFINS_csf = repositorio.DeduzirNfCOFINS_csf
                    End If

                    If repositorioPessoaFiscal.DefaultView.Fields("ReterCSLL_pfis").Value Then
                        Config.PorcBaseCalculoCSLL_csf = repositorio.PorcBaseCalculoCSLL_csf
                        Config.PorcCSLL_csf = repositorio.PorcCSLL_csf
                        Config.DeduzirNfCSLL_csf = repositorio.DeduzirNfCSLL_csf
                    End If

                    ' Retaining INSS also brings along the additional INSS base, rate, deduction
                    ' flag and type.
                    If repositorioPessoaFiscal.DefaultView.Fields("ReterINSS_pfis").Value Then
                        Config.PorcBaseCalculoINSS_csf = repositorio.PorcBaseCalculoINSS_csf
                        Config.PorcINSS_csf = repositorio.PorcINSS_csf
                        Config.DeduzirNfINSS_csf = repositorio.DeduzirNfINSS_csf
                        Config.PorcBaseCalculoINSSAdicional_csf = repositorio.PorcBaseCalculoINSSAdicional_csf
                        Config.PorcINSSAdicional_csf = repositorio.PorcINSSAdicional_csf
                        Config.DeduzirNfINSSAdicional_csf = repositorio.DeduzirNfINSSAdicional_csf
                        Config.TipoINSSAdicional_csf = repositorio.TipoINSSAdicional_csf
                    End If

                    '-- Verifica alterações da prefeitura cadastrada na emissão do serviço
                    If TipoNotaFiscal = TipoNotaFiscais.Entrada Then
                        ' City ISS percentages replace the service ones only when a city record
                        ' exists and the person retains ISS.
                        If repCodigoServicoFiscalPrefeitura.DefaultView.EOF = False AndAlso repositorioPessoaFiscal.DefaultView.Fields("ReterISS_pfis").Value Then
                            Config.PorcBaseCalculoISS_csfp = repCodigoServicoFiscalPrefeitura.PorcBaseCalculoISS_csfp
                            Config.PorcISS_csfp = repCodigoServicoFiscalPrefeitura.PorcISS_csfp
                            Config.DeduzirNfISS_csfp = repCodigoServicoFiscalPrefeitura.DeduzirNfISS_csfp
                        End If
                    Else
                        ' This lookup replaces the earlier city record in the same variable. Only
                        ' the ISS percentages are taken from it. The codes copied to Config
                        ' earlier stay as they were.
                        repCodigoServicoFiscalPrefeitura = ConsultarCodigoServicoFiscalPrefeitura(NumeroServico, CodigoCidadePrestacao, True, codigoServico)
                        If repCodigoServicoFiscalPrefeitura.DefaultView.EOF = False AndAlso repositorioPessoaFiscal.DefaultView.Fields("ReterISS_pfis").Value Then
                            Config.PorcBaseCalculoISS_csfp = repCodigoServicoFiscalPrefeitura.PorcBaseCalculoISS_csfp
                            Config.PorcISS_csfp = repCodigoServicoFiscalPrefeitura.PorcISS_csfp
                            Config.DeduzirNfISS_csfp = repCodigoServicoFiscalPrefeitura.DeduzirNfISS_csfp
                        End If
                    End If

                    '-- Verifica alterações da pessoa
                    Dim repCodigoServicoFiscalPessoa As CodigoServicoFiscalPessoa = New CodigoServicoFiscalPessoa
                    ' Person-specific values for this service run after the city step, so for each
                    ' retained tax they override both the service and the city values.
                    repCodigoServicoFiscalPessoa = BuscarCodigoServicoFiscalPorPessoa(NumeroServico, CodigoPessoa)
                    If repCodigoServicoFiscalPessoa.DefaultView.EOF = False Then
                        If (repositorioPessoaFiscal.DefaultView.Fields("ReterISS_pfis").Value) Then
                            Config.PorcBaseCalculoISS_csfp = repCodigoServicoFiscalPessoa.PorcBaseCalculoISS_csfp
                            Config.PorcISS_csfp = repCodigoServicoFiscalPessoa.PorcISS_csfp
                            Config.DeduzirNfISS_csfp = repCodigoServicoFiscalPessoa.DeduzirNfISS_csfp
                        End If
                        If (repositorioPessoaFiscal.DefaultView.Fields("ReterIR_pfis").Value) Then
                            ' Person-level IRRF, PIS, COFINS, CSLL and INSS values go into the
                            ' same _csf fields the service values used, replacing them.
                            Config.PorcBaseCalculoIRRF_csf = repCodigoServicoFiscalPessoa.PorcBaseCalculoIRRF_csfp
                            Config.PorcIRRF_csf = repCodigoServicoFiscalPessoa.PorcIRRF_csfp
                            Config.DeduzirNfIRRF_csf = repCodigoServicoFiscalPessoa.DeduzirNfIRRF_csfp
                        End If
                        If (repositorioPessoaFiscal.DefaultView.Fields("ReterPIS_pfis").Value) Then
                            Config.PorcBaseCalculoPIS_csf = repCodigoServicoFiscalPessoa.PorcBaseCalculoPIS_csfp
                            Config.PorcPIS_csf = repCodigoServicoFiscalPessoa.PorcPIS_csfp
                            Config.DeduzirNfPIS_csf = repCodigoServicoFiscalPessoa.DeduzirNfPIS_csfp
                        End If
                        If (repositorioPessoaFiscal.DefaultView.Fields("ReterCOFINS_pfis").Value) Then
                            Config.PorcBaseCalculoCOFINS_csf = repCodigoServicoFiscalPessoa.PorcBaseCalculoCOFINS_csfp
                            Config.PorcCOFINS_csf = repCodigoServicoFiscalPessoa.PorcCOFINS_csfp
                            Config.DeduzirNfCOFINS_csf = repCodigoServicoFiscalPessoa.DeduzirNfCOFINS_csfp
                        End If
                        If (repositorioPessoaFiscal.DefaultView.Fields("ReterCSLL_pfis").Value) Then
                            Config.PorcBaseCalculoCSLL_csf = repCodigoServicoFiscalPessoa.PorcBaseCalculoCSLL_csfp
                            Config.PorcCSLL_csf = repCodigoServicoFiscalPessoa.PorcCSLL_csfp
                            Config.DeduzirNfCSLL_csf = repCodigoServicoFiscalPessoa.DeduzirNfCSLL_csfp
                        End If
                        If (repositorioPessoaFiscal.DefaultView.Fields("ReterINSS_pfis").Value) Then
                            Config.PorcBaseCalculoINSS_csf = repCodigoServicoFiscalPessoa.PorcBaseCalculoINSS_csfp
                            Config.PorcINSS_csf = repCodigoServicoFiscalPessoa.PorcINSS_csfp
                            Config.DeduzirNfINSS_csf = repCodigoServicoFiscalPessoa.DeduzirNfINSS_csfp
                            Config.PorcBaseCalculoINSSAdicional_csf = repCodigoServicoFiscalPessoa.PorcBaseCalculoINSSAdicional_csfp
                            Config.PorcINSSAdicional_csf = repCodigoServicoFiscalPessoa.PorcINSSAdicional_csfp
                            Config.DeduzirNfINSSAdicional_csf = repCodigoServicoFiscalPessoa.DeduzirNfINSSAdicional_csfp
                            Config.TipoINSSAdicional_csf = repCodigoServicoFiscalPessoa.TipoINSSAdicional_csfp
                        End If
                    End If

                    ' The CNAE step applies only when the person retains INSS and a CNAE was
                    ' given. An empty CodigoCNAE skips it, so person or service INSS values stay.
                    If repositorioPessoaFiscal.DefaultView.Fields("ReterINSS_pfis").Value AndAlso (Not String.IsNullOrEmpty(CodigoCNAE)) Then
                        Dim repositorioCodigoServicoFiscalCNAE As CodigoServicoFiscalCNAE = New CodigoServicoFiscalCNAE
                        '-- Verifica alterações da pessoa pelo CNAE
                        repositorioCodigoServicoFiscalCNAE = BuscarCodigoServicoFiscalPorCNAE(NumeroServico, CodigoCNAE)
                        ' A CNAE match overrides every INSS field set by the person or service
                        ' step, including the additional INSS fields.
                        If repositorioCodigoServicoFiscalCNAE.DefaultView.EOF = False Then
                            Config.PorcBaseCalculoINSS_csf = repositorioCodigoServicoFiscalCNAE.PorcBaseCalculoINSS_csfc
                            Config.PorcINSS_csf = repositorioCodigoServicoFiscalCNAE.PorcINSS_csfc
                            Config.DeduzirNfINSS_csf = repositorioCodigoServicoFiscalCNAE.DeduzirNfINSS_csfc
                            Config.PorcBaseCalculoINSSAdicional_csf = repositorioCodigoServicoFiscalCNAE.PorcBaseCalculoINSSAdicional_csfc
                            Config.PorcINSSAdicional_csf = repositorioCodigoServicoFiscalCNAE.PorcINSSAdicional_csfc
                            Config.DeduzirNfINSSAdicional_csf = repositorioCodigoServicoFiscalCNAE.DeduzirNfINSSAdicional_csfc
                            Config.TipoINSSAdicional_csf = repositorioCodigoServicoFiscalCNAE.TipoINSSAdicional_csfc
                        End If

                    End If

                    '-- Verifica alterações do contribuinte
                    Dim repositorioCodigoServicoFiscalContribuinte As CodigoServicoFiscalContribuinte = New CodigoServicoFiscalContribuinte
                    ' Company overrides are looked up by the bookkeeping company's code, passed as
                    ' text. They are the last ISS step, so they override service, city and person
                    ' ISS values.
                    repositorioCodigoServicoFiscalContribuinte = BuscarCodigoServicoFiscalPorContribuinte(NumeroServico, CStr(CodigoEmpresaEscrituracao))
                    ' This block is not tied to ReterISS. For example, with service ISS 5%, city
                    ' 3% and person 2%, a company record of 4% gives a final 4% even when the
                    ' person does not retain ISS.
                    If repositorioCodigoServicoFiscalContribuinte.DefaultView.EOF = False Then
                        Config.PorcBaseCalculoISS_csfp = repositorioCodigoServicoFiscalContribuinte.PorcBaseCalculoISS_csfc
                        Config.PorcISS_csfp = repositorioCodigoServicoFiscalContribuinte.PorcISS_csfc
                        Config.DeduzirNfISS_csfp = repositorioCodigoServicoFiscalContribuinte.DeduzirNfISS_csfc
                    End If
                End If

                ' The per-tax account overrides run whenever the service row was found, whether or
                ' not the person's record exists.
                rts = BuscaConfiguracaoCAPsCodigoServicoFiscal(NumeroServico)
                Do Until rts.EOF
                    ' Rows with a null account are skipped, so they never clear an account set by
                    ' an earlier step.
                    If Not IsDBNull(rts.Fields("CAPServico").Value) Then
                        ' TipoCap selects the tax whose process account and description are
                        ' replaced. Values 0 to 8 map in order to ISS, IRRF, PIS, COFINS, CSLL,
                        ' INSS, CBS, IBSUF and IBSMun. Any other value matches no Case and is
                        ' ignored. When several rows share a type, the last one read wins.
                        Select Case rts.Fields("TipoCap").Value
                            Case 0
                                ' This can overwrite the ISS account that the city ISS step set,
                                ' because this loop runs after it.
                                Config.ISS_CAPSERVICO = (rts.Fields("CAPServico").Value).ToString
                                Config.ISS_CAPDESCSERVICO = (rts.Fields("CAPDescServico").Value).ToString
                            Case 1
                                Config.IRRF_CAPSERVICO = (rts.Fields("CAPServico").Value).ToString
                                Config.IRRF_CAPDESCSERVICO = (rts.Fields("CAPDescServico").Value).ToString
                            Case 2
                                Config.PIS_CAPSERVICO = (rts.Fields("CAPServico").Value).ToString
                                Config.PIS_CAPDESCSERVICO = (rts.Fields("CAPDescServico").Value).ToString
                            Case 3
                                Config.COFINS_CAPSERVICO = (rts.Fields("CAPServico").Value).ToString
                                Config.COFINS_CAPDESCSERVICO = (rts.Fields("CAPDescServico").Value).ToString
                            Case 4
                                Config.CSLL_CAPSERVICO = (rts.Fields("CAPServico").Value).ToString
                                Config.CSLL_CAPDESCSERVICO = (rts.Fields("CAPDescServico").Value).ToString
                            Case 5
                                Config.INSS_CAPSERVICO = (rts.Fields("CAPServico").Value).ToString
                                Config.INSS_CAPDESCSERVICO = (rts.Fields("CAPDescServico").Value).ToString
                            Case 6
                                Config.CBS_CAPSERVICO = (rts.Fields("CAPServico").Value).ToString
                                Config.CBS_CAPDESCSERVICO = (rts.Fields("CAPDescServico").Value).ToString
                            Case 7
                                Config.IBSUF_CAPSERVICO = (rts.Fields("CAPServico").Value).ToString
                                Config.IBSUF_CAPDESCSERVICO = (rts.Fields("CAPDescServico").Value).ToString
                            Case 8
                                Config.IBSMun_CAPSERVICO = (rts.Fields("CAPServico").Value).ToString
                                Config.IBSMun_CAPDESCSERVICO = (rts.Fields("CAPDescServico").Value).ToString
                        End Select
                    End If
                    ' Advancing the cursor is what ends the loop at EOF. Without it the same row
                    ' would be processed forever.
                    rts.MoveNext()
                Loop
            End If

            ' The same object is returned whether or not the service row existed, so callers
            ' cannot tell "service not found" from "service with nothing configured" by the return
            ' value alone.
            Return Config

        Catch ex As Exception
            ' Throw with no argument keeps the original stack trace of the exception.
            Throw
        End Try

    End Function

End Class
