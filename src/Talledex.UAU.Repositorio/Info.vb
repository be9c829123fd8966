' Declares twelve record classes, each holding one set of field values along with a column-name
' helper taken from a matching underscore-prefixed qualifier such as _StatusEscritura. All twelve
' share one shape: a backing field per value, a parameterless constructor that leaves every field
' at its default, a full constructor that writes each value through the Overridable properties,
' and a ColumnNames function that builds its helper on first call and keeps it for that instance.
' Each derives from Talledex.UAU.DAL.Info and carries ClassInterfaceType.AutoDual, so its public
' members are also exposed through a generated COM dual interface. No method here reads or writes
' storage; values only pass in and out through the properties.
Imports System.Runtime.InteropServices

''' <summary>
''' AutoDual makes COM interop generate a class interface from the public member list. Early-bound
''' COM callers depend on that layout, so adding, removing or reordering public members in this
''' class changes what they bind to.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class StatusEscrituraInfo
	Inherits Talledex.UAU.DAL.Info

#Region " Private Variables "
	
	Private _Codigo_ste As Int32
	Private _Desc_ste As String
	''' <summary>
	''' Nullable, so it stays Nothing after the parameterless constructor until the Anexos_ste
	''' setter runs. The property exposes a plain Byte, so an empty field cannot be reported through
	''' it.
	''' </summary>
	Private _Anexos_ste As Byte?
	Private _Status_ste As Boolean
	''' <summary>
	''' Same rule as _Anexos_ste: Nothing until DataCad_ste is assigned, and the property itself is
	''' typed as a non-nullable DateTime.
	''' </summary>
	Private _DataCad_ste As DateTime?
	Private _UsrCad_ste As String
	''' <summary>
	''' Unlike _Anexos_ste this Byte is not nullable, so an unset instance reads back 0 here rather
	''' than failing.
	''' </summary>
	Private _AdicionarStatusNaVenda_ste As Byte

#End Region
	
#Region " Constructors "
	
    ''' <summary>
    ''' Leaves _Anexos_ste and _DataCad_ste as Nothing, so reading Anexos_ste or DataCad_ste before
    ''' setting them throws. Codigo_ste reads 0, Status_ste False, and the two strings Nothing.
    ''' </summary>
    Public Sub New()
    End Sub
	
	''' <summary>
	''' Every assignment goes through an Overridable property, so a derived class's override setter
	''' runs here, before the derived constructor body. Because the parameters are non-nullable,
	''' both nullable fields always end up holding a value on this path.
	''' </summary>
	Public Sub New(Codigo_ste As Int32, Desc_ste As String, Anexos_ste As Byte, Status_ste As Boolean, DataCad_ste As DateTime, UsrCad_ste As String, AdicionarStatusNaVenda_ste As Byte)
		Me.Codigo_ste = Codigo_ste
		Me.Desc_ste = Desc_ste
		Me.Anexos_ste = Anexos_ste
		Me.Status_ste = Status_ste
		Me.DataCad_ste = DataCad_ste
		Me.UsrCad_ste = UsrCad_ste
		Me.AdicionarStatusNaVenda_ste = AdicionarStatusNaVenda_ste
	End Sub
	
#End Region
	
#Region " Public Properties "
	
	Public Overridable Property Codigo_ste() As Int32
		Get
			Return Me._Codigo_ste
		End Get
		Set(ByVal Value As Int32)
			Me._Codigo_ste = Value
		End Set
	End Property
	
	Public Overridable Property Desc_ste() As String
		Get
			Return Me._Desc_ste
		End Get
		Set(ByVal Value As String)
			Me._Desc_ste = Value
		End Set
	End Property
	
	Public Overridable Property Anexos_ste() As Byte
		Get
			' Nullable(Of Byte).Value throws InvalidOperationException when the field is Nothing,
			' which is the state after the parameterless constructor.
			Return Me._Anexos_ste.Value
		End Get
		Set(ByVal Value As Byte)
			Me._Anexos_ste = Value
		End Set
	End Property
	
	Public Overridable Property Status_ste() As Boolean
		Get
			Return Me._Status_ste
		End Get
		Set(ByVal Value As Boolean)
			Me._Status_ste = Value
		End Set
	End Property
	
	Public Overridable Property DataCad_ste() As DateTime
		Get
			' Throws InvalidOperationException if DataCad_ste was never assigned. An instance
			' built with the full constructor always has a value here.
			Return Me._DataCad_ste.Value
		End Get
		Set(ByVal Value As DateTime)
			Me._DataCad_ste = Value
		End Set
	End Property
	
	Public Overridable Property UsrCad_ste() As String
		Get
			Return Me._UsrCad_ste
		End Get
		Set(ByVal Value As String)
			Me._UsrCad_ste = Value
		End Set
	End Property
	
	Public Overridable Property AdicionarStatusNaVenda_ste() As Byte
		Get
			Return Me._AdicionarStatusNaVenda_ste
		End Get
		Set(ByVal Value As Byte)
			Me._AdicionarStatusNaVenda_ste = Value
		End Set
	End Property
	
#End Region
	
