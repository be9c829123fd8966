' Holds the values of one sale item as a property bag derived from Info, exposed to COM through an
' AutoDual class interface. Values enter either through the full constructor or through the
' property setters. The constructor writes through the Overridable properties, so an override in a
' subclass also runs during construction. Price, quantity and contract keep a separate "never set"
' state from zero, while every other field falls back to its type default. ColumnNames lazily
' supplies a column-name object cached on this record.
Option Strict On

Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual ties the COM interface layout to member declaration order. Keep existing members where
''' they are.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ItensVendaInfo
Inherits Info
#Region " Campos "

    ''' <summary>
    ''' Fields without Nullable start at their type default: numbers at 0 and strings at Nothing. An
    ''' unset sale number or work code therefore cannot be told apart from a stored 0 or missing
    ''' text.
    ''' </summary>
    Private _Empresa_itv As Short
    Private _NumVend_Itv As Integer
    Private _Obra_Itv As String
    Private _Produto_Itv As Integer
    Private _CodPerson_Itv As Integer
    ''' <summary>
    ''' Price, quantity and contract are empty after the parameterless constructor. Reading any of
    ''' them before it is set throws InvalidOperationException.
    ''' </summary>
    Private _PrecoProc_Itv As Nullable(Of Double)
    Private _Qtde_Itv As Nullable(Of Double)
    Private _Contrato_Itv As Nullable(Of Integer)
    Private _Item_Itv As String
    ''' <summary>
    ''' Commission value and both percentages are plain Double, so unlike the price they read 0.0
    ''' instead of throwing when never set.
    ''' </summary>
    Private _ValComissaoDir_Itv As Double
    Private _PorcentComissao_itv As Double
    Private _PorcentItem_itv As Double
    ''' <summary>
    ''' Byte holds 0 to 255, and under Option Strict an Integer must be converted explicitly before
    ''' it is assigned here.
    ''' </summary>
    Private _UnicoItemDimob_itv As Byte

#End Region 'Campos

#Region " Construtores Simples "

    ''' <summary>
    ''' After this constructor the object is fully readable only once PrecoProc_Itv, Qtde_Itv and
    ''' Contrato_Itv are assigned.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The argument order differs from ItensVendaHistInfo: here the work code comes after the sale
    ''' number. This overload always fills the three Nullable fields.
    ''' </summary>
    Public Sub New(Empresa_itv As Short, NumVend_Itv As Integer, Obra_Itv As String, Produto_Itv As Integer, CodPerson_Itv As Integer, PrecoProc_Itv As Double, Qtde_Itv As Double, Contrato_Itv As Integer, Item_Itv As String, ValComissaoDir_Itv As Double, PorcentComissao_itv As Double, PorcentItem_itv As Double, UnicoItemDimob_itv As Byte)
        ' Each argument goes through its property rather than the field, so a derived class that
        ' overrides a setter sees these assignments while this constructor runs.
        Me.Empresa_itv = Empresa_itv
        Me.NumVend_Itv = NumVend_Itv
        Me.Obra_Itv = Obra_Itv
        Me.Produto_Itv = Produto_Itv
        Me.CodPerson_Itv = CodPerson_Itv
        Me.PrecoProc_Itv = PrecoProc_Itv
        Me.Qtde_Itv = Qtde_Itv
        Me.Contrato_Itv = Contrato_Itv
        Me.Item_Itv = Item_Itv
        Me.ValComissaoDir_Itv = ValComissaoDir_Itv
        Me.PorcentComissao_itv = PorcentComissao_itv
        Me.PorcentItem_itv = PorcentItem_itv
        Me.UnicoItemDimob_itv = UnicoItemDimob_itv
    End Sub

#End Region 'Construtores Simples

#Region " Propriedades "

    Public Overridable Property Empresa_itv() As Short
        Get
            Return _Empresa_itv
        End Get
        Set(ByVal Value As Short)
            _Empresa_itv = Value
        End Set
    End Property

    Public Overridable Property NumVend_Itv() As Integer
        Get
            Return _NumVend_Itv
        End Get
        Set(ByVal Value As Integer)
            _NumVend_Itv = Value
        End Set
    End Property

    Public Overridable Property Obra_Itv() As String
        Get
            Return _Obra_Itv
        End Get
        Set(ByVal Value As String)
            _Obra_Itv = Value
        End Set
    End Property

    Public Overridable Property Produto_Itv() As Integer
        Get
            Return _Produto_Itv
        End Get
        Set(ByVal Value As Integer)
            _Produto_Itv = Value
        End Set
    End Property

    Public Overridable Property CodPerson_Itv() As Integer
        Get
            Return _CodPerson_Itv
        End Get
        Set(ByVal Value As Integer)
            _CodPerson_Itv = Value
        End Set
    End Property

    Public Overridable Property PrecoProc_Itv() As Double
        Get
            ' Throws while the field is empty. Zero passed to the setter is stored as a value, not
            ' as empty.
            Return _PrecoProc_Itv.Value
        End Get
        Set(ByVal Value As Double)
            _PrecoProc_Itv = New Nullable(Of Double)(Value)
        End Set
    End Property

    Public Overridable Property Qtde_Itv() As Double
        Get
            ' Same rule as the price: it throws while empty. For example, a new object followed by
            ' Qtde_Itv = 2.5 reads back 2.5, with the field now holding a value.
            Return _Qtde_Itv.Value
        End Get
        Set(ByVal Value As Double)
            _Qtde_Itv = New Nullable(Of Double)(Value)
        End Set
    End Property

    Public Overridable Property Contrato_Itv() As Integer
        Get
            ' Contrato_Itv follows the same pattern, and 0 assigned here is a stored contract
            ' value, not the empty state.
            Return _Contrato_Itv.Value
        End Get
        Set(ByVal Value As Integer)
            _Contrato_Itv = New Nullable(Of Integer)(Value)
        End Set
    End Property

    Public Overridable Property Item_Itv() As String
        Get
            Return _Item_Itv
        End Get
        Set(ByVal Value As String)
            _Item_Itv = Value
        End Set
    End Property

    Public Overridable Property ValComissaoDir_Itv() As Double
        Get
            Return _ValComissaoDir_Itv
        End Get
        Set(ByVal Value As Double)
            _ValComissaoDir_Itv = Value
        End Set
    End Property

    Public Overridable Property PorcentComissao_itv() As Double
        Get
            Return _PorcentComissao_itv
        End Get
        Set(ByVal Value As Double)
            _PorcentComissao_itv = Value
        End Set
    End Property

    Public Overridable Property PorcentItem_itv() As Double
        Get
            Return _PorcentItem_itv
        End Get
        Set(ByVal Value As Double)
            _PorcentItem_itv = Value
        End Set
    End Property

    Public Overridable Property UnicoItemDimob_itv() As Byte
        Get
            Return _UnicoItemDimob_itv
        End Get
        Set(ByVal Value As Byte)
            _UnicoItemDimob_itv = Value
        End Set
    End Property


#End Region 'Propriedades

#Region " Métodos "

    ''' <summary>
    ''' Cache for ColumnNames. It stays Nothing until that method is first called and is not
    ''' reassigned afterwards.
    ''' </summary>
    Private _ColumnNames As _ItensVenda.ItensVendaColumnNames

    ''' <summary>
    ''' Creates one column-name instance per record on the first call and returns that same instance
    ''' afterwards.
    ''' </summary>
    Public Function ColumnNames() As _ItensVenda.ItensVendaColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _ItensVenda.ItensVendaColumnNames()
        End If
        Return _ColumnNames
    End Function

#End Region 'Métodos

End Class
