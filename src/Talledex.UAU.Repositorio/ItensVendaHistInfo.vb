' Holds one ItensVendaHist record as a COM-visible data object that inherits Info, with one
' private field behind each public property. A caller either builds it empty and then sets
' properties one by one, or passes every value to the full constructor, which routes each value
' through the property setters. Three fields are nullable inside the class but exposed as plain
' values, so reading one that was never set throws. ColumnNames hands out a column-name object
' that each instance creates on first request and then reuses.
Option Strict On

Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual makes COM generate a class interface from the public members, so COM clients can call
''' the properties either by name at run time or through the generated interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ItensVendaHistInfo
Inherits Info
#Region " Campos "

    Private _Empresa_Itvh As Short
    Private _Obra_Itvh As String
    Private _NumVend_Itvh As Integer
    Private _NumVhist_Itvh As Integer
    Private _NumProdPsc_itvh As Integer
    Private _CodPerson_Itvh As Integer
    ''' <summary>
    ''' ValProd, QtdeProd and Contrato are the only nullable fields here, so a new instance can tell
    ''' "not yet assigned" apart from zero; every other field silently starts at its type default (0
    ''' or Nothing).
    ''' </summary>
    Private _ValProd_Itvh As Nullable(Of Double)
    Private _QtdeProd_Itvh As Nullable(Of Double)
    Private _Contrato_Itvh As Nullable(Of Integer)
    Private _Item_Itvh As String
    Private _ValComissaoDir_Itvh As Double
    Private _PorcentComissao_itvh As Double
    Private _PorcentItem_itvh As Double
    ''' <summary>
    ''' Byte holds 0 to 255; with Option Strict On, a caller converting an Integer such as 300 with
    ''' CByte gets an OverflowException before the setter runs.
    ''' </summary>
    Private _UnicoItemDimob_itvh As Byte

#End Region 'Campos

#Region " Construtores Simples "

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Assigns through the Overridable properties rather than the fields, so a derived class's
    ''' overridden setters already run during construction; afterwards all three nullable fields
    ''' hold values.
    ''' </summary>
    Public Sub New(Empresa_Itvh As Short, Obra_Itvh As String, NumVend_Itvh As Integer, NumVhist_Itvh As Integer, NumProdPsc_itvh As Integer, CodPerson_Itvh As Integer, ValProd_Itvh As Double, QtdeProd_Itvh As Double, Contrato_Itvh As Integer, Item_Itvh As String, ValComissaoDir_Itvh As Double, PorcentComissao_itvh As Double, PorcentItem_itvh As Double, UnicoItemDimob_itvh As Byte)
        Me.Empresa_Itvh = Empresa_Itvh
        Me.Obra_Itvh = Obra_Itvh
        Me.NumVend_Itvh = NumVend_Itvh
        Me.NumVhist_Itvh = NumVhist_Itvh
        Me.NumProdPsc_itvh = NumProdPsc_itvh
        Me.CodPerson_Itvh = CodPerson_Itvh
        Me.ValProd_Itvh = ValProd_Itvh
        Me.QtdeProd_Itvh = QtdeProd_Itvh
        Me.Contrato_Itvh = Contrato_Itvh
        Me.Item_Itvh = Item_Itvh
        Me.ValComissaoDir_Itvh = ValComissaoDir_Itvh
        Me.PorcentComissao_itvh = PorcentComissao_itvh
        Me.PorcentItem_itvh = PorcentItem_itvh
        Me.UnicoItemDimob_itvh = UnicoItemDimob_itvh
    End Sub

#End Region 'Construtores Simples

#Region " Propriedades "

    Public Overridable Property Empresa_Itvh() As Short
        Get
            Return _Empresa_Itvh
        End Get
        Set(ByVal Value As Short)
            _Empresa_Itvh = Value
        End Set
    End Property

    Public Overridable Property Obra_Itvh() As String
        Get
            Return _Obra_Itvh
        End Get
        Set(ByVal Value As String)
            _Obra_Itvh = Value
        End Set
    End Property

    Public Overridable Property NumVend_Itvh() As Integer
        Get
            Return _NumVend_Itvh
        End Get
        Set(ByVal Value As Integer)
            _NumVend_Itvh = Value
        End Set
    End Property

    Public Overridable Property NumVhist_Itvh() As Integer
        Get
            Return _NumVhist_Itvh
        End Get
        Set(ByVal Value As Integer)
            _NumVhist_Itvh = Value
        End Set
    End Property

    Public Overridable Property NumProdPsc_itvh() As Integer
        Get
            Return _NumProdPsc_itvh
        End Get
        Set(ByVal Value As Integer)
            _NumProdPsc_itvh = Value
        End Set
    End Property

    Public Overridable Property CodPerson_Itvh() As Integer
        Get
            Return _CodPerson_Itvh
        End Get
        Set(ByVal Value As Integer)
            _CodPerson_Itvh = Value
        End Set
    End Property

    ''' <summary>
    ''' Nullable.Value throws InvalidOperationException when the field has no value, as after the
    ''' parameterless constructor with no later set; QtdeProd and Contrato behave the same.
    ''' </summary>
    Public Overridable Property ValProd_Itvh() As Double
        Get
            Return _ValProd_Itvh.Value
        End Get
        Set(ByVal Value As Double)
            ' The setter always wraps the value, so no property call can return the field to
            ' Nothing once it has been set.
            _ValProd_Itvh = New Nullable(Of Double)(Value)
        End Set
    End Property

    Public Overridable Property QtdeProd_Itvh() As Double
        Get
            Return _QtdeProd_Itvh.Value
        End Get
        Set(ByVal Value As Double)
            _QtdeProd_Itvh = New Nullable(Of Double)(Value)
        End Set
    End Property

    Public Overridable Property Contrato_Itvh() As Integer
        Get
            Return _Contrato_Itvh.Value
        End Get
        Set(ByVal Value As Integer)
            _Contrato_Itvh = New Nullable(Of Integer)(Value)
        End Set
    End Property

    Public Overridable Property Item_Itvh() As String
        Get
            Return _Item_Itvh
        End Get
        Set(ByVal Value As String)
            _Item_Itvh = Value
        End Set
    End Property

    Public Overridable Property ValComissaoDir_Itvh() As Double
        Get
            Return _ValComissaoDir_Itvh
        End Get
        Set(ByVal Value As Double)
            _ValComissaoDir_Itvh = Value
        End Set
    End Property

    Public Overridable Property PorcentComissao_itvh() As Double
        Get
            Return _PorcentComissao_itvh
        End Get
        Set(ByVal Value As Double)
            _PorcentComissao_itvh = Value
        End Set
    End Property

    Public Overridable Property PorcentItem_itvh() As Double
        Get
            Return _PorcentItem_itvh
        End Get
        Set(ByVal Value As Double)
            _PorcentItem_itvh = Value
        End Set
    End Property

    Public Overridable Property UnicoItemDimob_itvh() As Byte
        Get
            Return _UnicoItemDimob_itvh
        End Get
        Set(ByVal Value As Byte)
            _UnicoItemDimob_itvh = Value
        End Set
    End Property


#End Region 'Propriedades

#Region " Métodos "

    ''' <summary>
    ''' Cache for ColumnNames; neither constructor sets it, so it stays Nothing until the first
    ''' call.
    ''' </summary>
    Private _ColumnNames As _ItensVendaHist.ItensVendaHistColumnNames

    ''' <summary>
    ''' Builds the column-name object on the first call and returns that same instance on every
    ''' later call on this object.
    ''' </summary>
    Public Function ColumnNames() As _ItensVendaHist.ItensVendaHistColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _ItensVendaHist.ItensVendaHistColumnNames()
        End If
        Return _ColumnNames
    End Function

#End Region 'Métodos

End Class
