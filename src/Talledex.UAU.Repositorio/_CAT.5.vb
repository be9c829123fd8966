' Defines the CAT table's columns inside the abstract partial entity _CAT, which derives from
' SqlClientEntity. ColumnNames holds each column name as a string constant and is the one source
' of that text. CATColumns exposes part of those constants as instance properties, often under
' names that differ from the columns. MyFields keeps one UAUADODB.Field slot for each column.
' CATColumns only reads ColumnNames, and MyFields shares no state with either, so the only order
' needed is that a MyFields slot be assigned before it is read.
Imports Talledex.UAU
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _CAT
Inherits SqlClientEntity

#Region "ColumnNames"
    Partial Public Class CATColumnNames

    End Class

    ''' <summary>
    ''' ComVisible(False) keeps this class out of any COM type library exported from the assembly,
    ''' so COM clients cannot see the column list even when other types are exposed.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames
        ''' <summary>
        ''' Each constant's text matches its own name character for character. If a database column
        ''' is renamed, change the value and the name together, or code that uses the constant will
        ''' point at a column that no longer exists. The order of these declarations has no effect
        ''' at run time, because the constants are always referenced by name.
        ''' </summary>
        Public Const NumCapRH_cat As String = "NumCapRH_cat"
        ''' <summary>
        ''' Because these are Const, the compiler copies each value into every caller. A changed
        ''' value reaches callers in other assemblies only after they are rebuilt.
        ''' </summary>
        Public Const HoraAcidente_cat As String = "HoraAcidente_cat"
        Public Const HoraTrabAntes_cat As String = "HoraTrabAntes_cat"
        Public Const TipoAcidente_cat As String = "TipoAcidente_cat"
        ''' <summary>
        ''' Tipo_cat and TipoAcidente_cat above are different columns. CATColumns returns Tipo_cat
        ''' through TipoCATCat, so a search for the column text will not find that property.
        ''' </summary>
        Public Const Tipo_cat As String = "Tipo_cat"
        Public Const CodGerAcid_cat As String = "CodGerAcid_cat"
        Public Const TipoGerAcid_cat As String = "TipoGerAcid_cat"
        Public Const IndObito_cat As String = "IndObito_cat"
        Public Const IndComunicPolicia_cat As String = "IndComunicPolicia_cat"
        Public Const TipoLocalAcid_cat As String = "TipoLocalAcid_cat"
        Public Const DescLocalAcid_cat As String = "DescLocalAcid_cat"
        Public Const NumBrrLocalAcid_cat As String = "NumBrrLocalAcid_cat"
        Public Const NumLogrLocalAcid_cat As String = "NumLogrLocalAcid_cat"
        ''' <summary>
        ''' DataAtendAtestado_cat and HoraAtendAtestado_cat are two separate columns, each with its
        ''' own constant and its own CATColumns property.
        ''' </summary>
        Public Const DataAtendAtestado_cat As String = "DataAtendAtestado_cat"
        Public Const HoraAtendAtestado_cat As String = "HoraAtendAtestado_cat"
        Public Const IndInternacao_cat As String = "IndInternacao_cat"
        Public Const DurTratamento_cat As String = "DurTratamento_cat"
        Public Const IndAfastamento_cat As String = "IndAfastamento_cat"
        Public Const DiagProvavel_cat As String = "DiagProvavel_cat"
        Public Const CodCID_cat As String = "CodCID_cat"
        Public Const CRMMedico_cat As String = "CRMMedico_cat"
        Public Const UFMedico_cat As String = "UFMedico_cat"
        Public Const Observacao_cat As String = "Observacao_cat"
        Public Const NumCatOrigem_cat As String = "NumCatOrigem_cat"
        ''' <summary>
        ''' CATColumns returns DataAlt_cat and UsrAlt_cat as DataAltCAT and UsuarioAltCAT. The
        ''' second name does not contain the text UsrAlt_cat, so a text search for the column misses
        ''' that property.
        ''' </summary>
        Public Const DataAlt_cat As String = "DataAlt_cat"
        Public Const UsrAlt_cat As String = "UsrAlt_cat"
        ''' <summary>
        ''' This one ends in "_Cat" with a capital C, unlike the columns above it. The value keeps
        ''' that casing. A lookup that compares names case-sensitively has to go through the
        ''' constant rather than a retyped lowercase name.
        ''' </summary>
        Public Const DataAcidente_Cat As String = "DataAcidente_Cat"
        ''' <summary>
        ''' CATColumns.NumeroEnderecoCat returns NumEnd_cat. Because the two names differ, a rename
        ''' of this column means finding that property by the value it returns, not by its name.
        ''' </summary>
        Public Const NumEnd_cat As String = "NumEnd_cat"
        Public Const Anexos_cat As String = "Anexos_cat"
        Public Const CodLesao_cat As String = "CodLesao_cat"
        Public Const TipoLesao_cat As String = "TipoLesao_cat"
        Public Const CatEmitida_cat As String = "CatEmitida_cat"
        Public Const ObservEmitente_cat As String = "ObservEmitente_cat"
        Public Const DescCompLesao_cat As String = "DescCompLesao_cat"
        Public Const DataObito_cat As String = "DataObito_cat"
        Public Const EmpLocAcid_cat As String = "EmpLocAcid_cat"
        ''' <summary>
        ''' From here on several columns also end in "_Cat" with a capital C. The same casing rule
        ''' applies to them.
        ''' </summary>
        Public Const CodParteAtingida_Cat As String = "CodParteAtingida_Cat"
        Public Const TipoTabParteAtingida_Cat As String = "TipoTabParteAtingida_Cat"
        ''' <summary>
        ''' Lateralidade_cat, DscLograd_cat, CodPostal_cat and DataReferencia_cat keep the lowercase
        ''' "_cat" even though they sit among the capital-C names. The casing of any one constant
        ''' cannot be guessed from its position.
        ''' </summary>
        Public Const Lateralidade_cat As String = "Lateralidade_cat"
        Public Const CodAgenteCausador_Cat As String = "CodAgenteCausador_Cat"
        Public Const TipoTabAgenteCausador_Cat As String = "TipoTabAgenteCausador_Cat"
        Public Const DscLograd_cat As String = "DscLograd_cat"
        Public Const CodPais_Cat As String = "CodPais_Cat"
        Public Const TipoTabPais_Cat As String = "TipoTabPais_Cat"
        Public Const CodPostal_cat As String = "CodPostal_cat"
        Public Const ObraLocAcid_Cat As String = "ObraLocAcid_Cat"
        Public Const DataReferencia_cat As String = "DataReferencia_cat"
        Public Const Num_cat As String = "Num_cat"
    End Class

    ''' <summary>
    ''' The columns of CAT under the names the CAT queries give them, for AddResultColumn and
    ''' AddOrderBy: each returns the column name.
    ''' </summary>
    Public Class CATColumns
        ''' <summary>
        ''' Property names here mix the endings CAT, Cat, _cat and _Cat. Visual Basic matches
        ''' identifiers without regard to case, so AnexosCat and AnexosCAT name the same member.
        ''' Only the returned string keeps its exact casing.
        ''' </summary>
        Public ReadOnly Property AnexosCAT() As String
            Get
                ' Returns a compile-time constant. Each call gives the same string, and nothing is
                ' read from a field or the database.
                Return ColumnNames.Anexos_cat
            End Get
        End Property
        ''' <summary>
        ''' These are instance properties, so callers need a CATColumns object even though no Get
        ''' reads instance data. Any instance gives identical results.
        ''' </summary>
        Public ReadOnly Property NumCapRHCAT() As String
            Get
                Return ColumnNames.NumCapRH_cat
            End Get
        End Property
        ''' <summary>
        ''' The property name does not contain the column text it returns: NumCorpoCat gives
        ''' "Num_cat". Callers of this property will not turn up in a search for the column name.
        ''' </summary>
        Public ReadOnly Property NumCorpoCat() As String
            Get
                Return ColumnNames.Num_cat
            End Get
        End Property
        ''' <summary>
        ''' Returns "DataAcidente_Cat" with its capital C and underscore, although the property name
        ''' itself ends in plain Cat.
        ''' </summary>
        Public ReadOnly Property DataAcidenteCat() As String
            Get
                Return ColumnNames.DataAcidente_Cat
            End Get
        End Property
        Public ReadOnly Property DataReferenciaCAT() As String
            Get
                Return ColumnNames.DataReferencia_cat
            End Get
        End Property
        Public ReadOnly Property HoraAcidenteCat() As String
            Get
                Return ColumnNames.HoraAcidente_cat
            End Get
        End Property
        ''' <summary>
        ''' The property and the constant share the name HoraTrabAntes_cat. Inside this Get an
        ''' unqualified HoraTrabAntes_cat would bind to the property itself. The ColumnNames
        ''' qualifier is what makes it return the constant.
        ''' </summary>
        Public ReadOnly Property HoraTrabAntes_cat() As String
            Get
                Return ColumnNames.HoraTrabAntes_cat
            End Get
        End Property
        Public ReadOnly Property TipoAcidenteCat() As String
            Get
                Return ColumnNames.TipoAcidente_cat
            End Get
        End Property
        ''' <summary>
        ''' TipoCATCat returns "Tipo_cat". TipoAcidenteCat above returns the different column
        ''' "TipoAcidente_cat".
        ''' </summary>
        Public ReadOnly Property TipoCATCat() As String
            Get
                Return ColumnNames.Tipo_cat
            End Get
        End Property
        ''' <summary>
        ''' This has the same name clash as HoraTrabAntes_cat. Keep the ColumnNames qualifier when
        ''' editing this Get.
        ''' </summary>
        Public ReadOnly Property NumCatOrigem_cat() As String
            Get
                Return ColumnNames.NumCatOrigem_cat
            End Get
        End Property
        ''' <summary>
        ''' Both CodGerAcid_cat and TipoGerAcid_cat have properties here. For the parte atingida and
        ''' agente causador pairs, only the Cod column has one.
        ''' </summary>
        Public ReadOnly Property CodGerAcidCat() As String
            Get
                Return ColumnNames.CodGerAcid_cat
            End Get
        End Property
        Public ReadOnly Property TipoGerAcidCat() As String
            Get
                Return ColumnNames.TipoGerAcid_cat
            End Get
        End Property
        Public ReadOnly Property IndObitoCat() As String
            Get
                Return ColumnNames.IndObito_cat
            End Get
        End Property
        Public ReadOnly Property IndComunicPoliciaCat() As String
            Get
                Return ColumnNames.IndComunicPolicia_cat
            End Get
        End Property
        Public ReadOnly Property IndInternacaoCat() As String
            Get
                Return ColumnNames.IndInternacao_cat
            End Get
        End Property
        Public ReadOnly Property IndAfastamentoCat() As String
            Get
                Return ColumnNames.IndAfastamento_cat
            End Get
        End Property
        ''' <summary>
        ''' DataAtendAtestadoCat and HoraAtendAtestadoCat return two separate columns. A query that
        ''' needs both must request each one.
        ''' </summary>
        Public ReadOnly Property DataAtendAtestadoCat() As String
            Get
                Return ColumnNames.DataAtendAtestado_cat
            End Get
        End Property
        Public ReadOnly Property HoraAtendAtestadoCat() As String
            Get
                Return ColumnNames.HoraAtendAtestado_cat
            End Get
        End Property
        Public ReadOnly Property DurTratamentoCat() As String
            Get
                Return ColumnNames.DurTratamento_cat
            End Get
        End Property
        Public ReadOnly Property CodLesaoCat() As String
            Get
                Return ColumnNames.CodLesao_cat
            End Get
        End Property
        Public ReadOnly Property TipoLesaoCat() As String
            Get
                Return ColumnNames.TipoLesao_cat
            End Get
        End Property
        Public ReadOnly Property TipoLocalAcidCat() As String
            Get
                Return ColumnNames.TipoLocalAcid_cat
            End Get
        End Property
        Public ReadOnly Property DescLocalAcidCat() As String
            Get
                Return ColumnNames.DescLocalAcid_cat
            End Get
        End Property
        ''' <summary>
        ''' NumLogrLocalAcidCat drops the underscore, while NumBrrLocalAcid_cat below keeps it. Both
        ''' take their text from ColumnNames, so the column names they return are correctly cased
        ''' either way.
        ''' </summary>
        Public ReadOnly Property NumLogrLocalAcidCat() As String
            Get
                Return ColumnNames.NumLogrLocalAcid_cat
            End Get
        End Property
        ''' <summary>
        ''' Returns "NumEnd_cat". Look for callers by this property's name, because the column text
        ''' does not appear in it.
        ''' </summary>
        Public ReadOnly Property NumeroEnderecoCat() As String
            Get
                Return ColumnNames.NumEnd_cat
            End Get
        End Property
        Public ReadOnly Property NumBrrLocalAcid_cat() As String
            Get
                Return ColumnNames.NumBrrLocalAcid_cat
            End Get
        End Property
        ''' <summary>
        ''' UFMedicoCat comes before CRMMedicoCat here, the reverse of their order in ColumnNames.
        ''' The order of members has no effect at run time.
        ''' </summary>
        Public ReadOnly Property UFMedicoCat() As String
            Get
                Return ColumnNames.UFMedico_cat
            End Get
        End Property
        Public ReadOnly Property CRMMedicoCat() As String
            Get
                Return ColumnNames.CRMMedico_cat
            End Get
        End Property
        Public ReadOnly Property CodCIDCat() As String
            Get
                Return ColumnNames.CodCID_cat
            End Get
        End Property
        Public ReadOnly Property DiagProvavelCat() As String
            Get
                Return ColumnNames.DiagProvavel_cat
            End Get
        End Property
        Public ReadOnly Property ObservacaoCat() As String
            Get
                Return ColumnNames.Observacao_cat
            End Get
        End Property
        Public ReadOnly Property DataAltCAT() As String
            Get
                Return ColumnNames.DataAlt_cat
            End Get
        End Property
        ''' <summary>
        ''' UsuarioAltCAT returns "UsrAlt_cat". As with NumCorpoCat, the column text is not part of
        ''' the property name.
        ''' </summary>
        Public ReadOnly Property UsuarioAltCAT() As String
            Get
                Return ColumnNames.UsrAlt_cat
            End Get
        End Property
        ''' <summary>
        ''' The property and the constant are both named CodAgenteCausador_Cat, and the ColumnNames
        ''' qualifier selects the constant. The returned text keeps the capital C.
        ''' </summary>
        Public ReadOnly Property CodAgenteCausador_Cat() As String
            Get
                Return ColumnNames.CodAgenteCausador_Cat
            End Get
        End Property
        ''' <summary>
        ''' The partner column TipoTabParteAtingida_Cat has no property in CATColumns, and neither
        ''' does any other TipoTab column. Only their constants name them.
        ''' </summary>
        Public ReadOnly Property CodParteAtingida_Cat() As String
            Get
                Return ColumnNames.CodParteAtingida_Cat
            End Get
        End Property
    End Class
#End Region

#Region "Properies"
    Partial Private Class MyFields

        ''' <summary>
        ''' Each property in MyFields holds the field object for the column of the same name in
        ''' ColumnNames. Nothing here assigns them, so each stays Nothing until set, and reading one
        ''' before then returns Nothing. MyFields is Private, so only code inside _CAT can reach
        ''' these properties.
        ''' </summary>
        Private _NumCapRH_cat As UAUADODB.Field
        ''' <summary>
        ''' Get and Set pass the reference through with no check. A field from the wrong column, or
        ''' Nothing, is accepted without error, so the caller must pair each property with its own
        ''' column.
        ''' </summary>
        Public Property NumCapRH_cat() As UAUADODB.Field
            Get
                ' Returns whatever was last assigned, or Nothing if the setter has never run. No
                ' field object is created here on demand.
                Return _NumCapRH_cat
            End Get
            Set(value As UAUADODB.Field)
                ' Replaces the stored reference outright. After the assignment this property no
                ' longer holds the previous field object.
                _NumCapRH_cat = value
            End Set
        End Property

        ''' <summary>
        ''' The slots follow the same order as the ColumnNames constants, which makes them easy to
        ''' compare by eye. The pairing that counts is by name, not by position.
        ''' </summary>
        Private _HoraAcidente_cat As UAUADODB.Field
        Public Property HoraAcidente_cat() As UAUADODB.Field
            Get
                Return _HoraAcidente_cat
            End Get
            Set(value As UAUADODB.Field)
                _HoraAcidente_cat = value
            End Set
        End Property

        Private _HoraTrabAntes_cat As UAUADODB.Field
        Public Property HoraTrabAntes_cat() As UAUADODB.Field
            Get
                Return _HoraTrabAntes_cat
            End Get
            Set(value As UAUADODB.Field)
                _HoraTrabAntes_cat = value
            End Set
        End Property

        Private _TipoAcidente_cat As UAUADODB.Field
        Public Property TipoAcidente_cat() As UAUADODB.Field
            Get
                Return _TipoAcidente_cat
            End Get
            Set(value As UAUADODB.Field)
                _TipoAcidente_cat = value
            End Set
        End Property

        ''' <summary>
        ''' Tipo_cat and TipoAcidente_cat have separate slots. CATColumns exposes them as TipoCATCat
        ''' and TipoAcidenteCat.
        ''' </summary>
        Private _Tipo_cat As UAUADODB.Field
        Public Property Tipo_cat() As UAUADODB.Field
            Get
                Return _Tipo_cat
            End Get
            Set(value As UAUADODB.Field)
                _Tipo_cat = value
            End Set
        End Property

        ''' <summary>
        ''' CodGerAcid_cat and TipoGerAcid_cat are two slots with no link between them. The setter
        ''' of one never touches the other.
        ''' </summary>
        Private _CodGerAcid_cat As UAUADODB.Field
        Public Property CodGerAcid_cat() As UAUADODB.Field
            Get
                Return _CodGerAcid_cat
            End Get
            Set(value As UAUADODB.Field)
                _CodGerAcid_cat = value
            End Set
        End Property

        Private _TipoGerAcid_cat As UAUADODB.Field
        Public Property TipoGerAcid_cat() As UAUADODB.Field
            Get
                Return _TipoGerAcid_cat
            End Get
            Set(value As UAUADODB.Field)
                _TipoGerAcid_cat = value
            End Set
        End Property

        ''' <summary>
        ''' IndObito_cat and DataObito_cat are separate fields. Nothing here ties one to the other,
        ''' so any rule that links a value in one to a value in the other must be kept by the code
        ''' that writes them.
        ''' </summary>
        Private _IndObito_cat As UAUADODB.Field
        Public Property IndObito_cat() As UAUADODB.Field
            Get
                Return _IndObito_cat
            End Get
            Set(value As UAUADODB.Field)
                _IndObito_cat = value
            End Set
        End Property

        Private _IndComunicPolicia_cat As UAUADODB.Field
        Public Property IndComunicPolicia_cat() As UAUADODB.Field
            Get
                Return _IndComunicPolicia_cat
            End Get
            Set(value As UAUADODB.Field)
                _IndComunicPolicia_cat = value
            End Set
        End Property

        ''' <summary>
        ''' TipoLocalAcid_cat, DescLocalAcid_cat, NumBrrLocalAcid_cat and NumLogrLocalAcid_cat each
        ''' have their own slot and setter, and none copies from another.
        ''' </summary>
        Private _TipoLocalAcid_cat As UAUADODB.Field
        Public Property TipoLocalAcid_cat() As UAUADODB.Field
            Get
                Return _TipoLocalAcid_cat
            End Get
            Set(value As UAUADODB.Field)
                _TipoLocalAcid_cat = value
            End Set
        End Property

        Private _DescLocalAcid_cat As UAUADODB.Field
        Public Property DescLocalAcid_cat() As UAUADODB.Field
            Get
                Return _DescLocalAcid_cat
            End Get
            Set(value As UAUADODB.Field)
                _DescLocalAcid_cat = value
            End Set
        End Property

        Private _NumBrrLocalAcid_cat As UAUADODB.Field
        Public Property NumBrrLocalAcid_cat() As UAUADODB.Field
            Get
                Return _NumBrrLocalAcid_cat
            End Get
            Set(value As UAUADODB.Field)
                _NumBrrLocalAcid_cat = value
            End Set
        End Property

        Private _NumLogrLocalAcid_cat As UAUADODB.Field
        Public Property NumLogrLocalAcid_cat() As UAUADODB.Field
            Get
                Return _NumLogrLocalAcid_cat
            End Get
            Set(value As UAUADODB.Field)
                _NumLogrLocalAcid_cat = value
            End Set
        End Property

        ''' <summary>
        ''' DataAtendAtestado_cat and HoraAtendAtestado_cat hold the date and the time in two
        ''' fields. Setting one leaves the other as it was, so code that changes the moment must set
        ''' both.
        ''' </summary>
        Private _DataAtendAtestado_cat As UAUADODB.Field
        Public Property DataAtendAtestado_cat() As UAUADODB.Field
            Get
                Return _DataAtendAtestado_cat
            End Get
            Set(value As UAUADODB.Field)
                _DataAtendAtestado_cat = value
            End Set
        End Property

        Private _HoraAtendAtestado_cat As UAUADODB.Field
        Public Property HoraAtendAtestado_cat() As UAUADODB.Field
            Get
                Return _HoraAtendAtestado_cat
            End Get
            Set(value As UAUADODB.Field)
                _HoraAtendAtestado_cat = value
            End Set
        End Property

        ''' <summary>
        ''' IndInternacao_cat and the other Ind slots hold Field objects, not values. Reading the
        ''' property gives the Field itself, and any value has to be taken from that object.
        ''' </summary>
        Private _IndInternacao_cat As UAUADODB.Field
        Public Property IndInternacao_cat() As UAUADODB.Field
            Get
                Return _IndInternacao_cat
            End Get
            Set(value As UAUADODB.Field)
                _IndInternacao_cat = value
            End Set
        End Property

        Private _DurTratamento_cat As UAUADODB.Field
        Public Property DurTratamento_cat() As UAUADODB.Field
            Get
                Return _DurTratamento_cat
            End Get
            Set(value As UAUADODB.Field)
                _DurTratamento_cat = value
            End Set
        End Property

        Private _IndAfastamento_cat As UAUADODB.Field
        Public Property IndAfastamento_cat() As UAUADODB.Field
            Get
                Return _IndAfastamento_cat
            End Get
            Set(value As UAUADODB.Field)
                _IndAfastamento_cat = value
            End Set
        End Property

        Private _DiagProvavel_cat As UAUADODB.Field
        Public Property DiagProvavel_cat() As UAUADODB.Field
            Get
                Return _DiagProvavel_cat
            End Get
            Set(value As UAUADODB.Field)
                _DiagProvavel_cat = value
            End Set
        End Property

        Private _CodCID_cat As UAUADODB.Field
        Public Property CodCID_cat() As UAUADODB.Field
            Get
                Return _CodCID_cat
            End Get
            Set(value As UAUADODB.Field)
                _CodCID_cat = value
            End Set
        End Property

        ''' <summary>
        ''' CRMMedico_cat and UFMedico_cat are separate slots. CATColumns exposes both columns, as
        ''' CRMMedicoCat and UFMedicoCat.
        ''' </summary>
        Private _CRMMedico_cat As UAUADODB.Field
        Public Property CRMMedico_cat() As UAUADODB.Field
            Get
                Return _CRMMedico_cat
            End Get
            Set(value As UAUADODB.Field)
                _CRMMedico_cat = value
            End Set
        End Property

        Private _UFMedico_cat As UAUADODB.Field
        Public Property UFMedico_cat() As UAUADODB.Field
            Get
                Return _UFMedico_cat
            End Get
            Set(value As UAUADODB.Field)
                _UFMedico_cat = value
            End Set
        End Property

        Private _Observacao_cat As UAUADODB.Field
        Public Property Observacao_cat() As UAUADODB.Field
            Get
                Return _Observacao_cat
            End Get
            Set(value As UAUADODB.Field)
                _Observacao_cat = value
            End Set
        End Property

        Private _NumCatOrigem_cat As UAUADODB.Field
        Public Property NumCatOrigem_cat() As UAUADODB.Field
            Get
                Return _NumCatOrigem_cat
            End Get
            Set(value As UAUADODB.Field)
                _NumCatOrigem_cat = value
            End Set
        End Property

        ''' <summary>
        ''' DataAlt_cat and UsrAlt_cat are not stamped by these properties. Whoever writes the
        ''' record decides whether they are updated.
        ''' </summary>
        Private _DataAlt_cat As UAUADODB.Field
        Public Property DataAlt_cat() As UAUADODB.Field
            Get
                Return _DataAlt_cat
            End Get
            Set(value As UAUADODB.Field)
                _DataAlt_cat = value
            End Set
        End Property

        Private _UsrAlt_cat As UAUADODB.Field
        Public Property UsrAlt_cat() As UAUADODB.Field
            Get
                Return _UsrAlt_cat
            End Get
            Set(value As UAUADODB.Field)
                _UsrAlt_cat = value
            End Set
        End Property

        ''' <summary>
        ''' The property keeps the capital C of its column constant, DataAcidente_Cat. Code that
        ''' uses the name as text must match that casing, and not the "_cat" of the neighbouring
        ''' properties.
        ''' </summary>
        Private _DataAcidente_Cat As UAUADODB.Field
        Public Property DataAcidente_Cat() As UAUADODB.Field
            Get
                Return _DataAcidente_Cat
            End Get
            Set(value As UAUADODB.Field)
                _DataAcidente_Cat = value
            End Set
        End Property

        ''' <summary>
        ''' This slot is for NumEnd_cat, which CATColumns returns under the different name
        ''' NumeroEnderecoCat.
        ''' </summary>
        Private _NumEnd_cat As UAUADODB.Field
        Public Property NumEnd_cat() As UAUADODB.Field
            Get
                Return _NumEnd_cat
            End Get
            Set(value As UAUADODB.Field)
                _NumEnd_cat = value
            End Set
        End Property

        Private _Anexos_cat As UAUADODB.Field
        Public Property Anexos_cat() As UAUADODB.Field
            Get
                Return _Anexos_cat
            End Get
            Set(value As UAUADODB.Field)
                _Anexos_cat = value
            End Set
        End Property

        Private _CodLesao_cat As UAUADODB.Field
        Public Property CodLesao_cat() As UAUADODB.Field
            Get
                Return _CodLesao_cat
            End Get
            Set(value As UAUADODB.Field)
                _CodLesao_cat = value
            End Set
        End Property

        Private _TipoLesao_cat As UAUADODB.Field
        Public Property TipoLesao_cat() As UAUADODB.Field
            Get
                Return _TipoLesao_cat
            End Get
            Set(value As UAUADODB.Field)
                _TipoLesao_cat = value
            End Set
        End Property

        ''' <summary>
        ''' From CatEmitida_cat through EmpLocAcid_cat, each column has a slot here but no
        ''' CATColumns property. Its ColumnNames constant is the only named reference to its text.
        ''' </summary>
        Private _CatEmitida_cat As UAUADODB.Field
        Public Property CatEmitida_cat() As UAUADODB.Field
            Get
                Return _CatEmitida_cat
            End Get
            Set(value As UAUADODB.Field)
                _CatEmitida_cat = value
            End Set
        End Property

        Private _ObservEmitente_cat As UAUADODB.Field
        Public Property ObservEmitente_cat() As UAUADODB.Field
            Get
                Return _ObservEmitente_cat
            End Get
            Set(value As UAUADODB.Field)
                _ObservEmitente_cat = value
            End Set
        End Property

        Private _DescCompLesao_cat As UAUADODB.Field
        Public Property DescCompLesao_cat() As UAUADODB.Field
            Get
                Return _DescCompLesao_cat
            End Get
            Set(value As UAUADODB.Field)
                _DescCompLesao_cat = value
            End Set
        End Property

        Private _DataObito_cat As UAUADODB.Field
        Public Property DataObito_cat() As UAUADODB.Field
            Get
                Return _DataObito_cat
            End Get
            Set(value As UAUADODB.Field)
                _DataObito_cat = value
            End Set
        End Property

        Private _EmpLocAcid_cat As UAUADODB.Field
        Public Property EmpLocAcid_cat() As UAUADODB.Field
            Get
                Return _EmpLocAcid_cat
            End Get
            Set(value As UAUADODB.Field)
                _EmpLocAcid_cat = value
            End Set
        End Property

        ''' <summary>
        ''' CodParteAtingida_Cat and TipoTabParteAtingida_Cat form a pair of separate fields.
        ''' Assigning one does not touch the other, so code that changes the code must set the
        ''' matching table type itself.
        ''' </summary>
        Private _CodParteAtingida_Cat As UAUADODB.Field
        Public Property CodParteAtingida_Cat() As UAUADODB.Field
            Get
                Return _CodParteAtingida_Cat
            End Get
            Set(value As UAUADODB.Field)
                _CodParteAtingida_Cat = value
            End Set
        End Property

        Private _TipoTabParteAtingida_Cat As UAUADODB.Field
        Public Property TipoTabParteAtingida_Cat() As UAUADODB.Field
            Get
                Return _TipoTabParteAtingida_Cat
            End Get
            Set(value As UAUADODB.Field)
                _TipoTabParteAtingida_Cat = value
            End Set
        End Property

        Private _Lateralidade_cat As UAUADODB.Field
        Public Property Lateralidade_cat() As UAUADODB.Field
            Get
                Return _Lateralidade_cat
            End Get
            Set(value As UAUADODB.Field)
                _Lateralidade_cat = value
            End Set
        End Property

        ''' <summary>
        ''' The same pairing holds for CodAgenteCausador_Cat and TipoTabAgenteCausador_Cat. Neither
        ''' property reads or updates the other.
        ''' </summary>
        Private _CodAgenteCausador_Cat As UAUADODB.Field
        Public Property CodAgenteCausador_Cat() As UAUADODB.Field
            Get
                Return _CodAgenteCausador_Cat
            End Get
            Set(value As UAUADODB.Field)
                _CodAgenteCausador_Cat = value
            End Set
        End Property

        Private _TipoTabAgenteCausador_Cat As UAUADODB.Field
        Public Property TipoTabAgenteCausador_Cat() As UAUADODB.Field
            Get
                Return _TipoTabAgenteCausador_Cat
            End Get
            Set(value As UAUADODB.Field)
                _TipoTabAgenteCausador_Cat = value
            End Set
        End Property

        ''' <summary>
        ''' DscLograd_cat has a slot of its own, separate from NumLogrLocalAcid_cat. Nothing in this
        ''' class links the two.
        ''' </summary>
        Private _DscLograd_cat As UAUADODB.Field
        Public Property DscLograd_cat() As UAUADODB.Field
            Get
                Return _DscLograd_cat
            End Get
            Set(value As UAUADODB.Field)
                _DscLograd_cat = value
            End Set
        End Property

        ''' <summary>
        ''' CodPais_Cat and TipoTabPais_Cat are likewise a pair set independently. A change to one
        ''' is not reflected in the other.
        ''' </summary>
        Private _CodPais_Cat As UAUADODB.Field
        Public Property CodPais_Cat() As UAUADODB.Field
            Get
                Return _CodPais_Cat
            End Get
            Set(value As UAUADODB.Field)
                _CodPais_Cat = value
            End Set
        End Property

        Private _TipoTabPais_Cat As UAUADODB.Field
        Public Property TipoTabPais_Cat() As UAUADODB.Field
            Get
                Return _TipoTabPais_Cat
            End Get
            Set(value As UAUADODB.Field)
                _TipoTabPais_Cat = value
            End Set
        End Property

        ''' <summary>
        ''' CodPostal_cat has no CATColumns property. Like the TipoTab columns, its name can only be
        ''' reached through its constant.
        ''' </summary>
        Private _CodPostal_cat As UAUADODB.Field
        Public Property CodPostal_cat() As UAUADODB.Field
            Get
                Return _CodPostal_cat
            End Get
            Set(value As UAUADODB.Field)
                _CodPostal_cat = value
            End Set
        End Property

        ''' <summary>
        ''' ObraLocAcid_Cat ends in a capital C while EmpLocAcid_cat above is lowercase. Keep each
        ''' suffix as written when matching either name as text.
        ''' </summary>
        Private _ObraLocAcid_Cat As UAUADODB.Field
        Public Property ObraLocAcid_Cat() As UAUADODB.Field
            Get
                Return _ObraLocAcid_Cat
            End Get
            Set(value As UAUADODB.Field)
                _ObraLocAcid_Cat = value
            End Set
        End Property

        ''' <summary>
        ''' CATColumns exposes this column as DataReferenciaCAT. The slot starts as Nothing, like
        ''' every other slot here.
        ''' </summary>
        Private _DataReferencia_cat As UAUADODB.Field
        Public Property DataReferencia_cat() As UAUADODB.Field
            Get
                Return _DataReferencia_cat
            End Get
            Set(value As UAUADODB.Field)
                _DataReferencia_cat = value
            End Set
        End Property

        ''' <summary>
        ''' This is the slot for Num_cat, the column CATColumns returns as NumCorpoCat. It is
        ''' Private inside the Private class MyFields, so only code within MyFields can read or
        ''' write it.
        ''' </summary>
        Private _Num_cat As UAUADODB.Field

    End Class
#End Region

End Class
