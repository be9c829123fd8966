' Provides the filter and field-slot plumbing for the _empes columns of the abstract entity
' _EmpresaESocial, which builds on SqlClientEntity. The nested WhereClause hands out one
' WhereParameter per column. A column property checks its own cache slot, and on the first read it
' takes the parameter from a single TearOffWhereParameter, which is itself created on first use.
' The private MyFields class is a plain set of Field references, one per column, with no logic of
' its own. No call order is required beyond constructing a WhereClause, because everything else is
' filled in on demand as properties are read.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _EmpresaESocial
    Inherits SqlClientEntity

#Region "Buil In Where Clauses"

#Region "WhereClause Class"
    <System.Runtime.InteropServices.ComVisible(False)>
    Partial Public Class WhereClause

        ''' <summary>
        ''' WhereClause gives out one WhereParameter per column. Each is built lazily and
        ''' cached, so every read of a given property on the same WhereClause returns the same
        ''' object, and whatever is set on it stays in effect. TearOff is the one source these
        ''' properties draw their parameters from.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get

                ' The TearOff is created on first read rather than in New, then reused for the
                ' life of this WhereClause. It is built from this WhereClause (Me), not from
                ' the entity passed to New.
                If _tearOff Is Nothing Then
                    ' Passing Me ties the TearOff to this WhereClause instance. Two WhereClause
                    ' objects built over the same entity therefore each get their own TearOff and
                    ' their own cached parameters.
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                ' Every read after the first returns this same object, so the column properties
                ' can call TearOff repeatedly without creating a second TearOffWhereParameter.
                Return _tearOff

            End Get
        End Property


        ''' <summary>
        ''' Every column property below follows this shape. The first read takes the parameter
        ''' from TearOff and stores it in the matching _..._W field. Later reads return the
        ''' stored object without going back to TearOff, so callers can keep setting values on
        ''' the same parameter.
        ''' </summary>
        Public ReadOnly Property Empresa_empes() As WhereParameter

            Get
                ' Nothing here only means this column's filter has not been asked for yet on
                ' this WhereClause. The shown code never sets a cached field back to Nothing,
                ' so a WhereClause keeps every parameter it has handed out.
                If _Empresa_empes_W Is Nothing Then
                    ' This is the only assignment to this slot. Because it goes through the
                    ' TearOff property, the first column read on a fresh WhereClause also causes
                    ' the TearOff itself to be created.
                    _Empresa_empes_W = TearOff.Empresa_empes
                End If
                ' The cached slot is returned instead of calling TearOff.Empresa_empes again. As a
                ' result, a caller who reads this property twice gets one object, and anything set
                ' through the first read is still present on the second.
                Return _Empresa_empes_W
            End Get

        End Property

        ''' <summary>
        ''' This property is backed by _CodSoftwareHouse_empes_W and TearOff.CodSoftwareHouse_empes.
        ''' The property, the slot and the TearOff member all share one base name, and a mismatch
        ''' would cache one column's parameter under another column.
        ''' </summary>
        Public ReadOnly Property CodSoftwareHouse_empes() As WhereParameter

            Get
                If _CodSoftwareHouse_empes_W Is Nothing Then
                    ' If TearOff.CodSoftwareHouse_empes ever returned Nothing, the slot would stay
                    ' Nothing and the next read would ask the TearOff again instead of reusing a
                    ' value.
                    _CodSoftwareHouse_empes_W = TearOff.CodSoftwareHouse_empes
                End If
                Return _CodSoftwareHouse_empes_W
            End Get

        End Property

        ''' <summary>
        ''' The slot and the TearOff member for this column share the base name
        ''' CodClasTributaria_empes. Renaming the column means renaming the property, the slot and
        ''' the MyFields member together.
        ''' </summary>
        Public ReadOnly Property CodClasTributaria_empes() As WhereParameter

            Get
                If _CodClasTributaria_empes_W Is Nothing Then
                    _CodClasTributaria_empes_W = TearOff.CodClasTributaria_empes
                End If
                Return _CodClasTributaria_empes_W
            End Get

        End Property

        ''' <summary>
        ''' This column is independent of CodClasTributaria_empes. Each has its own slot, so reading
        ''' one never creates or changes the other's parameter.
        ''' </summary>
        Public ReadOnly Property TipoClasTributaria_empes() As WhereParameter

            Get
                If _TipoClasTributaria_empes_W Is Nothing Then
                    _TipoClasTributaria_empes_W = TearOff.TipoClasTributaria_empes
                End If
                Return _TipoClasTributaria_empes_W
            End Get

        End Property

        ''' <summary>
        ''' Reading this property is enough to create and cache the parameter. The getter sets
        ''' nothing on the returned WhereParameter, so any filter value has to be set on it by the
        ''' caller.
        ''' </summary>
        Public ReadOnly Property IndCooperativa_empes() As WhereParameter

            Get
                If _IndCooperativa_empes_W Is Nothing Then
                    _IndCooperativa_empes_W = TearOff.IndCooperativa_empes
                End If
                Return _IndCooperativa_empes_W
            End Get

        End Property

        ''' <summary>
        ''' Like every column property here, this one is ReadOnly. Callers cannot replace the cached
        ''' WhereParameter; they can only work with the one the TearOff supplied.
        ''' </summary>
        Public ReadOnly Property IndConstrutora_empes() As WhereParameter

            Get
                If _IndConstrutora_empes_W Is Nothing Then
                    _IndConstrutora_empes_W = TearOff.IndConstrutora_empes
                End If
                Return _IndConstrutora_empes_W
            End Get

        End Property

        Public ReadOnly Property IndDadosIsencao_empes() As WhereParameter

            Get
                If _IndDadosIsencao_empes_W Is Nothing Then
                    ' A parameter is fetched once per WhereClause. After this assignment the slot
                    ' is non-Nothing, and later reads skip the TearOff entirely.
                    _IndDadosIsencao_empes_W = TearOff.IndDadosIsencao_empes
                End If
                Return _IndDadosIsencao_empes_W
            End Get

        End Property

        ''' <summary>
        ''' This property follows the same cache-then-TearOff pattern. It is backed by
        ''' _SiglaMinisterio_empes_W and fetches nothing until it is first read.
        ''' </summary>
        Public ReadOnly Property SiglaMinisterio_empes() As WhereParameter

            Get
                If _SiglaMinisterio_empes_W Is Nothing Then
                    _SiglaMinisterio_empes_W = TearOff.SiglaMinisterio_empes
                End If
                Return _SiglaMinisterio_empes_W
            End Get

        End Property

        ''' <summary>
        ''' On first read this property fills _NumCertificado_empes_W from
        ''' TearOff.NumCertificado_empes. After that it keeps returning that same parameter for the
        ''' life of this WhereClause.
        ''' </summary>
        Public ReadOnly Property NumCertificado_empes() As WhereParameter

            Get
                If _NumCertificado_empes_W Is Nothing Then
                    _NumCertificado_empes_W = TearOff.NumCertificado_empes
                End If
                Return _NumCertificado_empes_W
            End Get

        End Property

        ''' <summary>
        ''' Date columns use the same WhereParameter type as text and indicator columns, and the
        ''' getter does nothing specific to the column's type.
        ''' </summary>
        Public ReadOnly Property DataEmissaoCert_empes() As WhereParameter

            Get
                If _DataEmissaoCert_empes_W Is Nothing Then
                    _DataEmissaoCert_empes_W = TearOff.DataEmissaoCert_empes
                End If
                Return _DataEmissaoCert_empes_W
            End Get

        End Property

        ''' <summary>
        ''' This slot is separate from the one for DataEmissaoCert_empes. Filtering on both
        ''' certificate dates therefore uses two distinct parameters, each read from its own
        ''' property.
        ''' </summary>
        Public ReadOnly Property DataVenctoCert_empes() As WhereParameter

            Get
                If _DataVenctoCert_empes_W Is Nothing Then
                    _DataVenctoCert_empes_W = TearOff.DataVenctoCert_empes
                End If
                Return _DataVenctoCert_empes_W
            End Get

        End Property

        ''' <summary>
        ''' There is one cache slot per column of the settings record, and each stays Nothing
        ''' until its property is first read. Every column name carries the _empes suffix. A
        ''' slot, its WhereClause property and its MyFields entry share the same base name, and
        ''' a new column needs all three under that name.
        ''' </summary>
        Private _Empresa_empes_W As WhereParameter = Nothing

        ''' <summary>
        ''' This slot is filled only by the CodSoftwareHouse_empes getter on its first read, and
        ''' nothing shown clears it afterwards.
        ''' </summary>
        Private _CodSoftwareHouse_empes_W As WhereParameter = Nothing

        Private _CodClasTributaria_empes_W As WhereParameter = Nothing

        Private _TipoClasTributaria_empes_W As WhereParameter = Nothing

        Private _IndCooperativa_empes_W As WhereParameter = Nothing

        Private _IndConstrutora_empes_W As WhereParameter = Nothing

        Private _IndDadosIsencao_empes_W As WhereParameter = Nothing

        Private _SiglaMinisterio_empes_W As WhereParameter = Nothing

        Private _NumCertificado_empes_W As WhereParameter = Nothing

        Private _DataEmissaoCert_empes_W As WhereParameter = Nothing

        Private _DataVenctoCert_empes_W As WhereParameter = Nothing

        ''' <summary>
        ''' The slots follow one naming rule that pairs them with MyFields. For example,
        ''' _NumProtRenovacao_empes_W matches the MyFields member NumProtRenovacao_empes by dropping
        ''' the leading underscore and the _W.
        ''' </summary>
        Private _NumProtRenovacao_empes_W As WhereParameter = Nothing

        Private _DataProtRenovacao_empes_W As WhereParameter = Nothing

        Private _DataDOU_empes_W As WhereParameter = Nothing

        Private _NumPagDOU_empes_W As WhereParameter = Nothing

        Private _IndInfoFGTS_empes_W As WhereParameter = Nothing

        Private _FinanciamentoFGTS_empes_W As WhereParameter = Nothing

        Private _DebitoAutomatico_empes_W As WhereParameter = Nothing

        Private _AvisoSMS_empes_W As WhereParameter = Nothing

        Private _AgendaRecolhimento_empes_W As WhereParameter = Nothing

        ''' <summary>
        ''' Each slot is independent of the others. Reading one column's property never fills
        ''' another column's slot, so a WhereClause only holds parameters for the columns that were
        ''' actually read.
        ''' </summary>
        Private _DataAlt_empes_W As WhereParameter = Nothing

        Private _UsrAlt_empes_W As WhereParameter = Nothing

        Private _IndAcordoIsencaoMulta_empes_W As WhereParameter = Nothing

        Private _InfoComplementares_empes_W As WhereParameter = Nothing

        Private _IndSocioOstensivo_empes_W As WhereParameter = Nothing

        Private _IndSituacaoEspecial_empes_W As WhereParameter = Nothing

        ''' <summary>
        ''' The base name IndSitucaoPesFis_empes is used exactly as spelled here and in MyFields.
        ''' Both places must keep the same spelling for the names to line up.
        ''' </summary>
        Private _IndSitucaoPesFis_empes_W As WhereParameter = Nothing

        Private _ProcMenorAprendiz_empes_W As WhereParameter = Nothing

        Private _ProcJudTerceiro_empes_W As WhereParameter = Nothing

        Private _RegistroPonto_empes_W As WhereParameter = Nothing

        Private _IndContratoAprendiz_empes_W As WhereParameter = Nothing

        Private _IndEntidadeEducativa_empes_W As WhereParameter = Nothing

        Private _IndContDeficiencia_empes_W As WhereParameter = Nothing

        Private _IndTrabalhoTemporario_empes_W As WhereParameter = Nothing

        Private _NumRegTrabalhoTemporario_empes_W As WhereParameter = Nothing

        Private _NumProcDeficiencia_empes_W As WhereParameter = Nothing

        Private _IndContrSubstituida_empes_W As WhereParameter = Nothing

        Private _IndDesFolha_empes_W As WhereParameter = Nothing

        ''' <summary>
        ''' DtInicioF1_empes through TipoAmbF4_empes form four numbered pairs of a date slot and a
        ''' type slot. Each pair member has its own slot, and none shares state with another.
        ''' </summary>
        Private _DtInicioF1_empes_W As WhereParameter = Nothing

        Private _TipoAmbF1_empes_W As WhereParameter = Nothing

        Private _DtInicioF2_empes_W As WhereParameter = Nothing

        Private _TipoAmbF2_empes_W As WhereParameter = Nothing

        Private _DtInicioF3_empes_W As WhereParameter = Nothing

        Private _TipoAmbF3_empes_W As WhereParameter = Nothing

        Private _DtInicioF4_empes_W As WhereParameter = Nothing

        Private _TipoAmbF4_empes_W As WhereParameter = Nothing

        Private _DtSEFIPAlocacao_empes_W As WhereParameter = Nothing

        Private _IndOptRegEletron_empes_W As WhereParameter = Nothing


        ''' <summary>
        ''' The entity is stored as given with no check for Nothing. Each WhereClause keeps its
        ''' own TearOff and cached parameters, so a new one starts with no filters asked for.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            ' Storing the entity is all New does. No TearOff or WhereParameter exists until the
            ' TearOff property or a column property is first read, so a fresh WhereClause holds no
            ' parameters at all.
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' This TearOff is shared by every column property of this WhereClause and is assigned
        ''' only in the TearOff getter.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
        ''' <summary>
        ''' This holds the entity reference passed to New.
        ''' </summary>
        Private _entity As BusinessEntity
    End Class	

    ''' <summary>
    ''' MyFields is a private holder with one Field slot per column of the settings record,
    ''' covering the same columns as the WhereClause cache slots. Getters and setters pass the
    ''' reference straight through. A slot reads Nothing until something assigns it, and
    ''' assigning Nothing is accepted.
    ''' </summary>
    Private Class MyFields

        ''' <summary>
        ''' Every property in this class has the same plain get/set shape. None of them
        ''' validates, converts or caches, so nothing in this class enforces a rule on a
        ''' column's value.
        ''' </summary>
        Public Property Empresa_empes() As Field
            Get
                ' This getter returns Nothing until the matching setter has been called for this
                ' column on this MyFields instance.
                Return _Empresa_empes
            End Get
            Set
                ' Assigning replaces the stored reference outright. The previously held Field is
                ' not inspected or changed here, and assigning Nothing clears the slot back to its
                ' initial state.
                _Empresa_empes = Value
            End Set
        End Property

        ''' <summary>
        ''' This property has the same pass-through shape. Reads and writes go straight to
        ''' _CodSoftwareHouse_empes with no check on the value.
        ''' </summary>
        Public Property CodSoftwareHouse_empes() As Field
            Get
                Return _CodSoftwareHouse_empes
            End Get
            Set
                _CodSoftwareHouse_empes = Value
            End Set
        End Property

        Public Property CodClasTributaria_empes() As Field
            Get
                Return _CodClasTributaria_empes
            End Get
            Set
                _CodClasTributaria_empes = Value
            End Set
        End Property

        Public Property TipoClasTributaria_empes() As Field
            Get
                Return _TipoClasTributaria_empes
            End Get
            Set
                _TipoClasTributaria_empes = Value
            End Set
        End Property

        Public Property IndCooperativa_empes() As Field
            Get
                Return _IndCooperativa_empes
            End Get
            Set
                _IndCooperativa_empes = Value
            End Set
        End Property

        Public Property IndConstrutora_empes() As Field
            Get
                Return _IndConstrutora_empes
            End Get
            Set
                _IndConstrutora_empes = Value
            End Set
        End Property

        Public Property IndDadosIsencao_empes() As Field
            Get
                Return _IndDadosIsencao_empes
            End Get
            Set
                _IndDadosIsencao_empes = Value
            End Set
        End Property

        Public Property SiglaMinisterio_empes() As Field
            Get
                Return _SiglaMinisterio_empes
            End Get
            Set
                _SiglaMinisterio_empes = Value
            End Set
        End Property

        Public Property NumCertificado_empes() As Field
            Get
                Return _NumCertificado_empes
            End Get
            Set
                _NumCertificado_empes = Value
            End Set
        End Property

        Public Property DataEmissaoCert_empes() As Field
            Get
                Return _DataEmissaoCert_empes
            End Get
            Set
                _DataEmissaoCert_empes = Value
            End Set
        End Property

        Public Property DataVenctoCert_empes() As Field
            Get
                Return _DataVenctoCert_empes
            End Get
            Set
                _DataVenctoCert_empes = Value
            End Set
        End Property

        ''' <summary>
        ''' Like the other columns, NumProtRenovacao_empes has both a WhereClause cache slot and
        ''' this MyFields slot. The two are separate objects of different types, a WhereParameter
        ''' versus a Field, and neither one fills the other.
        ''' </summary>
        Public Property NumProtRenovacao_empes() As Field
            Get
                Return _NumProtRenovacao_empes
            End Get
            Set
                _NumProtRenovacao_empes = Value
            End Set
        End Property

        Public Property DataProtRenovacao_empes() As Field
            Get
                Return _DataProtRenovacao_empes
            End Get
            Set
                _DataProtRenovacao_empes = Value
            End Set
        End Property

        Public Property DataDOU_empes() As Field
            Get
                Return _DataDOU_empes
            End Get
            Set
                _DataDOU_empes = Value
            End Set
        End Property

        Public Property NumPagDOU_empes() As Field
            Get
                Return _NumPagDOU_empes
            End Get
            Set
                _NumPagDOU_empes = Value
            End Set
        End Property

        Public Property IndInfoFGTS_empes() As Field
            Get
                Return _IndInfoFGTS_empes
            End Get
            Set
                _IndInfoFGTS_empes = Value
            End Set
        End Property

        Public Property FinanciamentoFGTS_empes() As Field
            Get
                Return _FinanciamentoFGTS_empes
            End Get
            Set
                _FinanciamentoFGTS_empes = Value
            End Set
        End Property

        Public Property DebitoAutomatico_empes() As Field
            Get
                Return _DebitoAutomatico_empes
            End Get
            Set
                _DebitoAutomatico_empes = Value
            End Set
        End Property

        Public Property AvisoSMS_empes() As Field
            Get
                Return _AvisoSMS_empes
            End Get
            Set
                _AvisoSMS_empes = Value
            End Set
        End Property

        Public Property AgendaRecolhimento_empes() As Field
            Get
                Return _AgendaRecolhimento_empes
            End Get
            Set
                _AgendaRecolhimento_empes = Value
            End Set
        End Property

        ''' <summary>
        ''' DataAlt_empes is stored exactly as set. This class does nothing to fill it or change it
        ''' on its own.
        ''' </summary>
        Public Property DataAlt_empes() As Field
            Get
                Return _DataAlt_empes
            End Get
            Set
                _DataAlt_empes = Value
            End Set
        End Property

        ''' <summary>
        ''' UsrAlt_empes is a plain reference slot. Whatever Field is assigned here is returned
        ''' unchanged by the getter.
        ''' </summary>
        Public Property UsrAlt_empes() As Field
            Get
                Return _UsrAlt_empes
            End Get
            Set
                _UsrAlt_empes = Value
            End Set
        End Property

        Public Property IndAcordoIsencaoMulta_empes() As Field
            Get
                Return _IndAcordoIsencaoMulta_empes
            End Get
            Set
                _IndAcordoIsencaoMulta_empes = Value
            End Set
        End Property

        Public Property InfoComplementares_empes() As Field
            Get
                Return _InfoComplementares_empes
            End Get
            Set
                _InfoComplementares_empes = Value
            End Set
        End Property

        Public Property IndSocioOstensivo_empes() As Field
            Get
                Return _IndSocioOstensivo_empes
            End Get
            Set
                _IndSocioOstensivo_empes = Value
            End Set
        End Property

        Public Property IndSituacaoEspecial_empes() As Field
            Get
                Return _IndSituacaoEspecial_empes
            End Get
            Set
                _IndSituacaoEspecial_empes = Value
            End Set
        End Property

        Public Property IndSitucaoPesFis_empes() As Field
            Get
                Return _IndSitucaoPesFis_empes
            End Get
            Set
                _IndSitucaoPesFis_empes = Value
            End Set
        End Property

        Public Property ProcMenorAprendiz_empes() As Field
            Get
                Return _ProcMenorAprendiz_empes
            End Get
            Set
                _ProcMenorAprendiz_empes = Value
            End Set
        End Property

        Public Property ProcJudTerceiro_empes() As Field
            Get
                Return _ProcJudTerceiro_empes
            End Get
            Set
                _ProcJudTerceiro_empes = Value
            End Set
        End Property

        Public Property RegistroPonto_empes() As Field
            Get
                Return _RegistroPonto_empes
            End Get
            Set
                _RegistroPonto_empes = Value
            End Set
        End Property

        Public Property IndContratoAprendiz_empes() As Field
            Get
                Return _IndContratoAprendiz_empes
            End Get
            Set
                _IndContratoAprendiz_empes = Value
            End Set
        End Property

        Public Property IndEntidadeEducativa_empes() As Field
            Get
                Return _IndEntidadeEducativa_empes
            End Get
            Set
                _IndEntidadeEducativa_empes = Value
            End Set
        End Property

        Public Property IndContDeficiencia_empes() As Field
            Get
                Return _IndContDeficiencia_empes
            End Get
            Set
                _IndContDeficiencia_empes = Value
            End Set
        End Property

        Public Property IndTrabalhoTemporario_empes() As Field
            Get
                Return _IndTrabalhoTemporario_empes
            End Get
            Set
                _IndTrabalhoTemporario_empes = Value
            End Set
        End Property

        Public Property NumRegTrabalhoTemporario_empes() As Field
            Get
                Return _NumRegTrabalhoTemporario_empes
            End Get
            Set
                _NumRegTrabalhoTemporario_empes = Value
            End Set
        End Property

        Public Property NumProcDeficiencia_empes() As Field
            Get
                Return _NumProcDeficiencia_empes
            End Get
            Set
                _NumProcDeficiencia_empes = Value
            End Set
        End Property

        Public Property IndContrSubstituida_empes() As Field
            Get
                Return _IndContrSubstituida_empes
            End Get
            Set
                _IndContrSubstituida_empes = Value
            End Set
        End Property

        Public Property IndDesFolha_empes() As Field
            Get
                Return _IndDesFolha_empes
            End Get
            Set
                _IndDesFolha_empes = Value
            End Set
        End Property

        ''' <summary>
        ''' DtInicioF1_empes starts the four numbered date-and-type pairs. Each member of each pair
        ''' is a separate slot, so setting one never affects another.
        ''' </summary>
        Public Property DtInicioF1_empes() As Field
            Get
                Return _DtInicioF1_empes
            End Get
            Set
                _DtInicioF1_empes = Value
            End Set
        End Property

        Public Property TipoAmbF1_empes() As Field
            Get
                Return _TipoAmbF1_empes
            End Get
            Set
                _TipoAmbF1_empes = Value
            End Set
        End Property

        Public Property DtInicioF2_empes() As Field
            Get
                Return _DtInicioF2_empes
            End Get
            Set
                _DtInicioF2_empes = Value
            End Set
        End Property

        Public Property TipoAmbF2_empes() As Field
            Get
                Return _TipoAmbF2_empes
            End Get
            Set
                _TipoAmbF2_empes = Value
            End Set
        End Property

        Public Property DtInicioF3_empes() As Field
            Get
                Return _DtInicioF3_empes
            End Get
            Set
                _DtInicioF3_empes = Value
            End Set
        End Property

        Public Property TipoAmbF3_empes() As Field
            Get
                Return _TipoAmbF3_empes
            End Get
            Set
                _TipoAmbF3_empes = Value
            End Set
        End Property

        Public Property DtInicioF4_empes() As Field
            Get
                Return _DtInicioF4_empes
            End Get
            Set
                _DtInicioF4_empes = Value
            End Set
        End Property

        Public Property TipoAmbF4_empes() As Field
            Get
                Return _TipoAmbF4_empes
            End Get
            Set
                _TipoAmbF4_empes = Value
            End Set
        End Property

        ''' <summary>
        ''' The getter and setter for DtSEFIPAlocacao_empes hold no state beyond the backing field.
        ''' This property behaves exactly like the other column properties in MyFields.
        ''' </summary>
        Public Property DtSEFIPAlocacao_empes() As Field
            Get
                Return _DtSEFIPAlocacao_empes
            End Get
            Set
                _DtSEFIPAlocacao_empes = Value
            End Set
        End Property

        ''' <summary>
        ''' IndOptRegEletron_empes is the last column slot. A new column added to this record needs
        ''' a property and a field here under its base name, alongside its WhereClause cache slot.
        ''' </summary>
        Public Property IndOptRegEletron_empes() As Field
            Get
                Return _IndOptRegEletron_empes
            End Get
            Set
                _IndOptRegEletron_empes = Value
            End Set
        End Property


        ''' <summary>
        ''' These fields start as Nothing. This class never creates a Field itself; every
        ''' non-Nothing value comes through a setter.
        ''' </summary>
        Private _Empresa_empes As Field

        ''' <summary>
        ''' Each backing field holds exactly one Field reference for its column. Its only writer is
        ''' the setter of the property with the same base name.
        ''' </summary>
        Private _CodSoftwareHouse_empes As Field

        Private _CodClasTributaria_empes As Field

        Private _TipoClasTributaria_empes As Field

        Private _IndCooperativa_empes As Field

        Private _IndConstrutora_empes As Field

        Private _IndDadosIsencao_empes As Field

        Private _SiglaMinisterio_empes As Field

        Private _NumCertificado_empes As Field

        Private _DataEmissaoCert_empes As Field

        Private _DataVenctoCert_empes As Field

        Private _NumProtRenovacao_empes As Field

        Private _DataProtRenovacao_empes As Field

        Private _DataDOU_empes As Field

        Private _NumPagDOU_empes As Field

        Private _IndInfoFGTS_empes As Field

        Private _FinanciamentoFGTS_empes As Field

        Private _DebitoAutomatico_empes As Field

        Private _AvisoSMS_empes As Field

        Private _AgendaRecolhimento_empes As Field

        Private _DataAlt_empes As Field

        Private _UsrAlt_empes As Field

        Private _IndAcordoIsencaoMulta_empes As Field

        Private _InfoComplementares_empes As Field

        Private _IndSocioOstensivo_empes As Field

        Private _IndSituacaoEspecial_empes As Field

        Private _IndSitucaoPesFis_empes As Field

        Private _ProcMenorAprendiz_empes As Field

        Private _ProcJudTerceiro_empes As Field

        Private _RegistroPonto_empes As Field

        Private _IndContratoAprendiz_empes As Field

        Private _IndEntidadeEducativa_empes As Field

        Private _IndContDeficiencia_empes As Field

        Private _IndTrabalhoTemporario_empes As Field

        Private _NumRegTrabalhoTemporario_empes As Field

        Private _NumProcDeficiencia_empes As Field

        Private _IndContrSubstituida_empes As Field

        Private _IndDesFolha_empes As Field

        ''' <summary>
        ''' The numbered fields DtInicioF1_empes to TipoAmbF4_empes keep their digits in their
        ''' names. They must match the WhereClause slots _DtInicioF1_empes_W to _TipoAmbF4_empes_W
        ''' one for one.
        ''' </summary>
        Private _DtInicioF1_empes As Field

        Private _TipoAmbF1_empes As Field

        Private _DtInicioF2_empes As Field

        Private _TipoAmbF2_empes As Field

        Private _DtInicioF3_empes As Field

        Private _TipoAmbF3_empes As Field

        Private _DtInicioF4_empes As Field

        Private _TipoAmbF4_empes As Field

        Private _DtSEFIPAlocacao_empes As Field

        ''' <summary>
        ''' This backing field, like the rest, stays Nothing for any MyFields instance whose
        ''' IndOptRegEletron_empes setter is never called.
        ''' </summary>
        Private _IndOptRegEletron_empes As Field

    End Class	
#End Region	

#End Region

End Class
