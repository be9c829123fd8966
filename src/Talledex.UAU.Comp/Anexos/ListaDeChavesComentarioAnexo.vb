' Defines which record kinds can key an attachment comment and which fields each kind needs.
' KeyMap translates incoming names into AllowedKeys entries; Chaves lists each incoming name with
' a readable field list and an example. All three tables are built in the constructor, and
' MapToAllowedKey and CorrigirChaveSeVendas turn incoming key text into the form those tables use.
Namespace Anexos

    Public Class ListaDeChavesComentarioAnexo

        Public Property Chaves As List(Of ChaveComentarioAnexo)

        ''' <summary>
        ''' Keyed by the internal names returned by MapToAllowedKey, such as "Vendas" or "Medicao:",
        ''' with the field names each kind requires.
        ''' </summary>
        Public ReadOnly AllowedKeys As Dictionary(Of String, String())

        ''' <summary>
        ''' Compares keys with OrdinalIgnoreCase, so "venda" and "VENDA" both find "Vendas".
        ''' </summary>
        Private ReadOnly KeyMap As Dictionary(Of String, String)

        Public Sub New()

            Chaves = New List(Of ChaveComentarioAnexo)()

            Dim AllowedKeys As New Dictionary(Of String, String())
            AllowedKeys.Add("Vendas", {"Empresa", "Venda", "Obra"})
            AllowedKeys.Add("Contrato", {"Empresa", "Contrato"})
            AllowedKeys.Add("Pessoas", {"CodPessoa"})
            AllowedKeys.Add("PropostaVenda", {"NumProposta"})
            AllowedKeys.Add("Processo", {"Empresa", "Processo", "Obra"})
            AllowedKeys.Add("Medicao:", {"Empresa", "Contrato", "Codigo"})
            AllowedKeys.Add("ItemPedidoServ", {"Empresa", "Obra", "Pedido", "Serviço"})
            AllowedKeys.Add("ItemPedidoMat", {"Empresa", "Obra", "Insumo", "Pedido", "Item"})
            AllowedKeys.Add("Cotacao", {"Empresa", "Cotacao"})

            ' The local dictionary shadows the field; this line copies it into the ReadOnly field,
            ' which would otherwise stay Nothing.
            Me.AllowedKeys = AllowedKeys

            'Mapa sem case_sensitive 
            KeyMap = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
                {"Venda", "Vendas"},
                {"Contrato", "Contrato"},
                {"Pessoas", "Pessoas"},
                {"Proposta", "PropostaVenda"},
                {"Processo", "Processo"},
                {"Medicao", "Medicao:"},
                {"ItemPedidoServico", "ItemPedidoServ"},
                {"ItemPedidoMaterial", "ItemPedidoMat"},
                {"Cotacao", "Cotacao"}
            }

            ' Entries here use the incoming names that KeyMap accepts, not the internal
            ' AllowedKeys names.
            Dim CHV As List(Of ChaveComentarioAnexo) = Chaves
            CHV.Add(New ChaveComentarioAnexo("Venda", "Empresa, obra, venda", "2001, ABC12, 2334"))
            CHV.Add(New ChaveComentarioAnexo("Contrato", "Empresa, Contrato", "123, 1234"))
            CHV.Add(New ChaveComentarioAnexo("Pessoas", "CodPessoa", "273"))
            CHV.Add(New ChaveComentarioAnexo("Proposta", "NumProposta", "43"))
            CHV.Add(New ChaveComentarioAnexo("Processo", "Empresa, Processo, Obra", "123, 1234, A1234"))
            CHV.Add(New ChaveComentarioAnexo("Medicao", "Empresa, Contrato, Codigo", "123, 1234, 12"))
            CHV.Add(New ChaveComentarioAnexo("ItemPedidoServico", "Empresa, Obra, Pedido, Serviço", "123, A1234, 123, 0001"))
            CHV.Add(New ChaveComentarioAnexo("ItemPedidoMaterial", "Empresa, Obra, Insumo, Pedido, Item", "123, A1234, 0001, 123, 1"))
            CHV.Add(New ChaveComentarioAnexo("Cotacao", "Empresa, Cotacao", "123, 1234"))

        End Sub

        ''' <summary>
        ''' Splits on spaces and only acts when the first part is "Vendas" in any case and the
        ''' second part has exactly one dash; "Vendas 12-34" becomes "Vendas 34-12", and any parts
        ''' after the second are dropped. Other input is returned unchanged; chave must not be
        ''' Nothing, since Split is called on it.
        ''' </summary>
        Public Function CorrigirChaveSeVendas(chave As String) As String

            Dim parts = chave.Split(" "c)
            If parts.Length > 1 AndAlso parts(0).Equals("Vendas", StringComparison.OrdinalIgnoreCase) Then

                Dim AnoVenda = parts(1).Split("-"c)
                If AnoVenda.Length = 2 Then
                    Return String.Format("{0} {1}-{2}", parts(0), AnoVenda(1), AnoVenda(0))
                End If
            End If

            Return chave

        End Function

        Public Function MapToAllowedKey(incomingKey As String) As String

            ' Nothing, empty or blank input is returned as is, without a lookup.
            If String.IsNullOrWhiteSpace(incomingKey) Then

                Return incomingKey

            End If

            Dim allowedKey As String = Nothing

            ' Known names return the internal key, so "medicao" gives "Medicao:"; unknown names
            ' fall through unchanged.
            If KeyMap.TryGetValue(incomingKey, allowedKey) Then

                Return allowedKey
            End If

            Return incomingKey

        End Function

    End Class
End Namespace
