' Deletes the history rows of one sale version from a set of history tables, each matched on the
' same key: company, obra, sale number and history number. Each public Sub creates a repository
' object for its table and passes it the DELETE text built by a companion function ending in SQL.
' The SQL functions are public and also return the text on its own, so a caller can run it
' elsewhere or batch it. The methods keep no shared state and can be called in any order, since
' nothing here enforces an order between tables.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

Partial Public Class GerVenda
    Implements IDisposable

#Region "VendaDescontoImpostoHist"

    ''' <summary>
    ''' Removes the VendaDescontoImpostoHist rows for one history version by running the statement
    ''' from ExcluirVendaDescontoImpostoHistSQL.
    ''' </summary>
    Public Sub ExcluirVendaDescontoImpostoHist(empresa As Int16, obra As String, numVenda As Int32, numeroHistorico As Int32)

        ' The instance is used only to reach its ExecuteSql method; none of its data is read or
        ' set.
        Dim venda As New VendaDescontoImpostoHist

        Try

            venda.ExecuteSql(ExcluirVendaDescontoImpostoHistSQL(empresa, obra, numVenda, numeroHistorico))

        Catch ex As Exception
            ' A bare Throw rethrows the original exception with its stack trace, so callers see
            ' the data layer's error unchanged.
            Throw
        Finally

            ' Runs on success and on failure, and only clears the local reference; nothing here
            ' calls Dispose on the object.
            If Not venda Is Nothing Then
                venda = Nothing
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Builds the text by String.Format. The obra has each single quote doubled so it stays inside
    ''' its quoted literal, while the three numbers are inserted unquoted. For example, empresa 1,
    ''' obra O'K, numVenda 25 and numeroHistorico 3 give WHERE Empresa_vdih = 1 AND Obra_vdih =
    ''' 'O''K' AND NumVend_vdih = 25 AND NumVhist_vdih = 3.
    ''' </summary>
    Public Function ExcluirVendaDescontoImpostoHistSQL(empresa As Int16, obra As String, numVenda As Int32, numeroHistorico As Int32) As String

        Return String.Format(" DELETE FROM VendaDescontoImpostoHist " &
                         " WHERE  Empresa_vdih   =  {0}     " &
                         "   AND Obra_vdih      = '{1}'    " &
                         "   AND NumVend_vdih   =  {2}     " &
                         "   AND NumVhist_vdih  =  {3} ",
                        empresa,
                        Replace(obra, "'", "''"),
                        numVenda,
                        numeroHistorico)

    End Function
#End Region

