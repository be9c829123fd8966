' Builds and runs SQL over an employee's work-contract agreements (suspension or working-hour
' reduction), saves and deletes them after a permission check, and computes prorated compensation
' and the days and value of post-agreement stability paid at rescission. Most queries embed the
' same effective-end-date expression from RetornaRegraDataFinalAcordo, and every list or code
' parameter that goes into a number-only list is passed through ListaNumerica first. Two instance
' fields carry state between calls. ListAjudaFuncionario caches compensation per employee until
' LimparListaAjudaCompensatoriaFuncionario resets it. ListEstabilidadefuncionario holds the
' periods already taken while RetornaTotalDiaseValorEstabilidadeProvisoriaMP936 places a stability
' window after each agreement.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports UAUADODB


''' <summary>
''' The class is exposed to COM clients. Optional parameters and Date defaults carry the empty
''' values those callers send.
''' </summary>
<ComClass()>
Public Class GerCapRhAcordoContratoTrabalho
    Implements IDisposable
    ''' <summary>
    ''' Nothing means "not loaded yet", and ConsultarAjudaCompensatoriaFuncionario then queries the
    ''' database. An empty list means it was loaded and found no rows, and every lookup returns 0
    ''' until the field is set back to Nothing.
    ''' </summary>
    Private ListAjudaFuncionario As System.Collections.Generic.List(Of DTOAjudaCompensatoriaFuncionario)
    ''' <summary>
    ''' Periods already occupied, either by agreements or by stability windows registered earlier.
    ''' It is replaced at the start of each stability calculation and grows as
    ''' VerificaPeridoDoAcordosEPagtoEstabilidade registers free windows.
    ''' </summary>
    Private ListEstabilidadefuncionario As New List(Of MP936EstabilidadeFuncionarioDto)
#Region "Constantes"

    ''' <summary>
    ''' Fixed day limits and date bounds are returned by functions so callers read a single value.
    ''' Changing one changes every comparison made against it.
    ''' </summary>
    Public Function MP_936_DiasAcordoSuspensaoReducao() As Short
        Return 240
    End Function

    Public Function MP_1045_DiasAcordoSuspensaoReducao() As Short
        Return 120
    End Function

    Public Function MP_1045_DataInicio() As Date '' 28.04.2021
        Return New Date(2021, 4, 28)
    End Function

    Public Function MP_1045_DataTérmino() As Date '' 25.08.2021
        Return New Date(2021, 8, 25)
    End Function

    ''' <summary>
    ''' These two functions return the start and end of a date range. Both are fixed values and
    ''' neither is read anywhere in this class.
    ''' </summary>
    Public Function MP_DataInicioSemPermissaoDeAcordo() As Date
        Return New Date(2021, 1, 1)
    End Function

    Public Function MP_DataTerminoSemPermissaoDeAcordo() As Date
        Return New Date(2021, 4, 27)
    End Function

#End Region
#Region "Consulta"

    ''' <summary>
    ''' Returns the repository even when the key matches nothing, in which case RowCount is 0.
    ''' GravarAcordosMp relies on that to choose between insert and update.
    ''' </summary>
    Public Function ConsultarAcordoContratoTrabalhoPorChave(ByVal numeroAcordo As Integer) As CapRhAcordoContratoTrabalho
        Dim oRep As New CapRhAcordoContratoTrabalho
        Try
            oRep.LoadByPrimaryKey(numeroAcordo)
            Return oRep
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads the highest agreement number (top 1 in descending order) and adds one. For example, a
    ''' stored maximum of 57 gives 58. An empty table gives 1.
    ''' </summary>
    Public Function RetornaProximoNumeroAcordoContratoTrabalho() As Integer
        Dim oCapRhAcordoRep As New CapRhAcordoContratoTrabalho
        Try
            oCapRhAcordoRep.Query.Top = 1
            oCapRhAcordoRep.Query.AddOrderBy(oCapRhAcordoRep.ColumnNames.Num_CapRhACT, WhereParameter.Dir.DESC)
            oCapRhAcordoRep.Query.Load("AND")
            If oCapRhAcordoRep.RowCount > 0 Then
                Return oCapRhAcordoRep.Num_CapRhACT + 1
            Else
                Return 1
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds a single SELECT whose WHERE clause is assembled incrementally. Every Optional
    ''' parameter left at its default adds no filter, so a call with no arguments returns all
    ''' agreements of all employees.
    ''' </summary>
    Public Function ConsultaAcordosMP(Optional ByVal empObraSel As String = "", _
                                      Optional ByVal funcionarios As String = "", _
                                      Optional ByVal SomenteGerados As Boolean = False, _
                                      Optional ByVal somenteNaoGerados As Boolean = False, _
                                      Optional ByVal tipoAdesao As String = "", _
                                      Optional ByVal usrLogin As String = "", _
                                      Optional ByVal acordoCancelado As Boolean = False, _
                                      Optional ByVal acordoInterrompido As Boolean = False) As Recordset
        Dim oCapRhAcordoRep As New CapRhAcordoContratoTrabalho
        Dim qr As New System.Text.StringBuilder()
        ' The first condition appended uses "WHERE " and every later one uses "AND ". Each branch
        ' that adds a condition must switch filtro, or the next one would start a second WHERE.
        Dim filtro As String = "WHERE "
        Try
            With qr
                .AppendLine("SELECT Anexo_CapRhACT, cod_pes, nome_pes, MatFunc_CapRh, Num_CapRhACT, TipoAdesao_CapRhACT, Status_CapRhACT, ")
                .AppendLine(" Modalidade_CapRhACT, DataComunicado_CapRhACT, DataInicioAcordo_CapRhACT, DataFinalAcordo_CapRhACT, AjudaCompensatoria_CapRhACT,")
                .AppendLine(" PorcAjudaCompensatoria_CapRhACT, PorcReducaoCargaHoraria_CapRhACT, DataInterrupcao_CapRhACT, DataCancelamento_CapRhACT,")
                .AppendLine(" DataGeracaoBEM_CapRhACT, NomeArquivo_CapRhACT, Empresa_CapRhACT,  Desc_emp, Obra_CapRhACT, descr_obr, NumCapRh_CapRhACT,  PesFis.sexo_pf ")
                ' The fragment starts with a comma, so appending it after the column list adds the
                ' computed DataFinal column.
                .AppendLine(RetornaRegraDataFinalAcordo)
                .AppendLine("FROM CapRhAcordoContratoTrabalho")
                ' Only CapacitacaoRH rows flagged as employees (Funcionario_CapRH = 1) are joined.
                .AppendLine("	INNER JOIN CapacitacaoRH ON NumCapRh_CapRhACT = Num_CapRH AND Funcionario_CapRH = 1 ")
                .AppendLine("	INNER JOIN Pessoas ON CodPes_CapRH = cod_pes")
                .AppendLine("	INNER JOIN Empresas ON Empresa_CapRhACT = Codigo_emp")
                .AppendLine("	INNER JOIN Obras ON Empresa_CapRhACT = Empresa_obr AND Obra_CapRhACT = cod_obr")
                ' When a login is given, rows are limited to companies and works linked to that
                ' user whose work status is below 1 or equal to 3. Single quotes are doubled so
                ' the login stays inside its SQL literal.
                If usrLogin <> "" Then
                    .AppendLine("   INNER JOIN ObrUsr ON Empresas.Codigo_emp = ObrUsr.emp_uo AND Obras.Cod_Obr = ObrUsr.Obr_uo")
                    .AppendLine(String.Format("   AND ObrUsr.usr_uo = '{0}' AND (Obras.status_obr < 1 OR Obras.status_obr = 3)", usrLogin.Replace("'", "''")))
                End If
                .AppendLine("	INNER JOIN PesFis ON  PesFis.cod_pf = Pessoas.cod_pes ")
                ' The comma-separated company/work selection is expanded by the database function
                ' fn_ListEmpObr and joined on the employee's company and work.
                If empObraSel <> "" Then
                    .AppendLine(String.Format("	INNER JOIN (SELECT * FROM fn_ListEmpObr('{0}', ',')) EmpObr  ON CapacitacaoRH.Empresa_CapRH = EmpObr.Empresa And CapacitacaoRH.Obra_CapRH = EmpObr.Obra ", empObraSel.Replace("'", "''")))
                End If
                If funcionarios <> "" Then
                    .AppendLine(String.Format("WHERE CapacitacaoRH.Num_CapRH IN({0})", ListaNumerica(funcionarios)))
                    filtro = "AND "
                End If
                ' If both flags are set, SomenteGerados wins and somenteNaoGerados is ignored.
                If SomenteGerados Then
                    .AppendLine(String.Format("{0} DataGeracaoBEM_CapRhACT IS NOT NULL", filtro))
                    filtro = "AND "
                Else
                    If somenteNaoGerados Then
                        .AppendLine(String.Format("{0} DataGeracaoBEM_CapRhACT IS NULL", filtro))
                        filtro = "AND "
                    End If
                End If

                If tipoAdesao <> "" Then
                    .AppendLine(String.Format("{0} TipoAdesao_CapRhACT IN({1})", filtro, ListaNumerica(tipoAdesao)))
                    filtro = "AND "
                End If

                ' Likewise, acordoCancelado takes precedence over acordoInterrompido. These are
                ' the last conditions, so filtro is not updated after them.
                If acordoCancelado Then
                    .AppendLine(String.Format("{0} DataCancelamento_CapRhACT IS NOT NULL", filtro))
                Else
                    If acordoInterrompido Then
                        .AppendLine(String.Format("{0} DataInterrupcao_CapRhACT IS NOT NULL", filtro))
                    End If
                End If
            End With
            Return oCapRhAcordoRep.LoadSqlRecordset(qr.ToString, Nothing, CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns every agreement of one employee, ordered by planned final date with the latest
    ''' first. Cancellation and interruption dates are not considered in that order.
    ''' </summary>
    Public Function ConsultaAcordosMP936PorFuncionario(ByVal funcionario As Integer) As CapRhAcordoContratoTrabalho
        Dim oCapRhAcordoRep As New CapRhAcordoContratoTrabalho
        Try
            With oCapRhAcordoRep
                .Where.NumCapRh_CapRhACT.Operator = WhereParameter.Operand.Equal
                .Where.NumCapRh_CapRhACT.Value = funcionario
                .Query.AddOrderBy(.ColumnNames.DataFinalAcordo_CapRhACT, WhereParameter.Dir.DESC)
                .Query.Load("AND")
                Return oCapRhAcordoRep
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Selects one employee's agreements that touch a date or a month range. The effective end date
    ''' is computed by RetornaRegraDataFinalAcordo, both as a selected column and as an expression
    ''' inside the WHERE clause.
    ''' </summary>
    Public Function ConsultaAcordoMpPorFunconarioMes(ByVal numCapRh As Integer, _
                                            ByVal dataInicio As Date, _
                                            Optional ByVal dataTermino As Date = Nothing, _
                                            Optional ByVal AtivosInterrompidos As Boolean = False, _
                                            Optional ByVal tipoAdesao As String = "", _
                                            Optional ByVal blnPorMes As Boolean = False, _
                                            Optional ByVal empresa As String = "") As Recordset
        Dim oCapRhAcordoRep As New CapRhAcordoContratoTrabalho
        Dim qr As New System.Text.StringBuilder
        Try
            With qr
                Dim vRegraDataFinalAcordo = RetornaRegraDataFinalAcordo()
                .AppendLine(String.Format("SELECT * {0} FROM CapRhAcordoContratoTrabalho ", vRegraDataFinalAcordo))
                .AppendLine(String.Format("WHERE NumCapRh_CapRhACT = {0}", numCapRh))
                If Not String.IsNullOrEmpty(empresa) Then
                    .AppendLine(String.Format("AND Empresa_CapRhACT = {0}", ListaNumerica(empresa)))
                End If
                ' Removing the alias and the leading comma turns the select-list fragment into a
                ' bare CASE expression that can be used inside the WHERE conditions below.
                vRegraDataFinalAcordo = vRegraDataFinalAcordo.Replace("AS DataFinal", "")
                vRegraDataFinalAcordo = vRegraDataFinalAcordo.Replace(",", "")
                If dataTermino <> Nothing Or dataTermino <> Nothing Then
                    If blnPorMes Then
                        ' DATEADD(MONTH, DATEDIFF(MONTH, 0, x), 0) truncates a date to the first
                        ' of its month, so a date in mid-May becomes May 1. A row matches when the
                        ' agreement's start month or its effective end month falls within the
                        ' requested month range.
                        .AppendLine(String.Format("AND ((DATEADD(MONTH, DATEDIFF(MONTH, 0, DataInicioAcordo_CapRhACT), 0) BETWEEN  DATEADD(MONTH, DATEDIFF(MONTH, 0, {0}), 0) AND DATEADD(MONTH, DATEDIFF(MONTH, 0,{1}), 0)) ", FormatarDataBD(dataInicio, False), FormatarDataBD(dataTermino, False)))
                        .AppendLine(String.Format(" OR (DATEADD(MONTH, DATEDIFF(MONTH, 0, {0}), 0) BETWEEN DATEADD(MONTH, DATEDIFF(MONTH, 0, {1}), 0) AND DATEADD(MONTH, DATEDIFF(MONTH, 0, {2}), 0) ))",
                                                  vRegraDataFinalAcordo, FormatarDataBD(dataInicio, False), FormatarDataBD(dataTermino, False)))


                    End If
                Else
                    ' Without an end date, the month test checks whether dataInicio's month lies
                    ' between the agreement's start month and its effective end month. The
                    ' non-month test checks whether the exact date lies between the start date and
                    ' the effective end date.
                    If blnPorMes Then
                        .AppendLine(String.Format("AND (DATEADD(MONTH, DATEDIFF(MONTH, 0, {0}), 0) BETWEEN DATEADD(MONTH, DATEDIFF(MONTH, 0, DataInicioAcordo_CapRhACT), 0) AND DATEADD(MONTH, DATEDIFF(MONTH, 0, {1}), 0))", FormatarDataBD(dataInicio, False), vRegraDataFinalAcordo))
                    Else
                        .AppendLine(String.Format("AND ({0} BETWEEN DataInicioAcordo_CapRhACT AND {1})", FormatarDataBD(dataInicio, False), vRegraDataFinalAcordo))
                    End If
                End If

                ' Status value 1 is excluded when AtivosInterrompidos is set. An end date given
                ' while blnPorMes is false adds no date condition at all.
                If AtivosInterrompidos Then
                    .AppendLine("AND Status_CapRhACT <> 1")
                End If
                If Not String.IsNullOrEmpty(tipoAdesao) Then
                    .AppendLine(String.Format(" AND TipoAdesao_CapRhACT IN ({0})", ListaNumerica(tipoAdesao)))
                End If
            End With
            Return oCapRhAcordoRep.LoadSqlRecordset(qr.ToString, Nothing, CommandTypeEnum.adCmdText)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Gathers the employee, company, work and default-bank fields needed for a layout, one row per
    ''' CapacitacaoRH record. An empty list returns every employee.
    ''' </summary>
    Public Function ConsultaMontaLayout(ByVal funcionarios As String) As Recordset
        Dim oCapRhAcordoRep As New CapRhAcordoContratoTrabalho
        Dim qr As New System.Text.StringBuilder
        Try
            With qr
                ' When TipoInsc_emp is 0, the inscription type is 2 and the number comes from the
                ' company configuration 'WFolhaCEIEmpresa' (type 11). Otherwise the type is 1 and
                ' CGC_emp is used.
                .AppendLine("      SELECT CASE WHEN TipoInsc_emp = 0 THEN 2 ELSE 1 END AS TipoInscricao")
                .AppendLine("            ,CASE WHEN TipoInsc_emp = 0 THEN ConfigEmpresas.Valor_cfg ELSE Empresas.CGC_emp END AS CNPJCEI")
                .AppendLine("            ,ISNULL(Obras.CEI_obr,'') AS CNO, CapacitacaoRH.dtAdimissao_CapRH, pessoas.cpf_pes, CapacitacaoRH.PisPasep_CapRh")
                .AppendLine("            ,pessoas.nome_pes, PesFis.mae_pf, Pessoas.dtnasc_pes, PesBanco.Banco_pcb")
                ' Agency and account are split at the hyphen. The number is the text before the
                ' first hyphen and the check digit is the text after the last one, so "1234-5"
                ' gives "1234" and "5". Without a hyphen, the whole value is the number and the
                ' check digit is NULL.
                .AppendLine("            ,CASE WHEN CHARINDEX('-', PesBanco.Agencia_pcb) > 0")
                .AppendLine("      	           THEN LEFT(PesBanco.Agencia_pcb, CHARINDEX('-',PesBanco.Agencia_pcb)-1)")
                .AppendLine("      	           ELSE PesBanco.Agencia_pcb END AS Agencia_pcb")
                .AppendLine("            ,CASE WHEN CHARINDEX('-', PesBanco.Agencia_pcb) > 0")
                .AppendLine("      	           THEN RIGHT(PesBanco.Agencia_pcb, CHARINDEX('-',REVERSE(PesBanco.Agencia_pcb))-1)")
                .AppendLine("      	           ELSE NULL END AS dvAgencia")
                .AppendLine("	         ,CASE WHEN CHARINDEX('-', PesBanco.Conta_pcb) > 0")
                .AppendLine("	               THEN LEFT(PesBanco.Conta_pcb, CHARINDEX('-',PesBanco.Conta_pcb)-1)")
                .AppendLine("	               ELSE PesBanco.Conta_pcb END AS Conta_pcb")
                .AppendLine("	         ,CASE WHEN CHARINDEX('-', PesBanco.Conta_pcb) > 0")
                .AppendLine("                  THEN RIGHT(PesBanco.Conta_pcb, CHARINDEX('-',REVERSE(PesBanco.Conta_pcb))-1)")
                .AppendLine("                  ELSE NULL END AS dvConta")
                .AppendLine("            ,PesBanco.TipoConta_pcb")
                .AppendLine("            ,CapacitacaoRH.Num_CapRH")
                .AppendLine("        FROM CapacitacaoRH")
                .AppendLine("  INNER JOIN Pessoas ON Pessoas.cod_pes = CapacitacaoRH.CodPes_CapRH")
                ' LEFT JOINs keep employees who have no personal-data or default-bank row. Their
                ' columns come back NULL. Only the bank row flagged Padrao_pcb = 1 is used.
                .AppendLine("   LEFT JOIN PesFis ON PesFis.cod_pf = Pessoas.cod_pes")
                .AppendLine("   LEFT JOIN PesBanco ON PesBanco.Pes_pcb = Pessoas.cod_pes AND Padrao_pcb = 1")
                .AppendLine("  INNER JOIN Empresas ON CapacitacaoRH.Empresa_CapRH = Empresas.Codigo_emp")
                .AppendLine("  INNER JOIN Obras ON Obras.Empresa_obr = CapacitacaoRH.Empresa_CapRH AND Obras.cod_obr = CapacitacaoRH.Obra_CapRH")
                .AppendLine("   LEFT JOIN ConfigEmpresas")
                .AppendLine("          ON CapacitacaoRH.Empresa_CapRH = ConfigEmpresas.CodEmp_cfg")
                .AppendLine("         AND ConfigEmpresas.Configuracao_cfg = 'WFolhaCEIEmpresa'")
                .AppendLine("         AND ConfigEmpresas.Tipo_cfg = 11")

                If funcionarios <> "" Then
                    .AppendLine(String.Format("  WHERE CapacitacaoRH.Num_CapRH IN({0})", ListaNumerica(funcionarios)))
                End If

            End With
            Return oCapRhAcordoRep.LoadSqlRecordset(qr.ToString, Nothing, CommandTypeEnum.adCmdText)
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Função responsável pelo retorno do valor da remuneração do funcionário no mês de referência 'dataAcordo'
    ''' </summary>
    Public Function ConsultaSalarioNoMes(ByVal funcionario As String, ByVal dataAcordo As Date) As Double
        Dim oCapRhAcordoRep As New CapRhAcordoContratoTrabalho
        Dim qr As New System.Text.StringBuilder
        Try
            With qr
                ' The UNION result takes its column names from the first SELECT, so filtering on
                ' Tab.NumCapRH_Cal and DataFolha_Cal also covers the CalculoMes rows. UNION drops
                ' rows that are exactly duplicated between the two tables.
                .AppendLine("SELECT Tab.ValTribINSS_Cal")
                .AppendLine("  FROM (")
                .AppendLine("        SELECT ValTribInss_Cal, NumCapRH_Cal, DataFolha_Cal FROM Calculo")
                .AppendLine("          UNION")
                .AppendLine("          SELECT ValorTribInss_CalM, NumCapRH_CalM, DataFolha_CalM FROM CalculoMes")
                .AppendLine("         ) AS Tab")
                .AppendLine(String.Format("WHERE Tab.NumCapRH_Cal  = {0}", ListaNumerica(funcionario)))
                ' The payroll date must equal dataAcordo exactly, not just fall in the same month.
                .AppendLine(String.Format("  AND Tab.DataFolha_Cal = {0}", FormatarDataBD(dataAcordo, False)))

            End With
            oCapRhAcordoRep.LoadFromSqlRepository(qr.ToString, Nothing)
            ' Returns the value from the current (first) row, or 0 when no payroll row exists for
            ' that employee and date.
            If oCapRhAcordoRep.RowCount > 0 Then
                Return CDbl(oCapRhAcordoRep.GetColumn("ValTribINSS_Cal"))
            Else
                Return 0
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Uses the listing mode of the script: cancelled agreements are included and rows are ordered
    ''' by effective end date, latest first.
    ''' </summary>
    Public Function RetornaQtdeDiasEDataFinalDeAcordoDoFuncionario(funcionario As String) As Recordset
        Dim oCapRhAcordoRep As New CapRhAcordoContratoTrabalho
        Try
            Dim strBuscaAcordos As String = ScriptRetornaQtdeDiasEDataFinalDeAcordoDoFuncionario(funcionario, False)
            Return oCapRhAcordoRep.LoadSqlRecordset(strBuscaAcordos, Nothing, CommandTypeEnum.adCmdText)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Uses the indemnity mode of the script: cancelled agreements are excluded and rows are
    ''' ordered ascending by effective end date. RetornaTotalDiaseValorEstabilidadeProvisoriaMP936
    ''' depends on that order to place stability windows chronologically.
    ''' </summary>
    Protected Friend Function RetornaRepositorioQtdeDiasEDataFinalDeAcordoDoFuncionario(funcionario As String) As CapRhAcordoContratoTrabalho
        Using oCapRhAcordoRep As New CapRhAcordoContratoTrabalho
            oCapRhAcordoRep.loadDefaultView(ScriptRetornaQtdeDiasEDataFinalDeAcordoDoFuncionario(funcionario, True))
            Return oCapRhAcordoRep
        End Using
    End Function
    ''' <summary>
    ''' The inner query computes DataFinal so the outer query can use it in the day count and ORDER
    ''' BY.
    ''' </summary>
    Protected Friend Function ScriptRetornaQtdeDiasEDataFinalDeAcordoDoFuncionario(funcionario As String, buscaDiasDeIdenizacao As Boolean) As String
        Dim qr As New System.Text.StringBuilder
        Try
            With qr
                .AppendLine("SELECT NumCapRh_CapRhACT, DataInicioAcordo_CapRhACT AS DataInicialPeriodo, DataFinal AS DataFinalPeriodo, Num_CapRhACT, ")
                ' The day count is inclusive. An agreement from June 1 to June 30 gives DATEDIFF
                ' 29 plus 1, which is 30 days. A NULL reduction percentage is returned as 0.
                .AppendLine("TipoAdesao_CapRhACT, PorcReducaoCargaHoraria_CapRhACT, (DATEDIFF(DAY, DataInicioAcordo_CapRhACT, DataFinal) + 1) AS QtdeTotalDias ")
                .AppendLine("FROM ( ")
                .AppendLine("        SELECT DataInicioAcordo_CapRhACT, NumCapRh_CapRhACT, Num_CapRhACT, TipoAdesao_CapRhACT, ")
                .AppendLine("        COALESCE(PorcReducaoCargaHoraria_CapRhACT,0) AS PorcReducaoCargaHoraria_CapRhACT ")
                .AppendLine(RetornaRegraDataFinalAcordo())
                .AppendLine("        FROM CapRhAcordoContratoTrabalho")
                .AppendLine(String.Format("        WHERE NumCapRh_CapRhACT IN ({0})", ListaNumerica(funcionario)))
                If buscaDiasDeIdenizacao Then
                    .AppendLine("        AND DataCancelamento_CapRhACT IS NULL")
                End If
                .AppendLine("      ) TabPeriodo")
                .AppendLine(" ORDER BY NumCapRh_CapRhACT, DataFinal")
                If Not buscaDiasDeIdenizacao Then
                    .AppendLine(" DESC")
                End If
            End With
            Return qr.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Turns a comma-separated string into a canonical list of integers, throwing ArgumentException
    ''' if any item does not parse. Whitespace and a leading sign are accepted, so "12, 7" becomes
    ''' "12,7". An empty string, or an empty item as in "1,,2", throws.
    ''' </summary>
    Private Shared Function ListaNumerica(ByVal valores As String) As String
        Dim itens As New List(Of String)
        For Each item As String In valores.Split(","c)
            Dim numero As Long
            If Not Long.TryParse(item, System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture, numero) Then
                Throw New ArgumentException("Lista de valores numéricos inválida.", "valores")
            End If
            itens.Add(numero.ToString(System.Globalization.CultureInfo.InvariantCulture))
        Next
        Return String.Join(",", itens)
    End Function

    ''' <summary>
    ''' Effective end of an agreement: the interruption date if set, otherwise the cancellation date
    ''' if set, otherwise the planned final date. RetornaDataEncerramentoAcordo applies the same
    ''' precedence in VB. Callers that strip ", " and "AS DataFinal" depend on this exact text.
    ''' </summary>
    Shared Function RetornaRegraDataFinalAcordo() As String
        Dim qr As New System.Text.StringBuilder
        Try
            With qr
                .AppendLine(",(CASE WHEN DataInterrupcao_CapRhACT IS NULL")
                .AppendLine("       THEN (CASE WHEN DataCancelamento_CapRhACT IS NULL ")
                .AppendLine("                  THEN DataFinalAcordo_CapRhACT")
                .AppendLine("                  ELSE DataCancelamento_CapRhACT END)")
                .AppendLine("       ELSE DataInterrupcao_CapRhACT END) AS DataFinal")
            End With
            Return qr.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function RetornaRegraDataFinalAcordoVb() As String
        Try
            Return RetornaRegraDataFinalAcordo()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Produces a condition that is true when mesReferencia lies between the month bound built from
    ''' the start column and the month bound built from DataFinal. It refers to DataFinal by name,
    ''' so it only works inside a query whose FROM exposes that alias.
    ''' </summary>
    Shared Function RetornaRegraBuscaAcordoDentroDoMesDeReferencia(mesReferencia As Date) As String
        Dim qr As New System.Text.StringBuilder
        Dim cd As New ConversaoDatas
        Try
            With qr
                .AppendLine(String.Format(" {0}", FormatarDataBD(mesReferencia, False)))
                .AppendLine(String.Format("      BETWEEN {0}", ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("DataInicioAcordo_CapRhACT", False)))
                .AppendLine(String.Format("          AND {0}", cd.RetornaSQLparaUltimoDiaMes("DataFinal", False)))
            End With
            Return qr.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The derived table TAB exists only to expose the computed DataFinal column to the month
    ''' condition in the outer WHERE.
    ''' </summary>
    Public Function QueryRetornaAcordoNoMesDeReferencia(mesReferencia As Date) As String
        Dim qr As New System.Text.StringBuilder
        Try
            With qr
                .AppendLine("SELECT NumCapRh_CapRhACT, DataInicioAcordo_CapRhACT")
                .AppendLine(" FROM(")
                .AppendLine("       SELECT NumCapRh_CapRhACT, DataInicioAcordo_CapRhACT")
                .AppendLine(RetornaRegraDataFinalAcordo)
                .AppendLine("FROM CapRhAcordoContratoTrabalho) AS TAB")
                .AppendLine("WHERE " & RetornaRegraBuscaAcordoDentroDoMesDeReferencia(mesReferencia))
            End With
            Return qr.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reports whether another agreement of the employee overlaps the given period. The three
    ''' alternatives are: effective end within the period, start within the period, or an agreement
    ''' enclosing the period. For example, an existing June–September agreement blocks a new July
    ''' period through the third test.
    ''' </summary>
    Public Function VerificaSeExisteAcordoDoFuncionarioNoPeriodo(funcionario As Integer, dataInicio As Date, dataFinal As Date, numeroAcordo As Integer) As Boolean
        Dim oCapRhAcordoRep As New CapRhAcordoContratoTrabalho
        Dim qr As New System.Text.StringBuilder
        Try
            Dim regraDataFinalAcordo As String = RetornaRegraDataFinalAcordo()
            regraDataFinalAcordo = regraDataFinalAcordo.Replace("AS DataFinal", "")
            regraDataFinalAcordo = regraDataFinalAcordo.Replace(",", "")
            With qr
                .AppendLine("SELECT Num_CapRhACT  ")
                .AppendLine("FROM CapRhAcordoContratoTrabalho")
                .AppendLine(String.Format("WHERE NumCapRh_CapRhACT = {0}", funcionario))
                .AppendLine(String.Format("AND ({0} BETWEEN {1} AND {2}", regraDataFinalAcordo, FormatarDataBD(dataInicio, False), FormatarDataBD(dataFinal, False)))
                .AppendLine(String.Format("  OR DataInicioAcordo_CapRhACT BETWEEN {0} AND {1}", FormatarDataBD(dataInicio, False), FormatarDataBD(dataFinal, False)))
                .AppendLine(String.Format("  OR (DataInicioAcordo_CapRhACT <= {0}  AND {1} >= {2}))", FormatarDataBD(dataFinal, False), regraDataFinalAcordo, FormatarDataBD(dataInicio, False)))
                ' A positive numeroAcordo excludes that agreement from the check, so an agreement
                ' being edited does not conflict with itself. Zero or a negative value checks
                ' against every agreement.
                If numeroAcordo > 0 Then
                    .AppendLine(String.Format("AND Num_CapRhACT <> {0}", numeroAcordo))
                End If
            End With
            oCapRhAcordoRep.LoadFromSqlRepository(qr.ToString, Nothing)
            If oCapRhAcordoRep.RowCount > 0 Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Computes each employee's compensation for the reference month, prorated by the agreement
    ''' days inside that month. The rows come from agreements with a positive compensation
    ''' percentage, joined to SalarioFunc for the base income.
    ''' </summary>
    Private Function QueryConsultarAjudaCompensatoriaFuncionario(ByVal funcionarios As String, _
                                                                ByVal mesReferencia As Nullable(Of Date)) As String
        Dim qr As New System.Text.StringBuilder
        Try
            ' The first day of the reference month is formatted once and reused as a SQL literal
            ' everywhere below.
            Dim InicioMes As Object = FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, mesReferencia), False)
            With qr
                ' Proration: the monthly amount is divided by the days in the month, multiplied by
                ' the agreement days in the month, rounded to 2 places, and summed per employee.
                ' For example, 1500 for 20 of 30 days gives 1000.
                .AppendLine(" SELECT NumCapRH, SUM(ROUND((ValorAjuda_Final / QtdeDiasMes) * QtdeDiasAcordo, 2)) AS ValorAjuda_Final")
                .AppendLine("   FROM (")
                .AppendLine("      SELECT NumCapRh_CapRhACT AS NumCapRH, ValorAjuda_Final               ")
                .AppendLine("   ,DAY(DataUltimoDiaMes) as QtdeDiasMes")
                ' The agreement days run from the later of the agreement start and the month start
                ' to the earlier of the month's last day and the effective end, inclusive. An
                ' agreement starting on the 11th of a 30-day month therefore gives 20 days.
                .AppendLine("   , (DATEDIFF(d, ")
                .AppendLine(String.Format("          (CASE WHEN DataInicioAcordo_CapRhACT > {0}", InicioMes))
                .AppendLine("                THEN DataInicioAcordo_CapRhACT")
                .AppendLine(String.Format("                ELSE {0} END), ", InicioMes))
                .AppendLine("          (CASE WHEN DataUltimoDiaMes > DataFinal")
                .AppendLine("                THEN DataFinal")
                .AppendLine("                ELSE DataUltimoDiaMes END))+1) AS QtdeDiasAcordo")
                .AppendLine("   FROM (")
                .AppendLine("           SELECT  NumCapRh_CapRhACT, DataInicioAcordo_CapRhACT, DataFinalAcordo_CapRhACT, DataInterrupcao_CapRhACT, DataCancelamento_CapRhACT")
                .AppendLine("                ,ROUND(Renda_SalF * (PorcAjudaCompensatoria_CapRhACT / 100), 2) AS ValorAjuda_Final")
                .AppendLine("                " + RetornaRegraDataFinalAcordo)
                ' Last day of the month: adding one month to the first day and then subtracting
                ' that date's day number lands on the last day. May 1 minus one day is April 30,
                ' so QtdeDiasMes is 30.
                .AppendLine(String.Format("  , CAST(CONVERT(CHAR(10),DATEADD(DAY, -DAY(DATEADD(M, 1, {0})), DATEADD(M, 1, {1}))  ,126) AS DATETIME) as DataUltimoDiaMes", InicioMes, InicioMes))
                .AppendLine("           FROM CapRhAcordoContratoTrabalho")
                .AppendLine("           INNER JOIN SalarioFunc")
                .AppendLine("           ON SalarioFunc.NumCapRH_SalF = NumCapRh_CapRhACT ")
                .AppendLine("           WHERE PorcAjudaCompensatoria_CapRhACT > 0")
                .AppendLine("   ) as TabAcordo")
                .AppendLine(String.Format("   WHERE NumCapRh_CapRhACT IN ({0})", ListaNumerica(funcionarios)))
                .AppendLine("AND " + RetornaRegraBuscaAcordoDentroDoMesDeReferencia(mesReferencia))
                .AppendLine("  ) as TabTotalAcordo")
                .AppendLine(" GROUP BY NumCapRh")
            End With
            Return qr.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Função responsável por verificar os acordos de MP 936 do funcionário no periodo especificado em mesReferencia
    ''' </summary>
    Public Function ConsultarAjudaCompensatoriaFuncionario(ByVal funcionarios As String, _
                                                          ByVal mesReferencia As Date) As Double
        Try
            ' After the first load, the cached list answers every call, whatever mesReferencia or
            ' funcionarios a later call passes. LimparListaAjudaCompensatoriaFuncionario must run
            ' before querying another month or another set of employees.
            If ListAjudaFuncionario IsNot Nothing Then
                If ListAjudaFuncionario.Count = 0 Then
                    Return 0
                End If
                ' A comma-separated list is loaded into the cache but always yields 0 here. Only a
                ' single employee code is looked up in the cached list.
                If funcionarios.Contains(",") Then
                    Return 0
                Else
                    Dim retornoListaAjuda = ListAjudaFuncionario.Find(Function(i) i.NumCapRH = funcionarios)
                    If retornoListaAjuda IsNot Nothing Then
                        Return retornoListaAjuda.ValorAjuda_Final
                    Else
                        Return 0
                    End If
                End If
            Else
                ' Loads the list for the given employees and month, stores it, then calls itself
                ' once. The second pass takes the cached branch above because the field is no
                ' longer Nothing.
                Using oCapRhAcordoRep As New CapRhAcordoContratoTrabalho
                    oCapRhAcordoRep.loadDefaultView(QueryConsultarAjudaCompensatoriaFuncionario(funcionarios, mesReferencia))
                    ListAjudaFuncionario = New List(Of DTOAjudaCompensatoriaFuncionario)(oCapRhAcordoRep.GetToList(Of DTOAjudaCompensatoriaFuncionario))
                End Using
                Return ConsultarAjudaCompensatoriaFuncionario(funcionarios, mesReferencia)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Setting the field to Nothing, and not just clearing it, is what makes the next
    ''' ConsultarAjudaCompensatoriaFuncionario call reload from the database. An empty but non-null
    ''' list would keep returning 0.
    ''' </summary>
    Public Sub LimparListaAjudaCompensatoriaFuncionario()
        Try
            If ListAjudaFuncionario IsNot Nothing Then ListAjudaFuncionario.Clear()
            ListAjudaFuncionario = Nothing
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same proration as QueryConsultarAjudaCompensatoriaFuncionario, but the base is the supplied
    ''' remuneration instead of SalarioFunc, so no salary join is needed. It filters a single
    ''' employee with "=".
    ''' </summary>
    Private Function QueryConsultarAjudaCompensatoriaFuncionarioPelaRemuneracao(ByVal funcionarios As String, _
                                                                ByVal mesReferencia As Nullable(Of Date), _
                                                                ByVal Remuneracao As Double) As String
        Dim qr As New System.Text.StringBuilder
        Try
            Dim InicioMes As Object = FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, mesReferencia), False)
            ' Cultures that use a comma as decimal separator would print 2500,75. Replacing it
            ' with a dot gives 2500.75, a valid SQL numeric literal.
            Dim valRemuneracao As Object = Remuneracao.ToString.Replace(",", ".")
            With qr
                .AppendLine(" SELECT NumCapRH, SUM(ROUND((ValorAjuda_Final / QtdeDiasMes) * QtdeDiasAcordo, 2)) AS ValorAjuda_Final")
                .AppendLine("   FROM (")
                .AppendLine("      SELECT NumCapRh_CapRhACT AS NumCapRH, ValorAjuda_Final               ")
                .AppendLine("   ,DAY(DataUltimoDiaMes) as QtdeDiasMes")
                .AppendLine("   , (DATEDIFF(d, ")
                .AppendLine(String.Format("          (CASE WHEN DataInicioAcordo_CapRhACT > {0}", InicioMes))
                .AppendLine("                THEN DataInicioAcordo_CapRhACT")
                .AppendLine(String.Format("                ELSE {0} END), ", InicioMes))
                .AppendLine("          (CASE WHEN DataUltimoDiaMes > DataFinal")
                .AppendLine("                THEN DataFinal")
                .AppendLine("                ELSE DataUltimoDiaMes END))+1) AS QtdeDiasAcordo")
                .AppendLine("   FROM (")
                .AppendLine("           SELECT  NumCapRh_CapRhACT, DataInicioAcordo_CapRhACT, DataFinalAcordo_CapRhACT, DataInterrupcao_CapRhACT, DataCancelamento_CapRhACT")
                .AppendLine(String.Format("                ,ROUND({0} * (PorcAjudaCompensatoria_CapRhACT / 100), 2) AS ValorAjuda_Final", valRemuneracao))
                .AppendLine("                " + RetornaRegraDataFinalAcordo)
                .AppendLine(String.Format("  , CAST(CONVERT(CHAR(10),DATEADD(DAY, -DAY(DATEADD(M, 1, {0})), DATEADD(M, 1, {1}))  ,126) AS DATETIME) as DataUltimoDiaMes", InicioMes, InicioMes))
                .AppendLine("FROM CapRhAcordoContratoTrabalho")
                .AppendLine("           WHERE PorcAjudaCompensatoria_CapRhACT > 0")
                .AppendLine("   ) as TabAcordo")
                .AppendLine(String.Format("   WHERE NumCapRh_CapRhACT = ({0})", ListaNumerica(funcionarios)))
                .AppendLine("AND " + RetornaRegraBuscaAcordoDentroDoMesDeReferencia(mesReferencia))
                .AppendLine("  ) as TabTotalAcordo")
                .AppendLine(" GROUP BY NumCapRh")
            End With
            Return qr.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Not cached, unlike ConsultarAjudaCompensatoriaFuncionario. It queries on every call and
    ''' returns the first row's amount, or 0 when the employee has no agreement with compensation in
    ''' that month.
    ''' </summary>
    Public Function ConsultarAjudaCompensatoriaFuncionarioPelaRemuneracao(ByVal funcionarios As String, _
                                                          ByVal mesReferencia As Date, _
                                                          ByVal Remuneracao As Double) As Double
        Try
            Dim oCapRhAcordoRep As New CapRhAcordoContratoTrabalho
            oCapRhAcordoRep.loadDefaultView(QueryConsultarAjudaCompensatoriaFuncionarioPelaRemuneracao(funcionarios, mesReferencia, Remuneracao))
            If Not oCapRhAcordoRep.DefaultView.EOF Then
                Return CDbl(oCapRhAcordoRep.GetColumn("ValorAjuda_Final"))
            End If
            Return 0
        Catch ex As Exception
            Throw
        End Try
    End Function