#Region " Public Interface "
	
    ''' <summary>
    ''' Per-instance cache for ColumnNames. It stays Nothing until the first call.
    ''' </summary>
    Private cpd As _StatusEscritura.StatusEscrituraColumnNames

    ''' <summary>
    ''' Builds the helper on the first call and returns that same object on every later call on this
    ''' instance. Two different StatusEscrituraInfo objects each build their own.
    ''' </summary>
    Public Function ColumnNames() As _StatusEscritura.StatusEscrituraColumnNames
        If (Me.cpd Is Nothing) Then _
            cpd = New _StatusEscritura.StatusEscrituraColumnNames()
        Return Me.cpd
    End Function
	
#End Region
	
End Class
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class SubGrupoPatrimonioInfo
	Inherits Talledex.UAU.DAL.Info

#Region " Private Variables "
	
	Private _Codigo_SubGrPat As Int32
	Private _Descricao_SubGrPat As String
	''' <summary>
	''' Not nullable, so after the parameterless constructor this reads DateTime.MinValue (1 January
	''' of year 1) rather than signalling "unset".
	''' </summary>
	Private _DataAlt_SubGrPat As DateTime
	Private _CodGrPat_SubGrPat As Int32
	Private _UsrAlt_SubGrPat As String

#End Region
	
#Region " Constructors "
	
    ''' <summary>
    ''' Leaves both Int32 codes at 0, DataAlt_SubGrPat at DateTime.MinValue and both strings
    ''' Nothing. Nothing here throws on read, unlike StatusEscrituraInfo.
    ''' </summary>
    Public Sub New()
    End Sub
	
	''' <summary>
	''' Values pass through the Overridable setters in parameter order. Strings are stored as given,
	''' including Nothing or empty.
	''' </summary>
	Public Sub New(Codigo_SubGrPat As Int32, Descricao_SubGrPat As String, DataAlt_SubGrPat As DateTime, CodGrPat_SubGrPat As Int32, UsrAlt_SubGrPat As String)
		Me.Codigo_SubGrPat = Codigo_SubGrPat
		Me.Descricao_SubGrPat = Descricao_SubGrPat
		Me.DataAlt_SubGrPat = DataAlt_SubGrPat
		Me.CodGrPat_SubGrPat = CodGrPat_SubGrPat
		Me.UsrAlt_SubGrPat = UsrAlt_SubGrPat
	End Sub
	
#End Region
	
#Region " Public Properties "
	
	Public Overridable Property Codigo_SubGrPat() As Int32
		Get
			Return Me._Codigo_SubGrPat
		End Get
		Set(ByVal Value As Int32)
			Me._Codigo_SubGrPat = Value
		End Set
	End Property
	
	Public Overridable Property Descricao_SubGrPat() As String
		Get
			Return Me._Descricao_SubGrPat
		End Get
		Set(ByVal Value As String)
			Me._Descricao_SubGrPat = Value
		End Set
	End Property
	
	Public Overridable Property DataAlt_SubGrPat() As DateTime
		Get
			Return Me._DataAlt_SubGrPat
		End Get
		Set(ByVal Value As DateTime)
			Me._DataAlt_SubGrPat = Value
		End Set
	End Property
	
	Public Overridable Property CodGrPat_SubGrPat() As Int32
		Get
			Return Me._CodGrPat_SubGrPat
		End Get
		Set(ByVal Value As Int32)
			Me._CodGrPat_SubGrPat = Value
		End Set
	End Property
	
	Public Overridable Property UsrAlt_SubGrPat() As String
		Get
			Return Me._UsrAlt_SubGrPat
		End Get
		Set(ByVal Value As String)
			Me._UsrAlt_SubGrPat = Value
		End Set
	End Property
	
#End Region
	
#Region " Public Interface "
	
    Private cpe As _SubGrupoPatrimonio.SubGrupoPatrimonioColumnNames

    ''' <summary>
    ''' Lazily creates the helper once and then keeps returning the cached cpe instance for this
    ''' object.
    ''' </summary>
    Public Function ColumnNames() As _SubGrupoPatrimonio.SubGrupoPatrimonioColumnNames
        If (Me.cpe Is Nothing) Then _
            cpe = New _SubGrupoPatrimonio.SubGrupoPatrimonioColumnNames()
        Return Me.cpe
    End Function
	
#End Region
	
End Class
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class TabAjusteApuracaoICMSInfo
	Inherits Talledex.UAU.DAL.Info

#Region " Private Variables "
	
	Private _Codigo_taai As String
	Private _Descricao_taai As String
	Private _TipoAjuste_taai As Byte
	Private _DispositivoLegal_taai As String
	Private _DataInicio_taai As DateTime
	''' <summary>
	''' The only nullable field in this class. It stays Nothing unless DataFim_taai is assigned, and
	''' every other field has a plain default.
	''' </summary>
	Private _DataFim_taai As DateTime?
	Private _UsrCad_taai As String
	Private _DataCad_taai As DateTime
	Private _AtInat_taai As Byte
	Private _Finalidade_taai As Byte
	''' <summary>
	''' Stored independently of _PorcICMS_taai. No link between the flag and the percentage is
	''' applied in this class.
	''' </summary>
	Private _AliquotaICMSFixa_taai As Boolean
	Private _PorcICMS_taai As Double

#End Region
	
#Region " Constructors "
	
    ''' <summary>
    ''' After this constructor DataFim_taai throws on read until set. DataInicio_taai and
    ''' DataCad_taai read DateTime.MinValue, and the Byte and Double fields read 0.
    ''' </summary>
    Public Sub New()
    End Sub
	
	''' <summary>
	''' Takes DataFim_taai as a non-nullable DateTime, so an instance built this way always has an
	''' end date. An open end can only come from the parameterless constructor, by leaving
	''' DataFim_taai unassigned.
	''' </summary>
	Public Sub New(Codigo_taai As String, Descricao_taai As String, TipoAjuste_taai As Byte, DispositivoLegal_taai As String, DataInicio_taai As DateTime, DataFim_taai As DateTime, UsrCad_taai As String, DataCad_taai As DateTime, AtInat_taai As Byte, Finalidade_taai As Byte, AliquotaICMSFixa_taai As Boolean, PorcICMS_taai As Double)
		Me.Codigo_taai = Codigo_taai
		Me.Descricao_taai = Descricao_taai
		Me.TipoAjuste_taai = TipoAjuste_taai
		Me.DispositivoLegal_taai = DispositivoLegal_taai
		Me.DataInicio_taai = DataInicio_taai
		Me.DataFim_taai = DataFim_taai
		Me.UsrCad_taai = UsrCad_taai
		Me.DataCad_taai = DataCad_taai
		Me.AtInat_taai = AtInat_taai
		Me.Finalidade_taai = Finalidade_taai
		Me.AliquotaICMSFixa_taai = AliquotaICMSFixa_taai
		Me.PorcICMS_taai = PorcICMS_taai
	End Sub
	
#End Region
	
