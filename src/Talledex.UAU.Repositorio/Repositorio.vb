Option Strict Off
Imports Talledex.UAU.DAL
Imports Talledex.UAU.UAUADODB
Imports Talledex.UAU.Repositorio.General

'*
'* Implementação da classe CategSetTributacaoInfo.
'*

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class CategSetTributacaoInfo
     Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Leaves every string field Nothing, the Byte, Short and Double fields zero, DataAlt_catImp at
    ''' the default DateTime value and _NumCatSet_catImp without a value. COM clients can only
    ''' create the class through a public parameterless constructor, so this one must stay even
    ''' though it does nothing. Because the class is AutoDual, adding, removing or reordering public
    ''' members changes the generated COM interface that early-bound clients compile against.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Each assignment goes through the Overridable property setter rather than the backing field,
    ''' so a derived class's setter override runs here, before that derived class's own constructor
    ''' body. Because every parameter is a plain value type or String, NumCatSet_catImp always ends
    ''' up holding a value after this constructor, even when the argument is 0.
    ''' </summary>
    Public Sub New(ByVal CodTipoTrib_catImp As Byte, ByVal TipoImposto_catImp As Byte, ByVal NumSet_catImp As Short, ByVal NumContEmpreeSet_catImp As String, ByVal CodEmpreeSet_catImp As String, ByVal EmpSet_catImp As Short, ByVal NumCatSet_catImp As Integer, ByVal AliqImposto_catImp As Double, ByVal CodigoTv_catImp As String, ByVal UsrAlt_catImp As String, ByVal DataAlt_catImp As DateTime)
        Me.CodTipoTrib_catImp = CodTipoTrib_catImp
        Me.TipoImposto_catImp = TipoImposto_catImp
        Me.NumSet_catImp = NumSet_catImp
        Me.NumContEmpreeSet_catImp = NumContEmpreeSet_catImp
        Me.CodEmpreeSet_catImp = CodEmpreeSet_catImp
        Me.EmpSet_catImp = EmpSet_catImp
        Me.NumCatSet_catImp = NumCatSet_catImp
        Me.AliqImposto_catImp = AliqImposto_catImp
        Me.CodigoTv_catImp = CodigoTv_catImp
        Me.UsrAlt_catImp = UsrAlt_catImp
        Me.DataAlt_catImp = DataAlt_catImp
    End Sub

    Private _CodTipoTrib_catImp As Byte
    Public Overridable Property [CodTipoTrib_catImp]() As Byte
        Get 
            Return Me._CodTipoTrib_catImp
        End Get
        Set (ByVal value As Byte)
            Me._CodTipoTrib_catImp = value
        End Set
    End Property

    Private _TipoImposto_catImp As Byte
    Public Overridable Property [TipoImposto_catImp]() As Byte
        Get 
            Return Me._TipoImposto_catImp
        End Get
        Set (ByVal value As Byte)
            Me._TipoImposto_catImp = value
        End Set
    End Property

    Private _NumSet_catImp As Short
    Public Overridable Property [NumSet_catImp]() As Short
        Get 
            Return Me._NumSet_catImp
        End Get
        Set (ByVal value As Short)
            Me._NumSet_catImp = value
        End Set
    End Property

    Private _NumContEmpreeSet_catImp As String
    Public Overridable Property [NumContEmpreeSet_catImp]() As String
        Get 
            Return Me._NumContEmpreeSet_catImp
        End Get
        Set (ByVal value As String)
            Me._NumContEmpreeSet_catImp = value
        End Set
    End Property

    Private _CodEmpreeSet_catImp As String
    Public Overridable Property [CodEmpreeSet_catImp]() As String
        Get 
            Return Me._CodEmpreeSet_catImp
        End Get
        Set (ByVal value As String)
            Me._CodEmpreeSet_catImp = value
        End Set
    End Property

    Private _EmpSet_catImp As Short
    Public Overridable Property [EmpSet_catImp]() As Short
        Get 
            Return Me._EmpSet_catImp
        End Get
        Set (ByVal value As Short)
            Me._EmpSet_catImp = value
        End Set
    End Property

    ''' <summary>
    ''' The Nullable field starts without a value, and only an explicit assignment gives it one. The
    ''' public property is a plain Integer, so this field's "no value" state can only be seen from
    ''' inside the class.
    ''' </summary>
    Private _NumCatSet_catImp As Nullable(Of Integer)
    ''' <summary>
    ''' The getter narrows Integer? to Integer implicitly. On an object built with New() whose
    ''' property was never set, this read throws InvalidOperationException instead of returning 0.
    ''' After NumCatSet_catImp = 7, the field holds a value and the getter returns 7. The setter
    ''' widens every Integer, 0 included, into a Nullable that has a value, so the field can never
    ''' be reset to Nothing through the property.
    ''' </summary>
    Public Overridable Property [NumCatSet_catImp]() As Integer
        Get 
            Return Me._NumCatSet_catImp
        End Get
        Set (ByVal value As Integer)
            Me._NumCatSet_catImp = value
        End Set
    End Property

    Private _AliqImposto_catImp As Double
    Public Overridable Property [AliqImposto_catImp]() As Double
        Get 
            Return Me._AliqImposto_catImp
        End Get
        Set (ByVal value As Double)
            Me._AliqImposto_catImp = value
        End Set
    End Property

    Private _CodigoTv_catImp As String
    Public Overridable Property [CodigoTv_catImp]() As String
        Get 
            Return Me._CodigoTv_catImp
        End Get
        Set (ByVal value As String)
            Me._CodigoTv_catImp = value
        End Set
    End Property

    Private _UsrAlt_catImp As String
    Public Overridable Property [UsrAlt_catImp]() As String
        Get 
            Return Me._UsrAlt_catImp
        End Get
        Set (ByVal value As String)
            Me._UsrAlt_catImp = value
        End Set
    End Property

    Private _DataAlt_catImp As DateTime
    Public Overridable Property [DataAlt_catImp]() As DateTime
        Get 
            Return Me._DataAlt_catImp
        End Get
        Set (ByVal value As DateTime)
            Me._DataAlt_catImp = value
        End Set
    End Property

    ''' <summary>
    ''' The Static local belongs to this instance, because the method is neither Shared nor in a
    ''' module. The first call on an object creates the object, later calls on the same object
    ''' return that same reference, and a second CategSetTributacaoInfo object gets a separate one.
    ''' </summary>
    Public Function ColumnNames() As _CategSetTributacao.CategSetTributacaoColumnNames
        Static nomesColunas As _CategSetTributacao.CategSetTributacaoColumnNames
        If nomesColunas Is Nothing Then
            nomesColunas = New _CategSetTributacao.CategSetTributacaoColumnNames
        End If
        Return nomesColunas
    End Function

    
End Class
'*
'* Implementação da classe CATInfo.
'*

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class CATInfo
     Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' An empty instance keeps every Nullable field without a value. Reading NumBrrLocalAcid_cat,
    ''' DataAtendAtestado_cat, IndInternacao_cat, DataObito_cat or any other property over a
    ''' Nullable field before setting it therefore throws InvalidOperationException. Reading a
    ''' property over a plain field, such as Num_cat, instead returns that type's default.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Arguments are positional across forty-eight parameters, many of them adjacent and of the
    ''' same type. For example, HoraAcidente_cat and HoraTrabAntes_cat are both Integer, and
    ''' CodParteAtingida_Cat and TipoTabParteAtingida_Cat are followed by a Byte and then another
    ''' String/Short pair. Swapping two such arguments still compiles, so callers must match the
    ''' order exactly. Every Nullable field, including _DataObito_cat, comes out of this constructor
    ''' holding a value.
    ''' </summary>
    Public Sub New(ByVal NumCapRH_cat As Integer, ByVal HoraAcidente_cat As Integer, ByVal HoraTrabAntes_cat As Integer, ByVal TipoAcidente_cat As Byte, ByVal Tipo_cat As Byte, ByVal CodGerAcid_cat As String, ByVal TipoGerAcid_cat As Short, ByVal IndObito_cat As Boolean, ByVal IndComunicPolicia_cat As Boolean, ByVal TipoLocalAcid_cat As Byte, ByVal DescLocalAcid_cat As String, ByVal NumBrrLocalAcid_cat As Integer, ByVal NumLogrLocalAcid_cat As Integer, ByVal DataAtendAtestado_cat As DateTime, ByVal HoraAtendAtestado_cat As Integer, ByVal IndInternacao_cat As Boolean, ByVal DurTratamento_cat As Integer, ByVal IndAfastamento_cat As Boolean, ByVal DiagProvavel_cat As String, ByVal CodCID_cat As String, ByVal CRMMedico_cat As String, ByVal UFMedico_cat As String, ByVal Observacao_cat As String, ByVal NumCatOrigem_cat As Integer, ByVal DataAlt_cat As DateTime, ByVal UsrAlt_cat As String, ByVal DataAcidente_Cat As DateTime, ByVal NumEnd_cat As String, ByVal Anexos_cat As Byte, ByVal CodLesao_cat As String, ByVal TipoLesao_cat As Short, ByVal CatEmitida_cat As Byte, ByVal ObservEmitente_cat As String, ByVal DescCompLesao_cat As String, ByVal DataObito_cat As DateTime, ByVal EmpLocAcid_cat As Short, ByVal CodParteAtingida_Cat As String, ByVal TipoTabParteAtingida_Cat As Short, ByVal Lateralidade_cat As Byte, ByVal CodAgenteCausador_Cat As String, ByVal TipoTabAgenteCausador_Cat As Short, ByVal DscLograd_cat As String, ByVal CodPais_Cat As String, ByVal TipoTabPais_Cat As Short, ByVal CodPostal_cat As String, ByVal ObraLocAcid_Cat As String, ByVal DataReferencia_cat As DateTime, ByVal Num_cat As Integer)
        Me.NumCapRH_cat = NumCapRH_cat
        Me.HoraAcidente_cat = HoraAcidente_cat
        Me.HoraTrabAntes_cat = HoraTrabAntes_cat
        Me.TipoAcidente_cat = TipoAcidente_cat
        Me.Tipo_cat = Tipo_cat
        Me.CodGerAcid_cat = CodGerAcid_cat
        Me.TipoGerAcid_cat = TipoGerAcid_cat
        Me.IndObito_cat = IndObito_cat
        Me.IndComunicPolicia_cat = IndComunicPolicia_cat
        Me.TipoLocalAcid_cat = TipoLocalAcid_cat
        Me.DescLocalAcid_cat = DescLocalAcid_cat
        Me.NumBrrLocalAcid_cat = NumBrrLocalAcid_cat
        Me.NumLogrLocalAcid_cat = NumLogrLocalAcid_cat
        Me.DataAtendAtestado_cat = DataAtendAtestado_cat
        Me.HoraAtendAtestado_cat = HoraAtendAtestado_cat
        Me.IndInternacao_cat = IndInternacao_cat
        Me.DurTratamento_cat = DurTratamento_cat
        Me.IndAfastamento_cat = IndAfastamento_cat
        Me.DiagProvavel_cat = DiagProvavel_cat
        Me.CodCID_cat = CodCID_cat
        Me.CRMMedico_cat = CRMMedico_cat
        Me.UFMedico_cat = UFMedico_cat
        Me.Observacao_cat = Observacao_cat
        Me.NumCatOrigem_cat = NumCatOrigem_cat
        Me.DataAlt_cat = DataAlt_cat
        Me.UsrAlt_cat = UsrAlt_cat
        Me.DataAcidente_Cat = DataAcidente_Cat
        Me.NumEnd_cat = NumEnd_cat
        Me.Anexos_cat = Anexos_cat
        Me.CodLesao_cat = CodLesao_cat
        Me.TipoLesao_cat = TipoLesao_cat
        Me.CatEmitida_cat = CatEmitida_cat
        Me.ObservEmitente_cat = ObservEmitente_cat
        Me.DescCompLesao_cat = DescCompLesao_cat
        Me.DataObito_cat = DataObito_cat
        Me.EmpLocAcid_cat = EmpLocAcid_cat
        Me.CodParteAtingida_Cat = CodParteAtingida_Cat
        Me.TipoTabParteAtingida_Cat = TipoTabParteAtingida_Cat
        Me.Lateralidade_cat = Lateralidade_cat
        Me.CodAgenteCausador_Cat = CodAgenteCausador_Cat
        Me.TipoTabAgenteCausador_Cat = TipoTabAgenteCausador_Cat
        Me.DscLograd_cat = DscLograd_cat
        Me.CodPais_Cat = CodPais_Cat
        Me.TipoTabPais_Cat = TipoTabPais_Cat
        Me.CodPostal_cat = CodPostal_cat
        Me.ObraLocAcid_Cat = ObraLocAcid_Cat
        Me.DataReferencia_cat = DataReferencia_cat
        Me.Num_cat = Num_cat
    End Sub

    ''' <summary>
    ''' Unlike CategSetTributacaoInfo, CATInfo declares its backing fields Protected. A derived
    ''' class can therefore read a Nullable field's HasValue directly, instead of going through a
    ''' getter that throws when the field has no value.
    ''' </summary>
    Protected _NumCapRH_cat As Integer
    Public Overridable Property [NumCapRH_cat]() As Integer
        Get 
            Return Me._NumCapRH_cat
        End Get
        Set (ByVal value As Integer)
            Me._NumCapRH_cat = value
        End Set
    End Property

    Protected _HoraAcidente_cat As Integer
    Public Overridable Property [HoraAcidente_cat]() As Integer
        Get 
            Return Me._HoraAcidente_cat
        End Get
        Set (ByVal value As Integer)
            Me._HoraAcidente_cat = value
        End Set
    End Property

    Protected _HoraTrabAntes_cat As Integer
    Public Overridable Property [HoraTrabAntes_cat]() As Integer
        Get 
            Return Me._HoraTrabAntes_cat
        End Get
        Set (ByVal value As Integer)
            Me._HoraTrabAntes_cat = value
        End Set
    End Property

    Protected _TipoAcidente_cat As Byte
    Public Overridable Property [TipoAcidente_cat]() As Byte
        Get 
            Return Me._TipoAcidente_cat
        End Get
        Set (ByVal value As Byte)
            Me._TipoAcidente_cat = value
        End Set
    End Property

    Protected _Tipo_cat As Byte
    Public Overridable Property [Tipo_cat]() As Byte
        Get 
            Return Me._Tipo_cat
        End Get
        Set (ByVal value As Byte)
            Me._Tipo_cat = value
        End Set
    End Property

    Protected _CodGerAcid_cat As String
    Public Overridable Property [CodGerAcid_cat]() As String
        Get 
            Return Me._CodGerAcid_cat
        End Get
        Set (ByVal value As String)
            Me._CodGerAcid_cat = value
        End Set
    End Property

    Protected _TipoGerAcid_cat As Short
    Public Overridable Property [TipoGerAcid_cat]() As Short
        Get 
            Return Me._TipoGerAcid_cat
        End Get
        Set (ByVal value As Short)
            Me._TipoGerAcid_cat = value
        End Set
    End Property

    Protected _IndObito_cat As Boolean
    Public Overridable Property [IndObito_cat]() As Boolean
        Get 
            Return Me._IndObito_cat
        End Get
        Set (ByVal value As Boolean)
            Me._IndObito_cat = value
        End Set
    End Property

    Protected _IndComunicPolicia_cat As Boolean
    Public Overridable Property [IndComunicPolicia_cat]() As Boolean
        Get 
            Return Me._IndComunicPolicia_cat
        End Get
        Set (ByVal value As Boolean)
            Me._IndComunicPolicia_cat = value
        End Set
    End Property

    Protected _TipoLocalAcid_cat As Byte
    Public Overridable Property [TipoLocalAcid_cat]() As Byte
        Get 
            Return Me._TipoLocalAcid_cat
        End Get
        Set (ByVal value As Byte)
            Me._TipoLocalAcid_cat = value
        End Set
    End Property

    Protected _DescLocalAcid_cat As String
    Public Overridable Property [DescLocalAcid_cat]() As String
        Get 
            Return Me._DescLocalAcid_cat
        End Get
        Set (ByVal value As String)
            Me._DescLocalAcid_cat = value
        End Set
    End Property

    ''' <summary>
    ''' This field is Integer?, but its property is a plain Integer. Once any value has been
    ''' assigned, including 0, the field cannot return to "no value" through the property.
    ''' </summary>
    Protected _NumBrrLocalAcid_cat As Nullable(Of Integer)
    Public Overridable Property [NumBrrLocalAcid_cat]() As Integer
        Get 
            Return Me._NumBrrLocalAcid_cat
        End Get
        Set (ByVal value As Integer)
            Me._NumBrrLocalAcid_cat = value
        End Set
    End Property

    Protected _NumLogrLocalAcid_cat As Nullable(Of Integer)
    Public Overridable Property [NumLogrLocalAcid_cat]() As Integer
        Get 
            Return Me._NumLogrLocalAcid_cat
        End Get
        Set (ByVal value As Integer)
            Me._NumLogrLocalAcid_cat = value
        End Set
    End Property

    ''' <summary>
    ''' DataAtendAtestado_cat is the only attendance date stored as Nullable. An instance from New()
    ''' therefore throws on reading it, whereas DataAcidente_Cat, DataAlt_cat and DataReferencia_cat
    ''' return the default DateTime value.
    ''' </summary>
    Protected _DataAtendAtestado_cat As Nullable(Of DateTime)
    ''' <summary>
    ''' The getter performs the same implicit DateTime? to DateTime narrowing as the Integer
    ''' getters. It relies on Option Strict Off and fails when the field has no value.
    ''' </summary>
    Public Overridable Property [DataAtendAtestado_cat]() As DateTime
        Get 
            Return Me._DataAtendAtestado_cat
        End Get
        Set (ByVal value As DateTime)
            Me._DataAtendAtestado_cat = value
        End Set
    End Property

    Protected _HoraAtendAtestado_cat As Nullable(Of Integer)
    Public Overridable Property [HoraAtendAtestado_cat]() As Integer
        Get 
            Return Me._HoraAtendAtestado_cat
        End Get
        Set (ByVal value As Integer)
            Me._HoraAtendAtestado_cat = value
        End Set
    End Property

    ''' <summary>
    ''' A Nullable(Of Boolean) behind a Boolean property. An unset field throws on read rather than
    ''' reading as False, and after IndInternacao_cat = False the field holds False as a real value.
    ''' </summary>
    Protected _IndInternacao_cat As Nullable(Of Boolean)
    Public Overridable Property [IndInternacao_cat]() As Boolean
        Get 
            Return Me._IndInternacao_cat
        End Get
        Set (ByVal value As Boolean)
            Me._IndInternacao_cat = value
        End Set
    End Property

    Protected _DurTratamento_cat As Nullable(Of Integer)
    Public Overridable Property [DurTratamento_cat]() As Integer
        Get 
            Return Me._DurTratamento_cat
        End Get
        Set (ByVal value As Integer)
            Me._DurTratamento_cat = value
        End Set
    End Property

    ''' <summary>
    ''' This field follows the same rule as IndInternacao_cat: it must be assigned before it is
    ''' read. IndObito_cat and IndComunicPolicia_cat are plain Booleans and read as False by
    ''' default.
    ''' </summary>
    Protected _IndAfastamento_cat As Nullable(Of Boolean)
    Public Overridable Property [IndAfastamento_cat]() As Boolean
        Get 
            Return Me._IndAfastamento_cat
        End Get
        Set (ByVal value As Boolean)
            Me._IndAfastamento_cat = value
        End Set
    End Property

    Protected _DiagProvavel_cat As String
    Public Overridable Property [DiagProvavel_cat]() As String
        Get 
            Return Me._DiagProvavel_cat
        End Get
        Set (ByVal value As String)
            Me._DiagProvavel_cat = value
        End Set
    End Property

    Protected _CodCID_cat As String
    Public Overridable Property [CodCID_cat]() As String
        Get 
            Return Me._CodCID_cat
        End Get
        Set (ByVal value As String)
            Me._CodCID_cat = value
        End Set
    End Property

    Protected _CRMMedico_cat As String
    Public Overridable Property [CRMMedico_cat]() As String
        Get 
            Return Me._CRMMedico_cat
        End Get
        Set (ByVal value As String)
            Me._CRMMedico_cat = value
        End Set
    End Property

    Protected _UFMedico_cat As String
    Public Overridable Property [UFMedico_cat]() As String
        Get 
            Return Me._UFMedico_cat
        End Get
        Set (ByVal value As String)
            Me._UFMedico_cat = value
        End Set
    End Property

    Protected _Observacao_cat As String
    Public Overridable Property [Observacao_cat]() As String
        Get 
            Return Me._Observacao_cat
        End Get
        Set (ByVal value As String)
            Me._Observacao_cat = value
        End Set
    End Property

    ''' <summary>
    ''' The field is Nullable, but the constructor's parameter is a plain Integer, so an instance
    ''' built with the full constructor always stores a value here, possibly 0. Only instances
    ''' created with New() can leave it without one.
    ''' </summary>
    Protected _NumCatOrigem_cat As Nullable(Of Integer)
    Public Overridable Property [NumCatOrigem_cat]() As Integer
        Get 
            Return Me._NumCatOrigem_cat
        End Get
        Set (ByVal value As Integer)
            Me._NumCatOrigem_cat = value
        End Set
    End Property

    Protected _DataAlt_cat As DateTime
    Public Overridable Property [DataAlt_cat]() As DateTime
        Get 
            Return Me._DataAlt_cat
        End Get
        Set (ByVal value As DateTime)
            Me._DataAlt_cat = value
        End Set
    End Property

    Protected _UsrAlt_cat As String
    Public Overridable Property [UsrAlt_cat]() As String
        Get 
            Return Me._UsrAlt_cat
        End Get
        Set (ByVal value As String)
            Me._UsrAlt_cat = value
        End Set
    End Property

    Protected _DataAcidente_Cat As DateTime
    Public Overridable Property [DataAcidente_Cat]() As DateTime
        Get 
            Return Me._DataAcidente_Cat
        End Get
        Set (ByVal value As DateTime)
            Me._DataAcidente_Cat = value
        End Set
    End Property

    Protected _NumEnd_cat As String
    Public Overridable Property [NumEnd_cat]() As String
        Get 
            Return Me._NumEnd_cat
        End Get
        Set (ByVal value As String)
            Me._NumEnd_cat = value
        End Set
    End Property

    ''' <summary>
    ''' The field is a Byte?, whereas CatEmitida_cat and Lateralidade_cat are plain Bytes. Only this
    ''' Byte property can throw on read when unset.
    ''' </summary>
    Protected _Anexos_cat As Nullable(Of Byte)
    Public Overridable Property [Anexos_cat]() As Byte
        Get 
            Return Me._Anexos_cat
        End Get
        Set (ByVal value As Byte)
            Me._Anexos_cat = value
        End Set
    End Property

    Protected _CodLesao_cat As String
    Public Overridable Property [CodLesao_cat]() As String
        Get 
            Return Me._CodLesao_cat
        End Get
        Set (ByVal value As String)
            Me._CodLesao_cat = value
        End Set
    End Property

    ''' <summary>
    ''' TipoLesao_cat is Short?, while TipoGerAcid_cat, TipoTabParteAtingida_Cat and
    ''' TipoTabAgenteCausador_Cat are plain Shorts that default to 0.
    ''' </summary>
    Protected _TipoLesao_cat As Nullable(Of Short)
    Public Overridable Property [TipoLesao_cat]() As Short
        Get 
            Return Me._TipoLesao_cat
        End Get
        Set (ByVal value As Short)
            Me._TipoLesao_cat = value
        End Set
    End Property

    Protected _CatEmitida_cat As Byte
    Public Overridable Property [CatEmitida_cat]() As Byte
        Get 
            Return Me._CatEmitida_cat
        End Get
        Set (ByVal value As Byte)
            Me._CatEmitida_cat = value
        End Set
    End Property

    Protected _ObservEmitente_cat As String
    Public Overridable Property [ObservEmitente_cat]() As String
        Get 
            Return Me._ObservEmitente_cat
        End Get
        Set (ByVal value As String)
            Me._ObservEmitente_cat = value
        End Set
    End Property

    Protected _DescCompLesao_cat As String
    Public Overridable Property [DescCompLesao_cat]() As String
        Get 
            Return Me._DescCompLesao_cat
        End Get
        Set (ByVal value As String)
            Me._DescCompLesao_cat = value
        End Set
    End Property

    ''' <summary>
    ''' Same narrowing as DataAtendAtestado_cat: reading DataObito_cat on an instance from New()
    ''' before any assignment throws.
    ''' </summary>
    Protected _DataObito_cat As Nullable(Of DateTime)
    Public Overridable Property [DataObito_cat]() As DateTime
        Get 
            Return Me._DataObito_cat
        End Get
        Set (ByVal value As DateTime)
            Me._DataObito_cat = value
        End Set
    End Property

    ''' <summary>
    ''' EmpLocAcid_cat and TipoTabPais_Cat are the Short fields here that can be without a value.
    ''' Their getters fail when the field has no value, like the other Nullable-backed properties.
    ''' </summary>
    Protected _EmpLocAcid_cat As Nullable(Of Short)
    Public Overridable Property [EmpLocAcid_cat]() As Short
        Get 
            Return Me._EmpLocAcid_cat
        End Get
        Set (ByVal value As Short)
            Me._EmpLocAcid_cat = value
        End Set
    End Property

    Protected _CodParteAtingida_Cat As String
    Public Overridable Property [CodParteAtingida_Cat]() As String
        Get 
            Return Me._CodParteAtingida_Cat
        End Get
        Set (ByVal value As String)
            Me._CodParteAtingida_Cat = value
        End Set
    End Property

    Protected _TipoTabParteAtingida_Cat As Short
    Public Overridable Property [TipoTabParteAtingida_Cat]() As Short
        Get 
            Return Me._TipoTabParteAtingida_Cat
        End Get
        Set (ByVal value As Short)
            Me._TipoTabParteAtingida_Cat = value
        End Set
    End Property

    Protected _Lateralidade_cat As Byte
    Public Overridable Property [Lateralidade_cat]() As Byte
        Get 
            Return Me._Lateralidade_cat
        End Get
        Set (ByVal value As Byte)
            Me._Lateralidade_cat = value
        End Set
    End Property

    Protected _CodAgenteCausador_Cat As String
    Public Overridable Property [CodAgenteCausador_Cat]() As String
        Get 
            Return Me._CodAgenteCausador_Cat
        End Get
        Set (ByVal value As String)
            Me._CodAgenteCausador_Cat = value
        End Set
    End Property

    Protected _TipoTabAgenteCausador_Cat As Short
    Public Overridable Property [TipoTabAgenteCausador_Cat]() As Short
        Get 
            Return Me._TipoTabAgenteCausador_Cat
        End Get
        Set (ByVal value As Short)
            Me._TipoTabAgenteCausador_Cat = value
        End Set
    End Property

    Protected _DscLograd_cat As String
    Public Overridable Property [DscLograd_cat]() As String
        Get 
            Return Me._DscLograd_cat
        End Get
        Set (ByVal value As String)
            Me._DscLograd_cat = value
        End Set
    End Property

    Protected _CodPais_Cat As String
    Public Overridable Property [CodPais_Cat]() As String
        Get 
            Return Me._CodPais_Cat
        End Get
        Set (ByVal value As String)
            Me._CodPais_Cat = value
        End Set
    End Property

    Protected _TipoTabPais_Cat As Nullable(Of Short)
    Public Overridable Property [TipoTabPais_Cat]() As Short
        Get 
            Return Me._TipoTabPais_Cat
        End Get
        Set (ByVal value As Short)
            Me._TipoTabPais_Cat = value
        End Set
    End Property

    Protected _CodPostal_cat As String
    Public Overridable Property [CodPostal_cat]() As String
        Get 
            Return Me._CodPostal_cat
        End Get
        Set (ByVal value As String)
            Me._CodPostal_cat = value
        End Set
    End Property

    Protected _ObraLocAcid_Cat As String
    Public Overridable Property [ObraLocAcid_Cat]() As String
        Get 
            Return Me._ObraLocAcid_Cat
        End Get
        Set (ByVal value As String)
            Me._ObraLocAcid_Cat = value
        End Set
    End Property

    Protected _DataReferencia_cat As DateTime
    Public Overridable Property [DataReferencia_cat]() As DateTime
        Get 
            Return Me._DataReferencia_cat
        End Get
        Set (ByVal value As DateTime)
            Me._DataReferencia_cat = value
        End Set
    End Property

    ''' <summary>
    ''' Num_cat is a plain Integer and is the last constructor parameter. It reads as 0 on an
    ''' instance from New().
    ''' </summary>
    Protected _Num_cat As Integer
    Public Overridable Property [Num_cat]() As Integer
        Get 
            Return Me._Num_cat
        End Get
        Set (ByVal value As Integer)
            Me._Num_cat = value
        End Set
    End Property

    ''' <summary>
    ''' The Static local is kept per CATInfo instance. It is created on the first call and reused by
    ''' every later call on the same object.
    ''' </summary>
    Public Function ColumnNames() As _CAT.CATColumnNames
        Static nomesColunas As _CAT.CATColumnNames
        If nomesColunas Is Nothing Then
            nomesColunas = New _CAT.CATColumnNames
        End If
        Return nomesColunas
    End Function

    
