' Holds one record of twenty-three values as overridable properties, filled either one by one
' after the empty constructor or all at once through the full constructor. Unlike its sibling
' records, its backing fields are Protected, so a derived class can work with the raw storage,
' including the HasValue state of the five Nullable fields. Those five are exposed as plain
' Integer or Short properties whose getters throw until a value has been assigned. ColumnNames
' supplies a column-name object built on first use and reused for the instance.
Option Strict On
Option Explicit On

Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual has the runtime generate a dual COM interface laid out by member order. Adding,
''' removing or reordering public members changes that interface for existing COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class DistribuicaoLucroGeradaSocioInfo
    Inherits Info
    
    ''' <summary>
    ''' Protected rather than Private, so derived classes can read and write these fields directly.
    ''' Such writes skip any overridden property setter.
    ''' </summary>
    Protected _Id_dlgs As Integer
    ''' <summary>
    ''' Empty after New(). The Iddlg_dlgs getter reads .Value, so it throws
    ''' InvalidOperationException until a value is set. A derived class can test
    ''' _Iddlg_dlgs.HasValue first.
    ''' </summary>
    Protected _Iddlg_dlgs As Nullable(Of Integer)
    ''' <summary>
    ''' Same rule: CodPes_dlgs throws on read until it has been assigned.
    ''' </summary>
    Protected _CodPes_dlgs As Nullable(Of Integer)
    ''' <summary>
    ''' Same rule: Empresa_dlgs throws on read until it has been assigned.
    ''' </summary>
    Protected _Empresa_dlgs As Nullable(Of Short)
    ''' <summary>
    ''' Reads as False after New().
    ''' </summary>
    Protected _GeraProcesso_dlgs As Boolean
    ''' <summary>
    ''' The six Double fields from here to _ValorDespesaLiq_dlgs read as 0.0 after New(), rather
    ''' than throwing.
    ''' </summary>
    Protected _ValorReceita_dlgs As Double
    Protected _PercReceita_dlgs As Double
    Protected _ValorReceitaLiq_dlgs As Double
    Protected _ValorDespesa_dlgs As Double
    Protected _PercDespesa_dlgs As Double
    Protected _ValorDespesaLiq_dlgs As Double
    ''' <summary>
    ''' Both Byte fields read as 0 after New().
    ''' </summary>
    Protected _TipoPgto_dlgs As Byte
    Protected _StatusPgto_dlgs As Byte
    ''' <summary>
    ''' The String fields read as Nothing after New(), and each getter returns them unchanged.
    ''' </summary>
    Protected _ObraCreditoTranfBco_dlgs As String
    Protected _CapCredito_dlgs As String
    Protected _ValorDespesaSocio_dlgs As Double
    Protected _ObraInsumo_dlgs As String
    Protected _ItemProcesso_dlgs As String
    Protected _InsumoPlanejado_dlgs As String
    ''' <summary>
    ''' Same rule as the other Nullable fields: Produto_dlgs throws on read until set. A stored 0
    ''' reads back as 0.
    ''' </summary>
    Protected _Produto_dlgs As Nullable(Of Integer)
    ''' <summary>
    ''' Same rule: Contrato_dlgs throws on read until it has been assigned.
    ''' </summary>
    Protected _Contrato_dlgs As Nullable(Of Integer)
    Protected _Item_dlgs As String
    Protected _Comp_dlgs As String

    ''' <summary>
    ''' Leaves all five Nullable fields empty, so their properties cannot be read until each has
    ''' been set. The other fields hold their type defaults.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Every parameter is non-nullable, so all five Nullable fields end up filled. The arguments
    ''' are positional and six Doubles run in a row from ValorReceita_dlgs to ValorDespesaLiq_dlgs,
    ''' so two of them swapped would still compile. Named arguments avoid that.
    ''' </summary>
    Public Sub New(
                ByVal Id_dlgs As Integer,
                ByVal Iddlg_dlgs As Integer,
                ByVal CodPes_dlgs As Integer,
                ByVal Empresa_dlgs As Short,
                ByVal GeraProcesso_dlgs As Boolean,
                ByVal ValorReceita_dlgs As Double,
                ByVal PercReceita_dlgs As Double,
                ByVal ValorReceitaLiq_dlgs As Double,
                ByVal ValorDespesa_dlgs As Double,
                ByVal PercDespesa_dlgs As Double,
                ByVal ValorDespesaLiq_dlgs As Double,
                ByVal TipoPgto_dlgs As Byte,
                ByVal StatusPgto_dlgs As Byte,
                ByVal ObraCreditoTranfBco_dlgs As String,
                ByVal CapCredito_dlgs As String,
                ByVal ValorDespesaSocio_dlgs As Double,
                ByVal ObraInsumo_dlgs As String,
                ByVal ItemProcesso_dlgs As String,
                ByVal InsumoPlanejado_dlgs As String,
                ByVal Produto_dlgs As Integer,
                ByVal Contrato_dlgs As Integer,
                ByVal Item_dlgs As String,
                ByVal Comp_dlgs As String)
        ' Assigns through the Overridable properties rather than the Protected fields. Any setter
        ' override in a derived class therefore runs here, before that class's own field
        ' initializers and constructor body.
        Me.Id_dlgs = Id_dlgs
        Me.Iddlg_dlgs = Iddlg_dlgs
        Me.CodPes_dlgs = CodPes_dlgs
        Me.Empresa_dlgs = Empresa_dlgs
        Me.GeraProcesso_dlgs = GeraProcesso_dlgs
        Me.ValorReceita_dlgs = ValorReceita_dlgs
        Me.PercReceita_dlgs = PercReceita_dlgs
        Me.ValorReceitaLiq_dlgs = ValorReceitaLiq_dlgs
        Me.ValorDespesa_dlgs = ValorDespesa_dlgs
        Me.PercDespesa_dlgs = PercDespesa_dlgs
        Me.ValorDespesaLiq_dlgs = ValorDespesaLiq_dlgs
        Me.TipoPgto_dlgs = TipoPgto_dlgs
        Me.StatusPgto_dlgs = StatusPgto_dlgs
        Me.ObraCreditoTranfBco_dlgs = ObraCreditoTranfBco_dlgs
        Me.CapCredito_dlgs = CapCredito_dlgs
        Me.ValorDespesaSocio_dlgs = ValorDespesaSocio_dlgs
        Me.ObraInsumo_dlgs = ObraInsumo_dlgs
        Me.ItemProcesso_dlgs = ItemProcesso_dlgs
        Me.InsumoPlanejado_dlgs = InsumoPlanejado_dlgs
        Me.Produto_dlgs = Produto_dlgs
        Me.Contrato_dlgs = Contrato_dlgs
        Me.Item_dlgs = Item_dlgs
        Me.Comp_dlgs = Comp_dlgs
    End Sub
    
    Public Overridable Property Id_dlgs() As Integer
        Get
            Return Me._Id_dlgs
        End Get
        Set(ByVal Value As Integer)
            Me._Id_dlgs = Value
        End Set
    End Property
    
    Public Overridable Property Iddlg_dlgs() As Integer
        Get
            ' Reads .Value, so it throws InvalidOperationException while the field is empty.
            Return Me._Iddlg_dlgs.Value
        End Get
        Set(ByVal Value As Integer)
            ' Always stores a value. Only a derived class writing _Iddlg_dlgs directly can empty
            ' the field again.
            Me._Iddlg_dlgs = Value
        End Set
    End Property
    
    Public Overridable Property CodPes_dlgs() As Integer
        Get
            ' Throws while the field is empty, the same as Iddlg_dlgs.
            Return Me._CodPes_dlgs.Value
        End Get
        Set(ByVal Value As Integer)
            Me._CodPes_dlgs = Value
        End Set
    End Property
    
    Public Overridable Property Empresa_dlgs() As Short
        Get
            ' Throws while the field is empty.
            Return Me._Empresa_dlgs.Value
        End Get
        Set(ByVal Value As Short)
            Me._Empresa_dlgs = Value
        End Set
    End Property
    
    Public Overridable Property GeraProcesso_dlgs() As Boolean
        Get
            Return Me._GeraProcesso_dlgs
        End Get
        Set(ByVal Value As Boolean)
            Me._GeraProcesso_dlgs = Value
        End Set
    End Property
    
    Public Overridable Property ValorReceita_dlgs() As Double
        Get
            Return Me._ValorReceita_dlgs
        End Get
        Set(ByVal Value As Double)
            Me._ValorReceita_dlgs = Value
        End Set
    End Property
    
    Public Overridable Property PercReceita_dlgs() As Double
        Get
            Return Me._PercReceita_dlgs
        End Get
        Set(ByVal Value As Double)
            Me._PercReceita_dlgs = Value
        End Set
    End Property
    
    Public Overridable Property ValorReceitaLiq_dlgs() As Double
        Get
            Return Me._ValorReceitaLiq_dlgs
        End Get
        Set(ByVal Value As Double)
            Me._ValorReceitaLiq_dlgs = Value
        End Set
    End Property
    
    Public Overridable Property ValorDespesa_dlgs() As Double
        Get
            Return Me._ValorDespesa_dlgs
        End Get
        Set(ByVal Value As Double)
            Me._ValorDespesa_dlgs = Value
        End Set
    End Property
    
    Public Overridable Property PercDespesa_dlgs() As Double
        Get
            Return Me._PercDespesa_dlgs
        End Get
        Set(ByVal Value As Double)
            Me._PercDespesa_dlgs = Value
        End Set
    End Property
    
    Public Overridable Property ValorDespesaLiq_dlgs() As Double
        Get
            Return Me._ValorDespesaLiq_dlgs
        End Get
        Set(ByVal Value As Double)
            Me._ValorDespesaLiq_dlgs = Value
        End Set
    End Property
    
    Public Overridable Property TipoPgto_dlgs() As Byte
        Get
            Return Me._TipoPgto_dlgs
        End Get
        Set(ByVal Value As Byte)
            Me._TipoPgto_dlgs = Value
        End Set
    End Property
    
    Public Overridable Property StatusPgto_dlgs() As Byte
        Get
            Return Me._StatusPgto_dlgs
        End Get
        Set(ByVal Value As Byte)
            Me._StatusPgto_dlgs = Value
        End Set
    End Property
    
    Public Overridable Property ObraCreditoTranfBco_dlgs() As String
        Get
            Return Me._ObraCreditoTranfBco_dlgs
        End Get
        Set(ByVal Value As String)
            Me._ObraCreditoTranfBco_dlgs = Value
        End Set
    End Property
    
    Public Overridable Property CapCredito_dlgs() As String
        Get
            Return Me._CapCredito_dlgs
        End Get
        Set(ByVal Value As String)
            Me._CapCredito_dlgs = Value
        End Set
    End Property
    
    Public Overridable Property ValorDespesaSocio_dlgs() As Double
        Get
            Return Me._ValorDespesaSocio_dlgs
        End Get
        Set(ByVal Value As Double)
            Me._ValorDespesaSocio_dlgs = Value
        End Set
    End Property
    
    Public Overridable Property ObraInsumo_dlgs() As String
        Get
            Return Me._ObraInsumo_dlgs
        End Get
        Set(ByVal Value As String)
            Me._ObraInsumo_dlgs = Value
        End Set
    End Property
    
    Public Overridable Property ItemProcesso_dlgs() As String
        Get
            Return Me._ItemProcesso_dlgs
        End Get
        Set(ByVal Value As String)
            Me._ItemProcesso_dlgs = Value
        End Set
    End Property
    
    Public Overridable Property InsumoPlanejado_dlgs() As String
        Get
            Return Me._InsumoPlanejado_dlgs
        End Get
        Set(ByVal Value As String)
            Me._InsumoPlanejado_dlgs = Value
        End Set
    End Property
    
    Public Overridable Property Produto_dlgs() As Integer
        Get
            ' Throws while the field is empty.
            Return Me._Produto_dlgs.Value
        End Get
        Set(ByVal Value As Integer)
            Me._Produto_dlgs = Value
        End Set
    End Property
    
    Public Overridable Property Contrato_dlgs() As Integer
        Get
            ' Throws while the field is empty.
            Return Me._Contrato_dlgs.Value
        End Get
        Set(ByVal Value As Integer)
            Me._Contrato_dlgs = Value
        End Set
    End Property
    
    Public Overridable Property Item_dlgs() As String
        Get
            Return Me._Item_dlgs
        End Get
        Set(ByVal Value As String)
            Me._Item_dlgs = Value
        End Set
    End Property
    
    Public Overridable Property Comp_dlgs() As String
        Get
            Return Me._Comp_dlgs
        End Get
        Set(ByVal Value As String)
            Me._Comp_dlgs = Value
        End Set
    End Property
    
    ''' <summary>
    ''' Private even though the data fields are Protected, so derived classes reach the cache only
    ''' through ColumnNames.
    ''' </summary>
    Private _ColumnNames As _
        _DistribuicaoLucroGeradaSocio.DistribuicaoLucroGeradaSocioColumnNames
    ''' <summary>
    ''' Builds the column-name object on the first call and returns that same object on every later
    ''' call. For example, repeated calls on one instance share one object, while separate instances
    ''' each create their own.
    ''' </summary>
    Public Function ColumnNames() As _
        _DistribuicaoLucroGeradaSocio.DistribuicaoLucroGeradaSocioColumnNames
        If (_ColumnNames Is Nothing) Then
            _ColumnNames = New _
                _DistribuicaoLucroGeradaSocio.DistribuicaoLucroGeradaSocioColumnNames()
        End If
        Return _ColumnNames
    End Function
End Class