#Region " Public Properties "
	
	Public Overridable Property Codigo_taai() As String
		Get
			Return Me._Codigo_taai
		End Get
		Set(ByVal Value As String)
			Me._Codigo_taai = Value
		End Set
	End Property
	
	Public Overridable Property Descricao_taai() As String
		Get
			Return Me._Descricao_taai
		End Get
		Set(ByVal Value As String)
			Me._Descricao_taai = Value
		End Set
	End Property
	
	Public Overridable Property TipoAjuste_taai() As Byte
		Get
			Return Me._TipoAjuste_taai
		End Get
		Set(ByVal Value As Byte)
			' Byte holds 0 to 255. A caller converting a wider integer such as 256 into this
			' setter gets an OverflowException under VB's default overflow checking.
			Me._TipoAjuste_taai = Value
		End Set
	End Property
	
	Public Overridable Property DispositivoLegal_taai() As String
		Get
			Return Me._DispositivoLegal_taai
		End Get
		Set(ByVal Value As String)
			Me._DispositivoLegal_taai = Value
		End Set
	End Property
	
	Public Overridable Property DataInicio_taai() As DateTime
		Get
			Return Me._DataInicio_taai
		End Get
		Set(ByVal Value As DateTime)
			Me._DataInicio_taai = Value
		End Set
	End Property
	
	Public Overridable Property DataFim_taai() As DateTime
		Get
			' Reading when _DataFim_taai is Nothing throws InvalidOperationException, so callers
			' that may hold an open-ended record must avoid this getter until a date is set.
			Return Me._DataFim_taai.Value
		End Get
		Set(ByVal Value As DateTime)
			Me._DataFim_taai = Value
		End Set
	End Property
	
	Public Overridable Property UsrCad_taai() As String
		Get
			Return Me._UsrCad_taai
		End Get
		Set(ByVal Value As String)
			Me._UsrCad_taai = Value
		End Set
	End Property
	
	Public Overridable Property DataCad_taai() As DateTime
		Get
			Return Me._DataCad_taai
		End Get
		Set(ByVal Value As DateTime)
			Me._DataCad_taai = Value
		End Set
	End Property
	
	Public Overridable Property AtInat_taai() As Byte
		Get
			Return Me._AtInat_taai
		End Get
		Set(ByVal Value As Byte)
			Me._AtInat_taai = Value
		End Set
	End Property
	
	Public Overridable Property Finalidade_taai() As Byte
		Get
			Return Me._Finalidade_taai
		End Get
		Set(ByVal Value As Byte)
			Me._Finalidade_taai = Value
		End Set
	End Property
	
	Public Overridable Property AliquotaICMSFixa_taai() As Boolean
		Get
			Return Me._AliquotaICMSFixa_taai
		End Get
		Set(ByVal Value As Boolean)
			Me._AliquotaICMSFixa_taai = Value
		End Set
	End Property
	
	Public Overridable Property PorcICMS_taai() As Double
		Get
			Return Me._PorcICMS_taai
		End Get
		Set(ByVal Value As Double)
			Me._PorcICMS_taai = Value
		End Set
	End Property
	
#End Region
	
#Region " Public Interface "
	
    Private cpf As _TabAjusteApuracaoICMS.TabAjusteApuracaoICMSColumnNames

    ''' <summary>
    ''' Creates the column-name helper on first use and caches it in cpf for the life of this
    ''' instance.
    ''' </summary>
    Public Function ColumnNames() As _TabAjusteApuracaoICMS.TabAjusteApuracaoICMSColumnNames
        If (Me.cpf Is Nothing) Then _
            cpf = New _TabAjusteApuracaoICMS.TabAjusteApuracaoICMSColumnNames()
        Return Me.cpf
    End Function
	
#End Region
	
End Class
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class TabBeneficioFiscalICMSInfo
	Inherits Talledex.UAU.DAL.Info

#Region " Private Variables "
	
	''' <summary>
	''' These fields are Protected, not Private, so a subclass can write them directly and bypass
	''' any Overridable setter it or a further subclass defines.
	''' </summary>
	Protected _Codigo_tbfi As String
	Protected _Descricao_tbfi As String
	Protected _DispositivoLegal_tbfi As String
	Protected _UsrCad_tbfi As String
	Protected _DataCad_tbfi As DateTime
	Protected _AtInat_tbfi As Byte

#End Region
	
