' Records the values of one ItensRequisicoes record as a property bag on the DAL Info base class.
' The fifteen-argument constructor passes each value to its property, every property stores
' exactly one private field, and ColumnNames returns a column-name object that is made on first
' use. Five order, quotation and maintenance-related numbers are stored as nullables behind plain
' Integer properties, so absence cannot be expressed through the public members.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual publishes these members through a generated COM dual interface, so their order and
''' signatures form part of that contract.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class ItensRequisicoesInfo
    Inherits Talledex.UAU.DAL.Info

    Private _Empresa_ireq As Short
    Private _NumRequisicao_ireq As Integer
    Private _NumItem_ireq As Integer
    Private _Ins_ireq As String
    Private _NumProc_ireq As Integer
    ''' <summary>
    ''' This field and the four nullable fields further down are written only from Integer values,
    ''' through the constructor or their setters, so once assigned they always hold a number.
    ''' </summary>
    Private _NumOC_ireq As Nullable(Of Integer)
    Private _NumCot_ireq As Nullable(Of Integer)
    Private _Qtde_ireq As Double
    Private _ValPreco_ireq As Double
    Private _NumEst_ireq As Integer
    ''' <summary>
    ''' Byte restricts the status to 0 through 255, and converting any value outside that range
    ''' raises OverflowException.
    ''' </summary>
    Private _Status_ireq As Byte
    Private _NumMnt_ireq As Nullable(Of Integer)
    Private _NumPat_ireq As Nullable(Of Integer)
    Private _NumItemMnt_ireq As Nullable(Of Integer)
    ''' <summary>
    ''' Under the parameterless constructor this stays at Date's default of January 1 of year 1 at
    ''' midnight until it is set.
    ''' </summary>
    Private _MESPL_IREQ As Date
    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' All fifteen arguments are positional in field order and are required; the five
    ''' nullable-backed ones arrive as plain Integers and are wrapped by their setters.
    ''' </summary>
    Public Sub New(Empresa_ireq As Short, NumRequisicao_ireq As Integer, NumItem_ireq As Integer, Ins_ireq As String, NumProc_ireq As Integer, NumOC_ireq As Integer, NumCot_ireq As Integer, Qtde_ireq As Double, ValPreco_ireq As Double, NumEst_ireq As Integer, Status_ireq As Byte, NumMnt_ireq As Integer, NumPat_ireq As Integer, NumItemMnt_ireq As Integer, MESPL_IREQ As Date)
        MyBase.New()
        Me.Empresa_ireq = Empresa_ireq
        Me.NumRequisicao_ireq = NumRequisicao_ireq
        Me.NumItem_ireq = NumItem_ireq
        Me.Ins_ireq = Ins_ireq
        Me.NumProc_ireq = NumProc_ireq
        Me.NumOC_ireq = NumOC_ireq
        Me.NumCot_ireq = NumCot_ireq
        Me.Qtde_ireq = Qtde_ireq
        Me.ValPreco_ireq = ValPreco_ireq
        Me.NumEst_ireq = NumEst_ireq
        Me.Status_ireq = Status_ireq
        Me.NumMnt_ireq = NumMnt_ireq
        Me.NumPat_ireq = NumPat_ireq
        Me.NumItemMnt_ireq = NumItemMnt_ireq
        Me.MESPL_IREQ = MESPL_IREQ
    End Sub
    Public Overridable Property Empresa_ireq As Short
        Get
            Return Me._Empresa_ireq
        End Get
        Set(ByVal value As Short)
            Me._Empresa_ireq = value
        End Set
    End Property
    Public Overridable Property NumRequisicao_ireq As Integer
        Get
            Return Me._NumRequisicao_ireq
        End Get
        Set(ByVal value As Integer)
            Me._NumRequisicao_ireq = value
        End Set
    End Property
    Public Overridable Property NumItem_ireq As Integer
        Get
            Return Me._NumItem_ireq
        End Get
        Set(ByVal value As Integer)
            Me._NumItem_ireq = value
        End Set
    End Property
    Public Overridable Property Ins_ireq As String
        Get
            Return Me._Ins_ireq
        End Get
        Set(ByVal value As String)
            Me._Ins_ireq = value
        End Set
    End Property
    Public Overridable Property NumProc_ireq As Integer
        Get
            Return Me._NumProc_ireq
        End Get
        Set(ByVal value As Integer)
            Me._NumProc_ireq = value
        End Set
    End Property
    ''' <summary>
    ''' The getter narrows the nullable field to Integer and the setter wraps the value back;
    ''' NumCot_ireq, NumMnt_ireq, NumPat_ireq and NumItemMnt_ireq work the same way.
    ''' </summary>
    Public Overridable Property NumOC_ireq As Integer
        Get
            Return Me._NumOC_ireq
        End Get
        Set(ByVal value As Integer)
            Me._NumOC_ireq = value
        End Set
    End Property
    Public Overridable Property NumCot_ireq As Integer
        Get
            Return Me._NumCot_ireq
        End Get
        Set(ByVal value As Integer)
            Me._NumCot_ireq = value
        End Set
    End Property
    Public Overridable Property Qtde_ireq As Double
        Get
            Return Me._Qtde_ireq
        End Get
        Set(ByVal value As Double)
            Me._Qtde_ireq = value
        End Set
    End Property
    ''' <summary>
    ''' A binary Double, so values such as 0.1 are approximate and equality checks on prices need a
    ''' tolerance.
    ''' </summary>
    Public Overridable Property ValPreco_ireq As Double
        Get
            Return Me._ValPreco_ireq
        End Get
        Set(ByVal value As Double)
            Me._ValPreco_ireq = value
        End Set
    End Property
    Public Overridable Property NumEst_ireq As Integer
        Get
            Return Me._NumEst_ireq
        End Get
        Set(ByVal value As Integer)
            Me._NumEst_ireq = value
        End Set
    End Property
    Public Overridable Property Status_ireq As Byte
        Get
            Return Me._Status_ireq
        End Get
        Set(ByVal value As Byte)
            Me._Status_ireq = value
        End Set
    End Property
    Public Overridable Property NumMnt_ireq As Integer
        Get
            Return Me._NumMnt_ireq
        End Get
        Set(ByVal value As Integer)
            Me._NumMnt_ireq = value
        End Set
    End Property
    Public Overridable Property NumPat_ireq As Integer
        Get
            Return Me._NumPat_ireq
        End Get
        Set(ByVal value As Integer)
            Me._NumPat_ireq = value
        End Set
    End Property
    Public Overridable Property NumItemMnt_ireq As Integer
        Get
            Return Me._NumItemMnt_ireq
        End Get
        Set(ByVal value As Integer)
            Me._NumItemMnt_ireq = value
        End Set
    End Property
    Public Overridable Property MESPL_IREQ As Date
        Get
            Return Me._MESPL_IREQ
        End Get
        Set(ByVal value As Date)
            Me._MESPL_IREQ = value
        End Set
    End Property
    Private _columnNames As _ItensRequisicoes.ItensRequisicoesColumnNames
    Public Function ColumnNames() As _ItensRequisicoes.ItensRequisicoesColumnNames
        ' The column-name object is built lazily and cached for the lifetime of this instance.
        If _columnNames Is Nothing Then _columnNames = New _ItensRequisicoes.ItensRequisicoesColumnNames
        Return _columnNames
    End Function
End Class
