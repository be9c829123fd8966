' Handles owners of a unit personalization: deleting them, deleting one owner-history entry,
' building a plain-text log header, and private checks on cost-division rows keyed the same way.
' Each public method starts with validaPersonalizacao and returns early when it leaves Sucesso
' false. Owner deletion then loads the matching rows, records their history and removes
' depositaries before deleting them. History deletion runs inside the thread's shared
' TransactionMgr. Every method rethrows its exceptions unchanged, so Sucesso only signals failed
' validation or a blocked deletion, never a database error.
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports System.ServiceModel
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Infra.WcfHelpers

Partial Public Class GerPersonalizacoes

#Region "Proprietário"


    ''' <summary>
    ''' Deletes every owner row matching company, product and personalization, with no filter by
    ''' person.
    ''' </summary>
    Public Function ExcluirProprietariosPorPersonalizacao(Empresa As Integer, Produto As Integer, CodigoPersonalizacao As Integer) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim proprietariosExcluir As New Repositorio.UnidadeProprietario

        ' The validation writes into resultado, and its Sucesso decides whether any database work
        ' happens at all.
        Me.validaPersonalizacao(Empresa, Produto, CodigoPersonalizacao, resultado)

        If (Not resultado.Sucesso) Then
            Return resultado
        End If
    
        Try
            ' Reset so that only reaching the end of the block reports success.
            resultado.Sucesso = False

            With proprietariosExcluir
                .Where.Empresa_unp.Value = Empresa
                .Where.Prod_unp.Value = Produto
                .Where.NumPer_unp.Value = CodigoPersonalizacao

                .Query.Load()

                ' History is built from the rows just loaded, so this must run before
                ' DeleteFromQuery removes them from the table.
                Me.IncluirHistoricoDoProprietarioDaUnidade(proprietariosExcluir)

                ' Depositaries of the same three keys are removed before the owners themselves.
                ExcluirDepositariosPorPersonalizacao(Empresa, Produto, CodigoPersonalizacao)

                .Query.DeleteFromQuery()

                resultado.Sucesso = True

                Return resultado
            End With

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes the single owner-history entry identified by the personalization keys, the effective
    ''' date (day only) and the history number.
    ''' </summary>
    Public Function ExcluirHistoricoProprietario(Empresa As Integer, _
                                               Produto As Integer, _
                                               CodigoPersonalizacao As Integer, _
                                               DataVigencia As Date, _
                                               NumeroHistorico As Integer) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim objUnidadeProprietarioHist As New Repositorio.UnidadeProprietarioHist

        Dim tr As TransactionMgr = TransactionMgr.ThreadTransactionMgr

        validaPersonalizacao(Empresa, Produto, CodigoPersonalizacao, resultado)

        ' A Date compared with Nothing is its default value, midnight of 01/01/0001, so an unset
        ' date fails here and this message replaces any earlier validation message.
        If DataVigencia = Nothing Then
            resultado.Sucesso = False
            resultado.Mensagem = "A Data de Vigência deve ser informada."
        End If

        If (Not resultado.Sucesso) Then
            Return resultado
        End If

        Try
            resultado.Sucesso = False

            With objUnidadeProprietarioHist
                .Where.Empresa_unph.Value = Empresa
                .Where.Prod_unph.Value = Produto
                .Where.NumPer_unph.Value = CodigoPersonalizacao
                ' Drops the time part so an input carrying, for example, 14:30 still matches the
                ' entry stored for that day.
                .Where.DataVigencia_unph.Value = New DateTime(DataVigencia.Year, _
                                                           DataVigencia.Month, _
                                                           DataVigencia.Day)
                .Where.NumHist_unph.Value = NumeroHistorico

                .Query.Load()

                ' Only the delete runs inside the transaction; the earlier Load runs outside it.
                tr.BeginTransaction()
                .Query.DeleteFromQuery()
                tr.CommitTransaction()

                resultado.Sucesso = True

                Return resultado
            End With

        Catch ex As Exception
            ' Any failure rolls back the thread's transaction before the exception is rethrown.
            tr.RollbackTransaction()
            Throw
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Builds five labelled lines (company, work, product, user, current time), each ending in
    ''' CRLF, with one extra CRLF after the last, giving a blank line before the log body.
    ''' </summary>
    Public Function RetornarCabecalhoLog(ByVal Empresa As Integer, Obra As String, Produto As Integer, ByVal Login As String) As String

        Dim objObras As New Obras
        Dim objEmpresas As New Empresas
        Dim objPrdSrv As New PrdSrv
        Dim cabecalho As StringBuilder = New StringBuilder

        Try

            ' The work is looked up by its string code together with the company.
            objObras.LoadByPrimaryKey(Obra, Empresa)
            objEmpresas.LoadByPrimaryKey(Empresa)
            objPrdSrv.LoadByPrimaryKey(Produto)

            cabecalho.AppendFormat("Empresa: {0} - {1}{2}", objEmpresas.Codigo_emp, objEmpresas.Desc_emp, vbCrLf)
            cabecalho.AppendFormat("Obra   : {0} - {1}{2}", objObras.Cod_obr, objObras.Descr_obr, vbCrLf)
            cabecalho.AppendFormat("Produto: {0} - {1}{2}", objPrdSrv.NumProd_psc, objPrdSrv.Descricao_psc, vbCrLf)
            cabecalho.AppendFormat("Usuário: {0}{1}", Login, vbCrLf)
            ' DateTime.Now is formatted with the current culture's default date and time pattern.
            cabecalho.AppendFormat("Data   : {0}{1}{2}", DateTime.Now, vbCrLf, vbCrLf)

            Return cabecalho.ToString

        Catch ex As Exception
            Throw
        End Try
    End Function