#End Region

#Region "Modificação"

    ''' <summary>
    ''' Sucesso is set only if the repository Insert returns without throwing. Any error propagates
    ''' to the caller instead of being reported in the result.
    ''' </summary>
    Public Function IncluirAcordosMp(ByVal CApRhAcordoInfo As CapRhAcordoContratoTrabalhoInfo) As ResultadoExecucao
        Dim oCapRhAcordoRep As New CapRhAcordoContratoTrabalho
        Dim oResultadoExecucao As New ResultadoExecucao
        Try
            oCapRhAcordoRep.Insert(CApRhAcordoInfo)
            oResultadoExecucao.Sucesso = True
            Return oResultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same pattern as IncluirAcordosMp, using the repository's Alter.
    ''' </summary>
    Public Function AlterarAcordosMp(ByVal CApRhAcordoInfo As CapRhAcordoContratoTrabalhoInfo) As ResultadoExecucao
        Dim oCapRhAcordoRep As New CapRhAcordoContratoTrabalho
        Dim oResultadoExecucao As New ResultadoExecucao
        Try
            oCapRhAcordoRep.Alter(CApRhAcordoInfo)
            oResultadoExecucao.Sucesso = True
            Return oResultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function

    'Quando o acorddo vem de um afastamanento
    Public Sub VincularAcordoMPComAfastamento(ByVal numMotLF As Integer, ByVal numLF As Short, ByVal numAcordo As Integer)
        Dim qr As New System.Text.StringBuilder()
        Dim AcordoRep As New CapRhAcordoContratoTrabalho
        Try
            qr.AppendLine("UPDATE CapRhAcordoContratoTrabalho SET ")
            qr.AppendLine(String.Format("  NumMotLF_CapRhACT = {0}, ", numMotLF))
            qr.AppendLine(String.Format("  NumLF_CapRhACT =  {0} ", numLF))
            qr.AppendLine(String.Format("  WHERE Num_CapRhACT = {0} ", numAcordo))

            AcordoRep.ExecuteSql(qr.ToString, Nothing, CommandTypeEnum.adCmdText, Nothing)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Chooses update or insert by whether the agreement number already exists. The check runs
    ''' against the "FLACORDOTRAB" permission for the user stored in UsrCad_CapRhACT, using the
    ''' alteration or inclusion right. Without the right, the validation message is added and
    ''' Sucesso stays False.
    ''' </summary>
    Public Function GravarAcordosMp(ByVal CApRhAcordoInfo As CapRhAcordoContratoTrabalhoInfo) As ResultadoExecucao
        Dim oCapRhAcordoRepositorio As New CapRhAcordoContratoTrabalho
        Dim oCapRhAcordoRepositorioTemp As New CapRhAcordoContratoTrabalho
        Dim resultadoExecucao As New ResultadoExecucao
        Dim gPermissao As New GerPermissoes
        Dim permissaoFuncAcordoTrab As New Seguranca.ValidadePermissao
        Try
            resultadoExecucao.Sucesso = False
            If ConsultarAcordoContratoTrabalhoPorChave(CApRhAcordoInfo.Num_CapRhACT).RowCount > 0 Then
                permissaoFuncAcordoTrab = gPermissao.UsuarioPossuiPermissao(CApRhAcordoInfo.UsrCad_CapRhACT, "FLACORDOTRAB", EnumPermissaoUAU.Alteracao)
                If permissaoFuncAcordoTrab.TemPermissao Then
                    resultadoExecucao = AlterarAcordosMp(CApRhAcordoInfo)
                Else
                    resultadoExecucao.AddMensagem(permissaoFuncAcordoTrab.MensValidacao)
                    resultadoExecucao.Sucesso = False
                End If
            Else
                permissaoFuncAcordoTrab = gPermissao.UsuarioPossuiPermissao(CApRhAcordoInfo.UsrCad_CapRhACT, "FLACORDOTRAB", EnumPermissaoUAU.Inclusao)
                If permissaoFuncAcordoTrab.TemPermissao Then
                    resultadoExecucao = IncluirAcordosMp(CApRhAcordoInfo)
                Else
                    resultadoExecucao.AddMensagem(permissaoFuncAcordoTrab.MensValidacao)
                    resultadoExecucao.Sucesso = False
                End If
            End If

            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes only when the user has the exclusion right on "FLACORDOTRAB". Otherwise the
    ''' validation message is returned with Sucesso False.
    ''' </summary>
    Public Function ExcluirAcordosMp(ByVal CApRhAcordoInfo As CapRhAcordoContratoTrabalhoInfo) As ResultadoExecucao
        Dim oCapRhAcordoRep As New CapRhAcordoContratoTrabalho
        Dim resultadoExecucao As New ResultadoExecucao
        Dim gPermissao As New GerPermissoes
        Dim permissaoFuncAcordoTrab As New Seguranca.ValidadePermissao
        Try
            resultadoExecucao.Sucesso = False
            permissaoFuncAcordoTrab = gPermissao.UsuarioPossuiPermissao(CApRhAcordoInfo.UsrCad_CapRhACT, "FLACORDOTRAB", EnumPermissaoUAU.Exclusao)
            If Not permissaoFuncAcordoTrab.TemPermissao Then
                resultadoExecucao.AddMensagem(permissaoFuncAcordoTrab.MensValidacao)
                resultadoExecucao.Sucesso = False
            Else
                oCapRhAcordoRep.Delete(CApRhAcordoInfo)
                resultadoExecucao.Sucesso = True
            End If

            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Responsável por verificar se existe algum acordo vigente no periodo passdo por parametro.
    ''' </summary>
    Public Function ExisteAcordoContratoTrabalho(ByVal numCapRh As Integer, _
                                           ByVal dataInicio As Date, _
                                           Optional ByVal dataTermino As Date = Nothing, _
                                           Optional ByVal AtivosInterrompidos As Boolean = False, _
                                           Optional ByVal tipoAdesao As String = "", _
                                           Optional ByVal buscarPorMes As Boolean = False) As Boolean
        Try
            ' The zero value of an OLE Automation date, which COM callers send for an empty Date,
            ' is turned into Nothing. That way ConsultaAcordoMpPorFunconarioMes takes its
            ' no-end-date branch.
            If dataTermino = New DateTime(1899, 12, 30, 0, 0, 0) Then dataTermino = Nothing

            ' No company filter is passed, so agreements of every company of the employee count.
            Dim Acordos As Recordset = ConsultaAcordoMpPorFunconarioMes(numCapRh, dataInicio, dataTermino, AtivosInterrompidos, tipoAdesao, buscarPorMes)
            Return Acordos.RecordCount > 0
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Verifica se existe Acordo de contrato de trabalho para o funcionário e o mês, após essa data posse
    ''' ou desligamento (Posterior do Acordo)
    ''' </summary>
    Public Function ExisteAcordoContratoTrabalhoAposData(funcionario As Integer, _
                                                         data As Date) As Boolean
        ' Matches agreements of the employee that start on or after the given date. Agreements
        ' already running on that date do not count.
        Dim oCapRhAcordoRep As New CapRhAcordoContratoTrabalho
        Try
            With oCapRhAcordoRep
                .Where.NumCapRh_CapRhACT.Operator = WhereParameter.Operand.Equal
                .Where.NumCapRh_CapRhACT.Value = funcionario
                .Where.DataInicioAcordo_CapRhACT.Operator = WhereParameter.Operand.Greater_Than_Equal
                .Where.DataInicioAcordo_CapRhACT.Value = data
                .Query.Load("AND")
                Return .RowCount > 0
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Counts the stability days of a window of totalDiasAcordo days starting at
    ''' dataInicioEstabilidade that fall after the rescission date. Any part of the window that
    ''' collides with a period already in ListEstabilidadefuncionario is skipped. It recurses past
    ''' each collision with the days still to place.
    ''' </summary>
    Protected Friend Function EncontraDiasDeEstabilidadeSemConflitoComAcordos(funcionario As Integer, dataInicioEstabilidade As Date, dataRescisao As Date, totalDiasAcordo As Integer) As Integer
        Dim dataFimEstabilidade As Date
        Dim retorno As New MP936EstabilidadeFuncionarioDto
        Dim diasAcordoParcial As Integer = Nothing
        Dim diasEstabilAterior As Integer = Nothing
        Try
            ' The window end is inclusive. A start on October 1 with 30 days ends on October 30.
            dataFimEstabilidade = DateAdd(DateInterval.Day, totalDiasAcordo - 1, dataInicioEstabilidade)
            retorno = VerificaPeridoDoAcordosEPagtoEstabilidade(dataInicioEstabilidade, dataFimEstabilidade, totalDiasAcordo)
            If retorno Is Nothing Then
                ' When the window is free, it is counted as follows. If it starts after the
                ' rescission, all its days count. If it ends after the rescission, only the days
                ' from the day after the rescission to the end count, so October 1–30 with a
                ' rescission on October 20 gives 10 days. Otherwise the result is 0.
                If dataInicioEstabilidade > dataRescisao Then ''Caso a data da rescisão seja menor que início das estabilidades
                    Return totalDiasAcordo
                ElseIf dataFimEstabilidade > dataRescisao Then
                    Return DateDiff(DateInterval.Day, DateAdd(DateInterval.Day, 1, dataRescisao), dataFimEstabilidade) + 1
                End If
                Return Nothing ''As estabilidades estão pagas ou fora da data de rescisão
            Else ''Não pode ter conflito com estabilidades ja pagas(pagas também conta)
                diasAcordoParcial = Nothing
                diasEstabilAterior = Nothing
                ''Se a data de início do período do acordo for maior , pega o intervalo anterior
                ''EX: total período 82 dias -> a estabilidade a ser paga deve ter no máximo 41 dias
                ''Encontra alinhamentos:
                ''Alinhamento antes:
                If dataInicioEstabilidade < retorno.DataInicialPeriodo Then
                    dataFimEstabilidade = DateAdd(DateInterval.Day, -1, retorno.DataInicialPeriodo)
                    diasAcordoParcial = DateDiff(DateInterval.Day, dataInicioEstabilidade, dataFimEstabilidade) + 1
                    If VerificaPeridoDoAcordosEPagtoEstabilidade(dataInicioEstabilidade, dataFimEstabilidade, diasAcordoParcial) Is Nothing Then
                        totalDiasAcordo -= diasAcordoParcial
                        If dataInicioEstabilidade > dataRescisao Then ''Caso a data da rescisão seja menor que início das estabilidades
                            diasEstabilAterior = diasAcordoParcial
                        ElseIf dataFimEstabilidade > dataRescisao Then '' Em tese isso não existe, pois, podemos soma o período anterior caso não seja.
                            diasEstabilAterior = DateDiff(DateInterval.Day, DateAdd(DateInterval.Day, 1, dataRescisao), dataFimEstabilidade) + 1
                        End If
                    End If
                End If
            End If
            ' Continues from the day after the colliding period with the remaining days. Each free
            ' window is registered in the shared list, so later calls treat it as occupied.
            Return (diasEstabilAterior + EncontraDiasDeEstabilidadeSemConflitoComAcordos(funcionario, DateAdd(DateInterval.Day, 1, retorno.DataFinalPeriodo), dataRescisao, totalDiasAcordo))
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the first listed period whose start falls inside the window. When there is none, the
    ''' window itself is added to the list and Nothing is returned, so a free result also reserves
    ''' that window.
    ''' </summary>
    Protected Friend Function VerificaPeridoDoAcordosEPagtoEstabilidade(dataInicioEstabilidade As Date, dataFimEstabilidade As Date, totalDiasAcordo As Integer) As MP936EstabilidadeFuncionarioDto
        Dim retorno As MP936EstabilidadeFuncionarioDto
        Dim info As New MP936EstabilidadeFuncionarioDto
        Try
            retorno = ListEstabilidadefuncionario.Find(Function(i) i.DataInicialPeriodo >= dataInicioEstabilidade And i.DataInicialPeriodo <= dataFimEstabilidade)
            If retorno Is Nothing Then
                info.DataInicialPeriodo = dataInicioEstabilidade
                info.DataFinalPeriodo = dataFimEstabilidade
                info.QtdeTotalDias = totalDiasAcordo
                ListEstabilidadefuncionario.Add(info)
            End If
            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Only these nine agreement columns take part in the comparison. Add a column name to the list
    ''' to have its changes included.
    ''' </summary>
    Public Function ComparaPropriedadesAlteradasDosObjetos(objetoOrigem As DAL.Info, objetoNovo As DAL.Info) As String
        Try
            Dim colunasAComparar As New List(Of String) From {"DataComunicado_CapRhACT",
                                                              "DataInicioAcordo_CapRhACT",
                                                              "DataFinalAcordo_CapRhACT",
                                                              "PorcReducaoCargaHoraria_CapRhACT",
                                                              "AjudaCompensatoria_CapRhACT",
                                                              "PorcAjudaCompensatoria_CapRhACT",
                                                              "Status_CapRhACT",
                                                              "DataInterrupcao_CapRhACT",
                                                              "DataCancelamento_CapRhACT"}
            Return ComparacaoObjetos.ComparaPropriedadesAlteradasDosObjetosComListaAComparar(objetoNovo, objetoOrigem, colunasAComparar)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Mirrors the SQL rule in RetornaRegraDataFinalAcordo: interruption date first, then
    ''' cancellation date, then the planned final date.
    ''' </summary>
    Public Function RetornaDataEncerramentoAcordo(CapRhAcordoInfo As CapRhAcordoContratoTrabalhoInfo) As Date
        Dim dataResult As New Date
        Try
            With CapRhAcordoInfo
                If Not .IsColumnNull(.ColumnNames.DataInterrupcao_CapRhACT) Then
                    dataResult = .DataInterrupcao_CapRhACT
                ElseIf Not .IsColumnNull(.ColumnNames.DataCancelamento_CapRhACT) Then
                    dataResult = .DataCancelamento_CapRhACT
                Else
                    dataResult = .DataFinalAcordo_CapRhACT
                End If
            End With
            Return dataResult
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Direto do teu leiaute TAS_CompensacaoFolhaIndividual - IdcRubl = 31
    ''' </summary>
    Protected Friend Function RetornaValorMultaIndenizatoriaMP9366(TipoAdesao As Integer, PorcReducaoCargaHoraria As Double, valorRemuneracao As Double) As Double
        Try
            If TipoAdesao = 0 Then ''Suspenção
                Return valorRemuneracao
            ElseIf PorcReducaoCargaHoraria >= 25 And PorcReducaoCargaHoraria <= 49 Then
                Return valorRemuneracao * 0.5
            ElseIf PorcReducaoCargaHoraria >= 50 And PorcReducaoCargaHoraria <= 69 Then
                Return valorRemuneracao * 0.75
            ElseIf PorcReducaoCargaHoraria >= 70 Then
                Return valorRemuneracao
            Else
                Return 0
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' For each non-cancelled agreement, in ascending order of effective end, a stability window
    ''' equal in length to the agreement is placed right after its end. The value is built from the
    ''' days of that window that fall after the rescission.
    ''' </summary>
    Public Function RetornaTotalDiaseValorEstabilidadeProvisoriaMP936(numCapRH As Integer, dtmDataRescisao As Date, numRes As Integer, mesComercial As Boolean, salarioNormal As Double, HoraTrab As Double) As MP936EstabilidadeFuncionarioDto
        Dim oCapRhAcordoRep As New CapRhAcordoContratoTrabalho
        Dim qtdeDiasParcial As Integer
        Dim retornoInfo As New MP936EstabilidadeFuncionarioDto
        Dim valIndenizatoriaMes As Double
        Try
            oCapRhAcordoRep = RetornaRepositorioQtdeDiasEDataFinalDeAcordoDoFuncionario(numCapRH)

            ' An employee without agreements gets an empty result with zero days and value.
            If oCapRhAcordoRep.RowCount = 0 Then Return retornoInfo

            ' Seeding the shared list with the agreement periods keeps stability windows from
            ' overlapping any agreement. It must happen before the loop, which registers new
            ' windows into the same list.
            ListEstabilidadefuncionario = New List(Of MP936EstabilidadeFuncionarioDto)(oCapRhAcordoRep.GetToList(Of MP936EstabilidadeFuncionarioDto))

            ''Função que calcula o proporcional
            valIndenizatoriaMes = MP936_CalculoVlrDiaRemunIndenizatoria(numCapRH, dtmDataRescisao, numRes, mesComercial, salarioNormal, HoraTrab)

            ' The daily value is computed once, before the loop, and applies to every agreement.
            While Not oCapRhAcordoRep.DefaultView.EOF
                qtdeDiasParcial = Nothing
                ''Validar se o acordo tem interrupção ou cancelamento em relação à data da rescisão
                retornoInfo.MsgAcordoMP936 = retornoInfo.ValidaSeAcordoTemInterrupcaoCancelamento(CInt(oCapRhAcordoRep.GetColumn("Num_CapRhACT")), dtmDataRescisao)

                ' A validation message about interruption or cancellation relative to the
                ' rescission stops the loop. The result returned still holds the totals of the
                ' agreements processed before.
                If Not String.IsNullOrEmpty(retornoInfo.MsgAcordoMP936) Then
                    Return retornoInfo
                End If

                ''EncontraAsDatasDeEstabilidadeSemConflitosComAcordo
                qtdeDiasParcial = EncontraDiasDeEstabilidadeSemConflitoComAcordos(numCapRH, DateAdd(DateInterval.Day, 1, CDate(oCapRhAcordoRep.GetColumn("DataFinalPeriodo"))),
                                                                                  dtmDataRescisao, CInt(oCapRhAcordoRep.GetColumn("QtdeTotalDias")))
                ' The daily value times the days is rounded to 2 places, the tier multiplier is
                ' applied, and the result is truncated to 2 places. For example, 50 a day for 10
                ' days is 500, which becomes 375 at a 60% reduction.
                If qtdeDiasParcial > 0 Then
                    retornoInfo.ValorEstabilidade += TruncaN(RetornaValorMultaIndenizatoriaMP9366(CInt(oCapRhAcordoRep.GetColumn("TipoAdesao_CapRhACT")),
                                                                                  CDbl(oCapRhAcordoRep.GetColumn("PorcReducaoCargaHoraria_CapRhACT")),
                                                                                  ArredN(valIndenizatoriaMes * qtdeDiasParcial, 2)), 2)
                    retornoInfo.QtdeTotalDias += qtdeDiasParcial
                End If

                oCapRhAcordoRep.DefaultView.MoveNext()
            End While
            Return retornoInfo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Daily base for the indemnity. The normal salary is added to each fixed rescission item that
    ''' is a calculation base, with each item scaled up to a full month of worked days and hours.
    ''' The sum is divided by the number of days in the rescission month.
    ''' </summary>
    Protected Friend Function MP936_CalculoVlrDiaRemunIndenizatoria(numCapRH As Integer, dtmDataRescisao As Date,
                                            numRes As Integer, mesComercial As Boolean, salarioNormal As Double, HoraTrab As Double) As Double
        Try

            Dim strSql As New System.Text.StringBuilder
            Dim oProvDecsRes As New ProvDescRescisao
            Dim DiasTrab() As String
            Dim cont As Integer
            Dim oProvent As New GerProventoDesconto
            Dim QtDiasNTrab As Double
            Dim oFolha As New GerCalculoFolha
            Dim diasTrabParcCal As Double
            Dim valorTotal As Double

            ' A negative salary short-circuits to 0 before any query runs.
            If salarioNormal < 0 Then Return 0

            With strSql
                .AppendLine("    SELECT Valor_PdRes, DiasTrabDescRescisao_PD, CodProvDesc_PdRes, HoraTrab_CapRh, Empresa_CapRH, Obra_CapRH, dtAdimissao_CapRH")
                .AppendLine("      FROM ProvDescRescisao")
                .AppendLine("INNER JOIN VwProvDescTotal")
                .AppendLine("        ON ProvDescRescisao.CodESocial_PdRes = VwProvDescTotal.CodESocial_PD")
                .AppendLine("INNER JOIN FixaFunc")
                .AppendLine("        ON FixaFunc.NumCapRH_FF    = NumCapRH_PdRes")
                .AppendLine("       AND FixaFunc.CodProvDesc_FF = CodProvDesc_PdRes")
                .AppendLine("INNER JOIN CapacitacaoRH")
                .AppendLine("        ON CapacitacaoRH.Num_CapRH = NumCapRH_PdRes")

                ' AppendFormat adds no line break, so these two conditions end up on one line with
                ' the next AND. Their leading spaces are what keep the clauses apart in the SQL.
                .AppendFormat(String.Format("  WHERE NumCapRH_FF  = {0}", numCapRH))
                .AppendFormat(String.Format("    AND NumRes_PdRes = {0}", numRes))
                .AppendLine("       AND VwProvDescTotal.BaseCalculo_PD = 1")
            End With

            oProvDecsRes.LoadFromSqlRepository(strSql.ToString, Nothing)

            ' cont is the number of days in the rescission month. It is both the divisor of the
            ' final daily value and the full-month reference for proration.
            cont = MetodosGerais.QuantosDiasTemOMes(dtmDataRescisao)

            While Not oProvDecsRes.DefaultView.EOF

                QtDiasNTrab = 0
                ' The non-worked days of every entry returned for the item's proportionality code
                ' are added up for the rescission month.
                DiasTrab = oProvent.MontarDadosProporcionalidade(CInt(oProvDecsRes.GetColumn("DiasTrabDescRescisao_PD")))

                For c As Integer = 0 To UBound(DiasTrab)

                    QtDiasNTrab += oFolha.RetornaQtdeDiasNaoTrabalhadosMes(numCapRH,
                                                         dtmDataRescisao,
                                                         CInt(oProvDecsRes.GetColumn("Empresa_CapRH")),
                                                         oProvDecsRes.GetColumn("Obra_CapRH").ToString,
                                                         True,
                                                         mesComercial,
                                                         DiasTrab(c),
                                                         dtmDataRescisao,
                                                         CDate(oProvDecsRes.GetColumn("dtAdimissao_CapRH")))

                Next

                diasTrabParcCal = (cont - QtDiasNTrab)

                ' The item is scaled to a full month and to the employee's hours. For example, 300
                ' with 220 hours, 15 of 30 days worked and 220 contract hours gives 300 / (220 ×
                ' 0.5) × 220 = 600.
                valorTotal += ArredN(oProvDecsRes.GetColumn("Valor_PdRes") / (HoraTrab * (diasTrabParcCal / cont)) * oProvDecsRes.GetColumn("HoraTrab_CapRh"), 2)

                oProvDecsRes.DefaultView.MoveNext()

            End While

            ' With a salary of 3000 and 600 from the items in a 30-day month, the daily value is
            ' 120.
            Return (salarioNormal + valorTotal) / cont

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Only suppresses finalization. No resource is released here, and the cached lists stay as
    ''' they are.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        GC.SuppressFinalize(Me)
    End Sub

End Class
