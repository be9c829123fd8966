' Reads discount campaign data for GerCampanhaDesconto by building SQL text, running it through
' LoadSqlRecordset on a repository object, and then either returning the recordset or copying its
' rows into lists of Info objects. Each query is keyed by a campaign number that is concatenated
' or interpolated straight into the SQL. The list-building methods walk the recordset with EOF and
' MoveNext, so a campaign with no rows yields an empty list rather than Nothing.
' BuscarCampanhaDescontoInfo instead loads the entity through ConsultarCampanhaDescontoPorChave
' and flattens it into a CampanhaDescontoInfo. Every method rethrows any exception unchanged.
Imports Talledex.UAU.Repositorio

Partial Public Class GerCampanhaDesconto
    ''' <summary>
    ''' Returns one row per distinct company and campaign pair, for active campaigns configured per
    ''' company whose TipoDesconto_cd is 0 or 1, sorted by company and then by campaign.
    ''' </summary>
    Public Function BuscaCampanhasDescontoEmpresas(ByVal codigoCampanha As Int32) As UAUADODB.Recordset
        Try
            Dim sqlCampanhaId As String = String.Empty

            Dim sbSQL As String
            Dim campanhas As New CampanhaDesconto

            ' Zero means no exclusion and leaves the fragment empty. Any other code removes that
            ' campaign from the result: for example, 15 produces "AND CampanhaDesconto.Num_cd <>
            ' 15".
            If Not codigoCampanha = 0 Then
                sqlCampanhaId = $"AND CampanhaDesconto.Num_cd <> {codigoCampanha} "
            End If

            ' The fragment is placed after the fixed WHERE conditions, so it must begin with AND.
            ' GROUP BY collapses repeated company rows for the same campaign into one.
            sbSQL = $"
SELECT CampanhaDescontoEmpresas.Empresa_cde, CampanhaDesconto.Num_cd 
FROM CampanhaDesconto 
INNER JOIN CampanhaDescontoEmpresas 
   ON CampanhaDescontoEmpresas.NumCd_cde = CampanhaDesconto.Num_cd 
WHERE  CampanhaDesconto.AtInat_cd = 0 
   AND CampanhaDesconto.ConfiguracaoPorEmpresa_dc = 1 
   AND CampanhaDesconto.TipoDesconto_cd IN (0,1)
   {sqlCampanhaId}
