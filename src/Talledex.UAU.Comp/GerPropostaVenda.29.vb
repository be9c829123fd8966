' Loads the child records of one sales proposal from several tables, with one private loader per
' table. Each loader runs a SELECT filtered by the proposal number through PropostaVenda.ToList
' and copies the typed rows into a collection object with AddNew. Each loader returns Nothing
' instead of an empty collection when its table has no rows for that proposal, so callers must
' test for Nothing. The public members work differently: one applies optional overrides to a
' loaded proposal, one checks selected installment keys against a proposal's installments and
' reports the missing ones, one loads received installments, and one looks up a prospect's name.
Imports System.Text
Imports Talledex.UAU.Repositorio

Partial Public Class GerPropostaVenda

    ''' <summary>
    ''' Returns the commission installment rows of one proposal wrapped in a
    ''' PropostaComissaoParcelamento, or Nothing when there are none.
    ''' </summary>
    Private Function retornaPropostaComissaoParcelamento(numProposta As Integer) As PropostaComissaoParcelamento
        Dim retorno As New PropostaComissaoParcelamento
        Dim lista As New List(Of PropostaComissaoParcelamentoInfo)
        Dim oPropostaVenda As New PropostaVenda
        Dim sql As String
        Try
            ' The integer is formatted into an IN clause holding a single value, so the query
            ' matches the rows of that one proposal only.
            sql = String.Format("SELECT * FROM PropostaComissaoParcelamento WHERE NumProp_pcp IN ({0})", numProposta)
            lista = oPropostaVenda.ToList(Of PropostaComissaoParcelamentoInfo)(sql)
            ' With no rows, retorno becomes Nothing and the loop below has nothing to iterate, so
            ' Nothing is returned; with rows, each one is appended in the order ToList yields
            ' them.
            If lista.Count = 0 Then
                retorno = Nothing
            End If
            For Each item In lista
                retorno.AddNew(item)
            Next
            Return retorno
        Catch ex As Exception
            ' Throw without an argument rethrows the same exception with its original stack trace;
            ' the Catch adds no handling of its own.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same shape as the loader above, for PropostaModeloParc filtered on NumProp_pmp.
    ''' </summary>
    Private Function retornaPropostaModeloParc(numProposta As Integer) As PropostaModeloParc
        Dim retorno As New PropostaModeloParc
        Dim lista As New List(Of PropostaModeloParcInfo)
        Dim oPropostaVenda As New PropostaVenda
        Dim sql As String
        Try
            sql = String.Format("SELECT * FROM PropostaModeloParc WHERE NumProp_pmp IN ({0})", numProposta)
            lista = oPropostaVenda.ToList(Of PropostaModeloParcInfo)(sql)
            If lista.Count = 0 Then
                retorno = Nothing
            End If
            For Each item In lista
                retorno.AddNew(item)
            Next
            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function retornaPropostaLogParc(numProposta As Integer) As PropostaLogParc
        Dim retorno As New PropostaLogParc
        Dim lista As New List(Of PropostaLogParcInfo)
        Dim oPropostaVenda As New PropostaVenda
        Dim sql As String
        Try
            sql = String.Format("SELECT * FROM PropostaLogParc WHERE NumProp_plp IN ({0})", numProposta)
            lista = oPropostaVenda.ToList(Of PropostaLogParcInfo)(sql)
            If lista.Count = 0 Then
                retorno = Nothing
            End If
            For Each item In lista
                retorno.AddNew(item)
            Next
            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function retornaPropostaPlanoIndexador(numProposta As Integer) As PropostaPlanoIndexador
        Dim retorno As New PropostaPlanoIndexador
        Dim lista As New List(Of PropostaPlanoIndexadorInfo)
        Dim oPropostaVenda As New PropostaVenda
        Dim sql As String
        Try
            sql = String.Format("SELECT * FROM PropostaPlanoIndexador WHERE NumProp_ppi IN ({0})", numProposta)
            lista = oPropostaVenda.ToList(Of PropostaPlanoIndexadorInfo)(sql)
            If lista.Count = 0 Then
                retorno = Nothing
            End If
            For Each item In lista
                retorno.AddNew(item)
            Next
            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function retornaPropostaCustasRetencao(numProposta As Integer) As PropostaCustasRetencao
        Dim retorno As New PropostaCustasRetencao
        Dim lista As New List(Of PropostaCustasRetencaoInfo)
        Dim oPropostaVenda As New PropostaVenda
        Dim sql As String
        Try
            ' Unlike most loaders here, the filter column is NumPropPven_pcr rather than a
            ' NumProp_ column.
            sql = String.Format("SELECT * FROM PropostaCustasRetencao WHERE NumPropPven_pcr IN ({0})", numProposta)
            lista = oPropostaVenda.ToList(Of PropostaCustasRetencaoInfo)(sql)
            If lista.Count = 0 Then
                retorno = Nothing
            End If
            For Each item In lista
                retorno.AddNew(item)
            Next
            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function retornaPropostaCustasRetencaoParcela(numProposta As Integer) As PropostaCustasRetencaoParcela
        Dim retorno As New PropostaCustasRetencaoParcela
        Dim lista As New List(Of PropostaCustasRetencaoParcelaInfo)
        Dim oPropostaVenda As New PropostaVenda
        Dim sql As String
        Try
            ' The proposal number is matched against NumPropPcr_pcrp, the column this parcel table
            ' uses for the proposal.
            sql = String.Format("SELECT * FROM PropostaCustasRetencaoParcela WHERE NumPropPcr_pcrp IN ({0})", numProposta)
            lista = oPropostaVenda.ToList(Of PropostaCustasRetencaoParcelaInfo)(sql)
            If lista.Count = 0 Then
                retorno = Nothing
            End If
            For Each item In lista
                retorno.AddNew(item)
            Next
            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function retornaPropostaCAP(numProposta As Integer) As PropostaCAP
        Dim retorno As New PropostaCAP
        Dim lista As New List(Of PropostaCAPInfo)
        Dim oPropostaVenda As New PropostaVenda
        Dim sql As String
        Try
            sql = String.Format("SELECT * FROM PropostaCAP WHERE NumProp_pcap IN ({0})", numProposta)
            lista = oPropostaVenda.ToList(Of PropostaCAPInfo)(sql)
            If lista.Count = 0 Then
                retorno = Nothing
            End If
            For Each item In lista
                retorno.AddNew(item)
            Next
            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function retornaPropostaVendaSeguro(numProposta As Integer) As PropostaVendaSeguro
        Dim retorno As New PropostaVendaSeguro
        Dim lista As New List(Of PropostaVendaSeguroInfo)
        Dim oPropostaVenda As New PropostaVenda
        Dim sql As String
        Try
            sql = String.Format("SELECT * FROM PropostaVendaSeguro WHERE NumProp_pvseg IN ({0})", numProposta)
            lista = oPropostaVenda.ToList(Of PropostaVendaSeguroInfo)(sql)
            If lista.Count = 0 Then
                retorno = Nothing
            End If
            For Each item In lista
                retorno.AddNew(item)
            Next
            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function retornaPropostaParcela(numProposta As Integer) As PropostaParcela
        Dim retorno As New PropostaParcela
        Dim lista As New List(Of PropostaParcelaInfo)
        Dim oPropostaVenda As New PropostaVenda
        Dim sql As String
        Try
            ' Loads the proposal's installment rows filtered on NumProp_ppar; as with the other
            ' loaders, Nothing means the proposal has no rows in this table.
            sql = String.Format("SELECT * FROM PropostaParcela WHERE NumProp_ppar IN ({0})", numProposta)
            lista = oPropostaVenda.ToList(Of PropostaParcelaInfo)(sql)
            If lista.Count = 0 Then
                retorno = Nothing
            End If
            For Each item In lista
                retorno.AddNew(item)
            Next
            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function retornaPropostaShopping(numProposta As Integer) As PropostaShopping
        Dim retorno As New PropostaShopping
        Dim lista As New List(Of PropostaShoppingInfo)
        Dim oPropostaVenda As New PropostaVenda
        Dim sql As String
        Try
            sql = String.Format("SELECT * FROM PropostaShopping WHERE NumProp_psh IN ({0})", numProposta)
            lista = oPropostaVenda.ToList(Of PropostaShoppingInfo)(sql)
            If lista.Count = 0 Then
                retorno = Nothing
            End If
            For Each item In lista
                retorno.AddNew(item)
            Next
            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    'Adapter Proposta por ProcessaProposta
    Public Function ConverterRequestParaProposta(numProposta As Integer,
                                       Optional acrescimo As Double? = Nothing,
                                       Optional desconto As Double? = Nothing,
                                       Optional termoReserva As Byte? = Nothing) As PropostaVendaInfo
        Dim oPropostaVendaInfo As New PropostaVendaInfo
        oPropostaVendaInfo = RetornaInfoPropostaDeVenda(numProposta)
        ' Each optional argument overrides only its own field when a value is passed, and an
        ' omitted argument keeps the value loaded by RetornaInfoPropostaDeVenda. Example:
        ' acrescimo 50 with no desconto sets Acrescimo_pven to 50 and keeps the loaded
        ' Desconto_pven.
        If acrescimo.HasValue Then oPropostaVendaInfo.Acrescimo_pven = acrescimo.Value
        If desconto.HasValue Then oPropostaVendaInfo.Desconto_pven = desconto.Value
        If termoReserva.HasValue Then oPropostaVendaInfo.TermoReserva_pven = termoReserva.Value
        Return oPropostaVendaInfo
    End Function

    ''' <summary>
    ''' Returns an empty string when every selected key exists among the given installments,
    ''' otherwise one message line per missing key. Each key in listPropParcSel must be proposal,
    ''' installment, general installment and type joined by hyphens, the same order used to build
    ''' the set.
    ''' </summary>
    Public Function ExistePropostaParcela(propostaParcelas As List(Of PropostaParcelaInfo), listPropParcSel As List(Of String)) As String
        Dim msgRetorno As New StringBuilder
        Dim partes() As String
        Dim [set] As HashSet(Of String)
        Try

            ' Keys are compared ignoring case, so a type "p" in the selection matches "P" in the
            ' data. The hash set gives one lookup per selected key instead of a scan of all
            ' installments.
            [set] = New HashSet(Of String)(propostaParcelas.
                                              Select(Function(p) $"{p.NumProp_ppar}-{p.NumParc_ppar}-{p.NumParcGer_ppar}-{p.Tipo_pPar}"),
                                              StringComparer.OrdinalIgnoreCase)
            For i As Integer = 0 To listPropParcSel.Count - 1
                If Not [set].Contains(listPropParcSel(i)) Then
                    ' A key with fewer than four hyphen-separated parts makes the indexing below
                    ' throw IndexOutOfRangeException, which the Catch rethrows. Example:
                    ' "101-4-13-P" missing from the set yields "A parcela: 4, parc. geral: 13,
                    ' tipo: P, não foi encontrada na proposta 101!".
                    partes = listPropParcSel(i).Split("-"c)
                    msgRetorno.AppendLine($"A parcela: {partes(1)}, parc. geral: {partes(2)}, tipo: {partes(3)}, não foi encontrada na proposta {partes(0)}!")
                End If
            Next

            Return msgRetorno.ToString

        Catch ex As Exception
            Throw
        Finally
            [set] = Nothing
        End Try
    End Function


    ''' <summary>
    ''' Unlike the private loaders, this returns the collection object even when the proposal has no
    ''' received installments, leaving the filling to LoadFromSqlRepository.
    ''' </summary>
    Public Function ConsultarPropostaParcelaRecebida(proposta As Integer) As PropostaParcelaRecebida
        Dim retorno As New PropostaParcelaRecebida
        Try
            With retorno
                .LoadFromSqlRepository($"SELECT * FROM PropostaParcelaRecebida WHERE NumProp_ppr = {proposta}")
            End With
            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Looks the prospect up by key through GerProspect and reads the Nome_ppt field of the current
    ''' row of its DefaultView.
    ''' </summary>
    Public Function RetornaNomeDoCliente(numProspect As Integer) As String
        Dim oProspectInfo As New Prospect
        Dim oGerProspect As New GerProspect

        oProspectInfo = oGerProspect.ConsultarProspectPorChave(numProspect)

        ' An EOF view has no current row, so the caller gets an empty string instead of an error
        ' from reading Fields.
        If oProspectInfo.DefaultView.EOF Then
            Return ""
        Else
            Return oProspectInfo.DefaultView.Fields("Nome_ppt").Value
        End If
    End Function


End Class
