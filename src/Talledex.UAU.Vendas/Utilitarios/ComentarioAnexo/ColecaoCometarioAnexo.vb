' Groups sale installments under string keys through an inner generic collection, and builds
' Portuguese comment texts from them. Setting TipoComentarioAnexo, directly or through New(tipo),
' is what creates that inner collection. AdicioneComentario then fills it,
' ObtenhaIteradorDasChaves lists its keys, and ObtenhaStringComentario turns one key's
' installments into text. Only the ComentarioVendas type is handled; other types give -1 or
' Nothing. ObtenhaStringComentarioRecebimentoParcial does not use the stored collection. It builds
' a partial-receipt text by looking up the holder's name and the installment type descriptions.
Imports System.Text
Imports Talledex.UAU.Vendas.DTOs
Imports Talledex.UAU.Vendas.DTOs.Recebimento
Imports Talledex.UAU.Vendas.Utilitarios.ComentarioAnexo

Namespace Utilitarios.ComentarioAnexo

    ''' <summary>
    ''' ComClass exposes the public members to COM, which is why the class also keeps a
    ''' parameterless constructor.
    ''' </summary>
    <ComClass()>
    Public Class ColecaoCometarioAnexo


        ''' <summary>
        ''' Declared without a type and cast on use. It is created only by the TipoComentarioAnexo
        ''' setter, so that property must be set before any add or read; New(tipo) sets it through
        ''' that setter.
        ''' </summary>
        Private comentariosAnexo

        Private _tipoComentarioAnexo As TipoComentarioAnexo
        ''' <summary>
        ''' Counts distinct keys, not installments: key "A" holding two installments and key "B"
        ''' holding one give 2. Any type other than ComentarioVendas gives -1.
        ''' </summary>
        Public ReadOnly Property Quantidade As Integer
            Get
                Select Case _tipoComentarioAnexo
                    Case TipoComentarioAnexo.ComentarioVendas
                        Return ObtenhaColecaoTipada(Of DTOParcelaVenda).Quantidade

                    Case Else
                        Return -1

                End Select
            End Get
        End Property

        ''' <summary>
        ''' Setting ComentarioVendas again replaces the collection with an empty one and drops
        ''' earlier entries. Other values keep whatever collection was there, but the readers then
        ''' treat it as absent.
        ''' </summary>
        Property TipoComentarioAnexo As TipoComentarioAnexo
            Get
                Return _tipoComentarioAnexo
            End Get
            Set(value As TipoComentarioAnexo)
                _tipoComentarioAnexo = value
                Select Case _tipoComentarioAnexo
                    Case TipoComentarioAnexo.ComentarioVendas
                        comentariosAnexo = New ColecaoComentarioAnexoInterna(Of DTOParcelaVenda)
                End Select
            End Set
        End Property

        ''' <summary>
        ''' Leaves the collection Nothing until TipoComentarioAnexo is set.
        ''' </summary>
        Public Sub New()
        End Sub

        Public Sub New(ByVal tipo As TipoComentarioAnexo)
            Me.TipoComentarioAnexo = tipo
        End Sub

        Public Sub AdicioneComentario(ByVal chaveVenda As String, ByVal parcela As DTOParcelaVenda)
            ' The untyped field is converted here, so this works only when the setter created a
            ' DTOParcelaVenda collection.
            Dim comentarios As ColecaoComentarioAnexoInterna(Of DTOParcelaVenda) = comentariosAnexo
            comentarios.AdicioneComentario(chaveVenda, parcela)
        End Sub

        ''' <summary>
        ''' Writes a header line, then one tab-indented "- " line per installment using its
        ''' ToString. A key with two installments gives three lines, in the HashSet's enumeration
        ''' order.
        ''' </summary>
        Public Function ObtenhaStringComentario(chave As String)
            Dim sb As StringBuilder = New StringBuilder()
            sb.Clear()
            sb.AppendLine("Foram recebidas, com valor de correção transposto ao valor gerado de resíduo, as seguintes parcelas:")
            For Each str As Object In ObtenhaLista(chave)
                sb.Append(vbTab).Append("- ").AppendLine(str.ToString())
            Next
            Return sb.ToString()
        End Function

        ''' <summary>
        ''' The holder name comes from GerPessoas by CodCliente, and the type descriptions come from
        ''' GerParcelas by TipoParc, each cast to its Repositorio type.
        ''' </summary>
        Public Function ObtenhaStringComentarioRecebimentoParcial(ByVal parcela As DTORecebimentoParcela, ByVal novaParcela As DTORecebimentoParcela) As Object
            Dim sb As StringBuilder = New StringBuilder()

            Dim pessoa As New Comp.GerPessoas
            Dim parcelas As New Comp.GerParcelas

            sb.Clear()

            sb.AppendLine("[Manutenção de vendas automática] - Foi realizado um recebimento parcial referente a venda do empreendimento: " & parcela.Obra & ", Venda de Nº " & parcela.NumVenda & ", tendo como seu titular: " & DirectCast(pessoa.ConsultarPessoasPorChave(parcela.CodCliente), Repositorio._Pessoas).Nome_pes).Append(vbCrLf)

            ' Adds the carteira notice only when the new installment is flagged as part of a
            ' carteira sale.
            If novaParcela.emVendaCarteira Then
                sb.AppendLine("O novo tipo de parcela em caso de recebimento parcial não foi atribuído à nova parcela gerada: parcela de origem possui vínculo com venda de carteira.").Append(vbCrLf)
            End If

            sb.AppendLine("Parcela de origem: **************")
            sb.AppendLine("Tipo da parcela: " + parcela.TipoParc & " - " & DirectCast(parcelas.ConsultaParcelaPorID(parcela.TipoParc), Repositorio._Parcelas).Descricao_par & ", Nº Parc: " & parcela.NumParc & ", Nº de parc. Geral: " & parcela.NumParcGer).Append(vbCrLf & vbCrLf)

            sb.AppendLine("Nova Parcela: **************")
            sb.AppendLine("Tipo da parcela: " + novaParcela.TipoParc & " - " & DirectCast(parcelas.ConsultaParcelaPorID(novaParcela.TipoParc), Repositorio._Parcelas).Descricao_par & ", Nº Parc: " & novaParcela.NumParc & ", Nº de parc. Geral: " & novaParcela.NumParcGer).Append(vbCrLf & vbCrLf)

            ' The new installment's value is derived from the origin installment: 1000 to receive
            ' minus 400 received gives 600. Each amount is formatted by
            ' Comp.MetodosGerais.FormatarCampoValor.
            sb.AppendLine("Parcela nº: " & parcela.NumParc & ", Tipo: " & parcela.TipoParc & ", Nº Geral: " & parcela.NumParcGer & ", Valor da parcela: R$" & Comp.MetodosGerais.FormatarCampoValor(parcela.ValorLiquidoReceber, True, 2, False) & ", Valor recebido: R$" & Comp.MetodosGerais.FormatarCampoValor(parcela.ValorLiquidoRecebido, True, 2, False) & ", Valor da nova parcela gerada: R$" & Comp.MetodosGerais.FormatarCampoValor(parcela.ValorLiquidoReceber - parcela.ValorLiquidoRecebido, True, 2, False))

            Return sb.ToString()
        End Function

        ''' <summary>
        ''' Returns an untyped IList so ObtenhaStringComentario can loop without naming the element
        ''' type.
        ''' </summary>
        Private Function ObtenhaLista(chave As String) As IList
            Select Case _tipoComentarioAnexo
                Case TipoComentarioAnexo.ComentarioVendas
                    Return ObtenhaListaGenerics(Of DTOParcelaVenda)(chave)
            End Select
            Return Nothing
        End Function

        Private Function ObtenhaListaGenerics(Of T)(chave As String) As IList(Of T)
            Return Me.ObtenhaColecaoTipada(Of T)().ObtenhaItens(chave)
        End Function

        ''' <summary>
        ''' T must match the element type the setter created; otherwise the conversion from the
        ''' untyped field fails at run time.
        ''' </summary>
        Private Function ObtenhaColecaoTipada(Of T)() As ColecaoComentarioAnexoInterna(Of T)
            Return comentariosAnexo
        End Function

        ''' <summary>
        ''' Returns Nothing for any type other than ComentarioVendas.
        ''' </summary>
        Public Function ObtenhaIteradorDasChaves() As Comp.IIterador
            Select Case _tipoComentarioAnexo
                Case TipoComentarioAnexo.ComentarioVendas
                    Return ObtenhaColecaoTipada(Of DTOParcelaVenda)().ObtenhaIteradorDasChaves()
            End Select
            Return Nothing
        End Function

        ''' <summary>
        ''' Maps each key to a set of items, so an item equal to one already under that key is
        ''' stored once.
        ''' </summary>
        Public Class ColecaoComentarioAnexoInterna(Of T)
            Private dicionario As IDictionary(Of String, HashSet(Of T))

            Public Sub New()
                dicionario = New Dictionary(Of String, HashSet(Of T))
            End Sub

            Public ReadOnly Property Quantidade As Integer
                Get
                    Return dicionario.Keys.Count
                End Get
            End Property

            ''' <summary>
            ''' The first item for a key creates that key's set.
            ''' </summary>
            Public Sub AdicioneComentario(ByVal chave As String, ByVal item As T)
                If dicionario.ContainsKey(chave) Then
                    dicionario(chave).Add(item)
                Else
                    Dim itens As HashSet(Of T) = New HashSet(Of T)
                    itens.Add(item)
                    dicionario.Add(chave, itens)
                End If
            End Sub

            ''' <summary>
            ''' Returns a new list, so changing it does not touch the stored set. A key never added
            ''' raises KeyNotFoundException from the dictionary indexer.
            ''' </summary>
            Public Function ObtenhaItens(chave As String) As IList(Of T)
                Return dicionario(chave).ToList()
            End Function

            ''' <summary>
            ''' Copies the keys into an ArrayList snapshot before handing it to the aggregate that
            ''' creates the iterator.
            ''' </summary>
            Public Function ObtenhaIteradorDasChaves() As Comp.IIterador
                Dim agregado As New Comp.Utilitarios.Iterador.AgregadoConcreto
                Dim lista As ArrayList = New ArrayList

                Using enu = dicionario.Keys.GetEnumerator()
                    While enu.MoveNext()
                        lista.Add(enu.Current)
                    End While
                End Using

                agregado.Colecao = lista

                Return agregado.CrieIterador()
            End Function
        End Class

    End Class

End Namespace