#Region " Constructors "
	
    ''' <summary>
    ''' All strings start as Nothing, DataCad_tbfi as DateTime.MinValue and AtInat_tbfi as 0.
    ''' </summary>
    Public Sub New()
    End Sub
	
	''' <summary>
	''' Assigns through the properties, not the protected fields, so overrides of the setters are
	''' honoured during construction.
	''' </summary>
	Public Sub New(Codigo_tbfi As String, Descricao_tbfi As String, DispositivoLegal_tbfi As String, UsrCad_tbfi As String, DataCad_tbfi As DateTime, AtInat_tbfi As Byte)
		Me.Codigo_tbfi = Codigo_tbfi
		Me.Descricao_tbfi = Descricao_tbfi
		Me.DispositivoLegal_tbfi = DispositivoLegal_tbfi
		Me.UsrCad_tbfi = UsrCad_tbfi
		Me.DataCad_tbfi = DataCad_tbfi
		Me.AtInat_tbfi = AtInat_tbfi
	End Sub
	
#End Region
	
#Region " Public Properties "
	
	Public Overridable Property Codigo_tbfi() As String
		Get
			Return Me._Codigo_tbfi
		End Get
		Set(ByVal Value As String)
			Me._Codigo_tbfi = Value
		End Set
	End Property
	
	Public Overridable Property Descricao_tbfi() As String
		Get
			Return Me._Descricao_tbfi
		End Get
		Set(ByVal Value As String)
			Me._Descricao_tbfi = Value
		End Set
	End Property
	
	Public Overridable Property DispositivoLegal_tbfi() As String
		Get
			Return Me._DispositivoLegal_tbfi
		End Get
		Set(ByVal Value As String)
			Me._DispositivoLegal_tbfi = Value
		End Set
	End Property
	
	Public Overridable Property UsrCad_tbfi() As String
		Get
			Return Me._UsrCad_tbfi
		End Get
		Set(ByVal Value As String)
			Me._UsrCad_tbfi = Value
		End Set
	End Property
	
	Public Overridable Property DataCad_tbfi() As DateTime
		Get
			Return Me._DataCad_tbfi
		End Get
		Set(ByVal Value As DateTime)
			Me._DataCad_tbfi = Value
		End Set
	End Property
	
	Public Overridable Property AtInat_tbfi() As Byte
		Get
			Return Me._AtInat_tbfi
		End Get
		Set(ByVal Value As Byte)
			Me._AtInat_tbfi = Value
		End Set
	End Property
	
#End Region
	
#Region " Public Interface "
	
    Private cpg As _TabBeneficioFiscalICMS.TabBeneficioFiscalICMSColumnNames

    ''' <summary>
    ''' Lazily creates the helper once and returns the cached cpg on every later call on this
    ''' instance.
    ''' </summary>
    Public Function ColumnNames() As _TabBeneficioFiscalICMS.TabBeneficioFiscalICMSColumnNames
        If (Me.cpg Is Nothing) Then _
            cpg = New _TabBeneficioFiscalICMS.TabBeneficioFiscalICMSColumnNames()
        Return Me.cpg
    End Function
	
#End Region
	
End Class
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class TabCESTInfo
	Inherits Talledex.UAU.DAL.Info

#Region " Private Variables "
	
	Private _Codigo_cest As String
	Private _Descricao_cest As String
	Private _UsrCad_cest As String
	Private _DataCad_cest As DateTime
	''' <summary>
	''' Kept as a Byte here, while TabelasESocialInfo keeps its AtInat_tes as a Boolean. Copying
	''' between them needs an explicit conversion.
	''' </summary>
	Private _AtInat_cest As Byte

#End Region
	
#Region " Constructors "
	
    ''' <summary>
    ''' Strings start as Nothing, DataCad_cest as DateTime.MinValue and AtInat_cest as 0. No field
    ''' is nullable, so every getter reads without throwing.
    ''' </summary>
    Public Sub New()
    End Sub
	
	''' <summary>
	''' Five values pass through the Overridable setters in parameter order, with no checks on
	''' content or length.
	''' </summary>
	Public Sub New(Codigo_cest As String, Descricao_cest As String, UsrCad_cest As String, DataCad_cest As DateTime, AtInat_cest As Byte)
		Me.Codigo_cest = Codigo_cest
		Me.Descricao_cest = Descricao_cest
		Me.UsrCad_cest = UsrCad_cest
		Me.DataCad_cest = DataCad_cest
		Me.AtInat_cest = AtInat_cest
	End Sub
	
#End Region
	
#Region " Public Properties "
	
	Public Overridable Property Codigo_cest() As String
		Get
			Return Me._Codigo_cest
		End Get
		Set(ByVal Value As String)
			Me._Codigo_cest = Value
		End Set
	End Property
	
	Public Overridable Property Descricao_cest() As String
		Get
			Return Me._Descricao_cest
		End Get
		Set(ByVal Value As String)
			Me._Descricao_cest = Value
		End Set
	End Property
	
	Public Overridable Property UsrCad_cest() As String
		Get
			Return Me._UsrCad_cest
		End Get
		Set(ByVal Value As String)
			Me._UsrCad_cest = Value
		End Set
	End Property
	
	Public Overridable Property DataCad_cest() As DateTime
		Get
			Return Me._DataCad_cest
		End Get
		Set(ByVal Value As DateTime)
			Me._DataCad_cest = Value
		End Set
	End Property
	
	Public Overridable Property AtInat_cest() As Byte
		Get
			Return Me._AtInat_cest
		End Get
		Set(ByVal Value As Byte)
			Me._AtInat_cest = Value
		End Set
	End Property
	
#End Region
	
#Region " Public Interface "
	
    Private cph As _TabCEST.TabCESTColumnNames

    ''' <summary>
    ''' First call stores a new helper in cph, and later calls return that same object.
    ''' </summary>
    Public Function ColumnNames() As _TabCEST.TabCESTColumnNames
        If (Me.cph Is Nothing) Then _
            cph = New _TabCEST.TabCESTColumnNames()
        Return Me.cph
    End Function
	
#End Region
	
End Class
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class TabCodigoESocialInfo
	Inherits Talledex.UAU.DAL.Info

#Region " Private Variables "
	
	''' <summary>
	''' Protected, so subclasses may set these fields directly without going through Num_tces and
	''' the other Overridable properties.
	''' </summary>
	Protected _Num_tces As Int32
	Protected _Tipo_tces As Int32
	Protected _CodESocial_tces As String
	Protected _Descricao_tces As String
	Protected _DataAlt_tces As DateTime
	Protected _UsrAlt_tces As String
	Protected _Observacao_tces As String
	Protected _AtInat_tces As Byte

#End Region
	
#Region " Constructors "
	
    ''' <summary>
    ''' Both Int32 fields start at 0, DataAlt_tces at DateTime.MinValue, AtInat_tces at 0 and the
    ''' four strings as Nothing.
    ''' </summary>
    Public Sub New()
    End Sub
	
	''' <summary>
	''' Each of the eight arguments is routed through its Overridable property, so an override
	''' setter sees the values before any derived constructor code runs.
	''' </summary>
	Public Sub New(Num_tces As Int32, Tipo_tces As Int32, CodESocial_tces As String, Descricao_tces As String, DataAlt_tces As DateTime, UsrAlt_tces As String, Observacao_tces As String, AtInat_tces As Byte)
		Me.Num_tces = Num_tces
		Me.Tipo_tces = Tipo_tces
		Me.CodESocial_tces = CodESocial_tces
		Me.Descricao_tces = Descricao_tces
		Me.DataAlt_tces = DataAlt_tces
		Me.UsrAlt_tces = UsrAlt_tces
		Me.Observacao_tces = Observacao_tces
		Me.AtInat_tces = AtInat_tces
	End Sub
	
#End Region
	
