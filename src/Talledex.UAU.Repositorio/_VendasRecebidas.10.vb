' Declares a part of the abstract _VendasRecebidas class whose nested private MyFields class keeps
' one UAUADODB.Field handle per named value and exposes each handle through a plain read/write
' property. MyFields' backing fields are Private, so the enclosing class can reach the handles
' only through these properties. The handles share no state, and no method here opens, loads or
' saves anything. No call order is required: any property can be set or read at any time, and
' reading returns whatever was last stored. Option Strict Off covers this source file only, so
' other partial declarations of the class keep their own setting.
Option Strict Off

Partial Public MustInherit Class _VendasRecebidas
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Declarações de Variáveis"

    'Implementação de campos
    Partial Private Class MyFields

        'Variaveis privadas
        'Declaração de Campos
        Private _Empresa_vrec As UAUADODB.Field
        ''' <summary>
        ''' Visual Basic identifiers ignore case, so the mixed suffixes (_VRec, _Vrec, _vrec)
        ''' all name the members as written. A new field that differs from an existing one only
        ''' in letter case, such as _Num_Vrec beside _Num_VRec, will not compile. A reference in
        ''' any casing binds to the existing member.
        ''' </summary>
        Private _Num_VRec As UAUADODB.Field
        ''' <summary>
        ''' No field has an initializer, and each one is an instance field. A new MyFields object
        ''' therefore starts with every handle in its default state. Assigning a handle on one
        ''' object leaves every other object's handles untouched. The order of declaration sets no
        ''' order of assignment.
        ''' </summary>
        Private _Obra_VRec As UAUADODB.Field
        Private _Contrato_VRec As UAUADODB.Field
        Private _Vendedor_VRec As UAUADODB.Field
        Private _Cliente_VRec As UAUADODB.Field
        ''' <summary>
        ''' ValorTot_VRec is declared beside Juros_VRec, Multa_VRec and Desconto_VRec, but no code
        ''' here derives one from the others. Reading ValorTot_VRec returns whatever handle was last
        ''' assigned, not a sum of the neighbouring handles.
        ''' </summary>
        Private _ValorTot_VRec As UAUADODB.Field
        Private _Juros_VRec As UAUADODB.Field
        Private _Multa_VRec As UAUADODB.Field
        Private _Desconto_VRec As UAUADODB.Field
        ''' <summary>
        ''' _User_VRec and _UserStatus_VRec are distinct fields. The shared prefix creates no link
        ''' in code, so updating one handle never refreshes the other.
        ''' </summary>
        Private _User_VRec As UAUADODB.Field
        Private _IntExt_VRec As UAUADODB.Field
        Private _Data_VRec As UAUADODB.Field
        ''' <summary>
        ''' _Status_VRec, _StatusEscritura_VRec and _StatusCobranca_VRec are stored separately, and
        ''' none carries an allowed-value check here. Any set of accepted codes must be kept by the
        ''' code that reads their content.
        ''' </summary>
        Private _Status_VRec As UAUADODB.Field
        Private _UserStatus_VRec As UAUADODB.Field
        Private _Acrescimo_VRec As UAUADODB.Field
        ''' <summary>
        ''' _PlanoIndexador_VRec, like each field, is typed only as UAUADODB.Field. The object it
        ''' refers to is decided entirely by whoever calls the setter.
        ''' </summary>
        Private _PlanoIndexador_VRec As UAUADODB.Field
        Private _JurContrato_VRec As UAUADODB.Field
        Private _Adiantamento_VRec As UAUADODB.Field
        Private _StatusEscritura_VRec As UAUADODB.Field
        Private _StatusCobranca_VRec As UAUADODB.Field
        Private _VlrCorretagem_VRec As UAUADODB.Field
        Private _VlrLiberarCorretor_VRec As UAUADODB.Field
        Private _ReajusteAnual_VRec As UAUADODB.Field
        ''' <summary>
        ''' _GerarResiduo_VRec and _DataBaseResiduo_Vrec are kept apart. Nothing here requires the
        ''' date handle to be set when the other one is set, or the reverse.
        ''' </summary>
        Private _GerarResiduo_VRec As UAUADODB.Field
        Private _CarenciaAtraso_VRec As UAUADODB.Field
        Private _RetroagirIdx_VRec As UAUADODB.Field
        ''' <summary>
        ''' This field ends in Vrec rather than VRec, and its property keeps the same spelling. A
        ''' case-sensitive text search for _VRec will miss fields written like this one, even though
        ''' the compiler treats both spellings alike.
        ''' </summary>
        Private _DataBaseResiduo_Vrec As UAUADODB.Field
        Private _CorrecaoAtr_VRec As UAUADODB.Field
        Private _CorrecaoProRata_VRec As UAUADODB.Field
        ''' <summary>
        ''' _Anexos_Vrec is declared as a single UAUADODB.Field like the rest, so this class holds
        ''' one handle for it, not a list of handles.
        ''' </summary>
        Private _Anexos_Vrec As UAUADODB.Field
        Private _DataCessao_Vrec As UAUADODB.Field
        Private _DataCancel_Vrec As UAUADODB.Field
        ''' <summary>
        ''' _CodDvg_Vrec and _NumFin_Vrec follow the pattern of every field: each name is used as it
        ''' stands, and its property is the same name without the leading underscore.
        ''' </summary>
        Private _CodDvg_Vrec As UAUADODB.Field
        Private _NumFin_Vrec As UAUADODB.Field
        Private _AniversarioContr_Vrec As UAUADODB.Field
        Private _CobrarTaxaBol_Vrec As UAUADODB.Field
        ''' <summary>
        ''' Creating a MyFields object does not stamp _DataCad_Vrec with any value. In this
        ''' declaration, fields are assigned only inside their own setters.
        ''' </summary>
        Private _DataCad_Vrec As UAUADODB.Field
        Private _AlmoxCentral_Vrec As UAUADODB.Field
        Private _ObraFiscal_Vrec As UAUADODB.Field
        ''' <summary>
        ''' _TipoVenda_VRec and _DiaRepasse_VRec share the UAUADODB.Field type with every other
        ''' handle. The declared type does not tell a reader what kind of content a handle carries,
        ''' so check the code that reads it.
        ''' </summary>
        Private _TipoVenda_VRec As UAUADODB.Field
        Private _DiaRepasse_VRec As UAUADODB.Field
        ''' <summary>
        ''' These four provision fields are separate from the Baixa and Cessao variants declared
        ''' further down. Assigning ValProvisaoCurto_Vrec does not touch _ValProvisaoCurtoBaixa_vrec
        ''' or _ValProvisaoCurtoCessao_vrec.
        ''' </summary>
        Private _ValProvisaoCurto_Vrec As UAUADODB.Field
        Private _ValProvisaoLongo_VRec As UAUADODB.Field
        Private _CapProvisaoCurto_Vrec As UAUADODB.Field
        Private _CapProvisaoLongo_Vrec As UAUADODB.Field
        Private _CarenciaAtrasoCorrecao_Vrec As UAUADODB.Field
        Private _AntecipaCorrecao_Vrec As UAUADODB.Field
        Private _CobrarJurosRecPosChave_Vrec As UAUADODB.Field
        ''' <summary>
        ''' _DataIniContrato_Vrec and _DataFimContrato_Vrec are stored independently. Nothing here
        ''' checks that the start precedes the end, so an inverted pair is kept exactly as given.
        ''' </summary>
        Private _DataIniContrato_Vrec As UAUADODB.Field
        Private _DataFimContrato_Vrec As UAUADODB.Field
        ''' <summary>
        ''' From _TipoFianca_vrec on, most names take a lowercase vrec suffix, but
        ''' _MultaFracionada_Vrec and _CorrecaoCrescente_VRec break that run. When adding a
        ''' reference, copy the existing name exactly so text searches still find every use.
        ''' </summary>
        Private _TipoFianca_vrec As UAUADODB.Field
        Private _Txt1Fianca_vrec As UAUADODB.Field
        Private _Txt2Fianca_vrec As UAUADODB.Field
        Private _Txt3Fianca_vrec As UAUADODB.Field
        Private _DataFianca_vrec As UAUADODB.Field
        Private _ValFianca_vrec As UAUADODB.Field
        Private _NomeSegIncendio_vrec As UAUADODB.Field
        Private _ApoliceSegIncendio_vrec As UAUADODB.Field
        Private _ValSegIncendio_vrec As UAUADODB.Field
        Private _DataVencSegIncendio_vrec As UAUADODB.Field
        Private _MultaFracionada_Vrec As UAUADODB.Field
        Private _AntecipaJurosLinear_vrec As UAUADODB.Field
        Private _ValDescontoImposto_vrec As UAUADODB.Field
        ''' <summary>
        ''' _PeriodoMesReajuste_vrec and _PeriodoMesJuros_vrec are two fields. A period stored
        ''' through one handle is not reused for the other.
        ''' </summary>
        Private _PeriodoMesReajuste_vrec As UAUADODB.Field
        ''' <summary>
        ''' _HistLanc_vrec, _HistLancRec_vrec, _HistLancJurosCorrecao_vrec and
        ''' _HistLancBaixaProvisao_vrec share a prefix but are four members. A rename must not
        ''' collide, ignoring case, with any other member of MyFields.
        ''' </summary>
        Private _HistLanc_vrec As UAUADODB.Field
        Private _HistLancRec_vrec As UAUADODB.Field
        Private _HistLancJurosCorrecao_vrec As UAUADODB.Field
        Private _ZerarCorrecaoNegativa_vrec As UAUADODB.Field
        Private _JuroAtrasoMensal_vrec As UAUADODB.Field
        Private _CorrecaoCrescente_VRec As UAUADODB.Field
        ''' <summary>
        ''' _SPEDPisCofins_vrec is kept as written. Like every field here it is Private, so only
        ''' members of MyFields itself can read or write it directly.
        ''' </summary>
        Private _SPEDPisCofins_vrec As UAUADODB.Field
        Private _CorrecaoAtrasoPerson_vrec As UAUADODB.Field
        Private _ContratoCEF_vrec As UAUADODB.Field
        Private _Atividade_vrec As UAUADODB.Field
        ''' <summary>
        ''' The Baixa and Cessao provision fields match the earlier ValProvisao and CapProvisao
        ''' fields by name only. No code here keeps a sum or a difference between them in step.
        ''' </summary>
        Private _ValProvisaoCurtoBaixa_vrec As UAUADODB.Field
        Private _ValProvisaoLongoBaixa_vrec As UAUADODB.Field
        Private _ValProvisaoCurtoCessao_vrec As UAUADODB.Field
        Private _ValProvisaoLongoCessao_vrec As UAUADODB.Field
        Private _CapProvisaoCurtoBaixa_vrec As UAUADODB.Field
        Private _CapProvisaoLongoBaixa_vrec As UAUADODB.Field
        Private _HistLancBaixaProvisao_vrec As UAUADODB.Field
        ''' <summary>
        ''' _Validador_vrec is a handle like the others, and holding it runs no validation. No
        ''' getter or setter in this class calls anything on the objects it stores.
        ''' </summary>
        Private _Validador_vrec As UAUADODB.Field
        ''' <summary>
        ''' _JurosAnual_vrec and _Juros_VRec differ by more than case, so they are distinct members.
        ''' The similar names give no fallback from one to the other.
        ''' </summary>
        Private _JurosAnual_vrec As UAUADODB.Field
        Private _PeriodoMesJuros_vrec As UAUADODB.Field
        Private _ValPrestServico_vrec As UAUADODB.Field
        Private _AnteciparCorrecaoProxPer_vrec As UAUADODB.Field
        ''' <summary>
        ''' _RET_vrec and _NumRet_vrec are two separate members. A reference written as _Ret_vrec
        ''' would still bind to _RET_vrec, because only the letter case differs.
        ''' </summary>
        Private _RET_vrec As UAUADODB.Field
        Private _NumRet_vrec As UAUADODB.Field
        Private _NumCsf_vrec As UAUADODB.Field
        ''' <summary>
        ''' _UtilizarDescUltimaParc_vrec is the last field declared. A field appended after it
        ''' should keep the same form: Private, one UAUADODB.Field handle per line.
        ''' </summary>
        Private _UtilizarDescUltimaParc_vrec As UAUADODB.Field

        'Especificação de Campos
        Public Property Empresa_vrec() As UAUADODB.Field
            Get
                ' Until the setter has run for this handle, the getter returns the field's
                ' default value. Callers must not assume a handle has been assigned just
                ' because the property exists.
                Return Me._Empresa_vrec
            End Get
            Set(ByVal value As UAUADODB.Field)
                ' The setter has no check, so Nothing or a replacement handle is stored as
                ' given and silently overwrites the previous one. With Option Strict Off, a
                ' caller can assign an Object here. It compiles, and the conversion to
                ' UAUADODB.Field happens at run time, which throws if the object is of another
                ' type.
                Me._Empresa_vrec = value
            End Set
        End Property
        ''' <summary>
        ''' MyFields is a Private nested class, so these Public properties are reachable only
        ''' from code inside _VendasRecebidas, including its other Partial declarations. Derived
        ''' classes of this MustInherit base cannot name MyFields directly.
        ''' </summary>
        Public Property Num_VRec() As UAUADODB.Field
            Get
                ' Like every getter in this block, this returns the stored handle with no lazy
                ' creation or lookup. Reading it has no side effects and may be repeated
                ' freely.
                Return Me._Num_VRec
            End Get
            Set(ByVal value As UAUADODB.Field)
                ' Each setter touches only its own backing field. Assigning one handle never
                ' changes any other property of the record.
                Me._Num_VRec = value
            End Set
        End Property
        ''' <summary>
        ''' The empty parentheses mark a property with no parameters, so callers write
        ''' obj.Obra_VRec. Adding a parameter would turn it into an indexed property and break each
        ''' existing caller.
        ''' </summary>
        Public Property Obra_VRec() As UAUADODB.Field
            Get
                ' The Me. qualifier has no effect on the result here, because the getter declares
                ' no local or parameter named _Obra_VRec that could shadow the field.
                Return Me._Obra_VRec
            End Get
            Set(ByVal value As UAUADODB.Field)
                ' value is passed ByVal, so the setter receives its own copy of the argument.
                ' Reassigning value inside the setter would not change the caller's variable, only
                ' what gets stored.
                Me._Obra_VRec = value
            End Set
        End Property
        ''' <summary>
        ''' None of these properties is Overridable, so a subclass of MyFields cannot replace the
        ''' getter or setter of Contrato_VRec or any other handle.
        ''' </summary>
        Public Property Contrato_VRec() As UAUADODB.Field
            Get
                Return Me._Contrato_VRec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Contrato_VRec = value
            End Set
        End Property
        ''' <summary>
        ''' Vendedor_VRec and Cliente_VRec are set independently, with no check tying them to
        ''' Contrato_VRec or Obra_VRec. A caller can assign any combination, including only one of
        ''' them.
        ''' </summary>
        Public Property Vendedor_VRec() As UAUADODB.Field
            Get
                Return Me._Vendedor_VRec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Vendedor_VRec = value
            End Set
        End Property
        Public Property Cliente_VRec() As UAUADODB.Field
            Get
                Return Me._Cliente_VRec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Cliente_VRec = value
            End Set
        End Property
        Public Property ValorTot_VRec() As UAUADODB.Field
            Get
                Return Me._ValorTot_VRec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._ValorTot_VRec = value
            End Set
        End Property
        ''' <summary>
        ''' Juros_VRec, Multa_VRec and Desconto_VRec each accept any UAUADODB.Field handle. The
        ''' sign, range and scale of the content behind a handle are not checked at this layer.
        ''' </summary>
        Public Property Juros_VRec() As UAUADODB.Field
            Get
                Return Me._Juros_VRec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Juros_VRec = value
            End Set
        End Property
        Public Property Multa_VRec() As UAUADODB.Field
            Get
                Return Me._Multa_VRec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Multa_VRec = value
            End Set
        End Property
        Public Property Desconto_VRec() As UAUADODB.Field
            Get
                Return Me._Desconto_VRec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Desconto_VRec = value
            End Set
        End Property
        ''' <summary>
        ''' No getter or setter uses any locking. If one MyFields object is reached from several
        ''' threads, the callers must coordinate their writes themselves.
        ''' </summary>
        Public Property User_VRec() As UAUADODB.Field
            Get
                Return Me._User_VRec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._User_VRec = value
            End Set
        End Property
        Public Property IntExt_VRec() As UAUADODB.Field
            Get
                Return Me._IntExt_VRec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._IntExt_VRec = value
            End Set
        End Property
        ''' <summary>
        ''' Data_VRec, DataCad_Vrec, DataCessao_Vrec and DataCancel_Vrec are separate handles
        ''' with separate backing fields. Setting one of them leaves the others unchanged.
        ''' </summary>
        Public Property Data_VRec() As UAUADODB.Field
            Get
                Return Me._Data_VRec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Data_VRec = value
            End Set
        End Property
        Public Property Status_VRec() As UAUADODB.Field
            Get
                Return Me._Status_VRec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Status_VRec = value
            End Set
        End Property
        Public Property UserStatus_VRec() As UAUADODB.Field
            Get
                Return Me._UserStatus_VRec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._UserStatus_VRec = value
            End Set
        End Property
        Public Property Acrescimo_VRec() As UAUADODB.Field
            Get
                Return Me._Acrescimo_VRec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Acrescimo_VRec = value
            End Set
        End Property
        Public Property PlanoIndexador_VRec() As UAUADODB.Field
            Get
                Return Me._PlanoIndexador_VRec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._PlanoIndexador_VRec = value
            End Set
        End Property
        Public Property JurContrato_VRec() As UAUADODB.Field
            Get
                Return Me._JurContrato_VRec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._JurContrato_VRec = value
            End Set
        End Property
        Public Property Adiantamento_VRec() As UAUADODB.Field
            Get
                Return Me._Adiantamento_VRec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Adiantamento_VRec = value
            End Set
        End Property
        Public Property StatusEscritura_VRec() As UAUADODB.Field
            Get
                Return Me._StatusEscritura_VRec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._StatusEscritura_VRec = value
            End Set
        End Property
        Public Property StatusCobranca_VRec() As UAUADODB.Field
            Get
                Return Me._StatusCobranca_VRec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._StatusCobranca_VRec = value
            End Set
        End Property
        ''' <summary>
        ''' VlrCorretagem_VRec and VlrLiberarCorretor_VRec are independent handles. Nothing in
        ''' this class keeps their values related.
        ''' </summary>
        Public Property VlrCorretagem_VRec() As UAUADODB.Field
            Get
                Return Me._VlrCorretagem_VRec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._VlrCorretagem_VRec = value
            End Set
        End Property
        Public Property VlrLiberarCorretor_VRec() As UAUADODB.Field
            Get
                Return Me._VlrLiberarCorretor_VRec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._VlrLiberarCorretor_VRec = value
            End Set
        End Property
        ''' <summary>
        ''' ReajusteAnual_VRec and PeriodoMesReajuste_vrec are not kept in step by these properties.
        ''' A caller that changes one must update the other itself if the two are expected to agree.
        ''' </summary>
        Public Property ReajusteAnual_VRec() As UAUADODB.Field
            Get
                Return Me._ReajusteAnual_VRec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._ReajusteAnual_VRec = value
            End Set
        End Property
        Public Property GerarResiduo_VRec() As UAUADODB.Field
            Get
                Return Me._GerarResiduo_VRec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._GerarResiduo_VRec = value
            End Set
        End Property
        ''' <summary>
        ''' CarenciaAtraso_VRec and CarenciaAtrasoCorrecao_Vrec are separate handles. Writing either
        ''' one leaves the other as it was.
        ''' </summary>
        Public Property CarenciaAtraso_VRec() As UAUADODB.Field
            Get
                Return Me._CarenciaAtraso_VRec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._CarenciaAtraso_VRec = value
            End Set
        End Property
        Public Property RetroagirIdx_VRec() As UAUADODB.Field
            Get
                Return Me._RetroagirIdx_VRec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._RetroagirIdx_VRec = value
            End Set
        End Property
        Public Property DataBaseResiduo_Vrec() As UAUADODB.Field
            Get
                Return Me._DataBaseResiduo_Vrec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._DataBaseResiduo_Vrec = value
            End Set
        End Property
        ''' <summary>
        ''' CorrecaoAtr_VRec, CorrecaoProRata_VRec, CorrecaoCrescente_VRec and
        ''' CorrecaoAtrasoPerson_vrec are sibling fields. None of the properties applies one of them
        ''' or chooses between them.
        ''' </summary>
        Public Property CorrecaoAtr_VRec() As UAUADODB.Field
            Get
                Return Me._CorrecaoAtr_VRec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._CorrecaoAtr_VRec = value
            End Set
        End Property
        Public Property CorrecaoProRata_VRec() As UAUADODB.Field
            Get
                Return Me._CorrecaoProRata_VRec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._CorrecaoProRata_VRec = value
            End Set
        End Property
        Public Property Anexos_Vrec() As UAUADODB.Field
            Get
                Return Me._Anexos_Vrec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Anexos_Vrec = value
            End Set
        End Property
        Public Property DataCessao_Vrec() As UAUADODB.Field
            Get
                Return Me._DataCessao_Vrec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._DataCessao_Vrec = value
            End Set
        End Property
        Public Property DataCancel_Vrec() As UAUADODB.Field
            Get
                Return Me._DataCancel_Vrec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._DataCancel_Vrec = value
            End Set
        End Property
        ''' <summary>
        ''' The getter hands back exactly the stored handle, so two reads with no set between them
        ''' yield the same handle.
        ''' </summary>
        Public Property CodDvg_Vrec() As UAUADODB.Field
            Get
                Return Me._CodDvg_Vrec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._CodDvg_Vrec = value
            End Set
        End Property
        Public Property NumFin_Vrec() As UAUADODB.Field
            Get
                Return Me._NumFin_Vrec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._NumFin_Vrec = value
            End Set
        End Property
        Public Property AniversarioContr_Vrec() As UAUADODB.Field
            Get
                Return Me._AniversarioContr_Vrec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._AniversarioContr_Vrec = value
            End Set
        End Property
        Public Property CobrarTaxaBol_Vrec() As UAUADODB.Field
            Get
                Return Me._CobrarTaxaBol_Vrec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._CobrarTaxaBol_Vrec = value
            End Set
        End Property
        Public Property DataCad_Vrec() As UAUADODB.Field
            Get
                Return Me._DataCad_Vrec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._DataCad_Vrec = value
            End Set
        End Property
        ''' <summary>
        ''' AlmoxCentral_Vrec and ObraFiscal_Vrec are independent of Obra_VRec. Their setters do not
        ''' read or copy the Obra_VRec handle.
        ''' </summary>
        Public Property AlmoxCentral_Vrec() As UAUADODB.Field
            Get
                Return Me._AlmoxCentral_Vrec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._AlmoxCentral_Vrec = value
            End Set
        End Property
        Public Property ObraFiscal_Vrec() As UAUADODB.Field
            Get
                Return Me._ObraFiscal_Vrec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._ObraFiscal_Vrec = value
            End Set
        End Property
        Public Property TipoVenda_VRec() As UAUADODB.Field
            Get
                Return Me._TipoVenda_VRec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._TipoVenda_VRec = value
            End Set
        End Property
        ''' <summary>
        ''' DiaRepasse_VRec returns a UAUADODB.Field handle, not a number. Any range on its content
        ''' is left to the code that reads the handle.
        ''' </summary>
        Public Property DiaRepasse_VRec() As UAUADODB.Field
            Get
                Return Me._DiaRepasse_VRec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._DiaRepasse_VRec = value
            End Set
        End Property
        ''' <summary>
        ''' The short and long provision handles (ValProvisaoCurto, ValProvisaoLongo,
        ''' CapProvisaoCurto, CapProvisaoLongo) are stored independently. Any rule tying their
        ''' values together is not enforced by these properties.
        ''' </summary>
        Public Property ValProvisaoCurto_Vrec() As UAUADODB.Field
            Get
                Return Me._ValProvisaoCurto_Vrec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._ValProvisaoCurto_Vrec = value
            End Set
        End Property
        Public Property ValProvisaoLongo_VRec() As UAUADODB.Field
            Get
                Return Me._ValProvisaoLongo_VRec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._ValProvisaoLongo_VRec = value
            End Set
        End Property
        Public Property CapProvisaoCurto_Vrec() As UAUADODB.Field
            Get
                Return Me._CapProvisaoCurto_Vrec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._CapProvisaoCurto_Vrec = value
            End Set
        End Property
        Public Property CapProvisaoLongo_Vrec() As UAUADODB.Field
            Get
                Return Me._CapProvisaoLongo_Vrec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._CapProvisaoLongo_Vrec = value
            End Set
        End Property
        Public Property CarenciaAtrasoCorrecao_Vrec() As UAUADODB.Field
            Get
                Return Me._CarenciaAtrasoCorrecao_Vrec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._CarenciaAtrasoCorrecao_Vrec = value
            End Set
        End Property
        ''' <summary>
        ''' AntecipaCorrecao_Vrec and AnteciparCorrecaoProxPer_vrec are two members with similar
        ''' names. Because both exist, a slip between them still compiles, so check the exact name
        ''' at each use.
        ''' </summary>
        Public Property AntecipaCorrecao_Vrec() As UAUADODB.Field
            Get
                Return Me._AntecipaCorrecao_Vrec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._AntecipaCorrecao_Vrec = value
            End Set
        End Property
        Public Property CobrarJurosRecPosChave_Vrec() As UAUADODB.Field
            Get
                Return Me._CobrarJurosRecPosChave_Vrec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._CobrarJurosRecPosChave_Vrec = value
            End Set
        End Property
        Public Property DataIniContrato_Vrec() As UAUADODB.Field
            Get
                Return Me._DataIniContrato_Vrec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._DataIniContrato_Vrec = value
            End Set
        End Property
        Public Property DataFimContrato_Vrec() As UAUADODB.Field
            Get
                Return Me._DataFimContrato_Vrec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._DataFimContrato_Vrec = value
            End Set
        End Property
        ''' <summary>
        ''' The guarantee handles TipoFianca, Txt1Fianca to Txt3Fianca, DataFianca and ValFianca
        ''' are plain pass-throughs. Assigning one does not require or clear the others.
        ''' </summary>
        Public Property TipoFianca_vrec() As UAUADODB.Field
            Get
                Return Me._TipoFianca_vrec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._TipoFianca_vrec = value
            End Set
        End Property
        Public Property Txt1Fianca_vrec() As UAUADODB.Field
            Get
                Return Me._Txt1Fianca_vrec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Txt1Fianca_vrec = value
            End Set
        End Property
        Public Property Txt2Fianca_vrec() As UAUADODB.Field
            Get
                Return Me._Txt2Fianca_vrec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Txt2Fianca_vrec = value
            End Set
        End Property
        Public Property Txt3Fianca_vrec() As UAUADODB.Field
            Get
                Return Me._Txt3Fianca_vrec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Txt3Fianca_vrec = value
            End Set
        End Property
        Public Property DataFianca_vrec() As UAUADODB.Field
            Get
                Return Me._DataFianca_vrec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._DataFianca_vrec = value
            End Set
        End Property
        Public Property ValFianca_vrec() As UAUADODB.Field
            Get
                Return Me._ValFianca_vrec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._ValFianca_vrec = value
            End Set
        End Property
        ''' <summary>
        ''' The fire-insurance handles NomeSegIncendio, ApoliceSegIncendio, ValSegIncendio and
        ''' DataVencSegIncendio are likewise independent. None is validated against another
        ''' here.
        ''' </summary>
        Public Property NomeSegIncendio_vrec() As UAUADODB.Field
            Get
                Return Me._NomeSegIncendio_vrec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._NomeSegIncendio_vrec = value
            End Set
        End Property
        Public Property ApoliceSegIncendio_vrec() As UAUADODB.Field
            Get
                Return Me._ApoliceSegIncendio_vrec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._ApoliceSegIncendio_vrec = value
            End Set
        End Property
        Public Property ValSegIncendio_vrec() As UAUADODB.Field
            Get
                Return Me._ValSegIncendio_vrec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._ValSegIncendio_vrec = value
            End Set
        End Property
        Public Property DataVencSegIncendio_vrec() As UAUADODB.Field
            Get
                Return Me._DataVencSegIncendio_vrec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._DataVencSegIncendio_vrec = value
            End Set
        End Property
        ''' <summary>
        ''' MultaFracionada_Vrec is independent of Multa_VRec. Setting this handle does not split
        ''' Multa_VRec or derive anything from it.
        ''' </summary>
        Public Property MultaFracionada_Vrec() As UAUADODB.Field
            Get
                Return Me._MultaFracionada_Vrec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._MultaFracionada_Vrec = value
            End Set
        End Property
        Public Property AntecipaJurosLinear_vrec() As UAUADODB.Field
            Get
                Return Me._AntecipaJurosLinear_vrec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._AntecipaJurosLinear_vrec = value
            End Set
        End Property
        ''' <summary>
        ''' ValDescontoImposto_vrec is separate from Desconto_VRec. Assigning Desconto_VRec's handle
        ''' here compiles, since both are UAUADODB.Field, and leaves both properties holding the
        ''' same handle.
        ''' </summary>
        Public Property ValDescontoImposto_vrec() As UAUADODB.Field
            Get
                Return Me._ValDescontoImposto_vrec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._ValDescontoImposto_vrec = value
            End Set
        End Property
        Public Property PeriodoMesReajuste_vrec() As UAUADODB.Field
            Get
                Return Me._PeriodoMesReajuste_vrec
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._PeriodoMesReajuste_vrec = value
            End Set
        End Property
        ''' <summary>
        ''' When adding a property, pair it with a backing field of exactly the same name plus a
        ''' leading underscore. Keep the getter and setter as a direct read and write of that
        ''' field so the block stays uniform.
        ''' </summary>
        Public Property HistLanc_vrec() As UAUADODB.Field
            Get
                ' HistLanc_vrec follows the same shape as every property above it. A read right
                ' after a write on the same instance returns the handle just written, because the
                ' setter stores exactly what it receives.
                Return Me._HistLanc_vrec
            End Get
            Set(ByVal value As UAUADODB.Field)
                ' Storing a new handle notifies nothing. Code that kept an earlier result of the
                ' getter still holds the old handle after this assignment.
                Me._HistLanc_vrec = value
            End Set
        End Property
    End Class

#End Region

End Class
