' Provides shared helpers for fiscal and accounting lookups: checking whether a fiscal period is
' closed, building SQL text that lists masks by company and user, and reading one mask or group
' string from the database. The closure check calls GerFechamFiscal and turns its failure result
' into a True "closed" answer. BuscarMascaraEmpresaUsuarios only assembles and returns SQL text
' without running it; it doubles quotes in user text and rebuilds company lists through
' ListaNumerica. getMascAgrupamento builds a query, runs it through FEstoque, and returns one
' trimmed field chosen by intTipo, or an empty string. No state is kept between calls.
Imports Talledex.UAU.Comp
Imports UAUADODB
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL


Namespace MobileIntegration.AplicacaoMaterial.Utilitarios
Public Class UAUFiscal

    ''' <summary>
    ''' Returns True when the fiscal manager reports failure and copies its message into
    ''' strMensagem, so callers can show why the period counts as closed; a successful result
    ''' returns False and leaves strMensagem unchanged.
    ''' </summary>
    Public Shared Function FechouCaixaContabil(ByVal dtData As Date, ByVal bytTipo As Byte, ByVal strEmpresa As String, Optional ByRef strMensagem As String = "") As Boolean

        Dim gerFech As UAU.Comp.GerFechamFiscal

        Try

            gerFech = New GerFechamFiscal

            ' The date and type are each passed twice, with 0, an empty string and True filling
            ' the remaining arguments, so a single date and type are checked.
            Dim res = gerFech.FechouCaixaContabil(dtData, bytTipo, Dbl(strEmpresa), dtData, bytTipo, 0, "", True)

            If Not res.Sucesso Then
                strMensagem = res.Mensagem
                Return True
            End If

            Return False

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Public Shared Function BuscarMascaraEmpresaUsuarios(ByVal bytTipo As Byte, _
                                                 ByVal intAno As Integer, _
                                                 ByVal usuario As String, _
                                                 Optional ByVal lngMascara As Long = 0, _
                                                 Optional ByVal strEmpresas As String = "", _
                                                 Optional ByVal blnBuscaTodosAnos As Boolean = False) As String
        '----------------------------------------------------------------------------------------------------------
        'Mostra as Máscaras x Empresa dos usuários
        'Parâmetros:    bytTipo -> 0 - Mascara X Usuário    1- Usuario x Mascara    2- Mascara e Usuário (igual ao tipo 0 com LEFT JOIN)
        '               intAno -> Ano filtro a ser utilizado como base.
        '               usuario -> Usuario a ser pesquisado (quando bytTipo = 1).
        '               lngMascara -> Mascara a ser pesquisada (quando bytTipo = 1 ou 2).
        '               strEmpresas -> Empresas separadas por vírgula a serem pesquisadas.
        '               blnBuscaTodosAnos -> Se True, leva em consideração todos os anos depois do ano inserido 
        '                                    nesta função.
        '----------------------------------------------------------------------------------------------------------
        Dim strSql As String = ""

        ' Any bytTipo other than 0, 1 or 2 matches no case, leaving strSql empty, so the function
        ' returns an empty string.
        Select Case bytTipo
            Case 0, 2

                strSql = " SELECT MascaraPlcEmp.Num_msc, " & _
                         "MascaraPlcEmp.Ano_msc, " & _
                         "MascaraPlcEmp.Mascara_msc, " & _
                         " MascaraPlcEmp.Descr_msc, " & _
                         "MascaraPlcEmp.MostrarContaReduzida_msc " & _
                         " FROM MascaraPlcEmp "
                ' Types 0 and 2 share the SELECT. In type 0 the INNER JOIN keeps only masks linked
                ' to a company tied to a user through ObrUsr, while in type 2 the LEFT JOIN also
                ' keeps masks that have no company row.
                If bytTipo = 0 Then

                    strSql = strSql & " INNER JOIN MascaraGeralEmpresa " & _
                                      " ON MascaraGeralEmpresa.NumMsc_mge = MascaraPlcEmp.Num_msc " & _
                                      " AND MascaraGeralEmpresa.Ano_mge = MascaraPlcEmp.Ano_msc " & _
                                      " INNER JOIN ObrUsr " & _
                                      " ON  MascaraGeralEmpresa.Empresa_mge = ObrUsr.Emp_uo "

                ElseIf bytTipo = 2 Then

                    strSql = strSql & " LEFT JOIN MascaraGeralEmpresa " & _
                                      " ON MascaraGeralEmpresa.NumMsc_mge = MascaraPlcEmp.Num_msc " & _
                                      " AND MascaraGeralEmpresa.Ano_mge = MascaraPlcEmp.Ano_msc " & _
                                      " LEFT JOIN ObrUsr " & _
                                      " ON  MascaraGeralEmpresa.Empresa_mge = ObrUsr.Emp_uo "

                End If

                ' The comparison is strictly greater, so with intAno 2020 and blnBuscaTodosAnos
                ' True only years from 2021 onward match and 2020 itself is excluded.
                If blnBuscaTodosAnos Then
                    strSql = strSql & " WHERE Ano_msc > " & intAno
                Else
                    strSql = strSql & " WHERE Ano_msc = " & intAno
                End If

                If bytTipo = 0 Then

                    ' Single quotes in the user name are doubled so the value stays inside the SQL
                    ' string literal, for example O'Neil becomes O''Neil.
                    strSql = strSql & " AND (ObrUsr.usr_uo = '" & Replace(usuario, "'", "''") & "') "

                ElseIf bytTipo = 2 Then

                    ' The IS NULL alternative keeps masks the LEFT JOIN left without a company,
                    ' which the user filter alone would drop because their ObrUsr columns are
                    ' null.
                    strSql = strSql & " AND (ObrUsr.usr_uo = '" & Replace(usuario, "'", "''") & "' OR Empresa_mge IS NULL) "

                End If

                ' A company list wins over lngMascara, so when both are given the mask number is
                ' ignored; GROUP BY and ORDER BY are added only when neither filter is present.
                If strEmpresas <> "" Then

                    strSql = strSql & " AND MascaraGeralEmpresa.Empresa_mge IN (" & ListaNumerica(strEmpresas) & ")"

                ElseIf lngMascara > 0 Then

                    strSql = strSql & " AND MascaraGeralEmpresa.NumMsc_mge = " & lngMascara

                Else

                    strSql = strSql & " GROUP BY MascaraPlcEmp.Num_msc, " & _
                                      "MascaraPlcEmp.Ano_msc, " & _
                                      "MascaraPlcEmp.Mascara_msc, " & _
                                      " MascaraPlcEmp.Descr_msc, " & _
                                      "MascaraPlcEmp.MostrarContaReduzida_msc " & _
                                      " ORDER BY MascaraPlcEmp.Num_msc "

                End If

            ' Type 1 lists mask and company pairs for the user in exactly intAno;
            ' blnBuscaTodosAnos has no effect here.
            Case 1

                strSql = " SELECT MascaraGeralEmpresa.NumMsc_mge, " & _
                         "MascaraPlcEmp.Descr_msc, " & _
                         "MascaraGeralEmpresa.Empresa_mge, " & _
                         "Empresas.Desc_emp, " & _
                         "    Empresas.CGC_emp, " & _
                         "Empresas.TipoInsc_emp " & _
                         " FROM  MascaraGeralEmpresa " & _
                         " INNER JOIN MascaraPlcEmp ON " & _
                         "MascaraPlcEmp.Num_msc = MascaraGeralEmpresa.NumMsc_mge " & _
                         "AND MascaraPlcEmp.Ano_msc = MascaraGeralEmpresa.Ano_mge " & _
                         " INNER JOIN Empresas ON " & _
                         "Empresas.Codigo_emp = MascaraGeralEmpresa.Empresa_mge " & _
                         " INNER JOIN ObrUsr ON " & _
                         "MascaraGeralEmpresa.Empresa_mge = ObrUsr.Emp_uo "

                strSql = strSql & " WHERE ObrUsr.usr_uo = '" & Replace(usuario, "'", "''") & "' " & _
                                  " AND MascaraGeralEmpresa.Ano_mge = " & intAno

                If strEmpresas <> "" Then

                    strSql = strSql & " AND MascaraGeralEmpresa.Empresa_mge IN (" & ListaNumerica(strEmpresas) & ")"

                ElseIf lngMascara > 0 Then

                    strSql = strSql & " AND MascaraGeralEmpresa.NumMsc_mge = " & lngMascara

                End If

                ' This grouping is always applied for type 1, collapsing repeated rows that arise
                ' when ObrUsr links the same company to the user more than once.
                strSql = strSql & " GROUP BY MascaraGeralEmpresa.NumMsc_mge, " & _
                                  "MascaraPlcEmp.Descr_msc, " & _
                                  "MascaraGeralEmpresa.Empresa_mge, " & _
                                  "Empresas.Desc_emp, " & _
                                  "Empresas.CGC_emp, " & _
                                  "Empresas.TipoInsc_emp " & _
                                  " ORDER BY MascaraGeralEmpresa.NumMsc_mge, " & _
                                  "MascaraGeralEmpresa.Empresa_mge "

        End Select

        BuscarMascaraEmpresaUsuarios = strSql

    End Function

    ''' <summary>
    ''' Splits on commas, trims each item, parses it as a Long with invariant culture and joins the
    ''' results again. For example " 1, 02,3" becomes "1,2,3". An empty item, as in "1,,2", or any
    ''' non-integer item throws ArgumentException, so only digits and signs reach the SQL.
    ''' </summary>
    Private Shared Function ListaNumerica(ByVal strLista As String) As String
        Dim partes As New System.Collections.Generic.List(Of String)
        For Each strItem As String In strLista.Split(","c)
            Dim lngValor As Long
            If Not Long.TryParse(Trim(strItem), System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture, lngValor) Then
                Throw New ArgumentException("Lista de códigos inválida: " & strLista, "strLista")
            End If
            partes.Add(lngValor.ToString(System.Globalization.CultureInfo.InvariantCulture))
        Next
        Return String.Join(",", partes)
    End Function

    ''' <summary>
    ''' intTipo 0, 1 and 2 read the classification, client group or supplier group column of the
    ''' mask row for intAno and lngNrMascara; 3 reads the work's group from MascaraGrupoObra using
    ''' strObra; other values return an empty string without querying.
    ''' </summary>
    Public Shared Function getMascAgrupamento(ByVal intTipo As Integer, ByVal intAno As Integer, ByVal lngNrMascara As Long, Optional ByVal strObra As String = "") As String
        Dim strSql As String = ""
        Dim rs As UAUADODB.Recordset

        Dim obj = New FEstoque

        Select Case intTipo
            Case 0, 1, 2
                strSql = "SELECT Mascara_msc, GrupoCliente_msc, GrupoFornecedor_msc FROM MascaraPlcEmp WHERE Ano_msc = " & intAno & " AND Num_msc = " & lngNrMascara

            Case 3
                strSql = "SELECT GrupoContaObra_mgo FROM MascaraGrupoObra WHERE Ano_mgo = " & intAno & " AND NumMsc_mgo = " & lngNrMascara & " AND Obra_mgo = '" & Replace(strObra, "'", "''") & "'"

        End Select

        If (String.IsNullOrEmpty(strSql)) Then
            Return ""
        Else
            rs = obj.LoadSqlRecordset(strSql, Nothing, CommandTypeEnum.adCmdStoredProc)
            ' Only the first row is read; appending an empty string turns a Null field into text
            ' before Trim, so a null column yields an empty string.
            If Not rs.EOF Then
                Select Case intTipo

                    Case 0 ' CLASSIFICAÇÃO
                        Return Trim(rs.Fields("Mascara_msc").Value & "")

                    Case 1 'Cliente
                        Return Trim(rs.Fields("GrupoCliente_msc").Value & "")

                    Case 2 'Fornecedor
                        Return Trim(rs.Fields("GrupoFornecedor_msc").Value & "")

                    Case 3 'Obra
                        Return Trim(rs.Fields("GrupoContaObra_mgo").Value & "")

                End Select
            End If
            ' Reached when the query returns no rows.
            Return ""
        End If

    End Function
 

End Class
End Namespace
