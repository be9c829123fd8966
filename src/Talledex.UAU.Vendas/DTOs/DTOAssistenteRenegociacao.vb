' Holds the data of one sale renegotiation as a mutable object. Scalar properties carry the sale's
' amounts, dates and flags. Collections hold the clients, items, indexing plans, taxes,
' insurances, commissions, comments, and the selected and generated installments, alongside
' several popup objects. The constructor creates every collection and child object, so callers can
' add to them at once, and each Limpar/Adicionar pair clears or appends while tolerating a
' property that was set to Nothing from outside. The query functions at the end read Caps and
' PlanosIndexadores with LINQ and need those lists to be non-Nothing.
Imports Talledex.UAU.Vendas.Enumeradores


Namespace DTOs


    ''' <summary>
    ''' ComClass exposes the public members of this class to COM clients, so renaming or removing
    ''' public members changes what those clients can call.
    ''' </summary>
    <ComClass()>
    Public Class DTOAssistenteRenegociacao
        Implements IDisposable
        ''' <summary>
        ''' Follows the standard dispose pattern by delegating to the overridable overload with
        ''' disposing set to True.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
        End Sub

#Disable Warning IDE0060 ' Remover parâmetro não usado
        ''' <summary>
        ''' The disposing argument is never read, which is why IDE0060 is suppressed. The If block
        ''' is empty, so neither the lists nor the child objects are disposed or cleared here, and a
        ''' disposed instance stays fully usable.
        ''' </summary>
        Protected Overridable Sub Dispose(disposing As Boolean)
            If Not Me.disposedValue Then

            End If
            ' The flag is set on every call, so repeated Dispose calls have no further effect.
            Me.disposedValue = True
        End Sub
