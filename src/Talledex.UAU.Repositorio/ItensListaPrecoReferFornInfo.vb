' Carries the nineteen values of one record as a data object with no logic of its own. Each value
' is kept in a Protected field and exposed through an Overridable property with the same name
' minus the underscore. Twelve of the fields are nullable, while every numeric or date property
' uses the plain type, so the setters always leave a value behind and the getters need one to be
' present. The full constructor routes each argument through those setters, while the
' parameterless one leaves the nullable fields empty. ColumnNames caches one column-names object
' per instance.
Imports System
Imports System.Collections.CollectionBase

''' <summary>
''' AutoDual exposes the public members to COM through a dual class interface, so they are callable
''' from COM clients as well as from .NET code.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
 Public Class ItensListaPrecoReferFornInfo
    Inherits Talledex.UAU.DAL.Info

#Region "Variáveis"

    ''' <summary>
    ''' NumLista_ilprf, CodIns_ilprf, CodForn_ilprf, Data_ilprf and Num_ilprf are not nullable.
    ''' After the parameterless constructor they read as 0, Nothing or DateTime.MinValue rather than
    ''' failing.
    ''' </summary>
    Protected _NumLista_ilprf As Int32
    Protected _CodIns_ilprf As String
    Protected _CodForn_ilprf As Int32
    ''' <summary>
    ''' This and the other nullable fields below start as Nothing after the parameterless
    ''' constructor. Reading their property before assigning a value fails on the narrowing to the
    ''' plain type.
    ''' </summary>
    Protected _Preco_ilprf As Double?
    Protected _DataCot_ilprf As DateTime?
    Protected _Data_ilprf As DateTime
    Protected _UsrAlt_ilprf As String
    Protected _QtdeMinima_ilprf As Double?
    Protected _Multiplo_ilprf As Double?
    Protected _DiasEntrega_ilprf As Int32?
    Protected _TipoFrete_ilprf As Byte?
    Protected _Observacao_ilprf As String
    Protected _PorcIPI_ilprf As Double?
    Protected _ValorIPI_ilprf As Double?
    Protected _PorcICMS_ilprf As Double?
    Protected _ValorICMS_ilprf As Double?
    Protected _PorcDifICMS_ilprf As Double?
    Protected _ValorDifICMS_ilprf As Double?
    Protected _Num_ilprf As Int32

#End Region

#Region "Construtores"

    ''' <summary>
    ''' Leaves the twelve nullable fields empty, so set each one through its property before any
    ''' code reads it.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Every argument is a plain value and goes through the Overridable setter, so an object built
    ''' here has all twelve nullable fields filled. Passing Nothing for a Double or DateTime
    ''' argument stores 0 or DateTime.MinValue, not an empty field.
    ''' </summary>
    Public Sub New(ByVal NumLista_ilprf As Int32, ByVal CodIns_ilprf As String, ByVal CodForn_ilprf As Int32, ByVal Preco_ilprf As Double, ByVal DataCot_ilprf As DateTime, ByVal Data_ilprf As DateTime, ByVal UsrAlt_ilprf As String, ByVal QtdeMinima_ilprf As Double, ByVal Multiplo_ilprf As Double, ByVal DiasEntrega_ilprf As Int32, ByVal TipoFrete_ilprf As Byte, ByVal Observacao_ilprf As String, ByVal PorcIPI_ilprf As Double, ByVal ValorIPI_ilprf As Double, ByVal PorcICMS_ilprf As Double, ByVal ValorICMS_ilprf As Double, ByVal PorcDifICMS_ilprf As Double, ByVal ValorDifICMS_ilprf As Double, ByVal Num_ilprf As Int32)
        MyBase.New()
        Me.NumLista_ilprf = NumLista_ilprf
        Me.CodIns_ilprf = CodIns_ilprf
        Me.CodForn_ilprf = CodForn_ilprf
        Me.Preco_ilprf = Preco_ilprf
        Me.DataCot_ilprf = DataCot_ilprf
        Me.Data_ilprf = Data_ilprf
        Me.UsrAlt_ilprf = UsrAlt_ilprf
        Me.QtdeMinima_ilprf = QtdeMinima_ilprf
        Me.Multiplo_ilprf = Multiplo_ilprf
        Me.DiasEntrega_ilprf = DiasEntrega_ilprf
        Me.TipoFrete_ilprf = TipoFrete_ilprf
        Me.Observacao_ilprf = Observacao_ilprf
        Me.PorcIPI_ilprf = PorcIPI_ilprf
        Me.ValorIPI_ilprf = ValorIPI_ilprf
        Me.PorcICMS_ilprf = PorcICMS_ilprf
        Me.ValorICMS_ilprf = ValorICMS_ilprf
        Me.PorcDifICMS_ilprf = PorcDifICMS_ilprf
        Me.ValorDifICMS_ilprf = ValorDifICMS_ilprf
        Me.Num_ilprf = Num_ilprf
    End Sub

#End Region

#Region "Propriedades"

    Public Overridable Property NumLista_ilprf() As Int32
        Get
            Return _NumLista_ilprf
        End Get
        Set(ByVal value As Int32)
            _NumLista_ilprf = value
        End Set
    End Property
    Public Overridable Property CodIns_ilprf() As String
        Get
            Return _CodIns_ilprf
        End Get
        Set(ByVal value As String)
            _CodIns_ilprf = value
        End Set
    End Property
    Public Overridable Property CodForn_ilprf() As Int32
        Get
            Return _CodForn_ilprf
        End Get
        Set(ByVal value As Int32)
            _CodForn_ilprf = value
        End Set
    End Property
    ''' <summary>
    ''' The getter converts Double? to Double. A stored 12.5 reads back as 12.5, while an empty
    ''' field makes the read fail.
    ''' </summary>
    Public Overridable Property Preco_ilprf() As Double
        Get
            Return _Preco_ilprf
        End Get
        Set(ByVal value As Double)
            _Preco_ilprf = value
        End Set
    End Property
    Public Overridable Property DataCot_ilprf() As DateTime
        Get
            Return _DataCot_ilprf
        End Get
        Set(ByVal value As DateTime)
            _DataCot_ilprf = value
        End Set
    End Property
    ''' <summary>
    ''' Unlike DataCot_ilprf, this field is a plain DateTime, so an object created empty reads
    ''' DateTime.MinValue here.
    ''' </summary>
    Public Overridable Property Data_ilprf() As DateTime
        Get
            Return _Data_ilprf
        End Get
        Set(ByVal value As DateTime)
            _Data_ilprf = value
        End Set
    End Property
    Public Overridable Property UsrAlt_ilprf() As String
        Get
            Return _UsrAlt_ilprf
        End Get
        Set(ByVal value As String)
            _UsrAlt_ilprf = value
        End Set
    End Property
    Public Overridable Property QtdeMinima_ilprf() As Double
        Get
            Return _QtdeMinima_ilprf
        End Get
        Set(ByVal value As Double)
            _QtdeMinima_ilprf = value
        End Set
    End Property
    Public Overridable Property Multiplo_ilprf() As Double
        Get
            Return _Multiplo_ilprf
        End Get
        Set(ByVal value As Double)
            _Multiplo_ilprf = value
        End Set
    End Property
    ''' <summary>
    ''' The field is Int32? but the property is Int32. Writing 0 stores 0, which from then on is
    ''' indistinguishable from a real zero-day value.
    ''' </summary>
    Public Overridable Property DiasEntrega_ilprf() As Int32
        Get
            Return _DiasEntrega_ilprf
        End Get
        Set(ByVal value As Int32)
            _DiasEntrega_ilprf = value
        End Set
    End Property
    ''' <summary>
    ''' Byte limits the value to 0 through 255. A caller passing a larger Integer fails on the
    ''' conversion before this setter runs.
    ''' </summary>
    Public Overridable Property TipoFrete_ilprf() As Byte
        Get
            Return _TipoFrete_ilprf
        End Get
        Set(ByVal value As Byte)
            _TipoFrete_ilprf = value
        End Set
    End Property
    Public Overridable Property Observacao_ilprf() As String
        Get
            Return _Observacao_ilprf
        End Get
        Set(ByVal value As String)
            _Observacao_ilprf = value
        End Set
    End Property
    ''' <summary>
    ''' The IPI, ICMS and DifICMS pairs keep the percentage and the value in separate properties.
    ''' Nothing here derives one from the other, so each must be set on its own.
    ''' </summary>
    Public Overridable Property PorcIPI_ilprf() As Double
        Get
            Return _PorcIPI_ilprf
        End Get
        Set(ByVal value As Double)
            _PorcIPI_ilprf = value
        End Set
    End Property
    Public Overridable Property ValorIPI_ilprf() As Double
        Get
            Return _ValorIPI_ilprf
        End Get
        Set(ByVal value As Double)
            _ValorIPI_ilprf = value
        End Set
    End Property
    Public Overridable Property PorcICMS_ilprf() As Double
        Get
            Return _PorcICMS_ilprf
        End Get
        Set(ByVal value As Double)
            _PorcICMS_ilprf = value
        End Set
    End Property
    Public Overridable Property ValorICMS_ilprf() As Double
        Get
            Return _ValorICMS_ilprf
        End Get
        Set(ByVal value As Double)
            _ValorICMS_ilprf = value
        End Set
    End Property
    Public Overridable Property PorcDifICMS_ilprf() As Double
        Get
            Return _PorcDifICMS_ilprf
        End Get
        Set(ByVal value As Double)
            _PorcDifICMS_ilprf = value
        End Set
    End Property
    Public Overridable Property ValorDifICMS_ilprf() As Double
        Get
            Return _ValorDifICMS_ilprf
        End Get
        Set(ByVal value As Double)
            _ValorDifICMS_ilprf = value
        End Set
    End Property
    Public Overridable Property Num_ilprf() As Int32
        Get
            Return _Num_ilprf
        End Get
        Set(ByVal value As Int32)
            _Num_ilprf = value
        End Set
    End Property

    ''' <summary>
    ''' Because the method is not Shared, the Static local is per instance. The first call creates
    ''' the object, and later calls on the same instance return that same reference.
    ''' </summary>
    Public Function ColumnNames() As _ItensListaPrecoReferForn.ItensListaPrecoReferFornColumnNames
        Static _cols As _ItensListaPrecoReferForn.ItensListaPrecoReferFornColumnNames
        If _cols Is Nothing Then
            _cols = New _ItensListaPrecoReferForn.ItensListaPrecoReferFornColumnNames
        End If
        Return _cols
    End Function

#End Region

End Class
