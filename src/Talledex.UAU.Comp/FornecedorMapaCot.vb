''' <summary>
''' Holds a supplier code, an array of InsumoMapaCot entries and a freight value. Entries are
''' appended one at a time with addInsumo and found by code with consultarInsumo. InsumoMapaCot
''' stores one item's quantity and prices and derives Total and ValorUnitarioRelativo from them.
''' ComClass exposes the class to COM.
''' </summary>
<ComClass()> _
Public Class FornecedorMapaCot

    Private _codigoFornecedor As Integer
    Private _listaInsumos As InsumoMapaCot()
    Private _valorFrete As Double
    Private _freteUtilizado As Boolean

    Public Sub New()
        ' Starts with an empty array (upper bound -1, length 0), so addInsumo can grow it and
        ' consultarInsumo finds nothing instead of failing.
        listaInsumos = New InsumoMapaCot(-1) {}
    End Sub

    Public Property CodigoFornecedor As Integer

        Get
            Return Me._codigoFornecedor
        End Get
        Set(ByVal value As Integer)
            Me._codigoFornecedor = value

        End Set
    End Property

    Public Property listaInsumos As InsumoMapaCot()

        Get
            Return Me._listaInsumos
        End Get
        Set(ByVal value As InsumoMapaCot())

            Me._listaInsumos = value

        End Set
    End Property

    Public Property valorFrete As Double
        Get
            ' While FreteUtilizado is True the getter reports 0 but keeps the stored value.
            ' Setting 150 and marking freight used gives 0; clearing the flag gives 150 again.
            If FreteUtilizado Then
                Return 0
            Else
                Return _valorFrete
            End If
        End Get

        Set(ByVal value As Double)
            Me._valorFrete = value
        End Set
    End Property

    Public Property FreteUtilizado As Boolean

        Get
            Return Me._freteUtilizado
        End Get
        Set(ByVal value As Boolean)
            Me._freteUtilizado = value
        End Set
    End Property

    Public ReadOnly Property consultarInsumo(ByVal codigoInsumo As String) As InsumoMapaCot
        Get
            ' Linear search that returns the first entry whose code matches, or Nothing. The array
            ' and each of its entries must not be Nothing.
            For j As Integer = 0 To Me.listaInsumos.Length - 1

                If codigoInsumo = listaInsumos(j).CodigoInsumo Then
                    Return listaInsumos(j)
                End If


            Next

            Return Nothing

        End Get
    End Property


    Public Sub addInsumo(ByVal insumo As InsumoMapaCot)

        Try
            ' If the array was set to Nothing, the insumo is not added and no error is raised.
            If Me._listaInsumos IsNot Nothing Then
                ' Setting the upper bound to the old length grows the array by one and copies it:
                ' length 2 becomes 3, and the new item goes to index 2.
                ReDim Preserve Me._listaInsumos(Me._listaInsumos.Length)
                Me._listaInsumos(Me._listaInsumos.Length - 1) = insumo
            End If
        Catch ex As Exception
            Throw
        End Try
       
    End Sub


End Class

Public Class InsumoMapaCot

    Private _codigoInsumo As String
    Private _quantidade As Double
    Private _preco As Double
    Private _precoOriginal As Double
    Private _frete As Double
    Private _sequencia As Integer
    Private _total As Double
    Private _valorUnitarioRelativo As Double
    Private _codigoFonecedorEscolhido As String

    Public Property CodigoInsumo As String


        Get
            Return Me._codigoInsumo
        End Get
        Set(ByVal value As String)
            Me._codigoInsumo = value

        End Set

    End Property


    Public Property Quantidade As Double
        Get
            Return Me._quantidade
        End Get
        Set(ByVal value As Double)
            Me._quantidade = value
        End Set
    End Property

    Public Property Preco As Double
        Get
            Return Me._preco
        End Get
        Set(ByVal value As Double)
            Me._preco = value
        End Set
    End Property

    Public Property PrecoOriginal As Double
        Get
            Return Me._precoOriginal
        End Get
        Set(ByVal value As Double)
            Me._precoOriginal = value
        End Set
    End Property

    Public Property Frete As Double
        Get
            Return Me._frete
        End Get
        Set(ByVal value As Double)
            Me._frete = value
        End Set
    End Property

    Public Property Sequencia As Integer
        Get
            Return Me._sequencia
        End Get
        Set(ByVal value As Integer)
            Me._sequencia = value
        End Set
    End Property

    Public Property Total As Double
        Get
            ' Always computed as quantity times price, for example 4 × 2.5 = 10; a value given to
            ' the setter is stored but not returned here.
            Return Me._quantidade * _preco

        End Get
        Set(ByVal value As Double)
            Me._total = value
        End Set
    End Property

    Public Property ValorUnitarioRelativo As Double
        Get
            ' Total divided by quantity, which equals Preco for any nonzero quantity; with a
            ' quantity of 0 the Double division gives NaN.
            Return Me.Total / _quantidade
        End Get
        Set(ByVal value As Double)
            Me._valorUnitarioRelativo = value
        End Set
    End Property

    Public Property CodigoFornecedorEscolhido As String
        Get
            Return Me._codigoFonecedorEscolhido
        End Get
        Set(ByVal value As String)
            Me._codigoFonecedorEscolhido = value
        End Set
    End Property
End Class
