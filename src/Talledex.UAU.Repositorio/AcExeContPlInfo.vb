''' <summary>
''' Holds one set of values behind overridable properties, set individually after New() or together
''' through the full constructor. PlMes_AcPl and NumPer_AcPl keep Nullable storage but expose plain
''' Date and Int32, so on an instance built by New() reading either before it is set raises
''' InvalidOperationException. ColumnNames lazily creates and caches one
''' _AcExeContPl.AcExeContPlColumnNames per instance. AutoDual exposes the public members to COM as
''' a dual interface whose shape follows their declaration.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class AcExeContPlInfo
Inherits Talledex.UAU.DAL.Info

#Region " Variáveis Locais "

    ''' <summary>
    ''' Private fields, so subclasses go through the overridable properties. Unassigned numbers read
    ''' 0 and strings read Nothing.
    ''' </summary>
    Private _Empresa_AcPl As Int16
    Private _Contrato_AcPl As Int32
    Private _CodAec_AcPl As Int32
    ''' <summary>
    ''' The only Nullable fields in this class are this one and _NumPer_AcPl. Each has no value
    ''' until its property or the full constructor assigns one.
    ''' </summary>
    Private _PlMes_AcPl As Nullable(Of Date)
    Private _Prod_AcPl As Int32
    Private _ContratoPl_AcPl As Int32
    Private _Item_AcPl As String
    Private _Servico_AcPl As String
    Private _SequenciaPl_AcPl As String
    Private _NumPer_AcPl As Nullable(Of Int32)

#End Region

#Region " Construtores "

    ''' <summary>
    ''' Leaves PlMes_AcPl and NumPer_AcPl empty; their getters throw until each is assigned.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The Date and Int32 arguments are not nullable, so an instance built here always has values
    ''' in both Nullable fields.
    ''' </summary>
    Public Sub New(ByVal Empresa_AcPl As Int16, ByVal Contrato_AcPl As Int32, ByVal CodAec_AcPl As Int32, ByVal PlMes_AcPl As Date, ByVal Prod_AcPl As Int32, ByVal ContratoPl_AcPl As Int32, ByVal Item_AcPl As String, ByVal Servico_AcPl As String, ByVal SequenciaPl_AcPl As String, ByVal NumPer_AcPl As Int32)
        MyBase.New()
        ' Writes through the Overridable properties, so a derived override sees each value during
        ' construction. Me. tells each property apart from the parameter of the same name.
        Me.Empresa_AcPl = Empresa_AcPl
        Me.Contrato_AcPl = Contrato_AcPl
        Me.CodAec_AcPl = CodAec_AcPl
        Me.PlMes_AcPl = PlMes_AcPl
        Me.Prod_AcPl = Prod_AcPl
        Me.ContratoPl_AcPl = ContratoPl_AcPl
        Me.Item_AcPl = Item_AcPl
        Me.Servico_AcPl = Servico_AcPl
        Me.SequenciaPl_AcPl = SequenciaPl_AcPl
        Me.NumPer_AcPl = NumPer_AcPl
    End Sub

#End Region

#Region " Propriedades "

    Public Overridable Property Empresa_AcPl() As Int16
        Get
            Return _Empresa_AcPl
        End Get
        Set(ByVal Value As Int16)
            _Empresa_AcPl = Value
        End Set
    End Property

    Public Overridable Property Contrato_AcPl() As Int32
        Get
            Return _Contrato_AcPl
        End Get
        Set(ByVal Value As Int32)
            _Contrato_AcPl = Value
        End Set
    End Property

    Public Overridable Property CodAec_AcPl() As Int32
        Get
            Return _CodAec_AcPl
        End Get
        Set(ByVal Value As Int32)
            _CodAec_AcPl = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter narrows the Nullable Date to Date. It returns the stored date when one is set and
    ''' raises InvalidOperationException when none is.
    ''' </summary>
    Public Overridable Property PlMes_AcPl() As Date
        Get
            Return _PlMes_AcPl
        End Get
        Set(ByVal Value As Date)
            _PlMes_AcPl = Value
        End Set
    End Property

    Public Overridable Property Prod_AcPl() As Int32
        Get
            Return _Prod_AcPl
        End Get
        Set(ByVal Value As Int32)
            _Prod_AcPl = Value
        End Set
    End Property

    Public Overridable Property ContratoPl_AcPl() As Int32
        Get
            Return _ContratoPl_AcPl
        End Get
        Set(ByVal Value As Int32)
            _ContratoPl_AcPl = Value
        End Set
    End Property

    Public Overridable Property Item_AcPl() As String
        Get
            Return _Item_AcPl
        End Get
        Set(ByVal Value As String)
            _Item_AcPl = Value
        End Set
    End Property

    Public Overridable Property Servico_AcPl() As String
        Get
            Return _Servico_AcPl
        End Get
        Set(ByVal Value As String)
            _Servico_AcPl = Value
        End Set
    End Property

    Public Overridable Property SequenciaPl_AcPl() As String
        Get
            Return _SequenciaPl_AcPl
        End Get
        Set(ByVal Value As String)
            _SequenciaPl_AcPl = Value
        End Set
    End Property

    ''' <summary>
    ''' With 3 stored the getter returns 3. The setter always stores a value, so the field cannot be
    ''' emptied through this property.
    ''' </summary>
    Public Overridable Property NumPer_AcPl() As Int32
        Get
            Return _NumPer_AcPl
        End Get
        Set(ByVal Value As Int32)
            _NumPer_AcPl = Value
        End Set
    End Property

#End Region

#Region " Classes Internas "

    Private _ColumnNames As _AcExeContPl.AcExeContPlColumnNames

    ''' <summary>
    ''' Creates the column-name object once per instance and hands back the cached one on later
    ''' calls.
    ''' </summary>
    Public Function ColumnNames() As _AcExeContPl.AcExeContPlColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _AcExeContPl.AcExeContPlColumnNames
        End If
        Return _ColumnNames
    End Function

#End Region

End Class
