' Holds the figures of an ICMS difference calculation: an accounting value, a difference value and
' two nested containers, one for entry notes and one for their line items. Nothing here computes
' anything; callers fill in and read the fields. Each nested class is a single record and a list
' of records of its own type at once, through Add, Item and Count. Dispose only sets a flag and
' releases nothing.
Imports System.Runtime.InteropServices

''' <summary>
''' COM clients see the interface ComClass builds from the public members. Renaming, removing or
''' reordering a public member changes what compiled COM clients bind to.
''' </summary>
<ComClass()>
Public Class ResultadoApuracaoICMS
    Implements IDisposable

#Region " Membros "

    ''' <summary>
    ''' Both Double fields start at 0 and take any value a caller assigns, including negatives and
    ''' NaN, because no setter checks its input.
    ''' </summary>
    Private _ValorContabil As Double
    Private _ValorDiferenca As Double
    ''' <summary>
    ''' Both containers are created with the object, so their getters return an empty container
    ''' until a setter replaces it.
    ''' </summary>
    Private _ItensNotaFiscalEntDifICMS As New ItensNotasFiscaisDifICMS
    Private _NotasFiscaisEnt As New NotasFiscaisEntDifICMS

#End Region

#Region " Construtor - Destrutor "

#End Region

#Region " Propriedades  "

    Public Property ValorContabil() As Double
        Get
            Return _ValorContabil
        End Get
        Set(ByVal value As Double)
            _ValorContabil = value
        End Set
    End Property

    'Esta 'e a diferença entre as alíquotas
    Public Overridable Property ValorDiferenca() As Double
        Get
            ' The property is Overridable, so a derived class can return something other than this
            ' field, and code in a derived class should not assume the two match.
            Return _ValorDiferenca
        End Get
        Set(ByVal value As Double)
            _ValorDiferenca = value
        End Set
    End Property

    ''' <summary>
    ''' The setter swaps the whole container. Items added to the old one are no longer reachable
    ''' through this object. Assigning Nothing is accepted, and the getter then returns Nothing.
    ''' </summary>
    Public Property ItensNotaFiscalEntDifICMS() As ItensNotasFiscaisDifICMS
        Get
            Return _ItensNotaFiscalEntDifICMS
        End Get
        Set(ByVal value As ItensNotasFiscaisDifICMS)
            _ItensNotaFiscalEntDifICMS = value
        End Set
    End Property

    ''' <summary>
    ''' The setter behaves like the one for ItensNotaFiscalEntDifICMS: it replaces the container,
    ''' and Nothing is stored as given.
    ''' </summary>
    Public Property NotasFiscaisEnt() As NotasFiscaisEntDifICMS
        Get
            Return _NotasFiscaisEnt
        End Get
        Set(ByVal value As NotasFiscaisEntDifICMS)
            _NotasFiscaisEnt = value
        End Set
    End Property

#End Region

#Region " Métodos "

