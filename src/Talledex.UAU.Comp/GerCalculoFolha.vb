' Answers payroll questions from the calculation tables: whether monthly or regular calculations
' exist for an employee or company, what total a set of earnings codes reaches, and which
' employees or pay codes are missing data for a month. The existence checks build filters on
' repository objects through their Where parameters, run Query.Load("AND") so every filter must
' match, test RowCount and dispose the object. The Buscar methods return the loaded object to the
' caller, who must dispose it. The validation methods run SQL text through LoadSqlRecordset and
' collect each row as pipe-separated fields. DevolveMensagensEmColunas then pads those fields into
' fixed-width columns. Caller-supplied lists such as empresas and strCodProvDesc are spliced
' directly into the SQL text, so they must already be in SQL list syntax.
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports System.Data
Imports UAUADODB
<ComClass()> _
Partial Public Class GerCalculoFolha

    Implements IDisposable

    Private Const S1200 = 1
    Private Const S2299 = 2
    Private Const S2399 = 3
    Private disposedValue As Boolean
    Protected _ValorAlocProporcionalidade() As String

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Returns True when BuscarCalculoMensalPorFuncionario finds at least one monthly calculation
    ''' for the employee in the date range. DataFinal is a plain Date here, so the search always
    ''' takes its range branch and never the exact-date branch.
    ''' </summary>
    Public Function VerificarExistenciaCalculoMensalPorFuncionario(ByVal DataInicial As Date, _
                                                                   ByVal DataFinal As Date, _
                                                                   ByVal NumCapRH As Integer) As Boolean
        Dim objCalculoMes As New CalculoMes
        Dim blnExistemCalculos As Boolean = False
        Try
            objCalculoMes = BuscarCalculoMensalPorFuncionario(DataInicial:=DataInicial, _
                                                              DataFinal:=DataFinal, _
                                                              NumCapRH:=NumCapRH)

            If objCalculoMes.RowCount > 0 Then
                blnExistemCalculos = True
            End If
            Return blnExistemCalculos
        Catch ex As Exception
            Throw

        Finally
            ' Runs whether the check returns or throws. If the search throws, the object disposed
            ' is the one created at declaration, because the assignment never happened.
            objCalculoMes.Dispose()
        End Try
    End Function

    ' FAZ VERIFICAÇÃO EM TODO O HISTÓRICO
    Public Function VerifiqueCalculosPosterioresFuncionario(ByVal DataInicial As Date, ByVal NumCapRH As Integer) As Boolean
        ' Unlike the range checks, this one has no upper date bound. It looks at both the monthly
        ' table and the regular calculation table for any payroll date on or after DataInicial.
        Dim objCalculoMes As New CalculoMes
        Dim blnExistemCalculos As Boolean
        Dim sqlCalculoMes As New Text.StringBuilder
        blnExistemCalculos = False
        Try
            With sqlCalculoMes
                ' DataInicial goes through FormatarDataBD so it is written as SQL date text, and
                ' NumCapRH is inserted as plain integer text.
                .AppendLine(String.Format(" SELECT NumCapRH_CalM FROM CalculoMes WHERE DataFolha_CalM >= {0} And NumCapRH_CalM = {1}", FormatarDataBD(DataInicial, False),
                                          NumCapRH))
                ' Both selects return only this employee's NumCapRH, and UNION removes duplicates,
                ' so the result has at most one row. RowCount is 1 when either table matched and 0
                ' otherwise.
                .AppendLine("  UNION")
                .AppendLine(String.Format(" SELECT NumCapRH_Cal FROM Calculo WHERE DataFolha_Cal >= {0} And NumCapRH_Cal = {1}", FormatarDataBD(DataInicial, False),
                                          NumCapRH))
                objCalculoMes.loadDefaultView(sqlCalculoMes.ToString)
            End With

            If objCalculoMes.RowCount > 0 Then
                blnExistemCalculos = True
            End If
            Return blnExistemCalculos
        Catch ex As Exception
            Throw

        Finally
            objCalculoMes.Dispose()
        End Try
    End Function


    ''' <summary>
    ''' Checks the monthly and regular tables over the same range and returns True if either one has
    ''' rows. Both loaded objects are disposed in Finally.
    ''' </summary>
    Public Function VerificarExistenciaCalculoMensalECalculoPorFuncionario(ByVal DataInicial As Date, _
                                                                   ByVal DataFinal As Date, _
                                                                   ByVal NumCapRH As Integer) As Boolean
        Dim objCalculoMes As New CalculoMes
        Dim objCalculo As New Calculo
        Dim blnExistemCalculos As Boolean = False
        Try
            objCalculoMes = BuscarCalculoMensalPorFuncionario(DataInicial:=DataInicial, _
                                                              DataFinal:=DataFinal, _
                                                              NumCapRH:=NumCapRH)

            objCalculo = BuscarCalculoPorFuncionario(DataInicial:=DataInicial,
                                                           DataFinal:=DataFinal,
                                                           NumCapRH:=NumCapRH)

            If objCalculoMes.RowCount > 0 Or objCalculo.RowCount > 0 Then
                blnExistemCalculos = True
            End If
            Return blnExistemCalculos
        Catch ex As Exception
            Throw

        Finally
            objCalculoMes.Dispose()
            objCalculo.Dispose()
        End Try
    End Function


    ''' <summary>
    ''' The filters are combined with AND by Query.Load("AND"). The returned CalculoMes stays loaded
    ''' and is owned by the caller.
    ''' </summary>
    Public Function BuscarCalculoMensalPorFuncionario(ByVal DataInicial As Date, _
                                                      ByVal DataFinal As Nullable(Of Date), _
                                                      ByVal NumCapRH As Integer) As CalculoMes
        Dim objCalculoMes As New CalculoMes
        Try
            With objCalculoMes
                ' For an Integer parameter, comparing with Nothing means comparing with 0. A zero
                ' NumCapRH therefore adds no employee filter, and every employee in the date
                ' condition is loaded.
                If (NumCapRH <> Nothing) Then
                    .Where.NumCapRH_CalM.Operator = WhereParameter.Operand.Equal_
                    .Where.NumCapRH_CalM.Value = NumCapRH
                End If

                ' When DataFinal has a value, payroll dates are matched against the range from
                ' DataInicial to DataFinal. When it is Nothing, only payroll dates equal to
                ' DataInicial match.
                If (Not IsNothing(DataFinal)) Then
                    .Where.DataFolha_CalM.BetweenBeginValue = DataInicial
                    .Where.DataFolha_CalM.BetweenEndValue = DataFinal
                    .Where.DataFolha_CalM.Operator = WhereParameter.Operand.Between
                Else
                    .Where.DataFolha_CalM.Operator = WhereParameter.Operand.Equal_
                    .Where.DataFolha_CalM.Value = DataInicial
                End If
                .Query.Load("AND")
            End With
            Return objCalculoMes

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Loads every monthly calculation of the employee, with no date filter. A zero NumCapRH loads
    ''' the whole table, as in the method above.
    ''' </summary>
    Public Function BuscarCalculoMensalPorFuncionarioPorNumCapRH(ByVal NumCapRH As Integer) As CalculoMes

        Dim objCalculoMes As New CalculoMes
        Try
            With objCalculoMes
                If (NumCapRH <> Nothing) Then
                    .Where.NumCapRH_CalM.Operator = WhereParameter.Operand.Equal_
                    .Where.NumCapRH_CalM.Value = NumCapRH
                End If

                .Query.Load("AND")
            End With
            Return objCalculoMes

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Unlike the monthly search, the employee filter is always applied here. A zero NumCapRH
    ''' therefore still becomes an equality test against 0.
    ''' </summary>
    Public Function BuscarCalculoPorFuncionario(ByVal DataInicial As Date, _
                                                ByVal DataFinal As Date, _
                                                ByVal NumCapRH As Integer) As Calculo
        Dim objCalculo As New Calculo
        Try
            With objCalculo
                .Where.NumCapRH_Cal.Operator = WhereParameter.Operand.Equal_
                .Where.NumCapRH_Cal.Value = NumCapRH
                .Where.DataFolha_Cal.BetweenBeginValue = DataInicial
                .Where.DataFolha_Cal.BetweenEndValue = DataFinal
                .Where.DataFolha_Cal.Operator = WhereParameter.Operand.Between
                .Query.Load("AND")
            End With
            Return objCalculo

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function BuscarCalculoPorFuncionarioPorNumCapRH(ByVal NumCapRH As Integer) As Calculo
        Dim objCalculo As New Calculo

        Try
            With objCalculo
                ' Only positive values add the filter, so zero or negative values load every row
                ' of Calculo. The monthly variant, which tests against 0, would still filter by a
                ' negative value.
                If NumCapRH > 0 Then
                    .Where.NumCapRH_Cal.Operator = WhereParameter.Operand.Equal_
                    .Where.NumCapRH_Cal.Value = NumCapRH
                End If

                .Query.Load("AND")
            End With
            Return objCalculo

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' True when the company has any monthly calculation with a payroll date strictly before
    ''' dataReferencia. Calculations on that date itself do not count.
    ''' </summary>
    Public Function VerificarExistenciaCalculoMensalPorEmpresa(ByVal dataReferencia As Date, _
                                                               ByVal codEmpresa As Integer) As Boolean
        Dim objCalculoMes As New CalculoMes
        Dim blnExistemCalculos As Boolean = False
        Try
            With objCalculoMes
                .Where.Empresa_CalM.Operator = WhereParameter.Operand.Equal_
                .Where.Empresa_CalM.Value = codEmpresa
                .Where.DataFolha_CalM.Operator = WhereParameter.Operand.LessThan
                .Where.DataFolha_CalM.Value = dataReferencia
                .Query.Load("AND")
            End With

            If objCalculoMes.RowCount > 0 Then
                blnExistemCalculos = True
            End If
            Return blnExistemCalculos
        Catch ex As Exception
            Throw

        Finally
            objCalculoMes.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Retorna o total dos proventos de uma dada verba
    ''' <param name="strCodProvDesc">Código de proventos </param>
    ''' <param name="dtmDataFolha">Data da Folha </param>
    ''' <param name="intNumCapRh">Número CapRH </param>
    ''' </summary>
    ''' <returns>Valor</returns>
    Public Function RetornaValorProventos(ByVal intNumCapRh As Integer, _
                                          ByVal dtmDataFolha As Date, _
                                          ByVal strCodProvDesc As String) As Double
        ' Sums Valor_PDCM over the employee's earnings and deductions rows for the exact payroll
        ' date. strCodProvDesc is used as the value of an In_ filter, so it carries the whole list
        ' of codes.
        Dim objProvDescCalcMes As New ProvDescCalcMes
        Try
            With objProvDescCalcMes
                .Where.NumCapRH_PDCM.Operator = WhereParameter.Operand.Equal_
                .Where.NumCapRH_PDCM.Value = intNumCapRh
                .Where.DataFolha_PDCM.Operator = WhereParameter.Operand.Equal_
                .Where.DataFolha_PDCM.Value = dtmDataFolha
                .Where.CodProvDesc_PDCM.Operator = WhereParameter.Operand.In_
                .Where.CodProvDesc_PDCM.Value = strCodProvDesc

                'Retorna coluna de valor
                .Aggregate.Valor_PDCM.Function = AggregateParameter.Func.Sum
                .Aggregate.Valor_PDCM.Alias = "Valor_PDCM"

                .Query.Load("AND")
            End With

            If objProvDescCalcMes.RowCount > 0 Then
                ' A sum over no matching rows can come back as a row holding NULL. That case
                ' returns 0 instead of reading Valor_PDCM. Only a result with no row at all takes
                ' the outer 0 branch.
                If TypeOf (objProvDescCalcMes.GetColumn("Valor_PDCM")) Is System.DBNull Then
                    Return 0
                Else
                    Return objProvDescCalcMes.Valor_PDCM
                End If
            Else
                Return 0
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Works like RetornaValorProventos, but reads the VwProvDescCalcMes view and keeps only codes
    ''' marked with Inss_PD = 'S'. strCodProvDesc is pasted inside IN ( ), so a value such as "10,
    ''' 20" becomes IN (10, 20).
    ''' </summary>
    Public Function RetornaValorProventosBaseINSSSalario(ByVal intNumCapRh As Integer, ByVal dtmDataFolha As Date, _
                                                            ByVal strCodProvDesc As String) As Double

        Try
            Dim objSQLRubricasProventosNoMes As New System.Text.StringBuilder
            Dim objProvDescCalcMes As New ProvDescCalcMes
            Dim objRecSQL As New UAUADODB.Recordset


            objSQLRubricasProventosNoMes.AppendLine("SELECT SUM([Valor_PDCM]) AS 'Valor_PDCM'")
            objSQLRubricasProventosNoMes.AppendLine("FROM VwProvDescCalcMes")
            objSQLRubricasProventosNoMes.AppendLine("WHERE NumCapRH_PDCM = " & intNumCapRh)
            objSQLRubricasProventosNoMes.AppendLine("AND DataFolha_PDCM = " & FormatarDataBD(dtmDataFolha, False))
            objSQLRubricasProventosNoMes.AppendLine("AND CodProvDesc_PDCM IN (" & strCodProvDesc & ")")
            objSQLRubricasProventosNoMes.AppendLine("AND Inss_PD = 'S'")
            objRecSQL = objProvDescCalcMes.LoadSqlRecordset(objSQLRubricasProventosNoMes.ToString, Nothing, CommandTypeEnum.adCmdText)

            ' Only a missing row returns 0 directly. Otherwise the summed field, which may be NULL
            ' when no code matched, is converted by MetodosGerais.Dbl.
            If objRecSQL.EOF Then
                Return 0
            Else
                Return MetodosGerais.Dbl(objRecSQL.Fields("Valor_PDCM").Value)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads ParametroFolha with no filter, so every parameter row is returned. The caller owns the
    ''' object.
    ''' </summary>
    Public Function RetornaParametroFolha() As ParametroFolha
        Dim objParametroFolha As New ParametroFolha
        Try
            objParametroFolha.Query.Load("AND")
            Return objParametroFolha

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The text is split on vbCr. A line containing "|" has every field except the last padded or
    ''' cut to a column width, followed by two spaces, and its last field is appended unchanged.
    ''' Widths come from the semicolon list in strEspacoEntreColunas, and a blank or missing entry
    ''' means 30.
    ''' </summary>
    Public Function DevolveMensagensEmColunas(ByVal strMensagem As String, Optional ByVal strEspacoEntreColunas As String = "", _
                                              Optional ByVal intLimiteDeCharPorLinha As Integer = 190) As String

        Try
            Dim arrTemp As String() = Split(strMensagem, vbCr)
            Dim arrColunas As String()
            Dim i As Integer
            Dim j As Integer
            Dim intTamColuna As Integer
            Dim msgNova As String = ""

            arrColunas = Split(strEspacoEntreColunas, ";")

            For i = 0 To UBound(arrTemp)
                ' The line is cut before it is split into fields, so any field starting past
                ' intLimiteDeCharPorLinha characters is lost. For lines after the first, the vbLf
                ' left over from a vbCrLf split counts as one of those characters.
                arrTemp(i) = Mid(arrTemp(i), 1, intLimiteDeCharPorLinha)

                If InStr(1, arrTemp(i), "|", CompareMethod.Binary) > 0 Then
                    Dim arrCampos As String() = Split(arrTemp(i), "|")

                    For j = 0 To UBound(arrCampos)
                        If j = UBound(arrCampos) Then
                            msgNova += arrCampos(j)
                        Else

                            ' Fields beyond the listed widths fall to the 30-column default.
                            ' Because the last field is never padded, the final width in a list is
                            ' only used when a line has more fields than the listed widths.
                            If UBound(arrColunas) >= j Then
                                If arrColunas(j) = "" Then
                                    intTamColuna = 30
                                Else
                                    ' CInt throws on a width entry that is not numeric, and the
                                    ' Catch rethrows that exception to the caller.
                                    intTamColuna = CInt(arrColunas(j))
                                End If

                                ' Left(text & Space(w), w) always yields exactly w characters.
                                ' With w = 7, "12" becomes "12" plus five spaces, and "ABCDEFGHI"
                                ' becomes "ABCDEFG". A leading vbLf or space in the field uses up
                                ' one of those columns.
                                msgNova += Left(arrCampos(j) & Space(intTamColuna), intTamColuna) + Space(2)
                            Else
                                msgNova += Left(arrCampos(j) & Space(30), 30) + Space(2)
                            End If
                        End If
                    Next
                Else
                    msgNova += arrTemp(i)
                End If
            Next i

            ' No separator is added between lines. Line breaks survive only through the vbLf each
            ' later line kept from a vbCrLf split, and this step turns each one back into vbCrLf.
            Return msgNova.Replace(vbLf, vbCrLf) & vbCrLf
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Lists employees of the given companies for the reference month that have no rows in either
    ''' ProvDescCalcMes or ProvDescCalc for that payroll date. It returns the formatted message, or
    ''' "" when none are found.
    ''' </summary>
    Public Function VerificaFuncionariosComCalculoSemProvDesc(ByVal empresas As String, ByVal mesReferencia As Date) As String
        Dim rubricasNaoCadastrada As New StringBuilder
        Dim msgRetorno As New StringBuilder
        Dim listaFuncRubNaoCad As New StringBuilder
        Dim execute As New ResultadoExecucao
        Dim objCalculoMes As New CalculoMes
        Dim objRecordsetCalcMes As New UAUADODB.Recordset
        Try
            execute.Sucesso = True
            With rubricasNaoCadastrada
                .AppendLine(" SELECT DISTINCT CapacitacaoRH.CodPes_CapRH, CapacitacaoRH.MatFunc_CapRh, CapRhEmpresa.Empresa_CapEmp, CapacitacaoRH.Obra_CapRH, Pessoas.nome_pes")
                .AppendLine(" FROM CapacitacaoRH")
                .AppendLine("	INNER JOIN CapRhEmpresa ON CapacitacaoRH.Num_CapRH = CapRhEmpresa.NumCapRh_CapEmp")
                .AppendLine("	INNER JOIN Pessoas ON Pessoas.cod_pes = CapacitacaoRH.CodPes_CapRH")
                ' Joining EventoConfirmado can repeat an employee once per confirmed event. SELECT
                ' DISTINCT collapses those repeats to one line.
                .AppendLine("	INNER JOIN EventoConfirmado ON EventoConfirmado.NumCapRH_evtc = CapacitacaoRH.Num_CapRH AND EventoConfirmado.CodEmp_evtc = CapacitacaoRH.Empresa_CapRH")
                ' Combined with the IS NULL test below, this LEFT JOIN keeps only employees for
                ' whom neither table has a row with the same NumCapRH and payroll date.
                .AppendLine("	LEFT JOIN (")
                .AppendLine("			SELECT NumCapRH_PDCM, DataFolha_PDCM FROM ProvDescCalcMes")
                .AppendLine("			UNION")
                .AppendLine("			SELECT NumCapRH_PDC, DataFolha_PDC FROM ProvDescCalc")
                .AppendLine("		) AS CALC ON CALC.NumCapRH_PDCM = CapacitacaoRH.Num_CapRH AND CALC.DataFolha_PDCM = CapRhEmpresa.DataFolha_CapEmp")
                ' Excludes situation codes 1, 5 and 8, and keeps only rows flagged
                ' Funcionario_CapRH = 1.
                .AppendLine(" WHERE CodSitF_CapRH NOT IN (1, 5, 8) AND Funcionario_CapRH = 1")
                ' empresas is inserted as written, so it must be a comma-separated list of company
                ' codes.
                .AppendLine(String.Format("  AND Empresa_CapEmp IN ({0})", empresas))
                .AppendLine(String.Format("  AND CapRhEmpresa.DataFolha_CapEmp = {0}", FormatarDataBD(mesReferencia, False)))
                .AppendLine("	AND CALC.NumCapRH_PDCM IS NULL")
                ' Employees admitted on or before the last day of the reference month are kept,
                ' using the end-of-month date from RetornaInicioFimMes.
                .AppendLine(String.Format("	AND dtAdimissao_CapRH <= {0} ", FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes,
                                                                                                mesReferencia), False)))
                .AppendLine(" ORDER BY CapRhEmpresa.Empresa_CapEmp, Obra_CapRH, CodPes_CapRH")
            End With
            objRecordsetCalcMes = objCalculoMes.LoadSqlRecordset(rubricasNaoCadastrada.ToString(), Nothing, CommandTypeEnum.adCmdText)
            If objRecordsetCalcMes.EOF = False Then
                objRecordsetCalcMes.MoveFirst()
                listaFuncRubNaoCad.AppendLine("EMPRESA|OBRA|FUNCIONÁRIO|MATRÍCULA|NOME")
                ' The loop runs RecordCount times instead of testing EOF, so it depends on the
                ' recordset reporting its row count.
                For intContador As Integer = 0 To objRecordsetCalcMes.RecordCount - 1
                    ' Fields are joined with "| ", so every field after the first starts with a
                    ' space that takes one column of its padded width.
                    listaFuncRubNaoCad.AppendLine(objRecordsetCalcMes.Fields("Empresa_CapEmp").Value & "| " & objRecordsetCalcMes.Fields("Obra_CapRH").Value & "| " & objRecordsetCalcMes.Fields("CodPes_CapRH").Value & "| " & objRecordsetCalcMes.Fields("MatFunc_CapRh").Value & "| " & objRecordsetCalcMes.Fields("Nome_pes").Value)
                    objRecordsetCalcMes.MoveNext()
                Next
            End If

            ' The header is only appended when at least one row exists, so a non-empty list always
            ' means employees were found. That is the only case that sets Sucesso to False.
            If Trim(listaFuncRubNaoCad.ToString) <> "" Then
                msgRetorno.AppendLine("Para os seguintes funcionários no mês, não foram encontrados cálculos, ou foram encontrados cálculos mas sem rubricas:")
                ' The widths 7, 7, 16 and 16 are applied to EMPRESA, OBRA, FUNCIONÁRIO and
                ' MATRÍCULA. NOME is the last field and is appended unpadded, so the width 50 is
                ' not applied.
                msgRetorno.AppendLine(DevolveMensagensEmColunas(listaFuncRubNaoCad.ToString, "7;7;16;16;50", intLimiteDeCharPorLinha:=190))
                execute.Sucesso = False
                execute.Mensagem = msgRetorno.ToString
            End If

            If execute.Sucesso = False Then
                Return execute.Mensagem
            Else
                Return ""
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs the text from ObtenhaConsultaRubricasSemParametrizacao with the stored-procedure
    ''' command type. Each row is sorted into a per-company list or a per-employee list, and each
    ''' line gets a note built by DevolveObservacaoRubricasSemParametrizacao from the nature and the
    ''' INSS, IRRF and FGTS incidence codes.
    ''' </summary>
    Public Function ValideRubricasSemParametrizacao(ByVal empresas As String, ByVal mesFechamento As String) As String
        Try
            Dim objProvDescCalcMes As New ProvDescCalcMes
            Dim objRecordsetProvDescCalcMes As New UAUADODB.Recordset
            Dim rubricasSemParamPorEmpresa As New StringBuilder
            Dim rubricasSemParamPorFunc As New StringBuilder
            Dim msgRetorno As New StringBuilder
            Dim retornoSql As String
            Dim objGerCalculo As New GerCalculoFolha

            retornoSql = ObtenhaConsultaRubricasSemParametrizacao(empresas, mesFechamento)

            objRecordsetProvDescCalcMes = objProvDescCalcMes.LoadSqlRecordset(retornoSql, Nothing, CommandTypeEnum.adCmdStoredProc)

            If objRecordsetProvDescCalcMes.EOF Then
                Return ""
            Else

                While Not objRecordsetProvDescCalcMes.EOF
                    ' The comparison with "Empresa" is exact and case-sensitive. Any other
                    ' TipoRubrica value, including a DBNull, is sent to the per-employee list.
                    If objRecordsetProvDescCalcMes.Fields("TipoRubrica").Value.Equals("Empresa") Then
                        rubricasSemParamPorEmpresa.AppendLine(objRecordsetProvDescCalcMes.Fields("Empresa").Value & "| " &
                                                              objRecordsetProvDescCalcMes.Fields("CodProvDesc").Value & "| " &
                                                              objRecordsetProvDescCalcMes.Fields("Descricao").Value & "| " &
                                                              "Parâmetros não informados: " &
                                                              DevolveObservacaoRubricasSemParametrizacao(objRecordsetProvDescCalcMes.Fields("NuturezaRubrica").Value,
                                                                                                         objRecordsetProvDescCalcMes.Fields("CodIncINSS").Value,
                                                                                                         objRecordsetProvDescCalcMes.Fields("CodIncIRRF").Value,
                                                                                                         objRecordsetProvDescCalcMes.Fields("CodIncFGTS").Value))
                    Else

                        rubricasSemParamPorFunc.AppendLine(objRecordsetProvDescCalcMes.Fields("Empresa").Value & "| " &
                                                            objRecordsetProvDescCalcMes.Fields("CodProvDesc").Value & "| " &
                                                            objRecordsetProvDescCalcMes.Fields("Descricao").Value & "| " &
                                                            objRecordsetProvDescCalcMes.Fields("Cod_pes").Value & "| " &
                                                            objRecordsetProvDescCalcMes.Fields("Nome_pes").Value & "| " &
                                                            "Parâmetros não informados: " &
                                                            DevolveObservacaoRubricasSemParametrizacao(objRecordsetProvDescCalcMes.Fields("NuturezaRubrica").Value,
                                                                                                       objRecordsetProvDescCalcMes.Fields("CodIncINSS").Value,
                                                                                                       objRecordsetProvDescCalcMes.Fields("CodIncIRRF").Value,
                                                                                                       objRecordsetProvDescCalcMes.Fields("CodIncFGTS").Value))
                    End If
                    objRecordsetProvDescCalcMes.MoveNext()
                End While

                With msgRetorno
                    ' A section and its heading are written only when that list has lines, so a
                    ' result holding only employee-level codes has no company section.
                    If rubricasSemParamPorEmpresa.ToString <> "" Then
                        .AppendLine("Lista de rubricas sem parametrização por empresa: ")
                        ' A header line is prepended so it shares the column widths 8, 7 and 45
                        ' with the data. The observation is the last field and stays unpadded.
                        .AppendLine(objGerCalculo.DevolveMensagensEmColunas("Empresa|Rubrica|Descrição|Observação" + vbCrLf + rubricasSemParamPorEmpresa.ToString, "8;7;45", 190))
                    End If

                    If rubricasSemParamPorFunc.ToString <> "" Then
                        .AppendLine("Lista de rubricas sem parametrização por funcionário: ")
                        ' Five widths are given for the five padded columns, from Empresa through
                        ' Nome. The observation is again appended at full length, up to the
                        ' 190-character line limit.
                        .AppendLine(objGerCalculo.DevolveMensagensEmColunas("Empresa|Rubrica|Descrição|Cód. Func|Nome|Observação" + vbCrLf + rubricasSemParamPorFunc.ToString, "8;7;18;12;42", 190))
                    End If
                End With

                Return msgRetorno.ToString
            End If
        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
