' Builds, without running it, one SQL Server query text that returns one row per employee for the
' base year strAnoBase. Each row carries monthly net pay, payroll counts, overtime quantities and
' the ValTribFgts amounts found on DecimoTerceiro and Ferias rows. The query nests two branches in
' a derived table tabela2 and joins them with UNION ALL: the first reads regular payrolls from
' Calculo and is marked 'A', the second reads Rescisao rows and is marked 'D'. The outer SELECT
' sums both branches per employee. Flags switch between the blnObraSCP mode and the company mode,
' pick the CEI source, add a PIS filter and produce an empty result layout.
Imports System.Data.OleDb
Imports System.Text.RegularExpressions
Imports UAU.Dal.Repositorio
Imports UAU.Dal.Interfaces
Partial Public Class GerCalculoFolha
    ''' <summary>
    ''' Returns the query text; the caller executes it. strAnoBase must be numeric year text,
    ''' because it is spliced into date literals and YEAR comparisons and also passed through CDbl.
    ''' strEmpresas is compared with a single "=", and strObra is placed inside IN (...).
    ''' strsCapRHEmpresaReal must name a table or view that has NumCapRH_temp, DataFolha_temp,
    ''' Empresa_temp and Obra_temp. That table assigns each payroll month of an employee to a
    ''' company and site. blnNovo drops the company, site and admission filters and then forces an
    ''' empty result.
    ''' </summary>
    Function RAIS_BuscaDadosFuncionarios(strAnoBase As String, strEmpresas As String, strObra As String, blnComPIS As Boolean, strEmpObraRAIS As String, blnObraSCP As Boolean, blnUtilizaCeiEmpresa As Boolean, ByVal strsCapRHEmpresaReal As String, Optional ByVal blnNovo As Boolean = False) As String
        ' strSQL receives the outer SELECT and finally the whole statement, while strSQL1 and
        ' strSQL2 hold the two UNION ALL branches. The branches are built separately so the outer
        ' query can wrap them.
        Dim strSQL, strSQL1, strSQL2, strSQL3 As String
        ' Used only to fetch the list of event codes that the termination branch excludes from its
        ' net pay.
        Dim gpd As New GerProventoDesconto
        Try
            strSQL1 = ""
            strSQL2 = ""
            strSQL3 = ""

            ' The outer column list must use exactly the aliases that both branches expose. Every
            ' non-summed column is repeated in the GROUP BY further down. Monthly columns are
            ' summed a second time so that an employee's payroll row and termination row merge.
            ' For example, pay for January to June from the first branch plus a July termination
            ' from the second branch becomes one row with seven filled months, provided all
            ' grouping columns agree.
            strSQL = "SELECT NumCapRH, CGC, "
            ' In the blnObraSCP mode the site's CNPJ is reported as CGC_EmpObr and the site
            ' columns are carried up. In company mode the branch CGC doubles as CGC_EmpObr and the
            ' site columns are left out of the outer list.
            If blnObraSCP Then
                strSQL = strSQL & " CNPJ_obr as CGC_EmpObr, CNPJ_obr, CEI_obr, Cod_obr, descr_obr, " & vbCrLf
            Else
                strSQL = strSQL & " CGC as CGC_EmpObr, " & vbCrLf
            End If
            ' CodNacionalidade, DCodGrauInst, DCartTrab and DCodVinc_CapRH are the raw codes that
            ' the branches keep next to their "code plus description" display columns.
            strSQL = strSQL & " Codigo_Emp, Campo3, Campo4, PISPASEP, NomeFunc, DtNasc, Nacionalidade, CodNacionalidade, AnoChegPais, " & vbCrLf
            strSQL = strSQL & " CodGrauInst, DCodGrauInst, CPF_Func, CartTrab, DCartTrab, SerieCT, tabela2.dtAdimissao_CapRH, DtAdmissao, TipoAdmissao, Renda_SalF, TipoSal_CapRH, " & vbCrLf
            strSQL = strSQL & " HoraTrabSem_CapRH, HoraTrab_CapRh, CodCbo_Func, CodVinc_CapRH, DCodVinc_CapRH, CodRes_CapRH, DtDemissao_CapRH, DtRescisao, " & vbCrLf
            strSQL = strSQL & " SUM(RemuneracaoJan) AS RemuneracaoJan, SUM(RemuneracaoFev) AS RemuneracaoFev, SUM(RemuneracaoMar) AS RemuneracaoMar, " & vbCrLf
            strSQL = strSQL & " SUM(RemuneracaoAbr) AS RemuneracaoAbr, SUM(RemuneracaoMai) AS RemuneracaoMai, SUM(RemuneracaoJun) AS RemuneracaoJun, " & vbCrLf
            strSQL = strSQL & " SUM(RemuneracaoJul) AS RemuneracaoJul, SUM(RemuneracaoAgo) AS RemuneracaoAgo, SUM(RemuneracaoSet) AS RemuneracaoSet, " & vbCrLf
            strSQL = strSQL & " SUM(RemuneracaoOut) AS RemuneracaoOut, SUM(RemuneracaoNov) AS RemuneracaoNov, SUM(RemuneracaoDez) AS RemuneracaoDez, " & vbCrLf
            strSQL = strSQL & " SUM(CalcJan) AS CalcJan, SUM(CalcFev) AS CalcFev, SUM(CalcMar) AS CalcMar, " & vbCrLf
            strSQL = strSQL & " SUM(CalcAbr) AS CalcAbr, SUM(CalcMai) AS CalcMai, SUM(CalcJun) AS CalcJun, " & vbCrLf
            strSQL = strSQL & " SUM(CalcJul) AS CalcJul, SUM(CalcAgo) AS CalcAgo, SUM(CalcSet) AS CalcSet, " & vbCrLf
            strSQL = strSQL & " SUM(CalcOut) AS CalcOut, SUM(CalcNov) AS CalcNov, SUM(CalcDez) AS CalcDez, " & vbCrLf
            strSQL = strSQL & " CorRaca, Deficiente, TipoDeficiencia, IndicadorAlvara, Sexo, QuantDiasAfast, VlrBancoHoras, QuantBancoHoras, VlrDissidioCol, " & vbCrLf
            strSQL = strSQL & " QuantMesesDissidio, QuantMesesGrat, CNPJContribAssocPriOcor, ValorContribAssocPriOcor, CNPJContribAssocSegOcor, ValorContribAssocSegOcor, " & vbCrLf
            strSQL = strSQL & " CNPJContribSindical, ValorContribSindical, CNPJContribAssist, ValorContribAssist, CNPJContribConfed, ValorContribConfed, MunicLocalTrab," & vbCrLf
            strSQL = strSQL & " SUM(HoraExtraJan) AS HoraExtraJan, SUM(HoraExtraFev) AS HoraExtraFev, SUM(HoraExtraMar) AS HoraExtraMar, " & vbCrLf
            strSQL = strSQL & " SUM(HoraExtraAbr) AS HoraExtraAbr, SUM(HoraExtraMai) AS HoraExtraMai, SUM(HoraExtraJun) AS HoraExtraJun," & vbCrLf
            strSQL = strSQL & " SUM(HoraExtraJul) AS HoraExtraJul, SUM(HoraExtraAgo) AS HoraExtraAgo, SUM(HoraExtraSet) AS HoraExtraSet, " & vbCrLf
            strSQL = strSQL & " SUM(HoraExtraOut) AS HoraExtraOut, SUM(HoraExtraNov) AS HoraExtraNov, SUM(HoraExtraDez) AS HoraExtraDez, " & vbCrLf
            strSQL = strSQL & " FuncFiliadoSind, MatFunc_CapRH, CodTrabESocial, CodPesSind_CapRH, ContSindicalMes_CapRh, ContAssociativa_CapRh, SUM(VlrDecTerceiro11) AS VlrDecTerceiro11, " & vbCrLf
            ' Max over Situacao merges the branch markers. 'D' sorts after 'A', so an employee
            ' with payrolls and a termination in the same group ends up 'D', and one with payrolls
            ' only stays 'A'. The FGTS and month fields come only from the first branch, because
            ' the second branch fills them with 0.
            strSQL = strSQL & " SUM(Mes1Parc) AS Mes1Parc, SUM(VlrDecTerceiro12) AS VlrDecTerceiro12, SUM(Mes2Parc) AS Mes2Parc,SUM(VlrDecTerceiroDiferenca) as VlrDecTerceiroDiferenca, SUM(MesDiferenca) as MesDiferenca, Max(Situacao) AS Situacao" & vbCrLf

            ' The parenthesis opened here encloses both branches and is closed, with the alias
            ' tabela2, after the second branch is appended.
            strSQL = strSQL & " FROM " & vbCrLf
            strSQL = strSQL & " (" & vbCrLf

            '//TIPO CALCULO 1
            strSQL1 = strSQL1 & "   SELECT NumCapRH, CGC, "
            ' Company mode emits NULL site columns so both modes and both branches keep the same
            ' column count and positions, which UNION ALL requires.
            If blnObraSCP Then
                strSQL1 = strSQL1 & " CNPJ_obr as CGC_EmpObr, CNPJ_obr, CEI_obr, Cod_obr, descr_obr, " & vbCrLf
            Else
                strSQL1 = strSQL1 & " CGC as CGC_EmpObr, NULL AS CNPJ_obr, NULL AS CEI_obr, NULL AS Cod_obr, NULL AS descr_obr, " & vbCrLf
            End If
            ' Builds display values from the raw code and a looked-up description, for example
            ' code 10 and description 'ABC' give '10-ABC'. Under SQL Server's default null
            ' concatenation, a missing description makes the whole display value NULL, while the
            ' raw code column still holds the code.
            strSQL1 = strSQL1 & " Codigo_Emp, Campo3, Campo4, PISPASEP, NomeFunc, DtNasc, CAST(Nacionalidade AS VARCHAR) + '-' + Detalhe.Descr_Nacao AS Nacionalidade, Nacionalidade AS CodNacionalidade, AnoChegPais," & vbCrLf
            ' CartTrab becomes number slash series. SerieCT is CHAR(5), so trailing spaces remain:
            ' '00012345' and 'A1' give '00012345/A1   '. CodGrauInst uses ' - ' as its separator.
            strSQL1 = strSQL1 & "      CAST(CodGrauInst AS VARCHAR) + ' - ' + Detalhe.Descricao_Grau AS CodGrauInst, CodGrauInst AS DCodGrauInst, CPF_Func, CAST(CartTrab AS VARCHAR) + '/' + Detalhe.SerieCT AS CartTrab, CartTrab AS DCartTrab, SerieCT, " & vbCrLf
            strSQL1 = strSQL1 & "      Detalhe.dtAdimissao_CapRH, DtAdmissao, TipoAdmissao, Renda_SalF, Detalhe.TipoSal_CapRH, Detalhe.HoraTrabSem_CapRH, Detalhe.HoraTrab_CapRh, CodCbo_Func, " & vbCrLf
            strSQL1 = strSQL1 & "      CAST(Detalhe.CodVinc_CapRH AS VARCHAR) + ' - ' + Detalhe.Descricao_VincT AS CodVinc_CapRH, Detalhe.CodVinc_CapRH AS DCodVinc_CapRH, Detalhe.CodRes_CapRH, Detalhe.DtDemissao_CapRH, Detalhe.DtRescisao," & vbCrLf
            ' These SUMs fold all Detalhe rows of one employee, which means one row per payroll
            ' and site, into one row per grouping key. Each month column therefore becomes the
            ' total of that month's payrolls.
            strSQL1 = strSQL1 & "      SUM(RemuneracaoJan) AS RemuneracaoJan, SUM(RemuneracaoFev) AS RemuneracaoFev, SUM(RemuneracaoMar) AS RemuneracaoMar, " & vbCrLf
            strSQL1 = strSQL1 & "      SUM(RemuneracaoAbr) AS RemuneracaoAbr, SUM(RemuneracaoMai) AS RemuneracaoMai, SUM(RemuneracaoJun) AS RemuneracaoJun," & vbCrLf
            strSQL1 = strSQL1 & "      SUM(RemuneracaoJul) AS RemuneracaoJul, SUM(RemuneracaoAgo) AS RemuneracaoAgo, SUM(RemuneracaoSet) AS RemuneracaoSet, " & vbCrLf
            strSQL1 = strSQL1 & "      SUM(RemuneracaoOut) AS RemuneracaoOut, SUM(RemuneracaoNov) AS RemuneracaoNov, SUM(RemuneracaoDez) AS RemuneracaoDez, " & vbCrLf
            strSQL1 = strSQL1 & "      SUM(CalcJan) AS CalcJan, SUM(CalcFev) AS CalcFev, SUM(CalcMar) AS CalcMar, " & vbCrLf
            strSQL1 = strSQL1 & "      SUM(CalcAbr) AS CalcAbr, SUM(CalcMai) AS CalcMai, SUM(CalcJun) AS CalcJun," & vbCrLf
            strSQL1 = strSQL1 & "      SUM(CalcJul) AS CalcJul, SUM(CalcAgo) AS CalcAgo, SUM(CalcSet) AS CalcSet, " & vbCrLf
            strSQL1 = strSQL1 & "      SUM(CalcOut) AS CalcOut, SUM(CalcNov) AS CalcNov, SUM(CalcDez) AS CalcDez, " & vbCrLf
            strSQL1 = strSQL1 & "      CorRaca, Deficiente, TipoDeficiencia, IndicadorAlvara, Sexo, QuantDiasAfast, VlrBancoHoras, QuantBancoHoras, VlrDissidioCol, " & vbCrLf
            strSQL1 = strSQL1 & "      QuantMesesDissidio, QuantMesesGrat, CNPJContribAssocPriOcor, ValorContribAssocPriOcor, CNPJContribAssocSegOcor, ValorContribAssocSegOcor, " & vbCrLf
            strSQL1 = strSQL1 & "      CNPJContribSindical, ValorContribSindical, CNPJContribAssist, ValorContribAssist, CNPJContribConfed, ValorContribConfed, MunicLocalTrab," & vbCrLf
            strSQL1 = strSQL1 & "      SUM(HoraExtraJan) AS HoraExtraJan, SUM(HoraExtraFev) AS HoraExtraFev, SUM(HoraExtraMar) AS HoraExtraMar, " & vbCrLf
            strSQL1 = strSQL1 & "      SUM(HoraExtraAbr) AS HoraExtraAbr, SUM(HoraExtraMai) AS HoraExtraMai, SUM(HoraExtraJun) AS HoraExtraJun," & vbCrLf
            strSQL1 = strSQL1 & "      SUM(HoraExtraJul) AS HoraExtraJul, SUM(HoraExtraAgo) AS HoraExtraAgo, SUM(HoraExtraSet) AS HoraExtraSet, " & vbCrLf
            strSQL1 = strSQL1 & "      SUM(HoraExtraOut) AS HoraExtraOut, SUM(HoraExtraNov) AS HoraExtraNov, SUM(HoraExtraDez) AS HoraExtraDez, " & vbCrLf
            strSQL1 = strSQL1 & "      FuncFiliadoSind, Detalhe.MatFunc_CapRH, Detalhe.CodTrabESocial, Detalhe.CodPesSind_CapRH, Detalhe.ContSindicalMes_CapRh , Detalhe.ContAssociativa_CapRh ," & vbCrLf

            '///SELECIONAMOS AS GUIAS DE FGTS GERADAS DE 02 A 11 OU DAS FERIAS DEFINITIVAS PARA O ANO DA ANALISE
            strSQL1 = strSQL1 & "      ISNULL((SELECT SUM(VALOR.ValrFgts)" & vbCrLf
            strSQL1 = strSQL1 & "         FROM(" & vbCrLf
            ' The join to VwProvDescDTer repeats each DecimoTerceiro row once per matching view
            ' row. SUM(DISTINCT) makes those repeated copies count once instead of being
            ' multiplied.
            strSQL1 = strSQL1 & "          SELECT SUM(DISTINCT ValTribFgts_Dter) AS ValrFgts" & vbCrLf
            strSQL1 = strSQL1 & "            FROM DecimoTerceiro" & vbCrLf
            strSQL1 = strSQL1 & "      INNER JOIN VwProvDescDTer " & vbCrLf
            strSQL1 = strSQL1 & "              ON VwProvDescDTer.DataFolha_PDDTer = DecimoTerceiro.DataFolha_DTer" & vbCrLf
            strSQL1 = strSQL1 & "             AND VwProvDescDTer.NumCapRH_PDDTer  = DecimoTerceiro.NumCapRH_DTer" & vbCrLf
            strSQL1 = strSQL1 & "           WHERE NumCapRH_DTer = Detalhe.NumCapRH" & vbCrLf
            ' The year is pasted as text into ISO date literals, so strAnoBase 2023 gives the
            ' range '2023-02-01' to '2023-11-30'.
            strSQL1 = strSQL1 & "             AND DataFolha_DTer BETWEEN '" & strAnoBase & "-02-01'" & vbCrLf
            strSQL1 = strSQL1 & "                                    AND '" & strAnoBase & "-11-30'" & vbCrLf
            strSQL1 = strSQL1 & "          UNION ALL" & vbCrLf
            strSQL1 = strSQL1 & "         SELECT SUM(DISTINCT Ferias.ValTribFgtsD_Fer) AS ValrFgts" & vbCrLf
            strSQL1 = strSQL1 & "           FROM Ferias" & vbCrLf
            strSQL1 = strSQL1 & "          WHERE NumCapRH_Fer = Detalhe.NumCapRH" & vbCrLf
            ' Only vacations flagged definitive, with a positive FGTS-taxable value and a payment
            ' date in the base year, are added.
            strSQL1 = strSQL1 & "            AND FeriasDefinit_Fer = 1" & vbCrLf
            strSQL1 = strSQL1 & "            AND ValTribFgtsD_Fer > 0" & vbCrLf
            strSQL1 = strSQL1 & "            AND YEAR(DataPgto_Fer) = " & strAnoBase & vbCrLf
            strSQL1 = strSQL1 & "         )AS VALOR),0) AS VlrDecTerceiro11 ," & vbCrLf

            '//SELECIONAMOS O ULTIMO DE 02 A 11 OU DA DATA DE PAGAMENTO DE FÉRIAS
            strSQL1 = strSQL1 & "      ISNULL((SELECT MAX(VLR.data)" & vbCrLf
            strSQL1 = strSQL1 & "         FROM(" & vbCrLf
            strSQL1 = strSQL1 & "             ( SELECT MONTH(DataFolha_DTer) AS data" & vbCrLf
            strSQL1 = strSQL1 & "                 FROM DecimoTerceiro" & vbCrLf
            strSQL1 = strSQL1 & "                WHERE NumCapRH_DTer = Detalhe.NumCapRH" & vbCrLf
            strSQL1 = strSQL1 & "                  AND YEAR(DataFolha_DTer) = " & strAnoBase & vbCrLf
            ' MONTH returns an integer, so '02' and '11' are implicitly converted and the test is
            ' the numeric range 2 to 11.
            strSQL1 = strSQL1 & "                  AND MONTH(DataFolha_DTer) BETWEEN '02' AND '11')" & vbCrLf
            strSQL1 = strSQL1 & "                UNION ALL" & vbCrLf
            strSQL1 = strSQL1 & "               SELECT MONTH(DataPgto_Fer) AS data" & vbCrLf
            strSQL1 = strSQL1 & "                 FROM Ferias" & vbCrLf
            strSQL1 = strSQL1 & "                WHERE NumCapRH_Fer = Detalhe.NumCapRH" & vbCrLf
            strSQL1 = strSQL1 & "                  AND FeriasDefinit_Fer = 1" & vbCrLf
            strSQL1 = strSQL1 & "                  AND ValTribFgtsD_Fer > 0" & vbCrLf
            strSQL1 = strSQL1 & "                  AND YEAR(DataPgto_Fer) = " & strAnoBase & ")AS VLR),0) AS Mes1Parc ," & vbCrLf

            '//SELECIONAMOS AS GUIAS DE FGTS GERADAS DEZEMBRO
            strSQL1 = strSQL1 & "      ISNULL(( SELECT SUM(DISTINCT ValTribFgts_Dter)" & vbCrLf
            strSQL1 = strSQL1 & "                 FROM DecimoTerceiro" & vbCrLf
            strSQL1 = strSQL1 & "                INNER JOIN VwProvDescDTer" & vbCrLf
            strSQL1 = strSQL1 & "                   ON VwProvDescDTer.DataFolha_PDDTer = DecimoTerceiro.DataFolha_DTer" & vbCrLf
            strSQL1 = strSQL1 & "                  AND VwProvDescDTer.NumCapRH_PDDTer  = DecimoTerceiro.NumCapRH_DTer" & vbCrLf
            strSQL1 = strSQL1 & "                WHERE NumCapRH_DTer = Detalhe.NumCapRH" & vbCrLf
            strSQL1 = strSQL1 & "                  AND DataFolha_DTer BETWEEN '" & strAnoBase & "-12-01'" & vbCrLf
            strSQL1 = strSQL1 & "                                         AND '" & strAnoBase & "-12-31'" & vbCrLf
            strSQL1 = strSQL1 & "         ),0) AS VlrDecTerceiro12 , " & vbCrLf

            ' Mes2Parc is 12 when the employee has a December DecimoTerceiro payroll in the base
            ' year, otherwise 0. It is written as a scalar subquery, so it expects at most one
            ' such row.
            strSQL1 = strSQL1 & "      ISNULL(( SELECT MONTH(DataFolha_DTer)" & vbCrLf
            strSQL1 = strSQL1 & "                 FROM DecimoTerceiro" & vbCrLf
            strSQL1 = strSQL1 & "                WHERE NumCapRH_DTer = Detalhe.NumCapRH" & vbCrLf
            strSQL1 = strSQL1 & "                  AND YEAR(DataFolha_DTer) = " & strAnoBase & vbCrLf
            strSQL1 = strSQL1 & "                  AND MONTH(DataFolha_DTer)= 12),0) AS Mes2Parc," & vbCrLf

            '//SELECIONAMOS AS GUIAS DE FGTS GERADAS DE JANEIRO DO ANO SEGUINTE
            strSQL1 = strSQL1 & "      ISNULL(( SELECT SUM(DISTINCT ValTribFgts_Dter)" & vbCrLf
            strSQL1 = strSQL1 & "                 FROM DecimoTerceiro" & vbCrLf
            strSQL1 = strSQL1 & "           INNER JOIN VwProvDescDTer" & vbCrLf
            strSQL1 = strSQL1 & "                   ON VwProvDescDTer.DataFolha_PDDTer = DecimoTerceiro.DataFolha_DTer" & vbCrLf
            strSQL1 = strSQL1 & "                  AND VwProvDescDTer.NumCapRH_PDDTer  = DecimoTerceiro.NumCapRH_DTer" & vbCrLf
            strSQL1 = strSQL1 & "                WHERE NumCapRH_DTer = Detalhe.NumCapRH" & vbCrLf
            ' CDbl turns the year text into a number so one can be added. "2023" gives "2024", so
            ' the range is '2024-01-01' to '2024-01-31'. A non-numeric strAnoBase makes CDbl
            ' throw, and the Catch passes that exception on.
            strSQL1 = strSQL1 & "                  AND DataFolha_DTer BETWEEN '" & CStr(CDbl(strAnoBase) + 1) & "-01-01'" & vbCrLf
            strSQL1 = strSQL1 & "                                         AND '" & CStr(CDbl(strAnoBase) + 1) & "-01-31'" & vbCrLf
            strSQL1 = strSQL1 & "         ),0) AS VlrDecTerceiroDiferenca, " & vbCrLf

            strSQL1 = strSQL1 & "      ISNULL(( SELECT MONTH(DataFolha_DTer)" & vbCrLf
            strSQL1 = strSQL1 & "                 FROM DecimoTerceiro" & vbCrLf
            strSQL1 = strSQL1 & "                WHERE NumCapRH_DTer = Detalhe.NumCapRH" & vbCrLf
            ' The & operator converts the Double sum back to text, so base year 2023 compares
            ' YEAR(...) with 2024. MesDiferenca becomes 1 when such a January payroll exists, else
            ' 0.
            strSQL1 = strSQL1 & "                  AND YEAR(DataFolha_DTer) = " & CDbl(strAnoBase) + 1 & vbCrLf
            strSQL1 = strSQL1 & "                  AND MONTH(DataFolha_DTer)= 01),0) AS MesDiferenca," & vbCrLf

            ' Marks rows of this branch; the outer Max over Situacao relies on 'A' sorting before
            ' the 'D' of the second branch.
            strSQL1 = strSQL1 & "      'A' AS Situacao" & vbCrLf
            ' Opens the Detalhe derived table, which holds one row per employee, payroll date and
            ' joined record before grouping. The double parenthesis is closed by "))" after its
            ' WHERE clause.
            strSQL1 = strSQL1 & "   FROM ( ( " & vbCrLf
            strSQL1 = strSQL1 & "         SELECT 1 as TipoCalculo, Num_CapRH AS NumCapRH, " & vbCrLf
            If blnObraSCP Then
                ' Left-pads the site CEI to 14 digits by prefixing zeros and keeping the rightmost
                ' 14. For example 1234567 becomes '00000001234567'. A NULL source stays NULL.
                strSQL1 = strSQL1 & " RIGHT('00000000000000' + CONVERT(VARCHAR(14), CEI_obr),14) AS Cgc, "
                ' The site CNPJ comes from ObraFiscal under alias of1, which is joined only in the
                ' blnObraSCP path below.
                strSQL1 = strSQL1 & " of1.CNPJRET_ofisc as CNPJ_obr, CEI_obr, Cod_obr, descr_obr," & vbCrLf & vbCrLf
            Else
                ' The ConfigEmpresas column may only be referenced when the same flag also adds
                ' the ConfigEmpresas join further down. Both checks test blnUtilizaCeiEmpresa, so
                ' they stay in step. Without the flag the company's CGC_Emp is padded instead.
                If blnUtilizaCeiEmpresa Then
                    strSQL1 = strSQL1 & " RIGHT('00000000000000' + CONVERT(VARCHAR(14), ConfigEmpresas.Valor_cfg),14) AS Cgc, " & vbCrLf
                Else
                    strSQL1 = strSQL1 & " RIGHT('00000000000000' + CONVERT(VARCHAR(14), CGC_Emp),14) AS Cgc, " & vbCrLf
                End If
                strSQL1 = strSQL1 & " NULL AS CNPJ_obr, NULL AS CEI_obr, NULL AS Cod_obr, NULL AS descr_obr," & vbCrLf
            End If
            ' Company and site come from the strsCapRHEmpresaReal table rather than from the
            ' employee record. A payroll is reported under the company the table gives for that
            ' month, and payrolls mapped to different companies land in different grouped rows.
            strSQL1 = strSQL1 & strsCapRHEmpresaReal & ".Empresa_temp as Codigo_Emp, " & strsCapRHEmpresaReal & ".Obra_temp AS Obra_Cal, " & vbCrLf
            ' Campo3 and Campo4 are fixed literals in both branches. PIS is padded to 11 digits. A
            ' NULL PisPasep_caprh stays NULL because '0…' + NULL is NULL, which is what the
            ' optional PISPASEP IS NOT NULL filter at the end tests.
            strSQL1 = strSQL1 & "         '00' AS Campo3, '2'  AS Campo4, Right('00000000000' + CONVERT(VARCHAR(11), PisPasep_caprh),11) AS PISPASEP, " & vbCrLf
            ' CONVERT to CHAR(52) after LEFT gives a fixed-width name: longer names are cut at 52
            ' characters and shorter ones are padded with spaces.
            strSQL1 = strSQL1 & "         CONVERT(Char(52), LEFT(Pessoas.Nome_Pes, 52)) AS NomeFunc, Pessoas.DtNasc_Pes AS DtNasc, CodNacao_pf AS Nacionalidade," & vbCrLf
            ' AnoChegPais comes through the LEFT JOIN to PessoasRNE, so it is NULL for persons
            ' without an RNE row. The grade code is padded to two digits.
            strSQL1 = strSQL1 & "         RIGHT('0000' + CONVERT(VARCHAR(4), YEAR(DataChegadaEstrangeiro_Rne)),4)  AS AnoChegPais, RIGHT('00' + CONVERT(VARCHAR(2), PesFis.CodGrau_pf),2) AS CodGrauInst, " & vbCrLf
            strSQL1 = strSQL1 & "         RIGHT('00000000000' + CONVERT(VARCHAR(11), Pessoas.Cpf_Pes),11) AS CPF_Func, RIGHT('00000000' + CONVERT(VARCHAR(8), CartTrab_CapRH),8) AS CartTrab, " & vbCrLf
            ' Style 103 formats dd/mm/yyyy, and removing the slashes leaves ddmmyyyy, for example
            ' an admission on 5 March 2020 gives '05032020'. SerieCT is cut and padded to 5
            ' characters.
            strSQL1 = strSQL1 & "         CONVERT(Char(5), LEFT(SerieCT_CapRH, 5)) AS SerieCT, REPLACE(CONVERT(VARCHAR,CapacitacaoRH.dtAdimissao_CapRH,103),'/','') AS DtAdmissao," & vbCrLf
            strSQL1 = strSQL1 & "         CapacitacaoRH.Substituicao_CapRh AS TipoAdmissao, " & vbCrLf
            ' RIGHT(...,1) keeps exactly one character, so single-digit salary types pass
            ' unchanged.
            strSQL1 = strSQL1 & "         Renda_SalF,  RIGHT('0' + CONVERT(VARCHAR(1), TipoSal_CapRh),1) AS TipoSal_CapRh," & vbCrLf
            strSQL1 = strSQL1 & "         RIGHT('00' + CONVERT(VARCHAR(2), HoraTrabSem_CapRh),2) AS HoraTrabSem_CapRh, RIGHT('000000' + CONVERT(VARCHAR(6), CodCbo_Func),6) AS CodCbo_Func, " & vbCrLf
            strSQL1 = strSQL1 & "         RIGHT('00' + CONVERT(VARCHAR(2), CodVinc_CapRh),2) AS CodVinc_CapRh, RIGHT('00' + CONVERT(VARCHAR(2), CodRes_CapRH),2) AS CodRes_CapRH, " & vbCrLf
            ' The dismissal date is formatted as ddmmyyyy, and the unformatted date is kept
            ' separately as DtRescisao.
            strSQL1 = strSQL1 & "         Replace(CONVERT(Varchar,dtDemissao_CapRH,103),'/','') AS dtDemissao_CapRH, dtDemissao_CapRH as DtRescisao," & vbCrLf

            ' Pivots each payroll row into the column of its payroll month. A row dated 2023-03-01
            ' with net 2500 puts 2500 in RemuneracaoMar and 0 in the other eleven months. A
            ' payroll without TabRais events contributes 0 through ISNULL.
            strSQL1 = strSQL1 & "         CASE WHEN MONTH(DataFolha_Cal) = 1 THEN ISNULL(TabRais.Valor, 0) ELSE 0 END AS RemuneracaoJan," & vbCrLf
            strSQL1 = strSQL1 & "         CASE WHEN MONTH(DataFolha_Cal) = 2 THEN ISNULL(TabRais.Valor, 0) ELSE 0 END AS RemuneracaoFev," & vbCrLf
            strSQL1 = strSQL1 & "         CASE WHEN MONTH(DataFolha_Cal) = 3 THEN ISNULL(TabRais.Valor, 0) ELSE 0 END AS RemuneracaoMar," & vbCrLf
            strSQL1 = strSQL1 & "         CASE WHEN MONTH(DataFolha_Cal) = 4 THEN ISNULL(TabRais.Valor, 0) ELSE 0 END AS RemuneracaoAbr," & vbCrLf
            strSQL1 = strSQL1 & "         CASE WHEN MONTH(DataFolha_Cal) = 5 THEN ISNULL(TabRais.Valor, 0) ELSE 0 END AS RemuneracaoMai," & vbCrLf
            strSQL1 = strSQL1 & "         CASE WHEN MONTH(DataFolha_Cal) = 6 THEN ISNULL(TabRais.Valor, 0) ELSE 0 END AS RemuneracaoJun," & vbCrLf
            strSQL1 = strSQL1 & "         CASE WHEN MONTH(DataFolha_Cal) = 7 THEN ISNULL(TabRais.Valor, 0) ELSE 0 END AS RemuneracaoJul," & vbCrLf
            strSQL1 = strSQL1 & "         CASE WHEN MONTH(DataFolha_Cal) = 8 THEN ISNULL(TabRais.Valor, 0) ELSE 0 END AS RemuneracaoAgo," & vbCrLf
            strSQL1 = strSQL1 & "         CASE WHEN MONTH(DataFolha_Cal) = 9 THEN ISNULL(TabRais.Valor, 0) ELSE 0 END AS RemuneracaoSet," & vbCrLf
            strSQL1 = strSQL1 & "         CASE WHEN MONTH(DataFolha_Cal) = 10 THEN ISNULL(TabRais.Valor, 0) ELSE 0 END AS RemuneracaoOut," & vbCrLf
            strSQL1 = strSQL1 & "         CASE WHEN MONTH(DataFolha_Cal) = 11 THEN ISNULL(TabRais.Valor, 0) ELSE 0 END AS RemuneracaoNov," & vbCrLf
            strSQL1 = strSQL1 & "         CASE WHEN MONTH(DataFolha_Cal) = 12 THEN ISNULL(TabRais.Valor, 0) ELSE 0 END AS RemuneracaoDez," & vbCrLf

            ' Flags the payroll month with 1; after the outer SUMs each CalcXxx column counts the
            ' payroll rows of that month, for example two March payrolls give CalcMar 2.
            strSQL1 = strSQL1 & "         CASE WHEN MONTH(DataFolha_Cal) = 1 THEN 1 ELSE 0 END AS CalcJan," & vbCrLf
            strSQL1 = strSQL1 & "         CASE WHEN MONTH(DataFolha_Cal) = 2 THEN 1 ELSE 0 END AS CalcFev," & vbCrLf
            strSQL1 = strSQL1 & "         CASE WHEN MONTH(DataFolha_Cal) = 3 THEN 1 ELSE 0 END AS CalcMar," & vbCrLf
            strSQL1 = strSQL1 & "         CASE WHEN MONTH(DataFolha_Cal) = 4 THEN 1 ELSE 0 END AS CalcAbr," & vbCrLf
            strSQL1 = strSQL1 & "         CASE WHEN MONTH(DataFolha_Cal) = 5 THEN 1 ELSE 0 END AS CalcMai," & vbCrLf
            strSQL1 = strSQL1 & "         CASE WHEN MONTH(DataFolha_Cal) = 6 THEN 1 ELSE 0 END AS CalcJun," & vbCrLf
            strSQL1 = strSQL1 & "         CASE WHEN MONTH(DataFolha_Cal) = 7 THEN 1 ELSE 0 END AS CalcJul," & vbCrLf
            strSQL1 = strSQL1 & "         CASE WHEN MONTH(DataFolha_Cal) = 8 THEN 1 ELSE 0 END AS CalcAgo," & vbCrLf
            strSQL1 = strSQL1 & "         CASE WHEN MONTH(DataFolha_Cal) = 9 THEN 1 ELSE 0 END AS CalcSet," & vbCrLf
            strSQL1 = strSQL1 & "         CASE WHEN MONTH(DataFolha_Cal) = 10 THEN 1 ELSE 0 END AS CalcOut," & vbCrLf
            strSQL1 = strSQL1 & "         CASE WHEN MONTH(DataFolha_Cal) = 11 THEN 1 ELSE 0 END AS CalcNov," & vbCrLf
            strSQL1 = strSQL1 & "         CASE WHEN MONTH(DataFolha_Cal) = 12 THEN 1 ELSE 0 END AS CalcDez," & vbCrLf

            ' Deficiente is '1' when TabDef yields a non-zero type and '2' otherwise, including
            ' persons with no PesFisDeficiencia row. TipoDeficiencia carries the type code or
            ' NULL. CorRaca keeps one character.
            strSQL1 = strSQL1 & "         Right('0' + CONVERT(varchar(1), CodRaca_pf),1) AS CorRaca, CASE WHEN COALESCE(TabDef.Tipo_PesDef, 0) = 0 THEN '2' ELSE '1' END AS Deficiente, CASE WHEN COALESCE(TabDef.Tipo_PesDef, 0) <> 0 THEN TabDef.Tipo_PesDef ELSE Null END AS TipoDeficiencia," & vbCrLf
            ' A simple CASE on sexo_Pf maps 0 to '1' and everything else to '2'. A NULL value does
            ' not equal 0, so it falls to the ELSE and also gives '2'.
            strSQL1 = strSQL1 & "         '0' AS IndicadorAlvara, CASE PesFis.sexo_Pf WHEN 0 THEN '1' ELSE '2' END AS Sexo, '0' AS QuantDiasAfast, '0' AS VlrBancoHoras, '0' AS QuantBancoHoras, '0' AS VlrDissidioCol, '0' AS QuantMesesDissidio," & vbCrLf
            ' These contribution, bank-hours and dissídio columns are fixed '0' literals in both
            ' branches, so the query fills them with no data.
            strSQL1 = strSQL1 & "         '0' AS QuantMesesGrat, '0' AS CNPJContribAssocPriOcor, '0' AS ValorContribAssocPriOcor, '0' AS CNPJContribAssocSegOcor, '0' AS ValorContribAssocSegOcor, '0' AS CNPJContribSindical, '0' AS ValorContribSindical," & vbCrLf
            strSQL1 = strSQL1 & "         '0' AS CNPJContribAssist, '0' AS ValorContribAssist, '0' AS CNPJContribConfed, '0' AS ValorContribConfed, '0' AS MunicLocalTrab, " & vbCrLf


            ' Same monthly pivot for overtime quantities from QtdeHExtra_Cal. A NULL quantity
            ' stays NULL in its month and is ignored by SUM.
            strSQL1 = strSQL1 & "         CASE WHEN MONTH(DataFolha_Cal) = 1  THEN QtdeHExtra_Cal ELSE 0 END AS HoraExtraJan," & vbCrLf
            strSQL1 = strSQL1 & "         CASE WHEN MONTH(DataFolha_Cal) = 2  THEN QtdeHExtra_Cal ELSE 0 END AS HoraExtraFev," & vbCrLf
            strSQL1 = strSQL1 & "         CASE WHEN MONTH(DataFolha_Cal) = 3  THEN QtdeHExtra_Cal ELSE 0 END AS HoraExtraMar," & vbCrLf
            strSQL1 = strSQL1 & "         CASE WHEN MONTH(DataFolha_Cal) = 4  THEN QtdeHExtra_Cal ELSE 0 END AS HoraExtraAbr," & vbCrLf
            strSQL1 = strSQL1 & "         CASE WHEN MONTH(DataFolha_Cal) = 5  THEN QtdeHExtra_Cal ELSE 0 END AS HoraExtraMai," & vbCrLf
            strSQL1 = strSQL1 & "         CASE WHEN MONTH(DataFolha_Cal) = 6  THEN QtdeHExtra_Cal ELSE 0 END AS HoraExtraJun," & vbCrLf
            strSQL1 = strSQL1 & "         CASE WHEN MONTH(DataFolha_Cal) = 7  THEN QtdeHExtra_Cal ELSE 0 END AS HoraExtraJul," & vbCrLf
            strSQL1 = strSQL1 & "         CASE WHEN MONTH(DataFolha_Cal) = 8  THEN QtdeHExtra_Cal ELSE 0 END AS HoraExtraAgo," & vbCrLf
            strSQL1 = strSQL1 & "         CASE WHEN MONTH(DataFolha_Cal) = 9  THEN QtdeHExtra_Cal ELSE 0 END AS HoraExtraSet," & vbCrLf
            strSQL1 = strSQL1 & "         CASE WHEN MONTH(DataFolha_Cal) = 10 THEN QtdeHExtra_Cal ELSE 0 END AS HoraExtraOut," & vbCrLf
            strSQL1 = strSQL1 & "         CASE WHEN MONTH(DataFolha_Cal) = 11 THEN QtdeHExtra_Cal ELSE 0 END AS HoraExtraNov," & vbCrLf
            strSQL1 = strSQL1 & "         CASE WHEN MONTH(DataFolha_Cal) = 12 THEN QtdeHExtra_Cal ELSE 0 END AS HoraExtraDez," & vbCrLf

            ' CodTrabESocial comes from the DeParaESocial LEFT JOIN (Tipo_dpes 4) and is NULL when
            ' no mapping row exists for the employee's CodCTrab_CapRH.
            strSQL1 = strSQL1 & "         '0' AS FuncFiliadoSind, MatFunc_CapRH, DeParaESocial.CodESocial_dpes AS CodTrabESocial, " & vbCrLf
            strSQL1 = strSQL1 & "         CodPesSind_CapRH, ContSindicalMes_CapRh,ContAssociativa_CapRh, Descr_Nacao,  " & vbCrLf
            ' The descriptions and HoraTrab_CapRh are carried out of Detalhe because the grouped
            ' SELECT above builds its display columns from them.
            strSQL1 = strSQL1 & "         Descricao_grau, Descricao_VincT, HoraTrab_CapRh, CapacitacaoRH.dtAdimissao_CapRH" & vbCrLf

            ' Joining Calculo yields one row per employee and payroll date. Only payrolls of the
            ' base year survive the WHERE clause.
            strSQL1 = strSQL1 & "         FROM CapacitacaoRH " & vbCrLf
            strSQL1 = strSQL1 & "            INNER JOIN Calculo ON Calculo.NumCapRH_Cal = CapacitacaoRH.Num_CapRH" & vbCrLf

            ' Both modes join the same tables and differ in the ObraFiscal condition. Here
            ' NaturezaEmpree_ofisc must be 2, and company mode takes every other value including
            ' NULL, so each site belongs to exactly one mode.
            If blnObraSCP Then
                ' The temp table is matched on employee and payroll date. A payroll month with no
                ' row in it is dropped by the INNER JOIN, and a month with several rows is
                ' repeated once per company and site.
                strSQL1 = strSQL1 & "            INNER JOIN " & strsCapRHEmpresaReal & vbCrLf
                strSQL1 = strSQL1 & "                    ON " & strsCapRHEmpresaReal & " .NumCapRH_temp  = Calculo.NumCapRH_Cal" & vbCrLf
                strSQL1 = strSQL1 & "                   AND " & strsCapRHEmpresaReal & " .DataFolha_temp = Calculo.DataFolha_Cal" & vbCrLf
                strSQL1 = strSQL1 & "            INNER JOIN Pessoas ON CapacitacaoRH.CodPes_CapRH = Pessoas.Cod_Pes" & vbCrLf
                strSQL1 = strSQL1 & "            INNER JOIN Empresas ON " & strsCapRHEmpresaReal & ".Empresa_temp = Empresas.Codigo_Emp" & vbCrLf
                strSQL1 = strSQL1 & "            INNER JOIN Obras ON Obras.Cod_Obr = " & strsCapRHEmpresaReal & ".Obra_temp AND Obras.Empresa_Obr = " & strsCapRHEmpresaReal & ".Empresa_temp" & vbCrLf
                strSQL1 = strSQL1 & "            INNER JOIN ObraFiscal of1" & vbCrLf
                strSQL1 = strSQL1 & "                    ON of1.Empresa_ofisc  = Obras.Empresa_obr" & vbCrLf
                strSQL1 = strSQL1 & "                   AND of1.Obra_ofisc     = Obras.cod_obr" & vbCrLf
                strSQL1 = strSQL1 & "                   AND of1.NaturezaEmpree_ofisc = 2" & vbCrLf
                ' The argument text is placed here verbatim, so at this point it must already be a
                ' valid SQL string literal with its quotes. The second branch strips quotes from
                ' the same variable later, and that only works because this branch is built first.
                If strEmpObraRAIS <> "" Then
                    strSQL1 = strSQL1 & "            INNER JOIN (SELECT * FROM fn_ListEmpObr(" & strEmpObraRAIS & ", ',')) EmpObr" & vbCrLf
                    strSQL1 = strSQL1 & "                    ON EmpObr.Empresa  = Obras.Empresa_Obr" & vbCrLf
                    strSQL1 = strSQL1 & "                   AND EmpObr.Obra     = Obras.Cod_Obr " & vbCrLf
                End If
            Else
                strSQL1 = strSQL1 & "            INNER JOIN " & strsCapRHEmpresaReal & vbCrLf
                strSQL1 = strSQL1 & "                    ON " & strsCapRHEmpresaReal & " .NumCapRH_temp  = Calculo.NumCapRH_Cal" & vbCrLf
                strSQL1 = strSQL1 & "                   AND " & strsCapRHEmpresaReal & " .DataFolha_temp = Calculo.DataFolha_Cal" & vbCrLf
                strSQL1 = strSQL1 & "            INNER JOIN Pessoas ON CapacitacaoRH.CodPes_CapRH = Pessoas.Cod_Pes" & vbCrLf
                strSQL1 = strSQL1 & "            INNER JOIN Empresas ON " & strsCapRHEmpresaReal & ".Empresa_temp = Empresas.Codigo_Emp" & vbCrLf
                strSQL1 = strSQL1 & "            INNER JOIN Obras ON Obras.Cod_Obr = " & strsCapRHEmpresaReal & ".Obra_temp AND Obras.Empresa_Obr = " & strsCapRHEmpresaReal & ".Empresa_temp" & vbCrLf
                strSQL1 = strSQL1 & "            INNER JOIN ObraFiscal of1" & vbCrLf
                strSQL1 = strSQL1 & "                    ON of1.Empresa_ofisc  = " & strsCapRHEmpresaReal & ".Empresa_temp" & vbCrLf
                strSQL1 = strSQL1 & "                   AND of1.Obra_ofisc     = " & strsCapRHEmpresaReal & ".Obra_temp" & vbCrLf
                ' NULL <> 2 is unknown in SQL, so the explicit IS NULL test is needed to keep
                ' sites that have no NaturezaEmpree_ofisc value.
                strSQL1 = strSQL1 & "                   AND (of1.NaturezaEmpree_ofisc <> 2 OR of1.NaturezaEmpree_ofisc IS NULL)" & vbCrLf
                ' INNER join: with the flag set, companies without a 'WFolhaCEIEmpresa' setting of
                ' Tipo_cfg 11 produce no rows at all.
                If blnUtilizaCeiEmpresa Then
                    strSQL1 = strSQL1 & "            INNER JOIN ConfigEmpresas" & vbCrLf
                    strSQL1 = strSQL1 & "                    ON Empresas.Codigo_Emp               = ConfigEmpresas.CodEmp_cfg" & vbCrLf
                    strSQL1 = strSQL1 & "                   AND ConfigEmpresas.Configuracao_cfg   = 'WFolhaCEIEmpresa'" & vbCrLf
                    strSQL1 = strSQL1 & "                   AND ConfigEmpresas.Tipo_cfg           = 11" & vbCrLf
                End If
            End If
            ' INNER joins to SalarioFunc and PesFis leave out employees lacking a salary record or
            ' a natural-person record.
            strSQL1 = strSQL1 & "            INNER JOIN SalarioFunc ON SalarioFunc.NumCapRH_SalF = CapacitacaoRH.Num_CapRH" & vbCrLf
            strSQL1 = strSQL1 & "            INNER JOIN PesFis ON PesFis.Cod_Pf = Pessoas.Cod_Pes" & vbCrLf
            ' TabDef reduces the deficiency flags to one code by taking the first set flag in the
            ' CASE order. For example, a person with both Auditiva_PesDef and Visual_PesDef set
            ' gets 2, and a person with no flag set gets 0. The GROUP BY collapses identical flag
            ' rows of one person.
            strSQL1 = strSQL1 & "            LEFT  JOIN (   SELECT Codigo_PesDef, " & vbCrLf
            strSQL1 = strSQL1 & "                           CASE  WHEN Fisica_PesDef = 1 THEN 1 WHEN Auditiva_PesDef = 1 THEN 2" & vbCrLf
            strSQL1 = strSQL1 & "                                 WHEN Visual_PesDef = 1 THEN 3 WHEN Mental_PesDef = 1 THEN 4" & vbCrLf
            strSQL1 = strSQL1 & "                                 WHEN Intelectual_PesDef = 1 THEN 5 WHEN Reabilitado_PesDef = 1 THEN 6" & vbCrLf
            strSQL1 = strSQL1 & "                                 ELSE 0 END  AS Tipo_PesDef " & vbCrLf
            strSQL1 = strSQL1 & "                           FROM   PesFisDeficiencia " & vbCrLf
            strSQL1 = strSQL1 & "                           GROUP BY Codigo_PesDef , Fisica_PesDef, Auditiva_PesDef, Visual_PesDef, Mental_PesDef, Intelectual_PesDef, Reabilitado_PesDef " & vbCrLf
            strSQL1 = strSQL1 & "                       ) AS TabDef ON cod_pf = TabDef.Codigo_PesDef " & vbCrLf
            ' These LEFT joins keep employees who lack an RNE row, nation, education grade or
            ' eSocial mapping, and the related columns are NULL for them.
            strSQL1 = strSQL1 & "            LEFT  JOIN PessoasRNE ON PessoasRNE.codPes_Rne = PesFis.cod_pf" & vbCrLf
            ' Funcao supplies CodCbo_Func and VinculoTrab supplies Descricao_VincT. An employee
            ' whose function or link code has no match is dropped.
            strSQL1 = strSQL1 & "            INNER JOIN Funcao ON Funcao.Num_Func = CapacitacaoRH.NumFunc_CapRH" & vbCrLf
            strSQL1 = strSQL1 & "            INNER JOIN VinculoTrab ON CapacitacaoRH.CodVinc_CapRh = VinculoTrab.Codigo_VincT" & vbCrLf
            strSQL1 = strSQL1 & "            LEFT JOIN Nacao ON PesFis.CodNacao_Pf = Nacao.Codigo_Nacao" & vbCrLf
            strSQL1 = strSQL1 & "            LEFT JOIN GrauInstrucao ON Codigo_grau = PesFis.CodGrau_pf" & vbCrLf
            strSQL1 = strSQL1 & "            LEFT JOIN DeParaESocial ON CodUAU_dpes = CapacitacaoRH.CodCTrab_CapRH AND Tipo_dpes = 4 "

            ' TabRais computes the net amount per employee and payroll date from events with
            ' RAIS_PD = 0. The inner query groups by CredDeb_PDC, so each key has at most one 'C'
            ' row and one 'D' row, and the outer SUMs subtract them. For example, credits 3000 and
            ' debits 500 give 2500. Codes other than 'C' or 'D' add 0 to both.
            strSQL1 = strSQL1 & "            LEFT JOIN (SELECT TAB.NumCapRh, TAB.DataFolha, (SUM(TAB.ValorCred) - SUM(TAB.ValorDeb)) AS Valor FROM (" & vbCrLf
            strSQL1 = strSQL1 & "                        SELECT VwProvDescCalc.NumCapRh_PDC as NumCapRH, VwProvDescCalc.DataFolha_PDC as DataFolha " & vbCrLf
            strSQL1 = strSQL1 & "                        , CASE VwProvDescCalc.CredDeb_PDC WHEN 'C' THEN SUM(VwProvDescCalc.Valor_PDC) ELSE 0 END ValorCred" & vbCrLf
            strSQL1 = strSQL1 & "                        , CASE VwProvDescCalc.CredDeb_PDC WHEN 'D' THEN SUM(VwProvDescCalc.Valor_PDC) ELSE 0 END ValorDeb" & vbCrLf
            strSQL1 = strSQL1 & "                        FROM VwProvDescCalc WHERE VwProvDescCalc.RAIS_PD = 0 " & vbCrLf
            strSQL1 = strSQL1 & "                        GROUP BY VwProvDescCalc.NumCapRh_PDC, VwProvDescCalc.DataFolha_PDC, VwProvDescCalc.CredDeb_PDC" & vbCrLf
            strSQL1 = strSQL1 & "                        ) AS TAB GROUP BY TAB.NumCapRh, TAB.DataFolha" & vbCrLf
            strSQL1 = strSQL1 & "            ) AS TabRais ON TabRais.NumCapRh = NumCapRH_Cal AND TabRais.DataFolha = DataFolha_Cal" & vbCrLf
            ' Only records with Funcionario_CapRH = 1 and payrolls dated in the base year enter
            ' Detalhe.
            strSQL1 = strSQL1 & "         WHERE CapacitacaoRH.Funcionario_CapRH = 1" & vbCrLf
            strSQL1 = strSQL1 & "         AND YEAR(Calculo.DataFolha_Cal) = " & strAnoBase & vbCrLf

            ' Company and site filters apply only in company mode and only when blnNovo is off.
            ' strEmpresas must be a single value and strObra a comma-separated list that is valid
            ' inside IN.
            If Not blnNovo And Not blnObraSCP Then
                strSQL1 = strSQL1 & "            AND " & strsCapRHEmpresaReal & ".Empresa_temp = " & strEmpresas & vbCrLf
                strSQL1 = strSQL1 & "            AND " & strsCapRHEmpresaReal & ".Obra_temp IN (" & strObra & ")"
            End If
            If Not blnNovo Then
                ' Keeps employees admitted by the end of the base year and not dismissed before
                ' it. With base year 2023, someone admitted in 2024 or dismissed in 2022 is
                ' excluded, and someone dismissed in 2023 is kept.
                strSQL1 = strSQL1 & "            AND (YEAR(CapacitacaoRH.DtAdimissao_CapRH) <= " & strAnoBase & " AND ( CapacitacaoRH.DtDemissao_CapRH IS NULL OR YEAR(CapacitacaoRH.DtDemissao_CapRH) >= " & strAnoBase & "))" & vbCrLf
            End If
            ' The remaining filters require CodSitR_CapRH = 1 and exclude salary types 8 and 9.
            strSQL1 = strSQL1 & "            AND CapacitacaoRH.CodSitR_CapRH = 1" & vbCrLf
            strSQL1 = strSQL1 & "            AND CapacitacaoRH.TipoSal_CapRh NOT IN (8,9)" & vbCrLf
            ' ABS makes both 1 and -1 count as an intern flag, since a Visual Basic True stored
            ' numerically is -1.
            strSQL1 = strSQL1 & "            AND ABS(Estagiario_CapRH) <> 1" & vbCrLf
            strSQL1 = strSQL1 & "      )) AS Detalhe" & vbCrLf
            ' CPRH is joined again to supply Substituicao_CapRh for the GROUP BY. The Rescisao
            ' alias r matches base-year terminations that are neither reintegrations nor
            ' complementary, and only its key appears, in the GROUP BY.
            strSQL1 = strSQL1 & "      INNER JOIN CapacitacaoRH CPRH ON CPRH.Num_CapRH = Detalhe.NumCapRH " & vbCrLf
            strSQL1 = strSQL1 & "      LEFT JOIN Rescisao r ON r.NumCapRH_Res = CPRH.Num_CapRH AND YEAR(r.DataRescisao_Res) = " & strAnoBase & vbCrLf
            strSQL1 = strSQL1 & "      AND r.NumReintegracao_Res IS NULL AND r.Complementar_Res = 0 " & vbCrLf

            ' SQL Server requires every non-aggregated, non-constant column of the SELECT list
            ' here. In company mode the site columns are NULL literals, which need no grouping, so
            ' they appear only in the blnObraSCP mode.
            strSQL1 = strSQL1 & "      GROUP BY CGC, "
            If blnObraSCP Then
                strSQL1 = strSQL1 & "      CNPJ_obr, CEI_obr, Cod_obr, descr_obr, " & vbCrLf
            End If
            ' GROUP BY cannot see SELECT aliases, so names like Nacionalidade, CodGrauInst and
            ' CartTrab here refer to Detalhe's raw columns. The description columns are grouped as
            ' well, which lets the display expressions above be built from them.
            strSQL1 = strSQL1 & "      Codigo_Emp, Campo3, Campo4, PISPASEP, NomeFunc, DtNasc, Nacionalidade, AnoChegPais, CodGrauInst, CPF_Func, " & vbCrLf
            strSQL1 = strSQL1 & "      CartTrab, SerieCT, Detalhe.dtAdimissao_CapRH, DtAdmissao, TipoAdmissao, " & vbCrLf
            strSQL1 = strSQL1 & "      Renda_SalF, Detalhe.TipoSal_CapRH, Detalhe.HoraTrabSem_CapRH, CodCbo_Func, Detalhe.CodVinc_CapRH, " & vbCrLf
            strSQL1 = strSQL1 & "      Detalhe.CodRes_CapRH,  Detalhe.dtDemissao_CapRH, Detalhe.DtRescisao, CorRaca, Deficiente, TipoDeficiencia, IndicadorAlvara, Sexo, QuantDiasAfast, VlrBancoHoras, " & vbCrLf
            strSQL1 = strSQL1 & "      QuantBancoHoras, VlrDissidioCol, QuantMesesDissidio, QuantMesesGrat, CNPJContribAssocPriOcor,  ValorContribAssocPriOcor, " & vbCrLf
            strSQL1 = strSQL1 & "      CNPJContribAssocSegOcor, ValorContribAssocSegOcor, CNPJContribSindical, ValorContribSindical, CNPJContribAssist, ValorContribAssist, " & vbCrLf
            strSQL1 = strSQL1 & "      CNPJContribConfed, ValorContribConfed, MunicLocalTrab, FuncFiliadoSind, NumCapRH, Detalhe.MatFunc_CapRH, Detalhe.CodTrabESocial, Detalhe.CodPesSind_CapRh, Detalhe.ContSindicalMes_CapRh, Detalhe.ContAssociativa_CapRh, " & vbCrLf
            strSQL1 = strSQL1 & "      Descr_Nacao, Descricao_grau, Descricao_VincT, Detalhe.HoraTrab_CapRh, CPRH.Substituicao_CapRh, r.numcaprh_res" & vbCrLf

            '//TIPO CALCULO 2
            strSQL2 = strSQL2 & "   SELECT NumCapRH, CGC, "
            ' This branch must produce the same number of columns, in the same order, as the first
            ' branch. UNION ALL matches columns by position and takes their names from the first
            ' SELECT.
            If blnObraSCP Then
                strSQL2 = strSQL2 & " CNPJ_obr as CGC_EmpObr, CNPJ_obr, CEI_obr, Cod_obr, descr_obr, " & vbCrLf
            Else
                strSQL2 = strSQL2 & " CGC as CGC_EmpObr, NULL AS CNPJ_obr, NULL AS CEI_obr, NULL AS Cod_obr, NULL AS descr_obr, " & vbCrLf
            End If
            ' The second Nacionalidade, CodGrauInst, CartTrab and CodVinc_CapRH columns have no
            ' alias here. They still reach the outer query as CodNacionalidade, DCodGrauInst,
            ' DCartTrab and DCodVinc_CapRH because the first branch names those positions.
            strSQL2 = strSQL2 & "   Codigo_Emp, Campo3, Campo4, PISPASEP, NomeFunc, DtNasc, CAST(Nacionalidade AS VARCHAR) + '-' + Detalhe.Descr_Nacao AS Nacionalidade, Nacionalidade, AnoChegPais," & vbCrLf
            strSQL2 = strSQL2 & "   CAST(CodGrauInst AS VARCHAR) + ' - ' + Detalhe.Descricao_Grau AS CodGrauInst, CodGrauInst, CPF_Func, CAST(CartTrab AS VARCHAR) + '/' + Detalhe.SerieCT AS CartTrab, CartTrab, SerieCT, " & vbCrLf
            strSQL2 = strSQL2 & "   Detalhe.dtAdimissao_CapRH, DtAdmissao, TipoAdmissao, Renda_SalF, Detalhe.TipoSal_CapRH, Detalhe.HoraTrabSem_CapRH, Detalhe.HoraTrab_CapRh, CodCbo_Func, " & vbCrLf
            strSQL2 = strSQL2 & "   CAST(Detalhe.CodVinc_CapRH AS VARCHAR) + ' - ' + Detalhe.Descricao_VincT AS CodVinc_CapRH, Detalhe.CodVinc_CapRH, Detalhe.CodRes_CapRH, Detalhe.DtDemissao_CapRH, Detalhe.DtRescisao, " & vbCrLf
            strSQL2 = strSQL2 & "   SUM(RemuneracaoJan) AS RemuneracaoJan, SUM(RemuneracaoFev) AS RemuneracaoFev, SUM(RemuneracaoMar) AS RemuneracaoMar, " & vbCrLf
            strSQL2 = strSQL2 & "   SUM(RemuneracaoAbr) AS RemuneracaoAbr, SUM(RemuneracaoMai) AS RemuneracaoMai, SUM(RemuneracaoJun) AS RemuneracaoJun," & vbCrLf
            strSQL2 = strSQL2 & "   SUM(RemuneracaoJul) AS RemuneracaoJul, SUM(RemuneracaoAgo) AS RemuneracaoAgo, SUM(RemuneracaoSet) AS RemuneracaoSet, " & vbCrLf
            strSQL2 = strSQL2 & "   SUM(RemuneracaoOut) AS RemuneracaoOut, SUM(RemuneracaoNov) AS RemuneracaoNov, SUM(RemuneracaoDez) AS RemuneracaoDez, " & vbCrLf
            strSQL2 = strSQL2 & "   SUM(CalcJan) AS CalcJan, SUM(CalcFev) AS CalcFev, SUM(CalcMar) AS CalcMar, " & vbCrLf
            strSQL2 = strSQL2 & "   SUM(CalcAbr) AS CalcAbr, SUM(CalcMai) AS CalcMai, SUM(CalcJun) AS CalcJun," & vbCrLf
            strSQL2 = strSQL2 & "   SUM(CalcJul) AS CalcJul, SUM(CalcAgo) AS CalcAgo, SUM(CalcSet) AS CalcSet, " & vbCrLf
            strSQL2 = strSQL2 & "   SUM(CalcOut) AS CalcOut, SUM(CalcNov) AS CalcNov, SUM(CalcDez) AS CalcDez, " & vbCrLf
            strSQL2 = strSQL2 & "   CorRaca, Deficiente, TipoDeficiencia, IndicadorAlvara, Sexo, QuantDiasAfast, VlrBancoHoras, QuantBancoHoras, VlrDissidioCol, " & vbCrLf
            strSQL2 = strSQL2 & "   QuantMesesDissidio, QuantMesesGrat, CNPJContribAssocPriOcor, ValorContribAssocPriOcor, CNPJContribAssocSegOcor, ValorContribAssocSegOcor, " & vbCrLf
            strSQL2 = strSQL2 & "   CNPJContribSindical, ValorContribSindical, CNPJContribAssist, ValorContribAssist, CNPJContribConfed, ValorContribConfed, MunicLocalTrab," & vbCrLf
            strSQL2 = strSQL2 & "   SUM(HoraExtraJan) AS HoraExtraJan, SUM(HoraExtraFev) AS HoraExtraFev, SUM(HoraExtraMar) AS HoraExtraMar, " & vbCrLf
            strSQL2 = strSQL2 & "   SUM(HoraExtraAbr) AS HoraExtraAbr, SUM(HoraExtraMai) AS HoraExtraMai, SUM(HoraExtraJun) AS HoraExtraJun," & vbCrLf
            strSQL2 = strSQL2 & "   SUM(HoraExtraJul) AS HoraExtraJul, SUM(HoraExtraAgo) AS HoraExtraAgo, SUM(HoraExtraSet) AS HoraExtraSet, " & vbCrLf
            strSQL2 = strSQL2 & "   SUM(HoraExtraOut) AS HoraExtraOut, SUM(HoraExtraNov) AS HoraExtraNov, SUM(HoraExtraDez) AS HoraExtraDez, " & vbCrLf
            strSQL2 = strSQL2 & "   FuncFiliadoSind, Detalhe.MatFunc_CapRH, Detalhe.CodTrabESocial, Detalhe.CodPesSind_CapRH, Detalhe.ContSindicalMes_CapRh, Detalhe.ContAssociativa_CapRh," & vbCrLf
            ' Terminations carry no FGTS amounts or month markers, so these are 0, and 'D' lets
            ' the outer Max mark the employee as terminated.
            strSQL2 = strSQL2 & "   0 AS VlrDecTerceiro11, 0 AS Mes1Parc, 0 AS VlrDecTerceiro12, 0 AS Mes2Parc,0 as VlrDecTerceiroDiferenca,0 as MesDiferenca, 'D' AS Situacao" & vbCrLf
            strSQL2 = strSQL2 & "   FROM ( " & vbCrLf
            ' DISTINCT discards identical rows produced by the joins below before the per-employee
            ' sums are taken.
            strSQL2 = strSQL2 & "         SELECT DISTINCT 2 as TipoCalculo, Num_CapRH AS NumCapRH, " & vbCrLf
            If blnObraSCP Then
                ' Same padded CEI, CNPJ and CEI-source choice as in the first branch, kept in step
                ' with the joins further down.
                strSQL2 = strSQL2 & " RIGHT('00000000000000' + CONVERT(VARCHAR(14), CEI_obr),14) AS Cgc, of1.CNPJRET_ofisc as CNPJ_obr, CEI_obr, Cod_obr, descr_obr," & vbCrLf
            Else
                If blnUtilizaCeiEmpresa Then
                    strSQL2 = strSQL2 & " RIGHT('00000000000000' + CONVERT(VARCHAR(14), ConfigEmpresas.Valor_cfg),14) AS Cgc, " & vbCrLf
                Else
                    strSQL2 = strSQL2 & " RIGHT('00000000000000' + CONVERT(VARCHAR(14), CGC_Emp),14) AS Cgc, " & vbCrLf
                End If
                strSQL2 = strSQL2 & " NULL AS CNPJ_obr, NULL AS CEI_obr, NULL AS Cod_obr, NULL AS descr_obr," & vbCrLf
            End If
            strSQL2 = strSQL2 & "         " & strsCapRHEmpresaReal & ".Empresa_temp as Codigo_Emp, " & strsCapRHEmpresaReal & ".Obra_temp AS Obra_Cal, '00' AS Campo3, '2'  AS Campo4,"
            strSQL2 = strSQL2 & "         Right('00000000000' + CONVERT(VARCHAR(11), PisPasep_caprh),11) AS PISPASEP, CONVERT(Char(52), LEFT(Pessoas.Nome_Pes, 52)) AS NomeFunc, Pessoas.DtNasc_Pes AS DtNasc, CodNacao_pf AS Nacionalidade," & vbCrLf
            strSQL2 = strSQL2 & "         RIGHT('0000' + CONVERT(VARCHAR(4), YEAR(DataChegadaEstrangeiro_Rne)),4)  AS AnoChegPais, RIGHT('00' + CONVERT(VARCHAR(2), PesFis.CodGrau_pf),2) AS CodGrauInst, RIGHT('00000000000' + CONVERT(VARCHAR(11), Pessoas.Cpf_Pes),11) AS CPF_Func," & vbCrLf
            strSQL2 = strSQL2 & "         RIGHT('00000000' + CONVERT(VARCHAR(8), CartTrab_CapRH),8) AS CartTrab, CONVERT(Char(5), LEFT(SerieCT_CapRH, 5)) AS SerieCT, REPLACE(CONVERT(VARCHAR,CapacitacaoRH.dtAdimissao_CapRH,103),'/','') AS DtAdmissao," & vbCrLf
            strSQL2 = strSQL2 & "         CapacitacaoRH.Substituicao_CapRh AS TipoAdmissao, " & vbCrLf
            strSQL2 = strSQL2 & "         Renda_SalF,  RIGHT('0' + CONVERT(VARCHAR(1), TipoSal_CapRh),1) AS TipoSal_CapRh," & vbCrLf
            strSQL2 = strSQL2 & "         RIGHT('00' + CONVERT(VARCHAR(2), HoraTrabSem_CapRh),2) AS HoraTrabSem_CapRh, RIGHT('000000' + CONVERT(VARCHAR(6), CodCbo_Func),6) AS CodCbo_Func, RIGHT('00' + CONVERT(VARCHAR(2), CodVinc_CapRh),2) AS CodVinc_CapRh, RIGHT('00' + CONVERT(VARCHAR(2), CodRes_CapRH),2) AS CodRes_CapRH, Replace(CONVERT(Varchar,dtDemissao_CapRH,103),'/','') AS dtDemissao_CapRH, dtDemissao_CapRH as DtRescisao," & vbCrLf
            ' Pivots into the month of the termination date. The value is the net of the
            ' termination events minus the overtime events found for the same termination date.
            ' For example, credits 5000, debits 800 and overtime 300 in a July termination give
            ' RemuneracaoJul 3900. Missing parts count as 0.
            strSQL2 = strSQL2 & "         CASE WHEN MONTH(Rescisao.DataRescisao_Res) = 1 THEN ISNULL(TabRais.Valor, 0) - ISNULL(PDHoraExtra.ValorHE,0) ELSE 0 END AS RemuneracaoJan, " & vbCrLf
            strSQL2 = strSQL2 & "         CASE WHEN MONTH(Rescisao.DataRescisao_Res) = 2 THEN ISNULL(TabRais.Valor, 0) - ISNULL(PDHoraExtra.ValorHE,0) ELSE 0 END AS RemuneracaoFev," & vbCrLf
            strSQL2 = strSQL2 & "         CASE WHEN MONTH(Rescisao.DataRescisao_Res) = 3 THEN ISNULL(TabRais.Valor, 0) - ISNULL(PDHoraExtra.ValorHE,0) ELSE 0 END AS RemuneracaoMar," & vbCrLf
            strSQL2 = strSQL2 & "         CASE WHEN MONTH(Rescisao.DataRescisao_Res) = 4 THEN ISNULL(TabRais.Valor, 0) - ISNULL(PDHoraExtra.ValorHE,0) ELSE 0 END AS RemuneracaoAbr," & vbCrLf
            strSQL2 = strSQL2 & "         CASE WHEN MONTH(Rescisao.DataRescisao_Res) = 5 THEN ISNULL(TabRais.Valor, 0) - ISNULL(PDHoraExtra.ValorHE,0) ELSE 0 END AS RemuneracaoMai," & vbCrLf
            strSQL2 = strSQL2 & "         CASE WHEN MONTH(Rescisao.DataRescisao_Res) = 6 THEN ISNULL(TabRais.Valor, 0) - ISNULL(PDHoraExtra.ValorHE,0) ELSE 0 END AS RemuneracaoJun," & vbCrLf
            strSQL2 = strSQL2 & "         CASE WHEN MONTH(Rescisao.DataRescisao_Res) = 7 THEN ISNULL(TabRais.Valor, 0) - ISNULL(PDHoraExtra.ValorHE,0) ELSE 0 END AS RemuneracaoJul," & vbCrLf
            strSQL2 = strSQL2 & "         CASE WHEN MONTH(Rescisao.DataRescisao_Res) = 8 THEN ISNULL(TabRais.Valor, 0) - ISNULL(PDHoraExtra.ValorHE,0) ELSE 0 END AS RemuneracaoAgo," & vbCrLf
            strSQL2 = strSQL2 & "         CASE WHEN MONTH(Rescisao.DataRescisao_Res) = 9 THEN ISNULL(TabRais.Valor, 0) - ISNULL(PDHoraExtra.ValorHE,0) ELSE 0 END AS RemuneracaoSet," & vbCrLf
            strSQL2 = strSQL2 & "         CASE WHEN MONTH(Rescisao.DataRescisao_Res) = 10 THEN ISNULL(TabRais.Valor, 0) - ISNULL(PDHoraExtra.ValorHE,0) ELSE 0 END AS RemuneracaoOut," & vbCrLf
            strSQL2 = strSQL2 & "         CASE WHEN MONTH(Rescisao.DataRescisao_Res) = 11 THEN ISNULL(TabRais.Valor, 0) - ISNULL(PDHoraExtra.ValorHE,0) ELSE 0 END AS RemuneracaoNov," & vbCrLf
            strSQL2 = strSQL2 & "         CASE WHEN MONTH(Rescisao.DataRescisao_Res) = 12 THEN ISNULL(TabRais.Valor, 0) - ISNULL(PDHoraExtra.ValorHE,0) ELSE 0 END AS RemuneracaoDez," & vbCrLf

            ' Flags the termination month with 1, which the outer SUMs add to the payroll counts
            ' of the first branch.
            strSQL2 = strSQL2 & "         CASE WHEN MONTH(Rescisao.DataRescisao_Res) = 1 THEN 1 ELSE 0 END AS CalcJan, " & vbCrLf
            strSQL2 = strSQL2 & "         CASE WHEN MONTH(Rescisao.DataRescisao_Res) = 2 THEN 1 ELSE 0 END AS CalcFev," & vbCrLf
            strSQL2 = strSQL2 & "         CASE WHEN MONTH(Rescisao.DataRescisao_Res) = 3 THEN 1 ELSE 0 END AS CalcMar," & vbCrLf
            strSQL2 = strSQL2 & "         CASE WHEN MONTH(Rescisao.DataRescisao_Res) = 4 THEN 1 ELSE 0 END AS CalcAbr," & vbCrLf
            strSQL2 = strSQL2 & "         CASE WHEN MONTH(Rescisao.DataRescisao_Res) = 5 THEN 1 ELSE 0 END AS CalcMai," & vbCrLf
            strSQL2 = strSQL2 & "         CASE WHEN MONTH(Rescisao.DataRescisao_Res) = 6 THEN 1 ELSE 0 END AS CalcJun," & vbCrLf
            strSQL2 = strSQL2 & "         CASE WHEN MONTH(Rescisao.DataRescisao_Res) = 7 THEN 1 ELSE 0 END AS CalcJul," & vbCrLf
            strSQL2 = strSQL2 & "         CASE WHEN MONTH(Rescisao.DataRescisao_Res) = 8 THEN 1 ELSE 0 END AS CalcAgo," & vbCrLf
            strSQL2 = strSQL2 & "         CASE WHEN MONTH(Rescisao.DataRescisao_Res) = 9 THEN 1 ELSE 0 END AS CalcSet," & vbCrLf
            strSQL2 = strSQL2 & "         CASE WHEN MONTH(Rescisao.DataRescisao_Res) = 10 THEN 1 ELSE 0 END AS CalcOut," & vbCrLf
            strSQL2 = strSQL2 & "         CASE WHEN MONTH(Rescisao.DataRescisao_Res) = 11 THEN 1 ELSE 0 END AS CalcNov," & vbCrLf
            strSQL2 = strSQL2 & "         CASE WHEN MONTH(Rescisao.DataRescisao_Res) = 12 THEN 1 ELSE 0 END AS CalcDez," & vbCrLf

            strSQL2 = strSQL2 & "         Right('0' + CONVERT(varchar(1), CodRaca_pf),1) AS CorRaca, CASE WHEN COALESCE(TabDef.Tipo_PesDef, 0) = 0 THEN '2' ELSE '1' END AS Deficiente, CASE WHEN COALESCE(TabDef.Tipo_PesDef, 0) <> 0 THEN TabDef.Tipo_PesDef ELSE Null END AS TipoDeficiencia," & vbCrLf
            strSQL2 = strSQL2 & "         '0' AS IndicadorAlvara, CASE PesFis.sexo_Pf WHEN 0 THEN '1' ELSE '2' END AS Sexo, '0' AS QuantDiasAfast, '0' AS VlrBancoHoras, '0' AS QuantBancoHoras, '0' AS VlrDissidioCol, '0' AS QuantMesesDissidio," & vbCrLf
            strSQL2 = strSQL2 & "         '0' AS QuantMesesGrat, '0' AS CNPJContribAssocPriOcor, '0' AS ValorContribAssocPriOcor, '0' AS CNPJContribAssocSegOcor, '0' AS ValorContribAssocSegOcor, '0' AS CNPJContribSindical, '0' AS ValorContribSindical," & vbCrLf
            strSQL2 = strSQL2 & "         '0' AS CNPJContribAssist, '0' AS ValorContribAssist, '0' AS CNPJContribConfed, '0' AS ValorContribConfed, '0' AS MunicLocalTrab, " & vbCrLf

            ' Overtime quantities are fixed at 0 in this branch; only the first branch reports
            ' them.
            strSQL2 = strSQL2 & "         0 AS HoraExtraJan, 0 AS HoraExtraFev, 0 AS HoraExtraMar, 0 AS HoraExtraAbr, 0 AS HoraExtraMai, 0 AS HoraExtraJun, " & vbCrLf
            strSQL2 = strSQL2 & "         0 AS HoraExtraJul, 0 AS HoraExtraAgo, 0 AS HoraExtraSet, 0 AS HoraExtraOut, 0 AS HoraExtraNov, 0 AS HoraExtraDez," & vbCrLf

            strSQL2 = strSQL2 & "         '0' AS FuncFiliadoSind, MatFunc_CapRH, DeParaESocial.CodESocial_dpes AS CodTrabESocial, CodPesSind_CapRH, ContSindicalMes_CapRh,ContAssociativa_CapRh, Descr_Nacao, Descricao_grau, Descricao_VincT, HoraTrab_CapRh, CapacitacaoRH.DtAdimissao_CapRH" & vbCrLf
            strSQL2 = strSQL2 & "         FROM CapacitacaoRH" & vbCrLf
            ' The INNER join to Rescisao limits this branch to employees with a termination
            ' record; the base-year test is in the WHERE clause.
            strSQL2 = strSQL2 & "            INNER JOIN Rescisao ON Rescisao.NumCapRH_Res = CapacitacaoRH.Num_CapRH" & vbCrLf
            strSQL2 = strSQL2 & "          INNER JOIN " & strsCapRHEmpresaReal & vbCrLf
            strSQL2 = strSQL2 & "                  ON " & strsCapRHEmpresaReal & " .NumCapRH_temp  = Rescisao.NumCapRH_Res" & vbCrLf
            ' Maps the termination date to the first day of its month at midnight. For 2023-07-18
            ' 14:30, DAY gives 18 and DATEADD subtracts 17 days, giving 2023-07-01 14:30. Style
            ' 126 cut to 10 characters then gives '2023-07-01', which casts back to 2023-07-01
            ' 00:00. DataFolha_temp must hold dates in that form to match.
            strSQL2 = strSQL2 & "                 AND " & strsCapRHEmpresaReal & " .DataFolha_temp = CAST(CONVERT(CHAR(10),DATEADD(DAY,-(DAY(Rescisao.DataRescisao_Res)-1),Rescisao.DataRescisao_Res)  ,126) AS DATETIME)" & vbCrLf
            strSQL2 = strSQL2 & "            INNER JOIN Pessoas ON CapacitacaoRH.CodPes_CapRH = Pessoas.Cod_Pes" & vbCrLf
            strSQL2 = strSQL2 & "          INNER JOIN Empresas ON " & strsCapRHEmpresaReal & ".Empresa_temp = Empresas.Codigo_Emp" & vbCrLf
            strSQL2 = strSQL2 & "          INNER JOIN Obras ON Obras.Cod_Obr = " & strsCapRHEmpresaReal & ".Obra_temp AND Obras.Empresa_Obr = " & strsCapRHEmpresaReal & ".Empresa_temp" & vbCrLf
            If blnObraSCP Then
                ' Same ObraFiscal split as the first branch: value 2 in this mode, any other value
                ' or NULL in company mode.
                strSQL2 = strSQL2 & "            INNER JOIN ObraFiscal of1 ON of1.Empresa_ofisc = Obras.Empresa_obr AND of1.Obra_ofisc = Obras.cod_obr AND of1.NaturezaEmpree_ofisc = 2" & vbCrLf
                If strEmpObraRAIS <> "" Then
                    ' Strips every single quote and then re-wraps the text as one literal. Because
                    ' the parameter is ByVal, only the local copy changes, and it stays stripped
                    ' for the outer filter built later.
                    strEmpObraRAIS = Replace(strEmpObraRAIS, "'", "")
                    strSQL2 = strSQL2 & "            INNER JOIN (SELECT * FROM fn_ListEmpObr('" & strEmpObraRAIS & "', ',')) EmpObr ON EmpObr.Empresa = Obras.Empresa_Obr AND EmpObr.Obra = Obras.Cod_Obr " & vbCrLf
                End If
            Else
                strSQL2 = strSQL2 & "            INNER JOIN ObraFiscal of1 ON of1.Empresa_ofisc = " & strsCapRHEmpresaReal & ".Empresa_temp AND of1.Obra_ofisc = " & strsCapRHEmpresaReal & ".Obra_temp AND (of1.NaturezaEmpree_ofisc <> 2 OR of1.NaturezaEmpree_ofisc IS NULL)" & vbCrLf
                If blnUtilizaCeiEmpresa Then
                    strSQL2 = strSQL2 & "            INNER JOIN ConfigEmpresas ON Empresas.Codigo_Emp = ConfigEmpresas.CodEmp_cfg AND ConfigEmpresas.Configuracao_cfg = 'WFolhaCEIEmpresa' AND ConfigEmpresas.Tipo_cfg = 11" & vbCrLf
                End If
            End If
            strSQL2 = strSQL2 & "            INNER JOIN SalarioFunc ON SalarioFunc.NumCapRH_SalF = CapacitacaoRH.Num_CapRH" & vbCrLf
            strSQL2 = strSQL2 & "            INNER JOIN PesFis ON PesFis.Cod_Pf = Pessoas.Cod_Pes" & vbCrLf
            strSQL2 = strSQL2 & "            LEFT  JOIN (   SELECT Codigo_PesDef, " & vbCrLf
            strSQL2 = strSQL2 & "                           CASE  WHEN Fisica_PesDef = 1 THEN 1 WHEN Auditiva_PesDef = 1 THEN 2" & vbCrLf
            strSQL2 = strSQL2 & "                                 WHEN Visual_PesDef = 1 THEN 3 WHEN Mental_PesDef = 1 THEN 4" & vbCrLf
            strSQL2 = strSQL2 & "                                 WHEN Intelectual_PesDef = 1 THEN 5 WHEN Reabilitado_PesDef = 1 THEN 6" & vbCrLf
            strSQL2 = strSQL2 & "                                 ELSE 0 END  AS Tipo_PesDef " & vbCrLf
            strSQL2 = strSQL2 & "                           FROM   PesFisDeficiencia " & vbCrLf
            strSQL2 = strSQL2 & "                           GROUP BY Codigo_PesDef , Fisica_PesDef, Auditiva_PesDef, Visual_PesDef, Mental_PesDef, Intelectual_PesDef, Reabilitado_PesDef " & vbCrLf
            strSQL2 = strSQL2 & "                       ) AS TabDef ON cod_pf = TabDef.Codigo_PesDef " & vbCrLf
            strSQL2 = strSQL2 & "            LEFT  JOIN PessoasRNE ON PessoasRNE.codPes_Rne = PesFis.cod_pf" & vbCrLf
            strSQL2 = strSQL2 & "            INNER JOIN Funcao ON Funcao.Num_Func = CapacitacaoRH.NumFunc_CapRH" & vbCrLf
            strSQL2 = strSQL2 & "            INNER JOIN VinculoTrab ON CapacitacaoRH.CodVinc_CapRh = VinculoTrab.Codigo_VincT" & vbCrLf
            strSQL2 = strSQL2 & "            LEFT JOIN Nacao ON PesFis.CodNacao_Pf = Nacao.Codigo_Nacao" & vbCrLf
            strSQL2 = strSQL2 & "            LEFT JOIN GrauInstrucao ON Codigo_grau = PesFis.CodGrau_pf" & vbCrLf
            strSQL2 = strSQL2 & "            LEFT JOIN DeParaESocial ON CodUAU_dpes = CapacitacaoRH.CodCTrab_CapRH AND Tipo_dpes = 4" & vbCrLf
            ' Same net computation as in the first branch, but keyed by employee and termination
            ' date, with events from VwProvDescRescisao.
            strSQL2 = strSQL2 & "            LEFT JOIN (SELECT TAB.NumCapRh, TAB.DataFolha, (SUM(TAB.ValorCred) - SUM(TAB.ValorDeb)) AS Valor FROM (" & vbCrLf
            strSQL2 = strSQL2 & "                        SELECT VwProvDescRescisao.NumCapRh_PDRes as NumCapRH, Rescisao.DataRescisao_Res as DataFolha " & vbCrLf
            strSQL2 = strSQL2 & "                        , CASE VwProvDescRescisao.CredDeb_PDRes WHEN 'C' THEN SUM(VwProvDescRescisao.Valor_PDRes) ELSE 0 END ValorCred" & vbCrLf
            strSQL2 = strSQL2 & "                        , CASE VwProvDescRescisao.CredDeb_PDRes WHEN 'D' THEN SUM(VwProvDescRescisao.Valor_PDRes) ELSE 0 END ValorDeb" & vbCrLf
            strSQL2 = strSQL2 & "                        FROM VwProvDescRescisao " & vbCrLf
            ' Matching on both employee and Num_Res ties each event to its own termination, so
            ' events of other terminations of the same employee are not counted.
            strSQL2 = strSQL2 & "                        INNER JOIN Rescisao ON Rescisao.NumCapRH_Res = VwProvDescRescisao.NumCapRh_PDRes AND Rescisao.Num_Res = VwProvDescRescisao.NumRes_PDRes" & vbCrLf
            ' The GerProventoDesconto result is spliced into NOT IN, so it must be a non-empty
            ' comma-separated list for the statement to parse.
            strSQL2 = strSQL2 & "                        WHERE VwProvDescRescisao.RAIS_PD = 0 AND VwProvDescRescisao.CodProvDesc_PD NOT IN (" & gpd.GetEventosFixos(64, False, ",") & ")" & vbCrLf
            strSQL2 = strSQL2 & "                        GROUP BY VwProvDescRescisao.NumCapRh_PDRes, Rescisao.DataRescisao_Res, VwProvDescRescisao.CredDeb_PDRes" & vbCrLf
            strSQL2 = strSQL2 & "                        ) AS TAB GROUP BY TAB.NumCapRh, TAB.DataFolha" & vbCrLf
            strSQL2 = strSQL2 & "                    ) AS TabRais ON TabRais.NumCapRh = NumCapRH_Res AND TabRais.DataFolha = Rescisao.DataRescisao_Res" & vbCrLf

            ' Sums overtime events (HoraExtraDsr_PD = 'H', RAIS_PD = 0) of non-reintegration
            ' terminations per employee and termination date. The temp table is joined on the
            ' employee only, so each event appears once per temp row of that employee. For
            ' example, twelve payroll months give twelve copies. SELECT DISTINCT PDR.* reduces
            ' those copies to one before summing.
            strSQL2 = strSQL2 & "            LEFT JOIN (SELECT TABHE.NumCapRH_PdRes, TABHE.DataRescisao_Res, SUM(TABHE.Valor_PdRes) AS ValorHE FROM (" & vbCrLf &
                " SELECT DISTINCT PDR.*, RES.DataRescisao_Res " & vbCrLf &
                " FROM VWProvDescRescisao PDR" & vbCrLf &
                " INNER JOIN Rescisao RES " & vbCrLf &
                "       ON RES.NumCapRH_Res = PDR.NumCapRH_PdRes " & vbCrLf &
                "       AND RES.Num_Res = PDR.NumRes_PdRes " & vbCrLf &
                "       AND RES.NumReintegracao_Res IS NULL " & vbCrLf &
                " INNER JOIN " & strsCapRHEmpresaReal & " CR" & vbCrLf &
                "       ON CR.NumCapRH_temp = RES.NumCapRH_Res" & vbCrLf &
                " WHERE PDR.RAIS_PD = 0 AND PDR.HoraExtraDsr_PD = 'H' " & vbCrLf &
                "                    ) AS TABHE GROUP BY TABHE.NumCapRH_PdRes, TABHE.DataRescisao_Res) AS PDHoraExtra ON " & vbCrLf &
                "                    PDHoraExtra.NumCapRH_PDRes = Rescisao.NumCapRH_Res AND PDHoraExtra.DataRescisao_Res = Rescisao.DataRescisao_Res " & vbCrLf

            ' This branch keeps terminations dated in the base year; the employment filters below
            ' mirror the first branch.
            strSQL2 = strSQL2 & "         WHERE Funcionario_CapRH = 1 AND YEAR(Rescisao.DataRescisao_Res) = " & strAnoBase & vbCrLf

            ' Same company and site restriction as the first branch, applied only in company mode
            ' without blnNovo.
            If Not blnNovo And Not blnObraSCP Then
                strSQL2 = strSQL2 & "            AND " & strsCapRHEmpresaReal & ".Empresa_temp = " & strEmpresas
                strSQL2 = strSQL2 & "            AND " & strsCapRHEmpresaReal & ".Obra_temp IN (" & strObra & ")"
            End If
            If Not blnNovo Then
                strSQL2 = strSQL2 & "            AND (YEAR(CapacitacaoRH.DtAdimissao_CapRH) <= " & strAnoBase & " AND ( DtDemissao_CapRH IS NULL OR YEAR(DtDemissao_CapRH) >= " & strAnoBase & "))" & vbCrLf
            End If
            ' Same situation, salary-type and intern exclusions as the first branch, so both
            ' branches cover the same population.
            strSQL2 = strSQL2 & "            AND CodSitR_CapRH = 1 AND TipoSal_CapRh NOT IN (8,9) AND ABS(Estagiario_CapRH) <> 1" & vbCrLf
            ' Closes Detalhe. CPRH is re-joined to supply Substituicao_CapRh for the GROUP BY.
            strSQL2 = strSQL2 & "      ) AS Detalhe" & vbCrLf
            strSQL2 = strSQL2 & "      INNER JOIN CapacitacaoRH CPRH ON CPRH.Num_CapRH = Detalhe.NumCapRH " & vbCrLf
            strSQL2 = strSQL2 & "      LEFT JOIN DeParaESocial ON CodUAU_dpes = CPRH.CodCTrab_CapRH AND Tipo_dpes = 4 " & vbCrLf
            ' Mirrors the first branch's grouping, without the Rescisao key. Site columns are
            ' grouped only in the blnObraSCP mode, where they are real columns rather than NULL
            ' literals.
            strSQL2 = strSQL2 & "      GROUP BY CGC, "
            If blnObraSCP Then
                strSQL2 = strSQL2 & "      CNPJ_obr, CEI_obr, Cod_obr, descr_obr, " & vbCrLf
            End If
            strSQL2 = strSQL2 & "      Codigo_Emp, Campo3, Campo4, PISPASEP, NomeFunc, DtNasc, Nacionalidade, AnoChegPais, CodGrauInst, CPF_Func, CartTrab, " & vbCrLf
            strSQL2 = strSQL2 & "      SerieCT, Detalhe.dtAdimissao_CapRH, DtAdmissao, TipoAdmissao, " & vbCrLf
            strSQL2 = strSQL2 & "      Renda_SalF, Detalhe.TipoSal_CapRH, Detalhe.HoraTrabSem_CapRH, CodCbo_Func, Detalhe.CodVinc_CapRH, Detalhe.CodRes_CapRH,  " & vbCrLf
            strSQL2 = strSQL2 & "      Detalhe.dtDemissao_CapRH, Detalhe.DtRescisao, CorRaca, Deficiente, TipoDeficiencia, IndicadorAlvara, Sexo, QuantDiasAfast, VlrBancoHoras, QuantBancoHoras, " & vbCrLf
            strSQL2 = strSQL2 & "      VlrDissidioCol, QuantMesesDissidio, QuantMesesGrat, CNPJContribAssocPriOcor,  ValorContribAssocPriOcor, CNPJContribAssocSegOcor, " & vbCrLf
            strSQL2 = strSQL2 & "      ValorContribAssocSegOcor, CNPJContribSindical, ValorContribSindical, CNPJContribAssist, ValorContribAssist, CNPJContribConfed, " & vbCrLf
            strSQL2 = strSQL2 & "      ValorContribConfed, MunicLocalTrab, FuncFiliadoSind, NumCapRH, Detalhe.MatFunc_CapRH, Detalhe.CodTrabESocial, Detalhe.CodPesSind_CapRh, Detalhe.ContSindicalMes_CapRh, Detalhe.ContAssociativa_CapRh, Descr_Nacao, " & vbCrLf
            strSQL2 = strSQL2 & "      Descricao_grau, Descricao_VincT, Detalhe.HoraTrab_CapRh, CPRH.Substituicao_CapRh" & vbCrLf


            ' Assembly order: the outer SELECT text ends with an open FROM parenthesis, the two
            ' branches follow separated by UNION ALL, and the derived table is closed as tabela2.
            strSQL = strSQL & strSQL1
            strSQL = strSQL & "   UNION ALL" & vbCrLf
            strSQL = strSQL & strSQL2
            strSQL = strSQL & "   ) AS tabela2 " & vbCrLf

            ' In the blnObraSCP mode the site list also filters the combined rows by Codigo_Emp
            ' and Cod_obr. Replace leaves text that was already stripped in the second branch
            ' unchanged.
            If Not blnNovo And blnObraSCP And strEmpObraRAIS <> "" Then
                strEmpObraRAIS = Replace(strEmpObraRAIS, "'", "")
                strSQL = strSQL & " INNER JOIN (SELECT * FROM fn_ListEmpObr('" & strEmpObraRAIS & "', ',')) EmpObr ON EmpObr.Empresa = Codigo_Emp AND EmpObr.Obra = Cod_obr " & vbCrLf
            End If

            ' blnAchou records whether a WHERE clause has been started, so the PIS condition below
            ' begins with AND or with WHERE accordingly.
            Dim blnAchou As Boolean = False
            If blnNovo Then
                ' With blnNovo, WHERE 0 = 1 makes the statement return zero rows with the full
                ' column list.
                strSQL = strSQL & " WHERE 0 = 1" & vbCrLf

                blnAchou = True
            Else
                ' Company mode filters the combined rows by company. The blnObraSCP mode adds no
                ' WHERE here and relies on the site-list join and the ObraFiscal split.
                If Not blnObraSCP Then
                    strSQL = strSQL & " WHERE Codigo_Emp = " & strEmpresas & vbCrLf
                    blnAchou = True
                End If
            End If
            ' Examples: blnObraSCP with PIS gives "WHERE PISPASEP IS NOT NULL". Company mode gives
            ' "WHERE Codigo_Emp = x AND PISPASEP IS NOT NULL". With blnNovo the AND is appended
            ' after 0 = 1, and the result stays empty.
            If blnComPIS Then
                If blnAchou Then
                    strSQL = strSQL & " AND PISPASEP IS NOT NULL " & vbCrLf
                Else
                    strSQL = strSQL & " WHERE PISPASEP IS NOT NULL " & vbCrLf
                End If
            End If

            ' The outer grouping lists every non-summed outer column. TipoAdmissao and Renda_SalF
            ' are included too, so an employee whose rows differ in either value yields separate
            ' output rows.
            strSQL = strSQL & " GROUP BY NumCapRH, CGC, "
            If blnObraSCP Then
                strSQL = strSQL & " CNPJ_obr, CEI_obr, Cod_obr, descr_obr, " & vbCrLf
            End If
            strSQL = strSQL & " Codigo_Emp, Campo3, Campo4, PISPASEP, NomeFunc, DtNasc, Nacionalidade, CodNacionalidade, AnoChegPais, " & vbCrLf
            strSQL = strSQL & " CodGrauInst, DCodGrauInst, CPF_Func, CartTrab, DCartTrab, SerieCT, tabela2.dtAdimissao_CapRH, DtAdmissao, " & vbCrLf
            strSQL = strSQL & " TipoSal_CapRH, HoraTrabSem_CapRH, HoraTrab_CapRh, " & vbCrLf
            strSQL = strSQL & " CodCbo_Func, CodVinc_CapRH, DCodVinc_CapRH, CodRes_CapRH, DtDemissao_CapRH, DtRescisao, CorRaca, Deficiente, TipoDeficiencia, IndicadorAlvara, " & vbCrLf
            strSQL = strSQL & " Sexo, QuantDiasAfast, VlrBancoHoras, QuantBancoHoras, VlrDissidioCol, QuantMesesDissidio, QuantMesesGrat, CNPJContribAssocPriOcor, " & vbCrLf
            strSQL = strSQL & " ValorContribAssocPriOcor, CNPJContribAssocSegOcor, ValorContribAssocSegOcor, CNPJContribSindical, ValorContribSindical, CNPJContribAssist, " & vbCrLf
            strSQL = strSQL & " ValorContribAssist, CNPJContribConfed, ValorContribConfed, MunicLocalTrab, FuncFiliadoSind, MatFunc_CapRH, CodTrabESocial, CodPesSind_CapRH, ContSindicalMes_CapRh, ContAssociativa_CapRh, TipoAdmissao, Renda_SalF " & vbCrLf
            ' Sorting uses the fixed-width CHAR(52) name, and employees with equal names come out
            ' in no guaranteed order.
            strSQL = strSQL & " ORDER BY NomeFunc "
            ' The result is returned by assigning the function name.
            RAIS_BuscaDadosFuncionarios = strSQL
        Catch ex As Exception
            ' Throw without an argument re-raises the original exception with its stack trace, so
            ' failures such as a non-numeric year reach the caller unchanged.
            Throw
        End Try
    End Function

End Class