#Region "Métodos privados"

    ''' <summary>
    ''' Blocks owner deletion when at least one cost-division row exists for the same company,
    ''' product, personalization and person; with no rows Sucesso stays True.
    ''' </summary>
    Private Function ValidaExlusaoUnidadeProprietario(info As UnidadeProprietarioInfo) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim custasProprietarioDivisao As New CustasProprietarioDivisao

        Try
            resultado.Sucesso = True

            With custasProprietarioDivisao
                With .Query
                    ' The column list only limits what is fetched; the decision uses nothing but
                    ' whether any row came back.
                    .AddResultColumn(CustasProprietarioDivisao.ColumnNames.CapRepasse_cpd)
                    .AddResultColumn(CustasProprietarioDivisao.ColumnNames.CodPes_cpd)
                    .AddResultColumn(CustasProprietarioDivisao.ColumnNames.Complemento_cpd)
                    .AddResultColumn(CustasProprietarioDivisao.ColumnNames.DataCad_cpd)
                    .AddResultColumn(CustasProprietarioDivisao.ColumnNames.DataRepasse_cpd)
                    .AddResultColumn(CustasProprietarioDivisao.ColumnNames.Empresa_cpd)
                    .AddResultColumn(CustasProprietarioDivisao.ColumnNames.HistLancRec_cpd)
                    .AddResultColumn(CustasProprietarioDivisao.ColumnNames.NumPer_cpd)
                    .AddResultColumn(CustasProprietarioDivisao.ColumnNames.Num_cpd)
                    .AddResultColumn(CustasProprietarioDivisao.ColumnNames.PorcProprietario_cpd)
                    .AddResultColumn(CustasProprietarioDivisao.ColumnNames.PorcTaxaAdm_cpd)
                    .AddResultColumn(CustasProprietarioDivisao.ColumnNames.PossuiDiaRepasse_cpd)
                    .AddResultColumn(CustasProprietarioDivisao.ColumnNames.Prod_cpd)
                    .AddResultColumn(CustasProprietarioDivisao.ColumnNames.Status_cpd)
                    .AddResultColumn(CustasProprietarioDivisao.ColumnNames.TipoLanc_cpd)
                    .AddResultColumn(CustasProprietarioDivisao.ColumnNames.UsrCad_cpd)
                    .AddResultColumn(CustasProprietarioDivisao.ColumnNames.ValCPMF_cpd)
                    .AddResultColumn(CustasProprietarioDivisao.ColumnNames.ValCustas_cpd)
                    .AddResultColumn(CustasProprietarioDivisao.ColumnNames.ValImposto_cpd)
                    .AddResultColumn(CustasProprietarioDivisao.ColumnNames.ValTxAdm_cpd)
                End With

                .Where.Empresa_cpd.Value = info.Empresa_unp
                .Where.Prod_cpd.Value = info.Prod_unp
                .Where.NumPer_cpd.Value = info.NumPer_unp
                .Where.CodPes_cpd.Value = info.CodPes_unp

                .Query.Load()

                ' EOF is False only when the recordset holds a row, which is the case that blocks
                ' the deletion.
                If (Not CType(.DefaultView, RecordsetClass).EOF) Then
                    resultado.Sucesso = False
                    ' The message names the person code, wrapped in double quotes.
                    resultado.Mensagem = "Não será possível excluir o proprietário """ & info.CodPes_unp & """, pois existe repasse previsto/pago/aberto."
                End If

                Return resultado
            End With

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Deletes cost-division rows by company, product and personalization only, so rows of every
    ''' person in that personalization go, not just the one in info.
    ''' </summary>
    Private Function ExcluirCustasProprietarioDivisao(info As UnidadeProprietarioInfo) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim custasProprietarioDivisao As New CustasProprietarioDivisao

        Try
            resultado.Sucesso = False
            With custasProprietarioDivisao
                .Where.Empresa_cpd.Value = info.Empresa_unp
                .Where.Prod_cpd.Value = info.Prod_unp
                .Where.NumPer_cpd.Value = info.NumPer_unp
                .Query.DeleteFromQuery()
            End With
            ' Reports success even when no row matched the filter.
            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
