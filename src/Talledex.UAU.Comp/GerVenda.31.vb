' Checks and applies a change to the maintenance date of one sale history entry, and checks the
' date of a new history entry. The checking functions return an empty string when they find no
' conflict and a Portuguese message otherwise. Each one loads rows through a repository object,
' using SQL text built by a companion ...SQL function, then walks the rows with DefaultView.EOF
' and MoveNext. AlterarDataCadastroParcelasCriadasNaRenegociacao collects UPDATE statements for
' the installments tied to a history entry and runs them as one batch.
' GravarComentarioAlteracaoDataHistorico stores the old and new dates as an internal comment and
' refreshes the sale's attachments.
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

Partial Public Class GerVenda
    Implements IDisposable

#Region "Alterar Data de manutenção do historico"

#Region "Validar a data da manutenção"

#Region "Validar Data Nova Maior Que Data Recebimento"

    ''' <summary>
    ''' Builds one line per receipt of an installment created by the given history entry whose
    ''' Data_Rec is earlier than dataNova. Each line has the form
    ''' "empresa-obra-venda-numHistorico-NumParc-NumParcGer-Tipo-[dd/MM/yyyy]." Returns an empty
    ''' string when no such receipt is found.
    ''' </summary>
    Private Function DataNovaMaiorQueDataRecebimento(ByVal empresa As Short, ByVal obra As String, ByVal venda As Integer, ByVal numHistorico As Integer, dataNova As DateTime) As String
        Try
            Using recebida As New Talledex.UAU.Repositorio.Recebidas
                ' When the load call returns False, execution skips to the final Return and the
                ' result is an empty string.
                If recebida.LoadFromSqlRepository(DataNovaMarioQueDataRecebimentoSQL(empresa, obra, venda, numHistorico, dataNova)) Then
                    Dim mensagem As New StringBuilder
                    While Not recebida.DefaultView.EOF
                        mensagem.AppendLine(String.Format("{0}-{1}-{2}-{3}-{4}-{5}-{6}-[{7:dd/MM/yyyy}].", empresa, obra, venda, numHistorico, recebida.NumParc_Rec, recebida.NumParcGer_Rec, recebida.Tipo_Rec, recebida.Data_Rec))
                        recebida.MoveNext()
                    End While

                    ' Any appended row makes the length far more than 1, so the headers are added
                    ' only when at least one receipt was listed. A load with no rows returns the
                    ' empty builder unchanged.
                    If mensagem.Length > 1 Then
                        ' The inserts run in reverse order at position 0, so the date sentence
                        ' ends up first, then the column header, then the receipt lines.
                        mensagem.Insert(0, String.Format("Empresa-obra-venda-numParc-numParcGer-tipoParc-Data recebimento{0}", vbCrLf))
                        mensagem.Insert(0, String.Format("A data nova do historico [{0:dd/MM/yyyy}] não pode ser maior que a data de recebimento das parcelas:{1}", dataNova, vbCrLf))
                    End If

                    Return mensagem.ToString()
                End If
            End Using

            Return ""
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Joins the installments created by the history entry to their receipts on all six key columns
    ''' and keeps receipts dated strictly before dataNova. Text values are embedded with single
    ''' quotes doubled, so an obra of O'B becomes 'O''B'. The date literal comes from
    ''' FormatarDataBD.
    ''' </summary>
    Private Function DataNovaMarioQueDataRecebimentoSQL(ByVal empresa As Short, ByVal obra As String, ByVal venda As Integer, ByVal numHistorico As Integer, dataNova As DateTime) As String
        Try
            Return String.Format("
SELECT Recebidas.Empresa_rec, Recebidas.Obra_Rec, Recebidas.NumVend_Rec, Recebidas.NumParc_Rec, Recebidas.NumParcGer_Rec, Recebidas.Tipo_Rec, ParcelasCriadasNaRenegociacao.NumVhist_pcr
	  , Recebidas.Data_Rec, Recebidas.DataCad_Rec
FROM   ParcelasCriadasNaRenegociacao 
INNER	JOIN Recebidas 
ON  Recebidas.Empresa_rec    = ParcelasCriadasNaRenegociacao.Empresa_pcr
AND Recebidas.Obra_Rec       = ParcelasCriadasNaRenegociacao.Obra_pcr
AND Recebidas.NumVend_Rec    = ParcelasCriadasNaRenegociacao.NumVend_pcr
AND Recebidas.NumParc_Rec    = ParcelasCriadasNaRenegociacao.NumParc_pcr
AND Recebidas.NumParcGer_Rec = ParcelasCriadasNaRenegociacao.NumParcGer_pcr
AND Recebidas.Tipo_Rec       = ParcelasCriadasNaRenegociacao.Tipo_pcr
WHERE  ParcelasCriadasNaRenegociacao.Empresa_pcr   = {0}
   AND ParcelasCriadasNaRenegociacao.Obra_pcr      ='{1}'
	AND ParcelasCriadasNaRenegociacao.NumVend_pcr  = {2}
	AND ParcelasCriadasNaRenegociacao.NumVhist_pcr = {3}
	AND Recebidas.Data_Rec < {4}
;", empresa, Replace(obra, "'", "''"), venda, numHistorico, FormatarDataBD(dataNova, False))
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Data do historico anterior é maior que a data nova "

    ''' <summary>
    ''' Compares dataNova with the history entries just before and just after numHistorico. It
    ''' returns the first violation found, or an empty string if there is none. The order of the
    ''' three checks decides which message wins when several apply.
    ''' </summary>
    Private Function HistoricoDeVendaExistemAnteDaNovaData(ByVal empresa As Short, ByVal obra As String, ByVal venda As Integer, ByVal numHistorico As Integer, dataNova As DateTime) As String
        Try
            Using historico = New Repositorio.VendaHist()
                If historico.LoadFromSqlRepository(HistoricoDeVendaExistemAnteDaNovaDataSQL(empresa, obra, venda, numHistorico)) Then
                    While Not historico.DefaultView.EOF
                        ' The sale date stored on either neighbouring row sets a floor: the new
                        ' date may not fall before it.
                        If dataNova < historico.DataVen_vhist Then
                            Return String.Format("A nova data [{0:dd/MM/yyyy}] não pode ser menor que a data da venda [{1:dd/MM/yyyy}]", dataNova, historico.DataVen_vhist)
                        End If

                        ' The previous entry (numHistorico - 1) must not have a maintenance date
                        ' later than dataNova. Equal dates pass.
                        If historico.Num_vhist < numHistorico Then
                            If dataNova < historico.DataMnt_vhist Then
                                Return String.Format("A nova data do histórico [{0}]-[{1:dd/MM/yyyy}] não pode ser menor que a data do histórico anterior [{2}]-[{3:dd/MM/yyyy}]!", numHistorico, dataNova, historico.Num_vhist, historico.DataMnt_vhist)
                            End If
                        End If

                        ' The next entry (numHistorico + 1) must not have a maintenance date
                        ' earlier than dataNova. Equal dates pass. For example, if entry 6 has
                        ' 10/03 and the new date is 11/03, this message is returned.
                        If numHistorico < historico.Num_vhist Then
                            If historico.DataMnt_vhist < dataNova Then
                                Return String.Format("A nova data do histórico [{0}]-[{1:dd/MM/yyyy}] não pode ser maior que a data do próximo histórico [{2}]-[{3:dd/MM/yyyy}]!", numHistorico, dataNova, historico.Num_vhist, historico.DataMnt_vhist)
                            End If
                        End If

                        historico.MoveNext()
                    End While
                End If
            End Using

            Return ""
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Selects only the two neighbours of numHistorico. For example, 5 yields IN (4, 6). The first
    ''' entry or the last entry therefore brings back a single row, or none.
    ''' </summary>
    Private Function HistoricoDeVendaExistemAnteDaNovaDataSQL(ByVal empresa As Short, ByVal obra As String, ByVal venda As Integer, ByVal numHistorico As Integer) As String
        Try
            Return String.Format("
SELECT VendaHist.Empresa_vhist, VendaHist.Obra_vhist, VendaHist.NumVend_vhist, VendaHist.Num_vhist, VendaHist.DataMnt_vhist, VendaHist.DataMnt_vhist, VendaHist.DataVen_vhist
FROM   VendaHist 
WHERE  VendaHist.Empresa_vhist = {0}
   AND VendaHist.Obra_vhist    ='{1}'
   AND VendaHist.NumVend_vhist = {2}
   AND VendaHist.Num_vhist    IN ({3}, {4})
;", empresa, Replace(obra, "'", "''"), venda, numHistorico - 1, numHistorico + 1)
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#End Region

#Region "Gravar comentário"

    ''' <summary>
    ''' Returns False without writing anything when either date string fails DateTime.TryParse. Both
    ''' strings are parsed with the current culture's rules.
    ''' </summary>
    Public Function GravarComentarioAlteracaoDataHistorico(ByVal empresa As Short, ByVal obra As String, ByVal numeroVenda As Integer, ByVal numeroHistorico As Integer, usuarioLogado As String, dataOriginal As String, dataNova As String) As Boolean
        Try
            Dim originalDiFerenteDaNova As New DateTime(1900, 1, 1)
            Dim dataConvertida As New DateTime(1900, 1, 1)
            If DateTime.TryParse(dataOriginal, originalDiFerenteDaNova) AndAlso DateTime.TryParse(dataNova, dataConvertida) Then
                Dim anexo As New GerAnexo
                Dim texto As String = String.Format("Histórico da venda número [{0}] teve a data de manutenção alterada de [{1:dd/MM/yyyy}] para [{2:dd/MM/yyyy}] ", numeroHistorico, originalDiFerenteDaNova, dataConvertida)
                ' The comment is filed under a group key such as "VENDAS 12-OBRA1", built from the
                ' sale number and obra. Now is used as its timestamp.
                anexo.InserirComentario(GerAnexo.TipoComentario.Interna, String.Concat("VENDAS ", CStr(numeroVenda), "-", obra), texto, Now, usuarioLogado, empresa, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
                ' Attachments are refreshed for both the sale and its received installments, after
                ' the comment has been inserted.
                AtualizarAnexosVendas(empresa, obra, numeroVenda, EnumAtualizarAnexo.Vendas, True)
                AtualizarAnexosVendas(empresa, obra, numeroVenda, EnumAtualizarAnexo.VendasRecebidas, True)
                Return True
            End If

            Return False
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Alterar Datas das Parcelas"

    ''' <summary>
    ''' Sets DataCad_Prc and DataCad_Rec to dataNova for every installment created by the history
    ''' entry. When an installment records an origin installment, that origin's dates are set too.
    ''' Returns False if dataNova does not parse or if any step throws, so database errors reach the
    ''' caller only as False.
    ''' </summary>
    Public Function AlterarDataCadastroParcelasCriadasNaRenegociacao(ByVal empresa As Short, ByVal obra As String, ByVal numeroVenda As Integer, ByVal numeroHistorico As Integer, dataNova As String) As Boolean
        Dim dataConvertida As DateTime
        If Not DateTime.TryParse(dataNova, dataConvertida) Then
            Return False
        End If

        Try

            Using parcelaCriada = New Repositorio.ParcelasCriadasNaRenegociacao
                If parcelaCriada.LoadFromSqlRepository(ParcelasCriadasNaRenegociacaoSQL(empresa, obra, numeroVenda, numeroHistorico)) Then
                    Dim sqlUpdate = New StringBuilder()
                    While Not parcelaCriada.DefaultView.EOF
                        ' Statements are only collected here. Nothing touches the database until
                        ' the single ExecuteSql call after the loop.
                        sqlUpdate.Append(ParcelasCriadasNaRenegociacaoNovaDataUPDATE(empresa, obra, numeroVenda, parcelaCriada.NumParc_pcr, parcelaCriada.NumParcGer_pcr, parcelaCriada.Tipo_pcr, dataConvertida))

                        ' Appending "" makes a null TipoOrigem_pcr read as an empty string. As a
                        ' result, the origin update is added only for rows that carry an origin
                        ' type.
                        If Not String.IsNullOrEmpty(CStr(parcelaCriada.DefaultView.Fields("TipoOrigem_pcr").Value & "")) Then
                            sqlUpdate.Append(ParcelasOrigemDasCriadasNaRenegociacaoNovaDataUPDATE(empresa, obra, numeroVenda, parcelaCriada.NumParcOrigem_pcr, parcelaCriada.NumParcGerOrigem_pcr, parcelaCriada.TipoOrigem_pcr, dataConvertida))
                        End If

                        parcelaCriada.MoveNext()
                    End While
                    ' The whole batch of semicolon-separated UPDATEs is sent in one call.
                    parcelaCriada.ExecuteSql(sqlUpdate.ToString())
                End If
            End Using

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Lists the installments created by one history entry, together with their origin installment
    ''' keys, for use by the update loop.
    ''' </summary>
    Private Function ParcelasCriadasNaRenegociacaoSQL(ByVal empresa As Short, ByVal obra As String, ByVal numeroVenda As Integer, ByVal numeroHistorico As Integer) As String
        Try
            Return String.Format("
                    SELECT ParcelasCriadasNaRenegociacao.Empresa_pcr, ParcelasCriadasNaRenegociacao.Obra_pcr, ParcelasCriadasNaRenegociacao.NumVend_pcr, ParcelasCriadasNaRenegociacao.NumVhist_pcr
                         , ParcelasCriadasNaRenegociacao.NumParc_pcr, ParcelasCriadasNaRenegociacao.NumParcGer_pcr, ParcelasCriadasNaRenegociacao.Tipo_pcr
                        , TipoOrigem_pcr, NumParcOrigem_pcr, NumParcGerOrigem_pcr
                    FROM   ParcelasCriadasNaRenegociacao 
                    WHERE  ParcelasCriadasNaRenegociacao.Empresa_pcr  = {0}
                       AND ParcelasCriadasNaRenegociacao.Obra_pcr     ='{1}'
                       AND ParcelasCriadasNaRenegociacao.NumVend_pcr  = {2}
                       AND ParcelasCriadasNaRenegociacao.NumVhist_pcr = {3}
                    ;", empresa, Replace(obra, "'", "''"), numeroVenda, numeroHistorico)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Produces two UPDATEs, one on ContasReceber and one on Recebidas, that set the registration
    ''' date for one installment key. Tipo is quoted with its single quotes doubled, the same as
    ''' obra.
    ''' </summary>
    Private Function ParcelasCriadasNaRenegociacaoNovaDataUPDATE(ByVal empresa As Short, ByVal obra As String, ByVal numeroVenda As Integer, ByVal numero As Integer, ByVal numeroGeral As Integer, ByVal tipo As String, dataNova As DateTime) As String
        Try
            Return String.Format("
                        UPDATE ContasReceber  SET  ContasReceber.DataCad_Prc = {0}
                        WHERE  ContasReceber.Empresa_Prc    = {1}
                           AND ContasReceber.Obra_Prc       ='{2}'
                           AND ContasReceber.NumVend_Prc    = {3}
                           AND ContasReceber.NumParc_Prc    = {4}
                           AND ContasReceber.NumParcGer_Prc = {5}
                           AND ContasReceber.Tipo_Prc       ='{6}'
                        ;
                        UPDATE Recebidas SET Recebidas.DataCad_Rec = {7}
                        WHERE  Recebidas.Empresa_Rec    = {8}
                           AND Recebidas.Obra_Rec       ='{9}'
                           AND Recebidas.NumVend_Rec    = {10}
                           AND Recebidas.NumParc_Rec    = {11}
                           AND Recebidas.NumParcGer_Rec = {12}
                           AND Recebidas.Tipo_Rec       ='{13}'
                        ;", FormatarDataBD(dataNova, False), empresa, Replace(obra, "'", "''"), numeroVenda, numero, numeroGeral, Replace(tipo, "'", "''"), FormatarDataBD(dataNova, False), empresa, Replace(obra, "'", "''"), numeroVenda, numero, numeroGeral, Replace(tipo, "'", "''"))
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the same statement pair as ParcelasCriadasNaRenegociacaoNovaDataUPDATE. It is called
    ''' with an origin installment's number, general number and type instead.
    ''' </summary>
    Private Function ParcelasOrigemDasCriadasNaRenegociacaoNovaDataUPDATE(ByVal empresa As Short, ByVal obra As String, ByVal numeroVenda As Integer, ByVal numero As Integer, ByVal numeroGeral As Integer, ByVal tipo As String, dataNova As DateTime) As String
        Try
            Return String.Format("
                        UPDATE ContasReceber  SET  ContasReceber.DataCad_Prc = {0}
                        WHERE  ContasReceber.Empresa_Prc    = {1}
                           AND ContasReceber.Obra_Prc       ='{2}'
                           AND ContasReceber.NumVend_Prc    = {3}
                           AND ContasReceber.NumParc_Prc    = {4}
                           AND ContasReceber.NumParcGer_Prc = {5}
                           AND ContasReceber.Tipo_Prc       ='{6}'
                        ;
                        UPDATE Recebidas SET Recebidas.DataCad_Rec = {7}
                        WHERE  Recebidas.Empresa_Rec    = {8}
                           AND Recebidas.Obra_Rec       ='{9}'
                           AND Recebidas.NumVend_Rec    = {10}
                           AND Recebidas.NumParc_Rec    = {11}
                           AND Recebidas.NumParcGer_Rec = {12}
                           AND Recebidas.Tipo_Rec       ='{13}'
                        ;", FormatarDataBD(dataNova, False), empresa, Replace(obra, "'", "''"), numeroVenda, numero, numeroGeral, Replace(tipo, "'", "''"), FormatarDataBD(dataNova, False), empresa, Replace(obra, "'", "''"), numeroVenda, numero, numeroGeral, Replace(tipo, "'", "''"))
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Alterar Criação Historico "

    ''' <summary>
    ''' Rejects a new history date that is earlier than the maintenance date of the sale's
    ''' highest-numbered history entry. An unparsable string returns its own message. An empty
    ''' string means the date passed, or that no history was loaded.
    ''' </summary>
    Public Function ValidarCriacaoHistorico(ByVal empresa As Short, ByVal obra As String, ByVal numeroVenda As Integer, ByVal dataNova As String) As String
        Try
            Dim data = New Date(1900, 1, 1)
            If Not DateTime.TryParse(dataNova, data) Then
                Return String.Format("Data inválida! [{0}]", dataNova)
            End If

            Using historico As New Repositorio.VendaHist
                If historico.LoadFromSqlRepository(BuscarUltimoHistoricoSQL(empresa, obra, numeroVenda)) Then
                    While Not historico.DefaultView.EOF
                        ' Equal dates are accepted. Only a strictly earlier date produces the
                        ' message.
                        If data < historico.DataMnt_vhist Then
                            Return String.Format("A data da manutenção [{0:dd/MM/yyyy}] não pode ser menor que [{1:dd/MM/yyyy}]! Empresa [{2}] Obra [{3}] Venda [{4}].", data, historico.DataMnt_vhist, empresa, obra, numeroVenda)
                        End If
                        historico.MoveNext()
                    End While
                End If
            End Using

            Return ""
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' TOP 1 combined with ORDER BY Num_vhist DESC returns only the latest history entry, so the
    ''' loop in ValidarCriacaoHistorico sees at most one row.
    ''' </summary>
    Private Function BuscarUltimoHistoricoSQL(ByVal empresa As Short, ByVal obra As String, ByVal numeroVenda As Integer) As String
        Try
            Return String.Format("
SELECT TOP 1 *
FROM VendaHist 
WHERE VendaHist.Empresa_vhist  = {0}
   AND VendaHist.Obra_vhist    = '{1}'
   AND VendaHist.NumVend_vhist = {2}
ORDER BY VendaHist.Num_vhist DESC
;", empresa, Replace(obra, "'", "''"), numeroVenda)
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#End Region

End Class