End Class
'*
'* Implementação da classe CatTrabalhoInfo.
'*

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class CatTrabalhoInfo
     Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Every field here is a String or a plain DateTime, so no getter can throw. An empty instance
    ''' reads strings as Nothing and DataAlt_Ctrab as the default DateTime value.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Assigns all four values through the Overridable setters, in parameter order.
    ''' </summary>
    Public Sub New(ByVal Codigo_Ctrab As String, ByVal Descricao_Ctrab As String, ByVal UsrAlt_Ctrab As String, ByVal DataAlt_Ctrab As DateTime)
        Me.Codigo_Ctrab = Codigo_Ctrab
        Me.Descricao_Ctrab = Descricao_Ctrab
        Me.UsrAlt_Ctrab = UsrAlt_Ctrab
        Me.DataAlt_Ctrab = DataAlt_Ctrab
    End Sub

    Private _Codigo_Ctrab As String
    Public Overridable Property [Codigo_Ctrab]() As String
        Get 
            Return Me._Codigo_Ctrab
        End Get
        Set (ByVal value As String)
            Me._Codigo_Ctrab = value
        End Set
    End Property

    Private _Descricao_Ctrab As String
    Public Overridable Property [Descricao_Ctrab]() As String
        Get 
            Return Me._Descricao_Ctrab
        End Get
        Set (ByVal value As String)
            Me._Descricao_Ctrab = value
        End Set
    End Property

    Private _UsrAlt_Ctrab As String
    Public Overridable Property [UsrAlt_Ctrab]() As String
        Get 
            Return Me._UsrAlt_Ctrab
        End Get
        Set (ByVal value As String)
            Me._UsrAlt_Ctrab = value
        End Set
    End Property

    Private _DataAlt_Ctrab As DateTime
    Public Overridable Property [DataAlt_Ctrab]() As DateTime
        Get 
            Return Me._DataAlt_Ctrab
        End Get
        Set (ByVal value As DateTime)
            Me._DataAlt_Ctrab = value
        End Set
    End Property

    ''' <summary>
    ''' Creates its object once per CatTrabalhoInfo instance and returns the same reference on every
    ''' later call.
    ''' </summary>
    Public Function ColumnNames() As _CatTrabalho.CatTrabalhoColumnNames
        Static nomesColunas As _CatTrabalho.CatTrabalhoColumnNames
        If nomesColunas Is Nothing Then
            nomesColunas = New _CatTrabalho.CatTrabalhoColumnNames
        End If
        Return nomesColunas
    End Function

    
