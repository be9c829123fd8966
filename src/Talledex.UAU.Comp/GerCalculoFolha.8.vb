' Builds SQL text for payroll and RAIS queries, wraps single-row persistence for CalculoMes and
' ProvDescCalcMes, and decides whether an employee gets the 13th-salary advance. The SQL builders
' only return strings: callers run them, and any numbers, dates or lists are pasted into the text
' as-is, so they must already be valid SQL literals. The persistence methods each create a fresh
' CalculoMes or ProvDescCalcMes object per call, and the query methods return that object loaded
' with the matching rows. CalculaAntecipacao13Salario combines several avo-loss counters declared
' elsewhere in the partial class into a single 0 or 1 result.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data
Imports System.Runtime
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Repositorio.Alias
Imports Talledex.UAU.Repositorio.Collection
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.ADO
Imports System.Text.RegularExpressions
Imports Microsoft.VisualBasic.CompilerServices
Partial Public Class GerCalculoFolha

#Region "Constantes"
    ' Repeat of DEZEMBRO in GerCalculoFolha.19.vb.
#If False Then
    ''' <summary>
    ''' The block is under #If False, so it is never compiled; DEZEMBRO used in
    ''' CalculaAntecipacao13Salario resolves to the member declared in the other part of this
    ''' partial class, and enabling this would declare the name twice.
    ''' </summary>
    Private Const DEZEMBRO As Integer = 12
#End If
#End Region
#Region "Métodos Private"

#End Region
#Region "Métodos Public"

    ' Retorna a consulta SQL para buscar a funcao, o cargo e o departamento do ultimo calculo
    ' Assim os dados da funcao que está de férias, recebeu 13, etc, será do ultimo calculo
    Public Function RetornarSQLTempFuncaoCargoDepartamento(ByVal blnRetornaDescricao As Boolean, ByVal dtmDataIni As DateTime, ByVal dtmDataFin As DateTime) As String

        Dim stSQL As String

        Try
            ' The fragment opens with a LEFT JOIN and ends with "ON ... = Num_CapRh", so it is
            ' only valid when appended after a FROM clause whose source exposes a Num_CapRh
            ' column; it yields one ULTIMAFUNCAO row per NumCapRH_Cal.
            stSQL = "  LEFT JOIN(SELECT MAX(ISNULL(NumFunc_Cal,0)) AS NumFunc_Cal, 
                  MAX(CodCargo_Cal) AS CodCargo_Cal, 
                  MAX(CodDep_Cal) AS CodDep_Cal, 
                  MAX(DataCad_Cal)AS DataCad_Cal, 
"
            ' The description columns each end in a comma, and NumCapRH_Cal is always emitted
            ' last, so the select list stays well formed whether or not they are included.
            If blnRetornaDescricao = True Then
                stSQL = stSQL & "
                  MAX(Cargos.Descr_cad) AS desCargo, 
                  MAX(Departamentos.Descr_cad) as UltimaDescr_Depto, 
                  MAX(Funcao.Descricao_Func) AS DesFuncao, 
"
            End If

            ' Five of the six sources are filtered only by the month and year of dtmDataFin;
            ' dtmDataIni matters only to the Rescisao branch. UNION removes identical rows across
            ' sources, and the merged columns take the Calculo names (CodCargo_Cal, DataCad_Cal,
            ' ...).
            stSQL = stSQL & "
                  NumCapRH_Cal
           FROM (
                SELECT * 
                FROM ( 
                      SELECT CodCargo_Cal, NumFunc_Cal, NumCapRH_Cal,CodDep_Cal, DataCad_Cal 
                      FROM  Calculo 
                      WHERE  MONTH(DataFolha_Cal) = " & Month(dtmDataFin) & " AND YEAR(DataFolha_Cal) = " & Year(dtmDataFin) & "
                      UNION 
                      SELECT CodCargo_Calm, NumFunc_Calm, NumCapRH_Calm, CodDep_Calm, DataCad_Calm 
                      FROM CalculoMes 
                      WHERE  MONTH(DataFolha_Calm) = " & Month(dtmDataFin) & " AND YEAR(DataFolha_Calm) = " & Year(dtmDataFin) & "
                      UNION 
                      SELECT CodCargo_AdQ, NumFunc_AdQ, NumCapRH_AdQ, CodDep_AdQ, DataCad_AdQ 
                      FROM AdiantamentoQuinz 
                      WHERE MONTH(DataFolha_AdQ) = " & Month(dtmDataFin) & " AND YEAR(DataFolha_AdQ) = " & Year(dtmDataFin) & "
                      UNION 
"

            ' Rescisao is filtered by DataSefip_Res across the whole dtmDataIni to dtmDataFin
            ' range, unlike the month and year test used by the other sources.
            stSQL = stSQL & "
                      SELECT CodCargo_Fer, NumFunc_Fer, NumCapRH_Fer, CodDep_Fer, DataCad_Fer 
                      FROM Ferias 
                      WHERE MONTH(DataCad_Fer) = " & Month(dtmDataFin) & " AND YEAR(DataCad_Fer) = " & Year(dtmDataFin) & "
                      UNION 
                      SELECT CodCargo_DTer, NumFunc_DTer, NumCapRH_DTer, CodDep_DTer, DataCad_Dter 
                      FROM DecimoTerceiro 
                      WHERE MONTH(DataFolha_DTer) = " & Month(dtmDataFin) & " AND YEAR(DataFolha_DTer) = " & Year(dtmDataFin) & "
                      UNION 
                      SELECT CodCargo_Res, NumFunc_Res, NumCapRH_Res, CodDep_Res, DataCad_Res 
                      FROM Rescisao 
                      WHERE DataSefip_Res BETWEEN " & MetodosGerais.FormatarDataBD(dtmDataIni, False) & " AND " & MetodosGerais.FormatarDataBD(dtmDataFin, False) & "
                ) AS CARGO_FUNC_DEP 
"

            ' Repeats the same six-way union to find each employee's latest DataCad. The join
            ' keeps only rows with that date, so a later Ferias entry overrides an earlier Calculo
            ' entry for cargo, function and department. Both unions must stay in step when a
            ' source is added or changed.
            stSQL = stSQL & "
                 INNER JOIN 
                 ( 
                   SELECT NumCapRH_Cal AS MAX_NumCapRH, MAX(DataCad_Cal) AS MAX_DataCad 
                   FROM ( 
                      SELECT CodCargo_Cal, NumFunc_Cal, NumCapRH_Cal,CodDep_Cal, DataCad_Cal 
                      FROM  Calculo 
                      WHERE  MONTH(DataFolha_Cal) = " & Month(dtmDataFin) & " AND YEAR(DataFolha_Cal) = " & Year(dtmDataFin) & "
                      UNION 
                      SELECT CodCargo_Calm, NumFunc_Calm, NumCapRH_Calm, CodDep_Calm, DataCad_Calm 
                      FROM CalculoMes 
                      WHERE  MONTH(DataFolha_Calm) = " & Month(dtmDataFin) & " AND YEAR(DataFolha_Calm) = " & Year(dtmDataFin) & "
                      UNION 
                      SELECT CodCargo_AdQ, NumFunc_AdQ, NumCapRH_AdQ, CodDep_AdQ, DataCad_AdQ 
                      FROM AdiantamentoQuinz 
                      WHERE MONTH(DataFolha_AdQ) = " & Month(dtmDataFin) & " AND YEAR(DataFolha_AdQ) = " & Year(dtmDataFin) & "
                      UNION 
"
            stSQL = stSQL & "
                      SELECT CodCargo_Fer, NumFunc_Fer, NumCapRH_Fer, CodDep_Fer, DataCad_Fer 
                      FROM Ferias 
                      WHERE MONTH(DataCad_Fer) = " & Month(dtmDataFin) & " AND YEAR(DataCad_Fer) = " & Year(dtmDataFin) & "
                      UNION 
                      SELECT CodCargo_DTer, NumFunc_DTer, NumCapRH_DTer, CodDep_DTer, DataCad_Dter 
                      FROM DecimoTerceiro 
                      WHERE MONTH(DataFolha_DTer) = " & Month(dtmDataFin) & " AND YEAR(DataFolha_DTer) = " & Year(dtmDataFin) & "
                      UNION 
                      SELECT CodCargo_Res, NumFunc_Res, NumCapRH_Res, CodDep_Res, DataCad_Res 
                      FROM Rescisao 
                      WHERE DataSefip_Res BETWEEN " & MetodosGerais.FormatarDataBD(dtmDataIni, False) & " AND " & MetodosGerais.FormatarDataBD(dtmDataFin, False) & "
                   ) AS MAXDATE 
"

            ' If two sources share the same latest DataCad for one employee, several rows survive
            ' this join; the outer GROUP BY and MAX then take the largest value of each column
            ' independently.
            stSQL = stSQL & "
                   GROUP BY NumCapRH_Cal 
                 ) AS MAX_DATE_TOTAL 
                 ON NumCapRH_Cal = MAX_DATE_TOTAL.MAX_NumCapRH AND DataCad_Cal = MAX_DATE_TOTAL.MAX_DataCad 
           ) AS TAB
"

            ' These joins are added only together with the description columns, which reference
            ' Funcao, Cargos and Departamentos; emitting one without the other breaks the SQL.
            If blnRetornaDescricao = True Then
                stSQL = stSQL & "
           LEFT JOIN Funcao 
                 ON Funcao.Num_Func          = TAB.NumFunc_Cal 
           LEFT JOIN Cargos 
                 ON Cargos.Cod_cad           = TAB.CodCargo_Cal 
           LEFT JOIN Departamentos 
                 ON Departamentos.Cod_cad    = TAB.CodDep_Cal 
"
            End If

            ' Grouping by TAB.NumCapRH_Cal collapses any remaining ties to one row per employee,
            ' which keeps the LEFT JOIN from multiplying the caller's rows.
            stSQL &= "
           GROUP BY TAB.NumCapRH_Cal 
        ) AS ULTIMAFUNCAO
        ON ULTIMAFUNCAO.NumCapRH_Cal = Num_CapRh
"
            Return stSQL

        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Buscar valores de Provento e desconto para RAIS
    ''' </summary>
    ''' <remarks></remarks>
    Public Function RAIS_BuscarDadosContribuicoes(ByVal lngNumCapRH As Integer,
                                                  ByVal dblCodProvDesc As Integer,
                                                  ByVal intAnoRef As Integer,
                                                  ByVal strEmpCont As String,
                                                  ByVal strObraCont As String,
                                                  ByVal strsCapRHEmpresaReal As String) As String
        Dim sSql As String
        Try
            ' Adds up one provento/desconto code for one employee and year across payroll,
            ' termination and 13th-salary items. strsCapRHEmpresaReal is pasted in as a table name
            ' and must have NumCapRH_temp, DataFolha_temp, Empresa_temp and Obra_temp. strEmpCont
            ' must be a SQL literal, and strObraCont a comma list usable inside IN().
            sSql = "SELECT SUM(Valor_PDC)  AS Valor_PDC 
FROM   ( 
           SELECT ISNULL(Valor_PDC, 0) AS Valor_PDC 
           FROM   ProvDescCalc 
                  INNER JOIN " & strsCapRHEmpresaReal & "
                          ON " & strsCapRHEmpresaReal & ".NumCapRH_temp = ProvDescCalc.NumCapRH_PDC 
                         AND " & strsCapRHEmpresaReal & ".DataFolha_temp = ProvDescCalc.DataFolha_PDC 
           WHERE  CodProvDesc_PDC = " & dblCodProvDesc & "
                  AND YEAR(DataFolha_PDC) = " & intAnoRef & "
                  AND Empresa_temp = " & strEmpCont & "
                  AND Obra_temp IN (" & strObraCont & ")
                  AND NumCapRH_PDC = " & lngNumCapRH & "
"
            ' Termination items count only when NumReintegracao_Res is NULL. The temp table is
            ' matched on the first day of the termination month: DAY(d)-1 days are subtracted (day
            ' 17 minus 16 gives day 1), and style 126 truncated to 10 characters drops the time
            ' before the cast.
            sSql = sSql & "           UNION ALL 
           SELECT ISNULL(Valor_PdRes, 0)  AS ValorPDC
           FROM   ProvDescRescisao
                  INNER JOIN Rescisao
                          ON Rescisao.NumCapRH_Res = ProvDescRescisao.NumCapRH_PdRes
                         AND Rescisao.Num_Res = ProvDescRescisao.NumRes_PdRes 
                         AND Rescisao.NumReintegracao_Res IS NULL 
                  INNER JOIN " & strsCapRHEmpresaReal & "
                          ON " & strsCapRHEmpresaReal & ".NumCapRH_temp  = NumCapRH_Res
                         AND " & strsCapRHEmpresaReal & ".DataFolha_temp = CAST(CONVERT(CHAR(10),DATEADD(DAY,-(DAY(Rescisao.DataRescisao_Res)-1),Rescisao.DataRescisao_Res)  ,126) AS DATETIME)
           WHERE  CodProvDesc_PdRes = " & dblCodProvDesc & "
                  AND YEAR(DataRescisao_Res)  = " & intAnoRef & "
                  AND Empresa_temp            = " & strEmpCont & "
                  AND Obra_temp               IN (" & strObraCont & ")
                  AND NumCapRH_PdRes          = " & lngNumCapRH & "
"
            ' UNION ALL keeps equal amounts from different sources so that each one is summed.
            ' ISNULL zeroes null items, but SUM over no rows at all still returns NULL.
            sSql = sSql & "           UNION ALL 
           SELECT ISNULL(Valor_PDDTer,0) AS ValorPDC 
           FROM   DecimoTerceiro 
                  INNER JOIN ProvDescDTer 
                          ON  NumCapRH_PDDTer = NumCapRH_DTer 
                         AND DataFolha_PDDTer = DataFolha_DTer
                  INNER JOIN " & strsCapRHEmpresaReal & "
                          ON " & strsCapRHEmpresaReal & ".NumCapRH_temp  = NumCapRH_DTer 
                         AND " & strsCapRHEmpresaReal & ".DataFolha_temp = DataFolha_PDDTer
           WHERE  CodProvDesc_PDDTer = " & dblCodProvDesc & "
                  AND YEAR(DataFolha_PDDTer) = " & intAnoRef & "
                  AND Empresa_temp = " & strEmpCont & "
                  AND Obra_temp IN (" & strObraCont & ")
                  AND NumCapRH_DTer = " & lngNumCapRH & "
       )AS TAB"
            Return sSql

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Returns SQL listing 13th-salary FGTS-taxable values by month for one employee, company and
    ''' obra list. blnDiferenca switches to January rows of the following year; otherwise the base
    ''' year is used.
    ''' </summary>
    Public Function RAIS_BuscarDecimoTerceiroSal(ByVal dblNumCapRH As Integer,
                                             ByVal strAnoBase As String,
                                             ByVal strEmpresaDT As String,
                                             ByVal strObraDT As String,
                                             ByVal strsCapRHEmpresaReal As String,
                                             Optional ByVal blnDiferenca As Boolean = False) As String

        Dim sSql As String
        Dim dblAnoRef As Double
        Dim objProv As New EnProventoDesconto

        Try
            dblAnoRef = Convert.ToDouble(strAnoBase)
            sSql = ""
            If blnDiferenca Then
                ' The temp table is reduced to distinct employee/company/obra triples and joined
                ' without DataFolha_temp, so any pairing the employee has there qualifies. The
                ' ObraFiscal join also requires that company/obra pair to exist there.
                sSql = "     SELECT NumCapRH_Dter
           ,MONTH(DataFolha_Dter) AS MesDecTerc
           ,ValTribFgts_Dter
      FROM DecimoTerceiro
