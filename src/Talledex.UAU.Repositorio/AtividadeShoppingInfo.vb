' Holds one shopping-activity record in memory, with private fields behind overridable properties
' of the same name. The full constructor passes all eight values through the setters, and the
' empty one leaves defaults for later assignment. Two fields are nullable while their properties
' are not, so NumSeg_atvs and DataCad_atvs must be set before they are read. ColumnNames lazily
' supplies the typed column-name helper from the data layer.
Imports System
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual publishes the public members, inherited ones included, as a dual COM interface, so
''' adding or reordering them changes the layout for early-bound COM clients.
''' </summary>
<Runtime.InteropServices.ClassInterfaceAttribute(Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class AtividadeShoppingInfo
    Inherits Info

#Region " Declaração de Variaveis "

    Private _Cod_atvs As String
    Private _Desc_atvs As String
    Private _NumMix_atvs As Integer
    ''' <summary>
    ''' Stays empty until NumSeg_atvs is assigned, unlike _NumMix_atvs, which always holds a value.
    ''' </summary>
    Private _NumSeg_atvs As Nullable(Of Integer)
    Private _Tipo_atvs As Byte
    ''' <summary>
    ''' A Boolean here, so unlike Byte flags it only holds True or False, and it starts at False.
    ''' </summary>
    Private _AtInat_atvs As Boolean
    ''' <summary>
    ''' Has no value under the empty constructor, so no cadastre date exists until one is assigned.
    ''' </summary>
    Private _DataCad_atvs As Nullable(Of DateTime)
    Private _UsrCad_atvs As String

#End Region


#Region " Definição do Esquema "


#End Region
#Region " Construtores "

    ''' <summary>
    ''' NumMix_atvs and Tipo_atvs start at 0, the strings at Nothing, AtInat_atvs at False, and both
    ''' nullable fields empty.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Routes every argument through the overridable setters, so both nullable fields end up
    ''' holding values.
    ''' </summary>
    Public Sub New(ByVal Cod_atvs As String, ByVal Desc_atvs As String, ByVal NumMix_atvs As Integer, ByVal NumSeg_atvs As Integer, ByVal Tipo_atvs As Byte, ByVal AtInat_atvs As Boolean, ByVal DataCad_atvs As DateTime, ByVal UsrCad_atvs As String)
        Me.Cod_atvs = Cod_atvs
        Me.Desc_atvs = Desc_atvs
        Me.NumMix_atvs = NumMix_atvs
        Me.NumSeg_atvs = NumSeg_atvs
        Me.Tipo_atvs = Tipo_atvs
        Me.AtInat_atvs = AtInat_atvs
        Me.DataCad_atvs = DataCad_atvs
        Me.UsrCad_atvs = UsrCad_atvs
    End Sub

#End Region


#Region " Propriedades "

    Public Overridable Property Cod_atvs() As String
        Get
            Return _Cod_atvs
        End Get
        Set(ByVal Value As String)
            _Cod_atvs = Value
        End Set
    End Property

    Public Overridable Property Desc_atvs() As String
        Get
            Return _Desc_atvs
        End Get
        Set(ByVal Value As String)
            _Desc_atvs = Value
        End Set
    End Property

    Public Overridable Property NumMix_atvs() As Integer
        Get
            Return _NumMix_atvs
        End Get
        Set(ByVal Value As Integer)
            _NumMix_atvs = Value
        End Set
    End Property

    Public Overridable Property NumSeg_atvs() As Integer
        Get
            ' Narrowing the empty Nullable(Of Integer) throws InvalidOperationException. For
            ' example, after New() reading NumSeg_atvs fails, while after NumSeg_atvs = 4 it
            ' returns 4.
            Return _NumSeg_atvs
        End Get
        Set(ByVal Value As Integer)
            _NumSeg_atvs = Value
        End Set
    End Property

    Public Overridable Property Tipo_atvs() As Byte
        Get
            Return _Tipo_atvs
        End Get
        Set(ByVal Value As Byte)
            _Tipo_atvs = Value
        End Set
    End Property

    Public Overridable Property AtInat_atvs() As Boolean
        Get
            Return _AtInat_atvs
        End Get
        Set(ByVal Value As Boolean)
            _AtInat_atvs = Value
        End Set
    End Property

    Public Overridable Property DataCad_atvs() As DateTime
        Get
            ' Throws the same way while the field is empty, rather than returning
            ' DateTime.MinValue.
            Return _DataCad_atvs
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_atvs = Value
        End Set
    End Property

    Public Overridable Property UsrCad_atvs() As String
        Get
            Return _UsrCad_atvs
        End Get
        Set(ByVal Value As String)
            _UsrCad_atvs = Value
        End Set
    End Property

#End Region


#Region " ColumnNames "
    ' Esta propriedade fornece nomes fortemente tipados para as colunas, para 
    ' serem usados em classes de filtro e ordenação
    Private _colNomes As _AtividadeShopping.AtividadeShoppingColumnNames
    ''' <summary>
    ''' Creates the helper on the first call and returns the instance cached in _colNomes from then
    ''' on.
    ''' </summary>
    Public Function ColumnNames() As _AtividadeShopping.AtividadeShoppingColumnNames
        If _colNomes Is Nothing Then
            _colNomes = New _AtividadeShopping.AtividadeShoppingColumnNames
        End If
        Return _colNomes
    End Function
#End Region

End Class
