Option Strict Off
Imports System.Data.SqlClient
Imports UAU.Servidor

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class CompInsInfo
    Inherits Talledex.UAU.DAL.Info

#Region "Variables"
    ''' <summary>
    ''' Protected, so a subclass can bypass the setters, including assigning Nothing to a Nullable
    ''' field, which makes its property throw on the next read.
    ''' </summary>
    Protected _Empresa_cins As Int16
    Protected _Obra_cins As String
    Protected _Item_cins As String
    ''' <summary>
    ''' A plain Date, unlike the Nullable-backed values below, so it always reads back some date.
    ''' </summary>
    Protected _Mes_cins As Date
    Protected _Comp_cins As String
    Protected _Prod_cins As Int32
    Protected _Contrato_cins As Int32
    Protected _Ins_cins As String
    ''' <summary>
    ''' The first of ten Nullable fields. Each stays empty after the empty constructor until its
    ''' property is set.
    ''' </summary>
    Protected _Coef_cins As Nullable(Of Double)
    Protected _CoefOri_cins As Nullable(Of Double)
    Protected _Preco_cins As Nullable(Of Double)
    Protected _Anexos_Cins As Nullable(Of Byte)
    ''' <summary>
    ''' Nullable, unlike the plain Int16 _Empresa_cins. Reading EmpresaI_Cins before it is set
    ''' throws, while Empresa_cins reads 0.
    ''' </summary>
    Protected _EmpresaI_Cins As Nullable(Of Int16)
    Protected _PrecoSaldo_Cins As Nullable(Of Double)
    Protected _PrecoRealizado_Cins As Nullable(Of Double)
    Protected _ValorComp_cins As Nullable(Of Double)
    Protected _ValorAjuste_Cins As Nullable(Of Double)
    Protected _ValorEstorno_Cins As Nullable(Of Double)
#End Region

#Region "Constructors"
    ''' <summary>
    ''' Leaves the ten Nullable fields empty, so their properties must be assigned before any read.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Every parameter is non-nullable, so an object built here has all ten Nullable fields filled.
    ''' The assignments go through the Overridable properties in parameter order.
    ''' </summary>
    Public Sub New(ByVal Empresa_cins As Int16, ByVal Obra_cins As String, ByVal Item_cins As String, ByVal Mes_cins As Date, ByVal Comp_cins As String, ByVal Prod_cins As Int32, ByVal Contrato_cins As Int32, ByVal Ins_cins As String, ByVal Coef_cins As Double, ByVal CoefOri_cins As Double, ByVal Preco_cins As Double, ByVal Anexos_Cins As Byte, ByVal EmpresaI_Cins As Int16, ByVal PrecoSaldo_Cins As Double, ByVal PrecoRealizado_Cins As Double, ByVal ValorComp_cins As Double, ByVal ValorAjuste_Cins As Double, ByVal ValorEstorno_Cins As Double)
        Me.Empresa_cins = Empresa_cins
        Me.Obra_cins = Obra_cins
        Me.Item_cins = Item_cins
        Me.Mes_cins = Mes_cins
        Me.Comp_cins = Comp_cins
        Me.Prod_cins = Prod_cins
        Me.Contrato_cins = Contrato_cins
        Me.Ins_cins = Ins_cins
        Me.Coef_cins = Coef_cins
        Me.CoefOri_cins = CoefOri_cins
        Me.Preco_cins = Preco_cins
        Me.Anexos_Cins = Anexos_Cins
        Me.EmpresaI_Cins = EmpresaI_Cins
        Me.PrecoSaldo_Cins = PrecoSaldo_Cins
        Me.PrecoRealizado_Cins = PrecoRealizado_Cins
        Me.ValorComp_cins = ValorComp_cins
        Me.ValorAjuste_Cins = ValorAjuste_Cins
        Me.ValorEstorno_Cins = ValorEstorno_Cins
    End Sub

#End Region

#Region "Public Properties"

    Public Overridable Property Empresa_cins() As Int16
        Get
            Return _Empresa_cins
        End Get
        Set(ByVal Value As Int16)
            _Empresa_cins = Value
        End Set
    End Property

    Public Overridable Property Obra_cins() As String
        Get
            Return _Obra_cins
        End Get
        Set(ByVal Value As String)
            _Obra_cins = Value
        End Set
    End Property

    Public Overridable Property Item_cins() As String
        Get
            Return _Item_cins
        End Get
        Set(ByVal Value As String)
            _Item_cins = Value
        End Set
    End Property

    Public Overridable Property Mes_cins() As Date
        Get
            Return _Mes_cins
        End Get
        Set(ByVal Value As Date)
            _Mes_cins = Value
        End Set
    End Property

    Public Overridable Property Comp_cins() As String
        Get
            Return _Comp_cins
        End Get
        Set(ByVal Value As String)
            _Comp_cins = Value
        End Set
    End Property

    Public Overridable Property Prod_cins() As Int32
        Get
            Return _Prod_cins
        End Get
        Set(ByVal Value As Int32)
            _Prod_cins = Value
        End Set
    End Property

    Public Overridable Property Contrato_cins() As Int32
        Get
            Return _Contrato_cins
        End Get
        Set(ByVal Value As Int32)
            _Contrato_cins = Value
        End Set
    End Property

    Public Overridable Property Ins_cins() As String
        Get
            Return _Ins_cins
        End Get
        Set(ByVal Value As String)
            _Ins_cins = Value
        End Set
    End Property

    Public Overridable Property Coef_cins() As Double
        Get
            ' Unwraps with .Value: it throws InvalidOperationException while empty, and after
            ' Coef_cins = 0.75 it returns 0.75.
            Return _Coef_cins.Value
        End Get
        Set(ByVal Value As Double)
            ' Wraps the value in a Nullable that has a value, so outside code can never empty the
            ' field again through the property.
            _Coef_cins = New Nullable(Of Double)(Value)
        End Set
    End Property

    Public Overridable Property CoefOri_cins() As Double
        Get
            Return _CoefOri_cins.Value
        End Get
        Set(ByVal Value As Double)
            _CoefOri_cins = New Nullable(Of Double)(Value)
        End Set
    End Property

    Public Overridable Property Preco_cins() As Double
        Get
            Return _Preco_cins.Value
        End Get
        Set(ByVal Value As Double)
            _Preco_cins = New Nullable(Of Double)(Value)
        End Set
    End Property

    Public Overridable Property Anexos_Cins() As Byte
        Get
            Return _Anexos_Cins.Value
        End Get
        Set(ByVal Value As Byte)
            _Anexos_Cins = New Nullable(Of Byte)(Value)
        End Set
    End Property

    Public Overridable Property EmpresaI_Cins() As Int16
        Get
            ' Returns the stored Int16, or throws if neither a setter nor the full constructor has
            ' assigned it.
            Return _EmpresaI_Cins.Value
        End Get
        Set(ByVal Value As Int16)
            _EmpresaI_Cins = New Nullable(Of Int16)(Value)
        End Set
    End Property

    Public Overridable Property PrecoSaldo_Cins() As Double
        Get
            Return _PrecoSaldo_Cins.Value
        End Get
        Set(ByVal Value As Double)
            _PrecoSaldo_Cins = New Nullable(Of Double)(Value)
        End Set
    End Property

    Public Overridable Property PrecoRealizado_Cins() As Double
        Get
            Return _PrecoRealizado_Cins.Value
        End Get
        Set(ByVal Value As Double)
            _PrecoRealizado_Cins = New Nullable(Of Double)(Value)
        End Set
    End Property

    Public Overridable Property ValorComp_cins() As Double
        Get
            Return _ValorComp_cins.Value
        End Get
        Set(ByVal Value As Double)
            _ValorComp_cins = New Nullable(Of Double)(Value)
        End Set
    End Property

    Public Overridable Property ValorAjuste_Cins() As Double
        Get
            Return _ValorAjuste_Cins.Value
        End Get
        Set(ByVal Value As Double)
            _ValorAjuste_Cins = New Nullable(Of Double)(Value)
        End Set
    End Property

    Public Overridable Property ValorEstorno_Cins() As Double
        Get
            ' The last Nullable-backed property, and it follows the same rule: it throws until set
            ' and returns the last value afterwards.
            Return _ValorEstorno_Cins.Value
        End Get
        Set(ByVal Value As Double)
            _ValorEstorno_Cins = New Nullable(Of Double)(Value)
        End Set
    End Property

#End Region

#Region "Public ColumnNames"

    Private _ColumnNames As _CompIns.CompInsColumnNames

    Public Function ColumnNames() As _CompIns.CompInsColumnNames
        ' The first call creates the helper, and later calls on this instance return the same
        ' reference.
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _CompIns.CompInsColumnNames
        End If

        Return _ColumnNames
    End Function

#End Region

End Class