#Region " Public Properties "
	
	Public Overridable Property Num_tces() As Int32
		Get
			Return Me._Num_tces
		End Get
		Set(ByVal Value As Int32)
			Me._Num_tces = Value
		End Set
	End Property
	
	Public Overridable Property Tipo_tces() As Int32
		Get
			Return Me._Tipo_tces
		End Get
		Set(ByVal Value As Int32)
			Me._Tipo_tces = Value
		End Set
	End Property
	
	Public Overridable Property CodESocial_tces() As String
		Get
			Return Me._CodESocial_tces
		End Get
		Set(ByVal Value As String)
			Me._CodESocial_tces = Value
		End Set
	End Property
	
	Public Overridable Property Descricao_tces() As String
		Get
			Return Me._Descricao_tces
		End Get
		Set(ByVal Value As String)
			Me._Descricao_tces = Value
		End Set
	End Property
	
	Public Overridable Property DataAlt_tces() As DateTime
		Get
			Return Me._DataAlt_tces
		End Get
		Set(ByVal Value As DateTime)
			Me._DataAlt_tces = Value
		End Set
	End Property
	
	Public Overridable Property UsrAlt_tces() As String
		Get
			Return Me._UsrAlt_tces
		End Get
		Set(ByVal Value As String)
			Me._UsrAlt_tces = Value
		End Set
	End Property
	
	Public Overridable Property Observacao_tces() As String
		Get
			Return Me._Observacao_tces
		End Get
		Set(ByVal Value As String)
			Me._Observacao_tces = Value
		End Set
	End Property
	
	Public Overridable Property AtInat_tces() As Byte
		Get
			Return Me._AtInat_tces
		End Get
		Set(ByVal Value As Byte)
			Me._AtInat_tces = Value
		End Set
	End Property
	
#End Region
	
#Region " Public Interface "
	
    Private cpi As _TabCodigoESocial.TabCodigoESocialColumnNames

    ''' <summary>
    ''' Builds the helper on the first call and then keeps returning the cached cpi.
    ''' </summary>
    Public Function ColumnNames() As _TabCodigoESocial.TabCodigoESocialColumnNames
        If (Me.cpi Is Nothing) Then _
            cpi = New _TabCodigoESocial.TabCodigoESocialColumnNames()
        Return Me.cpi
    End Function
	
#End Region
	
End Class
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class TabCodigoServicoSRFInfo
	Inherits Talledex.UAU.DAL.Info

#Region " Private Variables "
	
	Private _Codigo_csrf As String
	Private _Descr_csrf As String
	''' <summary>
	''' A Byte, so values from 0 to 255 fit. Anything outside that range fails on conversion before
	''' the setter stores it.
	''' </summary>
	Private _AtInat_csrf As Byte
	Private _DataCad_csrf As DateTime
	Private _UsrCad_csrf As String

#End Region
	
#Region " Constructors "
	
    ''' <summary>
    ''' Strings start as Nothing, DataCad_csrf as DateTime.MinValue and AtInat_csrf as 0.
    ''' </summary>
    Public Sub New()
    End Sub
	
	''' <summary>
	''' Writes through the Overridable setters in parameter order and stores every value unchanged.
	''' </summary>
	Public Sub New(Codigo_csrf As String, Descr_csrf As String, AtInat_csrf As Byte, DataCad_csrf As DateTime, UsrCad_csrf As String)
		Me.Codigo_csrf = Codigo_csrf
		Me.Descr_csrf = Descr_csrf
		Me.AtInat_csrf = AtInat_csrf
		Me.DataCad_csrf = DataCad_csrf
		Me.UsrCad_csrf = UsrCad_csrf
	End Sub
	
#End Region
	
#Region " Public Properties "
	
	Public Overridable Property Codigo_csrf() As String
		Get
			Return Me._Codigo_csrf
		End Get
		Set(ByVal Value As String)
			Me._Codigo_csrf = Value
		End Set
	End Property
	
	Public Overridable Property Descr_csrf() As String
		Get
			Return Me._Descr_csrf
		End Get
		Set(ByVal Value As String)
			Me._Descr_csrf = Value
		End Set
	End Property
	
	Public Overridable Property AtInat_csrf() As Byte
		Get
			Return Me._AtInat_csrf
		End Get
		Set(ByVal Value As Byte)
			Me._AtInat_csrf = Value
		End Set
	End Property
	
	Public Overridable Property DataCad_csrf() As DateTime
		Get
			Return Me._DataCad_csrf
		End Get
		Set(ByVal Value As DateTime)
			Me._DataCad_csrf = Value
		End Set
	End Property
	
	Public Overridable Property UsrCad_csrf() As String
		Get
			Return Me._UsrCad_csrf
		End Get
		Set(ByVal Value As String)
			Me._UsrCad_csrf = Value
		End Set
	End Property
	
#End Region
	
#Region " Public Interface "
	
    Private cpj As _TabCodigoServicoSRF.TabCodigoServicoSRFColumnNames

    ''' <summary>
    ''' Lazy per-instance creation: cpj is filled on the first call and reused afterwards.
    ''' </summary>
    Public Function ColumnNames() As _TabCodigoServicoSRF.TabCodigoServicoSRFColumnNames
        If (Me.cpj Is Nothing) Then _
            cpj = New _TabCodigoServicoSRF.TabCodigoServicoSRFColumnNames()
        Return Me.cpj
    End Function
	
#End Region
	
End Class
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class TabCodigoTributacaoNacionalInfo
	Inherits Talledex.UAU.DAL.Info

#Region " Private Variables "
	
	''' <summary>
	''' Protected fields let a subclass change state without passing through the Overridable
	''' properties declared below.
	''' </summary>
	Protected _Codigo_tctn As String
	Protected _Descr_tctn As String
	Protected _AtInat_tctn As Byte
	Protected _DataCad_tctn As DateTime
	Protected _UsrCad_tctn As String

#End Region
	
