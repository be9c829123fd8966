''' <summary>
''' Carries seventeen typed values, each kept in a private field and exposed through an Overridable
''' property with a plain get and set, plus a ColumnNames accessor. A caller either uses the empty
''' constructor and assigns properties one at a time, or passes all seventeen values to the full
''' constructor, which routes each one through its property setter. Two fields are nullable behind
''' non-nullable properties, so those two must be assigned before they are read. The AutoDual
''' attribute has COM publish a class interface generated from these public members, so adding,
''' removing or reordering public members changes that interface for COM clients bound to it.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class TranspSiInfo : Inherits Talledex.UAU.DAL.Info

    Private _Empresa_TransSi As Int16
    Private _Numcot_TransSi As Int32
    Private _CodIns_TransSi As String
    Private _CondPag_TransSi As Byte
    Private _CodForn_TransSi As Int32
    Private _CapIns_TransSi As String
    Private _Obra_TransSi As String
    Private _Item_TransSi As String
    Private _Serv_TransSi As String
    Private _Prod_TransSi As Int32
    Private _Contrato_TransSi As Int32
    Private _Mes_TransSi As DateTime
    Private _InsPl_TransSi As String
    Private _Valor_TransSi As Double
    Private _Num_TransSi As Int64
    ''' <summary>
    ''' This field and the next are nullable while their properties are Int32 and Int16. After the
    ''' empty constructor they hold no value until their properties are set. The setters and the
    ''' full constructor always store a value, so this class's own members never return them to
    ''' empty.
    ''' </summary>
    Private _NumContServico_TransSi As Int32?
    Private _ItemItensContrato_TransSi As Int16?

    ''' <summary>
    ''' Leaves strings as Nothing, numbers as 0, Mes_TransSi at DateTime.MinValue and the two
    ''' nullable fields without a value; callers then fill values through the properties.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Assigns every value through the Overridable property setters rather than the fields, so if a
    ''' subclass overrides a setter, that override runs here before the subclass's own constructor
    ''' body. The last two parameters are plain Int32 and Int16, so this constructor always gives
    ''' the two nullable fields a value and cannot leave them empty.
    ''' </summary>
    Public Sub New(ByVal Empresa_TransSi As Int16, ByVal Numcot_TransSi As Int32, ByVal CodIns_TransSi As String, ByVal CondPag_TransSi As Byte, ByVal CodForn_TransSi As Int32, ByVal CapIns_TransSi As String, ByVal Obra_TransSi As String, ByVal Item_TransSi As String, ByVal Serv_TransSi As String, ByVal Prod_TransSi As Int32, ByVal Contrato_TransSi As Int32, ByVal Mes_TransSi As DateTime, ByVal InsPl_TransSi As String, ByVal Valor_TransSi As Double, ByVal Num_TransSi As Int64, ByVal NumContServico_TransSi As Int32, ByVal ItemItensContrato_TransSi As Int16)
        ' Me. targets the property, because the bare name means the same-named parameter. Without
        ' Me. the line would assign the parameter to itself and leave the field unset.
        Me.Empresa_TransSi = Empresa_TransSi
        Me.Numcot_TransSi = Numcot_TransSi
        Me.CodIns_TransSi = CodIns_TransSi
        Me.CondPag_TransSi = CondPag_TransSi
        Me.CodForn_TransSi = CodForn_TransSi
        Me.CapIns_TransSi = CapIns_TransSi
        Me.Obra_TransSi = Obra_TransSi
        Me.Item_TransSi = Item_TransSi
        Me.Serv_TransSi = Serv_TransSi
        Me.Prod_TransSi = Prod_TransSi
        Me.Contrato_TransSi = Contrato_TransSi
        Me.Mes_TransSi = Mes_TransSi
        Me.InsPl_TransSi = InsPl_TransSi
        Me.Valor_TransSi = Valor_TransSi
        Me.Num_TransSi = Num_TransSi
        Me.NumContServico_TransSi = NumContServico_TransSi
        Me.ItemItensContrato_TransSi = ItemItensContrato_TransSi
    End Sub

    Public Overridable Property Empresa_TransSi() As Int16
        Get
            Return Me._Empresa_TransSi
        End Get
        Set(ByVal Value As Int16)
            Me._Empresa_TransSi = Value
        End Set
    End Property

    Public Overridable Property Numcot_TransSi() As Int32
        Get
            Return Me._Numcot_TransSi
        End Get
        Set(ByVal Value As Int32)
            Me._Numcot_TransSi = Value
        End Set
    End Property

    Public Overridable Property CodIns_TransSi() As String
        Get
            Return Me._CodIns_TransSi
        End Get
        Set(ByVal Value As String)
            Me._CodIns_TransSi = Value
        End Set
    End Property

    Public Overridable Property CondPag_TransSi() As Byte
        Get
            Return Me._CondPag_TransSi
        End Get
        Set(ByVal Value As Byte)
            Me._CondPag_TransSi = Value
        End Set
    End Property

    Public Overridable Property CodForn_TransSi() As Int32
        Get
            Return Me._CodForn_TransSi
        End Get
        Set(ByVal Value As Int32)
            Me._CodForn_TransSi = Value
        End Set
    End Property

    Public Overridable Property CapIns_TransSi() As String
        Get
            Return Me._CapIns_TransSi
        End Get
        Set(ByVal Value As String)
            Me._CapIns_TransSi = Value
        End Set
    End Property

    Public Overridable Property Obra_TransSi() As String
        Get
            Return Me._Obra_TransSi
        End Get
        Set(ByVal Value As String)
            Me._Obra_TransSi = Value
        End Set
    End Property

    Public Overridable Property Item_TransSi() As String
        Get
            Return Me._Item_TransSi
        End Get
        Set(ByVal Value As String)
            Me._Item_TransSi = Value
        End Set
    End Property

    Public Overridable Property Serv_TransSi() As String
        Get
            Return Me._Serv_TransSi
        End Get
        Set(ByVal Value As String)
            Me._Serv_TransSi = Value
        End Set
    End Property

    Public Overridable Property Prod_TransSi() As Int32
        Get
            Return Me._Prod_TransSi
        End Get
        Set(ByVal Value As Int32)
            Me._Prod_TransSi = Value
        End Set
    End Property

    Public Overridable Property Contrato_TransSi() As Int32
        Get
            Return Me._Contrato_TransSi
        End Get
        Set(ByVal Value As Int32)
            Me._Contrato_TransSi = Value
        End Set
    End Property

    Public Overridable Property Mes_TransSi() As DateTime
        Get
            Return Me._Mes_TransSi
        End Get
        Set(ByVal Value As DateTime)
            Me._Mes_TransSi = Value
        End Set
    End Property

    Public Overridable Property InsPl_TransSi() As String
        Get
            Return Me._InsPl_TransSi
        End Get
        Set(ByVal Value As String)
            Me._InsPl_TransSi = Value
        End Set
    End Property

    Public Overridable Property Valor_TransSi() As Double
        Get
            Return Me._Valor_TransSi
        End Get
        Set(ByVal Value As Double)
            Me._Valor_TransSi = Value
        End Set
    End Property

    Public Overridable Property Num_TransSi() As Int64
        Get
            Return Me._Num_TransSi
        End Get
        Set(ByVal Value As Int64)
            Me._Num_TransSi = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter converts the Int32? field to Int32. If the field holds no value, as after the
    ''' empty constructor before any assignment, the conversion throws InvalidOperationException
    ''' instead of returning 0.
    ''' </summary>
    Public Overridable Property NumContServico_TransSi() As Int32
        Get
            Return Me._NumContServico_TransSi
        End Get
        Set(ByVal Value As Int32)
            Me._NumContServico_TransSi = Value
        End Set
    End Property

    ''' <summary>
    ''' Same read-before-set rule as NumContServico_TransSi: an unassigned Int16? field makes this
    ''' getter throw.
    ''' </summary>
    Public Overridable Property ItemItensContrato_TransSi() As Int16
        Get
            Return Me._ItemItensContrato_TransSi
        End Get
        Set(ByVal Value As Int16)
            Me._ItemItensContrato_TransSi = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns a TranspSiColumnNames object that is built on the first call and reused afterwards.
    ''' </summary>
    Public Function ColumnNames() As _TranspSi.TranspSiColumnNames
        ' A Static local in a non-Shared method is kept per instance, so each TranspSiInfo object
        ' builds its own TranspSiColumnNames rather than sharing one across all instances.
        Static cache As _TranspSi.TranspSiColumnNames
        ' The Is Nothing check makes construction lazy: the first call on an instance creates the
        ' object, and later calls skip this step and return the same reference.
        If cache Is Nothing Then cache = New _TranspSi.TranspSiColumnNames()
        Return cache
    End Function

End Class
