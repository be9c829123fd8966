' Reads and fills the monthly CapRHEmpresa rows, each linking a CapacitacaoRH record (Num_CapRH)
' to a company and obra for one payroll month (DataFolha_CapEmp). Dates are moved to the first day
' of the month before being matched, because rows are keyed by that day. When no row exists for
' the requested month, the lookups fall back in different ways: to the admission month, to the
' latest or earliest row, or to the company and obra stored on CapacitacaoRH itself. Some methods
' load entity objects, while others only return SQL text for callers to embed in larger queries.
' Comma-separated code lists always go through NormalizarListaNumerica before they reach an IN
' clause.
Option Explicit On
Option Strict On

Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports System.EnterpriseServices
Imports Talledex.UAU.Infra
Imports Talledex.UAU.Infra.Helpers
Imports System.Text
Imports System.Text.RegularExpressions
Imports Talledex.UAU.Comp.MetodosGeraisT
Imports Talledex.UAU.TeldeLin
Imports System.Web.Services
Imports System.Messaging
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography
Imports DocumentFormat.OpenXml.Wordprocessing
Imports Talledex.UAU.Repositorio.Relatorios.Rais
Imports Talledex.UAU.Comp.MetodosGeraisT.ManipuladorString
Imports System.Web
Imports Talledex.UAU.Repositorio.Relatorios.Sefip
Imports C1.C1Zip
Imports Microsoft.VisualBasic
Imports Talledex.UAU.Comp.HashHelper
Imports Talledex.UAU.DocumentosDigitais
Imports Talledex.UAU.Comp.CertificacaoDigitalHelper
Imports Microsoft.Identity.Client.NativeInterop
Imports System.ComponentModel.DataAnnotations
Imports Talledex.UAU.Helpers
Imports System.Runtime.InteropServices
Imports Microsoft.Win32

