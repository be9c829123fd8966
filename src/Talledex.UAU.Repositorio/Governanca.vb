''' <summary>
''' Five data-carrier classes, each inheriting Talledex.UAU.DAL.Info and marked
''' ClassInterfaceType.AutoDual, so COM clients get a dual interface generated from the public
''' members. Each class keeps one backing field per value and exposes it through an Overridable
''' property. The full constructor sends every argument through those properties, so the setters are
''' the only write path used during construction. Optional values sit in Nullable fields but come
''' out as plain value types, so such a getter works only after its setter or the full constructor
''' has run. Each class also creates one ColumnNames object of its own matching type on first
''' request and caches it.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class PesConjInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Plain Integer, so it reads 0 until assigned, and its getter can never throw, unlike the
    ''' Nullable fields below.
    ''' </summary>
    Private _Cod_pc As Integer

    Private _Nome_pc As String

    ''' <summary>
    ''' Nullable(Of Date) keeps "not yet set" apart from every real date: after the parameterless
    ''' constructor HasValue is False, and reading Dtcas_pc then throws InvalidOperationException.
    ''' </summary>
    Private _Dtcas_pc As Nullable(Of Date)

    Private _Dtnasc_pc As Nullable(Of Date)

    Private _Profis_pc As String

    Private _Serv_pc As String

    Private _Cargo_pc As String

    ''' <summary>
    ''' Nullable(Of Double) with the same unset state as the date fields. Assigning Renda_pc =
    ''' 2500.75 leaves HasValue True and Value 2500.75, and the getter returns 2500.75.
    ''' </summary>
    Private _Renda_pc As Nullable(Of Double)

    Private _Moeda_pc As String

    Private _Cpf_pc As String

    Private _Fone_pc As String

    Private _Ramal_pc As String

    Private _Doc_pc As String

    Private _Tdoc_pc As String

    Private _Dtdoc_pc As Nullable(Of Date)

    ''' <summary>
    ''' Plain Byte, not Nullable, so an unset value reads as 0 instead of throwing. That default 0
    ''' cannot be told apart from an explicitly stored 0.
    ''' </summary>
    Private _RegimeCasam_pc As Byte

    Private _Ci_pc As String

    Private _Nacion_pc As String

    Private _OrgExp_pc As String

    Private _Naturalid_pc As String

    Private _DataExp_pc As Nullable(Of Date)

    ''' <summary>
    ''' Nothing until the first ColumnNames call; after that it holds the object that every later
    ''' call on this instance returns.
    ''' </summary>
    Private _columnNames As _PesConj.PesConjColumnNames

    ''' <summary>
    ''' Leaves every field at its type default: Strings Nothing, plain numbers 0, and every Nullable
    ''' field without a value, so those property getters throw until assigned.
    ''' </summary>
    Public Sub New()
    End Sub
    ''' <summary>
    ''' The nullable-backed values arrive as plain Date and Double, so an instance built here has
    ''' every Nullable field populated and no getter throws; this overload cannot express "no
    ''' value". Each assignment goes through an Overridable property, so a subclass's setter
    ''' override runs here before the subclass's own constructor body.
    ''' </summary>
    Public Sub New(ByVal Cod_pc As Integer,ByVal Nome_pc As String,ByVal Dtcas_pc As Date,ByVal Dtnasc_pc As Date,ByVal Profis_pc As String,ByVal Serv_pc As String,ByVal Cargo_pc As String,ByVal Renda_pc As Double,ByVal Moeda_pc As String,ByVal Cpf_pc As String,ByVal Fone_pc As String,ByVal Ramal_pc As String,ByVal Doc_pc As String,ByVal Tdoc_pc As String,ByVal Dtdoc_pc As Date,ByVal RegimeCasam_pc As Byte,ByVal Ci_pc As String,ByVal Nacion_pc As String,ByVal OrgExp_pc As String,ByVal Naturalid_pc As String,ByVal DataExp_pc As Date)
        MyBase.New
        Me.Cod_pc = Cod_pc
        Me.Nome_pc = Nome_pc
        Me.Dtcas_pc = Dtcas_pc
        Me.Dtnasc_pc = Dtnasc_pc
        Me.Profis_pc = Profis_pc
        Me.Serv_pc = Serv_pc
        Me.Cargo_pc = Cargo_pc
        Me.Renda_pc = Renda_pc
        Me.Moeda_pc = Moeda_pc
        Me.Cpf_pc = Cpf_pc
        Me.Fone_pc = Fone_pc
        Me.Ramal_pc = Ramal_pc
        Me.Doc_pc = Doc_pc
        Me.Tdoc_pc = Tdoc_pc
        Me.Dtdoc_pc = Dtdoc_pc
        Me.RegimeCasam_pc = RegimeCasam_pc
        Me.Ci_pc = Ci_pc
        Me.Nacion_pc = Nacion_pc
        Me.OrgExp_pc = OrgExp_pc
        Me.Naturalid_pc = Naturalid_pc
        Me.DataExp_pc = DataExp_pc
    End Sub

    ''' <summary>
    ''' Overridable, so a derived class can change how the key is read or stored; the full
    ''' constructor also writes through this property.
    ''' </summary>
    Public Overridable Property Cod_pc() As Integer
    Get
        Return Me._Cod_pc
    End Get
    Set
        Me._Cod_pc = value
    End Set
    End Property
    Public Overridable Property Nome_pc() As String
    Get
        Return Me._Nome_pc
    End Get
    Set
        Me._Nome_pc = value
    End Set
    End Property
    Public Overridable Property Dtcas_pc() As Date
    Get
        ' Nullable.Value throws InvalidOperationException when HasValue is False, that is, when
        ' neither this setter nor the full constructor has run on the instance.
        Return Me._Dtcas_pc.Value
    End Get
    Set
        ' Always wraps the incoming Date, so through this property the field can gain a value but
        ' can never be cleared back to Nothing.
        Me._Dtcas_pc = New Nullable(Of Date)(value)
    End Set
    End Property
    Public Overridable Property Dtnasc_pc() As Date
    Get
        Return Me._Dtnasc_pc.Value
    End Get
    Set
        Me._Dtnasc_pc = New Nullable(Of Date)(value)
    End Set
    End Property
    Public Overridable Property Profis_pc() As String
    Get
        Return Me._Profis_pc
    End Get
    Set
        Me._Profis_pc = value
    End Set
    End Property
    Public Overridable Property Serv_pc() As String
    Get
        Return Me._Serv_pc
    End Get
    Set
        Me._Serv_pc = value
    End Set
    End Property
    Public Overridable Property Cargo_pc() As String
    Get
        Return Me._Cargo_pc
    End Get
    Set
        Me._Cargo_pc = value
    End Set
    End Property
    Public Overridable Property Renda_pc() As Double
    Get
        ' Same rule as the date getters: reading before any assignment throws instead of returning
        ' 0.
        Return Me._Renda_pc.Value
    End Get
    Set
        Me._Renda_pc = New Nullable(Of Double)(value)
    End Set
    End Property
    Public Overridable Property Moeda_pc() As String
    Get
        Return Me._Moeda_pc
    End Get
    Set
        Me._Moeda_pc = value
    End Set
    End Property
    Public Overridable Property Cpf_pc() As String
    Get
        Return Me._Cpf_pc
    End Get
    Set
        Me._Cpf_pc = value
    End Set
    End Property
    Public Overridable Property Fone_pc() As String
    Get
        Return Me._Fone_pc
    End Get
    Set
        Me._Fone_pc = value
    End Set
    End Property
    Public Overridable Property Ramal_pc() As String
    Get
        Return Me._Ramal_pc
    End Get
    Set
        Me._Ramal_pc = value
    End Set
    End Property
    Public Overridable Property Doc_pc() As String
    Get
        Return Me._Doc_pc
    End Get
    Set
        Me._Doc_pc = value
    End Set
    End Property
    Public Overridable Property Tdoc_pc() As String
    Get
        Return Me._Tdoc_pc
    End Get
    Set
        Me._Tdoc_pc = value
    End Set
    End Property
    Public Overridable Property Dtdoc_pc() As Date
    Get
        Return Me._Dtdoc_pc.Value
    End Get
    Set
        Me._Dtdoc_pc = New Nullable(Of Date)(value)
    End Set
    End Property
    Public Overridable Property RegimeCasam_pc() As Byte
    Get
        Return Me._RegimeCasam_pc
    End Get
    Set
        Me._RegimeCasam_pc = value
    End Set
    End Property
    Public Overridable Property Ci_pc() As String
    Get
        Return Me._Ci_pc
    End Get
    Set
        Me._Ci_pc = value
    End Set
    End Property
    Public Overridable Property Nacion_pc() As String
    Get
        Return Me._Nacion_pc
    End Get
    Set
        Me._Nacion_pc = value
    End Set
    End Property
    Public Overridable Property OrgExp_pc() As String
    Get
        Return Me._OrgExp_pc
    End Get
    Set
        Me._OrgExp_pc = value
    End Set
    End Property
    Public Overridable Property Naturalid_pc() As String
    Get
        Return Me._Naturalid_pc
    End Get
    Set
        Me._Naturalid_pc = value
    End Set
    End Property
    ''' <summary>
    ''' Same throw-when-unset rule; DataExp_pc and Dtdoc_pc use separate fields, so setting one
    ''' leaves the other unset.
    ''' </summary>
    Public Overridable Property DataExp_pc() As Date
    Get
        Return Me._DataExp_pc.Value
    End Get
    Set
        Me._DataExp_pc = New Nullable(Of Date)(value)
    End Set
    End Property

    ''' <summary>
    ''' Lazy accessor: the first call constructs the column-names object and stores it in
    ''' _columnNames, and later calls on the same instance return that same object. Separate
    ''' instances each build their own, because the field is per instance and is filled only by New
    ''' here.
    ''' </summary>
    Public Function ColumnNames() As _PesConj.PesConjColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New _PesConj.PesConjColumnNames()
        End If
        Return _columnNames
    End Function


End Class

''' <summary>
''' Address record following the PesConjInfo pattern: a plain Integer owner code, a plain Byte type
''' code, string parts, and several Nullable numeric fields exposed as non-nullable properties.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class PesEnderecoInfo
    Inherits Talledex.UAU.DAL.Info

    Private _CodPes_pend As Integer

    ''' <summary>
    ''' Plain Byte, so it reads 0 until set and its getter never throws.
    ''' </summary>
    Private _Tipo_pend As Byte

    Private _Endereco_pend As String

    Private _Bairro_pend As String

    Private _Cidade_pend As String

    Private _UF_pend As String

    Private _CEP_pend As String

    Private _NumEnd_pend As String

    Private _ComplEndereco_pend As String

    Private _ReferEnd_pend As String

    ''' <summary>
    ''' This field and the other Nullable ones below it (NumCid, NumBrr, NumLogr, CodEmp,
    ''' TipoEndEmp) have no value after the parameterless constructor, so reading any of their
    ''' properties before assignment throws InvalidOperationException.
    ''' </summary>
    Private _Proprio_pend As Nullable(Of Byte)

    Private _NumCid_pend As Nullable(Of Int32)

    Private _NumBrr_pend As Nullable(Of Int32)

    Private _NumLogr_pend As Nullable(Of Int32)

    Private _CodEmp_pend As Nullable(Of Int32)

    Private _NomeEmp_pend As String

    Private _TipoEndEmp_pend As Nullable(Of Byte)

    Private _columnNames As _PesEndereco.PesEnderecoColumnNames

    Public Sub New()
    End Sub
    ''' <summary>
    ''' Integer arguments reach the Nullable(Of Int32) fields through their setters. For example,
    ''' NumCid_pend = 3550 gives HasValue True and Value 3550, so nothing built by this overload is
    ''' left unset.
    ''' </summary>
    Public Sub New(ByVal CodPes_pend As Integer,ByVal Tipo_pend As Byte,ByVal Endereco_pend As String,ByVal Bairro_pend As String,ByVal Cidade_pend As String,ByVal UF_pend As String,ByVal CEP_pend As String,ByVal NumEnd_pend As String,ByVal ComplEndereco_pend As String,ByVal ReferEnd_pend As String,ByVal Proprio_pend As Byte,ByVal NumCid_pend As Integer,ByVal NumBrr_pend As Integer,ByVal NumLogr_pend As Integer,ByVal CodEmp_pend As Integer,ByVal NomeEmp_pend As String,ByVal TipoEndEmp_pend As Byte)
        MyBase.New
        Me.CodPes_pend = CodPes_pend
        Me.Tipo_pend = Tipo_pend
        Me.Endereco_pend = Endereco_pend
        Me.Bairro_pend = Bairro_pend
        Me.Cidade_pend = Cidade_pend
        Me.UF_pend = UF_pend
        Me.CEP_pend = CEP_pend
        Me.NumEnd_pend = NumEnd_pend
        Me.ComplEndereco_pend = ComplEndereco_pend
        Me.ReferEnd_pend = ReferEnd_pend
        Me.Proprio_pend = Proprio_pend
        Me.NumCid_pend = NumCid_pend
        Me.NumBrr_pend = NumBrr_pend
        Me.NumLogr_pend = NumLogr_pend
        Me.CodEmp_pend = CodEmp_pend
        Me.NomeEmp_pend = NomeEmp_pend
        Me.TipoEndEmp_pend = TipoEndEmp_pend
    End Sub

    Public Overridable Property CodPes_pend() As Integer
    Get
        Return Me._CodPes_pend
    End Get
    Set
        Me._CodPes_pend = value
    End Set
    End Property
    Public Overridable Property Tipo_pend() As Byte
    Get
        Return Me._Tipo_pend
    End Get
    Set
        Me._Tipo_pend = value
    End Set
    End Property
    Public Overridable Property Endereco_pend() As String
    Get
        Return Me._Endereco_pend
    End Get
    Set
        Me._Endereco_pend = value
    End Set
    End Property
    Public Overridable Property Bairro_pend() As String
    Get
        Return Me._Bairro_pend
    End Get
    Set
        Me._Bairro_pend = value
    End Set
    End Property
    Public Overridable Property Cidade_pend() As String
    Get
        Return Me._Cidade_pend
    End Get
    Set
        Me._Cidade_pend = value
    End Set
    End Property
    Public Overridable Property UF_pend() As String
    Get
        Return Me._UF_pend
    End Get
    Set
        Me._UF_pend = value
    End Set
    End Property
    Public Overridable Property CEP_pend() As String
    Get
        Return Me._CEP_pend
    End Get
    Set
        Me._CEP_pend = value
    End Set
    End Property
    Public Overridable Property NumEnd_pend() As String
    Get
        Return Me._NumEnd_pend
    End Get
    Set
        Me._NumEnd_pend = value
    End Set
    End Property
    Public Overridable Property ComplEndereco_pend() As String
    Get
        Return Me._ComplEndereco_pend
    End Get
    Set
        Me._ComplEndereco_pend = value
    End Set
    End Property
    Public Overridable Property ReferEnd_pend() As String
    Get
        Return Me._ReferEnd_pend
    End Get
    Set
        Me._ReferEnd_pend = value
    End Set
    End Property
    Public Overridable Property Proprio_pend() As Byte
    Get
        ' Throws while unset. A stored 0 comes back as 0, so only HasValue, never the number
        ' itself, marks a missing value.
        Return Me._Proprio_pend.Value
    End Get
    Set
        Me._Proprio_pend = New Nullable(Of Byte)(value)
    End Set
    End Property
    Public Overridable Property NumCid_pend() As Integer
    Get
        Return Me._NumCid_pend.Value
    End Get
    Set
        Me._NumCid_pend = New Nullable(Of Int32)(value)
    End Set
    End Property
    Public Overridable Property NumBrr_pend() As Integer
    Get
        Return Me._NumBrr_pend.Value
    End Get
    Set
        Me._NumBrr_pend = New Nullable(Of Int32)(value)
    End Set
    End Property
    Public Overridable Property NumLogr_pend() As Integer
    Get
        Return Me._NumLogr_pend.Value
    End Get
    Set
        Me._NumLogr_pend = New Nullable(Of Int32)(value)
    End Set
    End Property
    Public Overridable Property CodEmp_pend() As Integer
    Get
        Return Me._CodEmp_pend.Value
    End Get
    Set
        Me._CodEmp_pend = New Nullable(Of Int32)(value)
    End Set
    End Property
    Public Overridable Property NomeEmp_pend() As String
    Get
        Return Me._NomeEmp_pend
    End Get
    Set
        Me._NomeEmp_pend = value
    End Set
    End Property
    Public Overridable Property TipoEndEmp_pend() As Byte
    Get
        Return Me._TipoEndEmp_pend.Value
    End Get
    Set
        ' Wraps any Byte, including 0, so once set this property cannot return to the unset state
        ' through the public members.
        Me._TipoEndEmp_pend = New Nullable(Of Byte)(value)
    End Set
    End Property

    ''' <summary>
    ''' Same per-instance lazy caching as PesConjInfo.ColumnNames, but it returns a
    ''' _PesEndereco.PesEnderecoColumnNames.
    ''' </summary>
    Public Function ColumnNames() As _PesEndereco.PesEnderecoColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New _PesEndereco.PesEnderecoColumnNames()
        End If
        Return _columnNames
    End Function


End Class

''' <summary>
''' Tax-flag record whose fields are all plain Integer, Boolean or Byte. No getter in this class can
''' throw: unset flags read False and the Byte code reads 0.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class PesFiscalInfo
    Inherits Talledex.UAU.DAL.Info

    Private _CodPes_pfis As Integer

    ''' <summary>
    ''' Plain Boolean: False both by default and when explicitly cleared, so "not configured" and
    ''' "off" look the same.
    ''' </summary>
    Private _ReterPIS_pfis As Boolean

    Private _ReterCOFINS_pfis As Boolean

    Private _ReterIR_pfis As Boolean

    Private _ReterINSS_pfis As Boolean

    Private _ReterISS_pfis As Boolean

    Private _ReterCSLL_pfis As Boolean

    Private _SubstitutoTributario_pfis As Boolean

    Private _IndDesFolhaCPRB_pfis As Boolean

    Private _TipoContribuinteICMS_pfis As Byte

    Private _ConsumidorFinal_pfis As Boolean

    Private _columnNames As _PesFiscal.PesFiscalColumnNames

    ''' <summary>
    ''' After this constructor every flag is False and TipoContribuinteICMS_pfis is 0, which callers
    ''' cannot tell apart from values deliberately set that way.
    ''' </summary>
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Copies each argument through its Overridable setter in declaration order. Most parameters
    ''' are adjacent Booleans, so a positional call that swaps two of them still compiles and
    ''' silently stores the wrong flags.
    ''' </summary>
    Public Sub New(ByVal CodPes_pfis As Integer,ByVal ReterPIS_pfis As Boolean,ByVal ReterCOFINS_pfis As Boolean,ByVal ReterIR_pfis As Boolean,ByVal ReterINSS_pfis As Boolean,ByVal ReterISS_pfis As Boolean,ByVal ReterCSLL_pfis As Boolean,ByVal SubstitutoTributario_pfis As Boolean,ByVal IndDesFolhaCPRB_pfis As Boolean,ByVal TipoContribuinteICMS_pfis As Byte,ByVal ConsumidorFinal_pfis As Boolean)
        MyBase.New
        Me.CodPes_pfis = CodPes_pfis
        Me.ReterPIS_pfis = ReterPIS_pfis
        Me.ReterCOFINS_pfis = ReterCOFINS_pfis
        Me.ReterIR_pfis = ReterIR_pfis
        Me.ReterINSS_pfis = ReterINSS_pfis
        Me.ReterISS_pfis = ReterISS_pfis
        Me.ReterCSLL_pfis = ReterCSLL_pfis
        Me.SubstitutoTributario_pfis = SubstitutoTributario_pfis
        Me.IndDesFolhaCPRB_pfis = IndDesFolhaCPRB_pfis
        Me.TipoContribuinteICMS_pfis = TipoContribuinteICMS_pfis
        Me.ConsumidorFinal_pfis = ConsumidorFinal_pfis
    End Sub

    Public Overridable Property CodPes_pfis() As Integer
    Get
        Return Me._CodPes_pfis
    End Get
    Set
        Me._CodPes_pfis = value
    End Set
    End Property
    Public Overridable Property ReterPIS_pfis() As Boolean
    Get
        Return Me._ReterPIS_pfis
    End Get
    Set
        Me._ReterPIS_pfis = value
    End Set
    End Property
    Public Overridable Property ReterCOFINS_pfis() As Boolean
    Get
        Return Me._ReterCOFINS_pfis
    End Get
    Set
        Me._ReterCOFINS_pfis = value
    End Set
    End Property
    Public Overridable Property ReterIR_pfis() As Boolean
    Get
        Return Me._ReterIR_pfis
    End Get
    Set
        Me._ReterIR_pfis = value
    End Set
    End Property
    Public Overridable Property ReterINSS_pfis() As Boolean
    Get
        Return Me._ReterINSS_pfis
    End Get
    Set
        Me._ReterINSS_pfis = value
    End Set
    End Property
    Public Overridable Property ReterISS_pfis() As Boolean
    Get
        Return Me._ReterISS_pfis
    End Get
    Set
        Me._ReterISS_pfis = value
    End Set
    End Property
    Public Overridable Property ReterCSLL_pfis() As Boolean
    Get
        Return Me._ReterCSLL_pfis
    End Get
    Set
        Me._ReterCSLL_pfis = value
    End Set
    End Property
    Public Overridable Property SubstitutoTributario_pfis() As Boolean
    Get
        Return Me._SubstitutoTributario_pfis
    End Get
    Set
        Me._SubstitutoTributario_pfis = value
    End Set
    End Property
    Public Overridable Property IndDesFolhaCPRB_pfis() As Boolean
    Get
        Return Me._IndDesFolhaCPRB_pfis
    End Get
    Set
        Me._IndDesFolhaCPRB_pfis = value
    End Set
    End Property
    Public Overridable Property TipoContribuinteICMS_pfis() As Byte
    Get
        Return Me._TipoContribuinteICMS_pfis
    End Get
    Set
        Me._TipoContribuinteICMS_pfis = value
    End Set
    End Property
    Public Overridable Property ConsumidorFinal_pfis() As Boolean
    Get
        Return Me._ConsumidorFinal_pfis
    End Get
    Set
        Me._ConsumidorFinal_pfis = value
    End Set
    End Property

    ''' <summary>
    ''' Same lazy per-instance caching as the other ColumnNames methods, returning a
    ''' _PesFiscal.PesFiscalColumnNames.
    ''' </summary>
    Public Function ColumnNames() As _PesFiscal.PesFiscalColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New _PesFiscal.PesFiscalColumnNames()
        End If
        Return _columnNames
    End Function


End Class

''' <summary>
''' Record of six yes/no indicators plus a note and a change stamp. The indicators are Nullable(Of
''' Boolean) behind non-nullable Boolean properties.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class PesFisDeficienciaInfo
    Inherits Talledex.UAU.DAL.Info

    Private _Codigo_PesDef As Integer

    ''' <summary>
    ''' An unset indicator has no value, so its getter throws instead of reporting False; once set,
    ''' both True and False are real stored answers.
    ''' </summary>
    Private _Fisica_PesDef As Nullable(Of Boolean)

    Private _Auditiva_PesDef As Nullable(Of Boolean)

    Private _Visual_PesDef As Nullable(Of Boolean)

    Private _Mental_PesDef As Nullable(Of Boolean)

    Private _Intelectual_PesDef As Nullable(Of Boolean)

    Private _Reabilitado_PesDef As Nullable(Of Boolean)

    Private _Observacao_PesDef As String

    ''' <summary>
    ''' Plain Date, not Nullable, so an instance from the parameterless constructor reports
    ''' Date.MinValue here instead of throwing.
    ''' </summary>
    Private _DtAlt_PesDef As Date

    Private _UsrAlt_PesDef As String

    Private _columnNames As _PesFisDeficiencia.PesFisDeficienciaColumnNames

    Public Sub New()
    End Sub
    ''' <summary>
    ''' Each Boolean argument becomes a Nullable with HasValue True, so after this overload all six
    ''' indicator getters succeed.
    ''' </summary>
    Public Sub New(ByVal Codigo_PesDef As Integer,ByVal Fisica_PesDef As Boolean,ByVal Auditiva_PesDef As Boolean,ByVal Visual_PesDef As Boolean,ByVal Mental_PesDef As Boolean,ByVal Intelectual_PesDef As Boolean,ByVal Reabilitado_PesDef As Boolean,ByVal Observacao_PesDef As String,ByVal DtAlt_PesDef As Date,ByVal UsrAlt_PesDef As String)
        MyBase.New
        Me.Codigo_PesDef = Codigo_PesDef
        Me.Fisica_PesDef = Fisica_PesDef
        Me.Auditiva_PesDef = Auditiva_PesDef
        Me.Visual_PesDef = Visual_PesDef
        Me.Mental_PesDef = Mental_PesDef
        Me.Intelectual_PesDef = Intelectual_PesDef
        Me.Reabilitado_PesDef = Reabilitado_PesDef
        Me.Observacao_PesDef = Observacao_PesDef
        Me.DtAlt_PesDef = DtAlt_PesDef
        Me.UsrAlt_PesDef = UsrAlt_PesDef
    End Sub

    Public Overridable Property Codigo_PesDef() As Integer
    Get
        Return Me._Codigo_PesDef
    End Get
    Set
        Me._Codigo_PesDef = value
    End Set
    End Property
    Public Overridable Property Fisica_PesDef() As Boolean
    Get
        ' Throws InvalidOperationException while this indicator has never been assigned.
        Return Me._Fisica_PesDef.Value
    End Get
    Set
        ' Always stores a value, so the public setter cannot return the indicator to its unknown
        ' state.
        Me._Fisica_PesDef = New Nullable(Of Boolean)(value)
    End Set
    End Property
    Public Overridable Property Auditiva_PesDef() As Boolean
    Get
        Return Me._Auditiva_PesDef.Value
    End Get
    Set
        Me._Auditiva_PesDef = New Nullable(Of Boolean)(value)
    End Set
    End Property
    Public Overridable Property Visual_PesDef() As Boolean
    Get
        Return Me._Visual_PesDef.Value
    End Get
    Set
        Me._Visual_PesDef = New Nullable(Of Boolean)(value)
    End Set
    End Property
    Public Overridable Property Mental_PesDef() As Boolean
    Get
        Return Me._Mental_PesDef.Value
    End Get
    Set
        Me._Mental_PesDef = New Nullable(Of Boolean)(value)
    End Set
    End Property
    Public Overridable Property Intelectual_PesDef() As Boolean
    Get
        Return Me._Intelectual_PesDef.Value
    End Get
    Set
        Me._Intelectual_PesDef = New Nullable(Of Boolean)(value)
    End Set
    End Property
    Public Overridable Property Reabilitado_PesDef() As Boolean
    Get
        Return Me._Reabilitado_PesDef.Value
    End Get
    Set
        Me._Reabilitado_PesDef = New Nullable(Of Boolean)(value)
    End Set
    End Property
    Public Overridable Property Observacao_PesDef() As String
    Get
        Return Me._Observacao_PesDef
    End Get
    Set
        Me._Observacao_PesDef = value
    End Set
    End Property
    Public Overridable Property DtAlt_PesDef() As Date
    Get
        Return Me._DtAlt_PesDef
    End Get
    Set
        ' Stores the Date directly with no wrapping; there is no unset state to track.
        Me._DtAlt_PesDef = value
    End Set
    End Property
    Public Overridable Property UsrAlt_PesDef() As String
    Get
        Return Me._UsrAlt_PesDef
    End Get
    Set
        Me._UsrAlt_PesDef = value
    End Set
    End Property

    ''' <summary>
    ''' Same lazy per-instance caching, returning a _PesFisDeficiencia.PesFisDeficienciaColumnNames.
    ''' </summary>
    Public Function ColumnNames() As _PesFisDeficiencia.PesFisDeficienciaColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New _PesFisDeficiencia.PesFisDeficienciaColumnNames()
        End If
        Return _columnNames
    End Function


End Class

''' <summary>
''' Largest record. Its backing fields are Protected, so derived classes can read and write them
''' directly and bypass the Overridable properties. It uses the same Nullable-behind-value-type
''' pattern for its dates, Byte codes, Int32 numbers and one Boolean.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class PesFisInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Protected rather than Private, so a subclass may assign these fields directly. That includes
    ''' setting a Nullable field back to Nothing, which the public setters never do.
    ''' </summary>
    Protected _Cod_pf As Integer

    Protected _Lotacao_pf As String

    Protected _Cargo_pf As String

    ''' <summary>
    ''' Like every Nullable field in this class, this one has no value after the parameterless
    ''' constructor, and its getter throws until it is set.
    ''' </summary>
    Protected _Dtadm_pf As Nullable(Of Date)

    Protected _Corresp_pf As Nullable(Of Byte)

    Protected _Estciv_pf As Nullable(Of Byte)

    Protected _Doc_pf As String

    Protected _Tdoc_pf As String

    Protected _Dtdoc_pf As Nullable(Of Date)

    Protected _Sexo_pf As Nullable(Of Byte)

    Protected _Nacion_pf As String

    Protected _Numdep_pf As Nullable(Of Byte)

    Protected _Pai_pf As String

    Protected _Dtpai_pf As Nullable(Of Date)

    Protected _Mae_pf As String

    Protected _Dtmae_pf As Nullable(Of Date)

    Protected _Naturalid_pf As String

    Protected _CodNacao_pf As String

    Protected _CodGrau_pf As String

    Protected _CodRaca_pf As String

    Protected _CodSMil_pf As String

    Protected _UfNasc_pf As String

    Protected _CidadeNat_pf As Nullable(Of Int32)

    Protected _FatorRH_pf As String

    Protected _RegCasamento_pf As Nullable(Of Byte)

    Protected _Cdi_pf As String

    Protected _NumPro_pf As Nullable(Of Int32)

    Protected _UniaoEstavel_pf As Nullable(Of Boolean)

    Protected _DetalhaNacao_pf As Nullable(Of Byte)

    Protected _CodNacaoOrigem_pf As String

    Protected _CodMunicNasc_pf As Nullable(Of Int32)

    Protected _IndicativoFiscal_pf As Nullable(Of Byte)

    Protected _FormaTributacao_pf As String

    ''' <summary>
    ''' Private, unlike the data fields, so subclasses reach the cached column-names object only
    ''' through ColumnNames.
    ''' </summary>
    Private _columnNames As _PesFis.PesFisColumnNames

    Public Sub New()
    End Sub
    ''' <summary>
    ''' Every Nullable field receives a value here, so no getter throws after this overload. Several
    ''' runs of adjacent parameters share a type (Strings, Dates, Bytes), so positional arguments
    ''' must follow the declaration order exactly, or values land in the wrong field without a
    ''' compile error.
    ''' </summary>
    Public Sub New(ByVal Cod_pf As Integer,ByVal Lotacao_pf As String,ByVal Cargo_pf As String,ByVal Dtadm_pf As Date,ByVal Corresp_pf As Byte,ByVal Estciv_pf As Byte,ByVal Doc_pf As String,ByVal Tdoc_pf As String,ByVal Dtdoc_pf As Date,ByVal Sexo_pf As Byte,ByVal Nacion_pf As String,ByVal Numdep_pf As Byte,ByVal Pai_pf As String,ByVal Dtpai_pf As Date,ByVal Mae_pf As String,ByVal Dtmae_pf As Date,ByVal Naturalid_pf As String,ByVal CodNacao_pf As String,ByVal CodGrau_pf As String,ByVal CodRaca_pf As String,ByVal CodSMil_pf As String,ByVal UfNasc_pf As String,ByVal CidadeNat_pf As Integer,ByVal FatorRH_pf As String,ByVal RegCasamento_pf As Byte,ByVal Cdi_pf As String,ByVal NumPro_pf As Integer,ByVal UniaoEstavel_pf As Boolean,ByVal DetalhaNacao_pf As Byte,ByVal CodNacaoOrigem_pf As String,ByVal CodMunicNasc_pf As Integer,ByVal IndicativoFiscal_pf As Byte,ByVal FormaTributacao_pf As String)
        MyBase.New
        Me.Cod_pf = Cod_pf
        Me.Lotacao_pf = Lotacao_pf
        Me.Cargo_pf = Cargo_pf
        Me.Dtadm_pf = Dtadm_pf
        Me.Corresp_pf = Corresp_pf
        Me.Estciv_pf = Estciv_pf
        Me.Doc_pf = Doc_pf
        Me.Tdoc_pf = Tdoc_pf
        Me.Dtdoc_pf = Dtdoc_pf
        Me.Sexo_pf = Sexo_pf
        Me.Nacion_pf = Nacion_pf
        Me.Numdep_pf = Numdep_pf
        Me.Pai_pf = Pai_pf
        Me.Dtpai_pf = Dtpai_pf
        Me.Mae_pf = Mae_pf
        Me.Dtmae_pf = Dtmae_pf
        Me.Naturalid_pf = Naturalid_pf
        Me.CodNacao_pf = CodNacao_pf
        Me.CodGrau_pf = CodGrau_pf
        Me.CodRaca_pf = CodRaca_pf
        Me.CodSMil_pf = CodSMil_pf
        Me.UfNasc_pf = UfNasc_pf
        Me.CidadeNat_pf = CidadeNat_pf
        Me.FatorRH_pf = FatorRH_pf
        Me.RegCasamento_pf = RegCasamento_pf
        Me.Cdi_pf = Cdi_pf
        Me.NumPro_pf = NumPro_pf
        Me.UniaoEstavel_pf = UniaoEstavel_pf
        Me.DetalhaNacao_pf = DetalhaNacao_pf
        Me.CodNacaoOrigem_pf = CodNacaoOrigem_pf
        Me.CodMunicNasc_pf = CodMunicNasc_pf
        Me.IndicativoFiscal_pf = IndicativoFiscal_pf
        Me.FormaTributacao_pf = FormaTributacao_pf
    End Sub

    Public Overridable Property Cod_pf() As Integer
    Get
        Return Me._Cod_pf
    End Get
    Set
        Me._Cod_pf = value
    End Set
    End Property
    Public Overridable Property Lotacao_pf() As String
    Get
        Return Me._Lotacao_pf
    End Get
    Set
        Me._Lotacao_pf = value
    End Set
    End Property
    Public Overridable Property Cargo_pf() As String
    Get
        Return Me._Cargo_pf
    End Get
    Set
        Me._Cargo_pf = value
    End Set
    End Property
    Public Overridable Property Dtadm_pf() As Date
    Get
        ' Reads through Value, so a record whose date was never set throws here instead of
        ' yielding a default date.
        Return Me._Dtadm_pf.Value
    End Get
    Set
        Me._Dtadm_pf = New Nullable(Of Date)(value)
    End Set
    End Property
    Public Overridable Property Corresp_pf() As Byte
    Get
        Return Me._Corresp_pf.Value
    End Get
    Set
        Me._Corresp_pf = New Nullable(Of Byte)(value)
    End Set
    End Property
    Public Overridable Property Estciv_pf() As Byte
    Get
        Return Me._Estciv_pf.Value
    End Get
    Set
        Me._Estciv_pf = New Nullable(Of Byte)(value)
    End Set
    End Property
    Public Overridable Property Doc_pf() As String
    Get
        Return Me._Doc_pf
    End Get
    Set
        Me._Doc_pf = value
    End Set
    End Property
    Public Overridable Property Tdoc_pf() As String
    Get
        Return Me._Tdoc_pf
    End Get
    Set
        Me._Tdoc_pf = value
    End Set
    End Property
    Public Overridable Property Dtdoc_pf() As Date
    Get
        Return Me._Dtdoc_pf.Value
    End Get
    Set
        Me._Dtdoc_pf = New Nullable(Of Date)(value)
    End Set
    End Property
    Public Overridable Property Sexo_pf() As Byte
    Get
        Return Me._Sexo_pf.Value
    End Get
    Set
        Me._Sexo_pf = New Nullable(Of Byte)(value)
    End Set
    End Property
    Public Overridable Property Nacion_pf() As String
    Get
        Return Me._Nacion_pf
    End Get
    Set
        Me._Nacion_pf = value
    End Set
    End Property
    Public Overridable Property Numdep_pf() As Byte
    Get
        ' A stored 0 is a real value distinct from "unset"; only a missing value throws.
        Return Me._Numdep_pf.Value
    End Get
    Set
        Me._Numdep_pf = New Nullable(Of Byte)(value)
    End Set
    End Property
    Public Overridable Property Pai_pf() As String
    Get
        Return Me._Pai_pf
    End Get
    Set
        Me._Pai_pf = value
    End Set
    End Property
    Public Overridable Property Dtpai_pf() As Date
    Get
        Return Me._Dtpai_pf.Value
    End Get
    Set
        Me._Dtpai_pf = New Nullable(Of Date)(value)
    End Set
    End Property
    Public Overridable Property Mae_pf() As String
    Get
        Return Me._Mae_pf
    End Get
    Set
        Me._Mae_pf = value
    End Set
    End Property
    Public Overridable Property Dtmae_pf() As Date
    Get
        Return Me._Dtmae_pf.Value
    End Get
    Set
        Me._Dtmae_pf = New Nullable(Of Date)(value)
    End Set
    End Property
    Public Overridable Property Naturalid_pf() As String
    Get
        Return Me._Naturalid_pf
    End Get
    Set
        Me._Naturalid_pf = value
    End Set
    End Property
    Public Overridable Property CodNacao_pf() As String
    Get
        Return Me._CodNacao_pf
    End Get
    Set
        Me._CodNacao_pf = value
    End Set
    End Property
    Public Overridable Property CodGrau_pf() As String
    Get
        Return Me._CodGrau_pf
    End Get
    Set
        Me._CodGrau_pf = value
    End Set
    End Property
    Public Overridable Property CodRaca_pf() As String
    Get
        Return Me._CodRaca_pf
    End Get
    Set
        Me._CodRaca_pf = value
    End Set
    End Property
    Public Overridable Property CodSMil_pf() As String
    Get
        Return Me._CodSMil_pf
    End Get
    Set
        Me._CodSMil_pf = value
    End Set
    End Property
    Public Overridable Property UfNasc_pf() As String
    Get
        Return Me._UfNasc_pf
    End Get
    Set
        Me._UfNasc_pf = value
    End Set
    End Property
    Public Overridable Property CidadeNat_pf() As Integer
    Get
        Return Me._CidadeNat_pf.Value
    End Get
    Set
        ' CidadeNat_pf and CodMunicNasc_pf are separate Nullable fields, so setting one leaves the
        ' other unset and still throwing.
        Me._CidadeNat_pf = New Nullable(Of Int32)(value)
    End Set
    End Property
    Public Overridable Property FatorRH_pf() As String
    Get
        Return Me._FatorRH_pf
    End Get
    Set
        Me._FatorRH_pf = value
    End Set
    End Property
    Public Overridable Property RegCasamento_pf() As Byte
    Get
        Return Me._RegCasamento_pf.Value
    End Get
    Set
        Me._RegCasamento_pf = New Nullable(Of Byte)(value)
    End Set
    End Property
    Public Overridable Property Cdi_pf() As String
    Get
        Return Me._Cdi_pf
    End Get
    Set
        Me._Cdi_pf = value
    End Set
    End Property
    Public Overridable Property NumPro_pf() As Integer
    Get
        Return Me._NumPro_pf.Value
    End Get
    Set
        Me._NumPro_pf = New Nullable(Of Int32)(value)
    End Set
    End Property
    Public Overridable Property UniaoEstavel_pf() As Boolean
    Get
        ' Nullable(Of Boolean) behind a Boolean: unset throws, and False is returned only when
        ' False was explicitly stored.
        Return Me._UniaoEstavel_pf.Value
    End Get
    Set
        Me._UniaoEstavel_pf = New Nullable(Of Boolean)(value)
    End Set
    End Property
    Public Overridable Property DetalhaNacao_pf() As Byte
    Get
        Return Me._DetalhaNacao_pf.Value
    End Get
    Set
        Me._DetalhaNacao_pf = New Nullable(Of Byte)(value)
    End Set
    End Property
    Public Overridable Property CodNacaoOrigem_pf() As String
    Get
        Return Me._CodNacaoOrigem_pf
    End Get
    Set
        Me._CodNacaoOrigem_pf = value
    End Set
    End Property
    Public Overridable Property CodMunicNasc_pf() As Integer
    Get
        Return Me._CodMunicNasc_pf.Value
    End Get
    Set
        Me._CodMunicNasc_pf = New Nullable(Of Int32)(value)
    End Set
    End Property
    Public Overridable Property IndicativoFiscal_pf() As Byte
    Get
        Return Me._IndicativoFiscal_pf.Value
    End Get
    Set
        Me._IndicativoFiscal_pf = New Nullable(Of Byte)(value)
    End Set
    End Property
    Public Overridable Property FormaTributacao_pf() As String
    Get
        Return Me._FormaTributacao_pf
    End Get
    Set
        Me._FormaTributacao_pf = value
    End Set
    End Property

    ''' <summary>
    ''' Same lazy per-instance caching, returning a _PesFis.PesFisColumnNames; being Public and not
    ''' Overridable, subclasses can hide it but not override it.
    ''' </summary>
    Public Function ColumnNames() As _PesFis.PesFisColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New _PesFis.PesFisColumnNames()
        End If
        Return _columnNames
    End Function


End Class
