' Supplies helpers and raw SQL queries for earnings and deductions. Column names are mapped to
' Portuguese display labels, and object properties are read by reflection. A CAP account
' description is looked up by key. Fixed and monthly earnings are merged with their settings
' resolved at employee, company and general level. CarregaBuscaProvDesc picks a query builder or
' filters an already loaded recordset according to an option byte, falling back from employee to
' company to general entries when a narrower level finds nothing.
Imports System.Web.UI.WebControls
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Utils
Imports System.Text
Imports Talledex.UAU.Dal.Interfaces.Infra
Imports System.Data.SqlClient
Imports UAUADODB
Partial Public Class GerProventoDesconto

#Region "Namespace"



#Region "FUNÇÕES AUXILIARES"


    ''' <summary>
    ''' Maps a column name to its display label by the text before the first underscore. The name
    ''' must contain an underscore: with none, InStr returns 0, the length becomes -1 and Substring
    ''' throws, and the exception is rethrown.
    ''' </summary>
    Private Function ConsultarPropriedadeProventoDesconto(ByVal propriedade As String) As String

        Dim resultado As String

        Try

            ' Example: "TipoCalculo_PD" has its underscore at 1-based position 12, so the first 11
            ' characters, "TipoCalculo", are kept. Both _PD and _PDFunc names reduce to the same
            ' prefix.
            propriedade = propriedade.Substring(0, InStr(propriedade, "_") - 1)

            ' Upper-casing makes the match case-insensitive, so "Descricao_PD" and "DESCRICAO_PD"
            ' both hit the DESCRICAO case.
            Select Case propriedade.ToUpper

                Case "DESCRICAO"
                    resultado = "Descrição"

                Case "TIPO"
                    resultado = "Tipo"

                Case "TIPOCALCULO"
                    resultado = "Tipo de Cálculo"

                Case "QTDEVALOR"
                    resultado = "Quant/Valor"

                Case "PORCENTUAL"
                    resultado = "Percentual para Cálculo"

                Case "BASECALCULO"
                    resultado = "Base p/ Evento"

                Case "HORAEXTRADSR"
                    resultado = "Base DSR"

                Case "PORCDSR"
                    resultado = "Percentual DSR"

                Case "RAIS"
                    resultado = "Remuneração RAIS"

                Case "CATEGDIRF"
                    resultado = "Categoria DIRF"

                Case "RESCISAO"
                    resultado = "Rescisão"

                Case "IRRF"
                    resultado = "IRRF"

                Case "INSS"
                    resultado = "INSS"

                Case "FGTS"
                    resultado = "FGTS"

                Case "DECTERCEIRO"
                    resultado = "13º Salário"

                Case "FERIAS"
                    resultado = "Férias"

                Case "PENSAOAL"
                    resultado = "Pensão alimentícia"

                Case "CONTSINDICAL"
                    resultado = "Cont. Sindical"

                Case "BASEADTOQUINZ"
                    resultado = "Adiantamento"

                Case "ATINAT"
                    resultado = "Status"

                Case "VERBAIRRF"
                    resultado = "Verba IRRF"

                Case "VERBADEC"
                    resultado = "Verba Décimo Terceiro"

                Case "VERBAINSS"
                    resultado = "Verba INSS"

                Case "FIXO"
                    resultado = "Código Reservado"

                Case "VALORLIMITE"
                    resultado = "Base máximo"

                Case "VALOREXTERNO"
                    resultado = "Base externo"

                Case "INSTITUTO"
                    resultado = "Instituto externo"

                Case "CODENTIDADE"
                    resultado = "Cód.Entidade externa"

                Case "CAP"
                    resultado = "CAP"

                Case "INCIMP"
                    resultado = "Imposto"

                Case "RETENCAO"
                    resultado = "Gera processo de pgto"

                Case "CODTV"
                    resultado = "Cód. Tipo Venc."

                Case "CODPESFAV"
                    resultado = "Cód. Favorecido"

                Case "CHEQUENOMINAL"
                    resultado = "Cheque nominal"

                Case "DIASTRAB"
                    resultado = "Proporcional dias trab."

                Case "CODEVENTORES"
                    resultado = "Código rubrica TRCT"

                Case "CODEVENTOPONTO"
                    resultado = "Código da rubrica de ponto"

                Case "SALARIO"
                    resultado = "Salário"

                Case "NATUREZA"
                    resultado = "Natureza da rubrica"

                Case "NUMPROCINSS"
                    resultado = "Processo INSS"

                Case "NUMPROCFGTS"
                    resultado = "Processo FGTS"

                Case "NUMPROCIRRF"
                    resultado = "Processo IRRF"

                Case "DIASHORAS"
                    resultado = "Dias / Horas"

                Case "VERBAIRRFPLR"
                    resultado = "Imposto de renda PLR"

                Case "CODINCINSS"
                    resultado = "Incidência INSS"

                Case "CODINCIRRF"
                    resultado = "Incidência IRRF"

                Case "CODINCFGTS"
                    resultado = "Incidência FGTS"

                Case "EXTENSAODECISAO"
                    resultado = "Extensão"

                Case "INICIOVALIDADE"
                    resultado = "início da rubrica"

                Case "TERMINOVALIDADE"
                    resultado = "Término da rubrica"

                Case "DIASTRABDESCFOLHA"
                    resultado = "Desc. propor. folha mensal"

                Case "DIASTRABDESCADIANT"
                    resultado = "Desc. propor. adiantamento"

                Case "DIASTRABDESCRESCISAO"
                    resultado = "Desc. propor. na rescisão"

                ' Columns with no label, such as CodProvDesc, UsrCad or DataCad, return an empty
                ' string rather than failing.
                Case Else
                    resultado = String.Empty

            End Select

        Catch ex As Exception
            Throw ex
        End Try

        Return resultado

    End Function

    ''' <summary>
    ''' Reads a property by name through reflection. field must name a public property of subject's
    ''' runtime type; otherwise GetProperty returns Nothing and the GetValue call fails. A Nothing
    ''' value comes back as "" so the result can be shown as text.
    ''' </summary>
    Private Shared Function GetPropertyValue(ByVal subject As Object, ByVal field As String) As Object
        Dim value = subject.[GetType]().GetProperty(field).GetValue(subject, Nothing)

        If value Is Nothing Then
            Return ""
        Else
            Return value
        End If
    End Function