End Class
'*
'* Implementação da classe CatViabComposicaoInfo.
'*

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class CatViabComposicaoInfo
     Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Porc_cvcomp is Nullable, so on an instance created here, reading Porc_cvcomp before
    ''' assigning it throws InvalidOperationException. The two code properties read as Nothing.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' The Double parameter is widened into the Nullable field through the setter. After this
    ''' constructor, Porc_cvcomp always has a value, for example 12.5 stays 12.5 and 0 is stored as
    ''' 0, not as "no value".
    ''' </summary>
    Public Sub New(ByVal CodCatComp_cvcomp As String, ByVal CodCatViab_cvcomp As String, ByVal Porc_cvcomp As Double)
        Me.CodCatComp_cvcomp = CodCatComp_cvcomp
        Me.CodCatViab_cvcomp = CodCatViab_cvcomp
        Me.Porc_cvcomp = Porc_cvcomp
    End Sub

    Private _CodCatComp_cvcomp As String
    Public Overridable Property [CodCatComp_cvcomp]() As String
        Get 
            Return Me._CodCatComp_cvcomp
        End Get
        Set (ByVal value As String)
            Me._CodCatComp_cvcomp = value
        End Set
    End Property

    Private _CodCatViab_cvcomp As String
    Public Overridable Property [CodCatViab_cvcomp]() As String
        Get 
            Return Me._CodCatViab_cvcomp
        End Get
        Set (ByVal value As String)
            Me._CodCatViab_cvcomp = value
        End Set
    End Property

    ''' <summary>
    ''' Double? behind a Double property. It follows the same read-before-set rule as the other
    ''' Nullable fields, and the setter cannot clear it.
    ''' </summary>
    Private _Porc_cvcomp As Nullable(Of Double)
    Public Overridable Property [Porc_cvcomp]() As Double
        Get 
            Return Me._Porc_cvcomp
        End Get
        Set (ByVal value As Double)
            Me._Porc_cvcomp = value
        End Set
    End Property

    ''' <summary>
    ''' Creates the object lazily once per instance and returns the same reference afterwards.
    ''' </summary>
    Public Function ColumnNames() As _CatViabComposicao.CatViabComposicaoColumnNames
        Static nomesColunas As _CatViabComposicao.CatViabComposicaoColumnNames
        If nomesColunas Is Nothing Then
            nomesColunas = New _CatViabComposicao.CatViabComposicaoColumnNames
        End If
        Return nomesColunas
    End Function

    
End Class
'*
'* Implementação da classe CatViabProdInfo.
'*

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class CatViabProdInfo
     Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' All three fields are plain types, so an empty instance reads Porc_cvp as 0 and never throws.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Parameters are stored through the Overridable setters. CodCatViab_cvp and CatProd_cvp are
    ''' both Strings, so swapping them at a call site still compiles.
    ''' </summary>
    Public Sub New(ByVal CodCatViab_cvp As String, ByVal CatProd_cvp As String, ByVal Porc_cvp As Double)
        Me.CodCatViab_cvp = CodCatViab_cvp
        Me.CatProd_cvp = CatProd_cvp
        Me.Porc_cvp = Porc_cvp
    End Sub

    Private _CodCatViab_cvp As String
    Public Overridable Property [CodCatViab_cvp]() As String
        Get 
            Return Me._CodCatViab_cvp
        End Get
        Set (ByVal value As String)
            Me._CodCatViab_cvp = value
        End Set
    End Property

    Private _CatProd_cvp As String
    Public Overridable Property [CatProd_cvp]() As String
        Get 
            Return Me._CatProd_cvp
        End Get
        Set (ByVal value As String)
            Me._CatProd_cvp = value
        End Set
    End Property

    ''' <summary>
    ''' Unlike Porc_cvcomp and Porc_cvt, this percentage field is a plain Double. An unset value is
    ''' indistinguishable from an explicit 0.
    ''' </summary>
    Private _Porc_cvp As Double
    Public Overridable Property [Porc_cvp]() As Double
        Get 
            Return Me._Porc_cvp
        End Get
        Set (ByVal value As Double)
            Me._Porc_cvp = value
        End Set
    End Property

    ''' <summary>
    ''' Returns a per-instance object, created on the first call.
    ''' </summary>
    Public Function ColumnNames() As _CatViabProd.CatViabProdColumnNames
        Static nomesColunas As _CatViabProd.CatViabProdColumnNames
        If nomesColunas Is Nothing Then
            nomesColunas = New _CatViabProd.CatViabProdColumnNames
        End If
        Return nomesColunas
    End Function

    