#Region "IDisposable Support"
    ''' <summary>
    ''' Every call to Dispose(Boolean) sets this flag, and no other member reads it, so properties
    ''' keep working after Dispose.
    ''' </summary>
    Private disposedValue As Boolean ' To detect redundant calls


    ''' <summary>
    ''' The empty If block runs only on the first call, because the flag is set after it. Cleanup
    ''' placed there therefore runs once, however many times Dispose is called.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then

        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        ' The class declares no finalizer. This call only tells the runtime not to run
        ' finalization for this instance.
        GC.SuppressFinalize(Me)
    End Sub
#End Region

#End Region

#Region " Classes "

    ''' <summary>
    ''' The instance held by the outer class acts as a list of notes. Its own header fields, such as
    ''' Num_nfe, belong to that container and not to the notes added to it.
    ''' </summary>
    <ComClass()>
    Public Class NotasFiscaisEntDifICMS

        ''' <summary>
        ''' The list holds instances of this same class, and each of those has its own list. A flat
        ''' list is one container with leaf items.
        ''' </summary>
        Private ListaItens As New List(Of NotasFiscaisEntDifICMS)
        Private _Empresa_nfe As Short
        Private _Num_nfe As Integer
        Private _Especie_nfe As String
        Private _NumNfAux_nfe As String
        Private _Serie_nfe As String
        Private _Tipo_nfe As Short
        ''' <summary>
        ''' The note total is stored as given. It is not summed from the line items in
        ''' ItensNotasFiscaisDifICMS, so the caller must keep the two consistent.
        ''' </summary>
        Private _ValorTotNota_nfe As Double
        Private _UFRementente As String
        Private _UFLancamento As String
        Private _NfEletronica_nfe As Boolean
        ''' <summary>
        ''' If this is never set, it keeps the Date default, 01/01/0001 00:00, and not Nothing.
        ''' </summary>
        Private _DataSaiEnt_nfe As Date

        ''' <summary>
        ''' List.Add takes any reference, so Nothing and the same note added twice are both stored.
        ''' Each counts toward Count.
        ''' </summary>
        Public Sub Add(ByVal NovoItem As NotasFiscaisEntDifICMS)
            ListaItens.Add(NovoItem)
        End Sub

        ''' <summary>
        ''' Positions are zero-based. With Count = 3, valid values are 0 to 2, and 3 throws
        ''' ArgumentOutOfRangeException from the list indexer.
        ''' </summary>
        Public Function Item(ByVal Posicao As Integer) As NotasFiscaisEntDifICMS
            Return ListaItens(Posicao)
        End Function

        ''' <summary>
        ''' Count covers only the items added through Add. It does not include the container itself
        ''' or items in nested lists.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return ListaItens.Count
            End Get
        End Property

        Public Property Empresa_nfe() As Short
            Get
                Return _Empresa_nfe
            End Get
            Set(ByVal value As Short)
                _Empresa_nfe = value
            End Set
        End Property

        Public Property Num_nfe() As Integer
            Get
                Return _Num_nfe
            End Get
            Set(ByVal value As Integer)
                _Num_nfe = value
            End Set
        End Property

        Public Property Especie_nfe() As String
            Get
                Return _Especie_nfe
            End Get
            Set(ByVal value As String)
                _Especie_nfe = value
            End Set
        End Property

        Public Property NumNfAux_nfe() As String
            Get
                Return _NumNfAux_nfe
            End Get
            Set(ByVal value As String)
                _NumNfAux_nfe = value
            End Set
        End Property

        Public Property Serie_nfe() As String
            Get
                Return _Serie_nfe
            End Get
            Set(ByVal value As String)
                _Serie_nfe = value
            End Set
        End Property

        Public Property Tipo_nfe() As Short
            Get
                Return _Tipo_nfe
            End Get
            Set(ByVal value As Short)
                _Tipo_nfe = value
            End Set
        End Property

        Public Property ValorTotNota_nfe() As Double
            Get
                Return _ValorTotNota_nfe
            End Get
            Set(ByVal value As Double)
                _ValorTotNota_nfe = value
            End Set
        End Property

        Public Property UFRementente() As String
            Get
                Return _UFRementente
            End Get
            Set(ByVal value As String)
                _UFRementente = value
            End Set
        End Property

        Public Property UFLancamento() As String
            Get
                Return _UFLancamento
            End Get
            Set(ByVal value As String)
                _UFLancamento = value
            End Set
        End Property

        Public Property NfEletronica_nfe() As Boolean
            Get
                Return _NfEletronica_nfe
            End Get
            Set(ByVal value As Boolean)
                _NfEletronica_nfe = value
            End Set
        End Property

        Public Property DataSaiEnt_nfe() As Date
            Get
                Return _DataSaiEnt_nfe
            End Get
            Set(ByVal value As Date)
                _DataSaiEnt_nfe = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Each line item repeats the note's NumNfAux_nfe, Serie_nfe, Especie_nfe and NfEletronica_nfe,
    ''' so it can be matched to a note by value, since it holds no reference to a
    ''' NotasFiscaisEntDifICMS.
    ''' </summary>
    <ComClass()>
    Public Class ItensNotasFiscaisDifICMS

        ''' <summary>
        ''' This works like the list in NotasFiscaisEntDifICMS: the container instance's own item
        ''' fields are separate from those of the items it holds.
        ''' </summary>
        Private ListaItens As New List(Of ItensNotasFiscaisDifICMS)
        Private _Empresa_infep As Short
        Private _NumNfe_infep As Integer
        Private _Num_infep As Integer
        Private _ValContabil_infep As Double
        ''' <summary>
        ''' The rate and the difference are stored independently, and nothing in this class derives
        ''' one from the other or from ValContabil_infep.
        ''' </summary>
        Private _AliquotaICMS As Double
        Private _ValDiferencaICMS_infep As Double
        Private _Codigo_st As String
        Private _ValTotProd_infep As Double
        Private _NumNfAux_nfe As String
        Private _Serie_nfe As String
        Private _Especie_nfe As String
        Private _NfEletronica_nfe As Boolean
        Private _Descricao_st As String
        Private _NumProd_infep As String
        Private _DescrProd_infep As String
        Private _NCM_infep As String

        ''' <summary>
        ''' Nothing and duplicate items are accepted. Items keep the order in which they were added,
        ''' which is the order Item returns them in.
        ''' </summary>
        Public Sub Add(ByVal NovoItem As ItensNotasFiscaisDifICMS)
            ListaItens.Add(NovoItem)
        End Sub

        ''' <summary>
        ''' The index is zero-based. With Count = 0, any index, including 0, throws
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Public Function Item(ByVal Posicao As Integer) As ItensNotasFiscaisDifICMS
            Return ListaItens(Posicao)
        End Function

        Public ReadOnly Property Count() As Integer
            Get
                Return ListaItens.Count
            End Get
        End Property

        Public Property Empresa_infep() As Short
            Get
                Return _Empresa_infep
            End Get
            Set(ByVal value As Short)
                _Empresa_infep = value
            End Set
        End Property

        Public Property NumNfe_infep() As Integer
            Get
                Return _NumNfe_infep
            End Get
            Set(ByVal value As Integer)
                _NumNfe_infep = value
            End Set
        End Property

        Public Property Num_infep() As Integer
            Get
                Return _Num_infep
            End Get
            Set(ByVal value As Integer)
                _Num_infep = value
            End Set
        End Property

        Public Property ValContabil_infep() As Double
            Get
                Return _ValContabil_infep
            End Get
            Set(ByVal value As Double)
                _ValContabil_infep = value
            End Set
        End Property

        Public Property ValTotProd_infep() As Double
            Get
                Return _ValTotProd_infep
            End Get
            Set(ByVal value As Double)
                _ValTotProd_infep = value
            End Set
        End Property

        ''' <summary>
        ''' The rate is stored without a range check. Whether it is a percentage or a fraction
        ''' depends on the caller that fills it in.
        ''' </summary>
        Public Property AliquotaICMS() As Double
            Get
                Return _AliquotaICMS
            End Get
            Set(ByVal value As Double)
                _AliquotaICMS = value
            End Set
        End Property

        ''' <summary>
        ''' The per-item differences are not added into the outer ValorDiferenca, so any total must
        ''' be worked out and assigned by the caller.
        ''' </summary>
        Public Property ValDiferencaICMS_infep() As Double
            Get
                Return _ValDiferencaICMS_infep
            End Get
            Set(ByVal value As Double)
                _ValDiferencaICMS_infep = value
            End Set
        End Property

        ''' <summary>
        ''' The code and its description in Descricao_st are set separately, and nothing checks that
        ''' they agree.
        ''' </summary>
        Public Property Codigo_st() As String
            Get
                Return _Codigo_st
            End Get
            Set(ByVal value As String)
                _Codigo_st = value
            End Set
        End Property

        Public Property NumNfAux_nfe() As String
            Get
                Return _NumNfAux_nfe
            End Get
            Set(ByVal value As String)
                _NumNfAux_nfe = value
            End Set
        End Property

        Public Property Especie_nfe() As String
            Get
                Return _Especie_nfe
            End Get
            Set(ByVal value As String)
                _Especie_nfe = value
            End Set
        End Property

        Public Property Serie_nfe() As String
            Get
                Return _Serie_nfe
            End Get
            Set(ByVal value As String)
                _Serie_nfe = value
            End Set
        End Property

        Public Property NfEletronica_nfe() As Boolean
            Get
                Return _NfEletronica_nfe
            End Get
            Set(ByVal value As Boolean)
                _NfEletronica_nfe = value
            End Set
        End Property

        Public Property Descricao_st() As String
            Get
                Return _Descricao_st
            End Get
            Set(ByVal value As String)
                _Descricao_st = value
            End Set
        End Property

        Public Property NumProd_infep() As String
            Get
                Return _NumProd_infep
            End Get
            Set(ByVal value As String)
                _NumProd_infep = value
            End Set
        End Property

        Public Property DescrProd_infep() As String
            Get
                Return _DescrProd_infep
            End Get
            Set(ByVal value As String)
                _DescrProd_infep = value
            End Set
        End Property

        ''' <summary>
        ''' Like the other String fields, this stays Nothing until it is assigned.
        ''' </summary>
        Public Property NCM_infep() As String
            Get
                Return _NCM_infep
            End Get
            Set(ByVal value As String)
                _NCM_infep = value
            End Set
        End Property

    End Class

#End Region

End Class
