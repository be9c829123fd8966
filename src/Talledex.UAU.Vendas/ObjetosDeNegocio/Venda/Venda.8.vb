' Fills this sale's tax, installment and comment lists from the repository, each keyed by company,
' work code and sale number. Each loader sets filter values on a repository object, loads the
' matching rows, then walks its default view, building one business object per row and appending
' it to the matching list on this instance. These loaders only append, so running one twice on the
' same instance duplicates its entries.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda

Namespace ObjetosDeNegocio.Venda
    Partial Public Class Venda
        Implements IDisposable

#Region "Funções auxiliares"

        Private Sub CarregarImpostoDaVenda(ByVal empresa As Short, ByVal obra As String, ByVal numero As Integer)

            Dim tabelaImpostos As New VendaImposto
            tabelaImpostos.Where.Empresa_vimp.Value = empresa
            tabelaImpostos.Where.Obra_vimp.Value = obra
            tabelaImpostos.Where.NumVend_vimp.Value = numero
            ' The filter criteria are combined with AND, so a row must match every value set
            ' above.
            tabelaImpostos.Query.Load("AND")

            ' With no matching rows the loop is skipped and the list stays as it was.
            If tabelaImpostos.RowCount > 0 Then
                While Not tabelaImpostos.DefaultView.EOF
                    Dim impostosDaVenda As New ImpostoDaVenda
                    ' GetInfoData hands over the row the default view is currently positioned on.
                    impostosDaVenda.Carregar(tabelaImpostos.GetInfoData)
                    Me.Impostos.Add(impostosDaVenda)
                    ' Advancing the view is what moves the loop toward EOF.
                    tabelaImpostos.DefaultView.MoveNext()
                End While
            End If
        End Sub

        ''' <summary>
        ''' Installments come from two tables, open receivables first and received ones second, both
        ''' appended to the same Parcelas list, so open installments come before paid ones.
        ''' </summary>
        Private Sub CarregarParcelasDaVenda(ByVal empresa As Short, ByVal obra As String, ByVal numero As Integer, ByVal tipoDaVenda As TipoDeVenda)

            Dim parcelasAReceber As New ContasReceber
            Dim parcelasRecebidas As New Recebidas

            'busca todas as contas a receber
            parcelasAReceber.Where.Empresa_prc.Value = empresa
            parcelasAReceber.Where.Obra_Prc.Value = obra
            parcelasAReceber.Where.NumVend_prc.Value = numero
            parcelasAReceber.Query.Load("AND")

            If parcelasAReceber.RowCount > 0 Then
                While Not parcelasAReceber.DefaultView.EOF
                    Dim prc As New Parcela
                    prc.Carregar(empresa, obra, numero, parcelasAReceber.GetInfoData)
                    Me.Parcelas.Add(prc)
                    parcelasAReceber.DefaultView.MoveNext()
                End While
            End If

            'busca todas as contas recebidas (vai existir no caso de uma venda a vista onde o pagamento é registrado a partir da completa)
            parcelasRecebidas.Where.Empresa_rec.Value = empresa
            parcelasRecebidas.Where.Obra_Rec.Value = obra
            parcelasRecebidas.Where.NumVend_Rec.Value = numero
            parcelasRecebidas.Query.Load("AND")

            If parcelasRecebidas.RowCount > 0 Then
                While Not parcelasRecebidas.DefaultView.EOF
                    Dim prcRecebida As New Parcela
                    ' Received rows go through the same Carregar overload as open ones.
                    prcRecebida.Carregar(empresa, obra, numero, parcelasRecebidas.GetInfoData)
                    Me.Parcelas.Add(prcRecebida)
                    parcelasRecebidas.DefaultView.MoveNext()
                End While
            End If
        End Sub

        Private Sub CarregarComentariosDaVenda(ByVal empresa As Short, ByVal obra As String, ByVal numero As Integer)

            Dim _comentario As New Comentario
            _comentario.Where.Empresa_Com.Value = empresa
            ' Comments are found by a composed document key: sale 15 on work OB01 gives "VENDAS
            ' 15-OB01", so the work code is matched only inside this string.
            _comentario.Where.NumDoc_Com.Value = "VENDAS " & numero & "-" & obra
            _comentario.Query.Load("AND")

            If _comentario.RowCount > 0 Then
                While Not _comentario.DefaultView.EOF
                    Dim comentarioVenda As New ComentarioDaVenda
                    comentarioVenda.Carregar(_comentario.GetInfoData)
                    Me.Comentarios.Add(comentarioVenda)
                    _comentario.DefaultView.MoveNext()
                End While
            End If
        End Sub

#End Region

    End Class
End Namespace
