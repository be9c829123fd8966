' Carries one Itens_ProcInfo record, an applied quantity, two totals and six lists of related
' records (ItemProcSIInfo, FEstoqueInfo, EntradaInfo, HistoricoEntregaInfo, LocalInsEstoqueInfo,
' AdContSiInfo) as a COM-visible object. Each list follows the same pattern: a List property for
' .NET callers, an array property that copies it, an Adicionar method and a limpar method, all
' acting on the one private list. The only computed value is QtdeItem, which subtracts
' QtdeAplicada from the item's QtdeProc_Item. Nothing here validates the lists or links them to
' each other, so callers may fill and read them in any order.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Repositorio

''' <summary>
''' ComClass exposes the public members to COM clients. COM cannot use generic types, so those
''' clients read the lists through the array properties.
''' </summary>
<ComClass()>
Public Class ItensProcessoPagamento

        ''' <summary>
        ''' Created up front so QtdeItem can read it without a null check. Assigning Nothing through
        ''' Itens_proc makes QtdeItem throw.
        ''' </summary>
        Private _itensProc As Itens_ProcInfo = New Itens_ProcInfo
        ''' <summary>
        ''' Only QtdeItem reads this value, where it is subtracted from the item's quantity.
        ''' </summary>
        Private _qtdeAplicada As Double
        ''' <summary>
        ''' Both totals are stored exactly as given, and nothing in this class sums items to produce
        ''' them.
        ''' </summary>
        Private _totalItem As Double
        Private _totalVincItem As Double

        ''' <summary>
        ''' Every list starts empty rather than Nothing, so the add, clear and array members work on
        ''' a fresh instance.
        ''' </summary>
        Private _listaItemProcSI As List(Of ItemProcSIInfo) = New List(Of ItemProcSIInfo)

        Private _listaFEstoque As List(Of FEstoqueInfo) = New List(Of FEstoqueInfo)
        Private _listaEntrada As List(Of EntradaInfo) = New List(Of EntradaInfo)
        Private _listaHistoricoEntrega As List(Of HistoricoEntregaInfo) = New List(Of HistoricoEntregaInfo)
        Private _listaLocalInsEstoque As List(Of LocalInsEstoqueInfo) = New List(Of LocalInsEstoqueInfo)

        Private _adContSi As AdContSiInfo = New AdContSiInfo
        Private _listaAdContSi As List(Of AdContSiInfo) = New List(Of AdContSiInfo)
        Private _tipoItem As Byte

        Public Property Itens_proc As Itens_ProcInfo
            Get
                Return _itensProc
            End Get
            Set(value As Itens_ProcInfo)
                _itensProc = value
            End Set
        End Property

        Public Property QtdeAplicada As Double
            Get
                Return _qtdeAplicada
            End Get
            Set(value As Double)
                _qtdeAplicada = value
            End Set
        End Property

        Public Property TotalItem As Double
            Get
                Return _totalItem
            End Get
            Set(value As Double)
                _totalItem = value
            End Set
        End Property

        Public Property TotalVincItem As Double
            Get
                Return _totalVincItem
            End Get
            Set(value As Double)
                _totalVincItem = value
            End Set
        End Property


        ''' <summary>
        ''' Recomputed on every read. For example, QtdeProc_Item 10 with QtdeAplicada 4 gives 6.
        ''' There is no lower bound, so applying 12 gives -2.
        ''' </summary>
        Public ReadOnly Property QtdeItem As Double
            Get
                Return Itens_proc.QtdeProc_Item - _qtdeAplicada
            End Get
        End Property


        Public Property ListaItemProcSi As List(Of ItemProcSIInfo)
            Get
                Return _listaItemProcSI
            End Get
            Set(value As List(Of ItemProcSIInfo))
                _listaItemProcSI = value
            End Set
        End Property

        Public ReadOnly Property ListaItemProcSiVetor As ItemProcSIInfo()
            Get
                ' ToArray builds a new array on each read, so adding to or removing from the
                ' returned array does not change the list.
                Return _listaItemProcSI.ToArray
            End Get
        End Property

        Public Sub AdicionarItemProcSI(itemProc As ItemProcSIInfo)
            _listaItemProcSI.Add(itemProc)
        End Sub

        ''' <summary>
        ''' Clears the list in place, so any caller that kept the list reference also sees it
        ''' emptied.
        ''' </summary>
        Public Sub limparItenmProcSI()
            _listaItemProcSI.Clear()
        End Sub

        Public Property ListaFEstoque As List(Of FEstoqueInfo)
            Get
                Return _listaFEstoque
            End Get
            Set(value As List(Of FEstoqueInfo))
                _listaFEstoque = value
            End Set
        End Property

        Public ReadOnly Property ListaFEstoqueVetor As FEstoqueInfo()
            Get
                Return _listaFEstoque.ToArray
            End Get
        End Property

        Public Sub AdicionarFEstoque(ByVal info As FEstoqueInfo)
            _listaFEstoque.Add(info)
        End Sub

        Public Sub LimparFEstoque()
            _listaFEstoque.Clear()
        End Sub


        Public Property ListaEntrada As List(Of EntradaInfo)
            Get
                Return _listaEntrada
            End Get
            Set(value As List(Of EntradaInfo))
                _listaEntrada = value
            End Set
        End Property

        Public ReadOnly Property ListaEntradaVetor As EntradaInfo()
            Get
                Return _listaEntrada.ToArray
            End Get
        End Property

        Public Sub AdicionarEntrada(ByVal info As EntradaInfo)
            _listaEntrada.Add(info)
        End Sub

        Public Sub limparEntrada()
            _listaEntrada.Clear()
        End Sub

        Public Property ListaHistoricoEntrega As List(Of HistoricoEntregaInfo)
            Get
                Return _listaHistoricoEntrega
            End Get
            Set(value As List(Of HistoricoEntregaInfo))
                _listaHistoricoEntrega = value
            End Set
        End Property

        Public ReadOnly Property ListaHistoricoEntregaVetor As HistoricoEntregaInfo()
            Get
                Return _listaHistoricoEntrega.ToArray
            End Get
        End Property

        Public Sub AdicionarHistoricoEntrega(ByVal info As HistoricoEntregaInfo)
            _listaHistoricoEntrega.Add(info)
        End Sub

        Public Sub limparHistoricoEntrega()
            _listaHistoricoEntrega.Clear()
        End Sub


        Public Property ListaLocalInsEstoque As List(Of LocalInsEstoqueInfo)
            Get
                Return _listaLocalInsEstoque
            End Get
            Set(value As List(Of LocalInsEstoqueInfo))
                _listaLocalInsEstoque = value
            End Set
        End Property

        Public ReadOnly Property ListaLocalInsEstoqueVetor As LocalInsEstoqueInfo()
            Get
                Return _listaLocalInsEstoque.ToArray
            End Get
        End Property

        Public Sub AdicionarLocalInsEstoque(ByVal info As LocalInsEstoqueInfo)
            _listaLocalInsEstoque.Add(info)
        End Sub

        Public Sub limparLocalInsEstoque()
            _listaLocalInsEstoque.Clear()
        End Sub

        ''' <summary>
        ''' A single record kept apart from ListaAdContSi; setting it does not add it to the list.
        ''' </summary>
        Public Property AdContSi As AdContSiInfo
            Get
                Return _adContSi
            End Get
            Set(value As AdContSiInfo)
                _adContSi = value
            End Set
        End Property

        Public Property ListaAdContSi As List(Of AdContSiInfo)
            Get
                Return _listaAdContSi
            End Get
            Set(value As List(Of AdContSiInfo))
                _listaAdContSi = value
            End Set
        End Property

        ''' <summary>
        ''' Tipo do vinculo na  tabela ADITEMCSI
        ''' </summary>
        Public Property tipoItem As Byte
            Get
                Return _tipoItem
            End Get
            Set(value As Byte)
                _tipoItem = value
            End Set
        End Property

        Public ReadOnly Property ListaAdContSiVetor As AdContSiInfo()
            Get
                Return _listaAdContSi.ToArray
            End Get
        End Property

        ''' <summary>
        ''' Appends without any duplicate check, so adding the same record twice stores it twice.
        ''' </summary>
        Public Sub AdicionarAdContSi(ByVal info As AdContSiInfo)
            _listaAdContSi.Add(info)
        End Sub

        Public Sub limparAdContSi()
            _listaAdContSi.Clear()
        End Sub


    End Class
