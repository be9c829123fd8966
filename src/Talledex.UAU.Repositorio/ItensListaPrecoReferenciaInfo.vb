' Carries the eighteen values of one record as a data object with no logic of its own, each in a
' Protected field behind an Overridable property named like it. Every value other than
' NumLista_ilpr and the four strings is nullable in its field but plain in its property, so it
' must be assigned before it is read. The full constructor fills all of them through the setters,
' while the parameterless one leaves the thirteen nullable fields empty. ColumnNames caches one
' column-names object per instance.
Imports System
Imports System.Collections.CollectionBase

''' <summary>
''' AutoDual gives COM clients a dual interface over the public properties and ColumnNames.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
 Public Class ItensListaPrecoReferenciaInfo
    Inherits Talledex.UAU.DAL.Info

#Region "Variáveis"

    Protected _NumLista_ilpr As Int32
    Protected _CodIns_ilpr As String
    ''' <summary>
    ''' Preco_ilpr and PrecoManual_ilpr are kept side by side, and neither property consults the
    ''' other.
    ''' </summary>
    Protected _Preco_ilpr As Double?
    Protected _PrecoManual_ilpr As Double?
    Protected _Unidade_ilpr As String
    ''' <summary>
    ''' FornecOrigem_ilpr and OrigemPreco_ilpr are nullable, yet the constructor and setters always
    ''' store a value. Only an object from the parameterless constructor can hold them empty.
    ''' </summary>
    Protected _FornecOrigem_ilpr As Int32?
    Protected _OrigemPreco_ilpr As Byte?
    Protected _DataCot_ilpr As DateTime?
    Protected _UsrAlt_ilpr As String
    Protected _DataManual_ilpr As DateTime?
    Protected _Qtde_ilpr As Double?
    Protected _Observacao_ilpr As String
    Protected _PorcIPI_ilprf As Double?
    Protected _ValorIPI_ilprf As Double?
    Protected _PorcICMS_ilprf As Double?
    Protected _ValorICMS_ilprf As Double?
    Protected _PorcDifICMS_ilprf As Double?
    Protected _ValorDifICMS_ilprf As Double?

#End Region

#Region "Construtores"

    ''' <summary>
    ''' Leaves NumLista_ilpr at 0, the strings at Nothing and every nullable field empty.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Routes each argument through its Overridable setter. Because every parameter has a plain
    ''' type, the resulting object has no empty nullable field.
    ''' </summary>
    Public Sub New(ByVal NumLista_ilpr As Int32, ByVal CodIns_ilpr As String, ByVal Preco_ilpr As Double, ByVal PrecoManual_ilpr As Double, ByVal Unidade_ilpr As String, ByVal FornecOrigem_ilpr As Int32, ByVal OrigemPreco_ilpr As Byte, ByVal DataCot_ilpr As DateTime, ByVal UsrAlt_ilpr As String, ByVal DataManual_ilpr As DateTime, ByVal Qtde_ilpr As Double, ByVal Observacao_ilpr As String, ByVal PorcIPI_ilprf As Double, ByVal ValorIPI_ilprf As Double, ByVal PorcICMS_ilprf As Double, ByVal ValorICMS_ilprf As Double, ByVal PorcDifICMS_ilprf As Double, ByVal ValorDifICMS_ilprf As Double)
        MyBase.New()
        Me.NumLista_ilpr = NumLista_ilpr
        Me.CodIns_ilpr = CodIns_ilpr
        Me.Preco_ilpr = Preco_ilpr
        Me.PrecoManual_ilpr = PrecoManual_ilpr
        Me.Unidade_ilpr = Unidade_ilpr
        Me.FornecOrigem_ilpr = FornecOrigem_ilpr
        Me.OrigemPreco_ilpr = OrigemPreco_ilpr
        Me.DataCot_ilpr = DataCot_ilpr
        Me.UsrAlt_ilpr = UsrAlt_ilpr
        Me.DataManual_ilpr = DataManual_ilpr
        Me.Qtde_ilpr = Qtde_ilpr
        Me.Observacao_ilpr = Observacao_ilpr
        Me.PorcIPI_ilprf = PorcIPI_ilprf
        Me.ValorIPI_ilprf = ValorIPI_ilprf
        Me.PorcICMS_ilprf = PorcICMS_ilprf
        Me.ValorICMS_ilprf = ValorICMS_ilprf
        Me.PorcDifICMS_ilprf = PorcDifICMS_ilprf
        Me.ValorDifICMS_ilprf = ValorDifICMS_ilprf
    End Sub