End Class
'*
'* Implementação da classe CatViabTipoInfo.
'*

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class CatViabTipoInfo
     Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Porc_cvt is Nullable, so reading it on an instance from this constructor throws until a
    ''' value is assigned.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' After this constructor, Porc_cvt always holds the given Double.
    ''' </summary>
    Public Sub New(ByVal CodCatViab_cvt As String, ByVal CatTipoMov_cvt As String, ByVal Porc_cvt As Double)
        Me.CodCatViab_cvt = CodCatViab_cvt
        Me.CatTipoMov_cvt = CatTipoMov_cvt
        Me.Porc_cvt = Porc_cvt
    End Sub

    Private _CodCatViab_cvt As String
    Public Overridable Property [CodCatViab_cvt]() As String
        Get 
            Return Me._CodCatViab_cvt
        End Get
        Set (ByVal value As String)
            Me._CodCatViab_cvt = value
        End Set
    End Property

    Private _CatTipoMov_cvt As String
    Public Overridable Property [CatTipoMov_cvt]() As String
        Get 
            Return Me._CatTipoMov_cvt
        End Get
        Set (ByVal value As String)
            Me._CatTipoMov_cvt = value
        End Set
    End Property

    ''' <summary>
    ''' Double? with a non-Nullable property, mirroring Porc_cvcomp: it must be assigned before it
    ''' is read, and it cannot be cleared through the setter.
    ''' </summary>
    Private _Porc_cvt As Nullable(Of Double)
    Public Overridable Property [Porc_cvt]() As Double
        Get 
            Return Me._Porc_cvt
        End Get
        Set (ByVal value As Double)
            Me._Porc_cvt = value
        End Set
    End Property

    ''' <summary>
    ''' Lazily creates its object once per CatViabTipoInfo instance.
    ''' </summary>
    Public Function ColumnNames() As _CatViabTipo.CatViabTipoColumnNames
        Static nomesColunas As _CatViabTipo.CatViabTipoColumnNames
        If nomesColunas Is Nothing Then
            nomesColunas = New _CatViabTipo.CatViabTipoColumnNames
        End If
        Return nomesColunas
    End Function

    
End Class
'*
'* Implementação da classe CCordordeNexavePixInfo.
'*

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class CCordordeNexavePixInfo
     Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Only DataCad_cpix is Nullable in this class. On an instance created here, DataCad_cpix
    ''' throws when read until it is set, while the Short, Byte and String properties return their
    ''' defaults.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Empresa_cpix and Banco_cpix are adjacent Short parameters, and Conta_cpix and Chave_cpix are
    ''' adjacent Strings. The compiler does not catch transposed arguments.
    ''' </summary>
    Public Sub New(ByVal Empresa_cpix As Short, ByVal Banco_cpix As Short, ByVal Conta_cpix As String, ByVal Chave_cpix As String, ByVal TipoChave_cpix As Byte, ByVal UsrCad_cpix As String, ByVal DataCad_cpix As DateTime)
        Me.Empresa_cpix = Empresa_cpix
        Me.Banco_cpix = Banco_cpix
        Me.Conta_cpix = Conta_cpix
        Me.Chave_cpix = Chave_cpix
        Me.TipoChave_cpix = TipoChave_cpix
        Me.UsrCad_cpix = UsrCad_cpix
        Me.DataCad_cpix = DataCad_cpix
    End Sub

    ''' <summary>
    ''' The backing fields are Protected, so derived classes can inspect _DataCad_cpix.HasValue
    ''' without triggering the throwing getter.
    ''' </summary>
    Protected _Empresa_cpix As Short
    Public Overridable Property [Empresa_cpix]() As Short
        Get 
            Return Me._Empresa_cpix
        End Get
        Set (ByVal value As Short)
            Me._Empresa_cpix = value
        End Set
    End Property

    Protected _Banco_cpix As Short
    Public Overridable Property [Banco_cpix]() As Short
        Get 
            Return Me._Banco_cpix
        End Get
        Set (ByVal value As Short)
            Me._Banco_cpix = value
        End Set
    End Property

    Protected _Conta_cpix As String
    Public Overridable Property [Conta_cpix]() As String
        Get 
            Return Me._Conta_cpix
        End Get
        Set (ByVal value As String)
            Me._Conta_cpix = value
        End Set
    End Property

    Protected _Chave_cpix As String
    Public Overridable Property [Chave_cpix]() As String
        Get 
            Return Me._Chave_cpix
        End Get
        Set (ByVal value As String)
            Me._Chave_cpix = value
        End Set
    End Property

    Protected _TipoChave_cpix As Byte
    Public Overridable Property [TipoChave_cpix]() As Byte
        Get 
            Return Me._TipoChave_cpix
        End Get
        Set (ByVal value As Byte)
            Me._TipoChave_cpix = value
        End Set
    End Property

    Protected _UsrCad_cpix As String
    Public Overridable Property [UsrCad_cpix]() As String
        Get 
            Return Me._UsrCad_cpix
        End Get
        Set (ByVal value As String)
            Me._UsrCad_cpix = value
        End Set
    End Property

    Protected _DataCad_cpix As Nullable(Of DateTime)
    ''' <summary>
    ''' The getter narrows DateTime? to DateTime under Option Strict Off and throws
    ''' InvalidOperationException when the field has no value. Every assignment through the setter,
    ''' including the default DateTime value, leaves the field holding a value.
    ''' </summary>
    Public Overridable Property [DataCad_cpix]() As DateTime
        Get 
            Return Me._DataCad_cpix
        End Get
        Set (ByVal value As DateTime)
            Me._DataCad_cpix = value
        End Set
    End Property

    ''' <summary>
    ''' Creates the object once per instance on first use and returns that same reference
    ''' afterwards.
    ''' </summary>
    Public Function ColumnNames() As _CCordordeNexavePix.CCordordeNexavePixColumnNames
        Static nomesColunas As _CCordordeNexavePix.CCordordeNexavePixColumnNames
        If nomesColunas Is Nothing Then
            nomesColunas = New _CCordordeNexavePix.CCordordeNexavePixColumnNames
        End If
        Return nomesColunas
    End Function

    
