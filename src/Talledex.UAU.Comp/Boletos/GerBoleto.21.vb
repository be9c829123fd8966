' Handles cleanup of boletos and their automatic-receipt records, plus a lookup of a parcel's
' receipt date. ExcluiBoleto is the entry point. For sales boletos it first runs a TaxaBoleto
' cleanup, limited to once per day through a day counter kept in ConfigGerais. It then finds
' boletos whose automatic-receipt rows all have a positive status and deletes their records in
' batches, using SQL that GerVenda or GerPropostaVenda supplies. ExcluirBoletosSemArqRemessa
' separately removes every row tied to each given boleto number and bank, across nine tables, with
' the boleto row itself deleted last.
Imports System.Text
Imports Talledex.UAU.Infra.Log.DTO
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Infra.Log
Imports Talledex.UAU.Comp.DTOs
Imports Talledex.UAU.Comp.Enumeradores
Imports Talledex.UAU.Comp.Boletos.EnumeradoresBoleto
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp.Performance.Services
Imports Talledex.UAU.Comp.Models
Imports UAUADODB

Namespace Boletos
Partial Public Class GerBoleto

#Region " PropertyGrid "

#End Region

    ''' <summary>
    ''' Returns the receipt date of one sales parcel, identified by company, work, sale, parcel,
    ''' generated parcel and type, as dd/MM/yyyy text; falls back to today's date when no Recebidas
    ''' row matches.
    ''' </summary>
    Private Function DataRecebimentoParcela(ByVal empresa As Int16, ByVal obra As String, ByVal venda As Integer, ByVal parcela As Integer, ByVal parcelaGer As Integer, ByVal tipo As String) As String
        Dim Recebidas As New Repositorio.Recebidas
        Try
            ' TOP 1 keeps only the first matching row if the key matches more than one receipt, so
            ' the result is a single date.
            Recebidas.Query.AddResultExpression(" SELECT TOP 1 Data_Rec ")
            Recebidas.Where.Empresa_rec.Value = empresa
            Recebidas.Where.Obra_Rec.Value = obra
            Recebidas.Where.NumVend_Rec.Value = venda
            Recebidas.Where.NumParc_Rec.Value = parcela
            Recebidas.Where.NumParcGer_Rec.Value = parcelaGer
            Recebidas.Where.Tipo_Rec.Value = tipo
            Recebidas.Query.Load()
            If Recebidas.DefaultView.EOF Then
                DataRecebimentoParcela = Now.ToString("dd/MM/yyyy")
                Exit Function
            Else
                ' CDate converts the field value, then it is formatted in the same dd/MM/yyyy
                ' pattern as the fallback, so callers always get the same text shape.
                DataRecebimentoParcela = CDate(Recebidas.DefaultView.Fields("Data_Rec").Value).ToString("dd/MM/yyyy")
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Proposal counterpart of DataRecebimentoParcela: it reads Data_Ppr from
    ''' PropostaParcelaRecebida by proposal, parcel, generated parcel and type, and returns today's
    ''' date when nothing is found.
    ''' </summary>
    Private Function DataRecebimentoParcelaProposta(ByVal proposta As Int32, ByVal parcela As Integer, ByVal parcelaGer As Integer, ByVal tipo As String) As String
        Dim PropostaParcelaRecebida As New Repositorio.PropostaParcelaRecebida
        Try
            PropostaParcelaRecebida.Query.AddResultExpression(" SELECT TOP 1 Data_Ppr ")
            PropostaParcelaRecebida.Where.NumProp_ppr.Value = proposta
            PropostaParcelaRecebida.Where.NumParc_ppr.Value = parcela
            PropostaParcelaRecebida.Where.NumParcGer_ppr.Value = parcelaGer
            PropostaParcelaRecebida.Where.Tipo_ppr.Value = tipo
            PropostaParcelaRecebida.Query.Load()
            If PropostaParcelaRecebida.DefaultView.EOF Then
                DataRecebimentoParcelaProposta = Now.ToString("dd/MM/yyyy")
                Exit Function
            Else
                DataRecebimentoParcelaProposta = CDate(PropostaParcelaRecebida.DefaultView.Fields("Data_Ppr").Value).ToString("dd/MM/yyyy")
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The order matters: the TaxaBoleto cleanup, only for sales boletos and at most once per day,
    ''' runs before the automatic-receipt records are removed, and the message-detail and
    ''' unlinked-record steps run after them.
    ''' </summary>
    Public Sub ExcluiBoleto(usuarioLogado As String, ByVal tipoBoleto As EnumeradoresBoleto.TipoBoleto)
        Try
            If tipoBoleto = EnumeradoresBoleto.TipoBoleto.Venda Then
                ' ExcluirTaxaBoletoSemVinculoComParcelas deletes TaxaBoleto rows whose parcel no
                ' longer exists. ExcluirVinculosTaxaBoletoParaRecebAutoExcluido then clears the
                ' bank and boleto number on rows that have no receipt and no automatic-receipt
                ' match.
                If ControlarExclusaoBoletos() Then
                    ExcluirTaxaBoletoSemVinculoComParcelas()
                    ExcluirVinculosTaxaBoletoParaRecebAutoExcluido()
                End If
            End If

            AtualizarBoletosRecebidos(usuarioLogado, tipoBoleto)
            ApagarMsgDetBol(tipoBoleto)
            ApagarRegSemVinc(tipoBoleto)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Acts as a once-per-day gate. ConfigGerais stores the number of days since 1 Jan 1900, and
    ''' the function returns True only when that stored value is below today's count, writing
    ''' today's count back in the same call. Example: if the stored value is 45000 and today is day
    ''' 45001, it updates to 45001 and returns True; a second call that day returns False.
    ''' </summary>
    Private Function ControlarExclusaoBoletos() As Boolean
        Try
            Dim configGerais As New Repositorio.ConfigGerais
            Dim dataCfg As Int64
            Dim Item As String = "DataExcluiuTaxaBoletoSemVinculo"
            Dim Configuracao As String = "ConfigBoleto"
            ' The lookup filters on Configuracao_cfg only, while the UPDATE below also matches
            ' Item_cfg.
            configGerais.CarregarConsulta($"SELECT * FROM   ConfigGerais WHERE  configuracao_cfg = '{Item}';")
            If configGerais.DefaultView.EOF Then
                ' The first call ever creates the row with today's day count and returns True, so
                ' the cleanup runs immediately.
                configGerais.ExecuteSql($"INSERT INTO ConfigGerais (Item_cfg, Configuracao_cfg, Valor_cfg) VALUES ( '{Configuracao}', '{Item}', '{DateDiff(DateInterval.Day, New Date(1900, 1, 1), Date.Now)}');")
                Return True
            End If
            dataCfg = MetodosGerais.Dbl(configGerais.GetInfoData.Valor_cfg)
            ' dataCfg is overwritten with today's day count, so the comparison below is between
            ' the stored Valor_cfg and today.
            dataCfg = DateDiff(DateInterval.Day, New Date(1900, 1, 1), Date.Now)
            If configGerais.GetInfoData.Valor_cfg < dataCfg Then
                configGerais.ExecuteSql($"
UPDATE ConfigGerais
SET    ConfigGerais.Valor_cfg = '{dataCfg}'
WHERE  ConfigGerais.Item_cfg  = '{Configuracao}'
   AND ConfigGerais.Configuracao_cfg = '{Item}';")
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ' Any failure while reading or writing the setting returns True, so the cleanup still
            ' runs rather than being skipped.
            Return True
        End Try
    End Function

    ''' <summary>
    ''' For each boleto in the list, deletes the rows keyed by its number and bank from nine tables,
    ''' one statement at a time, with the boleto table last. An empty list does nothing. If a
    ''' statement fails, the exception propagates: deletes already run stay applied and the
    ''' remaining boletos are not processed.
    ''' </summary>
    Public Sub ExcluirBoletosSemArqRemessa(boletos As DTOListaBoletos)
        Dim itensVenda As New Repositorio.ItensVenda
        Dim strSql As New StringBuilder
        Try
            For Each itemBoleto As DTOBoleto In boletos.ListBoletos
                strSql.Clear()
                With strSql
                    .AppendLine("DELETE FROM BoletoConfirmadoHistOcorr ")
                    ' NumBoleto and Banco are concatenated without quotes, so each must render as
                    ' a plain numeric literal for the statement to be valid SQL.
                    .AppendLine("WHERE SeuNum_bcho = " & itemBoleto.NumBoleto)
                    .AppendLine("AND Banco_bcho = " & itemBoleto.Banco)
                End With
                itensVenda.ExecuteSql(strSql.ToString)
                strSql.Clear()
                With strSql
                    .AppendLine("DELETE FROM BoletoConfirmadoSplit ")
                    .AppendLine("WHERE SeuNum_bcs = " & itemBoleto.NumBoleto)
                    .AppendLine("AND Banco_bcs = " & itemBoleto.Banco)
                End With
                itensVenda.ExecuteSql(strSql.ToString)
                strSql.Clear()
                With strSql
                    .AppendLine("DELETE FROM PropostaRecebAutoConfirmado ")
                    .AppendLine("WHERE SeuNum_rea = " & itemBoleto.NumBoleto)
                    .AppendLine("AND Banco_rea = " & itemBoleto.Banco)
                End With
                itensVenda.ExecuteSql(strSql.ToString)
                strSql.Clear()
                With strSql
                    .AppendLine("DELETE FROM RecebAutoConfirmado ")
                    .AppendLine("WHERE SeuNum_Rea = " & itemBoleto.NumBoleto)
                    .AppendLine("AND Banco_Rea = " & itemBoleto.Banco)
                End With
                itensVenda.ExecuteSql(strSql.ToString)
                strSql.Clear()
                With strSql
                    .AppendLine("DELETE FROM BoletoConfirmado ")
                    .AppendLine("WHERE SeuNum_Bol = " & itemBoleto.NumBoleto)
                    .AppendLine("AND Banco_Bol = " & itemBoleto.Banco)
                End With
                itensVenda.ExecuteSql(strSql.ToString)
                strSql.Clear()
                With strSql
                    .AppendLine("DELETE FROM BoletoMensagemDetalhe ")
                    .AppendLine("WHERE SeuNumBol_bmd = " & itemBoleto.NumBoleto)
                    .AppendLine("AND BancoBol_bmd = " & itemBoleto.Banco)
                End With
                itensVenda.ExecuteSql(strSql.ToString)
                strSql.Clear()
                With strSql
                    .AppendLine("DELETE FROM PropostaRecebAuto ")
                    .AppendLine("WHERE SeuNum_rea = " & itemBoleto.NumBoleto)
                    .AppendLine("AND Banco_rea = " & itemBoleto.Banco)
                End With
                itensVenda.ExecuteSql(strSql.ToString)
                strSql.Clear()
                With strSql
                    .AppendLine("DELETE FROM RecebAuto ")
                    .AppendLine("WHERE SeuNum_rea = " & itemBoleto.NumBoleto)
                    .AppendLine("AND Banco_rea = " & itemBoleto.Banco)
                End With
                itensVenda.ExecuteSql(strSql.ToString)
                strSql.Clear()
                With strSql
                    ' The boleto row is removed only after every history, split, confirmation,
                    ' message and automatic-receipt row with the same number and bank.
                    .AppendLine("DELETE FROM boleto ")
                    .AppendLine("WHERE SeuNum_Bol = " & itemBoleto.NumBoleto)
                    .AppendLine("AND Banco_Bol = " & itemBoleto.Banco)
                End With
                itensVenda.ExecuteSql(strSql.ToString)
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Sets the bank and boleto number to NULL on TaxaBoleto rows that still carry a bank but have
    ''' no Recebidas row for their parcel and no RecebAuto row for their bank, number and parcel.
    ''' The fee row is kept and only loses its boleto link.
    ''' </summary>
    Private Sub ExcluirVinculosTaxaBoletoParaRecebAutoExcluido()
        Try
            Dim strExclusao As New System.Text.StringBuilder
            Dim tabelaTaxaBoleto As New Repositorio.TaxaBoleto
            With strExclusao
                .Append(" UPDATE TaxaBoleto SET TaxaBoleto.Banco_Txb = NULL, TaxaBoleto.SeuNum_Txb = NULL  ")
                .Append(" FROM   TaxaBoleto ")
                .Append(" LEFT JOIN Recebidas ")
                .Append("    ON  TaxaBoleto.Empresa_Txb       = Recebidas.Empresa_rec ")
                .Append("    AND TaxaBoleto.ObraVen_Txb       = Recebidas.Obra_Rec ")
                .Append("    AND TaxaBoleto.NumVen_Txb        = Recebidas.NumVend_Rec ")
                .Append("    AND TaxaBoleto.NumParcPrc_Txb    = Recebidas.NumParc_Rec ")
                .Append("    AND TaxaBoleto.NumParcGerPrc_Txb = Recebidas.NumParcGer_Rec ")
                .Append("    AND TaxaBoleto.TipoPrc_Txb       = Recebidas.Tipo_Rec ")
                .Append(" LEFT JOIN RecebAuto ")
                .Append("    ON  TaxaBoleto.Banco_Txb         = RecebAuto.Banco_Rea ")
                .Append("    AND TaxaBoleto.SeuNum_Txb        = RecebAuto.SeuNum_Rea ")
                .Append("    AND TaxaBoleto.Empresa_Txb       = RecebAuto.Empresa_rea ")
                .Append("    AND TaxaBoleto.ObraVen_Txb       = RecebAuto.ObraPrc_Rea ")
                .Append("    AND TaxaBoleto.NumParcPrc_Txb    = RecebAuto.NumParcPrc_Rea ")
                .Append("    AND TaxaBoleto.NumParcGerPrc_Txb = RecebAuto.NumParcGerPrc_Rea ")
                .Append("    AND TaxaBoleto.TipoPrc_Txb       = RecebAuto.TipoPrc_Rea ")
                ' The LEFT JOINs plus IS NULL checks select the rows with no match in either
                ' table. Banco_Txb IS NOT NULL limits the update to rows that still have a link.
                .Append(" WHERE  RecebAuto.Banco_Rea   IS NULL ")
                .Append("    AND Recebidas.Empresa_rec IS NULL ")
                .Append("    AND TaxaBoleto.Banco_Txb  IS NOT NULL ;")
            End With
            tabelaTaxaBoleto.ExecuteSql(strExclusao.ToString)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes TaxaBoleto rows whose parcel key matches neither an open parcel in ContasReceber nor
    ''' a received parcel in Recebidas.
    ''' </summary>
    Private Sub ExcluirTaxaBoletoSemVinculoComParcelas()
        Try
            Dim strExclusao As New System.Text.StringBuilder
            Dim tabelaTaxaBoleto As New Repositorio.TaxaBoleto
            With strExclusao
                .Append(" DELETE	FROM TaxaBoleto ")
                .Append(" FROM TaxaBoleto ")
                ' UNION merges open and received parcels into one key set, so a fee survives if
                ' its parcel exists in either table.
                .Append(" LEFT JOIN (SELECT ContasReceber.Empresa_prc, ContasReceber.Obra_Prc, ContasReceber.NumVend_prc, ContasReceber.NumParc_Prc, ContasReceber.NumParcGer_Prc, ContasReceber.Tipo_Prc ")
                .Append("            FROM ContasReceber ")
                .Append("            UNION  ")
                .Append("            SELECT Recebidas.Empresa_rec, Recebidas.Obra_Rec, Recebidas.NumVend_Rec, Recebidas.NumParc_Rec, Recebidas.NumParcGer_Rec, Recebidas.Tipo_Rec ")
                .Append("            FROM Recebidas	        ")
                .Append(" 	      ) AS  ContasReceber ")
                .Append("    ON  TaxaBoleto.Empresa_Txb       = ContasReceber.Empresa_prc ")
                .Append("    AND TaxaBoleto.ObraVen_Txb       = ContasReceber.Obra_Prc ")
                .Append("    AND TaxaBoleto.NumVen_Txb        = ContasReceber.NumVend_prc ")
                .Append("    AND TaxaBoleto.NumParcPrc_Txb    = ContasReceber.NumParc_Prc ")
                .Append("    AND TaxaBoleto.NumParcGerPrc_Txb = ContasReceber.NumParcGer_Prc ")
                .Append("    AND TaxaBoleto.TipoPrc_Txb       = ContasReceber.Tipo_Prc ")
                ' Rows with a NULL Empresa_Txb are never deleted, because the company is the join
                ' column tested here.
                .Append(" WHERE  ContasReceber.Empresa_prc IS NULL ")
                .Append("    AND TaxaBoleto.Empresa_Txb    IS NOT NULL ;")
            End With
            tabelaTaxaBoleto.ExecuteSql(strExclusao.ToString)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Runs the Venda branch, the Proposta branch, or both, and each branch loads the boletos
    ''' eligible for deletion. For each eligible boleto it appends the deletion SQL built by
    ''' GerVenda or GerPropostaVenda to a shared buffer, and executes the buffer every 500 boletos.
    ''' </summary>
    Private Sub AtualizarBoletosRecebidos(usuarioLogado As String, ByVal tipoBoleto As EnumeradoresBoleto.TipoBoleto)
        Dim VendaBoleto As GerVenda = New GerVenda
        Dim PropostaVendaBoleto As GerPropostaVenda = New GerPropostaVenda
        Dim RegAutoBol As Recordset = New Recordset
        Dim scriptSql As String
        Dim strSql As New StringBuilder
        Dim i As Int16 = 0
        ' Batch size. Example: 1201 eligible boletos run as batches of 500, 500 and then 201 after
        ' the loop.
        Dim QtdParcelas As Int16 = 500
        Dim boleto As New Repositorio.Boleto
        Try

            If IsNothing(tipoBoleto) OrElse tipoBoleto = EnumeradoresBoleto.TipoBoleto.Venda Then
                RegAutoBol = New Recordset
                RegAutoBol = BuscarRegBolVenda()
                Dim Agora As DateTime
                Dim DataHoraReceb As Date
                Agora = DateTime.Now
                DataHoraReceb = Agora.Date

                i = 0
                Do While Not RegAutoBol.EOF
                    ' The WHERE fragment places the boleto's bank and number unquoted, so both
                    ' fields must be numeric values.
                    scriptSql = " WHERE  Banco_Rea  = " & RegAutoBol.Fields("Banco_Rea").Value & vbCrLf &
                                "    AND SeuNum_Rea = " & RegAutoBol.Fields("SeuNum_Rea").Value

                    strSql.Append(VendaBoleto.ExcluiRegRecebAutoSql(scriptSql))
                    i += 1
                    ' When the counter reaches QtdParcelas, it resets and the buffer is executed
                    ' and cleared, which limits the size of each SQL batch.
                    If i = QtdParcelas Then
                        i = 0
                        boleto.ExecuteSql(strSql.ToString)
                        strSql.Clear()
                    End If
                    RegAutoBol.MoveNext()

                Loop
                ' Flushes the last partial batch. Without this step, any remainder under 500 would
                ' never be executed.
                If strSql.Length > 0 Then
                    boleto.ExecuteSql(strSql.ToString)
                End If
            End If

            ' Same batching as the sales branch, but it uses proposal automatic receipts and
            ' GerPropostaVenda's deletion SQL.
            If IsNothing(tipoBoleto) OrElse tipoBoleto = EnumeradoresBoleto.TipoBoleto.Proposta Then
                RegAutoBol = New Recordset
                RegAutoBol = BuscarRegBolPropostaAgrup()
                Dim Agora As DateTime
                Dim DataHoraReceb As Date
                Agora = DateTime.Now
                DataHoraReceb = Agora.Date

                i = 0
                Do While Not RegAutoBol.EOF
                    scriptSql = " WHERE  Banco_Rea  = " & RegAutoBol.Fields("Banco_Rea").Value & vbCrLf &
                                "    AND SeuNum_Rea = " & RegAutoBol.Fields("SeuNum_Rea").Value

                    strSql.Append(PropostaVendaBoleto.ExcluiRegPropostaRecebAutoSql(scriptSql))
                    i += 1
                    If i = QtdParcelas Then
                        i = 0
                        boleto.ExecuteSql(strSql.ToString)
                        strSql.Clear()
                    End If
                    RegAutoBol.MoveNext()

                Loop
                If strSql.Length > 0 Then
                    boleto.ExecuteSql(strSql.ToString)
                End If
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Loads the bank and boleto-number pairs from RecebAuto that BuscarBoletosQuePodemSerExcluidos
    ''' selects.
    ''' </summary>
    Public Function BuscarRegBolVenda() As Recordset
        Try
            Dim Fixo As New Repositorio.RecebAuto
            Dim strSqlBoletosPossiveis As String
            strSqlBoletosPossiveis = BuscarBoletosQuePodemSerExcluidos("RecebAuto")
            Return Fixo.LoadSqlRecordset(strSqlBoletosPossiveis)

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Same selection as BuscarBoletosQuePodemSerExcluidos, written inline for PropostaRecebAuto.
    ''' </summary>
    Public Function BuscarRegBolPropostaAgrup() As Recordset
        Try
            Dim boleto As New Repositorio.Boleto
            Dim sSqlTroca As New System.Text.StringBuilder
            Dim RegistroAutomatico As New Recordset
            With sSqlTroca
                .Append(" SELECT Recebidas.Banco_rea, Recebidas.SeuNum_rea ")
                .Append(" FROM   (SELECT Banco_rea, SeuNum_rea, COUNT(Agrupado_Rea) AS qtd ")
                .Append("         FROM   PropostaRecebAuto ")
                .Append("         WHERE  Status_rea > 0 ")
                .Append("         GROUP BY Banco_rea, SeuNum_rea ")
                .Append("        )  AS Recebidas ")
                .Append(" INNER JOIN (SELECT Banco_rea , SeuNum_rea , COUNT(Agrupado_Rea) AS qtd ")
                .Append("             FROM   PropostaRecebAuto ")
                .Append("             GROUP BY Banco_rea, SeuNum_rea ")
                .Append("            ) AS Total ")
                .Append("    ON  Total.Banco_rea  = Recebidas.Banco_rea ")
                .Append("    AND Total.SeuNum_rea = Recebidas.SeuNum_rea ")
                .Append("    AND Total.qtd        = Recebidas.qtd ")

            End With
            Return boleto.LoadSqlRecordset(sSqlTroca.ToString)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the query for boletos whose automatic-receipt rows all have Status_rea &gt; 0. The
    ''' positive-status count per bank and number must equal the total count. The table name is
    ''' inserted as text, so the table passed in must have the Banco_rea, SeuNum_rea, Agrupado_Rea
    ''' and Status_rea columns.
    ''' </summary>
    Private Function BuscarBoletosQuePodemSerExcluidos(tabela As String) As String
        Try
            Dim sSqlTroca As New System.Text.StringBuilder
            With sSqlTroca
                ' Example: a boleto with three rows and statuses 1, 2, 1 gives counts 3 and 3 and
                ' is selected; with statuses 1, 0, 1 the counts are 2 and 3, so it is left out.
                ' COUNT(Agrupado_Rea) skips rows where Agrupado_Rea is NULL, and a boleto with no
                ' positive-status rows never appears in the first subquery.
                .Append(" SELECT Recebidas.Banco_rea, Recebidas.SeuNum_rea ")
                .Append(" FROM   (SELECT Banco_rea, SeuNum_rea, COUNT(Agrupado_Rea) AS qtd ")
                .Append($"         FROM   {tabela} ")
                .Append("         WHERE  Status_rea > 0 ")
                .Append("         GROUP BY Banco_rea, SeuNum_rea ")
                .Append("        )  AS Recebidas ")
                .Append(" INNER JOIN (SELECT Banco_rea , SeuNum_rea , COUNT(Agrupado_Rea) AS qtd ")
                .Append($"             FROM   {tabela} ")
                .Append("             GROUP BY Banco_rea, SeuNum_rea ")
                .Append("            ) AS Total ")
                .Append("    ON  Total.Banco_rea  = Recebidas.Banco_rea ")
                .Append("    AND Total.SeuNum_rea = Recebidas.SeuNum_rea ")
                .Append("    AND Total.qtd        = Recebidas.qtd ")
            End With
            Return sSqlTroca.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class

End Namespace