#End Region

#Region "Propriedades"

    Public Overridable Property NumLista_ilpr() As Int32
        Get
            Return _NumLista_ilpr
        End Get
        Set(ByVal value As Int32)
            _NumLista_ilpr = value
        End Set
    End Property
    Public Overridable Property CodIns_ilpr() As String
        Get
            Return _CodIns_ilpr
        End Get
        Set(ByVal value As String)
            _CodIns_ilpr = value
        End Set
    End Property
    ''' <summary>
    ''' Reads the Double? field as Double, which works only once a value is stored. For example,
    ''' after Preco_ilpr = 10 the read returns 10.
    ''' </summary>
    Public Overridable Property Preco_ilpr() As Double
        Get
            Return _Preco_ilpr
        End Get
        Set(ByVal value As Double)
            _Preco_ilpr = value
        End Set
    End Property
    Public Overridable Property PrecoManual_ilpr() As Double
        Get
            Return _PrecoManual_ilpr
        End Get
        Set(ByVal value As Double)
            _PrecoManual_ilpr = value
        End Set
    End Property
    Public Overridable Property Unidade_ilpr() As String
        Get
            Return _Unidade_ilpr
        End Get
        Set(ByVal value As String)
            _Unidade_ilpr = value
        End Set
    End Property
    Public Overridable Property FornecOrigem_ilpr() As Int32
        Get
            Return _FornecOrigem_ilpr
        End Get
        Set(ByVal value As Int32)
            _FornecOrigem_ilpr = value
        End Set
    End Property
    ''' <summary>
    ''' The Byte range is 0 to 255. The setter can store only a number in that range, never an empty
    ''' value.
    ''' </summary>
    Public Overridable Property OrigemPreco_ilpr() As Byte
        Get
            Return _OrigemPreco_ilpr
        End Get
        Set(ByVal value As Byte)
            _OrigemPreco_ilpr = value
        End Set
    End Property
    Public Overridable Property DataCot_ilpr() As DateTime
        Get
            Return _DataCot_ilpr
        End Get
        Set(ByVal value As DateTime)
            _DataCot_ilpr = value
        End Set
    End Property
    Public Overridable Property UsrAlt_ilpr() As String
        Get
            Return _UsrAlt_ilpr
        End Get
        Set(ByVal value As String)
            _UsrAlt_ilpr = value
        End Set
    End Property
    ''' <summary>
    ''' Assigning Nothing here stores DateTime.MinValue, since Nothing becomes the DateTime default
    ''' before the setter runs, so the field then has a value.
    ''' </summary>
    Public Overridable Property DataManual_ilpr() As DateTime
        Get
            Return _DataManual_ilpr
        End Get
        Set(ByVal value As DateTime)
            _DataManual_ilpr = value
        End Set
    End Property
    Public Overridable Property Qtde_ilpr() As Double
        Get
            Return _Qtde_ilpr
        End Get
        Set(ByVal value As Double)
            _Qtde_ilpr = value
        End Set
    End Property
    Public Overridable Property Observacao_ilpr() As String
        Get
            Return _Observacao_ilpr
        End Get
        Set(ByVal value As String)
            _Observacao_ilpr = value
        End Set
    End Property
    ''' <summary>
    ''' Percentage and value are separate properties, and nothing here computes one from the other.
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

    ''' <summary>
    ''' The Static local is per instance because the method is not Shared. The first call creates
    ''' the object, and later calls reuse it.
    ''' </summary>
    Public Function ColumnNames() As _ItensListaPrecoReferencia.ItensListaPrecoReferenciaColumnNames
        Static _cols As _ItensListaPrecoReferencia.ItensListaPrecoReferenciaColumnNames
        If _cols Is Nothing Then
            _cols = New _ItensListaPrecoReferencia.ItensListaPrecoReferenciaColumnNames
        End If
        Return _cols
    End Function

#End Region

End Class