INNER JOIN (SELECT DISTINCT NumCapRH_temp,Empresa_temp, Obra_temp
              FROM " & strsCapRHEmpresaReal & ")tab
        ON tab.NumCapRH_temp     = DecimoTerceiro.NumCapRH_DTer
INNER JOIN ObraFiscal of1
        ON of1.Empresa_ofisc     = tab.Empresa_temp
       AND of1.Obra_ofisc        = tab.Obra_temp
     WHERE tab.Empresa_temp      = " & strEmpresaDT & "
       AND tab.Obra_temp         IN (" & strObraDT & ")
       AND NumCapRH_DTer         = " & dblNumCapRH & "
       AND YEAR(DataFolha_DTer)  = " & (dblAnoRef + 1) & "
       AND MONTH(DataFolha_Dter) = 1
  ORDER BY MONTH(DataFolha_DTer)"
            Else
                ' Taken in this mode only for months after January of the base year; the January
                ' values are read by the blnDiferenca branch as the next year's January instead.
                ' Here the temp table must match DataFolha exactly.
                sSql = "SELECT valor.NumCapRH_Dter 
      ,valor.MesDecTerc 
      ,SUM(valor.ValTribFgts_Dter)ValTribFgts_Dter 
  FROM( SELECT NumCapRH_Dter
              ,MONTH(DataFolha_Dter) AS MesDecTerc
              ,ValTribFgts_Dter
          FROM DecimoTerceiro
    INNER JOIN " & strsCapRHEmpresaReal & "
            ON NumCapRH_temp         = DecimoTerceiro.NumCapRH_DTer
           AND DataFolha_temp        = DataFolha_DTer
    INNER JOIN ObraFiscal of1
            ON of1.Empresa_ofisc     = Empresa_temp
           AND of1.Obra_ofisc        = Obra_temp
         WHERE Empresa_temp          = " & strEmpresaDT & "
           AND Obra_temp             IN (" & strObraDT & ")
           AND NumCapRH_DTer         = " & dblNumCapRH & "
           AND YEAR(DataFolha_DTer)  = " & dblAnoRef & "
           AND MONTH(DataFolha_Dter) > 1
    UNION ALL
"


                ' Adds first-installment 13th-salary amounts paid with definitive vacations, for
                ' the code from EnProventoDesconto.PrimeiraParcela13SalFolha. The year comes from
                ' DataFolha_PDFer but the month from DataPgto_Fer, and the outer GROUP BY merges
                ' these with DecimoTerceiro values of the same month.
                sSql = sSql & "        SELECT NumCapRH_Fer
              ,MONTH(DataPgto_Fer) AS MesDecTerc
              ,ProvDescFerias.Valor_PDFer AS ValTribFgts_Dter
          FROM Ferias
    INNER JOIN ProvDescFerias
            ON NumCapRH_PDFer            = NumCapRH_Fer
           AND NumFer_PDFer              = NumFer_Fer
           AND DataAnoAq_PDFer           = DataAnoAq_Fer 
    INNER JOIN " & strsCapRHEmpresaReal & "
            ON NumCapRH_temp             = Ferias.NumCapRH_Fer
           AND DataFolha_temp            = DataFolha_PDFer
         WHERE NumCapRH_Fer              = " & dblNumCapRH & "
           AND Empresa_temp              = " & strEmpresaDT & "
           AND Obra_temp                 IN (" & strObraDT & ")
           AND FeriasDefinit_Fer         = 1
           AND CodProvDesc_PDFer         = " & objProv.PrimeiraParcela13SalFolha.Codigo & "
           AND YEAR(DataFolha_PDFer)     =  " & dblAnoRef & ")valor
      GROUP BY valor.NumCapRH_DTer
              ,valor.MesDecTerc
      ORDER BY MesDecTerc"
            End If

            Return sSql

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Each CalculoMes persistence call uses a new CalculoMes object and passes the info object
    ''' straight through; exceptions reach the caller unchanged.
    ''' </summary>
    Public Sub InserirCalculoMes(infoCalc As CalculoMesInfo)
        Dim obj As New CalculoMes()
        Try
            obj.Insert(infoCalc)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Public Sub AlterarCalculoMes(infoCalc As CalculoMesInfo)
        Dim obj As New CalculoMes()
        Try
            obj.Alter(infoCalc)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Public Sub ExcluirCalculoMes(infoCalc As CalculoMesInfo)
        Dim obj As New CalculoMes()
        Try
            obj.Delete(infoCalc)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Upsert keyed on code, payroll date and employee: it loads by primary key and alters when a
    ''' row exists, otherwise inserts. InserirProvDescCalcMes below always inserts, with no
    ''' existence check.
    ''' </summary>
    Public Sub InserindoProvDescCalcMes(infoProvDesc As ProvDescCalcMesInfo)
        Dim obj As New ProvDescCalcMes()
        Try
            ' The key argument order here is CodProvDesc, DataFolha, NumCapRH and must follow what
            ' LoadByPrimaryKey expects.
            obj.LoadByPrimaryKey(infoProvDesc.CodProvDesc_PDCM, infoProvDesc.DataFolha_PDCM, infoProvDesc.NumCapRH_PDCM)
            If (obj.RowCount > 0) Then
                obj.Alter(infoProvDesc)
            Else
                obj.Insert(infoProvDesc)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Public Sub InserirProvDescCalcMes(infoProvDesc As ProvDescCalcMesInfo)
        Dim obj As New ProvDescCalcMes()
        Try
            obj.Insert(infoProvDesc)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub AlterarProvDescCalcMes(infoProvDesc As ProvDescCalcMesInfo)
        Dim obj As New ProvDescCalcMes()
        Try
            obj.Alter(infoProvDesc)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Public Sub ExcluirProvDescCalcMes(infoProvDesc As ProvDescCalcMesInfo)
        Dim obj As New ProvDescCalcMes()
        Try
            obj.Delete(infoProvDesc)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Conditions are combined with AND, and the returned object holds the loaded rows for the
    ''' caller to iterate.
    ''' </summary>
    Public Function ConsultaProvDescCalcMes(numCapRH As Integer, dataFolha As Date, Optional codProvDesc As Integer = 0) As ProvDescCalcMes
        Dim obj As New ProvDescCalcMes()
        Try
            With obj
                .Where.NumCapRH_PDCM.Value = numCapRH
                .Where.DataFolha_PDCM.Value = dataFolha
                ' A codProvDesc of zero or less adds no code filter, so every code for that
                ' employee and payroll date is returned.
                If (codProvDesc > 0) Then
                    .Where.CodProvDesc_PDCM.Value = codProvDesc
                End If
            End With
            obj.Query.Load("AND")
            Return obj
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Uses the Between operator on DataFolha_PDCM with dataInicial and dataFinal as the two
    ''' bounds.
    ''' </summary>
    Public Function ConsultaProvDescCalcMesNoPeriodo(numCapRH As Integer, dataInicial As Date, dataFinal As Date) As ProvDescCalcMes
        Dim obj As New ProvDescCalcMes()
        Try
            With obj
                .Where.NumCapRH_PDCM.Value = numCapRH
                .Where.DataFolha_PDCM.BetweenBeginValue = dataInicial
                .Where.DataFolha_PDCM.BetweenEndValue = dataFinal
                .Where.DataFolha_PDCM.Operator = WhereParameter.Operand.Between
            End With
            obj.Query.Load("AND")
            Return obj
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Despite the parameter name, dataFinal is a lower bound here: rows dated on or after it are
    ''' returned.
    ''' </summary>
    Public Function ConsultaProvDescCalcMesDataSuperior(numCapRH As Integer, dataFinal As Date) As ProvDescCalcMes
        Dim obj As New ProvDescCalcMes()
        Try
            With obj
                .Where.NumCapRH_PDCM.Value = numCapRH
                .Where.DataFolha_PDCM.Operator = WhereParameter.Operand.GreaterThanOrEqual
                .Where.DataFolha_PDCM.Value = dataFinal
            End With
            obj.Query.Load("AND")
            Return obj
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Filters only by code. With codProvDesc zero or less, no condition is set at all before Load.
    ''' </summary>
    Public Function ConsultaProvDescCalcMesPorCodigo(codProvDesc As Integer) As ProvDescCalcMes
        Dim obj As New ProvDescCalcMes()
        Try
            With obj
                ' The With block only sets the optional code filter; nothing else narrows the
                ' query.
                If (codProvDesc > 0) Then
                    .Where.CodProvDesc_PDCM.Value = codProvDesc
                End If
            End With
            obj.Query.Load("AND")
            Return obj
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns 1 when the employee keeps the right to the 13th-salary advance in the month of
    ''' mesCalculo, or 0 otherwise. The result is a flag, not an amount.
    ''' </summary>
    Public Function CalculaAntecipacao13Salario(numCapRH As Integer, mesCalculo As Date, rubricaFaltas As Integer) As Double
        Dim objMoti As New GerMotivoLic
        Dim objProv As New EnProventoDesconto
        Try
            ' December always returns 0, before any absence lookup runs.
            If (mesCalculo.Month = DEZEMBRO) Then
                Return 0 'Funcionário não terá direto a antecipação de 13º qdo o mes for dezembro
            End If
            ' Every avo count below covers the period from mesCalculo up to the month end returned
            ' by RetornaInicioFimMes with FinalMes.
            Dim dataFinalMes As Date = MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, mesCalculo)
            Dim qtdeAvosAcidenteTrab As Integer = RetornarQtdeAvos13PerdidosPorAfastamentoNoPeriodo(numCapRH, mesCalculo, dataFinalMes, objMoti.RetornaNumMotivoAfastamentoPorAcidenteTrab)
            Dim qtdeAvosDoente As Integer = RetornarQtdeAvos13PerdidosPorAfastamentoNoPeriodo(numCapRH, mesCalculo, dataFinalMes, objMoti.RetornaNumMotivoAfastamentoPorDoenca)
            Dim qtdeAvosLicMaternidade As Integer = RetornarQtdeAvos13PerdidosPorLicMaternidade(numCapRH, mesCalculo, dataFinalMes, objMoti.RetornaLicencasMaternidade)
            ' Other motives are found by passing the accident, sickness and maternity codes joined
            ' with ", " to RetornaNumMotivoAfastamentoPorOutrosMotivos, so those three leaves are
            ' counted only once.
            Dim qtdeAvosOutrosMotivos As Integer = RetornarQtdeAvos13PerdidosPorAfastamentoNoPeriodo(numCapRH, mesCalculo, dataFinalMes, objMoti.RetornaNumMotivoAfastamentoPorOutrosMotivos(objMoti.RetornaNumMotivoAfastamentoPorAcidenteTrab & ", " & objMoti.RetornaNumMotivoAfastamentoPorDoenca & ", " & objMoti.RetornaLicencasMaternidade))

            ' Absences are counted through the rubricaFaltas code and returned as a Double, so a
            ' fractional avo also counts as a loss.
            Dim qtdeAvosFaltasAnterior13S As Double = RetornarQtdeAvos13PerdidosPorFaltaNoPeriodo(numCapRH, mesCalculo, dataFinalMes, rubricaFaltas, dataFinalMes, True, True)

            ' Example: 0 accident, 1 sickness, 0 maternity, 0 other and 0 absence avos add up to
            ' 1, which is greater than 0, so the result is 0.
            If (qtdeAvosAcidenteTrab + qtdeAvosDoente + qtdeAvosLicMaternidade + qtdeAvosOutrosMotivos + qtdeAvosFaltasAnterior13S > 0) Then
                Return 0 'A perda de 1 avo ja identifica que não haverá adiantamento
            End If
            ' Reached only outside December with no avo lost to any leave or absence in the
            ' period.
            Return 1

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Métodos da Interface"

#End Region

End Class
