' Builds two forms of company and project filter from a comma-separated list of "empresa|obra"
' pairs. One is a T-SQL batch that fills the session temp table #FiltroEmpresaObra. The other is a
' DataTable that CarregarProdutos bulk-inserts into its work table. Both forms skip any entry that
' does not split into exactly two parts on "|". The file also turns a positional array of values
' into one INSERT statement for ContasPagas, and declares the holder that
' ConsultarMesesAbertosPorEmpresaObra fills while it reads closed months.
Option Strict Off
Option Explicit On

Imports System.Security.Cryptography
Imports Talledex.UAU.Comp.Pessoas
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Interfaces.Infra
Imports System.Linq

Partial Public Class GerObras

    ''' <summary>
    ''' Returns one script that drops and recreates the temp table, then inserts every valid pair.
    ''' For example, "1|01,2|A'B" yields one INSERT with the tuples (1, '01') and (2, 'A''B').
    ''' </summary>
    Private Function MontarInsertEmpresasObras(strObraVis As String) As String

        ' An empty input splits into one empty entry. That entry fails the two-part test, so the
        ' script only creates the table.
        Dim arrObraVis() As String = strObraVis.Split(",")
        Dim strInsert As List(Of String) = New List(Of String)
        Dim sbEmpreObras As New System.Text.StringBuilder()

        ' Dropping the table first lets the same script run again on a session that already holds
        ' the table.
        sbEmpreObras.AppendLine("IF OBJECT_ID('tempdb..#FiltroEmpresaObra') IS NOT NULL DROP TABLE #FiltroEmpresaObra;")
        ' Matches the column layout of the work table that CarregarProdutos creates.
        sbEmpreObras.AppendLine("CREATE TABLE #FiltroEmpresaObra (Empresa SMALLINT, Obra VARCHAR(5) COLLATE SQL_Latin1_General_CP1_CI_AI);")

        For i As Integer = 0 To arrObraVis.Length - 1
            Dim arrEmpresaObra As String() = arrObraVis(i).Split("|")

            If (arrEmpresaObra.Length = 2) Then
                ' The company part is written unquoted, so it must be numeric text. The project
                ' part is trimmed and its quotes are doubled.
                strInsert.Add("(" & arrEmpresaObra(0).Trim() & ", '" & arrEmpresaObra(1).Trim().Replace("'", "''") & "')")

            End If

            ' Flushes a batch every 1000 tuples, the most SQL Server accepts in one INSERT ...
            ' VALUES list. For example, 2500 valid pairs give inserts of 1000, 1000 and 500 rows.
            If strInsert.Count = 1000 Then
                sbEmpreObras.AppendLine("INSERT INTO #FiltroEmpresaObra (Empresa, Obra) VALUES " & String.Join(",", strInsert) + ";")
                strInsert.Clear()
            End If
        Next

        ' Writes out the tuples left over after the last full batch of 1000.
        If strInsert.Count > 0 Then
            sbEmpreObras.AppendLine("INSERT INTO #FiltroEmpresaObra (Empresa, Obra) VALUES " & String.Join(",", strInsert) + ";")
        End If

        Return sbEmpreObras.ToString()
    End Function

    ''' <summary>
    ''' Each entry is trimmed before the split, unlike the SQL version. The company goes through
    ''' Convert.ToInt16, which throws on text that is not numeric or lies outside -32768 to 32767.
    ''' Null or blank input returns the two columns with no rows.
    ''' </summary>
    Private Function GerarDataTableFiltroEmpresaObra(strObraVis As String) As DataTable
        Dim dt As New DataTable()

        dt.Columns.Add("Empresa", GetType(Short))
        dt.Columns.Add("Obra", GetType(String))

        If Not String.IsNullOrWhiteSpace(strObraVis) Then
            Dim arrObraVis() As String = strObraVis.Split(",")

            For i As Integer = 0 To arrObraVis.Length - 1
                Dim arrEmpresaObra() As String = arrObraVis(i).Trim().Split("|")
                ' Entries such as "1" or "1|01|X" are skipped without error.
                If arrEmpresaObra.Length = 2 Then
                    Dim dr As DataRow = dt.NewRow()
                    dr("Empresa") = Convert.ToInt16(arrEmpresaObra(0).Trim())
                    dr("Obra") = arrEmpresaObra(1).Trim()
                    dt.Rows.Add(dr)
                End If
            Next
        End If

        Return dt
    End Function
    ''' <summary>
    ''' Only table code 0, ContasPagas, has a branch. The caller must supply values in this exact
    ''' order, indices 0 through 64, and a shorter array throws IndexOutOfRangeException. Column
    ''' names and values are appended in pairs, so adding or moving a field means editing both
    ''' strings at the same point. With Option Strict Off, every element is late-bound as Object.
    ''' </summary>
    Public Function MontaInsertProcPagas(bytQualTabela As Byte, ParamArray Valores() As Object) As String
        Dim strInsert As String
        Dim strValores As String = ""
        Dim strCampos As String = ""
        Dim strTabela As String = ""
        ' The single quote used to wrap text values. Quotes inside a value are doubled so it stays
        ' one SQL literal.
        Dim bar As String = "'"

        Try

            Select Case bytQualTabela
                Case 0
                    strTabela = "ContasPagas"
                    strCampos = strCampos & "NumProc_Pag"
                    ' Numeric fields like this one are concatenated raw, with no quoting or null
                    ' check, so the caller must pass number-like values.
                    strValores = strValores & " " & Valores(0)

                    strCampos = strCampos & " , Empresa_Pag"
                    strValores = strValores & ", " & Valores(1)

                    strCampos = strCampos & " , NumParc_Pag"
                    strValores = strValores & ", " & Valores(2)

                    strCampos = strCampos & " , ObraProc_Pag"
                    strValores = strValores & ", " & If(IsDBNull(Valores(3) & ""), "NULL", bar & Valores(3).ToString.Replace(bar, bar & bar) & bar)

                    strCampos = strCampos & " , BancoProc_Pag"
                    strValores = strValores & ", " & Valores(4)

                    strCampos = strCampos & " , NumChq_Pag"
                    strValores = strValores & ", " & If(IsDBNull(Valores(5) & ""), "NULL", bar & Valores(5).ToString.Replace(bar, bar & bar) & bar)

                    strCampos = strCampos & " , Cap_Pag"
                    ' Blank or whitespace-only text becomes NULL. Any other text is quoted with
                    ' its quotes doubled. Many later fields follow this Trim-based rule.
                    strValores = strValores & ", " & If(Trim(Valores(6) & "") = "", "NULL", bar & Valores(6).ToString.Replace(bar, bar & bar) & bar)

                    strCampos = strCampos & " , CodForn_Pag"
                    strValores = strValores & ", " & Valores(7)

                    strCampos = strCampos & " , Conta_Pag"
                    ' Only DBNull becomes NULL here. An empty string is written as '' instead,
                    ' unlike the Trim-based fields: "" gives '' under this rule and NULL under the
                    ' rule for Cap_Pag.
                    strValores = strValores & ", " & If(IsDBNull(Valores(8)), "NULL", bar & Valores(8).ToString.Replace(bar, bar & bar) & bar)

                    strCampos = strCampos & " , User_Pag"
                    strValores = strValores & ", " & If(IsDBNull(Valores(9)), "NULL", bar & Valores(9).ToString.Replace(bar, bar & bar) & bar)

                    strCampos = strCampos & " , DataProc_Pag"
                    ' DBNull.ToString() returns an empty string, so DBNull becomes Null. Any other
                    ' value must cast to DateTime or the cast throws. A Nothing element throws on
                    ' ToString. Some date fields pass False to FormatarDataBD and others pass
                    ' True, and each flag must stay with its column.
                    If String.IsNullOrEmpty(Valores(10).ToString()) Then
                        strValores = strValores & ", Null"
                    Else
                        strValores = strValores & ", " & MetodosGerais.FormatarDataBD(CType(Valores(10), DateTime), False)
                    End If

                    strCampos = strCampos & " , TipoProc_Pag"
                    strValores = strValores & ", " & Valores(11)

                    strCampos = strCampos & " , IndiceReajuste_Pag"
                    strValores = strValores & ", " & If(Trim(Valores(12) & "") = "", "NULL", bar & Valores(12).ToString.Replace(bar, bar & bar) & bar)

                    strCampos = strCampos & " , DataEmissao_Pag"
                    If String.IsNullOrEmpty(Valores(13).ToString()) Then
                        strValores = strValores & ", Null"
                    Else
                        strValores = strValores & ", " & MetodosGerais.FormatarDataBD(CType(Valores(13), DateTime), False)
                    End If

                    strCampos = strCampos & " , ValorProc_Pag"
                    ' Str always uses a period as the decimal separator and prefixes non-negative
                    ' numbers with a space. For example, 1234.5 becomes " 1234.5", so the current
                    ' culture cannot inject a comma into the VALUES list.
                    strValores = strValores & ", " & Str(Valores(14))

                    strCampos = strCampos & " , ProvisaoProc_Pag"
                    strValores = strValores & ", " & Valores(15)

                    strCampos = strCampos & " , DocFiscal_Pag"
                    strValores = strValores & ", " & Str(MetodosGerais.Dbl(Valores(16)))

                    strCampos = strCampos & " , Status_Pag"
                    strValores = strValores & ", " & MetodosGerais.Dbl(Valores(17))

                    strCampos = strCampos & " , PrioProc_Pag"
                    strValores = strValores & ", " & MetodosGerais.Dbl(Valores(18))

                    strCampos = strCampos & " , UsrConfDt_Pag"
                    strValores = strValores & ", " & If(IsDBNull(Valores(19)), "NULL", bar & Valores(19).ToString.Replace(bar, bar & bar) & bar)

                    strCampos = strCampos & " , UsrConfVl_Pag"
                    strValores = strValores & ", " & If(IsDBNull(Valores(20)), "NULL", bar & Valores(20).ToString.Replace(bar, bar & bar) & bar)

                    strCampos = strCampos & " , UsrConfQdade_Pag"
                    strValores = strValores & ", " & If(IsDBNull(Valores(21)), "NULL", bar & Valores(21).ToString.Replace(bar, bar & bar) & bar)

                    strCampos = strCampos & " , ConfProc_Pag"
                    strValores = strValores & ", " & If(IsDBNull(Valores(22)), "NULL", bar & Valores(22).ToString.Replace(bar, bar & bar) & bar)

                    strCampos = strCampos & " , TipoChq_Pag"
                    strValores = strValores & ", " & If(IsDBNull(Valores(23)), "NULL", bar & Valores(23).ToString.Replace(bar, bar & bar) & bar)

                    strCampos = strCampos & " , ChqNome_Pag"
                    strValores = strValores & ", " & If(IsDBNull(Valores(24)), "NULL", bar & Valores(24).ToString.Replace(bar, bar & bar) & bar)

                    strCampos = strCampos & " , AcrescParc_Pag"
                    strValores = strValores & ", " & Str(MetodosGerais.Dbl(Valores(25)))

                    strCampos = strCampos & " , descParc_Pag"
                    strValores = strValores & ", " & Str(MetodosGerais.Dbl(Valores(26)))

                    strCampos = strCampos & " , IntExt_Pag"
                    strValores = strValores & ", " & If(IsDBNull(Valores(27)), "NULL", bar & Valores(27).ToString.Replace(bar, bar & bar) & bar)

                    strCampos = strCampos & " , ObrFiscal_Pag"
                    strValores = strValores & ", " & If(IsDBNull(Valores(28)), "NULL", bar & Valores(28).ToString.Replace(bar, bar & bar) & bar)

                    strCampos = strCampos & " , DataConfDt_Pag"
                    If String.IsNullOrEmpty(Valores(29).ToString()) Then
                        strValores = strValores & ", Null"
                    Else
                        strValores = strValores & ", " & MetodosGerais.FormatarDataBD(CType(Valores(29), DateTime), True)
                    End If

                    strCampos = strCampos & " , DataConfVl_Pag"
                    If String.IsNullOrEmpty(Valores(30).ToString()) Then
                        strValores = strValores & ", Null"
                    Else
                        strValores = strValores & ", " & MetodosGerais.FormatarDataBD(CType(Valores(30), DateTime), True)
                    End If

                    strCampos = strCampos & " , DataConfQdade_Pag"
                    If String.IsNullOrEmpty(Valores(31).ToString()) Then
                        strValores = strValores & ", Null"
                    Else
                        strValores = strValores & ", " & MetodosGerais.FormatarDataBD(CType(Valores(31), DateTime), True)
                    End If

                    strCampos = strCampos & " , ObsPag_Pag"
                    ' Observation text goes through ValidaDescricao and is wrapped in quotes,
                    ' without the quote doubling used by other text fields. Blank text gives Null.
                    strValores = strValores & ", " & IIf(Trim(Valores(32) & "") = "", "Null", "'" & MetodosGerais.ValidaDescricao(Valores(32) & "") & "'")

                    strCampos = strCampos & " , ObsEntreg_Pag"
                    strValores = strValores & ", " & IIf(Trim(Valores(33) & "") = "", "Null", "'" & MetodosGerais.ValidaDescricao(Valores(33) & "") & "'")

                    strCampos = strCampos & " , DtDocFisc_Pag"
                    If String.IsNullOrEmpty(Valores(34).ToString()) Then
                        strValores = strValores & ", Null"
                    Else
                        strValores = strValores & ", " & MetodosGerais.FormatarDataBD(CType(Valores(34), DateTime), False)
                    End If

                    strCampos = strCampos & " , NumFiscal_Pag"
                    strValores = strValores & ", " & If(IsDBNull(Valores(35)), "NULL", bar & Valores(35).ToString.Replace(bar, bar & bar) & bar)

                    strCampos = strCampos & " , NumCot_Pag"
                    strValores = strValores & ", " & MetodosGerais.Dbl(Valores(36))

                    strCampos = strCampos & " , EndEntr_Pag"
                    strValores = strValores & ", " & IIf(Trim(Valores(37) & "") = "", "Null", "'" & MetodosGerais.ValidaDescricao(Valores(37) & "") & "'")

                    strCampos = strCampos & " , Endpag_Pag"
                    strValores = strValores & ", " & IIf(Trim(Valores(38) & "") = "", "Null", "'" & MetodosGerais.ValidaDescricao(Valores(38) & "") & "'")

                    strCampos = strCampos & " , CodMed_Pag"
                    ' These code fields are written unquoted when present and as NULL when blank
                    ' after Trim.
                    strValores = strValores & ", " & If(Trim(Valores(39) & "") = "", "NULL", Valores(39))

                    strCampos = strCampos & " , Contrato_Pag"
                    strValores = strValores & ", " & If(Trim(Valores(40) & "") = "", "NULL", Valores(40))

                    strCampos = strCampos & " , EmpPaga_Pag"
                    strValores = strValores & ", " & If(Trim(Valores(41) & "") = "", "NULL", Valores(41))

                    strCampos = strCampos & " , EmpFatura_Pag"
                    strValores = strValores & ", " & If(Trim(Valores(42) & "") = "", "NULL", Valores(42))

                    strCampos = strCampos & " , OrdemCompra_Pag"
                    strValores = strValores & ", " & If(Trim(Valores(43) & "") = "", "NULL", Valores(43))

                    strCampos = strCampos & " , CategProc_Pag"
                    strValores = strValores & ", " & If(Trim(Valores(44) & "") = "", "NULL", bar & Valores(44).ToString.Replace(bar, bar & bar) & bar)

                    strCampos = strCampos & " , HistLanc_Pag"
                    ' The history text also passes through RemoveCRLF after ValidaDescricao, with
                    ' fixed flags.
                    strValores = strValores & ", " & IIf(Trim(Valores(45) & "") = "", "Null", "'" & MetodosGerais.RemoveCRLF(MetodosGerais.ValidaDescricao(Valores(45) & ""), False, True, False) & "'")

                    strCampos = strCampos & " , CategMovFin_Pag"
                    strValores = strValores & ", " & If(Trim(Valores(46) & "") = "", "NULL", bar & Valores(46).ToString.Replace(bar, bar & bar) & bar)

                    strCampos = strCampos & " , Anexos_Pag"
                    strValores = strValores & ", " & MetodosGerais.Dbl(Valores(47))

                    strCampos = strCampos & " , NumEnt_Pag"
                    strValores = strValores & ", " & MetodosGerais.Dbl(Valores(48))

                    strCampos = strCampos & " , DataVencParc_Pag"
                    If String.IsNullOrEmpty(Valores(49).ToString()) Then
                        strValores = strValores & ", Null"
                    Else
                        strValores = strValores & ", " & MetodosGerais.FormatarDataBD(CType(Valores(49), DateTime), False)
                    End If

                    strCampos = strCampos & " , HistLancPago_Pag"
                    strValores = strValores & ", " & IIf(Trim(Valores(50) & "") = "", "Null", "'" & MetodosGerais.RemoveCRLF(MetodosGerais.ValidaDescricao(Valores(50) & ""), False, True, False) & "'")

                    strCampos = strCampos & " , AutenticaPgtoElet_Pag"
                    strValores = strValores & ", " & If(Trim(Valores(51) & "") = "", "NULL", bar & Valores(51).ToString.Replace(bar, bar & bar) & bar)

                    strCampos = strCampos & " , TipoPagParc_Pag"
                    strValores = strValores & ", " & If(IsDBNull(Valores(52)), "NULL", bar & Valores(52).ToString.Replace(bar, bar & bar) & bar)

                    strCampos = strCampos & " , StatusBoleto_Pag"
                    strValores = strValores & ", " & MetodosGerais.Dbl(Valores(53))

                    strCampos = strCampos & " , CodigoBarra_Pag"
                    strValores = strValores & ", " & If(Trim(Valores(54) & "") = "", "NULL", bar & Valores(54).ToString.Replace(bar, bar & bar) & bar)

                    strCampos = strCampos & " , NossoNumero_Pag"
                    strValores = strValores & ", " & If(Trim(Valores(55) & "") = "", "NULL", bar & Valores(55).ToString.Replace(bar, bar & bar) & bar)

                    strCampos = strCampos & " , ConvenioConta_Pag"
                    strValores = strValores & ", " & If(IsDBNull(Valores(56)), "NULL", bar & Valores(56).ToString.Replace(bar, bar & bar) & bar)

                    strCampos = strCampos & " , DataPag_pag"
                    If String.IsNullOrEmpty(Valores(57).ToString()) Then
                        strValores = strValores & ", Null"
                    Else
                        strValores = strValores & ", " & MetodosGerais.FormatarDataBD(CType(Valores(57), DateTime), True)
                    End If

                    strCampos = strCampos & " , DataAprovEmissao_Pag"
                    If String.IsNullOrEmpty(Valores(58).ToString()) Then
                        strValores = strValores & ", Null"
                    Else
                        strValores = strValores & ", " & MetodosGerais.FormatarDataBD(CType(Valores(58), DateTime), True)
                    End If

                    strCampos = strCampos & " , UsrAprovEmissao_Pag"
                    strValores = strValores & ", " & If(Trim(Valores(59) & "") = "", "NULL", bar & Valores(59).ToString.Replace(bar, bar & bar) & bar)

                    strCampos = strCampos & " , DataInicioCorrecao_Pag"
                    If String.IsNullOrEmpty(Valores(60).ToString()) Then
                        strValores = strValores & ", Null"
                    Else
                        strValores = strValores & ", " & MetodosGerais.FormatarDataBD(CType(Valores(60), DateTime), False)
                    End If

                    strCampos = strCampos & " , EnviadoComoRiscoSacado_pag"
                    ' DBNull writes 0 rather than NULL. Any other value goes through CBool, so
                    ' True or "True" gives 1.
                    If Valores(61) IsNot DBNull.Value Then
                        strValores = strValores & ", " & If(CBool(Valores(61)), "1", "0")
                    Else
                        strValores = strValores & ", 0"
                    End If


                    strCampos = strCampos & " , CodPesNovoBeneficiario_pag"
                    ' Written unquoted when present. Only DBNull becomes NULL.
                    If Valores(62) IsNot DBNull.Value Then
                        strValores = strValores & ", " & Valores(62)
                    Else
                        strValores = strValores & ", NULL"
                    End If

                    strCampos = strCampos & " , PixCopiaCola_pag"
                    If Valores(63) IsNot DBNull.Value Then
                        ' The value is converted with CStr, checked by ValidaDescricao and quoted.
                        ' Only DBNull becomes NULL, so an empty string is stored as ''.
                        strValores = strValores & ", " & "'" & (MetodosGerais.ValidaDescricao(CStr(Valores(63)))) & "'"
                    Else
                        strValores = strValores & ", NULL"
                    End If

                    strCampos = strCampos & " , PixTxid_pag"
                    If Valores(64) IsNot DBNull.Value Then
                        strValores = strValores & ", " & "'" & (MetodosGerais.ValidaDescricao(CStr(Valores(64)))) & "'"
                    Else
                        strValores = strValores & ", NULL"
                    End If
            End Select

            ' With a table code other than 0, the table and column parts stay empty in this
            ' statement.
            strInsert = "INSERT INTO " & strTabela & " (" & strCampos & ") VALUES (" & strValores & ")"

            Return strInsert
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' ConsultarMesesAbertosPorEmpresaObra overwrites both dates on each row it reads and appends
    ''' closed months to DataMesFechado. That list starts as Nothing here, so a caller must assign
    ''' one before adding to it.
    ''' </summary>
    Public Class MesesAbertosPorObra
        Public Property DataInicio As DateTime
        Public Property DataFinal As DateTime
        Public Property DataMesFechado As List(Of DateTime)
    End Class

End Class
