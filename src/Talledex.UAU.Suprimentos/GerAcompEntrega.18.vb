' These functions check whether the assets tied to a company, a work site and a payment process
' already have dependent records: service hours, history, rentals, maintenance, depreciation or
' occurrences. Each function returns a ResultadoExecucao whose Sucesso is True when nothing
' blocks. Most of them build their own query and load it into a fresh repository object. When rows
' are found, they compose a Portuguese message using company and work descriptions fetched from
' GerEmpresas and GerObras. The per-asset variants first call ConsultarPatrimonio for the process
' and input, then run one existence query per returned asset and stop at the first hit. All
' objects are local, so calls share no state, and exceptions are rethrown unchanged.
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Fiscal
Imports Talledex.UAU.Obras
Imports Talledex.UAU.Repositorio
Imports UAUADODB

Partial Public Class GerAcompEntrega

#Region "Verificações relativas ao patrimônio"
    ''' <summary>
    ''' Finds the process's assets that have at least one PatrimonioHorasServ row matching asset
    ''' number, company and work. It then lists them by code, or by number when no code is present.
    ''' An empty result means success.
    ''' </summary>
    Public Function VerificarHorasServicoPatrimonio(ByVal CodEmpresa As String, ByVal CodObra As String, ByVal CodProcesso As String) As ResultadoExecucao
        Dim _sql As New StringBuilder
        Dim resultado As New ResultadoExecucao
        Dim pat As New Repositorio.Patrimonio
        Dim strCodPat As String = ""
        Dim strNumPat As String = ""
        Dim _empresas As New GerEmpresas
        Dim _obras As New GerObras

        Try

            _sql.Append(" SELECT CodPat_Pat,Num_Pat FROM  Patrimonio ")
            ' CShort and CInt run before the query is sent. A non-numeric code, or a company code
            ' above 32767, throws here and never reaches the database.
            _sql.Append(" WHERE Empresa_Pat = " & CShort(CodEmpresa))
            ' Doubling single quotes keeps an apostrophe inside the SQL literal, so a work code
            ' O'B is sent as 'O''B'.
            _sql.Append(" AND  Obra_Pat =  '" & Replace(CodObra, "'", "''") & "'")
            _sql.Append(" AND  NumProc_Pat = " & CInt(CodProcesso))
            _sql.Append(" AND EXISTS (SELECT NULL FROM PatrimonioHorasServ ")
            ' The EXISTS subquery correlates on all three keys, so hours recorded for the same
            ' asset number under another company or work are not counted.
            _sql.Append(" WHERE Num_Pat = NumPat_phs AND Empresa_Pat = Empresa_phs AND Obra_Pat = Obra_phs) ")

            pat.loadDefaultView(_sql.ToString())

            If pat.RowCount = 0 Then
                resultado.Sucesso = True
            Else
                While Not pat.DefaultView.EOF
                    ' Rows whose CodPat_Pat is not Nothing go to the code list and all others go
                    ' to the number list. Each entry is prefixed with a comma that is stripped
                    ' afterwards.
                    If Not IsNothing(pat.CodPat_Pat) Then
                        strCodPat = strCodPat & "," & pat.CodPat_Pat
                    Else
                        strNumPat = strNumPat & "," & pat.Num_Pat
                    End If

                    pat.MoveNext()
                End While

                If strCodPat <> "" Then
                    ' Mid starting at position 2 drops the leading comma, so ",A1,B2" becomes
                    ' "A1,B2". Passing the full Len as the length is harmless because Mid stops at
                    ' the end of the string.
                    strCodPat = "Patrimônio(s): " & Mid(strCodPat, 2, Len(strCodPat))
                    strCodPat = strCodPat & vbNewLine
                End If
                If strNumPat <> "" Then
                    strNumPat = "Nº(s) Patrimônio(s): " & Mid(strNumPat, 2, Len(strNumPat))
                End If


                resultado.Sucesso = False
                ' Company and work descriptions are looked up only on this failure path. Both
                ' lookups use the raw string codes received by the function.
                resultado.Mensagem = "Existe(m) hora(s) de serviço(s) registrada(s) para o(s) seguinte(s) patrimônio(s) na " &
                                     "Empresa " & CodEmpresa & " - " & _empresas.ConsultarEmpresaChave(CodEmpresa).Desc_emp & vbNewLine &
                                     "|Obra " & CodObra & " - " & _obras.ConsultarObraChave(CodEmpresa, CodObra).Descr_obr & vbNewLine &
                                     " e Processo " & CodProcesso & ":" & vbNewLine &
                                     strCodPat & strNumPat
            End If

            Return resultado
        Catch ex As Exception
            ' A bare Throw rethrows the original exception with its stack trace, so callers see
            ' the underlying error rather than a partial result.
            Throw
        End Try

    End Function
    ''' <summary>
    ''' The inner join to HistPat matches asset number, company and work. A single history row is
    ''' enough to fail, and the message names the process but not the individual assets.
    ''' </summary>
    Public Function VerificarHistoricoPatrimonio(ByVal CodEmpresa As String, ByVal CodObra As String, ByVal CodProcesso As String) As ResultadoExecucao
        Dim _sql As New StringBuilder
        Dim resultado As New ResultadoExecucao
        Dim pat As New Repositorio.Patrimonio
        Dim _empresas As New GerEmpresas
        Dim _obras As New GerObras

        Try

            _sql.Append(" SELECT Num_Pat ")
            _sql.Append(" FROM Patrimonio INNER JOIN HistPat ")
            _sql.Append(" ON NumPat_HistPat = Num_Pat ")
            _sql.Append(" AND Empresa_Pat = Empresa_HistPat ")
            _sql.Append(" AND Obra_Pat = Obra_HistPat ")
            _sql.Append(" WHERE Empresa_Pat = " & CShort(CodEmpresa))
            _sql.Append(" AND Obra_Pat = '" & Replace(CodObra, "'", "''") & "'")
            _sql.Append(" AND  NumProc_Pat = " & CInt(CodProcesso))

            pat.loadDefaultView(_sql.ToString())

            If pat.RowCount = 0 Then
                resultado.Sucesso = True
            Else
                resultado.Sucesso = False
                resultado.Mensagem = "Existe registro de histórico de patrimônio vinculado a este processo de pagamento na " & vbNewLine &
                                     "Empresa " & CodEmpresa & " - " & _empresas.ConsultarEmpresaChave(CodEmpresa).Desc_emp & vbNewLine &
                                     "|Obra " & CodObra & " - " & _obras.ConsultarObraChave(CodEmpresa, CodObra).Descr_obr & vbNewLine &
                                     " e Processo: " & CodProcesso & "."

            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Built with the repository's query objects instead of raw SQL, so the company, work and
    ''' process values are assigned to Where columns rather than concatenated. Load("AND") combines
    ''' those three filters.
    ''' </summary>
    Public Function VerificarLocacaoPatrimonio(ByVal CodEmpresa As String, ByVal CodObra As String, ByVal CodProcesso As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim pat As New Repositorio.Patrimonio
        Dim _empresas As New GerEmpresas
        Dim _obras As New GerObras

        Try
            With pat
                .Query.AddResultColumn("Num_Pat")
                .Joins.Add("ItensPatLoc", DAL.JoinParameter.enumJoinType.Inner)
                ' The join to ItensPatLoc matches on asset number only. The company and work
                ' filters therefore restrict Patrimonio but not the rental items.
                .Joins("ItensPatLoc").Num_Pat.JoinColumn = "NumPat_ItensLoc"

                .Where.Empresa_Pat.Value = CShort(CodEmpresa)
                .Where.Obra_Pat.Value = CodObra
                .Where.NumProc_Pat.Value = CInt(CodProcesso)

                .Query.Load("AND")
            End With

            If pat.RowCount = 0 Then
                resultado.Sucesso = True
            Else
                resultado.Sucesso = False
                resultado.Mensagem = "Existe registro de locação de patrimônio comprado com o processo de pagamento na " & vbNewLine &
                        "Empresa " & CodEmpresa & " - " & _empresas.ConsultarEmpresaChave(CodEmpresa).Desc_emp & vbNewLine &
                        "|Obra " & CodObra & " - " & _obras.ConsultarObraChave(CodEmpresa, CodObra).Descr_obr & vbNewLine &
                        " e Processo: " & CodProcesso & "."

            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Uses the same selection as the service-hours check, against Manutencao with all three keys
    ''' correlated. The message is built with AppendLine, which ends every line with
    ''' Environment.NewLine.
    ''' </summary>
    Public Function VerificarPatrimonioPossuiManutencao(ByVal CodEmpresa As String, ByVal CodObra As String, ByVal CodProcesso As String) As ResultadoExecucao
        Dim _sql As New StringBuilder
        Dim resultado As New ResultadoExecucao
        Dim pat As New Repositorio.Patrimonio
        Dim _empresas As New GerEmpresas
        Dim _obras As New GerObras
        Dim strCodPat As String = ""
        Dim strNumPat As String = ""
        Dim stb As New StringBuilder

        Try

            _sql.Append(" SELECT CodPat_Pat, Num_Pat ")
            _sql.Append(" FROM  Patrimonio ")
            _sql.Append(" WHERE Empresa_Pat = " & CShort(CodEmpresa))
            _sql.Append(" AND Obra_Pat = '" & Replace(CodObra, "'", "''") & "'")
            _sql.Append(" AND  NumProc_Pat = " & CInt(CodProcesso))
            _sql.Append(" AND EXISTS (SELECT NULL FROM Manutencao ")
            _sql.Append(" WHERE Num_Pat = NumPat_Mnt AND Empresa_Pat = Empresa_Mnt AND Obra_Pat = Obra_Mnt)")

            pat.loadDefaultView(_sql.ToString())

            If pat.RowCount = 0 Then
                resultado.Sucesso = True
            Else
                While Not pat.DefaultView.EOF
                    ' Unlike the IsNothing test in the other listing functions, this tests for an
                    ' empty string. A code stored as "" is therefore reported in the Num_Pat list
                    ' here.
                    If pat.CodPat_Pat <> "" Then
                        strCodPat = strCodPat & "," & pat.CodPat_Pat
                    Else
                        strNumPat = strNumPat & "," & pat.Num_Pat
                    End If

                    pat.MoveNext()
                End While

                resultado.Sucesso = False

                stb.AppendLine("Existe(m) manutenção(ões) registrada(s) para o(s) seguinte(s) patrimônio(s): ")
                stb.AppendLine("Empresa                : " & CodEmpresa & " - " & _empresas.ConsultarEmpresaChave(CodEmpresa).Desc_emp)
                stb.AppendLine("Obra                   : " & CodObra & " - " & _obras.ConsultarObraChave(CodEmpresa, CodObra).Descr_obr)
                stb.AppendLine("Processo               : " & CodProcesso)
                If strCodPat <> "" Then
                    stb.AppendLine("Patrimônios        : " & Mid(strCodPat, 2, Len(strCodPat)))
                End If
                If strNumPat <> "" Then
                    stb.AppendLine("Nº(s) Patrimônio(s): " & Mid(strNumPat, 2, Len(strNumPat)))
                End If

                resultado.Mensagem = stb.ToString()

            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Depreciation check with the same listing and message layout as the service-hours check.
    ''' </summary>
    Public Function VerificarPatrimonioPossuiDepreciacao(ByVal CodEmpresa As String, ByVal CodObra As String, ByVal CodProcesso As String) As ResultadoExecucao
        Dim _sql As New StringBuilder
        Dim resultado As New ResultadoExecucao
        Dim pat As New Repositorio.Patrimonio
        Dim strCodPat As String = ""
        Dim strNumPat As String = ""
        Dim _empresas As New GerEmpresas
        Dim _obras As New GerObras

        Try

            _sql.Append(" SELECT CodPat_Pat,Num_Pat FROM  Patrimonio ")
            _sql.Append(" WHERE Empresa_Pat = " & CShort(CodEmpresa))
            _sql.Append(" AND  Obra_Pat =  '" & Replace(CodObra, "'", "''") & "'")
            _sql.Append(" AND  NumProc_Pat = " & CInt(CodProcesso))
            _sql.Append(" AND EXISTS (SELECT NULL FROM DepreciacaoAno ")
            ' The EXISTS subquery correlates only on the asset number. A DepreciacaoAno row for
            ' that number under any company or work blocks the process.
            _sql.Append(" WHERE Num_Pat = NumPat_DepAno) ")

            pat.loadDefaultView(_sql.ToString())

            If pat.RowCount = 0 Then
                resultado.Sucesso = True
            Else
                While Not pat.DefaultView.EOF
                    If Not IsNothing(pat.CodPat_Pat) Then
                        strCodPat = strCodPat & "," & pat.CodPat_Pat
                    Else
                        strNumPat = strNumPat & "," & pat.Num_Pat
                    End If

                    pat.MoveNext()
                End While

                If strCodPat <> "" Then
                    strCodPat = "Patrimônio(s): " & Mid(strCodPat, 2, Len(strCodPat))
                    strCodPat = strCodPat & vbNewLine
                End If
                If strNumPat <> "" Then
                    strNumPat = "Nº(s) Patrimônio(s): " & Mid(strNumPat, 2, Len(strNumPat))
                End If

                resultado.Sucesso = False
                resultado.Mensagem = "Existe(m) registro(s) de cálculo(s) de depreciação para o(s) seguinte(s) patrimônio(s) na " &
                                     "Empresa " & CodEmpresa & " - " & _empresas.ConsultarEmpresaChave(CodEmpresa).Desc_emp & vbNewLine &
                                     "|Obra " & CodObra & " - " & _obras.ConsultarObraChave(CodEmpresa, CodObra).Descr_obr & vbNewLine &
                                      " e Processo " & CodProcesso & ":" & vbNewLine &
                                     strCodPat & strNumPat
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Typed parameters mean no conversion happens inside this function. The result carries only
    ''' Sucesso, with no Mensagem: it becomes False as soon as the recordset has any row.
    ''' </summary>
    Public Function VerificarSePatrimonioPossuiOcorrencias(ByVal codEmpresa As Short, ByVal codObra As String, ByVal codProcesso As Integer) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim patOcor As New GerPatrimonio
        Dim rs As New Recordset
        Dim cmd As New DAL.SqlClientEntity
        Dim sql As New StringBuilder

        Try
            resultado.Sucesso = True

            ' PatrimonioOcorrencias is joined to Patrimonio on asset number alone. The company,
            ' work and process filters then apply to the Patrimonio side.
            sql.Append(" SELECT * FROM PatrimonioOcorrencias INNER JOIN Patrimonio ON PatrimonioOcorrencias.NumPat_PatOcorr = Patrimonio.Num_Pat")
            sql.Append(" WHERE Empresa_Pat = " & codEmpresa & " AND Obra_Pat = '" & Replace(codObra, "'", "''") & "'")
            sql.Append(" AND NumProc_Pat = " & codProcesso)

            If Not cmd.LoadSqlRecordset(sql.ToString()).EOF Then
                resultado.Sucesso = False
            End If

            Return resultado
        Catch ex As Exception
            ' Sucesso is set before rethrowing, but the exception leaves the function, so callers
            ' never receive this object.
            resultado.Sucesso = False
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Compares how many assets ConsultarPatrimonio still returns for the process and input against
    ''' the quantity the user wants to cancel. For example, 3 rows with qtdeCancelar "5" fails,
    ''' while "3" passes.
    ''' </summary>
    Public Function ValidarQuantidadePatrimonioCancelar(ByVal codEmpresa As String, ByVal codObra As String,
                                                       ByVal codProcesso As String, ByVal codInsumo As String, ByVal qtdeCancelar As String) As ResultadoExecucao
        Dim pat As New Repositorio.Patrimonio
        Dim res As New ResultadoExecucao
        Dim _empresas As New GerEmpresas
        Dim _obras As New GerObras
        Dim strMens As New StringBuilder

        Try
            res.Sucesso = True
            ' The repository object created above is replaced by the one ConsultarPatrimonio
            ' returns.
            pat = ConsultarPatrimonio(CShort(codEmpresa), codObra, CInt(codProcesso), codInsumo)
            ' If ConsultarPatrimonio returns Nothing, the check is skipped and the result stays
            ' successful. CDbl parses qtdeCancelar using the current culture's decimal separator.
            If Not IsNothing(pat) AndAlso pat.RowCount < CDbl(qtdeCancelar) Then
                strMens.Append("Não será possível cancelar a(s) quantidade(s) informada(s), ")
                strMens.Append("pois não se encontra(m) mais em condições que permitem seu cancelamento de entrega. " & vbNewLine)
                strMens.Append("Empresa: " & codEmpresa & " - " & _empresas.ConsultarEmpresaChave(CShort(codEmpresa)).Desc_emp & vbNewLine)
                strMens.Append("|Obra: " & codObra & " - " & _obras.ConsultarObraChave(CShort(codEmpresa), codObra).Descr_obr & vbNewLine)
                strMens.Append(" Processo: " & codProcesso & " -  Insumo: " & codInsumo & " -  Quantidade: " & qtdeCancelar & vbNewLine)
                res.Mensagem = strMens.ToString()
                res.Sucesso = False
            End If

            Return res
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Checks service hours for each asset of the process and input. No assets found means success.
    ''' </summary>
    Public Function VerificarExisteHorasServicoPorPatrimonio(codEmpresa As String, codObra As String, codProcesso As String, codInsumo As String) As ResultadoExecucao
        Dim res As New ResultadoExecucao
        Dim patHorasServ As PatrimonioHorasServ
        Dim pat As New Patrimonio

        Try
            res.Sucesso = True
            ' The filter below uses the Num_Pat of each row of pat in turn.
            pat = ConsultarPatrimonio(CShort(codEmpresa), codObra, CInt(codProcesso), codInsumo)

            ' There is no Nothing check here, so ConsultarPatrimonio must return an object. No
            ' rows means there is nothing to block.
            If pat.RowCount = 0 Then Return res

            While Not pat.DefaultView.EOF
                ' A fresh PatrimonioHorasServ is created on every pass so that Where values and
                ' loaded rows from the previous asset do not carry over.
                patHorasServ = New PatrimonioHorasServ
                With patHorasServ
                    ' Selecting only the NULL expression means RowCount reflects existence alone,
                    ' and no column data is fetched.
                    .Query.AddResultExpression("NULL")

                    ' The filter is the asset number alone, with no company or work condition,
                    ' unlike the process-wide check above.
                    .Where.NumPat_phs.Value = pat.Num_Pat

                    .Query.Load("AND")
                End With

                If patHorasServ.RowCount > 0 Then
                    res.Sucesso = False
                    res.Mensagem = "Existe(m) hora(s) de serviço(s) registrada(s) para o patrimônio: " & pat.Num_Pat
                    ' Returns at the first asset that has hours. Later assets are not examined,
                    ' and the message names only this one.
                    Return res
                End If

                ' Advancing the cursor is what eventually makes DefaultView.EOF true. Without it
                ' the loop would repeat the same asset forever.
                pat.MoveNext()
            End While

            Return res
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Same per-asset loop as the service-hours version, querying Manutencao by NumPat_Mnt. The
    ''' first asset with maintenance ends the check with its number in the message.
    ''' </summary>
    Public Function VerificarExisteManutencaoPorPatrimonio(codEmpresa As String, codObra As String, codProcesso As String, codInsumo As String) As ResultadoExecucao
        Dim res As New ResultadoExecucao
        Dim patManut As Manutencao
        Dim pat As New Patrimonio

        Try
            res.Sucesso = True
            pat = ConsultarPatrimonio(CShort(codEmpresa), codObra, CInt(codProcesso), codInsumo)

            If pat.RowCount = 0 Then Return res

            While Not pat.DefaultView.EOF
                patManut = New Manutencao
                With patManut
                    .Query.AddResultExpression("NULL")

                    .Where.NumPat_Mnt.Value = pat.Num_Pat

                    .Query.Load("AND")
                End With

                If patManut.RowCount > 0 Then
                    res.Sucesso = False
                    res.Mensagem = "Existe(m) registro(s) de manutenção para o patrimônio: " & pat.Num_Pat
                    Return res
                End If

                pat.MoveNext()
            End While

            Return res
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Same per-asset loop, querying DepreciacaoAno by NumPat_DepAno. Any annual depreciation row
    ''' for an asset of the process and input fails the check.
    ''' </summary>
    Public Function VerificarExisteDeprecicaoPorPatrimonio(codEmpresa As String, codObra As String, codProcesso As String, codInsumo As String) As ResultadoExecucao
        Dim res As New ResultadoExecucao
        Dim patDepAno As DepreciacaoAno
        Dim pat As New Patrimonio

        Try
            res.Sucesso = True
            pat = ConsultarPatrimonio(CShort(codEmpresa), codObra, CInt(codProcesso), codInsumo)

            If pat.RowCount = 0 Then Return res

            While Not pat.DefaultView.EOF
                patDepAno = New DepreciacaoAno
                With patDepAno
                    .Query.AddResultExpression("NULL")

                    .Where.NumPat_DepAno.Value = pat.Num_Pat

                    .Query.Load("AND")
                End With

                If patDepAno.RowCount > 0 Then
                    res.Sucesso = False
                    res.Mensagem = "Existe(m) registro(s) de depreciação para o patrimônio: " & pat.Num_Pat
                    Return res
                End If

                pat.MoveNext()
            End While

            Return res
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

End Class