#Region " Constructors "
	
    ''' <summary>
    ''' Leaves the strings as Nothing, AtInat_tctn at 0 and DataCad_tctn at DateTime.MinValue.
    ''' </summary>
    Public Sub New()
    End Sub
	
	''' <summary>
	''' Goes through the properties rather than the protected fields, so setter overrides take part
	''' in construction.
	''' </summary>
	Public Sub New(Codigo_tctn As String, Descr_tctn As String, AtInat_tctn As Byte, DataCad_tctn As DateTime, UsrCad_tctn As String)
		Me.Codigo_tctn = Codigo_tctn
		Me.Descr_tctn = Descr_tctn
		Me.AtInat_tctn = AtInat_tctn
		Me.DataCad_tctn = DataCad_tctn
		Me.UsrCad_tctn = UsrCad_tctn
	End Sub
	
#End Region
	
#Region " Public Properties "
	
	Public Overridable Property Codigo_tctn() As String
		Get
			Return Me._Codigo_tctn
		End Get
		Set(ByVal Value As String)
			Me._Codigo_tctn = Value
		End Set
	End Property
	
	Public Overridable Property Descr_tctn() As String
		Get
			Return Me._Descr_tctn
		End Get
		Set(ByVal Value As String)
			Me._Descr_tctn = Value
		End Set
	End Property
	
	Public Overridable Property AtInat_tctn() As Byte
		Get
			Return Me._AtInat_tctn
		End Get
		Set(ByVal Value As Byte)
			Me._AtInat_tctn = Value
		End Set
	End Property
	
	Public Overridable Property DataCad_tctn() As DateTime
		Get
			Return Me._DataCad_tctn
		End Get
		Set(ByVal Value As DateTime)
			Me._DataCad_tctn = Value
		End Set
	End Property
	
	Public Overridable Property UsrCad_tctn() As String
		Get
			Return Me._UsrCad_tctn
		End Get
		Set(ByVal Value As String)
			Me._UsrCad_tctn = Value
		End Set
	End Property
	
#End Region
	
#Region " Public Interface "
	
    Private cpk As _TabCodigoTributacaoNacional.TabCodigoTributacaoNacionalColumnNames

    ''' <summary>
    ''' Creates the helper once per instance and then returns the cached cpk.
    ''' </summary>
    Public Function ColumnNames() As _TabCodigoTributacaoNacional.TabCodigoTributacaoNacionalColumnNames
        If (Me.cpk Is Nothing) Then _
            cpk = New _TabCodigoTributacaoNacional.TabCodigoTributacaoNacionalColumnNames()
        Return Me.cpk
    End Function
	
#End Region
	
End Class
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class TabelasESocialInfo
	Inherits Talledex.UAU.DAL.Info

#Region " Private Variables "
	
	Private _Codigo_tes As String
	''' <summary>
	''' Int16 covers -32768 to 32767. Callers passing an Int32 beyond that get an OverflowException
	''' on conversion.
	''' </summary>
	Private _TipoTabela_tes As Int16
	Private _Descricao_tes As String
	''' <summary>
	''' Boolean here, while the sibling classes keep their AtInat values as Byte.
	''' </summary>
	Private _AtInat_tes As Boolean
	Private _DataAlt_tes As DateTime
	Private _UsrAlt_tes As String
	Private _CodAgenteQuimico_tes As String
	''' <summary>
	''' Nullable: stays Nothing until TipoAgenteQuimico_tes is assigned, although the property
	''' exposes a plain Int16.
	''' </summary>
	Private _TipoAgenteQuimico_tes As Int16?
	''' <summary>
	''' Same rule as _TipoAgenteQuimico_tes: Nothing until MaterialBiologico_tes is set.
	''' </summary>
	Private _MaterialBiologico_tes As Byte?
	Private _Observacao_tes As String

#End Region
	
#Region " Constructors "
	
    ''' <summary>
    ''' Leaves _TipoAgenteQuimico_tes and _MaterialBiologico_tes as Nothing, so their getters throw
    ''' until set. The other value fields read 0, False or DateTime.MinValue.
    ''' </summary>
    Public Sub New()
    End Sub
	
	''' <summary>
	''' Both nullable fields receive a value because the parameters are non-nullable. A record
	''' without those two values therefore has to be built with the parameterless constructor and
	''' the other properties set one by one.
	''' </summary>
	Public Sub New(Codigo_tes As String, TipoTabela_tes As Int16, Descricao_tes As String, AtInat_tes As Boolean, DataAlt_tes As DateTime, UsrAlt_tes As String, CodAgenteQuimico_tes As String, TipoAgenteQuimico_tes As Int16, MaterialBiologico_tes As Byte, Observacao_tes As String)
		Me.Codigo_tes = Codigo_tes
		Me.TipoTabela_tes = TipoTabela_tes
		Me.Descricao_tes = Descricao_tes
		Me.AtInat_tes = AtInat_tes
		Me.DataAlt_tes = DataAlt_tes
		Me.UsrAlt_tes = UsrAlt_tes
		Me.CodAgenteQuimico_tes = CodAgenteQuimico_tes
		Me.TipoAgenteQuimico_tes = TipoAgenteQuimico_tes
		Me.MaterialBiologico_tes = MaterialBiologico_tes
		Me.Observacao_tes = Observacao_tes
	End Sub
	
#End Region
	
#Region " Public Properties "
	
	Public Overridable Property Codigo_tes() As String
		Get
			Return Me._Codigo_tes
		End Get
		Set(ByVal Value As String)
			Me._Codigo_tes = Value
		End Set
	End Property
	
	Public Overridable Property TipoTabela_tes() As Int16
		Get
			Return Me._TipoTabela_tes
		End Get
		Set(ByVal Value As Int16)
			Me._TipoTabela_tes = Value
		End Set
	End Property
	
	Public Overridable Property Descricao_tes() As String
		Get
			Return Me._Descricao_tes
		End Get
		Set(ByVal Value As String)
			Me._Descricao_tes = Value
		End Set
	End Property
	
	Public Overridable Property AtInat_tes() As Boolean
		Get
			Return Me._AtInat_tes
		End Get
		Set(ByVal Value As Boolean)
			Me._AtInat_tes = Value
		End Set
	End Property
	
	Public Overridable Property DataAlt_tes() As DateTime
		Get
			Return Me._DataAlt_tes
		End Get
		Set(ByVal Value As DateTime)
			Me._DataAlt_tes = Value
		End Set
	End Property
	
	Public Overridable Property UsrAlt_tes() As String
		Get
			Return Me._UsrAlt_tes
		End Get
		Set(ByVal Value As String)
			Me._UsrAlt_tes = Value
		End Set
	End Property
	
	Public Overridable Property CodAgenteQuimico_tes() As String
		Get
			Return Me._CodAgenteQuimico_tes
		End Get
		Set(ByVal Value As String)
			Me._CodAgenteQuimico_tes = Value
		End Set
	End Property
	
	Public Overridable Property TipoAgenteQuimico_tes() As Int16
		Get
			' Throws InvalidOperationException when _TipoAgenteQuimico_tes is Nothing. It returns
			' 0 only if 0 was actually assigned.
			Return Me._TipoAgenteQuimico_tes.Value
		End Get
		Set(ByVal Value As Int16)
			Me._TipoAgenteQuimico_tes = Value
		End Set
	End Property
	
	Public Overridable Property MaterialBiologico_tes() As Byte
		Get
			' Same behaviour as TipoAgenteQuimico_tes: Nothing in the field makes this getter
			' throw rather than return 0.
			Return Me._MaterialBiologico_tes.Value
		End Get
		Set(ByVal Value As Byte)
			Me._MaterialBiologico_tes = Value
		End Set
	End Property
	
	Public Overridable Property Observacao_tes() As String
		Get
			Return Me._Observacao_tes
		End Get
		Set(ByVal Value As String)
			Me._Observacao_tes = Value
		End Set
	End Property
	
#End Region
	
#Region " Public Interface "
	
    Private cpl As _TabelasESocial.TabelasESocialColumnNames

    ''' <summary>
    ''' Lazily builds the helper and caches it in cpl for later calls on this instance.
    ''' </summary>
    Public Function ColumnNames() As _TabelasESocial.TabelasESocialColumnNames
        If (Me.cpl Is Nothing) Then _
            cpl = New _TabelasESocial.TabelasESocialColumnNames()
        Return Me.cpl
    End Function
	
