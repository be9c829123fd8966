' Reads, creates, updates and deletes asset records and their depreciation data, and builds
' messages about records that still refer to an asset. Simple lookups and deletes set filters on
' repository entities and run them. The depreciation and invoice queries instead build SQL text
' and send it through SqlClientEntity. GravarPatrimonioDepreciacao calls
' ConsultarNotaFiscalEntrada and ConsultarDepreciacaoPorCodigo to get its dates and rate.
' ExisteTabelasVinculadasPatrimonio uses RetornarDefinicaoResumidaTabela to turn each link flag
' into a label. Every public method sets up its own entity or provider, so the class keeps no
' state between calls.
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio


<ComClass()>
Public Class GerPatrimonio

    ''' <summary>
    ''' Selects which label RetornarDefinicaoResumidaTabela returns. The numeric values are only
    ''' compared as cases and are not stored anywhere.
    ''' </summary>
    Enum TabelasVincPatrimonio
        patItensLocacao = 1
        patManutencao = 2
        patOcorrencias = 3
    End Enum

    ''' <summary>
    ''' Loads the asset rows that match company, work and process all at once. The caller receives
    ''' the loaded entity rather than a single record.
    ''' </summary>
    Public Function ConsultarPatrimonioPorProcesso(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer) As Talledex.UAU.Repositorio.Patrimonio
        Dim patrimonio As New Talledex.UAU.Repositorio.Patrimonio()
        Try
            With patrimonio
                .Where.Empresa_Pat.Value = empresa
                .Where.Obra_Pat.Value = obra
                .Where.NumProc_Pat.Value = processo
                .Query.Load()
            End With
            Return patrimonio
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Adds the input code as a fourth filter to the same three filters used by
    ''' ConsultarPatrimonioPorProcesso.
    ''' </summary>
    Public Function ConsultarPatrimonioPorInsumo(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer, ByVal insumo As String) As Talledex.UAU.Repositorio.Patrimonio
        Dim patrimonio As New Talledex.UAU.Repositorio.Patrimonio()
        Try
            With patrimonio
                .Where.Empresa_Pat.Value = empresa
                .Where.Obra_Pat.Value = obra
                .Where.NumProc_Pat.Value = processo
                .Where.CodIns_Pat.Value = insumo
                .Query.Load()
            End With
            Return patrimonio
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Sends the whole info object to the entity's Alter. The method returns True whenever Alter
    ''' returns, and otherwise the exception reaches the caller, so it never returns False.
    ''' </summary>
    Public Function AtualizarPatrimonio(ByVal info As Talledex.UAU.Repositorio.PatrimonioInfo) As Boolean
        Dim patrimonio As New Talledex.UAU.Repositorio.Patrimonio()
        Try
            patrimonio.Alter(info)
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Copies each argument into the PatrimonioInfo property of the same name, with no checks or
    ''' conversion. The caller must therefore pass every field, including dates and codes that do
    ''' not apply, before handing the object to InserirPatrimonio or AtualizarPatrimonio.
    ''' </summary>
    Public Function PreencherPatrimonioInfo(ByVal Num_Pat As Integer, _
                                        ByVal Empresa_Pat As Short, _
                                        ByVal Obra_Pat As String, _
                                        ByVal NumProc_Pat As Integer, _
                                        ByVal CodIns_Pat As String, _
                                        ByVal CodPat_Pat As String, _
                                        ByVal DataAquis_Pat As Date, _
                                        ByVal PrecoLoc_Pat As Double, _
                                        ByVal CodDeprec_Pat As String, _
                                        ByVal TempoMinLoc_Pat As Short, _
                                        ByVal Status_Pat As Byte, _
                                        ByVal Anexos_Pat As Byte, _
                                        ByVal UsrFurt_Pat As String, _
                                        ByVal DataCadFurt_Pat As Date, _
                                        ByVal ObsFurt_Pat As String, _
                                        ByVal CodMarca_Pat As String, _
                                        ByVal CapDep_Pat As String, _
                                        ByVal DataVenda_Pat As Date, _
                                        ByVal DataDescarte_Pat As Date, _
                                        ByVal UsrVenda_Pat As String, _
                                        ByVal UsrDescarte_Pat As String, _
                                        ByVal CodLocArm_Pat As String, _
                                        ByVal Complemento_Pat As String, _
                                        ByVal CodEstCons_Pat As String, _
                                        ByVal ValPrecoUnit_Pat As Double, _
                                        ByVal CapFinal_Pat As String, _
                                        ByVal IndUtilizacaoBem_pat As Byte, _
                                        ByVal PrecoLocImprodutivo_Pat As Double, _
                                        ByVal NumVen_Pat As Integer, _
                                        ByVal ValorVen_Pat As Double, _
                                        ByVal DataAlt_Pat As Date, _
                                        ByVal UsrAlt_Pat As String, _
                                        ByVal AprovDesap_Pat As Byte, _
                                        ByVal DataAprov_Pat As Date, _
                                        ByVal UsrAprov_Pat As String, _
                                        ByVal Peso_Pat As Double, _
                                        ByVal Altura_Pat As Double, _
                                        ByVal Largura_Pat As Double, _
                                        ByVal Depreciar_Pat As Boolean) As Talledex.UAU.Repositorio.PatrimonioInfo
        Dim info As New Talledex.UAU.Repositorio.PatrimonioInfo
        Try
            info.Num_Pat = Num_Pat
            info.Empresa_Pat = Empresa_Pat
            info.Obra_Pat = Obra_Pat
            info.NumProc_Pat = NumProc_Pat
            info.CodIns_Pat = CodIns_Pat
            info.CodPat_Pat = CodPat_Pat
            info.DataAquis_Pat = DataAquis_Pat
            info.PrecoLoc_Pat = PrecoLoc_Pat
            info.CodDeprec_Pat = CodDeprec_Pat
            info.TempoMinLoc_Pat = TempoMinLoc_Pat
            info.Status_Pat = Status_Pat
            info.Anexos_Pat = Anexos_Pat
            info.UsrFurt_Pat = UsrFurt_Pat
            info.DataCadFurt_Pat = DataCadFurt_Pat
            info.ObsFurt_Pat = ObsFurt_Pat
            info.CodMarca_Pat = CodMarca_Pat
            info.CapDep_Pat = CapDep_Pat
            info.DataVenda_Pat = DataVenda_Pat
            info.DataDescarte_Pat = DataDescarte_Pat
            info.UsrVenda_Pat = UsrVenda_Pat
            info.UsrDescarte_Pat = UsrDescarte_Pat
            info.CodLocArm_Pat = CodLocArm_Pat
            info.Complemento_Pat = Complemento_Pat
            info.CodEstCons_Pat = CodEstCons_Pat
            info.ValPrecoUnit_Pat = ValPrecoUnit_Pat
            info.CapFinal_Pat = CapFinal_Pat
            info.IndUtilizacaoBem_pat = IndUtilizacaoBem_pat
            info.PrecoLocImprodutivo_Pat = PrecoLocImprodutivo_Pat
            info.NumVen_Pat = NumVen_Pat
            info.ValorVen_Pat = ValorVen_Pat
            info.DataAlt_Pat = DataAlt_Pat
            info.UsrAlt_Pat = UsrAlt_Pat
            info.AprovDesap_Pat = AprovDesap_Pat
            info.DataAprov_Pat = DataAprov_Pat
            info.UsrAprov_Pat = UsrAprov_Pat
            info.Peso_Pat = Peso_Pat
            info.Altura_Pat = Altura_Pat
            info.Largura_Pat = Largura_Pat
            info.Depreciar_Pat = Depreciar_Pat

            Return info
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' numPat is passed ByRef so the caller gets the number that Insert returns. Sucesso is set
    ''' only after Insert returns, so a failed insert reaches the caller as an exception and not as
    ''' a result with Sucesso False.
    ''' </summary>
    Public Function InserirPatrimonio(ByVal oPatrimonioInfo As Talledex.UAU.Repositorio.PatrimonioInfo, Optional ByRef numPat As Integer = 0) As ResultadoExecucao
        Dim patrimonio As New Talledex.UAU.Repositorio.Patrimonio()
        Dim resultado As New ResultadoExecucao()

        Try
            numPat = patrimonio.Insert(oPatrimonioInfo)
            resultado.Sucesso = True

            Return resultado
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Deletes an asset's depreciation in three steps: its monthly rows, then the yearly rows left
    ''' without monthly rows, then its PatrimonioDepreciacao rows filtered by asset number alone.
    ''' </summary>
    Public Function ExcluirDepreciacaoPatrimonio(empresa As Short, obra As String, processo As Integer, numPatrimonio As Integer) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao()
        Dim sql As New System.Text.StringBuilder
        Dim sqlProvider As New SqlClientEntity

        Try

            ' This filter is by company, work, process and asset number, so only the monthly rows
            ' of this asset are removed.
            sql.Append(" DELETE FROM DepreciacaoMes ")
            sql.Append(" WHERE Empresa_DepMes = " & CStr(empresa))
            ' Doubling single quotes keeps a work code such as O'1 inside the SQL string literal
            ' as O''1.
            sql.Append("   AND Obra_DepMes = '" & Replace(obra, "'", "''") & "'")
            sql.Append("   AND NumProc_DepMes = " & processo)
            sql.Append("   AND NumPat_DepMes = " & numPatrimonio)

            sqlProvider.ExecuteSql(sql.ToString)

            ' This DELETE has no filter on company or asset. It removes every DepreciacaoAno row,
            ' for any asset, that has no DepreciacaoMes row with the same asset number and year.
            sql.Append(" DELETE FROM DepreciacaoAno ")
            sql.Append(" WHERE Not EXISTS( SELECT NumPat_DepMes ")
            sql.Append("                   FROM DepreciacaoMes ")
            sql.Append("                   WHERE NumPat_DepMes = NumPat_DepAno ")
            sql.Append("                   AND   Ano_DepMes    = Ano_DepAno) ")

            sqlProvider.ExecuteSql(sql.ToString)

            Dim oPatrimonioDepreciacao As New Talledex.UAU.Repositorio.PatrimonioDepreciacao()

            With oPatrimonioDepreciacao

                ' The filter uses the asset number only, so company, work and process play no part
                ' in this step.
                .Where.NumPat_PatDep.Value = numPatrimonio
                .Query.DeleteFromQuery()

            End With
            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Deletes every service-hours row with this asset number. No other key narrows the delete.
    ''' </summary>
    Public Function ExcluirPatrimonioHorasServ(numPatrimonio As Integer) As ResultadoExecucao
        Dim oPatrimonioHorasServ As New Talledex.UAU.Repositorio.PatrimonioHorasServ()
        Dim resultado As New ResultadoExecucao()

        Try
            With oPatrimonioHorasServ

                .Where.NumPat_phs.Value = numPatrimonio
                .Query.DeleteFromQuery()

            End With
            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Deletes only the asset row that matches all four key parts. Depreciation and service-hours
    ''' rows are removed by ExcluirDepreciacaoPatrimonio and ExcluirPatrimonioHorasServ.
    ''' </summary>
    Public Function ExcluirPatrimonio(empresa As Short, obra As String, processo As Integer, numPatrimonio As Integer) As ResultadoExecucao
        Dim patrimonio As New Talledex.UAU.Repositorio.Patrimonio()
        Dim resultado As New ResultadoExecucao()

        Try
            With patrimonio

                .Where.Empresa_Pat.Value = empresa
                .Where.Obra_Pat.Value = obra
                .Where.NumProc_Pat.Value = processo
                .Where.Num_Pat.Value = numPatrimonio
                .Query.DeleteFromQuery()

            End With
            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Inserts one PatrimonioDepreciacao row for numPatNovo. The start date comes from the
    ''' process's entry invoice, and the term and rate come from the chosen depreciation code.
    ''' </summary>
    Public Function GravarPatrimonioDepreciacao(codEmpresa As Short, codObra As String, codProcesso As Integer,
                                                valor As Double, valorManutencao As Double, codDepreciacao As String, casaDecPreco As Integer, usuario As String, numPatNovo As Integer) As ResultadoExecucao
        Dim Rs As New UAUADODB.Recordset
        Dim rsObra As New UAUADODB.Recordset
        Dim sql As New StringBuilder
        Dim retorno As New ResultadoExecucao()
        Dim dataFim As Date = Nothing
        Dim rsNotaFiscalEntrada As New UAUADODB.Recordset
        Dim sqlPrvd As New SqlClientEntity()
        Dim gerConfiguracoesUAU As New GerConfiguracoesUAU()
        Dim dtDataProcLancFiscal As Date

        Try

            retorno.Sucesso = True

            ' An open recordset with BOF still set has no rows, so Not BOF means the process has a
            ' linked invoice.
            rsNotaFiscalEntrada = ConsultarNotaFiscalEntrada(codEmpresa, codObra, codProcesso)
            If Not rsNotaFiscalEntrada.BOF Then
                ' When the general setting wdataproclancfiscal is "0", the invoice's issue date is
                ' the start date. Any other value uses its entry/exit date. With no invoice at
                ' all, today's date is used.
                If (String.Equals(gerConfiguracoesUAU.ConsultarConfigGerais("ConfGeral", "wdataproclancfiscal"), "0")) Then
                    dtDataProcLancFiscal = CDate(rsNotaFiscalEntrada.Fields("DataEmis_nfe").Value).Date
                Else
                    dtDataProcLancFiscal = CDate(rsNotaFiscalEntrada.Fields("DataSaiEnt_nfe").Value).Date
                End If
            Else
                dtDataProcLancFiscal = Now.Date
            End If

            'recupera os dados da depreciação de acordo com a seleção do usuário
            Rs = ConsultarDepreciacaoPorCodigo(codDepreciacao)
            ' Prazo_Dep is read as a number of years. The field is read without checking for rows,
            ' so codDepreciacao must exist in Depreciacao.
            dataFim = DateAdd(DateInterval.Year, CDbl(CDbl(Rs.Fields("Prazo_Dep").Value)), dtDataProcLancFiscal.Date)
            ' Subtracting one day makes the term end the day before the anniversary. With
            ' Prazo_Dep 5, the term ends one day short of five years after the start. A 29
            ' February start first moves to 28 February in a non-leap year, then back one more
            ' day.
            dataFim = DateAdd(DateInterval.Day, -1, dataFim)

            With sql
                .Append("INSERT INTO PatrimonioDepreciacao ")
                .Append("(DataInicio_PatDep, NumPat_PatDep, DataTermino_PatDep, ")
                .Append("Taxa_PatDep, Prazo_PatDep, ")
                .Append("Valor_PatDep, ValorManut_PatDep, ")
                .Append(" UsrCad_PatDep, DataCad_PatDep )")
                ' Dates are written as MM/dd/yyyy literals so the text does not depend on the
                ' current culture's date format.
                .Append(" VALUES ( '" & Format(dtDataProcLancFiscal.Date, "MM/dd/yyyy") & "'")
                .Append(" , " & numPatNovo)
                .Append(" , '" & Format(dataFim, "MM/dd/yyyy") & "'")

                ' The rate is first passed through ArredN with casaDecPreco. Each decimal comma is
                ' then turned into a point so SQL reads the value as a number, so that 12,5
                ' becomes 12.5.
                .Append(" , " & Replace(CStr(ArredN(Rs.Fields("Taxa_dep").Value, casaDecPreco)), ",", "."))
                .Append(" , " & Rs.Fields("Prazo_Dep").Value)
                .Append(" , " & Replace(CStr(valor), ",", "."))
                .Append(" , " & Replace(CStr(valorManutencao), ",", "."))
                .Append(" , '" & Replace(usuario, "'", "''") & "'")
                ' The registration date is today's date, whatever start date was chosen above.
                .Append(" , '" & Format(Now.Date, "MM/dd/yyyy") & "'")
                .Append(")")
            End With

            sqlPrvd.ExecuteSql(sql.ToString)

            Return retorno

        Catch ex As Exception
            ' Sucesso is set to False here, but the exception is rethrown, so the caller never
            ' receives this result object.
            retorno.Sucesso = False
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Returns the entry invoice rows linked to the process, with both date columns that
    ''' GravarPatrimonioDepreciacao chooses between.
    ''' </summary>
    Public Function ConsultarNotaFiscalEntrada(codEmpresa As Short, codObra As String, codProcesso As Integer) As UAUADODB.Recordset
        Dim sql As New System.Text.StringBuilder
        Dim rsNotaFiscalEntrada As New UAUADODB.Recordset
        Dim sqlProvider As New SqlClientEntity

        Try
            With sql
                .Append(" SELECT Empresa_nfe, Num_nfe, NumNfAux_nfe, Serie_nfe, DataEmis_nfe, ValorTotNota_nfe, Especie_nfe, NumParc_Proc, Obra_proc, Num_proc, NotasFiscaisEnt.DataSaiEnt_nfe ")
                .Append(" FROM Notfisc_Proc INNER JOIN NotasFiscaisEnt ON Notfisc_Proc.Empresa_Proc = NotasFiscaisEnt.Empresa_nfe " &
                        " AND Notfisc_Proc.NumNfe_Proc = NotasFiscaisEnt.Num_nfe ")
                .Append(" WHERE Empresa_Proc = " & codEmpresa)
                .Append(" AND Num_Proc = " & codProcesso)
                ' The correlated subquery keeps only rows whose installment number equals the one
                ' TOP 1 picks for the same company, process and work. A process with several
                ' installments is therefore narrowed to a single installment number.
                .Append(" AND NumParc_Proc = (SELECT Top 1 NumParc_Proc FROM " &
                        "Notfisc_Proc A WHERE A.Empresa_proc = Notfisc_Proc.Empresa_proc AND A.Num_Proc = Notfisc_Proc.Num_Proc AND A.Obra_Proc = Notfisc_Proc.Obra_Proc)")
                .Append(" AND Obra_Proc = '" & Replace(codObra, "'", "''") & "'")
            End With

            rsNotaFiscalEntrada = sqlProvider.LoadSqlRecordset(sql.ToString)
            Return rsNotaFiscalEntrada
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns term, rate and code for a single depreciation code. The recordset is empty when the
    ''' code is unknown.
    ''' </summary>
    Public Function ConsultarDepreciacaoPorCodigo(codDepreciacao As String) As UAUADODB.Recordset
        Dim rsDepreciacao As New UAUADODB.Recordset
        Dim sql As New System.Text.StringBuilder
        Dim sqlProvider As New SqlClientEntity

        Try
            sql.Append("SELECT Prazo_dep, Taxa_dep, Cod_dep FROM Depreciacao WHERE Cod_dep = '" & Replace(codDepreciacao, "'", "''") & "'")
            rsDepreciacao = sqlProvider.LoadSqlRecordset(sql.ToString)
            Return rsDepreciacao
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Lists every depreciation code with its description, with no filter and no ORDER BY.
    ''' </summary>
    Public Function ConsultarDepreciacao() As UAUADODB.Recordset
        Dim rsDepreciacao As New UAUADODB.Recordset
        Dim sql As New System.Text.StringBuilder
        Dim sqlProvider As New SqlClientEntity

        Try
            sql.Append("SELECT Cod_dep, Desc_dep FROM Depreciacao ")
            rsDepreciacao = sqlProvider.LoadSqlRecordset(sql.ToString)
            Return rsDepreciacao
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Reads the description from the first row. The field name differs from the SELECT only in
    ''' letter case.
    ''' </summary>
    Public Function ConsultarDescricaoDepreciacao(codDepreciacao As String) As String
        Dim rsDepreciacao As New UAUADODB.Recordset
        Dim sql As New System.Text.StringBuilder
        Dim sqlProvider As New SqlClientEntity

        Try
            sql.Append("SELECT Desc_dep FROM Depreciacao WHERE Cod_dep = '" & Replace(codDepreciacao, "'", "''") & "'")
            rsDepreciacao = CType(sqlProvider.LoadSqlRecordset(sql.ToString),
                                  UAUADODB.Recordset)
            Return rsDepreciacao.Fields("desc_dep").Value
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Turns a link flag into a label. Only the text "1" gives a label, such as ", locação" for
    ''' item-rental links. Any other value, including "0", gives an empty string. The leading ", "
    ''' lets labels be joined by simple concatenation.
    ''' </summary>
    Private Function RetornarDefinicaoResumidaTabela(ByVal enumTabela As TabelasVincPatrimonio, ByVal strValorCampo As String) As String
        Try
            Dim strTextoVinculo As String = String.Empty
            If strValorCampo = "1" Then
                Select Case enumTabela
                    Case TabelasVincPatrimonio.patItensLocacao
                        strTextoVinculo = ", locação"
                    Case TabelasVincPatrimonio.patManutencao
                        strTextoVinculo = ", manutenção"
                    Case TabelasVincPatrimonio.patOcorrencias
                        strTextoVinculo = ", ocorrência"
                End Select
            End If
            Return strTextoVinculo
        Catch ex As Exception
            ' A bare Throw rethrows the exception and keeps its original stack trace.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns a warning naming the kinds of records still linked to the asset, or an empty string
    ''' when there are none or the asset does not exist. With exclusaoProcesso True, occurrence
    ''' links are left out of both the total and the text.
    ''' </summary>
    Public Function ExisteTabelasVinculadasPatrimonio(ByVal numPat As String, Optional ByVal exclusaoProcesso As Boolean = False) As String
        Try
            Dim sql As New System.Text.StringBuilder
            Dim sqlProvider As New SqlClientEntity
            Dim rstRecordSet As UAUADODB.Recordset
            Dim strRetorno As String = String.Empty
            Dim strPatVinc As String = String.Empty
            Dim strTextoVinculoPatrimonio As String = String.Empty

            sql.Append("SELECT Num_Pat " & vbNewLine &
                       " , Complemento_Pat" & vbNewLine &
                       " , CodPat_Pat" & vbNewLine &
                       " , QtdeItensLoc" & vbNewLine &
                       " , QtdeManut" & vbNewLine &
                       " , QtdePatOcorr")
            If Not exclusaoProcesso Then
                sql.AppendLine(", (QtdeItensLoc + QtdeManut + QtdePatOcorr) AS TotalVinculos")
            Else
                sql.AppendLine(" , (QtdeItensLoc + QtdeManut ) AS TotalVinculos")
            End If

            ' Each CASE gives 1 when the asset has at least one row in that table. The joins match
            ' on asset number alone, so every joined row of an asset carries the same three flags,
            ' and DISTINCT leaves one row per asset.
            sql.AppendLine($" FROM(SELECT DISTINCT Num_Pat,Complemento_Pat,CodPat_Pat, " & vbNewLine &
                            $" (CASE WHEN NumPat_ItensLoc IS NOT NULL THEN 1 ELSE 0 END)AS QtdeItensLoc, " & vbNewLine &
                            $" (CASE WHEN NumPat_Mnt IS NOT NULL THEN 1 ELSE 0 END)AS QtdeManut, " & vbNewLine &
                            $" (CASE WHEN NumPat_PatOcorr IS NOT NULL THEN 1 ELSE 0 END)AS QtdePatOcorr " & vbNewLine &
                            $" FROM Patrimonio " & vbNewLine &
                            $" LEFT JOIN ItensPatLoc ON ItensPatLoc.NumPat_ItensLoc = Patrimonio.Num_Pat{vbNewLine}" &
                            $" LEFT JOIN Manutencao ON Manutencao.NumPat_Mnt = Patrimonio.Num_Pat " & vbNewLine &
                            $" LEFT JOIN PatrimonioOcorrencias ON PatrimonioOcorrencias.NumPat_PatOcorr = Patrimonio.Num_Pat " & vbNewLine &
                            $" ) AS TabTotalVinculosPat{vbNewLine}" &
                            $" WHERE Num_Pat = {CLng(numPat)} ")

            rstRecordSet = sqlProvider.LoadSqlRecordset(sql.ToString)

            If Not rstRecordSet.EOF Then

                If Dbl(rstRecordSet.Fields("TotalVinculos").Value) > 0 Then

                    ' The order of these calls sets the label order. With rental and maintenance
                    ' links, strPatVinc becomes ", locação, manutenção".
                    strPatVinc &= RetornarDefinicaoResumidaTabela(TabelasVincPatrimonio.patItensLocacao, CStr(rstRecordSet.Fields("QtdeItensLoc").Value))
                    strPatVinc &= RetornarDefinicaoResumidaTabela(TabelasVincPatrimonio.patManutencao, CStr(rstRecordSet.Fields("QtdeManut").Value))

                    If Not exclusaoProcesso Then
                        strPatVinc &= RetornarDefinicaoResumidaTabela(TabelasVincPatrimonio.patOcorrencias, CStr(rstRecordSet.Fields("QtdePatOcorr").Value))
                    End If

                    ' Dropping the first character removes the leading comma, leaving " locação,
                    ' manutenção" with its leading space.
                    strPatVinc = Mid(strPatVinc, 2, Len(strPatVinc))
                    strTextoVinculoPatrimonio = ""

                    ' Concatenating with "" turns a DBNull field into an empty string, so a
                    ' missing complement counts as blank.
                    If rstRecordSet.Fields("Complemento_Pat").Value & "" <> "" Then
                        strTextoVinculoPatrimonio = "ao patrimônio '" & rstRecordSet.Fields("Complemento_Pat").Value & "' "
                    End If

                    If rstRecordSet.Fields("CodPat_Pat").Value & "" <> "" Then
                        ' IIf chooses the wording: "ao patrimônio de código 'X'" when there is no
                        ' complement, otherwise " código 'X'" is added after the complement text.
                        strTextoVinculoPatrimonio &= IIf(strTextoVinculoPatrimonio = "", "ao patrimônio de código ", "código ") & "'" & rstRecordSet.Fields("CodPat_Pat").Value & "'"
                    End If

                    If strTextoVinculoPatrimonio = "" Then
                        ' Used only when both complement and code are blank. Str puts a leading
                        ' space before a positive number.
                        strTextoVinculoPatrimonio = "ao patrimônio de número '" & Str(rstRecordSet.Fields("Num_Pat").Value) & "'"
                    End If

                    strRetorno = "Existe(m) informação(ões) de " & strPatVinc & " vinculada(s) " & strTextoVinculoPatrimonio & ". Verifique!" & vbNewLine
                End If
            End If

            Return strRetorno
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
