' Holds one item of a process record as a property bag derived from Info, exposed to COM through
' an AutoDual class interface. Data enters through the full constructor or the setters. The
' constructor writes through the Overridable properties, so overrides in a subclass run during
' construction. Quantity, unit price and contract item keep a "never set" state apart from zero,
' and subtotal and total are exposed for reading only. ColumnNames lazily returns a column-name
' object kept per instance.
Option Strict On

Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual ties the COM interface layout to member declaration order. Keep existing members where
''' they are.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class Itens_ProcInfo
Inherits Info
#Region " Campos "

    ''' <summary>
    ''' Non-Nullable fields take type defaults until assigned: 0 for the numeric ones and Nothing
    ''' for the strings.
    ''' </summary>
    Private _Empresa_item As Short
    Private _NumProc_Item As Integer
    Private _ObraProc_Item As String
    Private _CodInsProc_Item As String
    Private _NumCotProc_Item As Integer
    ''' <summary>
    ''' These fields stay empty until assigned. Their getters throw InvalidOperationException while
    ''' empty.
    ''' </summary>
    Private _QtdeProc_Item As Nullable(Of Double)
    Private _ValUnitProc_Item As Nullable(Of Double)
    Private _CapInsProc_Item As String
    Private _UnidProc_Item As String
    ''' <summary>
    ''' The difference value is plain Double, so it reads 0.0 when unset rather than throwing like
    ''' quantity and unit price.
    ''' </summary>
    Private _ValDiferenca_Item As Double
    ''' <summary>
    ''' Neither constructor takes subtotal or total, and their properties have no setter.
    ''' </summary>
    Private _SubTotal_Item As Nullable(Of Double)
    Private _Total_Item As Nullable(Of Double)
    ''' <summary>
    ''' Once set, the contract item holds a Short from -32768 to 32767. Under Option Strict, a
    ''' caller holding an Integer must narrow it explicitly before passing it to the constructor or
    ''' setter.
    ''' </summary>
    Private _ItemContProc_Item As Nullable(Of Short)
    Private _CategMovFin_Item As String

#End Region 'Campos

#Region " Construtores Simples "

    ''' <summary>
    ''' Leaves quantity, unit price and contract item empty, so those getters throw until the
    ''' matching setters are called.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' This overload fills quantity, unit price and contract item, so their getters return normally
    ''' afterwards. Subtotal and total are not touched.
    ''' </summary>
    Public Sub New(Empresa_item As Short, NumProc_Item As Integer, ObraProc_Item As String, CodInsProc_Item As String, NumCotProc_Item As Integer, QtdeProc_Item As Double, ValUnitProc_Item As Double, CapInsProc_Item As String, UnidProc_Item As String, ValDiferenca_Item As Double, ItemContProc_Item As Short, CategMovFin_Item As String)
        ' Assignments go through the Overridable properties, so a subclass override of any setter
        ' runs here, before any derived constructor code that follows.
        Me.Empresa_item = Empresa_item
        Me.NumProc_Item = NumProc_Item
        Me.ObraProc_Item = ObraProc_Item
        Me.CodInsProc_Item = CodInsProc_Item
        Me.NumCotProc_Item = NumCotProc_Item
        ' The Double argument is wrapped by the setter. For example, QtdeProc_Item = 0 leaves a
        ' stored 0 that reads back normally instead of an empty field.
        Me.QtdeProc_Item = QtdeProc_Item
        Me.ValUnitProc_Item = ValUnitProc_Item
        Me.CapInsProc_Item = CapInsProc_Item
        Me.UnidProc_Item = UnidProc_Item
        Me.ValDiferenca_Item = ValDiferenca_Item
        Me.ItemContProc_Item = ItemContProc_Item
        Me.CategMovFin_Item = CategMovFin_Item
    End Sub

#End Region 'Construtores Simples

