' Removes pending ComprasSI and PagamentosSI rows for one company and obra, and builds the
' insumo-and-month filter text that the two pending-delete methods accept as chaveDataSi. Those
' delete methods either run their DELETE at once or, when blnArmazenarCmd is set, hand it to
' _ProjecaoSI.AdicionarComando. RetornarChaveCompinsDatasSi writes its filter with _csi column
' names and registers each insumo and month pair through _ProjecaoSI.AdicionarInsumoLista.
' ExcluirPagamentosSiPendente rewrites _csi to _psi, so the same filter text also fits
' PagamentosSI.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Helpers.Extensions
Imports Talledex.UAU.Obras.MobileIntegration
Imports Talledex.UAU.Obras.MobileIntegration.Utilitarios
Imports Talledex.UAU.Repositorio
Imports Newtonsoft.Json
Imports UAUADODB

Partial Public Class GerSi
    Implements IDisposable

#Region "ComprasSI"
    ''' <summary>
    ''' Quotes in codObra are doubled before it goes into the SQL, but chaveDataSi is added as
    ''' given. When blnArmazenarCmd is True the command is only added to _ProjecaoSI and nothing
    ''' runs here. Any exception is rethrown, so a result that comes back always has Sucesso True.
    ''' </summary>
    Public Function ExcluirComprasSiPendente(codEmpresa As Short,
                             codObra As String,
                             Optional chaveDataSi As String = "",
                             Optional blnArmazenarCmd As Boolean = False) As Comp.ResultadoExecucao

        Dim fResultadoExecucao As New Comp.ResultadoExecucao
        Dim strSQL As String
        Dim oData As New Repositorio.ComprasSI

        fResultadoExecucao.Sucesso = False
        Try

            strSQL = "DELETE FROM " & oData.QuerySource & " WHERE " &
                        "Empresa_csi = " & codEmpresa & " AND " &
                        "Obra_csi = '" & Replace(codObra, "'", "''") & "'"

            ' An empty key leaves only the company and obra filter, so every ComprasSI row of that
            ' obra is deleted.
            If chaveDataSi <> "" Then
                strSQL = strSQL & " AND (" & chaveDataSi & ")"
            End If

            If blnArmazenarCmd Then
                _ProjecaoSI.AdicionarComando(strSQL)
            Else
                oData.ExecuteSql(strSQL)
            End If

            fResultadoExecucao.Sucesso = True
            Return fResultadoExecucao

        Catch ex As Exception

            Throw
        End Try

    End Function

    Public Function ExcluirPagamentosSiPendente(codEmpresa As Short,
                             codObra As String,
                             Optional chaveDataSi As String = "",
                             Optional blnArmazenarCmd As Boolean = False) As Comp.ResultadoExecucao

        Dim fResultadoExecucao As New Comp.ResultadoExecucao
        Dim strSQL As String
        Dim oData As New Repositorio.PagamentosSI

        fResultadoExecucao.Sucesso = False
        Try

            ' This is a plain, case-sensitive text replace, so "( Ins_csi = 'X' AND PLMes_csi =
            ' '...')" becomes "( Ins_psi = 'X' AND PLMes_psi = '...')". Any other text containing
            ' _csi is rewritten too.
            chaveDataSi = Replace(chaveDataSi, "_csi", "_psi")
            ' Only payments with no contract and no purchase request are removed. CodCont_psi and
            ' NumPedReq_psi must be null or zero.
            strSQL = "DELETE FROM " & oData.QuerySource & " WHERE " &
                        "Empresa_psi = " & codEmpresa & " AND " &
                        "Obra_psi = '" & Replace(codObra, "'", "''") & "'" &
                        " AND COALESCE(CodCont_psi, 0) = 0 AND COALESCE(NumPedReq_psi, 0) = 0"

            If chaveDataSi <> "" Then
                strSQL = strSQL & " AND (" & chaveDataSi & ")"
            End If

            If blnArmazenarCmd Then
                _ProjecaoSI.AdicionarComando(strSQL)
            Else
                oData.ExecuteSql(strSQL)
            End If

            fResultadoExecucao.Sucesso = True
            Return fResultadoExecucao

        Catch ex As Exception

            Throw
        End Try

    End Function


    ''' <summary>
    ''' Each insumo and month pair from insumosEMeses is matched through dbo.fn_ListForTable, with
    ''' Campo1 as the insumo and Campo2 as the month. Both deletes run immediately and are never
    ''' queued. A null or empty list returns without touching either table.
    ''' </summary>
    Public Sub ExcluirPagamentosEComprasSIPendentePorChaveInsumosEMeses(codEmpresa As Short, codObra As String, insumosEMeses As String)
        Dim sql As String
        Dim oData As New Repositorio.PagamentosSI

        Try

            If String.IsNullOrEmpty(insumosEMeses) Then
                Exit Sub
            End If

            sql = $"DELETE PagamentosSI
                    FROM PagamentosSI
                    INNER JOIN dbo.fn_ListForTable('{Replace(insumosEMeses, "'", "''")}', ',') AS flft
                    ON flft.Campo1 = PagamentosSI.Ins_psi 
                    AND flft.Campo2 = PagamentosSI.PlMes_psi 
                    WHERE PagamentosSI.Empresa_psi = {codEmpresa}
                    AND PagamentosSI.Obra_psi = '{Replace(codObra, "'", "''")}'
                    AND ISNULL(CodCont_psi, 0) = 0 
                    AND ISNULL(NumPedReq_psi, 0) = 0;"


            oData.ExecuteSql(sql)

            ' Purchases for the same pairs are deleted after payments. Here there is no contract
            ' or request filter, so every matching ComprasSI row goes.
            sql = $"DELETE ComprasSI
                    FROM ComprasSI
                    INNER JOIN dbo.fn_ListForTable('{Replace(insumosEMeses, "'", "''")}', ',') AS flft
                    ON flft.Campo1 = ComprasSI.Ins_csi 
                    AND flft.Campo2 = ComprasSI.PlMes_csi 
                    WHERE ComprasSI.Empresa_csi = {codEmpresa}
                    AND ComprasSI.Obra_csi = '{Replace(codObra, "'", "''")}';"


            oData.ExecuteSql(sql)

        Catch ex As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Returns an OR-joined set of "( Ins_csi = ... AND PLMes_csi = ...)" clauses, or "" when
    ''' CompIns has no matching rows.
    ''' </summary>
    Public Function RetornarChaveCompinsDatasSi(codEmpresa As Integer,
                                    codObra As String,
                                    Optional mesPl As String = "",
                                    Optional codServico As String = "",
                                    Optional codItem As String = "",
                                    Optional codContrato As Integer = 0,
                                    Optional codProduto As Integer = 0,
                                    Optional codInsumo As String = "") As String

        Dim fResultadoExecucao As New Comp.ResultadoExecucao
        Dim strSql As String
        Dim oData As New Repositorio.CompIns
        Dim dataPl As Date
        Dim strData As String

        fResultadoExecucao.Sucesso = False
        Try
            ' In VB a Nothing string compares equal to "", so a null mesPl skips this branch. A
            ' mesPl that cannot be parsed throws from Date.Parse, and the exception is rethrown.
            If mesPl <> "" AndAlso IsNothing(mesPl) = False Then
                dataPl = Date.Parse(mesPl)
                If Not dataPl.Equals(Date.MinValue) Then
                    If codInsumo <> "" AndAlso IsNothing(codInsumo) = False Then

                        ' strSql is empty at this point, so exactly one clause with no leading OR
                        ' is produced. It is then returned without querying CompIns.
                        strSql = ""
                        dataPl = CDate(mesPl)
                        strData = dataPl.ToString("MM/dd/yyyy")
                        If strSql <> "" Then
                            strSql = strSql & " OR ( Ins_csi = '" & Replace(codInsumo, "'", "''") & "' AND PLMes_csi = '" & strData & "')"
                        Else
                            strSql = "( Ins_csi = '" & Replace(codInsumo, "'", "''") & "' AND PLMes_csi = '" & strData & "') "
                        End If
                        ' Here the raw mesPl string is registered, while the loop below registers
                        ' the Mes_cins value read from the database.
                        _ProjecaoSI.AdicionarInsumoLista(codInsumo, mesPl, 0)
                        GoTo CAIDAVALIDACAO
                    End If
                End If
            End If

            With oData
                .Query.AddResultColumn("Empresa_cins")
                .Query.AddResultColumn("Obra_cins")
                .Query.AddResultColumn("Ins_cins")
                .Query.AddResultColumn("Mes_cins")


                ' Company and obra are always filtered. Each other argument adds a condition only
                ' when it is non-empty or non-zero. This path is reached with mesPl set only when
                ' codInsumo is empty.
                .Where.Empresa_cins.Value = codEmpresa
                .Where.Obra_cins.Value = codObra
                If mesPl <> "" Then .Where.Mes_cins.Value = CDate(mesPl)
                If codServico <> "" Then .Where.Comp_cins.Value = codServico
                If codItem <> "" Then .Where.Item_cins.Value = codItem
                If codContrato <> 0 Then .Where.Contrato_cins.Value = codContrato
                If codProduto <> 0 Then .Where.Prod_cins.Value = codProduto
                If codInsumo <> "" Then .Where.Ins_cins.Value = codInsumo

                ' Grouping on these four columns gives one row per distinct insumo and month. Each
                ' pair is then added once to the key and to the projection list.
                .Query.AddGroupBy("Empresa_cins")
                .Query.AddGroupBy("Obra_cins")
                .Query.AddGroupBy("Ins_cins")
                .Query.AddGroupBy("Mes_cins")

                .Query.Load("AND")
            End With

            strSql = ""
            ' With rows A/m1 and B/m2 the result is "( Ins_csi = 'A' AND PLMes_csi = 'm1') OR (
            ' Ins_csi = 'B' AND PLMes_csi = 'm2')". The "/" separators in the format string follow
            ' the current culture's date separator.
            Do While Not oData.DefaultView.EOF
                dataPl = Date.Parse(oData.DefaultView("Mes_cins").Value)
                strData = dataPl.ToString("MM/dd/yyyy")
                If strSql <> "" Then
                    strSql = strSql + " OR ( Ins_csi = '" + Replace(CStr(oData.DefaultView("ins_cins").Value), "'", "''") + "' AND PLMes_csi = '" + strData + "')"
                Else
                    strSql = "( Ins_csi = '" + Replace(CStr(oData.DefaultView("ins_cins").Value), "'", "''") + "' AND PLMes_csi = '" + strData + "') "
                End If
                _ProjecaoSI.AdicionarInsumoLista(oData.DefaultView("ins_cins").Value, oData.DefaultView("Mes_cins").Value, 0)
                oData.DefaultView.MoveNext()
            Loop

CAIDAVALIDACAO:
            fResultadoExecucao.Sucesso = True
        Catch ex As Exception
            Throw
        End Try

        Return strSql
    End Function

#End Region

#Region "IDisposable Support"

    ''' <summary>
    ''' Only sets disposedValue, so a repeated call does nothing further.
    ''' </summary>
    Protected Overridable Overloads Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            Me.disposedValue = True



        End If


    End Sub

    ''' <summary>
    ''' Calls the disposing overload and suppresses finalization for this instance.
    ''' </summary>
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        Me.Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub


#End Region

    ''' <summary>
    ''' Extends the CompIns row with company, obra, product and contract fields whose names end in
    ''' TransF.
    ''' </summary>
    Private Class CompinsTransFinanceira
        Inherits Repositorio.CompInsInfo

        Public Property EmpTransF_ins As Short
        Public Property ObraTransF_ins As String
        Public Property ProdTransF_ins As Integer
        Public Property ContratoTransF_ins As Integer
    End Class

End Class
