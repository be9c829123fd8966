' Builds SQL text for the payroll calculation: fragments that decide whether an employee's month
' counts as a 30-day commercial month, and a payment-information query grouped per employee and
' receipt. The columns produced by QueryMesComercial(True, ...) read aliases that only the joins
' from QueryMesComercial(False, ...) supply, so both fragments must go into one query that exposes
' CapacitacaoRH, using the same reference date. ConsultarInfoPgto nests the text from
' ConsultarInfoPgtoAux, which nests MontaConsultaVwRubrica, and runs the result through the
' CapacitacaoRH repository. RetornarChaveUAUEventoS1200 builds a pipe-separated key per employee
' and month.
Imports System.Text
Imports System.Data.SqlClient

Imports UAU.Infra.Data
Imports UAU.DAL.Persistencia
Imports UAU.Helpers
Imports System

Imports UAU.Interfaces.Infra


Partial Public Class GerCalculoFolha
    Implements IDisposable

#Region " CONSTANTES "

    ''' <summary>
    ''' Month number compared with MONTH(DataFolha), so a December 13th-salary receipt reports only
    ''' the year as perRef.
    ''' </summary>
    Private Const DEZEMBRO As Int32 = 12

#End Region

#Region " Rotina 01 - F101 "

    ''' <summary>
    ''' Returns either the SELECT columns (True) or the LEFT JOINs they depend on (False), never
    ''' both; the reference date is inlined as a literal through FormatarDataBD in every place it
    ''' appears.
    ''' </summary>
    Public Function QueryMesComercial(ByVal camposComLogicaMesComercial As Boolean, ByVal dataReferencia As DateTime) As String

        Dim strQuery As New StringBuilder

        ' Verifica se é mês comercial
        Dim capRhAcordoContratoTrabalho = New GerCapRhAcordoContratoTrabalho
        If camposComLogicaMesComercial Then

            ' Outside February, commercial month needs MesComercial_Erh = 1, no convention
            ' vacation and no allocation or agreement match. In February, only the company setting
            ' 'SIM' and the absence of allocation and agreement count.
            strQuery.AppendLine("SELECT CASE WHEN MesComercial_Erh = 1 ")
            strQuery.AppendLine("             AND MONTH(" & MetodosGerais.FormatarDataBD(dataReferencia, False) & ") <> 2  ")
            strQuery.AppendLine("             AND ISNULL(FeriasConvencao_Fer, 0) = 0  ")
            strQuery.AppendLine("             AND NumCapRh_CapRhAloc IS NULL  ")
            strQuery.AppendLine("             AND NumCapRh_CapRhACT IS NULL THEN 1  ")
            strQuery.AppendLine("            ELSE CASE WHEN MONTH(" & MetodosGerais.FormatarDataBD(dataReferencia, False) & ") = 2  ")
            strQuery.AppendLine("                       AND WMesComercialFev = 'SIM'  ")
            strQuery.AppendLine("                       AND NumCapRh_CapRhAloc IS NULL  ")
            strQuery.AppendLine("                       AND NumCapRh_CapRhACT IS NULL THEN 1 ")
            strQuery.AppendLine("                      ELSE 0 END END AS blnMesComercial ")

            ' Repeats the blnMesComercial conditions exactly, so the day count is 30 whenever the
            ' flag is 1.
            strQuery.AppendLine("      ,CASE WHEN MesComercial_Erh = 1 ")
            strQuery.AppendLine("             AND MONTH(" & MetodosGerais.FormatarDataBD(dataReferencia, False) & ") <> 2  ")
            strQuery.AppendLine("             AND ISNULL(FeriasConvencao_Fer, 0) = 0  ")
            strQuery.AppendLine("             AND NumCapRh_CapRhAloc IS NULL  ")
            strQuery.AppendLine("             AND NumCapRh_CapRhACT IS NULL THEN 30 ")
            strQuery.AppendLine("            ELSE CASE WHEN MONTH(" & MetodosGerais.FormatarDataBD(dataReferencia, False) & ") = 2  ")
            strQuery.AppendLine("                       AND WMesComercialFev = 'SIM'  ")
            strQuery.AppendLine("                       AND NumCapRh_CapRhAloc IS NULL  ")
            strQuery.AppendLine("                       AND NumCapRh_CapRhACT IS NULL THEN 30 ")
            ' Otherwise the real month length is used: DAY of the month's last date, e.g. 31 for a
            ' 31-day month or 28 for February in a non-leap year.
            strQuery.AppendLine("                      ELSE DAY(" & MetodosGerais.FormatarDataBD(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, dataReferencia), False) & ") END END AS intQtdeDiasMes")

        Else

            ' Company setting read from ConfigEmpresas. With no row, WMesComercialFev is NULL, the
            ' February test fails and the real day count applies.
            strQuery.AppendLine("   LEFT JOIN (SELECT Valor_cfg AS WMesComercialFev, CodEmp_cfg ")
            strQuery.AppendLine("                FROM ConfigEmpresas  ")
            strQuery.AppendLine("               WHERE Configuracao_cfg = 'WMesComercialFev') AS MesComercialFevereiro ")
            strQuery.AppendLine("          ON MesComercialFevereiro.CodEmp_cfg = CapacitacaoRH.Empresa_erh")
            'Admissão
            strQuery.AppendLine("   LEFT JOIN(SELECT DISTINCT NumCapRh_CapRhAloc, DataFolha_CapRhAloc ")
            strQuery.AppendLine("               FROM CapRhAlocacao) AS ALOCACAO ")
            ' DISTINCT keeps one row per employee and folha date, so several allocation rows don't
            ' duplicate outer rows; the SELECT side only tests this for NULL.
            strQuery.AppendLine("          ON ALOCACAO.NumCapRh_CapRhAloc  = CapacitacaoRH.Num_CapRH ")
            strQuery.AppendLine("         AND ALOCACAO.DataFolha_CapRhAloc = " & MetodosGerais.FormatarDataBD(dataReferencia, False))
            'Férias Convenção
            strQuery.AppendLine("   LEFT JOIN(SELECT DISTINCT FeriasConvencao_Fer, NumCapRH_Fer, DataFolha_PDFer ")
            strQuery.AppendLine("               FROM Ferias  ")
            strQuery.AppendLine("         INNER JOIN ProvDescFerias  ")
            strQuery.AppendLine("                 ON ProvDescFerias.NumCapRH_PDFer = Ferias.NumCapRH_Fer ")
            strQuery.AppendLine("                AND ProvDescFerias.DataAnoAq_PDFer = Ferias.DataAnoAq_Fer ")
            strQuery.AppendLine("                AND ProvDescFerias.NumFer_PDFer = Ferias.NumFer_Fer) AS FeriasConvencao ")
            ' Joins vacation provisions for the same folha date; NULL FeriasConvencao_Fer is
            ' treated as 0 by the ISNULL on the SELECT side.
            strQuery.AppendLine("          ON FeriasConvencao.NumCapRH_Fer    = CapacitacaoRH.Num_CapRH ")
            strQuery.AppendLine("         AND FeriasConvencao.DataFolha_PDFer = " & MetodosGerais.FormatarDataBD(dataReferencia, False))

            ' An agreement counts when its start date, truncated to the first day of the month,
            ' equals the employee's DataFolha_CapEmp.
            strQuery.AppendLine("LEFT JOIN (" & capRhAcordoContratoTrabalho.QueryRetornaAcordoNoMesDeReferencia(dataReferencia) & ") AS CapRhAcordoContratoTrabalho")
            strQuery.AppendLine("       ON CapRhAcordoContratoTrabalho.NumCapRh_CapRhACT = CapacitacaoRH.Num_CapRH")
            strQuery.AppendLine("       AND " & ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("CapRhAcordoContratoTrabalho.DataInicioAcordo_CapRhACT", False) & " = CapacitacaoRH.DataFolha_CapEmp")
        End If

        ' Assigning to the function name sets the return value.
        QueryMesComercial = strQuery.ToString

    End Function

    ''' <summary>
    ''' Key is "numCapRH|start of month|type", where type is 1 for monthly (the default) and 2
    ''' otherwise.
    ''' </summary>
    Public Function RetornarChaveUAUEventoS1200(numCapRH As Integer, dataFolha As DateTime, Optional tipoMensal As Boolean = True) As String
        Try
            ' Example: numCapRH 15 with tipoMensal True gives "15|<first day of dataFolha's month
            ' as text>|1"; the date text depends on the default conversion of the returned value.
            Return numCapRH.ToString & "|" & MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, dataFolha) & "|" + IIf(tipoMensal, "1", "2")
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Returns one recordset row per employee, payment type, payment month, company, perRef,
    ''' receipt and country, with net values summed.
    ''' </summary>
    Public Function ConsultarInfoPgto(numSeq As Int32, numLote As Int32, mesDataFase As DateTime) As UAUADODB.Recordset
        Dim retorno As UAUADODB.Recordset
        Dim strQuery = New StringBuilder
        Dim CapacitacaoRH As New Talledex.UAU.Repositorio.CapacitacaoRH
        Try
            ' The batch opens by declaring @MesFase and setting it from mesDataFase.
            strQuery.AppendLine("DECLARE @MesFase As DATETIME")
            strQuery.AppendLine(String.Format("   SET @MesFase = {0}", MetodosGerais.FormatarDataBD(mesDataFase, False)))
            strQuery.AppendLine(" SELECT TAB2.NumCapRH")
            strQuery.AppendLine("       ,TAB2.tpPgto")
            strQuery.AppendLine("       ,TAB2.dtPgto")
            strQuery.AppendLine("       ,TAB2.Empresa")
            strQuery.AppendLine("       ,TAB2.perRef")
            strQuery.AppendLine("       ,TAB2.ideDmDev")
            strQuery.AppendLine("       ,TAB2.paisResidExt")
            ' Summed net value is rounded to two decimals by the NUMERIC(18,2) conversion.
            strQuery.AppendLine("       ,CONVERT(NUMERIC(18,2), SUM(TAB2.vrLiq)) AS vrLiq")

            strQuery.AppendLine(" FROM (")

            ' DISTINCT runs before the SUM, so rows identical in every column, vrLiq included,
            ' count once: net values 100, 100 and 50 for the same key sum to 150.
            strQuery.AppendLine("   SELECT DISTINCT TabFolha.NumCapRH")
            strQuery.AppendLine("                  ,TabFolha.tpPgto")
            strQuery.AppendLine("                  ,TabFolha.dtPgto")
            strQuery.AppendLine("                  ,TabFolha.Empresa")
            strQuery.AppendLine("                  ,TabFolha.perRef")
            strQuery.AppendLine("                  ,TabFolha.ideDmDev")
            strQuery.AppendLine("                  ,TabFolha.vrLiq")
            strQuery.AppendLine("                  ,TabFolha.paisResidExt")
            strQuery.AppendLine(String.Format("    FROM ({0}) AS TabFolha", ConsultarInfoPgtoAux(numSeq, numLote)))

            strQuery.AppendLine(" ) AS TAB2")
            strQuery.AppendLine(" GROUP BY TAB2.NumCapRH, TAB2.tpPgto, TAB2.dtPgto, TAB2.Empresa, TAB2.perRef, TAB2.ideDmDev, TAB2.paisResidExt")

            ' The SQL is passed with no parameters; every value is already inlined in the text.
            retorno = CapacitacaoRH.LoadSqlRecordset(strQuery.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try
        Return retorno
    End Function

    ''' <summary>
    ''' Adds perRef and dtPgto to the rows of MontaConsultaVwRubrica and renames NumRecibo to
    ''' ideDmDev.
    ''' </summary>
    Private Function ConsultarInfoPgtoAux(numSeq As Int32, numLote As Int32) As String
        Dim strQueryFolha = New StringBuilder

        Try

            strQueryFolha.AppendLine("  SELECT tabPgto.tpPgto")
            strQueryFolha.AppendLine(vbTab & vbTab & " ,tabPgto.NumCapRH")
            strQueryFolha.AppendLine(vbTab & vbTab & " ,tabPgto.Empresa")
            strQueryFolha.AppendLine("        ,tabPgto.vrLiq")
            strQueryFolha.AppendLine(vbTab & vbTab & " ,tabPgto.NumRecibo AS ideDmDev")
            strQueryFolha.AppendLine(vbTab & vbTab & " ,tabPgto.paisResidExt")
            ' Payment date is truncated to the first day of its month, so payments in the same
            ' month group together.
            strQueryFolha.AppendLine("        ," & ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("tabPgto.DataPgto", False) & " AS dtPgto")
            ' A 13th-salary receipt whose folha month is December gets only the year; style 120
            ' truncated to VARCHAR(4) keeps 'yyyy'.
            strQueryFolha.AppendLine(String.Format("       ,CASE WHEN NumRecibo = {0}  AND MONTH(tabPgto.DataFolha) = {1}", CInt(EnNumRecibo.DecimoTerceiro), DEZEMBRO))
            strQueryFolha.AppendLine("              THEN CONVERT(VARCHAR(4), tabPgto.DataFolha, 120)")
            ' Only payment types 1, 2 and 3 reach the inner cases; the CASE has no ELSE, so any
            ' other type gives a NULL perRef.
            strQueryFolha.AppendLine(String.Format("             ELSE CASE WHEN tpPgto IN ({0}, {1}, {2})", 2, 3, 1))
            ' Receipts whose first digit matches the termination or intern-termination code take
            ' their period from DataSefip.
            strQueryFolha.AppendLine(String.Format("                       THEN CASE WHEN LEFT(NumRecibo, 1) IN ({0}, {1})", CInt(EnNumRecibo.Rescisao), CInt(EnNumRecibo.RescisaoEstagiario)))
            strQueryFolha.AppendLine("                        THEN CONVERT(VARCHAR, YEAR(tabPgto.DataSefip)) + '-' + ")
            ' Months are zero-padded by length: month 3 becomes '03', giving 'yyyy-03', while
            ' month 11 stays '11'.
            strQueryFolha.AppendLine("                             CASE WHEN LEN(MONTH(tabPgto.DataSefip)) = 1")
            strQueryFolha.AppendLine("                                  THEN '0' + CONVERT(VARCHAR, MONTH(tabPgto.DataSefip))")
            strQueryFolha.AppendLine("                                  ELSE CONVERT(VARCHAR, MONTH(tabPgto.DataSefip))")
            strQueryFolha.AppendLine("                             END")
            ' Vacation receipts take their period from the payment date instead of the folha date.
            strQueryFolha.AppendLine(String.Format("                            ELSE CASE WHEN LEFT(NumRecibo, 1) = {0}", CInt(EnNumRecibo.Ferias)))
            strQueryFolha.AppendLine("                                      THEN CONVERT(VARCHAR, YEAR(tabPgto.DataPgto)) + '-' + ")
            strQueryFolha.AppendLine("                                CASE WHEN LEN(MONTH(tabPgto.DataPgto)) = 1")
            strQueryFolha.AppendLine("                                     THEN '0' + CONVERT(VARCHAR, MONTH(tabPgto.DataPgto))")
            strQueryFolha.AppendLine("                                     ELSE CONVERT(VARCHAR, MONTH(tabPgto.DataPgto))")
            strQueryFolha.AppendLine("                                 END")
            ' Any other receipt uses the folha month; style 120 cut to VARCHAR(7) gives 'yyyy-mm'.
            strQueryFolha.AppendLine("                                  ELSE CONVERT(VARCHAR(7), tabPgto.DataFolha, 120 )")
            strQueryFolha.AppendLine("                  END")
            strQueryFolha.AppendLine("                             END")
            strQueryFolha.AppendLine("                  END")
            strQueryFolha.AppendLine("          END AS perRef")
            ' Source rows come from MontaConsultaVwRubrica filtered by the same sequence and batch
            ' numbers.
            strQueryFolha.AppendLine(String.Format(" FROM({0}) AS tabPgto", MontaConsultaVwRubrica(numSeq, numLote)))

            Return strQueryFolha.ToString

        Catch ex As Exception
            Throw
        End Try

    End Function


#End Region

End Class