#End Region
	
End Class
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class TabICMSInterestadualInfo
	Inherits Talledex.UAU.DAL.Info

#Region " Private Variables "
	
	Private _CodNacao_ticms As String
	Private _UFOrigem_ticms As String
	Private _UFDestino_ticms As String
	''' <summary>
	''' Stored as a Double exactly as passed, with no rounding or range check in this class.
	''' </summary>
	Private _AliquotaICMS_ticms As Double
	Private _DataCad_ticms As DateTime
	Private _UsrCad_ticms As String

#End Region
	
#Region " Constructors "
	
    ''' <summary>
    ''' The three strings start as Nothing, AliquotaICMS_ticms as 0 and DataCad_ticms as
    ''' DateTime.MinValue.
    ''' </summary>
    Public Sub New()
    End Sub
	
	''' <summary>
	''' Sets all six values through the Overridable properties. The UF strings are stored as given,
	''' with no trimming or case change.
	''' </summary>
	Public Sub New(CodNacao_ticms As String, UFOrigem_ticms As String, UFDestino_ticms As String, AliquotaICMS_ticms As Double, DataCad_ticms As DateTime, UsrCad_ticms As String)
		Me.CodNacao_ticms = CodNacao_ticms
		Me.UFOrigem_ticms = UFOrigem_ticms
		Me.UFDestino_ticms = UFDestino_ticms
		Me.AliquotaICMS_ticms = AliquotaICMS_ticms
		Me.DataCad_ticms = DataCad_ticms
		Me.UsrCad_ticms = UsrCad_ticms
	End Sub
	
#End Region
	
#Region " Public Properties "
	
	Public Overridable Property CodNacao_ticms() As String
		Get
			Return Me._CodNacao_ticms
		End Get
		Set(ByVal Value As String)
			Me._CodNacao_ticms = Value
		End Set
	End Property
	
	Public Overridable Property UFOrigem_ticms() As String
		Get
			Return Me._UFOrigem_ticms
		End Get
		Set(ByVal Value As String)
			Me._UFOrigem_ticms = Value
		End Set
	End Property
	
	Public Overridable Property UFDestino_ticms() As String
		Get
			Return Me._UFDestino_ticms
		End Get
		Set(ByVal Value As String)
			Me._UFDestino_ticms = Value
		End Set
	End Property
	
	Public Overridable Property AliquotaICMS_ticms() As Double
		Get
			Return Me._AliquotaICMS_ticms
		End Get
		Set(ByVal Value As Double)
			Me._AliquotaICMS_ticms = Value
		End Set
	End Property
	
	Public Overridable Property DataCad_ticms() As DateTime
		Get
			Return Me._DataCad_ticms
		End Get
		Set(ByVal Value As DateTime)
			Me._DataCad_ticms = Value
		End Set
	End Property
	
	Public Overridable Property UsrCad_ticms() As String
		Get
			Return Me._UsrCad_ticms
		End Get
		Set(ByVal Value As String)
			Me._UsrCad_ticms = Value
		End Set
	End Property
	
#End Region
	
#Region " Public Interface "
	
    Private cpm As _TabICMSInterestadual.TabICMSInterestadualColumnNames

    ''' <summary>
    ''' First call creates the helper in cpm, and every later call returns that same object.
    ''' </summary>
    Public Function ColumnNames() As _TabICMSInterestadual.TabICMSInterestadualColumnNames
        If (Me.cpm Is Nothing) Then _
            cpm = New _TabICMSInterestadual.TabICMSInterestadualColumnNames()
        Return Me.cpm
    End Function
	
#End Region
	
End Class
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class TabIndicadorOperacaoInfo
	Inherits Talledex.UAU.DAL.Info

