' Carries the fiscal settings of one obra as a property bag on top of the DAL Info base class.
' Values enter either through the thirteen-argument constructor, which pushes each one through its
' overridable setter, or one property at a time after the parameterless constructor. Five backing
' fields are Nullable while their properties expose plain Byte, Date, Boolean and Int32, so those
' five hold nothing until something assigns them. ColumnNames lazily builds and caches the
' matching column-names object.
#Region " ObraFiscalInfo "
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ObraFiscalInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' A lazily filled cache that stays Nothing until the first ColumnNames call.
    ''' </summary>
    Private _columnNames As _ObraFiscal.ObraFiscalColumnNames

#Region " Construtores "
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Every parameter is non-nullable, so after this constructor all five Nullable fields hold a
    ''' value and every getter can be read. NaturezaEmpree_ofisc and IndicadorObra_ofisc accept only
    ''' 0 to 255 as Byte. A Date parameter cannot carry an empty start date, so DataInicioRET_ofisc
    ''' always ends up set here.
    ''' </summary>
    Public Sub New(ByVal Empresa_ofisc As Int16, ByVal Obra_ofisc As String, ByVal RET_ofisc As Boolean, ByVal CNPJRET_ofisc As String, ByVal NaturezaEmpree_ofisc As Byte, _
                   ByVal IdentificadorSCP_ofisc As String, ByVal DataInicioRET_ofisc As Date, ByVal CalculaRETposHabitese_ofisc As Boolean, ByVal CalculaReceitaPorcProprietario_ofisc As Boolean, _
                   ByVal MatriculaObraPrefeitura_ofisc As String, ByVal IndicadorObra_ofisc As Byte, ByVal CodPesTomPrest_ofisc As Int32, ByVal CNOTomPrest_ofisc As String)
        Me.Empresa_ofisc = Empresa_ofisc
        Me.Obra_ofisc = Obra_ofisc
        Me.RET_ofisc = RET_ofisc
        Me.CNPJRET_ofisc = CNPJRET_ofisc
        Me.NaturezaEmpree_ofisc = NaturezaEmpree_ofisc
        Me.IdentificadorSCP_ofisc = IdentificadorSCP_ofisc
        Me.DataInicioRET_ofisc = DataInicioRET_ofisc
        Me.CalculaRETposHabitese_ofisc = CalculaRETposHabitese_ofisc
        Me.CalculaReceitaPorcProprietario_ofisc = CalculaReceitaPorcProprietario_ofisc
        Me.MatriculaObraPrefeitura_ofisc = MatriculaObraPrefeitura_ofisc
        Me.IndicadorObra_ofisc = IndicadorObra_ofisc
        Me.CodPesTomPrest_ofisc = CodPesTomPrest_ofisc
        Me.CNOTomPrest_ofisc = CNOTomPrest_ofisc
    End Sub
#End Region

#Region " Propriedades "
    Private _Empresa_ofisc As Int16
    Public Overridable Property Empresa_ofisc() As Int16
        Get
            Return _Empresa_ofisc
        End Get
        Set(ByVal Value As Int16)
            _Empresa_ofisc = Value
        End Set
    End Property
    Private _Obra_ofisc As String
    Public Overridable Property Obra_ofisc() As String
        Get
            Return _Obra_ofisc
        End Get
        Set(ByVal Value As String)
            _Obra_ofisc = Value
        End Set
    End Property
    Private _RET_ofisc As Boolean
    Public Overridable Property RET_ofisc() As Boolean
        Get
            Return _RET_ofisc
        End Get
        Set(ByVal Value As Boolean)
            _RET_ofisc = Value
        End Set
    End Property
    Private _CNPJRET_ofisc As String
    Public Overridable Property CNPJRET_ofisc() As String
        Get
            Return _CNPJRET_ofisc
        End Get
        Set(ByVal Value As String)
            _CNPJRET_ofisc = Value
        End Set
    End Property
    ''' <summary>
    ''' Empty until assigned. With the parameterless constructor, reading NaturezaEmpree_ofisc first
    ''' fails when the empty Nullable is converted to Byte, whereas a never-set RET_ofisc simply
    ''' reads False.
    ''' </summary>
    Private _NaturezaEmpree_ofisc As Nullable(Of Byte)
    Public Overridable Property NaturezaEmpree_ofisc() As Byte
        Get
            Return _NaturezaEmpree_ofisc
        End Get
        Set(ByVal Value As Byte)
            _NaturezaEmpree_ofisc = Value
        End Set
    End Property
    Private _IdentificadorSCP_ofisc As String
    Public Overridable Property IdentificadorSCP_ofisc() As String
        Get
            Return _IdentificadorSCP_ofisc
        End Get
        Set(ByVal Value As String)
            _IdentificadorSCP_ofisc = Value
        End Set
    End Property
    ''' <summary>
    ''' Follows the same read-before-assign rule as NaturezaEmpree_ofisc. Assigning Date.MinValue
    ''' still stores a value, so the field stops being empty even though the date equals the type
    ''' default.
    ''' </summary>
    Private _DataInicioRET_ofisc As Nullable(Of Date)
    Public Overridable Property DataInicioRET_ofisc() As Date
        Get
            Return _DataInicioRET_ofisc
        End Get
        Set(ByVal Value As Date)
            _DataInicioRET_ofisc = Value
        End Set
    End Property
    ''' <summary>
    ''' A Boolean wrapped in Nullable, so after the parameterless constructor the field is neither
    ''' True nor False. Reading CalculaRETposHabitese_ofisc fails until it is set, unlike
    ''' CalculaReceitaPorcProprietario_ofisc below, which defaults to False.
    ''' </summary>
    Private _CalculaRETposHabitese_ofisc As Nullable(Of Boolean)
    Public Overridable Property CalculaRETposHabitese_ofisc() As Boolean
        Get
            Return _CalculaRETposHabitese_ofisc
        End Get
        Set(ByVal Value As Boolean)
            _CalculaRETposHabitese_ofisc = Value
        End Set
    End Property
    Private _CalculaReceitaPorcProprietario_ofisc As Boolean
    Public Overridable Property CalculaReceitaPorcProprietario_ofisc() As Boolean
        Get
            Return _CalculaReceitaPorcProprietario_ofisc
        End Get
        Set(ByVal Value As Boolean)
            _CalculaReceitaPorcProprietario_ofisc = Value
        End Set
    End Property
    Private _MatriculaObraPrefeitura_ofisc As String
    Public Overridable Property MatriculaObraPrefeitura_ofisc() As String
        Get
            Return _MatriculaObraPrefeitura_ofisc
        End Get
        Set(ByVal Value As String)
            _MatriculaObraPrefeitura_ofisc = Value
        End Set
    End Property
    ''' <summary>
    ''' IndicadorObra_ofisc behaves like NaturezaEmpree_ofisc: it takes a Byte from 0 to 255, and a
    ''' read before any assignment fails instead of returning 0.
    ''' </summary>
    Private _IndicadorObra_ofisc As Nullable(Of Byte)
    Public Overridable Property IndicadorObra_ofisc() As Byte
        Get
            Return _IndicadorObra_ofisc
        End Get
        Set(ByVal Value As Byte)
            _IndicadorObra_ofisc = Value
        End Set
    End Property
    ''' <summary>
    ''' An Int32 person code held as Nullable. Reading it while unset fails rather than returning 0,
    ''' so callers that may leave it blank must assign it before any read.
    ''' </summary>
    Private _CodPesTomPrest_ofisc As Nullable(Of Int32)
    Public Overridable Property CodPesTomPrest_ofisc() As Int32
        Get
            Return _CodPesTomPrest_ofisc
        End Get
        Set(ByVal Value As Int32)
            _CodPesTomPrest_ofisc = Value
        End Set
    End Property
    Private _CNOTomPrest_ofisc As String
    Public Overridable Property CNOTomPrest_ofisc() As String
        Get
            Return _CNOTomPrest_ofisc
        End Get
        Set(ByVal Value As String)
            _CNOTomPrest_ofisc = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Builds the column-names object only on the first call and stores it; every later call on the
    ''' same instance returns that stored object.
    ''' </summary>
    Public Function ColumnNames() As _ObraFiscal.ObraFiscalColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New _ObraFiscal.ObraFiscalColumnNames
        End If
        Return _columnNames
    End Function

End Class
#End Region