GROUP BY CampanhaDescontoEmpresas.Empresa_cde, CampanhaDesconto.Num_cd 
ORDER BY CampanhaDescontoEmpresas.Empresa_cde, CampanhaDesconto.Num_cd ; "

            ' The recordset is returned without being read or closed here. The same
            ' adCmdStoredProc command type is passed by every query in this class.
            Return campanhas.LoadSqlRecordset(sbSQL, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

        Catch ex As Exception
            Throw
        End Try

    End Function
    Public Function BuscarCampanhaDescontoInfo(ByVal CodigoCampanha As Integer) As Repositorio.CampanhaDescontoInfo
        Try
            Dim campanhaDesconto As Repositorio.CampanhaDesconto
            Dim ret As Repositorio.CampanhaDescontoInfo

            ' If this returns Nothing, the member reads below raise an exception, which the Catch
            ' rethrows.
            campanhaDesconto = ConsultarCampanhaDescontoPorChave(CodigoCampanha)

            ' The arguments are positional and must follow the parameter order of the
            ' CampanhaDescontoInfo constructor, so adding or moving a field means changing both
            ' places. The upper bound of overdue installments is converted with CShort, which
            ' throws for a value outside the Short range.
            ret = New CampanhaDescontoInfo(campanhaDesconto.Num_cd, campanhaDesconto.Descr_cd, campanhaDesconto.ConfiguracaoPorEmpresa_dc, _
            campanhaDesconto.DataInicio_cd, campanhaDesconto.DataTermino_cd, _
            campanhaDesconto.DataCad_cd, campanhaDesconto.UsrCad_cd, campanhaDesconto.AtInat_cd, campanhaDesconto.TipoDesconto_cd, _
            campanhaDesconto.QtdeParcelasSemAtraso_cd, campanhaDesconto.Anexos_cd, campanhaDesconto.DataInicioVenda_cd, campanhaDesconto.DataTerminoVenda_cd, _
            campanhaDesconto.QtdeParcelasRec_cd, campanhaDesconto.ValMinimoRecebimento_cd, campanhaDesconto.InadimplenciaInicial_cd, _
            campanhaDesconto.InadimplenciaFinal_cd, campanhaDesconto.TipoFaixa_cd, campanhaDesconto.PontuaSemAntecipacao_cd, campanhaDesconto.PontuaAtrasadas_cd, _
            campanhaDesconto.PorcentagemDesconto_cd, campanhaDesconto.DescontarQualParcela_cd, campanhaDesconto.VencimentoParcelaInicio_cd, campanhaDesconto.VencimentoParcelaFim_cd, _
            campanhaDesconto.DiasDeAdimplenciaInicio_cd, campanhaDesconto.DiasDeAdimplenciaFim_cd, campanhaDesconto.AdimplenciaSoEmParcDaCampanha_cd, _
            campanhaDesconto.QtdParcInadimplenteInicio_cd, CShort(campanhaDesconto.s_QtdParcInadimplenteFim_cd), campanhaDesconto.InadimplenciaSoEmParcDaCampanha_cd, campanhaDesconto.PendAprov_cd)

            Return ret
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Returns a campaign's discount ranges as CampanhaDescontoAliquotasInfo items, read from one
    ''' of two tables depending on BuscarCampanhaDescontoFaixasMesesAntec.
    ''' </summary>
    Public Function BuscarCampanhaDescontoAliquotasInfo(ByVal CodigoCampanha As Integer, ByVal BuscarCampanhaDescontoFaixasMesesAntec As Boolean, ByVal UtilizaFaixaPorUsuario As Boolean, ByVal UsuarioLogado As String) As List(Of Repositorio.CampanhaDescontoAliquotasInfo)
        Dim sbSQL As New System.Text.StringBuilder
        Dim campanhasAliquotas As New CampanhaDescontoAliquotas
        Dim rs As UAUAdodb.Recordset
        Dim CampanhasDescontoAliquotasRet As New List(Of CampanhaDescontoAliquotasInfo)

        Try
            sbSQL.Clear()
            ' The month-range table's columns are aliased to the CampanhaDescontoAliquotas names.
            ' The columns it lacks are filled with 0, so the single reading loop below handles
            ' both branches.
            If BuscarCampanhaDescontoFaixasMesesAntec Then
                sbSQL.AppendLine("SELECT MesInicio_cdfm as 'ParcelaInicial_cda', MesFinal_cdfm as 'ParcelaFinal_cda',")
                sbSQL.AppendLine("Valor_cdfm as 'PorcDesconto_cda', TipoDesconto_cdfm as 'TipoDesconto_cda', NumCdf_cdfm as 'Num_cda', ")
                sbSQL.AppendLine("0 as 'NumCd_cda', 0 as 'Tipo_cda', 0 as 'TipoObra_cda', 0 as 'AteHabiteSe_cda'")
                sbSQL.AppendLine("from CampanhaDescontoFaixasMesesAntec")
                ' With per-user ranges, a range is kept if it is linked to the logged user or if
                ' it has no user links at all. For example, a range linked only to another user is
                ' dropped, while a range with no rows in CampanhaDescontoFaixasUsuarios stays.
                If UtilizaFaixaPorUsuario Then
                    sbSQL.AppendLine("left join CampanhaDescontoFaixasUsuarios")
                    sbSQL.AppendLine("On NumCd_cdfm = NumCd_cdfu and NumCdf_cdfu = NumCdf_cdfm")
                    sbSQL.AppendLine("WHERE NumCd_cdfm = " & CodigoCampanha & "")
                    ' Single quotes in the user name are doubled so the name stays inside the SQL
                    ' string literal.
                    sbSQL.AppendLine("and (Usuario_cdfu = '" & Replace(UsuarioLogado, "'", "''") & "'")
                    sbSQL.AppendLine("or not exists (select * from CampanhaDescontoFaixasUsuarios where NumCd_cdfm = NumCd_cdfu and NumCdf_cdfu = NumCdf_cdfm))")
                Else
                    sbSQL.AppendLine("WHERE NumCd_cdfm = " & CodigoCampanha & "")
                End If
            Else
                sbSQL.AppendLine("SELECT * ")
                sbSQL.AppendLine("FROM CampanhaDescontoAliquotas ")
                sbSQL.AppendLine("WHERE NumCd_cda = " & CodigoCampanha & "")
            End If
            rs = campanhasAliquotas.LoadSqlRecordset(sbSQL.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
            ' Each row is read by column name, so both SELECT forms above must expose every name
            ' used here.
            While Not rs.EOF()
                Dim campanhaAliquotas As New CampanhaDescontoAliquotasInfo
                campanhaAliquotas.Num_cda = rs.Fields("Num_cda").Value
                campanhaAliquotas.NumCd_cda = rs.Fields("NumCd_cda").Value
                campanhaAliquotas.Tipo_cda = rs.Fields("Tipo_cda").Value
                campanhaAliquotas.TipoObra_cda = rs.Fields("TipoObra_cda").Value
                ' A null installment bound becomes 0. The remaining columns are copied as they
                ' are, with no null check.
                If IsDBNull(rs.Fields("ParcelaInicial_cda").Value) Then
                    campanhaAliquotas.ParcelaInicial_cda = 0
                Else
                    campanhaAliquotas.ParcelaInicial_cda = rs.Fields("ParcelaInicial_cda").Value
                End If
                If IsDBNull(rs.Fields("ParcelaFinal_cda").Value) Then
                    campanhaAliquotas.ParcelaFinal_cda = 0
                Else
                    campanhaAliquotas.ParcelaFinal_cda = rs.Fields("ParcelaFinal_cda").Value
                End If
                campanhaAliquotas.PorcDesconto_cda = rs.Fields("PorcDesconto_cda").Value
                campanhaAliquotas.TipoDesconto_cda = rs.Fields("TipoDesconto_cda").Value
                campanhaAliquotas.AteHabiteSe_cda = rs.Fields("AteHabiteSe_cda").Value
                CampanhasDescontoAliquotasRet.Add(campanhaAliquotas)
                rs.MoveNext()
            End While

            Return CampanhasDescontoAliquotasRet
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Reports whether the campaign has at least one row in CampanhaDescontoFaixas.
    ''' </summary>
    Public Function UtilizaFaixaPorUsuario(ByVal CodigoCampanha As Integer) As Boolean
        Try
            Dim sbSQL As New System.Text.StringBuilder
            Dim campanhasFaixas As New CampanhaDescontoFaixas
            Dim rs As UAUAdodb.Recordset

            sbSQL.Clear()
            sbSQL.AppendLine("SELECT * ")
            sbSQL.AppendLine("FROM CampanhaDescontoFaixas ")
            sbSQL.AppendLine("WHERE NumCd_cdf = " & CodigoCampanha & "")

            rs = campanhasFaixas.LoadSqlRecordset(sbSQL.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
            ' A Nothing recordset gives False. A recordset where BOF and EOF are both False has a
            ' current row, which means the campaign has ranges.
            If rs IsNot Nothing Then
                If Not rs.BOF() And Not rs.EOF() Then
                    Return True
                Else
                    ' The recordset is closed only on the empty path, before falling through to
                    ' False.
                    rs.Close()
                End If
            End If
            Return False


        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Copies each CampanhaDescontoObra row of the campaign, one per company and construction pair,
    ''' into a list of CampanhaDescontoObraInfo.
    ''' </summary>
    Private Function BuscarCampanhaDescontoObraInfo(ByVal CodigoCampanha As Integer) As List(Of CampanhaDescontoObraInfo)
        Dim sbSQL As New System.Text.StringBuilder
        Dim campanhaDescontoObra As New CampanhaDescontoObra
        Dim rs As UAUAdodb.Recordset
        Dim CampanhaDescontoObraInfoRet As New List(Of CampanhaDescontoObraInfo)

        Try
            sbSQL.Clear()
            sbSQL.AppendLine("SELECT * ")
            sbSQL.AppendLine("FROM CampanhaDescontoObra ")
            sbSQL.AppendLine("WHERE NumCd_cdo = " & CodigoCampanha & "")

            ' SELECT * is mapped by column name, so renaming a table column breaks the matching
            ' Fields lookup below at run time rather than at compile time.
            rs = campanhaDescontoObra.LoadSqlRecordset(sbSQL.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
            While Not rs.EOF()
                Dim cda As New CampanhaDescontoObraInfo
                cda.NumCd_cdo = rs.Fields("NumCd_cdo").Value
                cda.Empresa_cdo = rs.Fields("Empresa_cdo").Value
                cda.Obra_cdo = rs.Fields("Obra_cdo").Value
                ' The registration date and user are copied with no null check, so the Info
                ' properties receive whatever the row holds.
                cda.DataCad_cdo = rs.Fields("DataCad_cdo").Value
                cda.UsrCad_cdo = rs.Fields("UsrCad_cdo").Value
                CampanhaDescontoObraInfoRet.Add(cda)
                rs.MoveNext()
            End While

            Return CampanhaDescontoObraInfoRet
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Lists the companies linked to the campaign, one item per CampanhaDescontoEmpresas row.
    ''' BuscaCampanhasDescontoEmpresas reads the same table, but across campaigns.
    ''' </summary>
    Private Function BuscarCampanhaDescontoEmpresasInfo(ByVal CodigoCampanha As Integer) As List(Of CampanhaDescontoEmpresasInfo)
        Dim sbSQL As New System.Text.StringBuilder
        Dim campanhasEmpresas As New CampanhaDescontoEmpresas
        Dim rs As UAUAdodb.Recordset
        Dim CampanhaDescontoEmpresasInfoRet As New List(Of CampanhaDescontoEmpresasInfo)

        Try
            sbSQL.Clear()
            sbSQL.AppendLine("SELECT * ")
            sbSQL.AppendLine("FROM CampanhaDescontoEmpresas ")
            sbSQL.AppendLine("WHERE NumCd_cde = " & CodigoCampanha & "")

            ' An empty result leaves the loop body unrun and returns an empty list.
            rs = campanhasEmpresas.LoadSqlRecordset(sbSQL.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
            While Not rs.EOF()
                Dim campanhaEmpresa As New CampanhaDescontoEmpresasInfo
                campanhaEmpresa.NumCd_cde = rs.Fields("NumCd_cde").Value
                campanhaEmpresa.Empresa_cde = rs.Fields("Empresa_cde").Value
                campanhaEmpresa.DataCad_cde = rs.Fields("DataCad_cde").Value
                campanhaEmpresa.UsrCad_cde = rs.Fields("UsrCad_cde").Value
                CampanhaDescontoEmpresasInfoRet.Add(campanhaEmpresa)
                rs.MoveNext()
            End While

            Return CampanhaDescontoEmpresasInfoRet
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Lists the installment types linked to the campaign, one item per CampanhaDescontoParcelas
    ''' row, in the order the database returns them, since the query has no ORDER BY.
    ''' </summary>
    Private Function BuscarCampanhaDescontoParcelasInfo(ByVal CodigoCampanha As Integer) As List(Of CampanhaDescontoParcelasInfo)
        Dim sbSQL As New System.Text.StringBuilder
        Dim campanhasParcelas As New CampanhaDescontoParcelas
        Dim rs As UAUAdodb.Recordset
        Dim CampanhaDescontoParcelasInfoRet As New List(Of CampanhaDescontoParcelasInfo)

        Try
            sbSQL.Clear()
            sbSQL.AppendLine("SELECT * ")
            sbSQL.AppendLine("FROM CampanhaDescontoParcelas ")
            sbSQL.AppendLine("WHERE NumCd_cdp = " & CodigoCampanha & "")

            rs = campanhasParcelas.LoadSqlRecordset(sbSQL.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
            While Not rs.EOF()
                Dim campanhaParcelas As New CampanhaDescontoParcelasInfo
                ' Num_cdp is the row's own number, while NumCd_cdp is the campaign number used in
                ' the filter, so every item carries the same NumCd_cdp.
                campanhaParcelas.Num_cdp = rs.Fields("Num_cdp").Value
                campanhaParcelas.NumCd_cdp = rs.Fields("NumCd_cdp").Value
                campanhaParcelas.TipoPar_cdp = rs.Fields("TipoPar_cdp").Value
                campanhaParcelas.DataCad_cdp = rs.Fields("DataCad_cdp").Value
                campanhaParcelas.UsrCad_cdp = rs.Fields("UsrCad_cdp").Value
                CampanhaDescontoParcelasInfoRet.Add(campanhaParcelas)
                rs.MoveNext()
            End While

            Return CampanhaDescontoParcelasInfoRet
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
