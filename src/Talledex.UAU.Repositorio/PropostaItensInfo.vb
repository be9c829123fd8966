' Holds eleven values of mixed Short, Integer, Double, String and Byte types behind overridable
' properties, plus a column-names object created on first use. The price and quantity are stored
' separately, and no member multiplies them, so any total is computed by callers. Likewise, the
' commission value and percentage sit side by side, and neither is derived from the other.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class PropostaItensInfo
    Inherits Info

    ''' <summary>
    ''' A Short, so the range is -32768 to 32767. A checked conversion of a larger Integer, such as
    ''' 40000, raises OverflowException before the setter runs.
    ''' </summary>
    Private _Empresa_pit As Short

    Private _NumProp_pit As Integer

    Private _Prod_pit As Integer

    Private _NumPer_pit As Integer

    ''' <summary>
    ''' A Double, so products with Qtde_pit are approximate: 0.1 * 3 gives 0.30000000000000004, not
    ''' exactly 0.3.
    ''' </summary>
    Private _PrecoProd_pit As Double

    Private _Qtde_pit As Double

    Private _Contrato_pit As Integer

    ''' <summary>
    ''' A String among numeric fields. With the parameterless constructor it reads as Nothing until
    ''' it is set.
    ''' </summary>
    Private _Item_pit As String

    Private _ValComissaoDir_pit As Double

    Private _PorcentComissao_pit As Double

    ''' <summary>
    ''' A Byte field: it accepts 0 to 255, and no code here restricts it to 0 or 1.
    ''' </summary>
    Private _UnicoItemDimob_pit As Byte

    ''' <summary>
    ''' Routes each argument through its overridable setter, so a subclass override takes effect
    ''' during construction.
    ''' </summary>
    Public Sub New(ByVal Empresa_pit As Short, ByVal NumProp_pit As Integer, ByVal Prod_pit As Integer, ByVal NumPer_pit As Integer, ByVal PrecoProd_pit As Double, ByVal Qtde_pit As Double, ByVal Contrato_pit As Integer, ByVal Item_pit As String, ByVal ValComissaoDir_pit As Double, ByVal PorcentComissao_pit As Double, ByVal UnicoItemDimob_pit As Byte)
        Me.Empresa_pit = Empresa_pit

        Me.NumProp_pit = NumProp_pit

        Me.Prod_pit = Prod_pit

        Me.NumPer_pit = NumPer_pit

        Me.PrecoProd_pit = PrecoProd_pit

        Me.Qtde_pit = Qtde_pit

        Me.Contrato_pit = Contrato_pit

        Me.Item_pit = Item_pit

        Me.ValComissaoDir_pit = ValComissaoDir_pit

        Me.PorcentComissao_pit = PorcentComissao_pit

        Me.UnicoItemDimob_pit = UnicoItemDimob_pit
    End Sub

    Public Sub New()
        MyBase.New()
    End Sub

    Public Overridable Property Empresa_pit() As Short
        Get
            Return Me._Empresa_pit
        End Get
        Set(ByVal value As Short)
            Me._Empresa_pit = value
        End Set
    End Property

    Public Overridable Property NumProp_pit() As Integer
        Get
            Return Me._NumProp_pit
        End Get
        Set(ByVal value As Integer)
            Me._NumProp_pit = value
        End Set
    End Property

    Public Overridable Property Prod_pit() As Integer
        Get
            Return Me._Prod_pit
        End Get
        Set(ByVal value As Integer)
            Me._Prod_pit = value
        End Set
    End Property

    Public Overridable Property NumPer_pit() As Integer
        Get
            Return Me._NumPer_pit
        End Get
        Set(ByVal value As Integer)
            Me._NumPer_pit = value
        End Set
    End Property

    Public Overridable Property PrecoProd_pit() As Double
        Get
            Return Me._PrecoProd_pit
        End Get
        Set(ByVal value As Double)
            Me._PrecoProd_pit = value
        End Set
    End Property

    Public Overridable Property Qtde_pit() As Double
        Get
            Return Me._Qtde_pit
        End Get
        Set(ByVal value As Double)
            Me._Qtde_pit = value
        End Set
    End Property

    Public Overridable Property Contrato_pit() As Integer
        Get
            Return Me._Contrato_pit
        End Get
        Set(ByVal value As Integer)
            Me._Contrato_pit = value
        End Set
    End Property

    Public Overridable Property Item_pit() As String
        Get
            Return Me._Item_pit
        End Get
        Set(ByVal value As String)
            Me._Item_pit = value
        End Set
    End Property

    Public Overridable Property ValComissaoDir_pit() As Double
        Get
            Return Me._ValComissaoDir_pit
        End Get
        Set(ByVal value As Double)
            Me._ValComissaoDir_pit = value
        End Set
    End Property

    Public Overridable Property PorcentComissao_pit() As Double
        Get
            Return Me._PorcentComissao_pit
        End Get
        Set(ByVal value As Double)
            Me._PorcentComissao_pit = value
        End Set
    End Property

    Public Overridable Property UnicoItemDimob_pit() As Byte
        Get
            Return Me._UnicoItemDimob_pit
        End Get
        Set(ByVal value As Byte)
            Me._UnicoItemDimob_pit = value
        End Set
    End Property

    Private colunas As _PropostaItens.PropostaItensColumnNames
    ''' <summary>
    ''' Creates the column-names object on the first call and returns the cached instance on every
    ''' later call for this object.
    ''' </summary>
    Public Function ColumnNames() As _PropostaItens.PropostaItensColumnNames
        If colunas Is Nothing Then
            colunas = New _PropostaItens.PropostaItensColumnNames()
        End If
        Return colunas
    End Function
End Class