#Region " Propriedades "

    Public Overridable Property Empresa_item() As Short
        Get
            Return _Empresa_item
        End Get
        Set(ByVal Value As Short)
            _Empresa_item = Value
        End Set
    End Property

    Public Overridable Property NumProc_Item() As Integer
        Get
            Return _NumProc_Item
        End Get
        Set(ByVal Value As Integer)
            _NumProc_Item = Value
        End Set
    End Property

    Public Overridable Property ObraProc_Item() As String
        Get
            Return _ObraProc_Item
        End Get
        Set(ByVal Value As String)
            _ObraProc_Item = Value
        End Set
    End Property

    Public Overridable Property CodInsProc_Item() As String
        Get
            Return _CodInsProc_Item
        End Get
        Set(ByVal Value As String)
            _CodInsProc_Item = Value
        End Set
    End Property

    Public Overridable Property NumCotProc_Item() As Integer
        Get
            Return _NumCotProc_Item
        End Get
        Set(ByVal Value As Integer)
            _NumCotProc_Item = Value
        End Set
    End Property

    Public Overridable Property QtdeProc_Item() As Double
        Get
            Return _QtdeProc_Item.Value
        End Get
        Set(ByVal Value As Double)
            ' Every assignment stores a value, and the property has no way to return the field to
            ' empty.
            _QtdeProc_Item = New Nullable(Of Double)(Value)
        End Set
    End Property

    Public Overridable Property ValUnitProc_Item() As Double
        Get
            Return _ValUnitProc_Item.Value
        End Get
        Set(ByVal Value As Double)
            _ValUnitProc_Item = New Nullable(Of Double)(Value)
        End Set
    End Property

    Public Overridable Property CapInsProc_Item() As String
        Get
            Return _CapInsProc_Item
        End Get
        Set(ByVal Value As String)
            _CapInsProc_Item = Value
        End Set
    End Property

    Public Overridable Property UnidProc_Item() As String
        Get
            Return _UnidProc_Item
        End Get
        Set(ByVal Value As String)
            _UnidProc_Item = Value
        End Set
    End Property

    Public Overridable Property ValDiferenca_Item() As Double
        Get
            Return _ValDiferenca_Item
        End Get
        Set(ByVal Value As Double)
            _ValDiferenca_Item = Value
        End Set
    End Property

    ''' <summary>
    ''' Read-only. Throws InvalidOperationException while the field holds no value.
    ''' </summary>
    Public Overridable ReadOnly Property SubTotal_Item() As Double
        Get
            Return _SubTotal_Item.Value
        End Get
    End Property

    ''' <summary>
    ''' Same behaviour as SubTotal_Item: read-only, and throws InvalidOperationException while the
    ''' field is empty.
    ''' </summary>
    Public Overridable ReadOnly Property Total_Item() As Double
        Get
            Return _Total_Item.Value
        End Get
    End Property

    Public Overridable Property ItemContProc_Item() As Short
        Get
            ' Throws while empty. After the full constructor it returns the Short passed in; for
            ' example, 3 reads back as 3.
            Return _ItemContProc_Item.Value
        End Get
        Set(ByVal Value As Short)
            _ItemContProc_Item = New Nullable(Of Short)(Value)
        End Set
    End Property

    Public Overridable Property CategMovFin_Item() As String
        Get
            Return _CategMovFin_Item
        End Get
        Set(ByVal Value As String)
            _CategMovFin_Item = Value
        End Set
    End Property


#End Region 'Propriedades

#Region " Métodos "

    ''' <summary>
    ''' Per-instance cache for ColumnNames, Nothing until that method first runs. Two Itens_ProcInfo
    ''' objects each get their own instance.
    ''' </summary>
    Private _ColumnNames As _Itens_Proc.Itens_ProcColumnNames

    ''' <summary>
    ''' The column-name instance is created on the first call and reused afterwards.
    ''' </summary>
    Public Function ColumnNames() As _Itens_Proc.Itens_ProcColumnNames
        If (_ColumnNames Is Nothing) Then
            _ColumnNames = New _Itens_Proc.Itens_ProcColumnNames()
        End If
        Return _ColumnNames
    End Function

#End Region 'Métodos

End Class