#End Region

    ''' <summary>
    ''' Loads the CAP row by its primary key and returns its Desc_cger, or an empty string when no
    ''' row has that code.
    ''' </summary>
    Public Function ConsultarDescricaoDoCap(ByVal codigoCap As String) As String

        Try
            Dim objCap As New CAP
            objCap.LoadByPrimaryKey(codigoCap)

            If objCap.RowCount > 0 Then
                Return CStr(objCap.GetColumn("Desc_cger"))
            Else
                Return String.Empty
            End If
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns, for the payroll date, the fixed and monthly entries of employees in the listed
    ''' companies and works. Each row carries settings resolved from the most specific level that
    ''' has them. The final filter keeps only type 'P' rows with BaseAdtoQuinz_PD 0 and leaves out
    ''' the codes listed below.
    ''' </summary>
    Public Function BuscarProventosAdiantamentoQuinzenalFixaEMensal(
                                         ByVal listaEmpresasObras As String,
                                         ByVal dataCalculo As Date) As Recordset
        Dim strSql As New StringBuilder
        Dim objPrdSrv As New PrdSrv
        ' These codes are dropped in the outer WHERE no matter which level their settings come
        ' from.
        Dim codigosProvento As String = "107,202,204,206,225,606,806"
        Try

            With strSql
                .Append("Select * FROM (" & vbNewLine)
                .Append("	Select MovGeral.*," & vbNewLine)
                ' Each CASE prefers the employee-level value (PDF), then the company level (PDE),
                ' then the general one (PD). Example: with no PDF row and a PDE Tipo_PD of 'D',
                ' the row gets 'D' even if PD says 'P'.
                .Append("	Case When PDF.QtdeValor_PD Is NULL Then (Case When PDE.QtdeValor_PD Is NULL Then PD.QtdeValor_PD Else PDE.QtdeValor_PD End) Else PDF.QtdeValor_PD End As QtdeValor_PD, " & vbNewLine)
                .Append("	Case When PDF.Salario_PD Is NULL Then (Case When PDE.Salario_PD Is NULL Then PD.Salario_PD Else PDE.Salario_PD End) Else PDF.Salario_PD End As Salario_PD, " & vbNewLine)
                .Append("	Case When PDF.AtInat_PD Is NULL Then (Case When PDE.AtInat_PD Is NULL Then PD.AtInat_PD Else PDE.AtInat_PD End) Else PDF.AtInat_PD End As AtInat_PD," & vbNewLine)
                .Append("	Case When PDF.BaseAdtoQuinz_PD Is NULL Then (Case When PDE.BaseAdtoQuinz_PD Is NULL Then PD.BaseAdtoQuinz_PD Else PDE.BaseAdtoQuinz_PD End) Else PDF.BaseAdtoQuinz_PD End As BaseAdtoQuinz_PD," & vbNewLine)
                .Append("	Case When PDF.Tipo_PD Is NULL Then (Case When PDE.Tipo_PD Is NULL Then PD.Tipo_PD Else PDE.Tipo_PD End) Else PDF.Tipo_PD End As Tipo_PD" & vbNewLine)
                .Append("	FROM (" & vbNewLine)
                ' Fixed entries have no month, so NULL is selected to keep the column count equal
                ' and to pass the month test below. The union takes its column names from this
                ' first select, so movement rows are also read as _FF columns. UNION drops rows
                ' that are identical across both sources.
                .Append("		Select DISTINCT FixaFunc.NumCapRH_FF, FixaFunc.CodProvDesc_FF, FixaFunc.Qtde_FF, FixaFunc.QtdeReal_FF, FixaFunc.ParametroQtde_FF, FixaFunc.Valor_FF, NULL As MesMov_FF" & vbNewLine)
                .Append("		FROM FixaFunc" & vbNewLine)
                .Append("		UNION" & vbNewLine)
                .Append("		Select DISTINCT MovFunc.NumCapRH_MovF, MovFunc.CodProvDesc_MovF, MovFunc.Qtde_MovF, MovFunc.QtdeReal_MovF, MovFunc.ParametroQtde_MovF, MovFunc.Valor_MovF, MovFunc.MesMov_MovF" & vbNewLine)
                .Append("		FROM MovFunc" & vbNewLine)
                .Append("	) MovGeral" & vbNewLine)
                ' The inner join keeps only employees with a CapRhEmpresa row, which also supplies
                ' the company used by the PDE and PDF joins.
                .Append("	INNER JOIN CapRhEmpresa On MovGeral.NumCapRH_FF = CapRhEmpresa.NumCapRh_CapEmp" & vbNewLine)
                .Append("	INNER JOIN (		" & vbNewLine)
                ' fn_ListEmpObr splits the comma-separated list into company and work pairs.
                ' Single quotes are doubled so the list stays one SQL string literal.
                .Append("		Select * FROM fn_ListEmpObr('" + Replace(listaEmpresasObras, "'", "''") + "', ',')" & vbNewLine)
                .Append("	) EmpObr ON EmpObr.Empresa = CapRhEmpresa.Empresa_CapEmp AND EmpObr.Obra = CapRhEmpresa.Obra_CapEmp" & vbNewLine)
                ' PD is the general entry, with company 0 and employee 0. Unlike PDE and PDF, it
                ' has no AtInat_PD = 0 condition, so an inactive general entry still joins.
                .Append("	LEFT JOIN VwProvDesc PD ON PD.CodProvDesc_PD = MovGeral.CodProvDesc_FF AND PD.CodEmp_PDEmp = 0 AND PD.NumCapRH_PDFunc = 0" & vbNewLine)
                .Append("	LEFT JOIN VwProvDesc PDE ON PDE.CodProvDesc_PD = MovGeral.CodProvDesc_FF AND PDE.CodEmp_PDEmp = CapRhEmpresa.Empresa_CapEmp AND PDE.NumCapRH_PDFunc = 0 AND PDE.AtInat_PD = 0 " & vbNewLine)
                .Append("	LEFT JOIN VwProvDesc PDF ON PDF.CodProvDesc_PD = MovGeral.CodProvDesc_FF AND PDF.CodEmp_PDEmp = CapRhEmpresa.Empresa_CapEmp AND PDF.NumCapRH_PDFunc = CapRhEmpresa.NumCapRh_CapEmp AND PDF.AtInat_PD = 0" & vbNewLine)
                ' The yyyy-MM-dd text must equal the stored month exactly; rows with no month
                ' (fixed entries) pass through the IS NULL branch.
                .Append("	WHERE (MovGeral.MesMov_FF = '" & Format(dataCalculo, "yyyy-MM-dd") & "' OR MovGeral.MesMov_FF IS NULL) " & vbNewLine)
                ' A row is kept only if its code has settings at one level at least. Otherwise
                ' every resolved column would be NULL.
                .Append("	AND (PD.CodProvDesc_PD IS NOT NULL OR PDE.CodProvDesc_PD IS NOT NULL OR PDF.CodProvDesc_PD IS NOT NULL)" & vbNewLine)
                .Append("	AND CapRhEmpresa.DataFolha_CapEmp = '" & Format(dataCalculo, "yyyy-MM-dd") & "' " & vbNewLine)
                .Append(") AS TAB" & vbNewLine)
                ' The outer query is needed to filter on the CASE results by alias. This way an
                ' employee or company override of Tipo_PD or BaseAdtoQuinz_PD decides whether a
                ' row is kept.
                .Append("WHERE TAB.BaseAdtoQuinz_PD = 0 AND TAB.Tipo_PD = 'P' AND TAB.CodProvDesc_FF NOT IN (" & codigosProvento & ")" & vbNewLine)
                .Append("ORDER BY TAB.NumCapRH_FF, TAB.CodProvDesc_FF" & vbNewLine)
            End With

            Return objPrdSrv.LoadSqlRecordset(strSql.ToString)

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' bytOpcao chooses how the rows are found: 0 queries by code; 1 filters RsProv in memory; 2
    ''' and 3 query by employee and retry without it; 4 queries the general level only.
    ''' </summary>
    Public Function CarregaBuscaProvDesc(ByVal bytOpcao As Byte, ByVal RsProv As Recordset, ByVal strNumCap As String, ByVal lngEmpresa As Integer, Optional ByVal strCodigo As String = "", Optional ByVal blnAtivo As Boolean = True, Optional ByVal blnExiste As Boolean = True, Optional ByVal blnRescisao As Boolean = True, Optional ByVal blnFerias As Boolean = True, Optional ByVal strTipoProvDesc As String = "", Optional ByVal blnProvDescFixo As Boolean = False, Optional strWhereAux As String = "") As Recordset

        Dim strWhere As String = ""
        Dim strSql As New StringBuilder
        Dim rs As Recordset
        Dim objProvDesc As New PrdSrv
        Dim rsAux As Recordset = New RecordsetClass
        Dim rsTemp As Recordset
        rsTemp = RsProv

        ' The WHERE text is built once and shared by options 0, 2, 3 and 4. Option 1 filters
        ' RsProv and never uses it.
        strWhere = MontaStringWhereViewProvDesc(blnAtivo, blnRescisao, blnFerias, strTipoProvDesc, blnProvDescFixo, True)

        ' "0" is treated as no employee, so option 1 takes the company or general path and options
        ' 2 and 3 build their query without an employee.
        If strNumCap = "0" Then
            strNumCap = ""
        End If

        Select Case bytOpcao

            Case 0

                strSql = MontaStringViewProvDescCase1("VwProvDesc", strCodigo, strWhereAux, strWhere)

                rs = objProvDesc.LoadSqlRecordset(strSql.ToString)
                rsTemp = rs

            Case 1

                If blnExiste Then

                    ' The filter is cleared and the cursor reset before cloning, so rsAux starts
                    ' from all rows. It is assigned back before each retry so a fallback does not
                    ' run on the previous narrowed result.
                    RsProv.Filter = ""
                    RsProv.MoveFirst()
                    rsAux = RsProv.Clone(LockTypeEnum.adLockUnspecified)

                    ' Appending "" turns a Nothing code into an empty string, so Nothing and ""
                    ' take the same branch.
                    If Not strCodigo & "" = "" Then

                        If Not strNumCap & "" = "" Then
                            ' Example: employee "15", company 3, code "100" tries 100/15/3 first.
                            ' If that is empty it tries 100/0/3, then 100/0/0.
                            RsProv = RetornaRsProvDescFilter(RsProv, strCodigo, strNumCap, lngEmpresa)

                            If RsProv.EOF Then
                                RsProv = rsAux
                                RsProv = RetornaRsProvDescFilter(RsProv, strCodigo, "0", lngEmpresa)
                                If RsProv.EOF Then
                                    RsProv = rsAux
                                    RsProv = RetornaRsProvDescFilter(RsProv, strCodigo, "0", 0)
                                End If
                            End If

                        ElseIf lngEmpresa > 0 Then 'Busca por empresa
                            RsProv = RetornaRsProvDescFilter(RsProv, strCodigo, "0", lngEmpresa)
                            If RsProv.EOF Then
                                RsProv = rsAux
                                RsProv = RetornaRsProvDescFilter(RsProv, strCodigo, "0", 0)
                            End If
                        Else
                            RsProv = RetornaRsProvDescFilter(RsProv, strCodigo, "0", 0)
                        End If
                    Else
                        ' An empty code is passed to the filter as "0", not as an empty string.
                        If Len(strCodigo) = 0 Then strCodigo = "0"
                        RsProv = RetornaRsProvDescFilter(RsProv, strCodigo, "0", 0)
                    End If
                Else
                    ' With blnExiste False, the filter is applied with code, employee and company
                    ' all at zero.
                    RsProv = RetornaRsProvDescFilter(RsProv, "0", "0", 0)
                End If

                rsTemp = RsProv

            Case 2

                strSql = MontaStringViewProvDescCase2("VwProvDesc", strNumCap, lngEmpresa, strCodigo, strWhereAux, strWhere)

                rs = objProvDesc.LoadSqlRecordset(strSql.ToString)

                ' The retry drops only the employee and keeps the company and the code, so it
                ' falls back to the company-level entry.
                If rs.EOF Then

                    strSql = MontaStringViewProvDescCase2("VwProvDesc", "", lngEmpresa, strCodigo, strWhereAux, strWhere)
                    rs = objProvDesc.LoadSqlRecordset(strSql.ToString)
                End If

                rsTemp = rs

            Case 3

                strSql = MontaStringViewProvDescCase3("VwProvDesc", strNumCap, lngEmpresa, strCodigo, strWhereAux, strWhere)

                rs = objProvDesc.LoadSqlRecordset(strSql.ToString)

                If rs.EOF Then
                    strSql = MontaStringViewProvDescCase3("VwProvDesc", "", lngEmpresa, strCodigo, strWhereAux, strWhere)
                    rs = objProvDesc.LoadSqlRecordset(strSql.ToString)
                End If

                rsTemp = rs

            Case 4

                ' Employee "0" and company 0 are fixed here, so option 4 ignores strNumCap and
                ' lngEmpresa.
                strSql = MontaStringViewProvDescCase4("VwProvDesc", CStr(0), 0, strCodigo, strWhereAux, strWhere)
                rs = objProvDesc.LoadSqlRecordset(strSql.ToString)
                rsTemp = rs

        End Select

        ' For bytOpcao outside 0 to 4, rsTemp still holds the RsProv that was passed in, and it is
        ' returned unchanged.
        Return rsTemp


    End Function


End Class
#End Region