#Region "DescontoCondicionalVinculadoHist"

    ''' <summary>
    ''' Same pattern as ExcluirVendaDescontoImpostoHist, aimed at DescontoCondicionalVinculadoHist.
    ''' </summary>
    Public Sub ExcluirDescontoCondicionalVinculadoHist(empresa As Int16, obra As String, numVenda As Int32, numeroHistorico As Int32)

        Dim box As New DescontoCondicionalVinculadoHist

        Try

            ' Any exception from ExecuteSql passes up unchanged through the Catch below.
            box.ExecuteSql(ExcluirDescontoCondicionalVinculadoHistSQL(empresa, obra, numVenda, numeroHistorico))

        Catch ex As Exception
            Throw
        Finally

            If Not box Is Nothing Then
                box = Nothing
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Same key and quoting as the other builders, on the _dcvh columns. A null obra goes through
    ''' Replace and yields an empty quoted value.
    ''' </summary>
    Public Function ExcluirDescontoCondicionalVinculadoHistSQL(empresa As Int16, obra As String, numVenda As Int32, numeroHistorico As Int32) As String

        Return String.Format(" DELETE FROM DescontoCondicionalVinculadoHist  " &
                         " WHERE  Empresa_dcvh  =  {0}     " &
                         "   AND Obra_dcvh     = '{1}'     " &
                         "   AND NumVend_dcvh  =  {2}     " &
                         "   AND NumVhist_dcvh =  {3} ",
                        empresa,
                        Replace(obra, "'", "''"),
                        numVenda,
                        numeroHistorico)

    End Function

#End Region

#Region "VendasLogParcHist"

    ''' <summary>
    ''' Deletes the VendasLogParcHist rows of one history version through a new VendasLogParcHist
    ''' object.
    ''' </summary>
    Public Sub ExcluirVendasLogParcHist(empresa As Int16, obra As String, numVenda As Int32, numeroHistorico As Int32)

        Dim box As New VendasLogParcHist

        Try

            box.ExecuteSql(ExcluirVendasLogParcHistSQL(empresa, obra, numVenda, numeroHistorico))

        Catch ex As Exception
            Throw
        Finally

            If Not box Is Nothing Then
                box = Nothing
            End If

        End Try

    End Sub

    ''' <summary>
    ''' This table names its sale column NumVen_Vlp, not NumVend, so the column names here cannot be
    ''' copied from the other builders.
    ''' </summary>
    Public Function ExcluirVendasLogParcHistSQL(empresa As Int16, obra As String, numVenda As Int32, numeroHistorico As Int32) As String

        Return String.Format(" DELETE FROM VendasLogParcHist  " &
                             " WHERE  Empresa_vlp  =  {0}      " &
                             "   AND Obra_Vlp     = '{1}'     " &
                             "   AND NumVen_Vlp   =  {2}      " &
                             "   AND NumVhist_vlp =  {3}  ",
                            empresa,
                            Replace(obra, "'", "''"),
                            numVenda,
                            numeroHistorico)

    End Function

#End Region

#Region "contasReceber"

    ''' <summary>
    ''' Runs three deletes in this order through one ContasReceberHist object: ContasReceberHist,
    ''' then RecebidasHist, then RecebePgtoDivHist. If one throws, the later statements are not run,
    ''' and the earlier ones are not undone by this method.
    ''' </summary>
    Public Sub ExcluirContasReceberHist(empresa As Int16, obra As String, numVenda As Int32, numeroHistorico As Int32)

        Dim contasReceberHist As New ContasReceberHist

        Try

            contasReceberHist.ExecuteSql(ExcluirContasReceberHistSQL(empresa, obra, numVenda, numeroHistorico))

            ' Uses the same ContasReceberHist object to delete from RecebidasHist.
            contasReceberHist.ExecuteSql(ExcluirRecebidasHistSQL(empresa, obra, numVenda, numeroHistorico))

            ' Third and last delete in the sequence, on RecebePgtoDivHist.
            contasReceberHist.ExecuteSql(ExcluirContasRecebePgtoDivHistSQL(empresa, obra, numVenda, numeroHistorico))

        Catch ex As Exception
            Throw
        Finally

            If Not contasReceberHist Is Nothing Then
                contasReceberHist = Nothing
            End If

        End Try

    End Sub

    ''' <summary>
    ''' The Try only rethrows, so any exception from String.Format reaches the caller as it is.
    ''' </summary>
    Public Function ExcluirContasReceberHistSQL(empresa As Int16, obra As String, numVenda As Int32, numeroHistorico As Int32) As String
        Try
            Return String.Format("" &
                            " DELETE FROM ContasReceberHist " &
                            " WHERE  Empresa_prc  =  {0}      " &
                            "   AND Obra_Prc     = '{1}'     " &
                            "   AND NumVend_prc  =  {2}      " &
                            "   AND NumVhist_prc =  {3}  ",
                            empresa,
                            Replace(obra, "'", "''"),
                            numVenda,
                            numeroHistorico)
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Same four-part key on the _rec columns of RecebidasHist.
    ''' </summary>
    Public Function ExcluirRecebidasHistSQL(empresa As Int16, obra As String, numVenda As Int32, numeroHistorico As Int32) As String
        Try
            Return String.Format("" &
                            " DELETE FROM RecebidasHist " &
                            " WHERE  Empresa_rec  =  {0}      " &
                            "   AND Obra_rec     = '{1}'     " &
                            "   AND NumVend_rec  =  {2}      " &
                            "   AND NumVhist_rec =  {3}  ",
                            empresa,
                            Replace(obra, "'", "''"),
                            numVenda,
                            numeroHistorico)
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds the delete for the RecebePgtoDivHist table with the _Rpd columns, whatever the method
    ''' name suggests.
    ''' </summary>
    Public Function ExcluirContasRecebePgtoDivHistSQL(empresa As Int16, obra As String, numVenda As Int32, numeroHistorico As Int32) As String
        Try
            Return String.Format("" &
                            " DELETE FROM RecebePgtoDivHist " &
                            " WHERE  Empresa_Rpd  =  {0}      " &
                            "   AND Obra_Rpd     = '{1}'     " &
                            "   AND NumVend_Rpd  =  {2}      " &
                            "   AND NumVhist_rpd =  {3}  ",
                            empresa,
                            Replace(obra, "'", "''"),
                            numVenda,
                            numeroHistorico)
        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region "ControleComissao"

    ''' <summary>
    ''' The sale number column here is NumVenda_ctrc. The statement is run by
    ''' ExcluirControleComissaoHist further down.
    ''' </summary>
    Public Function ExcluirControleComissaoHistSQL(empresa As Int16, obra As String, numVenda As Int32, numeroHistorico As Int32) As String
        Try
            Return String.Format("" &
                                " DELETE FROM ControleComissaoHist " &
                                " WHERE  Empresa_ctrc  =  {0}      " &
                                "   AND Obra_ctrc     = '{1}'     " &
                                "   AND NumVenda_ctrc  =  {2}      " &
                                "   AND NumVhist_ctrc =  {3}  ",
                                empresa,
                                Replace(obra, "'", "''"),
                                numVenda,
                                numeroHistorico)
        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region "ParcelasCriadasNaRenegociacao"

    ''' <summary>
    ''' Uses a multi-line string literal with table-qualified columns and a closing semicolon, so
    ''' the text can be joined with other statements in one batch. It only returns the text, and a
    ''' caller must pass it to an ExecuteSql itself.
    ''' </summary>
    Public Function ExcluirParcelasCriadasNaRenegociacaoSQL(empresa As Int16, obra As String, numVenda As Int32, numeroHistorico As Int32) As String
        Try
            Return String.Format("
 DELETE FROM ParcelasCriadasNaRenegociacao
 WHERE  ParcelasCriadasNaRenegociacao.Empresa_pcr  = {0}
    AND ParcelasCriadasNaRenegociacao.Obra_pcr     ='{1}'
    AND ParcelasCriadasNaRenegociacao.NumVend_pcr  = {2}
    AND ParcelasCriadasNaRenegociacao.NumVhist_pcr = {3};",
                                   empresa,
                                   Replace(obra, "'", "''"),
                                   numVenda,
                                   numeroHistorico)
        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region "PlanoIndexadorHist"

    ''' <summary>
    ''' Deletes the PlanoIndexadorHist rows of one history version, with the same try, rethrow and
    ''' clear pattern as the other methods.
    ''' </summary>
    Public Sub ExcluirPlanoIndexadorHist(empresa As Int16, obra As String, numVenda As Int32, numeroHistorico As Int32)

        Dim planoIndexadorHist As New PlanoIndexadorHist

        Try

            planoIndexadorHist.ExecuteSql(ExcluirPlanoIndexadorHistSQL(empresa, obra, numVenda, numeroHistorico))

        Catch ex As Exception
            Throw
        Finally

            If Not planoIndexadorHist Is Nothing Then
                planoIndexadorHist = Nothing
            End If

        End Try

    End Sub

    ''' <summary>
    ''' This table keys obra and sale on ObraVen_pidxh and NumVen_pidxh. The extra space in DELETE
    ''' FROM has no effect on the statement.
    ''' </summary>
    Public Function ExcluirPlanoIndexadorHistSQL(empresa As Int16, obra As String, numVenda As Int32, numeroHistorico As Int32) As String
        Try
            Return String.Format(" DELETE  FROM PlanoIndexadorHist  " &
                                " WHERE  Empresa_pidxh  =  {0}     " &
                                "   AND ObraVen_pidxh  = '{1}'    " &
                                "   AND NumVen_pidxh   =  {2}     " &
                                "   AND NumVhist_pidxh =  {3} ",
                                empresa,
                                Replace(obra, "'", "''"),
                                numVenda,
                                numeroHistorico)
        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region "VendasSeguroHist"

    ''' <summary>
    ''' Deletes the VendasSeguroHist rows for one history version.
    ''' </summary>
    Public Sub ExcluirVendasSeguroHist(empresa As Int16, obra As String, numVenda As Int32, numeroHistorico As Int32)

        Dim vendasSeguroHist As New VendasSeguroHist

        Try

            vendasSeguroHist.ExecuteSql(ExcluirVendasSeguroHistSQL(empresa, obra, numVenda, numeroHistorico))

        Catch ex As Exception
            Throw
        Finally

            If Not vendasSeguroHist Is Nothing Then
                vendasSeguroHist = Nothing
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Sits in the VendasSeguroHist region but runs the ControleComissaoHist delete built by
    ''' ExcluirControleComissaoHistSQL, through a ControleComissaoHist object.
    ''' </summary>
    Public Sub ExcluirControleComissaoHist(empresa As Int16, obra As String, numVenda As Int32, numeroHistorico As Int32)

        Dim vendasComissaoHist As New ControleComissaoHist

        Try

            vendasComissaoHist.ExecuteSql(ExcluirControleComissaoHistSQL(empresa, obra, numVenda, numeroHistorico))

        Catch ex As Exception
            Throw
        Finally

            If Not vendasComissaoHist Is Nothing Then
                vendasComissaoHist = Nothing
            End If

        End Try

    End Sub
    ''' <summary>
    ''' Same key and quoting on the _vsegh columns.
    ''' </summary>
    Public Function ExcluirVendasSeguroHistSQL(empresa As Int16, obra As String, numVenda As Int32, numeroHistorico As Int32) As String
        Try
            Return String.Format(" DELETE FROM VendasSeguroHist  " &
                                " WHERE  Empresa_vsegh  =  {0}     " &
                                "   AND Obra_vsegh     = '{1}'    " &
                                "   AND NumVend_vsegh  =  {2}     " &
                                "   AND NumVhist_vsegh =  {3} ",
                                empresa,
                                Replace(obra, "'", "''"),
                                numVenda,
                                numeroHistorico)
        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region "Venda"

    ''' <summary>
    ''' Deletes the VendaHist row or rows of one history version. Nothing here checks whether the
    ''' detail history tables above were cleared first.
    ''' </summary>
    Public Sub ExcluirVendaHist(empresa As Int16, obra As String, numVenda As Int32, numeroHistorico As Int32)

        Dim vendaHist As New VendaHist

        Try

            vendaHist.ExecuteSql(ExcluirVendaHistSQL(empresa, obra, numVenda, numeroHistorico))

        Catch ex As Exception
            Throw
        Finally

            If Not vendaHist Is Nothing Then
                vendaHist = Nothing
            End If

        End Try

    End Sub

    ''' <summary>
    ''' In VendaHist the history number is held in Num_vhist, not in a NumVhist column, so
    ''' numeroHistorico is compared with Num_vhist. For example, numVenda 25 and numeroHistorico 3
    ''' give NumVend_vhist = 25 AND Num_vhist = 3.
    ''' </summary>
    Public Function ExcluirVendaHistSQL(empresa As Int16, obra As String, numVenda As Int32, numeroHistorico As Int32) As String

        Try
            Return String.Format(" DELETE FROM VendaHist " &
                                 " WHERE  Empresa_vhist =  {0}     " &
                                 "   AND Obra_vhist    = '{1}'     " &
                                 "   AND NumVend_vhist =  {2}     " &
                                 "   AND Num_vhist     =  {3} ",
                                 empresa,
                                 Replace(obra, "'", "''"),
                                 numVenda,
                                 numeroHistorico)
        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

End Class
