' Stores a Short, a string and ten Nullable Byte values behind Overridable properties, and lazily
' provides a column-names object. The full constructor assigns all twelve through their setters,
' so an instance built with it can be read freely. With New(), each of the ten Byte properties
' throws on read until it has been set. Because the fields are Protected, derived classes can
' inspect HasValue or clear a value directly, which the public properties cannot do.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._ObraAprovacoes
Imports System.Runtime.InteropServices

''' <summary>
''' AutoDual exposes a generated dual interface to COM clients, so the public members here form a
''' layout those clients depend on.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ObraAprovacoesInfo
    Inherits Info

    ''' <summary>
    ''' Creates a new <see cref="ObraAprovacoesInfo" /> instance.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Creates a new <see cref="ObraAprovacoesInfo" /> instance.
    ''' </summary>
    Public Sub New(ByVal Empresa_oa As Short, ByVal Obra_oa As String, ByVal NumAprovItemPedido_oa As Byte, ByVal NumAprovSimulacao_oa As Byte, ByVal NumAprovContrato_oa As Byte, ByVal NumAprovMedicao_oa As Byte, ByVal NumAprovSolicitacaoPlan_oa As Byte, ByVal NumAprovAcordoCorporativo_oa As Byte, ByVal NumAprovItemExtrapolado_oa As Byte, ByVal NumAprovItemReqCompra_oa As Byte, ByVal NumAprovFechaCompra_oa As Byte, ByVal NumAprovFaturamentoDireto_oa As Byte)
        ' All twelve values go through the Overridable setters, so derived overrides run here and
        ' every Nullable field ends up holding a value.
        Me.Empresa_oa = Empresa_oa
        Me.Obra_oa = Obra_oa
        Me.NumAprovItemPedido_oa = NumAprovItemPedido_oa
        Me.NumAprovSimulacao_oa = NumAprovSimulacao_oa
        Me.NumAprovContrato_oa = NumAprovContrato_oa
        Me.NumAprovMedicao_oa = NumAprovMedicao_oa
        Me.NumAprovSolicitacaoPlan_oa = NumAprovSolicitacaoPlan_oa
        Me.NumAprovAcordoCorporativo_oa = NumAprovAcordoCorporativo_oa
        Me.NumAprovItemExtrapolado_oa = NumAprovItemExtrapolado_oa
        Me.NumAprovItemReqCompra_oa = NumAprovItemReqCompra_oa
        Me.NumAprovFechaCompra_oa = NumAprovFechaCompra_oa
        Me.NumAprovFaturamentoDireto_oa = NumAprovFaturamentoDireto_oa
    End Sub

    ''' <summary>
    ''' Protected storage is reachable from derived classes without going through the properties.
    ''' </summary>
    Protected _Empresa_oa As Short

    ''' <summary>
    ''' Campo Empresa_oa.
    ''' </summary>
    Public Overridable Property Empresa_oa() As Short
        Get
            Return _Empresa_oa
        End Get
        Set(ByVal value As Short)
            _Empresa_oa = value
        End Set
    End Property


    Protected _Obra_oa As String

    ''' <summary>
    ''' Campo Obra_oa.
    ''' </summary>
    Public Overridable Property Obra_oa() As String
        Get
            Return _Obra_oa
        End Get
        Set(ByVal value As String)
            _Obra_oa = value
        End Set
    End Property


    ''' <summary>
    ''' Nullable Byte separates "not set" from 0, so a stored 0 is a real value here.
    ''' </summary>
    Protected _NumAprovItemPedido_oa As Nullable(Of Byte)

    ''' <summary>
    ''' Campo NumAprovItemPedido_oa.
    ''' </summary>
    Public Overridable Property NumAprovItemPedido_oa() As Byte
        Get
            ' Reading this with no stored value throws InvalidOperationException instead of
            ' returning 0.
            Return _NumAprovItemPedido_oa.Value
        End Get
        Set(ByVal value As Byte)
            ' The setter always stores a value. Assigning Nothing through the property stores 0,
            ' because the Byte parameter turns Nothing into 0, so only a derived class writing the
            ' Protected field can return it to the no-value state.
            _NumAprovItemPedido_oa = value
        End Set
    End Property


    Protected _NumAprovSimulacao_oa As Nullable(Of Byte)

    ''' <summary>
    ''' Campo NumAprovSimulacao_oa.
    ''' </summary>
    Public Overridable Property NumAprovSimulacao_oa() As Byte
        Get
            ' Same rule as NumAprovItemPedido_oa: this throws until a value is assigned.
            Return _NumAprovSimulacao_oa.Value
        End Get
        Set(ByVal value As Byte)
            _NumAprovSimulacao_oa = value
        End Set
    End Property


    Protected _NumAprovContrato_oa As Nullable(Of Byte)

    ''' <summary>
    ''' Campo NumAprovContrato_oa.
    ''' </summary>
    Public Overridable Property NumAprovContrato_oa() As Byte
        Get
            Return _NumAprovContrato_oa.Value
        End Get
        Set(ByVal value As Byte)
            _NumAprovContrato_oa = value
        End Set
    End Property


    Protected _NumAprovMedicao_oa As Nullable(Of Byte)

    ''' <summary>
    ''' Campo NumAprovMedicao_oa.
    ''' </summary>
    Public Overridable Property NumAprovMedicao_oa() As Byte
        Get
            ' This is also Nullable, so an instance from New() throws here until
            ' NumAprovMedicao_oa is set.
            Return _NumAprovMedicao_oa.Value
        End Get
        Set(ByVal value As Byte)
            _NumAprovMedicao_oa = value
        End Set
    End Property


    Protected _NumAprovSolicitacaoPlan_oa As Nullable(Of Byte)

    ''' <summary>
    ''' Campo NumAprovSolicitacaoPlan_oa.
    ''' </summary>
    Public Overridable Property NumAprovSolicitacaoPlan_oa() As Byte
        Get
            Return _NumAprovSolicitacaoPlan_oa.Value
        End Get
        Set(ByVal value As Byte)
            _NumAprovSolicitacaoPlan_oa = value
        End Set
    End Property


    Protected _NumAprovAcordoCorporativo_oa As Nullable(Of Byte)

    ''' <summary>
    ''' Campo NumAprovAcordoCorporativo_oa.
    ''' </summary>
    Public Overridable Property NumAprovAcordoCorporativo_oa() As Byte
        Get
            ' Reading before any assignment throws, as with the other NumAprov properties.
            Return _NumAprovAcordoCorporativo_oa.Value
        End Get
        Set(ByVal value As Byte)
            _NumAprovAcordoCorporativo_oa = value
        End Set
    End Property


    Protected _NumAprovItemExtrapolado_oa As Nullable(Of Byte)

    ''' <summary>
    ''' Campo NumAprovItemExtrapolado_oa.
    ''' </summary>
    Public Overridable Property NumAprovItemExtrapolado_oa() As Byte
        Get
            Return _NumAprovItemExtrapolado_oa.Value
        End Get
        Set(ByVal value As Byte)
            _NumAprovItemExtrapolado_oa = value
        End Set
    End Property


    Protected _NumAprovItemReqCompra_oa As Nullable(Of Byte)

    ''' <summary>
    ''' Campo NumAprovItemReqCompra_oa.
    ''' </summary>
    Public Overridable Property NumAprovItemReqCompra_oa() As Byte
        Get
            ' Throws InvalidOperationException while _NumAprovItemReqCompra_oa has no value.
            Return _NumAprovItemReqCompra_oa.Value
        End Get
        Set(ByVal value As Byte)
            _NumAprovItemReqCompra_oa = value
        End Set
    End Property


    Protected _NumAprovFechaCompra_oa As Nullable(Of Byte)

    ''' <summary>
    ''' Campo NumAprovFechaCompra_oa.
    ''' </summary>
    Public Overridable Property NumAprovFechaCompra_oa() As Byte
        Get
            ' Throws while empty, like the other NumAprov getters.
            Return _NumAprovFechaCompra_oa.Value
        End Get
        Set(ByVal value As Byte)
            _NumAprovFechaCompra_oa = value
        End Set
    End Property


    Protected _NumAprovFaturamentoDireto_oa As Nullable(Of Byte)

    ''' <summary>
    ''' Campo NumAprovFaturamentoDireto_oa.
    ''' </summary>
    Public Overridable Property NumAprovFaturamentoDireto_oa() As Byte
        Get
            ' The last of the ten Nullable getters; it throws too until its own value is assigned.
            Return _NumAprovFaturamentoDireto_oa.Value
        End Get
        Set(ByVal value As Byte)
            ' Only values from 0 to 255 can be stored, because both the parameter and the storage
            ' are Byte.
            _NumAprovFaturamentoDireto_oa = value
        End Set
    End Property


    ''' <summary>
    ''' Per-instance cache for the column-names object; it is Nothing until first requested.
    ''' </summary>
    <System.Runtime.CompilerServices.SpecialName()> _
    Private ccx As ObraAprovacoesColumnNames

    Public Function ColumnNames() As ObraAprovacoesColumnNames
        ' It is created lazily and returned unchanged on every later call.
        If ccx Is Nothing Then
            ccx = New ObraAprovacoesColumnNames
        End If
        Return ccx
    End Function
End Class
