' Keeps the values of one ItensRecebidas record as a property bag on the DAL Info base class.
' Every value is written through the thirteen-argument constructor or a setter and is read back
' unchanged through the getter, and ColumnNames provides the matching column-name object, cached
' after its first use. Three fields, the price, the quantity and the contract number, are stored
' as nullables but exposed as plain Double or Integer, so the conversion is handled inside those
' properties.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual generates a COM dual interface from the public members, so keep their order and
''' signatures stable for existing COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class ItensRecebidasInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' VB identifiers ignore case, so the mix of _itr and _Itr suffixes names distinct members only
    ''' because the prefixes differ; a new member that differs from an existing one only by case
    ''' would clash.
    ''' </summary>
    Private _Empresa_itr As Short
    Private _NumVend_Itr As Integer
    Private _Obra_Itr As String
    Private _Produto_Itr As Integer
    Private _CodPerson_Itr As Integer
    ''' <summary>
    ''' The price, quantity and contract fields are nullable, but their setters and the constructor
    ''' always store a concrete number in them.
    ''' </summary>
    Private _PrecoProc_Itr As Nullable(Of Double)
    Private _Qtde_Itr As Nullable(Of Double)
    Private _Contrato_Itr As Nullable(Of Integer)
    Private _Item_Itr As String
    Private _ValComissaoDir_itr As Double
    Private _PorcentComissao_itr As Double
    Private _PorcentItem_itr As Double
    ''' <summary>
    ''' A Byte accepts 0 through 255, so converting a larger value into it raises OverflowException.
    ''' </summary>
    Private _UnicoItemDimob_itr As Byte
    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Arguments map positionally in field order and pass through the Overridable setters, which
    ''' wrap the price, quantity and contract values into their nullable fields.
    ''' </summary>
    Public Sub New(Empresa_itr As Short, NumVend_Itr As Integer, Obra_Itr As String, Produto_Itr As Integer, CodPerson_Itr As Integer, PrecoProc_Itr As Double, Qtde_Itr As Double, Contrato_Itr As Integer, Item_Itr As String, ValComissaoDir_itr As Double, PorcentComissao_itr As Double, PorcentItem_itr As Double, UnicoItemDimob_itr As Byte)
        MyBase.New()
        Me.Empresa_itr = Empresa_itr
        Me.NumVend_Itr = NumVend_Itr
        Me.Obra_Itr = Obra_Itr
        Me.Produto_Itr = Produto_Itr
        Me.CodPerson_Itr = CodPerson_Itr
        Me.PrecoProc_Itr = PrecoProc_Itr
        Me.Qtde_Itr = Qtde_Itr
        Me.Contrato_Itr = Contrato_Itr
        Me.Item_Itr = Item_Itr
        Me.ValComissaoDir_itr = ValComissaoDir_itr
        Me.PorcentComissao_itr = PorcentComissao_itr
        Me.PorcentItem_itr = PorcentItem_itr
        Me.UnicoItemDimob_itr = UnicoItemDimob_itr
    End Sub
    Public Overridable Property Empresa_itr As Short
        Get
            Return Me._Empresa_itr
        End Get
        Set(ByVal value As Short)
            Me._Empresa_itr = value
        End Set
    End Property
    Public Overridable Property NumVend_Itr As Integer
        Get
            Return Me._NumVend_Itr
        End Get
        Set(ByVal value As Integer)
            Me._NumVend_Itr = value
        End Set
    End Property
    Public Overridable Property Obra_Itr As String
        Get
            Return Me._Obra_Itr
        End Get
        Set(ByVal value As String)
            Me._Obra_Itr = value
        End Set
    End Property
    Public Overridable Property Produto_Itr As Integer
        Get
            Return Me._Produto_Itr
        End Get
        Set(ByVal value As Integer)
            Me._Produto_Itr = value
        End Set
    End Property
    Public Overridable Property CodPerson_Itr As Integer
        Get
            Return Me._CodPerson_Itr
        End Get
        Set(ByVal value As Integer)
            Me._CodPerson_Itr = value
        End Set
    End Property
    ''' <summary>
    ''' The getter narrows the nullable Double to Double, and Qtde_Itr and Contrato_Itr below do the
    ''' same for their own types.
    ''' </summary>
    Public Overridable Property PrecoProc_Itr As Double
        Get
            Return Me._PrecoProc_Itr
        End Get
        Set(ByVal value As Double)
            Me._PrecoProc_Itr = value
        End Set
    End Property
    Public Overridable Property Qtde_Itr As Double
        Get
            Return Me._Qtde_Itr
        End Get
        Set(ByVal value As Double)
            Me._Qtde_Itr = value
        End Set
    End Property
    Public Overridable Property Contrato_Itr As Integer
        Get
            Return Me._Contrato_Itr
        End Get
        Set(ByVal value As Integer)
            Me._Contrato_Itr = value
        End Set
    End Property
    Public Overridable Property Item_Itr As String
        Get
            Return Me._Item_Itr
        End Get
        Set(ByVal value As String)
            Me._Item_Itr = value
        End Set
    End Property
    Public Overridable Property ValComissaoDir_itr As Double
        Get
            Return Me._ValComissaoDir_itr
        End Get
        Set(ByVal value As Double)
            ' Doubles are binary floating point, so a sum such as 0.1 + 0.2 is stored as
            ' 0.30000000000000004; compare these amounts with a tolerance rather than with
            ' equality.
            Me._ValComissaoDir_itr = value
        End Set
    End Property
    Public Overridable Property PorcentComissao_itr As Double
        Get
            Return Me._PorcentComissao_itr
        End Get
        Set(ByVal value As Double)
            Me._PorcentComissao_itr = value
        End Set
    End Property
    Public Overridable Property PorcentItem_itr As Double
        Get
            Return Me._PorcentItem_itr
        End Get
        Set(ByVal value As Double)
            Me._PorcentItem_itr = value
        End Set
    End Property
    Public Overridable Property UnicoItemDimob_itr As Byte
        Get
            Return Me._UnicoItemDimob_itr
        End Get
        Set(ByVal value As Byte)
            Me._UnicoItemDimob_itr = value
        End Set
    End Property
    Private _columnNames As _ItensRecebidas.ItensRecebidasColumnNames
    Public Function ColumnNames() As _ItensRecebidas.ItensRecebidasColumnNames
        ' Created on first call and stored, so each instance keeps returning the same column-name
        ' object.
        If _columnNames Is Nothing Then _columnNames = New _ItensRecebidas.ItensRecebidasColumnNames
        Return _columnNames
    End Function
End Class