#Enable Warning IDE0060 ' Remover parâmetro não usado

        ''' <summary>
        ''' Only written by Dispose; no other member of the class reads it.
        ''' </summary>
        Private disposedValue As Boolean

        ''' <summary>
        ''' Every list starts empty and every single child object starts as a fresh instance, so a
        ''' new object exposes no Nothing for these members until a caller assigns one.
        ''' </summary>
        Public Sub New()
            Clientes = New List(Of DTOAssistenteVendaCliente)
            VendaVinculada = New DTOAssistenteVendaVinculada
            ItensVenda = New List(Of DTOAssistenteVendaItemVenda)
            Impostos = New List(Of DTOAssistenteVendaImposto)
            Comissoes = New List(Of DTOAssistenteVendaComissao)
            Seguros = New List(Of DTOAssistenteVendaSeguro)
            PlanosIndexadores = New List(Of DTOAssistenteVendaPlanoIndexador)
            Comentarios = New List(Of DTOAssistenteVendaComentario)
            ParcelasSelecionadas = New List(Of DTOAssistenteVendaParcela)
            ParcelasGeradas = New List(Of DTOAssistenteVendaParcela)
            Me.Cobranca = New DTOPopupCobranca
            CRM = New DTOPopupCrm
            Me.Fiscal = New DTOPopupFiscal
            Parametros = New DTOPopupParametros
            Caps = New List(Of DTOPopupCap)
        End Sub

        Public Property Empresa As Short
        Public Property Obra As String
        Public Property NumeroVenda As Integer
        Public Property Desconto As Double
        Public Property ValorDescontoRenegociacao As Double
        Public Property Usuario As String
        Public Property StatusVenda As Short
        Public Property Acrescimo As Double
        Public Property ValorAcrescimoRenegociacao As Double
        Public Property ValorDaRenegociacao As Double
        Public Property ValorHonorario As Double
        Public Property ObraFiscal As String
        Public Property TipoDeVenda As Short
        Public Property DiaDoRepasse As Integer
        Public Property CapProvisaoCurto As String
        Public Property CapProvisaoLongo As String
        Public Property TipoDeFianca As Short
        Public Property DadosDaFianca1 As String
        Public Property DadosDaFianca2 As String
        Public Property DadosDaFianca3 As String
        Public Property ValorDaFianca As Double
        Public Property NomeSeguroIncendio As String
        Public Property ApoliceSeguroIncendio As String
        Public Property ValorSeguroIncendio As Double
        Public Property ValorDescontoImposto As Double
        Public Property ValorProvisaoCurtoBaixa As Double
        Public Property ValorProvisaoLongoBaixa As Double
        Public Property CapProvisaoCurtoBaixa As String
        Public Property CapProvisaoLongoBaixa As String
        Public Property HistoricoLancamentoBaixaProvisao As String
        Public Property ValorPrestacaoDeServicos As Double

        Public Property CodigoVendedor As Integer
        Public Property DataDaVenda As DateTime
        Public Property DataBaseResiduo As DateTime
        Public Property DataCessaoDeDireito As DateTime
        Public Property DataDeCadastro As DateTime
        Public Property DataDaFianca As DateTime
        Public Property DataVencimentoSeguroIncendio As DateTime
        Public Property PossuiPlanoIndexador As Short
        Public Property AlterouDataVencimentoParcela As Boolean
        Public Property RenegociarValorReajustado As EnumeradoresVenda.SimNao
        Public Property PermiteEmitirBoleto As Boolean

        Public Property DataCalculo As DateTime

        Public Property EditandoItens As Boolean
        Public Property DataManutencao As DateTime

        ' PROPRIEDADES DAS LISTAS
        Public Property Clientes As List(Of DTOAssistenteVendaCliente)
        ''' <summary>
        ''' Clearing keeps the same list instance, so any other reference to it sees the list become
        ''' empty, while a Nothing list is left as Nothing. The Catch only rethrows with the
        ''' original stack trace, and every Limpar and Adicionar method below behaves the same way.
        ''' </summary>
        Public Sub LimparClientes()
            Try
                If Not IsNothing(Me.Clientes) Then
                    Me.Clientes.Clear()
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub
        ''' <summary>
        ''' Recreates the list only when it is Nothing, then appends. The argument is not checked,
        ''' so Nothing and duplicate entries are added as given.
        ''' </summary>
        Public Sub AdicionarCliente(cliente As DTOAssistenteVendaCliente)
            Try
                If IsNothing(Me.Clientes) Then
                    Me.Clientes = New List(Of DTOAssistenteVendaCliente)()
                End If
                Me.Clientes.Add(cliente)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        Public Property ItensVenda As List(Of DTOAssistenteVendaItemVenda)
        Public Sub LimparItensVenda()
            Try
                If Not IsNothing(Me.ItensVenda) Then
                    Me.ItensVenda.Clear()
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub
        Public Sub AdicionarItemVenda(itemVenda As DTOAssistenteVendaItemVenda)
            Try
                If IsNothing(Me.ItensVenda) Then
                    Me.ItensVenda = New List(Of DTOAssistenteVendaItemVenda)()
                End If
                Me.ItensVenda.Add(itemVenda)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        Public Property PlanosIndexadores As List(Of DTOAssistenteVendaPlanoIndexador)
        Public Sub LimparPlanosIndexadores()
            Try
                If Not IsNothing(Me.PlanosIndexadores) Then
                    Me.PlanosIndexadores.Clear()
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub
        Public Sub AdicionarPlanoIndexador(planoIndexador As DTOAssistenteVendaPlanoIndexador)
            Try
                If IsNothing(Me.PlanosIndexadores) Then
                    Me.PlanosIndexadores = New List(Of DTOAssistenteVendaPlanoIndexador)
                End If
                Me.PlanosIndexadores.Add(planoIndexador)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        Public Property VendaVinculada As DTOAssistenteVendaVinculada
        ''' <summary>
        ''' Unlike the list helpers, this disposes the linked-sale object but keeps the reference,
        ''' so VendaVinculada still points to the disposed instance afterwards.
        ''' </summary>
        Public Sub LimparVendaVinculada()
            Try
                If Not IsNothing(Me.VendaVinculada) Then
                    Me.VendaVinculada.Dispose()
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub
        ''' <summary>
        ''' Replaces the single linked sale instead of appending to anything. The argument is stored
        ''' as given, so passing Nothing leaves the property Nothing even when a new instance was
        ''' created just before.
        ''' </summary>
        Public Sub AdicionarVendaVinculada(vendaVinculada As DTOAssistenteVendaVinculada)
            Try
                If IsNothing(Me.VendaVinculada) Then
                    Me.VendaVinculada = New DTOAssistenteVendaVinculada
                End If
                Me.VendaVinculada = vendaVinculada
            Catch ex As Exception
                Throw
            End Try
        End Sub

        Public Property Impostos As List(Of DTOAssistenteVendaImposto)
        Public Sub LimparImpostos()
            Try
                If Not IsNothing(Me.Impostos) Then
                    Me.Impostos.Clear()
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub
        Public Sub AdicionarImposto(imposto As DTOAssistenteVendaImposto)
            Try
                If IsNothing(Me.Impostos) Then
                    Me.Impostos = New List(Of DTOAssistenteVendaImposto)
                End If
                Me.Impostos.Add(imposto)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        Public Property Seguros As List(Of DTOAssistenteVendaSeguro)
        Public Sub LimparSeguros()
            Try
                If Not IsNothing(Me.Seguros) Then
                    Me.Seguros.Clear()
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub
        Public Sub AdicionarSeguro(seguro As DTOAssistenteVendaSeguro)
            Try
                If IsNothing(Me.Seguros) Then
                    Me.Seguros = New List(Of DTOAssistenteVendaSeguro)
                End If
                Me.Seguros.Add(seguro)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        Public Property Comissoes As List(Of DTOAssistenteVendaComissao)
        Public Sub LimparComissoes()
            Try
                If Not IsNothing(Me.Comissoes) Then
                    Me.Comissoes.Clear()
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub
        Public Sub AdicionarComissao(comissao As DTOAssistenteVendaComissao)
            Try
                If IsNothing(Me.Comissoes) Then
                    Me.Comissoes = New List(Of DTOAssistenteVendaComissao)
                End If
                Me.Comissoes.Add(comissao)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        Public Property Comentarios As List(Of DTOAssistenteVendaComentario)
        Public Sub LimparComentarios()
            Try
                If Not IsNothing(Me.Comentarios) Then
                    Me.Comentarios.Clear()
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub
        Public Sub AdicionarComentario(comentario As DTOAssistenteVendaComentario)
            Try
                If IsNothing(Me.Comentarios) Then
                    Me.Comentarios = New List(Of DTOAssistenteVendaComentario)
                End If
                Me.Comentarios.Add(comentario)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Selected and generated installments share one element type but live in separate lists,
        ''' so clearing or filling one leaves the other untouched.
        ''' </summary>
        Public Property ParcelasSelecionadas As List(Of DTOAssistenteVendaParcela)
        Public Sub LimparParcelasSelecionadas()
            Try
                If Not IsNothing(Me.ParcelasSelecionadas) Then
                    Me.ParcelasSelecionadas.Clear()
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub
        Public Sub AdicionarParcelaSelecionada(parcela As DTOAssistenteVendaParcela)
            Try
                If IsNothing(Me.ParcelasSelecionadas) Then
                    Me.ParcelasSelecionadas = New List(Of DTOAssistenteVendaParcela)
                End If
                Me.ParcelasSelecionadas.Add(parcela)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        Public Property ParcelasGeradas As List(Of DTOAssistenteVendaParcela)
        Public Sub LimparParcelasGeradas()
            Try
                If Not IsNothing(Me.ParcelasGeradas) Then
                    Me.ParcelasGeradas.Clear()
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub
        Public Sub AdicionarParcelaGerada(parcela As DTOAssistenteVendaParcela)
            Try
                If IsNothing(Me.ParcelasGeradas) Then
                    Me.ParcelasGeradas = New List(Of DTOAssistenteVendaParcela)
                End If
                Me.ParcelasGeradas.Add(parcela)
            Catch ex As Exception
                Throw
            End Try
        End Sub
        ''' <summary>
        ''' These four single objects have no Limpar or Adicionar helper and change only by
        ''' assigning the property.
        ''' </summary>
        Public Property Cobranca As DTOPopupCobranca
        Public Property CRM As DTOPopupCrm
        Public Property Fiscal As DTOPopupFiscal
        Public Property Parametros As DTOPopupParametros
        ''' <summary>
        ''' Caps may hold several entries with the same TipoParcelamento, which is what the count
        ''' query below relies on.
        ''' </summary>
        Public Property Caps As List(Of DTOPopupCap)
        Public Sub LimparCaps()
            Try
                If Not IsNothing(Me.Caps) Then
                    Me.Caps.Clear()
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub
        ''' <summary>
        ''' Each call appends exactly one DTOPopupCap, even though the name is plural.
        ''' </summary>
        Public Sub AdicionarCaps(caps As DTOPopupCap)
            Try
                If IsNothing(Me.Caps) Then
                    Me.Caps = New List(Of DTOPopupCap)()
                End If
                Me.Caps.Add(caps)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Returns the first Cap, in list order, whose TipoParcelamento equals the argument.
        ''' Example: with types 1, 2, 1 and an argument of 1, the first element is returned. When
        ''' none match, indexing the empty result throws ArgumentOutOfRangeException, so callers
        ''' should check RetornaQtdCapsPorTipo first. When Caps is Nothing, Where throws
        ''' ArgumentNullException.
        ''' </summary>
        Public Function RetornaCapsPorTipo(tipoParcelamento As Short) As DTOPopupCap
            Dim listaCaps As New List(Of DTOPopupCap)
            listaCaps = Me.Caps.Where(Function(c) c.TipoParcelamento = tipoParcelamento).ToList()
            Return listaCaps(0)
        End Function

        ''' <summary>
        ''' Counts the Caps with the given TipoParcelamento. With types 1, 2, 1, an argument of 1
        ''' gives 2 and an argument of 3 gives 0. The Integer count is narrowed to Short on return,
        ''' and a Nothing Caps list makes Where throw ArgumentNullException.
        ''' </summary>
        Public Function RetornaQtdCapsPorTipo(tipoParcelamento As Short) As Short
            Dim listaCaps As New List(Of DTOPopupCap)
            listaCaps = Me.Caps.Where(Function(c) c.TipoParcelamento = tipoParcelamento).ToList()
            Return listaCaps.Count
        End Function

        ''' <summary>
        ''' Passes PlanosIndexadores through an identity Select and counts the copy, so the result
        ''' equals the list's own Count narrowed to Short. A Nothing list makes Select throw
        ''' ArgumentNullException instead of returning 0.
        ''' </summary>
        Public Function RetornaQtdPlanosIndexadores() As Short
            Dim listaPlanos As New List(Of DTOAssistenteVendaPlanoIndexador)
            listaPlanos = Me.PlanosIndexadores.Select(Function(pl) pl).ToList
            Return listaPlanos.Count
        End Function

    End Class
End Namespace
