' Holds one record of _ped values as a mutable object that COM clients can also use, filled by
' property setters or by the eleven-argument constructor. Each property passes its value straight
' to a private field. Anexos_ped is the one Nullable field, so its getter throws
' InvalidOperationException on an instance from the parameterless constructor until it is
' assigned, while the others read as their type's default.
Imports Talledex.UAU.DAL
''' <summary>
''' AutoDual ties the COM-visible interface layout to member declaration order here as well, so
''' adding or reordering public members changes what early-bound COM clients see.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> Public Class PedidosInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Needed because the parameterized constructor suppresses the implicit one. All fields start
    ''' at their defaults, and Anexos_ped starts empty.
    ''' </summary>
    Sub New()

    End Sub

    ''' <summary>
    ''' Writes through the Overridable properties, so derived setters run during construction. Me.
    ''' separates each property from its same-named parameter, and afterwards Anexos_ped holds a
    ''' value.
    ''' </summary>
    Sub New(ByVal Empresa_ped As Short, ByVal Obra_ped As String, ByVal Cod_ped As Integer, ByVal DtPedido_ped As Date, ByVal Quem_ped As String, ByVal Tipo_ped As Byte, ByVal ObsPedido_ped As String, ByVal Anexos_ped As Byte, ByVal CasaDecQtde_Ped As Byte, ByVal CasaDecPreco_Ped As Byte, ByVal Origem_ped As Byte)
        Me.Empresa_ped = Empresa_ped
        Me.Obra_ped = Obra_ped
        Me.Cod_ped = Cod_ped
        Me.DtPedido_ped = DtPedido_ped
        Me.Quem_ped = Quem_ped
        Me.Tipo_ped = Tipo_ped
        Me.ObsPedido_ped = ObsPedido_ped
        Me.Anexos_ped = Anexos_ped
        Me.CasaDecQtde_Ped = CasaDecQtde_Ped
        Me.CasaDecPreco_Ped = CasaDecPreco_Ped
        Me.Origem_ped = Origem_ped
    End Sub

    Private _Empresa_ped As Short

    Public Overridable Property Empresa_ped As Short
        Get
            Return _Empresa_ped
        End Get

        Set(ByVal value As Short)

            _Empresa_ped = value
        End Set
    End Property

    Private _Obra_ped As String

    Public Overridable Property Obra_ped As String
        Get
            Return _Obra_ped
        End Get

        Set(ByVal value As String)

            _Obra_ped = value
        End Set
    End Property

    Private _Cod_ped As Integer

    Public Overridable Property Cod_ped As Integer
        Get
            Return _Cod_ped
        End Get

        Set(ByVal value As Integer)

            _Cod_ped = value
        End Set
    End Property

    ''' <summary>
    ''' Plain Date, so an unset DtPedido_ped reads as #1/1/0001 12:00:00 AM# rather than throwing.
    ''' </summary>
    Private _DtPedido_ped As Date

    Public Overridable Property DtPedido_ped As Date
        Get
            Return _DtPedido_ped
        End Get

        Set(ByVal value As Date)

            _DtPedido_ped = value
        End Set
    End Property

    Private _Quem_ped As String

    Public Overridable Property Quem_ped As String
        Get
            Return _Quem_ped
        End Get

        Set(ByVal value As String)

            _Quem_ped = value
        End Set
    End Property

    Private _Tipo_ped As Byte

    Public Overridable Property Tipo_ped As Byte
        Get
            Return _Tipo_ped
        End Get

        Set(ByVal value As Byte)

            _Tipo_ped = value
        End Set
    End Property

    Private _ObsPedido_ped As String

    Public Overridable Property ObsPedido_ped As String
        Get
            Return _ObsPedido_ped
        End Get

        Set(ByVal value As String)

            _ObsPedido_ped = value
        End Set
    End Property

    ''' <summary>
    ''' The only Nullable field in this class. Its getter's .Value throws InvalidOperationException
    ''' until the setter or constructor has written it.
    ''' </summary>
    Private _Anexos_ped As Nullable(Of Byte)

    Public Overridable Property Anexos_ped As Byte
        Get
            Return _Anexos_ped.Value
        End Get

        Set(ByVal value As Byte)

            _Anexos_ped = value
        End Set
    End Property

    ''' <summary>
    ''' Byte limits this value and CasaDecPreco_Ped to 0 to 255. Nothing in this class applies
    ''' either of them to any quantity or price.
    ''' </summary>
    Private _CasaDecQtde_Ped As Byte

    Public Overridable Property CasaDecQtde_Ped As Byte
        Get
            Return _CasaDecQtde_Ped
        End Get

        Set(ByVal value As Byte)

            _CasaDecQtde_Ped = value
        End Set
    End Property

    Private _CasaDecPreco_Ped As Byte

    Public Overridable Property CasaDecPreco_Ped As Byte
        Get
            Return _CasaDecPreco_Ped
        End Get

        Set(ByVal value As Byte)

            _CasaDecPreco_Ped = value
        End Set
    End Property

    Private _Origem_ped As Byte

    Public Overridable Property Origem_ped As Byte
        Get
            Return _Origem_ped
        End Get

        Set(ByVal value As Byte)

            _Origem_ped = value
        End Set
    End Property

    Private cfu As _Pedidos.PedidosColumnNames

    ''' <summary>
    ''' Builds the column-name object on the first call and returns the cached instance on each
    ''' later call for this PedidosInfo.
    ''' </summary>
    Public Function ColumnNames() As _Pedidos.PedidosColumnNames
        If cfu Is Nothing Then
            cfu = New _Pedidos.PedidosColumnNames
        End If

        Return cfu

    End Function

End Class