End Class
'*
'* Implementação da classe CCorrenteDepositoInfo.
'*

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class CCorrenteDepositoInfo
     Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' No field here is Nullable, so every getter of an empty instance returns 0 or Nothing rather
    ''' than throwing.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Empresa_ccd and NumeroBanco_ccd are both Short, and the three trailing parameters are all
    ''' Strings. The order must match exactly, because a swap still compiles.
    ''' </summary>
    Public Sub New(ByVal Empresa_ccd As Short, ByVal NumeroBanco_ccd As Short, ByVal Conta_ccd As String, ByVal ContaDep_ccd As String, ByVal ChavePixDep_ccd As String)
        Me.Empresa_ccd = Empresa_ccd
        Me.NumeroBanco_ccd = NumeroBanco_ccd
        Me.Conta_ccd = Conta_ccd
        Me.ContaDep_ccd = ContaDep_ccd
        Me.ChavePixDep_ccd = ChavePixDep_ccd
    End Sub

    ''' <summary>
    ''' Protected backing fields let derived classes read or write the raw values directly,
    ''' bypassing the Overridable properties.
    ''' </summary>
    Protected _Empresa_ccd As Short
    Public Overridable Property [Empresa_ccd]() As Short
        Get 
            Return Me._Empresa_ccd
        End Get
        Set (ByVal value As Short)
            Me._Empresa_ccd = value
        End Set
    End Property

    Protected _NumeroBanco_ccd As Short
    Public Overridable Property [NumeroBanco_ccd]() As Short
        Get 
            Return Me._NumeroBanco_ccd
        End Get
        Set (ByVal value As Short)
            Me._NumeroBanco_ccd = value
        End Set
    End Property

    Protected _Conta_ccd As String
    Public Overridable Property [Conta_ccd]() As String
        Get 
            Return Me._Conta_ccd
        End Get
        Set (ByVal value As String)
            Me._Conta_ccd = value
        End Set
    End Property

    Protected _ContaDep_ccd As String
    Public Overridable Property [ContaDep_ccd]() As String
        Get 
            Return Me._ContaDep_ccd
        End Get
        Set (ByVal value As String)
            Me._ContaDep_ccd = value
        End Set
    End Property

    Protected _ChavePixDep_ccd As String
    Public Overridable Property [ChavePixDep_ccd]() As String
        Get 
            Return Me._ChavePixDep_ccd
        End Get
        Set (ByVal value As String)
            Me._ChavePixDep_ccd = value
        End Set
    End Property

    ''' <summary>
    ''' The Static local is held per CCorrenteDepositoInfo instance. The first call creates the
    ''' object, and every later call on that object returns the same reference.
    ''' </summary>
    Public Function ColumnNames() As _CCorrenteDeposito.CCorrenteDepositoColumnNames
        Static nomesColunas As _CCorrenteDeposito.CCorrenteDepositoColumnNames
        If nomesColunas Is Nothing Then
            nomesColunas = New _CCorrenteDeposito.CCorrenteDepositoColumnNames
        End If
        Return nomesColunas
    End Function

    
End Class