#Region " Private Variables "
	
	''' <summary>
	''' Protected, so subclasses can modify these directly, bypassing the Overridable properties.
	''' </summary>
	Protected _Codigo_tiop As String
	Protected _Descr_tiop As String
	Protected _AtInat_tiop As Byte
	Protected _DataCad_tiop As DateTime
	Protected _UsrCad_tiop As String

#End Region
	
#Region " Constructors "
	
    ''' <summary>
    ''' Strings start as Nothing, AtInat_tiop as 0 and DataCad_tiop as DateTime.MinValue.
    ''' </summary>
    Public Sub New()
    End Sub
	
	''' <summary>
	''' Routes each argument through its Overridable setter in parameter order.
	''' </summary>
	Public Sub New(Codigo_tiop As String, Descr_tiop As String, AtInat_tiop As Byte, DataCad_tiop As DateTime, UsrCad_tiop As String)
		Me.Codigo_tiop = Codigo_tiop
		Me.Descr_tiop = Descr_tiop
		Me.AtInat_tiop = AtInat_tiop
		Me.DataCad_tiop = DataCad_tiop
		Me.UsrCad_tiop = UsrCad_tiop
	End Sub
	
#End Region
	
#Region " Public Properties "
	
	Public Overridable Property Codigo_tiop() As String
		Get
			Return Me._Codigo_tiop
		End Get
		Set(ByVal Value As String)
			Me._Codigo_tiop = Value
		End Set
	End Property
	
	Public Overridable Property Descr_tiop() As String
		Get
			Return Me._Descr_tiop
		End Get
		Set(ByVal Value As String)
			Me._Descr_tiop = Value
		End Set
	End Property
	
	Public Overridable Property AtInat_tiop() As Byte
		Get
			Return Me._AtInat_tiop
		End Get
		Set(ByVal Value As Byte)
			Me._AtInat_tiop = Value
		End Set
	End Property
	
	Public Overridable Property DataCad_tiop() As DateTime
		Get
			Return Me._DataCad_tiop
		End Get
		Set(ByVal Value As DateTime)
			Me._DataCad_tiop = Value
		End Set
	End Property
	
	Public Overridable Property UsrCad_tiop() As String
		Get
			Return Me._UsrCad_tiop
		End Get
		Set(ByVal Value As String)
			Me._UsrCad_tiop = Value
		End Set
	End Property
	
#End Region
	
#Region " Public Interface "
	
    Private cpn As _TabIndicadorOperacao.TabIndicadorOperacaoColumnNames

    ''' <summary>
    ''' Lazily creates the helper once and keeps returning the cached cpn.
    ''' </summary>
    Public Function ColumnNames() As _TabIndicadorOperacao.TabIndicadorOperacaoColumnNames
        If (Me.cpn Is Nothing) Then _
            cpn = New _TabIndicadorOperacao.TabIndicadorOperacaoColumnNames()
        Return Me.cpn
    End Function
	
#End Region
	
End Class
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class TabINSSInfo
	Inherits Talledex.UAU.DAL.Info

#Region " Private Variables "
	
	''' <summary>
	''' The four Double fields are independent. Nothing here keeps _ValorInferior_Inss below
	''' _ValorLimite_Inss or bounds _Aliquota_Inss.
	''' </summary>
	Private _Aliquota_Inss As Double
	Private _ValorInferior_Inss As Double
	Private _ValorLimite_Inss As Double
	Private _UsrAlt_Inss As String
	Private _DataAlt_Inss As DateTime
	''' <summary>
	''' Not nullable, so an instance from the parameterless constructor reports DateTime.MinValue
	''' here rather than an unset date.
	''' </summary>
	Private _DataInicioVig_Inss As DateTime
	Private _ValorMaiorRet_Inss As Double

#End Region
	
#Region " Constructors "
	
    ''' <summary>
    ''' Every Double starts at 0, both dates at DateTime.MinValue and UsrAlt_Inss as Nothing.
    ''' </summary>
    Public Sub New()
    End Sub
	
	''' <summary>
	''' Stores all seven values through the Overridable setters exactly as passed. For example,
	''' ValorInferior_Inss 500 and ValorLimite_Inss 100 are both kept unchanged.
	''' </summary>
	Public Sub New(Aliquota_Inss As Double, ValorInferior_Inss As Double, ValorLimite_Inss As Double, UsrAlt_Inss As String, DataAlt_Inss As DateTime, DataInicioVig_Inss As DateTime, ValorMaiorRet_Inss As Double)
		Me.Aliquota_Inss = Aliquota_Inss
		Me.ValorInferior_Inss = ValorInferior_Inss
		Me.ValorLimite_Inss = ValorLimite_Inss
		Me.UsrAlt_Inss = UsrAlt_Inss
		Me.DataAlt_Inss = DataAlt_Inss
		Me.DataInicioVig_Inss = DataInicioVig_Inss
		Me.ValorMaiorRet_Inss = ValorMaiorRet_Inss
	End Sub
	
#End Region
	
#Region " Public Properties "
	
	Public Overridable Property Aliquota_Inss() As Double
		Get
			Return Me._Aliquota_Inss
		End Get
		Set(ByVal Value As Double)
			Me._Aliquota_Inss = Value
		End Set
	End Property
	
	Public Overridable Property ValorInferior_Inss() As Double
		Get
			Return Me._ValorInferior_Inss
		End Get
		Set(ByVal Value As Double)
			Me._ValorInferior_Inss = Value
		End Set
	End Property
	
	Public Overridable Property ValorLimite_Inss() As Double
		Get
			Return Me._ValorLimite_Inss
		End Get
		Set(ByVal Value As Double)
			Me._ValorLimite_Inss = Value
		End Set
	End Property
	
	Public Overridable Property UsrAlt_Inss() As String
		Get
			Return Me._UsrAlt_Inss
		End Get
		Set(ByVal Value As String)
			Me._UsrAlt_Inss = Value
		End Set
	End Property
	
	Public Overridable Property DataAlt_Inss() As DateTime
		Get
			Return Me._DataAlt_Inss
		End Get
		Set(ByVal Value As DateTime)
			Me._DataAlt_Inss = Value
		End Set
	End Property
	
	Public Overridable Property DataInicioVig_Inss() As DateTime
		Get
			Return Me._DataInicioVig_Inss
		End Get
		Set(ByVal Value As DateTime)
			Me._DataInicioVig_Inss = Value
		End Set
	End Property
	
	Public Overridable Property ValorMaiorRet_Inss() As Double
		Get
			Return Me._ValorMaiorRet_Inss
		End Get
		Set(ByVal Value As Double)
			Me._ValorMaiorRet_Inss = Value
		End Set
	End Property
	
#End Region
	
#Region " Public Interface "
	
    Private cpo As _TabINSS.TabINSSColumnNames

    ''' <summary>
    ''' Creates the helper on the first call, caches it in cpo and returns the cached object
    ''' afterwards.
    ''' </summary>
    Public Function ColumnNames() As _TabINSS.TabINSSColumnNames
        If (Me.cpo Is Nothing) Then _
            cpo = New _TabINSS.TabINSSColumnNames()
        Return Me.cpo
    End Function
	
#End Region
	
End Class
