' A COM-visible container for one sale: header fields, several child lists, a linked sale, four
' popup objects and a shopping object. The constructor creates every list and nested object, so
' callers can add items straight away. Each list follows the same pattern: a property, a Limpar
' method that empties it in place, and an Adicionar method that recreates the list if it is
' Nothing and then appends. The Try/Catch blocks rethrow unchanged. Dispose only sets a flag.
Imports Talledex.UAU.Cobranca
Imports Talledex.UAU.Cobranca.DTOs
Imports System.Collections.Generic
Imports Utils
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Fiscal

Namespace DTOs
''' <summary>
''' ComClass exposes the class to COM clients, which need the public parameterless constructor
''' below.
''' </summary>
<ComClass()> _
Public Class DTOAssistenteVenda
    Implements IDisposable

    ''' <summary>
    ''' Because every list is created here, the Nothing checks in the Limpar and Adicionar methods
    ''' only matter after a caller assigns Nothing through a setter.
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
        Parcelas = New List(Of DTOAssistenteVendaParcela)
        Me.Cobranca = New DTOPopupCobranca
        CRM = New DTOPopupCrm
        Me.Fiscal = New DTOPopupFiscal
        Parametros = New DTOPopupParametros
        Shopping = New DTOAssistenteVendaShopping
    End Sub

    ''' <summary>
    ''' These auto-properties start at their type defaults (numbers 0, Strings Nothing, Dates the
    ''' Date default), since the constructor sets none of them.
    ''' </summary>
    Public Property Empresa As Short
    Public Property Obra As String
    Public Property NumeroVenda As Integer
    Public Property Desconto As Double
    Public Property Usuario As String
    Public Property StatusVenda As Short
    Public Property Acrescimo As Double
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
    Public Property DataDaVenda As Date

    ''' <summary>
    ''' The value is kept as a Date but the property exposes it as a String.
    ''' </summary>
    Dim _dataBaseResiduo As Date
    ''' <summary>
    ''' With implicit conversion, the setter throws InvalidCastException for text that cannot be
    ''' read as a date. The getter formats the stored Date with the current culture, so an unset
    ''' value returns the text of the Date default.
    ''' </summary>
    Public Property DataBaseResiduo As String
        Get
            Return _dataBaseResiduo
        End Get
        Set(value As String)
            _dataBaseResiduo = value
        End Set
    End Property

    Public Property DataCessaoDeDireito As Date
    Public Property DataDeCadastro As Date
    Public Property DataDaFianca As Date
    Public Property DataVencimentoSeguroIncendio As Date

    ''' <summary>
    ''' Backing field for Clientes. The setter stores the caller's list itself, so later changes
    ''' through either reference affect both.
    ''' </summary>
    Private _clientes As List(Of DTOAssistenteVendaCliente)
    Public Property Clientes() As List(Of DTOAssistenteVendaCliente)
        Get
            Return _clientes
        End Get
        Set(value As List(Of DTOAssistenteVendaCliente))
            _clientes = value
        End Set
    End Property

    ''' <summary>
    ''' Clear() empties the existing list object, so any other holder of the same reference also
    ''' sees it empty. A list already set to Nothing stays Nothing.
    ''' </summary>
    Public Sub LimparClientes()
        Try
            If Not (IsNothing(Clientes)) Then
                Clientes.Clear()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' List(Of T).Add accepts Nothing and duplicates, so neither is rejected here. Order of
    ''' insertion is kept.
    ''' </summary>
    Public Sub AdicionarCliente(cliente As DTOAssistenteVendaCliente)
        Try
            If IsNothing(Clientes) Then
                Clientes = New List(Of DTOAssistenteVendaCliente)
            End If
            Clientes.Add(cliente)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private _ItensVenda As List(Of DTOAssistenteVendaItemVenda)
    Public Property ItensVenda As List(Of DTOAssistenteVendaItemVenda)
        Get
            Return _ItensVenda
        End Get
        Set(value As List(Of DTOAssistenteVendaItemVenda))
            _ItensVenda = value
        End Set
    End Property

    ''' <summary>
    ''' Same in-place clearing as LimparClientes; other references to the list see the change.
    ''' </summary>
    Public Sub LimparItensVenda()
        Try
            If Not (IsNothing(ItensVenda)) Then
                ItensVenda.Clear()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Recreates the list only when it was set to Nothing, then appends in call order.
    ''' </summary>
    Public Sub AdicionarItemVenda(itemVenda As DTOAssistenteVendaItemVenda)
        Try
            If IsNothing(ItensVenda) Then
                ItensVenda = New List(Of DTOAssistenteVendaItemVenda)
            End If
            ItensVenda.Add(itemVenda)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private _PlanosIndexadores As List(Of DTOAssistenteVendaPlanoIndexador)
    Public Property PlanosIndexadores As List(Of DTOAssistenteVendaPlanoIndexador)
        Get
            Return _PlanosIndexadores
        End Get
        Set(value As List(Of DTOAssistenteVendaPlanoIndexador))
            _PlanosIndexadores = value
        End Set
    End Property

    ''' <summary>
    ''' Empties the indexer plan list in place; Nothing is left as Nothing.
    ''' </summary>
    Public Sub LimparPlanosIndexadores()
        Try
            If Not (IsNothing(PlanosIndexadores)) Then
                PlanosIndexadores.Clear()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Recreates the indexer plan list if needed, then appends.
    ''' </summary>
    Public Sub AdicionarPlanoIndexador(planoIndexador As DTOAssistenteVendaPlanoIndexador)
        Try
            If IsNothing(PlanosIndexadores) Then
                PlanosIndexadores = New List(Of DTOAssistenteVendaPlanoIndexador)
            End If
            PlanosIndexadores.Add(planoIndexador)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private _VendaVinculada As DTOAssistenteVendaVinculada
    Public Property VendaVinculada() As DTOAssistenteVendaVinculada
        Get
            Return _VendaVinculada
        End Get
        Set(value As DTOAssistenteVendaVinculada)
            _VendaVinculada = value
        End Set
    End Property

    ''' <summary>
    ''' Unlike the other Limpar methods, this one disposes the linked sale instead of clearing it.
    ''' The property keeps pointing to the same disposed instance afterwards.
    ''' </summary>
    Public Sub LimparVendaVinculada()
        Try
            If Not (IsNothing(VendaVinculada)) Then
                VendaVinculada.Dispose()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' After this call the property references the argument itself, not a copy, whatever it held
    ''' before. Passing Nothing leaves it Nothing.
    ''' </summary>
    Public Sub AdicionarVendaVinculada(vendaVinculada As DTOAssistenteVendaVinculada)
        Try
            ' Me. is needed because the parameter vendaVinculada hides the property name in VB's
            ' case-insensitive lookup.
            If IsNothing(Me.VendaVinculada) Then
                Me.VendaVinculada = New DTOAssistenteVendaVinculada
            End If
            Me.VendaVinculada = vendaVinculada
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private _Impostos As List(Of DTOAssistenteVendaImposto)
    Public Property Impostos As List(Of DTOAssistenteVendaImposto)
        Get
            Return _Impostos
        End Get
        Set(value As List(Of DTOAssistenteVendaImposto))
            _Impostos = value
        End Set
    End Property

    ''' <summary>
    ''' Empties the tax list in place.
    ''' </summary>
    Public Sub LimparImpostos()
        Try
            If Not (IsNothing(Impostos)) Then
                Impostos.Clear()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Recreates the tax list if it was set to Nothing, then appends.
    ''' </summary>
    Public Sub AdicionarImposto(imposto As DTOAssistenteVendaImposto)
        Try
            If IsNothing(Impostos) Then
                Impostos = New List(Of DTOAssistenteVendaImposto)
            End If
            Impostos.Add(imposto)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private _Seguros As List(Of DTOAssistenteVendaSeguro)
    Public Property Seguros As List(Of DTOAssistenteVendaSeguro)
        Get
            Return _Seguros
        End Get
        Set(value As List(Of DTOAssistenteVendaSeguro))
            _Seguros = value
        End Set
    End Property

    ''' <summary>
    ''' Empties the insurance list in place.
    ''' </summary>
    Public Sub LimparSeguros()
        Try
            If Not (IsNothing(Seguros)) Then
                Seguros.Clear()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Recreates the insurance list if needed, then appends.
    ''' </summary>
    Public Sub AdicionarSeguro(seguro As DTOAssistenteVendaSeguro)
        Try
            If IsNothing(Seguros) Then
                Seguros = New List(Of DTOAssistenteVendaSeguro)
            End If
            Seguros.Add(seguro)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private _Comissoes As List(Of DTOAssistenteVendaComissao)
    Public Property Comissoes As List(Of DTOAssistenteVendaComissao)
        Get
            Return _Comissoes
        End Get
        Set(value As List(Of DTOAssistenteVendaComissao))
            _Comissoes = value
        End Set
    End Property

    ''' <summary>
    ''' Empties the commission list in place.
    ''' </summary>
    Public Sub LimparComissoes()
        Try
            If Not (IsNothing(Comissoes)) Then
                Comissoes.Clear()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Recreates the commission list if needed, then appends.
    ''' </summary>
    Public Sub AdicionarComissao(comissao As DTOAssistenteVendaComissao)
        Try
            If IsNothing(Comissoes) Then
                Comissoes = New List(Of DTOAssistenteVendaComissao)
            End If
            Comissoes.Add(comissao)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private _Comentarios As List(Of DTOAssistenteVendaComentario)
    Public Property Comentarios As List(Of DTOAssistenteVendaComentario)
        Get
            Return _Comentarios
        End Get
        Set(value As List(Of DTOAssistenteVendaComentario))
            _Comentarios = value
        End Set
    End Property

    ''' <summary>
    ''' Empties the comment list in place.
    ''' </summary>
    Public Sub LimparComentarios()
        Try
            If Not (IsNothing(Comentarios)) Then
                Comentarios.Clear()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Recreates the comment list if needed, then appends.
    ''' </summary>
    Public Sub AdicionarComentario(comentario As DTOAssistenteVendaComentario)
        Try
            If IsNothing(Comentarios) Then
                Comentarios = New List(Of DTOAssistenteVendaComentario)
            End If
            Comentarios.Add(comentario)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private _Parcelas As List(Of DTOAssistenteVendaParcela)
    Public Property Parcelas As List(Of DTOAssistenteVendaParcela)
        Get
            Return _Parcelas
        End Get
        Set(value As List(Of DTOAssistenteVendaParcela))
            _Parcelas = value
        End Set
    End Property

    ''' <summary>
    ''' Empties the installment list in place; other holders of the list see it empty.
    ''' </summary>
    Public Sub LimparParcelas()
        Try
            If Not (IsNothing(Parcelas)) Then
                Parcelas.Clear()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Recreates the installment list if it was set to Nothing, then appends in call order.
    ''' </summary>
    Public Sub AdicionarParcela(parcela As DTOAssistenteVendaParcela)
        Try
            If IsNothing(Parcelas) Then
                Parcelas = New List(Of DTOAssistenteVendaParcela)
            End If
            Parcelas.Add(parcela)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    'DTOS popup
    Public Property Cobranca As DTOPopupCobranca
    ''' <summary>
    ''' The popup objects are created in the constructor and have no Limpar or Adicionar helpers.
    ''' Assigning Nothing through these setters leaves them Nothing, and callers must check for
    ''' that.
    ''' </summary>
    Public Property CRM As DTOPopupCrm
    Public Property Fiscal As DTOPopupFiscal
    Public Property Parametros As DTOPopupParametros

    ''' <summary>
    ''' Created in the constructor like the popups, with the same Nothing behaviour if reassigned.
    ''' </summary>
    Public Property Shopping As DTOAssistenteVendaShopping

    'Dispose	
    Private disposedValue As Boolean

    ''' <summary>
    ''' The If body is empty, so the flag is set on every call and nothing is released. The child
    ''' lists and nested objects stay usable after Dispose. Overridable lets a derived class add its
    ''' own cleanup.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then

        End If
        Me.disposedValue = True
    End Sub

    ''' <summary>
    ''' Calling Dispose more than once is harmless because it only sets the flag again.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub
End Class
End Namespace