Partial Public Class GerCapacitacao

    ''' <summary>
    ''' Returns employer and establishment registration data for one capacitação in a month, loaded
    ''' into a CapacitacaoRH object. If the capacitação has no CapRHEmpresa row for that month, the
    ''' admission month is used instead.
    ''' </summary>
    Public Function ConsultaDadosInfoEstabelecimentoObra(numeroCapacitacao As Integer, mesReferencia As Date) As CapacitacaoRH
        Try
            Dim sql As New StringBuilder()
            Dim capacitacao As New CapacitacaoRH()

            ' DataFolha_CapEmp is compared by equality further down, so day 15 of a month must
            ' become day 1 of that month or nothing matches.
            mesReferencia = MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, mesReferencia)
            ' Loading by key first makes DtAdimissao_CapRH available for the fallback below; the
            ' query result is later loaded into this same object.
            capacitacao.LoadByPrimaryKey(numeroCapacitacao)

            ' Fallback: when no row exists for the requested month, the month of admission is
            ' queried instead, since a row normally exists from admission onward.
            If ConsultarCapRHEmpresaDoFuncionario(numeroCapacitacao, mesReferencia).RowCount = 0 Then
                mesReferencia = MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, capacitacao.DtAdimissao_CapRH)
            End If

            With sql
                .AppendLine("SELECT DISTINCT * FROM (")
                .AppendLine(vbTab & "  SELECT DISTINCT CapacitacaoRH.Num_CapRH")
                .AppendLine("         , CapacitacaoRH.CodPes_CapRH")
                .AppendLine("         , Empresas.TipoInsc_emp")
                .AppendLine("         , Empresas.CGC_emp")
                .AppendLine("         , Empresas.Desc_emp")
                ' The company's own employer data is preferred; if the view has nothing for it,
                ' the data of the parent company (EmpresaMatriz_erh) is used.
                .AppendLine("         , (CASE WHEN VwIE.tpInsc IS NULL THEN VwIEFilial.tpInsc ELSE VwIE.tpInsc END) AS tpInsc")
                .AppendLine("         , (CASE WHEN VwIE.nrInsc IS NULL THEN VwIEFilial.nrInsc ELSE VwIE.nrInsc END) AS nrInsc")
                ' An establishment row for the specific obra (vwEstO) takes priority over the
                ' company-wide row, which is the one with Obra IS NULL (vwEst).
                .AppendLine("         , CASE WHEN vwEstO.tpInsc IS NULL THEN vwEst.tpInsc ELSE vwEstO.tpInsc END AS tpInscEstab")
                .AppendLine("         , CASE WHEN vwEstO.nrInsc IS NULL THEN vwEst.nrInsc ELSE vwEstO.nrInsc END AS nrInscEstab")
                .AppendLine("         , (CASE WHEN vwEstO.Empresa IS NULL THEN vwEst.Empresa ELSE vwEstO.Empresa END) AS Empresa")
                .AppendLine("         , (CASE WHEN vwEstO.Obra IS NULL THEN vwEst.Obra ELSE vwEstO.Obra END) AS Obra")
                .AppendLine(vbTab & "  , VwIEFilial.tpInsc As tipoinsc, VwIEFilial.nrInsc AS numins, CapRHEmpresa.DataFolha_CapEmp")
                .AppendLine(vbTab & "   FROM CapRHEmpresa    ")
                .AppendLine("INNER JOIN CapacitacaoRH")
                .AppendLine("        ON Num_CapRH = CapRHEmpresa.NumCapRh_CapEmp   ")
                .AppendLine("INNER JOIN Empresas")
                .AppendLine("        ON CapRHEmpresa.Empresa_CapEmp = Empresas.Codigo_Emp    ")
                .AppendLine("INNER JOIN EmpRH")
                .AppendLine("        ON Codigo_Emp = Empresa_Erh")
                .AppendLine("INNER JOIN Obras")
                .AppendLine("        ON CapRHEmpresa.Obra_CapEmp = Obras.Cod_Obr")
                .AppendLine(vbTab & vbTab & "AND CapRHEmpresa.Empresa_CapEmp = Obras.Empresa_Obr")
                .AppendLine(" LEFT JOIN VwInfoEmpregador VwIE")
                .AppendLine("        ON VwIE.Codigo_Emp = Empresas.Codigo_Emp")
                .AppendLine(" LEFT JOIN VwInfoEmpregador VwIEFilial")
                .AppendLine("        ON VwIEFilial.Codigo_Emp = EmpRH.EmpresaMatriz_erh")
                .AppendLine(" LEFT JOIN vwInfoEstabelecimentoObra vwEst")
                .AppendLine("        ON vwEst.Empresa = CapRHEmpresa.Empresa_CapEmp")
                .AppendLine(vbTab & vbTab & "AND vwEst.Obra IS NULL   ")
                .AppendLine(" LEFT JOIN vwInfoEstabelecimentoObra vwEstO")
                .AppendLine("        ON vwEstO.Empresa = CapRHEmpresa.Empresa_CapEmp")
                .AppendLine("       AND vwEstO.Obra = CapRHEmpresa.Obra_CapEmp")
                .AppendLine(" ) AS TabEstabObra ")
                ' The filters are applied to the derived table, so the CASE results are already
                ' resolved when rows are selected.
                .AppendLine(String.Format("WHERE TabEstabObra.Num_CapRH = {0}", numeroCapacitacao))
                .AppendLine(String.Format("   AND TabEstabObra.DataFolha_CapEmp = {0}", MetodosGerais.FormatarDataBD(mesReferencia, False)))
            End With

            capacitacao.LoadFromSqlRepository(sql.ToString(), Nothing)

            Return capacitacao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' True only when the worker's eSocial category belongs to CategoriaESocial_TSVE and its
    ''' numeric code is not 721; every other case returns False, and errors are rethrown.
    ''' </summary>
    Public Function ValidaTrabalhadorTSVESemFGTS(numeroCapacitacao As Integer) As Boolean
        Try
            Dim categoria As TabCodigoESocial = RetornaCategoriaTrabalhadorESocial(numeroCapacitacao)

            If CategoriaESocial_TSVE.Contains(categoria.CodESocial_tces) AndAlso CDbl(categoria.CodESocial_tces) <> 721 Then
                Return True
            End If
        Catch ex As Exception
            Throw
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Loads every row of one capacitação whose month falls between dataInicio and dataTermino. The
    ''' start is moved to day 1, so a dataInicio of day 20 still includes that month's row. The end
    ''' is used as given; because rows are dated day 1, an end on day 10 still includes its month.
    ''' </summary>
    Public Function RetornaCapRhEmpresaPorFunc_E_PorPeríodo(numCapRh As Integer, dataInicio As Date, dataTermino As Date) As CapRhEmpresa
        Try
            Using capRhEmp As New CapRhEmpresa()
                With capRhEmp
                    .Where.NumCapRh_CapEmp.Value = numCapRh
                    .Where.DataFolha_CapEmp.BetweenBeginValue = MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, dataInicio)
                    .Where.DataFolha_CapEmp.BetweenEndValue = dataTermino
                    .Where.DataFolha_CapEmp.Operator = WhereParameter.Operand.Between
                    .Query.Load("AND")
                End With

                Return capRhEmp
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Exact match on the first day of the month of data; returns an empty object when that month
    ''' has no row.
    ''' </summary>
    Public Function ConsultarCapRHEmpresaDoFuncionario(numcaprh As Integer, data As Date) As CapRhEmpresa
        Try
            Using capRhEmp As New CapRhEmpresa()
                With capRhEmp
                    .Where.NumCapRh_CapEmp.Value = numcaprh
                    .Where.DataFolha_CapEmp.Value = MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, data)
                    .Query.Load("AND")
                End With

                Return capRhEmp
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Only existence matters, so a single row is requested.
    ''' </summary>
    Public Function VerificaSeExisteCapRHEmpresaDoFuncionario(numCapRh As Integer) As Boolean
        Try
            Using capRhEmp As New CapRhEmpresa()
                With capRhEmp
                    .Query.Top = 1
                    .Where.NumCapRh_CapEmp.Value = numCapRh
                    .Query.Load("AND")
                End With

                Return capRhEmp.RowCount > 0
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the month's row if one exists; otherwise it returns the most recent row of any
    ''' month, which may come before or after data.
    ''' </summary>
    Public Function ConsultarCapRHEmpresaPorNumCapMes(numcaprh As Integer, data As Date) As CapRhEmpresa
        Try
            Dim capRhEmpMes As CapRhEmpresa = ConsultarCapRHEmpresaDoFuncionario(numcaprh, data)

            If capRhEmpMes.RowCount > 0 Then
                Return capRhEmpMes
            End If

            Using capRhEmp As New CapRhEmpresa()
                With capRhEmp
                    .Query.Top = 1
                    .Query.AddOrderBy("DataFolha_CapEmp", WhereParameter.Dir.DESC)
                    .Where.NumCapRh_CapEmp.Value = numcaprh
                    .Query.Load("AND")
                End With

                Return capRhEmp
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns SQL that selects, for each capacitação, its row for the given month, or its latest
    ''' row when it has none for that month. The DataFolha_CapEmp column always reports the
    ''' requested month, even for fallback rows. An empty numCapRh leaves out the IN filters, so
    ''' every capacitação is included.
    ''' </summary>
    Public Function RetornarSQLCapRHEmpresaPorVariosNumCapMes(numCapRh As String, dataOumesFolha As Date) As String
        Try
            Dim sql As New StringBuilder()

            ' Normalized once here, because the same formatted date is reused in the projection
            ' and in both subqueries.
            dataOumesFolha = MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, dataOumesFolha)
            numCapRh = NormalizarListaNumerica(numCapRh)

            With sql
                .AppendLine("        SELECT NumCapRh_CapEmp,")
                .AppendLine(String.Format("        {0} AS DataFolha_CapEmp, ", MetodosGerais.FormatarDataBD(dataOumesFolha, False)))
                .AppendLine("               Empresa_CapEmp,")
                .AppendLine("               Obra_CapEmp,")
                .AppendLine("               ContabilizaPagadora_CapEmp, ")
                .AppendLine("               IndicaCalculoIRRF_CapEmp ")
                .AppendLine("          FROM CapRHEmpresa ")
                .AppendLine("    INNER JOIN ( ")
                .AppendLine("                      SELECT NumCapRh_CapEmp AS NumCapRh, DataFolha_CapEmp AS DataFolha")
                .AppendLine("                      FROM CapRHEmpresa ")
                .AppendLine(String.Format("                     WHERE DataFolha_CapEmp = {0} ", MetodosGerais.FormatarDataBD(dataOumesFolha, False)))
                If Not String.IsNullOrEmpty(numCapRh) Then
                    .AppendLine(String.Format("                         AND CapRHEmpresa.NumCapRh_CapEmp IN ({0})", numCapRh))
                End If
                ' The second branch covers only capacitações with no row in the month (LEFT JOIN
                ' ... IS NULL) and takes their greatest DataFolha_CapEmp. The two branches
                ' therefore never yield the same capacitação.
                .AppendLine("                      UNION")
                .AppendLine("                      SELECT CapRHEmpresa.NumCapRh_CapEmp AS NumCapRh, MAX(CapRHEmpresa.DataFolha_CapEmp) AS DataFolha")
                .AppendLine("                      FROM CapRHEmpresa ")
                .AppendLine("                      LEFT JOIN ( ")
                .AppendLine("                            SELECT NumCapRh_CapEmp")
                .AppendLine("                            FROM CapRHEmpresa ")
                .AppendLine(String.Format("                           WHERE DataFolha_CapEmp = {0} ", MetodosGerais.FormatarDataBD(dataOumesFolha, False)))
                .AppendLine("                      ) AS MesCapRHEmpresa")
                .AppendLine("                         ON CapRHEmpresa.NumCapRh_CapEmp = MesCapRHEmpresa.NumCapRh_CapEmp ")
                .AppendLine("                      WHERE MesCapRHEmpresa.NumCapRh_CapEmp IS NULL")
                If Not String.IsNullOrEmpty(numCapRh) Then
                    .AppendLine(String.Format("                         AND CapRHEmpresa.NumCapRh_CapEmp IN ({0})", numCapRh))
                End If
                .AppendLine("                    GROUP BY CapRHEmpresa.NumCapRh_CapEmp")
                .AppendLine("             ) AS SelecaoCapRHEmpresa")
                ' Joining back on both the number and the chosen date retrieves the full row,
                ' including IndicaCalculoIRRF_CapEmp, for exactly one month per capacitação.
                .AppendLine("            ON CapRHEmpresa.NumCapRh_CapEmp = SelecaoCapRHEmpresa.NumCapRh ")
                .AppendLine("           AND CapRHEmpresa.DataFolha_CapEmp = SelecaoCapRHEmpresa.DataFolha")
            End With

            Return sql.ToString()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the rows built by MontaCapRHEmpresa. The date is moved to day 1 here because
    ''' MontaCapRHEmpresa uses it unchanged.
    ''' </summary>
    Public Function ConsultarIndicativoCalculoIRRFPorVariosNumCapMes(numCapRh As String, dataOumesFolha As Date) As CapRhEmpresa
        Try
            Dim capRhEmp As New CapRhEmpresa()

            dataOumesFolha = MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, dataOumesFolha)
            capRhEmp.loadDefaultView(MontaCapRHEmpresa(numCapRh, dataOumesFolha))

            Return capRhEmp
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns SQL with one row per requested capacitação for dataFolha. The month's CapRHEmpresa
    ''' row is used when present; otherwise the company, obra, ContabilizaPagadora and
    ''' IndicaCalculoIRRF values come from CapacitacaoRh itself, dated as dataFolha. Both IN clauses
    ''' are always written, so numCapRh is expected to hold at least one code.
    ''' </summary>
    Public Function MontaCapRHEmpresa(numCapRh As String, dataFolha As Date) As String
        Dim sql As New StringBuilder()

        Try
            numCapRh = NormalizarListaNumerica(numCapRh)

            sql.AppendLine("        SELECT NumCapRh_CapEmp,")
            sql.AppendLine("               DataFolha_CapEmp,")
            sql.AppendLine("               Empresa_CapEmp,")
            sql.AppendLine("               Obra_CapEmp,")
            sql.AppendLine("               ContabilizaPagadora_CapEmp, ")
            sql.AppendLine("               IndicaCalculoIRRF_CapEmp ")
            sql.AppendLine("          FROM ( ")
            sql.AppendLine("                  SELECT NumCapRh_CapEmp,")
            sql.AppendLine("                         DataFolha_CapEmp,")
            sql.AppendLine("                         Empresa_CapEmp,")
            sql.AppendLine("                         Obra_CapEmp,")
            sql.AppendLine("                         ContabilizaPagadora_CapEmp, ")
            sql.AppendLine("                         IndicaCalculoIRRF_CapEmp ")
            sql.AppendLine("                    FROM CapRHEmpresa ")
            sql.AppendLine(String.Format("                  WHERE NumCapRh_CapEmp IN ({0})", numCapRh))
            sql.AppendLine(String.Format("                    AND DataFolha_CapEmp = {0} ", MetodosGerais.FormatarDataBD(dataFolha, False)))
            ' The LEFT JOIN with IS NULL keeps CapacitacaoRh rows out of this branch whenever the
            ' month already has a CapRHEmpresa row, so UNION does not produce two rows for one
            ' capacitação.
            sql.AppendLine("              UNION")
            sql.AppendLine("                  SELECT Num_CapRh,")
            sql.AppendLine(String.Format("                        {0} as DataFolha_CapRh,", MetodosGerais.FormatarDataBD(dataFolha, False)))
            sql.AppendLine("                         Empresa_CapRh,")
            sql.AppendLine("                         Obra_CapRh,")
            sql.AppendLine("                         ContabilizaPagadora_CapRh, ")
            sql.AppendLine("                         IndicaCalculoIRRF_CapRh ")
            sql.AppendLine("                    FROM CapacitacaoRh ")
            sql.AppendLine("               LEFT JOIN ( ")
            sql.AppendLine("                          SELECT NumCapRh_CapEmp")
            sql.AppendLine("                            FROM CapRHEmpresa ")
            sql.AppendLine(String.Format("                          WHERE DataFolha_CapEmp = {0} ", MetodosGerais.FormatarDataBD(dataFolha, False)))
            sql.AppendLine("                           ) AS MesCapRHEmpresa")
            sql.AppendLine("                      ON CapacitacaoRh.Num_CapRh = MesCapRHEmpresa.NumCapRh_CapEmp ")
            sql.AppendLine(String.Format("                  WHERE CapacitacaoRh.Num_CapRh IN ({0})", numCapRh))
            sql.AppendLine("                     AND MesCapRHEmpresa.NumCapRh_CapEmp IS NULL")
            sql.AppendLine("             ) AS SelecaoCapRHEmpresa")

            Return sql.ToString()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Like ConsultarCapRHEmpresaPorNumCapMes, but when the month has no row it falls back to the
    ''' earliest row (ascending order) instead of the latest.
    ''' </summary>
    Public Function ConsultarCapRHMesAnteriorAdmissao(numcaprh As Integer, data As Date) As CapRhEmpresa
        Try
            Dim capRhEmpMes As CapRhEmpresa = ConsultarCapRHEmpresaDoFuncionario(numcaprh, data)

            If capRhEmpMes.RowCount > 0 Then
                Return capRhEmpMes
            End If

            Using capRhEmp As New CapRhEmpresa()
                With capRhEmp
                    .Query.Top = 1
                    .Query.AddOrderBy("DataFolha_CapEmp", WhereParameter.Dir.ASC)
                    .Where.NumCapRh_CapEmp.Value = numcaprh
                    .Query.Load("AND")
                End With

                Return capRhEmp
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds a derived table named TabCapRH with the columns NumCapRh_CapEmp, DataFolha_CapEmp,
    ''' Empresa_CapEmp and Obra_CapEmp, for callers to join against. It can combine three sources:
    ''' all CapRHEmpresa rows, rescissions, and vacations around transfers. The outer DISTINCT
    ''' removes duplicate rows that UNION ALL keeps.
    ''' </summary>
    Public Function RetornarConsultaCapRHEmpresaGeracaoEvento(consultarCapRHEmpresa As Boolean, consultarRescisao As Boolean, Optional adicionarfiltroRescComplementar As Boolean = False, Optional consultarFeriasComDataPgtoMesAnteriorETransf As Boolean = False) As String
        Dim sql As New StringBuilder()
        Dim calculoRescisao As New GerCalculoRescisao()

        With sql
            .AppendLine("   SELECT DISTINCT * FROM ( ")
            If consultarCapRHEmpresa Then
                .AppendLine("       SELECT NumCapRh_CapEmp")
                .AppendLine("               , DataFolha_CapEmp")
                .AppendLine("               , Empresa_CapEmp")
                .AppendLine("               , Obra_CapEmp ")
                .AppendLine("       FROM CapRHEmpresa ")
            End If
            If consultarCapRHEmpresa And consultarRescisao Then
                .AppendLine("       UNION ALL ")
            End If
            If consultarRescisao Then
                .AppendLine("       SELECT Num_CapRH as NumCapRh_CapEmp")
                ' Rescission rows are dated on the first day of the DataSefip_Res month and use
                ' the company and obra stored on CapacitacaoRH.
                .AppendLine(String.Format("              , {0} AS DataFolha_CapEmp" & vbTab, ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("DataSefip_Res", False)))
                .AppendLine("               , Empresa_CapRH as Empresa_CapEmp")
                .AppendLine("               , Obra_CapRH as Obra_CapEmp ")
                .AppendLine("       FROM CapacitacaoRH ")
                .AppendLine("       INNER JOIN Rescisao On NumCapRH_Res = Num_CapRH")
                If adicionarfiltroRescComplementar Then
                    ' The complementary-rescission filter goes into the ON clause of the INNER
                    ' JOIN, so it limits which Rescisao rows match.
                    .AppendLine(String.Format("       AND {0}", calculoRescisao.RetornaFiltroRescisaoComplementarAposDesligamento()))
                End If
            End If
            If consultarFeriasComDataPgtoMesAnteriorETransf Then
                .AppendLine("       UNION ALL ")
                .AppendLine(ConsultarFeriasNoMesTransferenciaComDataPgtoMesAnterior())
            End If
            .AppendLine(vbTab & ") AS TabCapRH ")
        End With

        Return sql.ToString()
    End Function

    ''' <summary>
    ''' Returns a SELECT of definitive vacations paid in the month before a transfer begins that
    ''' also start in the transfer's month. They are reported under the destination company and obra
    ''' and dated on the first day of the payment month. For example, a transfer starting in month M
    ''' and a vacation starting in M paid in M-1 gives a row dated on day 1 of M-1.
    ''' </summary>
    Public Function ConsultarFeriasNoMesTransferenciaComDataPgtoMesAnterior() As String
        Try
            Dim sql As New StringBuilder()

            sql.AppendLine(String.Format("      SELECT NumCapRH_Fer AS NumCapRh_CapEmp, {0} AS DataFolha_CapEmp, CapRHTransferencia.EmpDestino_CapRhTra AS Empresa_CapEmp, CapRHTransferencia.ObraDestino_CapRhTra AS Obra_CapEmp FROM Ferias", ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("Ferias.DataPgto_Fer", False)))
            sql.AppendLine(String.Format("      INNER JOIN CapRHTransferencia  ON {0} = DATEADD(mm, -1, {1} )", ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("Ferias.DataPgto_Fer", False), ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("CapRHTransferencia.DataInicio_CapRhTra", False)))
            sql.AppendLine(String.Format("      AND {0} = {1} ", ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("Ferias.DataInicio_Fer", False), ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("CapRHTransferencia.DataInicio_CapRhTra", False)))
            ' All conditions sit in the ON clause of an INNER JOIN, so only definitive Ferias rows
            ' with a matching transfer are returned.
            sql.AppendLine("       AND Ferias.NumCapRH_Fer = CapRHTransferencia.NumCapRH_CapRhTra AND Ferias.FeriasDefinit_Fer = 1")

            Return sql.ToString()
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns only a FROM/WHERE fragment, which the caller must prefix with a SELECT list. It
    ''' keeps the capacitação's rows dated after the latest DataPrevista among its calculations up
    ''' to dataOcorrencia. With no calculation, it keeps rows dated after one month before
    ''' dataOcorrencia. The nested query must expose NumCap and DataPrevista, because they are
    ''' grouped here.
    ''' </summary>
    Private Function MontaConsultaCapRhEmpresaSemCalculos(numCapRh As Integer, dataOcorrencia As Date) As String
        Dim sql As New StringBuilder()
        Dim calculoFolha As New GerCalculoFolha()

        sql.AppendLine("FROM CapRhEmpresa ")
        sql.AppendLine("LEFT JOIN ( ")
        sql.AppendLine("            SELECT NumCap, MAX(DataPrevista) AS DtPrevMaisRecente ")
        sql.AppendLine("            FROM (")
        sql.AppendLine(String.Format("           {0} ", calculoFolha.ConsultaCalculosPorDataPrevistaPgto(dataOcorrencia, Date.MinValue)))
        sql.AppendLine("            ) AS MaxDataPrevistaCalc ")
        sql.AppendLine("            GROUP BY NumCap ")
        sql.AppendLine(") AS CalculosAgrupados ")
        sql.AppendLine("ON NumCapRh_CapEmp = NumCap ")
        sql.AppendLine(String.Format("WHERE NumCapRh_CapEmp = {0} ", numCapRh))
        sql.AppendLine("AND DataFolha_CapEmp > ")
        sql.AppendLine("                       CASE WHEN DtPrevMaisRecente IS NULL ")
        sql.AppendLine(String.Format("                           THEN DATEADD(""M"",-1, {0}) ", MetodosGerais.FormatarDataBD(dataOcorrencia, False)))
        sql.AppendLine("                      ELSE DtPrevMaisRecente ")
        sql.AppendLine("                       END")

        Return sql.ToString()
    End Function

    ''' <summary>
    ''' Returns the latest DataFolha_CapEmp of the capacitação, or the #1/1/1900# sentinel when it
    ''' has no row, so callers should compare against that value rather than expect Nothing.
    ''' </summary>
    Public Function RetornarUltimoDataFolhaCapRhEmpresaPorNumCap(numCapRh As Integer) As Date
        Dim sql As New StringBuilder()

        sql.AppendLine(String.Format("SELECT TOP 1 DataFolha_CapEmp FROM CapRhEmpresa WHERE NumCapRh_CapEmp = {0} ORDER BY DataFolha_CapEmp DESC", numCapRh))

        Using capRhEmp As New CapRhEmpresa()
            capRhEmp.LoadFromSqlRepository(sql.ToString(), Nothing)

            If capRhEmp.RowCount > 0 Then
                Return CDate(capRhEmp.GetColumn("DataFolha_CapEmp"))
            End If

            Return #1/1/1900#
        End Using
    End Function

    ''' <summary>
    ''' Inserts the missing month rows for dataFolha, copying the company, obra and IRRF indicator
    ''' from CapacitacaoRH for each active capacitação that has no row yet. numCap 0 selects every
    ''' capacitação, and an empty empresas string selects every company. dataFolha is used
    ''' unchanged, both in the new rows and in the existence check, so it is expected to be day 1 of
    ''' a month.
    ''' </summary>
    Private Sub InserirCapRHEmpresa(numCap As Integer, empresas As String, dataFolha As Date)
        Dim capRhEmp As New CapRhEmpresa()
        Dim sql As New StringBuilder()

        Try
            With sql
                .AppendLine("INSERT INTO CapRhEmpresa (NumCapRh_CapEmp, Empresa_CapEmp, Obra_CapEmp, DataFolha_CapEmp, ContabilizaPagadora_CapEmp, IndicaCalculoIRRF_CapEmp) ")
                ' ContabilizaPagadora is taken from the row of a definitive vacation that covers
                ' dataFolha, read from the vacation's start month. Without such a vacation it
                ' comes from CapacitacaoRH, so a vacation crossing into a new month keeps the
                ' earlier month's setting.
                .AppendLine("SELECT DISTINCT Num_CapRH, Empresa_CapRH, Obra_CapRH, " & MetodosGerais.FormatarDataBD(dataFolha, False) & ", ISNULL(ContabilizaPagadora_CapEmp, ContabilizaPagadora_CapRH), IndicaCalculoIRRF_CapRh FROM CapacitacaoRH ")
                .AppendLine("LEFT JOIN (SELECT NumCapRH_Fer, ContabilizaPagadora_CapEmp")
                .AppendLine("             FROM FERIAS")
                .AppendLine("       INNER JOIN CapRhEmpresa")
                .AppendLine("               ON NumCapRh_CapEmp = NumCapRH_Fer")
                .AppendLine(String.Format("             AND {0} = DataFolha_CapEmp", ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("DataIniFerias_Fer", False)))
                .AppendLine(String.Format("           WHERE {0} BETWEEN DataIniFerias_Fer and DataFimFerias_Fer", MetodosGerais.FormatarDataBD(dataFolha, False)))
                .AppendLine("              AND FeriasDefinit_Fer = 1")
                .AppendLine("          ) Ferias")
                .AppendLine("       ON CapacitacaoRH.Num_CapRH     = Ferias.NumCapRH_Fer")
                .AppendLine("  LEFT JOIN ( ")
                .AppendLine("     SELECT NumCapRh_CapEmp FROM CapRhEmpresa ")
                .AppendLine(" " & vbTab & " WHERE DataFolha_CapEmp = " & MetodosGerais.FormatarDataBD(dataFolha, False))
                .AppendLine(" ) CapRhEmpresa ON CapacitacaoRH.Num_CapRH = CapRhEmpresa.NumCapRh_CapEmp ")
                ' Skipping capacitações that already have a row for dataFolha lets the insert run
                ' repeatedly without creating duplicate month rows.
                .AppendLine(" WHERE CapRhEmpresa.NumCapRh_CapEmp IS NULL ")
                If empresas.Length > 0 Then
                    .AppendLine(String.Format("       AND Empresa_CapRH IN ({0}) ", NormalizarListaNumerica(empresas)))
                End If
                ' Admission is compared with the last day of the month, so someone admitted on day
                ' 20 still gets a row for that month.
                .AppendLine(String.Format("       AND dtAdimissao_CapRH <= {0}", MetodosGerais.FormatarDataBD(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, dataFolha), False)))
                ' A dismissal on or after day 1 of the month still counts as active; an open
                ' dismissal date (NULL) is always active.
                .AppendLine(String.Format("       AND (dtDemissao_CapRH >= {0} Or dtDemissao_CapRH Is NULL) ", MetodosGerais.FormatarDataBD(dataFolha, False)))
                If numCap > 0 Then
                    .AppendLine(String.Format("       AND Num_CapRH = {0}", numCap))
                End If
            End With

            capRhEmp.ExecuteSql(sql.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds a comma-separated list of integers in a canonical form, so that only digits and
    ''' separators reach an IN clause. Nothing or an empty string is returned unchanged. For
    ''' example, " 12,007 ,+3" becomes "12, 7, 3". An item that is empty or not numeric, as in
    ''' "1,,2" or "1,a", raises ArgumentException.
    ''' </summary>
    Private Shared Function NormalizarListaNumerica(lista As String) As String
        If String.IsNullOrEmpty(lista) Then
            Return lista
        End If

        Dim itens As New System.Collections.Generic.List(Of String)()
        For Each item As String In lista.Split(","c)
            Dim valor As Long
            ' The invariant culture and NumberStyles.Integer allow only surrounding spaces and a
            ' leading sign, so thousands separators or decimals are rejected.
            If Not Long.TryParse(item.Trim(), System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture, valor) Then
                Throw New ArgumentException("Lista de códigos inválida.", NameOf(lista))
            End If
            itens.Add(valor.ToString(System.Globalization.CultureInfo.InvariantCulture))
        Next

        Return String.Join(", ", itens)
    End Function

    ''' <summary>
    ''' Public entry point that fills the dataFolha rows for every capacitação of the given
    ''' companies (numCap 0 removes the number filter).
    ''' </summary>
    Public Sub InserirCapRHEmpresaPorEmpresa(empresas As String, dataFolha As Date)
        Try
            InserirCapRHEmpresa(0, empresas, dataFolha)
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
