' Gives the _VendasRecebidas entity two nested helpers: a WhereClause that hands out one
' WhereParameter per column, and a private MyFields holder of Field values. In WhereClause, a
' column getter first checks its own backing field. On the first read it goes through the TearOff
' property, which builds a single TearOffWhereParameter owned by this WhereClause, and stores what
' TearOff returns for that column. As a result, the first column read on a new WhereClause also
' creates the tear-off, and each later column read reuses it. MyFields has no logic of its own:
' each property only stores and returns a Field.
Imports Talledex.UAU.DAL
Imports UAUADODB
Partial Public MustInherit Class _VendasRecebidas
    Inherits SqlClientEntity

#Region "Where Clause"
    <System.Runtime.InteropServices.ComVisible(False)>
    Partial Public Class WhereClause

		''' <summary>
		''' Column filter for Empresa_vrec. Every property below follows the same pattern: one
		''' WhereParameter per column, made on first use and kept for the life of this WhereClause.
		''' Visual Basic names are case-insensitive, so the mixed _vrec and _VRec suffixes do not
		''' change which TearOff member each property binds to.
		''' </summary>
		Public ReadOnly Property Empresa_vrec() As WhereParameter
            Get
                ' Only the first read asks TearOff for the parameter. Later reads return the
                ' cached instance, so any state set on the returned WhereParameter stays in place
                ' for every later read through this WhereClause.
                If _Empresa_vrec_W Is Nothing Then
                    ' TearOff is reached here, not in the constructor, so a WhereClause whose
                    ' column properties are never read never builds a TearOffWhereParameter or any
                    ' WhereParameter. Whatever TearOff.Empresa_vrec gives back on this first read
                    ' is what this WhereClause keeps. Whether TearOff would hand out the same
                    ' object on a second call does not matter, because it is not asked again.
                    _Empresa_vrec_W = TearOff.Empresa_vrec
				End If
				' If TearOff returned Nothing, the field is still Nothing after this assignment.
				' The getter then returns Nothing, and the next read asks TearOff again instead of
				' using the cache.
				Return _Empresa_vrec_W
			End Get
		End Property
		
		''' <summary>
		''' Trace on a new WhereClause: the first read of Num_VRec finds _Num_VRec_W Nothing and
		''' reads TearOff, which builds the TearOffWhereParameter. The getter then stores
		''' TearOff.Num_VRec. A second read of Num_VRec returns that stored parameter and touches
		''' neither TearOff nor the tear-off again.
		''' </summary>
		Public ReadOnly Property Num_VRec() As WhereParameter
            Get
                ' Each column tests only its own backing field. Reading Num_VRec therefore fills
                ' nothing but _Num_VRec_W, and every other column stays Nothing until it is read
                ' itself.
                If _Num_VRec_W Is Nothing Then
                    _Num_VRec_W = TearOff.Num_VRec
				End If
				Return _Num_VRec_W
			End Get
		End Property
		
		''' <summary>
		''' Continuing the trace, Obra_VRec read after Num_VRec finds _tearOff already set. Only the
		''' Obra_VRec lookup on the existing tear-off happens, and both parameters come from the
		''' same owner.
		''' </summary>
		Public ReadOnly Property Obra_VRec() As WhereParameter
            Get
                If _Obra_VRec_W Is Nothing Then
                    _Obra_VRec_W = TearOff.Obra_VRec
				End If
				Return _Obra_VRec_W
			End Get
		End Property
		
		''' <summary>
		''' Two reads of Contrato_VRec return the same reference, so an Is comparison between them
		''' is True as long as the backing field is not reset.
		''' </summary>
		Public ReadOnly Property Contrato_VRec() As WhereParameter
            Get
                If _Contrato_VRec_W Is Nothing Then
                    _Contrato_VRec_W = TearOff.Contrato_VRec
				End If
				Return _Contrato_VRec_W
			End Get
		End Property
		
		''' <summary>
		''' The property is ReadOnly, so a caller cannot swap in another parameter for this column.
		''' Any filter set up for Vendedor_VRec has to go through the WhereParameter instance this
		''' getter returns.
		''' </summary>
		Public ReadOnly Property Vendedor_VRec() As WhereParameter
            Get
                If _Vendedor_VRec_W Is Nothing Then
                    _Vendedor_VRec_W = TearOff.Vendedor_VRec
				End If
				Return _Vendedor_VRec_W
			End Get
		End Property
		
		''' <summary>
		''' A caller that keeps the returned parameter in a variable and later reads Cliente_VRec
		''' again holds the same object as this WhereClause. A change made through either reference
		''' is seen through the other.
		''' </summary>
		Public ReadOnly Property Cliente_VRec() As WhereParameter
            Get
                If _Cliente_VRec_W Is Nothing Then
                    _Cliente_VRec_W = TearOff.Cliente_VRec
				End If
				Return _Cliente_VRec_W
			End Get
		End Property
		
		''' <summary>
		''' Separate WhereClause instances each have their own backing fields and their own
		''' tear-off. A parameter cached here for ValorTot_VRec is never shared with another
		''' WhereClause.
		''' </summary>
		Public ReadOnly Property ValorTot_VRec() As WhereParameter
            Get
                If _ValorTot_VRec_W Is Nothing Then
                    _ValorTot_VRec_W = TearOff.ValorTot_VRec
				End If
				Return _ValorTot_VRec_W
			End Get
		End Property
		
		''' <summary>
		''' The order in which columns are first read makes no difference to which parameter each
		''' column gets. The only effect of order is which column's first read happens to create the
		''' tear-off.
		''' </summary>
		Public ReadOnly Property Juros_VRec() As WhereParameter
            Get
                If _Juros_VRec_W Is Nothing Then
                    _Juros_VRec_W = TearOff.Juros_VRec
				End If
				Return _Juros_VRec_W
			End Get
		End Property
		
		''' <summary>
		''' Cost of a read: the first read of Multa_VRec does one Nothing test, the TearOff getter
		''' (which may build the tear-off) and one member lookup. Every later read is one Nothing
		''' test and a field read.
		''' </summary>
		Public ReadOnly Property Multa_VRec() As WhereParameter
            Get
                If _Multa_VRec_W Is Nothing Then
                    _Multa_VRec_W = TearOff.Multa_VRec
				End If
				Return _Multa_VRec_W
			End Get
		End Property
		
		''' <summary>
		''' Reading a column is not free of side effects, because the first read creates and caches
		''' objects. Code that walks every property, for example to inspect them, populates every
		''' cache even for columns that will never filter anything.
		''' </summary>
		Public ReadOnly Property Desconto_VRec() As WhereParameter
            Get
                If _Desconto_VRec_W Is Nothing Then
                    _Desconto_VRec_W = TearOff.Desconto_VRec
				End If
				Return _Desconto_VRec_W
			End Get
		End Property
		
		''' <summary>
		''' There is no locking around the Nothing test and the assignment. The lazy fill is written
		''' for use from one thread at a time per WhereClause.
		''' </summary>
		Public ReadOnly Property User_VRec() As WhereParameter
            Get
                If _User_VRec_W Is Nothing Then
                    _User_VRec_W = TearOff.User_VRec
				End If
				Return _User_VRec_W
			End Get
		End Property
		
		''' <summary>
		''' Because of case-insensitive binding, TearOff.IntExt_VRec on the right matches whatever
		''' casing TearOffWhereParameter declares for this column.
		''' </summary>
		Public ReadOnly Property IntExt_VRec() As WhereParameter
            Get
                If _IntExt_VRec_W Is Nothing Then
                    _IntExt_VRec_W = TearOff.IntExt_VRec
				End If
				Return _IntExt_VRec_W
			End Get
		End Property
		
		''' <summary>
		''' Data_VRec follows the same first-read rule. Before its first read, _Data_VRec_W is
		''' Nothing; after it, the field holds the parameter from TearOff.
		''' </summary>
		Public ReadOnly Property Data_VRec() As WhereParameter
            Get
                If _Data_VRec_W Is Nothing Then
                    _Data_VRec_W = TearOff.Data_VRec
				End If
				Return _Data_VRec_W
			End Get
		End Property
		
		''' <summary>
		''' Status_VRec and UserStatus_VRec below are separate columns with separate fields and
		''' separate parameters. Setting up one has no effect on the other.
		''' </summary>
		Public ReadOnly Property Status_VRec() As WhereParameter
            Get
                If _Status_VRec_W Is Nothing Then
                    _Status_VRec_W = TearOff.Status_VRec
				End If
				Return _Status_VRec_W
			End Get
		End Property
		
		Public ReadOnly Property UserStatus_VRec() As WhereParameter
            Get
                If _UserStatus_VRec_W Is Nothing Then
                    _UserStatus_VRec_W = TearOff.UserStatus_VRec
				End If
				Return _UserStatus_VRec_W
			End Get
		End Property
		
		''' <summary>
		''' A read of Acrescimo_VRec on a WhereClause whose tear-off already exists does not create
		''' a second TearOffWhereParameter. _tearOff is assigned only while it is Nothing.
		''' </summary>
		Public ReadOnly Property Acrescimo_VRec() As WhereParameter
            Get
                If _Acrescimo_VRec_W Is Nothing Then
                    _Acrescimo_VRec_W = TearOff.Acrescimo_VRec
				End If
				Return _Acrescimo_VRec_W
			End Get
		End Property
		
		Public ReadOnly Property PlanoIndexador_VRec() As WhereParameter
            Get
                If _PlanoIndexador_VRec_W Is Nothing Then
                    _PlanoIndexador_VRec_W = TearOff.PlanoIndexador_VRec
				End If
				Return _PlanoIndexador_VRec_W
			End Get
		End Property
		
		''' <summary>
		''' The caching state lives in this WhereClause. Dropping the WhereClause and building a new
		''' one starts every column back at Nothing.
		''' </summary>
		Public ReadOnly Property JurContrato_VRec() As WhereParameter
            Get
                If _JurContrato_VRec_W Is Nothing Then
                    _JurContrato_VRec_W = TearOff.JurContrato_VRec
				End If
				Return _JurContrato_VRec_W
			End Get
		End Property
		
		Public ReadOnly Property Adiantamento_VRec() As WhereParameter
            Get
                If _Adiantamento_VRec_W Is Nothing Then
                    _Adiantamento_VRec_W = TearOff.Adiantamento_VRec
				End If
				Return _Adiantamento_VRec_W
			End Get
		End Property
		
		''' <summary>
		''' StatusEscritura_VRec and StatusCobranca_VRec look alike but bind to different TearOff
		''' members and cache in different fields.
		''' </summary>
		Public ReadOnly Property StatusEscritura_VRec() As WhereParameter
            Get
                If _StatusEscritura_VRec_W Is Nothing Then
                    _StatusEscritura_VRec_W = TearOff.StatusEscritura_VRec
				End If
				Return _StatusEscritura_VRec_W
			End Get
		End Property
		
		Public ReadOnly Property StatusCobranca_VRec() As WhereParameter
            Get
                If _StatusCobranca_VRec_W Is Nothing Then
                    _StatusCobranca_VRec_W = TearOff.StatusCobranca_VRec
				End If
				Return _StatusCobranca_VRec_W
			End Get
		End Property
		
		''' <summary>
		''' Same lazy fill for VlrCorretagem_VRec. The first read stores the parameter, and later
		''' reads reuse it.
		''' </summary>
		Public ReadOnly Property VlrCorretagem_VRec() As WhereParameter
            Get
                If _VlrCorretagem_VRec_W Is Nothing Then
                    _VlrCorretagem_VRec_W = TearOff.VlrCorretagem_VRec
				End If
				Return _VlrCorretagem_VRec_W
			End Get
		End Property
		
		Public ReadOnly Property VlrLiberarCorretor_VRec() As WhereParameter
            Get
                If _VlrLiberarCorretor_VRec_W Is Nothing Then
                    _VlrLiberarCorretor_VRec_W = TearOff.VlrLiberarCorretor_VRec
				End If
				Return _VlrLiberarCorretor_VRec_W
			End Get
		End Property
		
		''' <summary>
		''' ReajusteAnual_VRec, like every column here, never passes its own argument to TearOff.
		''' All the context the tear-off has is the owner WhereClause it was built with.
		''' </summary>
		Public ReadOnly Property ReajusteAnual_VRec() As WhereParameter
            Get
                If _ReajusteAnual_VRec_W Is Nothing Then
                    _ReajusteAnual_VRec_W = TearOff.ReajusteAnual_VRec
				End If
				Return _ReajusteAnual_VRec_W
			End Get
		End Property
		
		Public ReadOnly Property GerarResiduo_VRec() As WhereParameter
            Get
                If _GerarResiduo_VRec_W Is Nothing Then
                    _GerarResiduo_VRec_W = TearOff.GerarResiduo_VRec
				End If
				Return _GerarResiduo_VRec_W
			End Get
		End Property
		
		''' <summary>
		''' Trace: reading CarenciaAtraso_VRec twice, then RetroagirIdx_VRec once, asks TearOff for
		''' two columns in total. The second CarenciaAtraso_VRec read is served from
		''' _CarenciaAtraso_VRec_W.
		''' </summary>
		Public ReadOnly Property CarenciaAtraso_VRec() As WhereParameter
            Get
                If _CarenciaAtraso_VRec_W Is Nothing Then
                    _CarenciaAtraso_VRec_W = TearOff.CarenciaAtraso_VRec
				End If
				Return _CarenciaAtraso_VRec_W
			End Get
		End Property
		
		Public ReadOnly Property RetroagirIdx_VRec() As WhereParameter
            Get
                If _RetroagirIdx_VRec_W Is Nothing Then
                    _RetroagirIdx_VRec_W = TearOff.RetroagirIdx_VRec
				End If
				Return _RetroagirIdx_VRec_W
			End Get
		End Property
		
		''' <summary>
		''' The mixed-case suffix here is matched to TearOff.DataBaseResiduo_Vrec by name. Only the
		''' backing field _DataBaseResiduo_Vrec_W carries the cached value.
		''' </summary>
		Public ReadOnly Property DataBaseResiduo_Vrec() As WhereParameter
            Get
                If _DataBaseResiduo_Vrec_W Is Nothing Then
                    _DataBaseResiduo_Vrec_W = TearOff.DataBaseResiduo_Vrec
				End If
				Return _DataBaseResiduo_Vrec_W
			End Get
		End Property
		
		Public ReadOnly Property CorrecaoAtr_VRec() As WhereParameter
            Get
                If _CorrecaoAtr_VRec_W Is Nothing Then
                    _CorrecaoAtr_VRec_W = TearOff.CorrecaoAtr_VRec
				End If
				Return _CorrecaoAtr_VRec_W
			End Get
		End Property
		
		''' <summary>
		''' CorrecaoProRata_VRec and CorrecaoAtr_VRec above are independent columns. Reading one
		''' leaves the other's field Nothing.
		''' </summary>
		Public ReadOnly Property CorrecaoProRata_VRec() As WhereParameter
            Get
                If _CorrecaoProRata_VRec_W Is Nothing Then
                    _CorrecaoProRata_VRec_W = TearOff.CorrecaoProRata_VRec
				End If
				Return _CorrecaoProRata_VRec_W
			End Get
		End Property
		
		Public ReadOnly Property Anexos_Vrec() As WhereParameter
            Get
                If _Anexos_Vrec_W Is Nothing Then
                    _Anexos_Vrec_W = TearOff.Anexos_Vrec
				End If
				Return _Anexos_Vrec_W
			End Get
		End Property
		
		''' <summary>
		''' DataCessao_Vrec and DataCancel_Vrec follow the same pattern. Each keeps the first
		''' parameter TearOff returns for it.
		''' </summary>
		Public ReadOnly Property DataCessao_Vrec() As WhereParameter
            Get
                If _DataCessao_Vrec_W Is Nothing Then
                    _DataCessao_Vrec_W = TearOff.DataCessao_Vrec
				End If
				Return _DataCessao_Vrec_W
			End Get
		End Property
		
		Public ReadOnly Property DataCancel_Vrec() As WhereParameter
            Get
                If _DataCancel_Vrec_W Is Nothing Then
                    _DataCancel_Vrec_W = TearOff.DataCancel_Vrec
				End If
				Return _DataCancel_Vrec_W
			End Get
		End Property
		
		''' <summary>
		''' CodDvg_Vrec is filled the same way. If it is the very first column read on this
		''' WhereClause, this getter is the one that creates the tear-off.
		''' </summary>
		Public ReadOnly Property CodDvg_Vrec() As WhereParameter
            Get
                If _CodDvg_Vrec_W Is Nothing Then
                    _CodDvg_Vrec_W = TearOff.CodDvg_Vrec
				End If
				Return _CodDvg_Vrec_W
			End Get
		End Property
		
		''' <summary>
		''' Each backing field starts as Nothing, and that is the marker its getter tests. Setting
		''' one back to Nothing would make the next read ask TearOff again, and any state held on
		''' the earlier parameter would no longer be returned.
		''' </summary>
		Private _Empresa_vrec_W As WhereParameter = Nothing
		Private _Num_VRec_W As WhereParameter = Nothing
		Private _Obra_VRec_W As WhereParameter = Nothing
		Private _Contrato_VRec_W As WhereParameter = Nothing
		Private _Vendedor_VRec_W As WhereParameter = Nothing
		Private _Cliente_VRec_W As WhereParameter = Nothing
		Private _ValorTot_VRec_W As WhereParameter = Nothing
		Private _Juros_VRec_W As WhereParameter = Nothing
		Private _Multa_VRec_W As WhereParameter = Nothing
		Private _Desconto_VRec_W As WhereParameter = Nothing
		Private _User_VRec_W As WhereParameter = Nothing
		Private _IntExt_VRec_W As WhereParameter = Nothing
		Private _Data_VRec_W As WhereParameter = Nothing
		Private _Status_VRec_W As WhereParameter = Nothing
		Private _UserStatus_VRec_W As WhereParameter = Nothing
		Private _Acrescimo_VRec_W As WhereParameter = Nothing
		Private _PlanoIndexador_VRec_W As WhereParameter = Nothing
		Private _JurContrato_VRec_W As WhereParameter = Nothing
		Private _Adiantamento_VRec_W As WhereParameter = Nothing
		Private _StatusEscritura_VRec_W As WhereParameter = Nothing
		Private _StatusCobranca_VRec_W As WhereParameter = Nothing
		Private _VlrCorretagem_VRec_W As WhereParameter = Nothing
		Private _VlrLiberarCorretor_VRec_W As WhereParameter = Nothing
		Private _ReajusteAnual_VRec_W As WhereParameter = Nothing
		Private _GerarResiduo_VRec_W As WhereParameter = Nothing
		Private _CarenciaAtraso_VRec_W As WhereParameter = Nothing
		Private _RetroagirIdx_VRec_W As WhereParameter = Nothing
		Private _DataBaseResiduo_Vrec_W As WhereParameter = Nothing
		Private _CorrecaoAtr_VRec_W As WhereParameter = Nothing
		Private _CorrecaoProRata_VRec_W As WhereParameter = Nothing
		Private _Anexos_Vrec_W As WhereParameter = Nothing
		Private _DataCessao_Vrec_W As WhereParameter = Nothing
		Private _DataCancel_Vrec_W As WhereParameter = Nothing
		Private _CodDvg_Vrec_W As WhereParameter = Nothing
		Private _NumFin_Vrec_W As WhereParameter = Nothing
		Private _AniversarioContr_Vrec_W As WhereParameter = Nothing
		Private _CobrarTaxaBol_Vrec_W As WhereParameter = Nothing
		Private _DataCad_Vrec_W As WhereParameter = Nothing
		Private _AlmoxCentral_Vrec_W As WhereParameter = Nothing
		Private _ObraFiscal_Vrec_W As WhereParameter = Nothing
		Private _TipoVenda_VRec_W As WhereParameter = Nothing
		Private _DiaRepasse_VRec_W As WhereParameter = Nothing
		Private _ValProvisaoCurto_Vrec_W As WhereParameter = Nothing
		Private _ValProvisaoLongo_VRec_W As WhereParameter = Nothing
		Private _CapProvisaoCurto_Vrec_W As WhereParameter = Nothing
		Private _CapProvisaoLongo_Vrec_W As WhereParameter = Nothing
		Private _CarenciaAtrasoCorrecao_Vrec_W As WhereParameter = Nothing
		Private _AntecipaCorrecao_Vrec_W As WhereParameter = Nothing
		Private _CobrarJurosRecPosChave_Vrec_W As WhereParameter = Nothing
		Private _DataIniContrato_Vrec_W As WhereParameter = Nothing
		Private _DataFimContrato_Vrec_W As WhereParameter = Nothing
		Private _TipoFianca_vrec_W As WhereParameter = Nothing
		Private _Txt1Fianca_vrec_W As WhereParameter = Nothing
		Private _Txt2Fianca_vrec_W As WhereParameter = Nothing
		Private _Txt3Fianca_vrec_W As WhereParameter = Nothing
		Private _DataFianca_vrec_W As WhereParameter = Nothing
		Private _ValFianca_vrec_W As WhereParameter = Nothing
		Private _NomeSegIncendio_vrec_W As WhereParameter = Nothing
		Private _ApoliceSegIncendio_vrec_W As WhereParameter = Nothing
		Private _ValSegIncendio_vrec_W As WhereParameter = Nothing
		Private _DataVencSegIncendio_vrec_W As WhereParameter = Nothing
		Private _MultaFracionada_Vrec_W As WhereParameter = Nothing
		Private _AntecipaJurosLinear_vrec_W As WhereParameter = Nothing
		Private _ValDescontoImposto_vrec_W As WhereParameter = Nothing
		Private _PeriodoMesReajuste_vrec_W As WhereParameter = Nothing
		Private _HistLanc_vrec_W As WhereParameter = Nothing
		Private _HistLancRec_vrec_W As WhereParameter = Nothing
		Private _HistLancJurosCorrecao_vrec_W As WhereParameter = Nothing
		Private _ZerarCorrecaoNegativa_vrec_W As WhereParameter = Nothing
		Private _JuroAtrasoMensal_vrec_W As WhereParameter = Nothing
		Private _CorrecaoCrescente_VRec_W As WhereParameter = Nothing
		Private _SPEDPisCofins_vrec_W As WhereParameter = Nothing
		Private _CorrecaoAtrasoPerson_vrec_W As WhereParameter = Nothing
		Private _ContratoCEF_vrec_W As WhereParameter = Nothing
		Private _Atividade_vrec_W As WhereParameter = Nothing
		Private _ValProvisaoCurtoBaixa_vrec_W As WhereParameter = Nothing
		Private _ValProvisaoLongoBaixa_vrec_W As WhereParameter = Nothing
		Private _ValProvisaoCurtoCessao_vrec_W As WhereParameter = Nothing
		Private _ValProvisaoLongoCessao_vrec_W As WhereParameter = Nothing
		Private _CapProvisaoCurtoBaixa_vrec_W As WhereParameter = Nothing
		Private _CapProvisaoLongoBaixa_vrec_W As WhereParameter = Nothing
		Private _HistLancBaixaProvisao_vrec_W As WhereParameter = Nothing
		Private _Validador_vrec_W As WhereParameter = Nothing
		Private _JurosAnual_vrec_W As WhereParameter = Nothing
		Private _PeriodoMesJuros_vrec_W As WhereParameter = Nothing
		Private _ValPrestServico_vrec_W As WhereParameter = Nothing
		Private _AnteciparCorrecaoProxPer_vrec_W As WhereParameter = Nothing
		Private _RET_vrec_W As WhereParameter = Nothing
		Private _NumRet_vrec_W As WhereParameter = Nothing
		Private _NumCsf_vrec_W As WhereParameter = Nothing
		Private _UtilizarDescUltimaParc_vrec_W As WhereParameter = Nothing
		
		''' <summary>
		''' The entity is stored as given. Nothing here checks it for Nothing.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			' The constructor only stores the entity. It does not read TearOff, so construction
			' alone builds no tear-off and no column parameter.
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' TearOff is created on first read and then reused. Every column property of this
		''' WhereClause therefore gets its parameter from the same TearOffWhereParameter, which
		''' receives this WhereClause as its owner. Reading any column property brings it into
		''' existence.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' Because this getter can only run on an object whose New has returned, the
				' WhereClause passed as Me is fully constructed when the tear-off receives it.
				If _tearOff Is Nothing Then
					' The tear-off is created with this WhereClause as its argument, so parameters
					' it hands out belong to this WhereClause and not to any other instance.
					_tearOff = New TearOffWhereParameter(Me)
				End If
				' After the first read this returns the same TearOffWhereParameter every time, as
				' long as _tearOff is not reset. That shared owner is what ties all column
				' parameters of one WhereClause together.
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Stays Nothing until the TearOff property is first read.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
			
        ''' <summary>
        ''' Holds the entity exactly as handed to New. It is Nothing if the caller passed Nothing.
        ''' </summary>
        Private _entity As BusinessEntity
    End Class	

#End Region	

	Partial Private Class MyFields

        ''' <summary>
        ''' Plain get and set with no checks. Assigning Nothing is accepted, and a read before any
        ''' assignment returns Nothing. Every other property in this class behaves the same way.
        ''' </summary>
        Public Property HistLancRec_vrec() As Field
            Get
                ' Unlike the WhereClause getters, this getter never creates a value. Whoever fills
                ' MyFields decides what each property holds.
                Return _HistLancRec_vrec
            End Get
            Set(ByVal value As Field)
                ' Assignment replaces the previous reference with no comparison or notification.
                ' Code that kept the earlier Field still has it, but this property no longer
                ' returns it.
                _HistLancRec_vrec = value
            End Set
        End Property

        ''' <summary>
        ''' Same plain storage as above, independent of every other property in MyFields.
        ''' </summary>
        Public Property HistLancJurosCorrecao_vrec() As Field
            Get
                Return _HistLancJurosCorrecao_vrec
            End Get
            Set(ByVal value As Field)
                _HistLancJurosCorrecao_vrec = value
            End Set
        End Property

        Public Property ZerarCorrecaoNegativa_vrec() As Field
            Get
                Return _ZerarCorrecaoNegativa_vrec
            End Get
            Set(ByVal value As Field)
                _ZerarCorrecaoNegativa_vrec = value
            End Set
        End Property

        ''' <summary>
        ''' Assigning the same Field twice leaves the property as it was. Nothing here reacts to the
        ''' second set.
        ''' </summary>
        Public Property JuroAtrasoMensal_vrec() As Field
            Get
                Return _JuroAtrasoMensal_vrec
            End Get
            Set(ByVal value As Field)
                _JuroAtrasoMensal_vrec = value
            End Set
        End Property

        Public Property CorrecaoCrescente_VRec() As Field
            Get
                Return _CorrecaoCrescente_VRec
            End Get
            Set(ByVal value As Field)
                _CorrecaoCrescente_VRec = value
            End Set
        End Property

        ''' <summary>
        ''' SPEDPisCofins_vrec is stored and returned unchanged. No validation or conversion happens
        ''' on either get or set.
        ''' </summary>
        Public Property SPEDPisCofins_vrec() As Field
            Get
                Return _SPEDPisCofins_vrec
            End Get
            Set(ByVal value As Field)
                _SPEDPisCofins_vrec = value
            End Set
        End Property

        Public Property CorrecaoAtrasoPerson_vrec() As Field
            Get
                Return _CorrecaoAtrasoPerson_vrec
            End Get
            Set(ByVal value As Field)
                _CorrecaoAtrasoPerson_vrec = value
            End Set
        End Property

        ''' <summary>
        ''' Same plain get and set for ContratoCEF_vrec.
        ''' </summary>
        Public Property ContratoCEF_vrec() As Field
            Get
                Return _ContratoCEF_vrec
            End Get
            Set(ByVal value As Field)
                _ContratoCEF_vrec = value
            End Set
        End Property

        Public Property Atividade_vrec() As Field
            Get
                Return _Atividade_vrec
            End Get
            Set(ByVal value As Field)
                _Atividade_vrec = value
            End Set
        End Property

        ''' <summary>
        ''' The Baixa and Cessao provision properties that follow are separate slots. Setting one
        ''' leaves the others untouched.
        ''' </summary>
        Public Property ValProvisaoCurtoBaixa_vrec() As Field
            Get
                Return _ValProvisaoCurtoBaixa_vrec
            End Get
            Set(ByVal value As Field)
                _ValProvisaoCurtoBaixa_vrec = value
            End Set
        End Property

        Public Property ValProvisaoLongoBaixa_vrec() As Field
            Get
                Return _ValProvisaoLongoBaixa_vrec
            End Get
            Set(ByVal value As Field)
                _ValProvisaoLongoBaixa_vrec = value
            End Set
        End Property

        Public Property ValProvisaoCurtoCessao_vrec() As Field
            Get
                Return _ValProvisaoCurtoCessao_vrec
            End Get
            Set(ByVal value As Field)
                _ValProvisaoCurtoCessao_vrec = value
            End Set
        End Property

        Public Property ValProvisaoLongoCessao_vrec() As Field
            Get
                Return _ValProvisaoLongoCessao_vrec
            End Get
            Set(ByVal value As Field)
                _ValProvisaoLongoCessao_vrec = value
            End Set
        End Property

        Public Property CapProvisaoCurtoBaixa_vrec() As Field
            Get
                Return _CapProvisaoCurtoBaixa_vrec
            End Get
            Set(ByVal value As Field)
                _CapProvisaoCurtoBaixa_vrec = value
            End Set
        End Property

        ''' <summary>
        ''' Reading CapProvisaoLongoBaixa_vrec never alters state, so it can be read any number of
        ''' times in any order.
        ''' </summary>
        Public Property CapProvisaoLongoBaixa_vrec() As Field
            Get
                Return _CapProvisaoLongoBaixa_vrec
            End Get
            Set(ByVal value As Field)
                _CapProvisaoLongoBaixa_vrec = value
            End Set
        End Property

        Public Property HistLancBaixaProvisao_vrec() As Field
            Get
                Return _HistLancBaixaProvisao_vrec
            End Get
            Set(ByVal value As Field)
                _HistLancBaixaProvisao_vrec = value
            End Set
        End Property

        ''' <summary>
        ''' Validador_vrec is a plain slot like the rest. Storing a Field here triggers nothing else
        ''' in MyFields.
        ''' </summary>
        Public Property Validador_vrec() As Field
            Get
                Return _Validador_vrec
            End Get
            Set(ByVal value As Field)
                _Validador_vrec = value
            End Set
        End Property

        Public Property JurosAnual_vrec() As Field
            Get
                Return _JurosAnual_vrec
            End Get
            Set(ByVal value As Field)
                _JurosAnual_vrec = value
            End Set
        End Property

        Public Property PeriodoMesJuros_vrec() As Field
            Get
                Return _PeriodoMesJuros_vrec
            End Get
            Set(ByVal value As Field)
                _PeriodoMesJuros_vrec = value
            End Set
        End Property

        ''' <summary>
        ''' Same plain storage for ValPrestServico_vrec.
        ''' </summary>
        Public Property ValPrestServico_vrec() As Field
            Get
                Return _ValPrestServico_vrec
            End Get
            Set(ByVal value As Field)
                _ValPrestServico_vrec = value
            End Set
        End Property

        Public Property AnteciparCorrecaoProxPer_vrec() As Field
            Get
                Return _AnteciparCorrecaoProxPer_vrec
            End Get
            Set(ByVal value As Field)
                _AnteciparCorrecaoProxPer_vrec = value
            End Set
        End Property

        ''' <summary>
        ''' RET_vrec is bound to its own backing field by name, and the getter and setter use only
        ''' that field.
        ''' </summary>
        Public Property RET_vrec() As Field
            Get
                Return _RET_vrec
            End Get
            Set(ByVal value As Field)
                _RET_vrec = value
            End Set
        End Property

        Public Property NumRet_vrec() As Field
            Get
                Return _NumRet_vrec
            End Get
            Set(ByVal value As Field)
                _NumRet_vrec = value
            End Set
        End Property

        ''' <summary>
        ''' Same plain get and set for NumCsf_vrec.
        ''' </summary>
        Public Property NumCsf_vrec() As Field
            Get
                Return _NumCsf_vrec
            End Get
            Set(ByVal value As Field)
                _NumCsf_vrec = value
            End Set
        End Property

        ''' <summary>
        ''' MyFields is Private to _VendasRecebidas, so this property, like the others, is reachable
        ''' only from code inside that class.
        ''' </summary>
        Public Property UtilizarDescUltimaParc_vrec() As Field
            Get
                Return _UtilizarDescUltimaParc_vrec
            End Get
            Set(ByVal value As Field)
                ' Setting UtilizarDescUltimaParc_vrec overwrites any earlier Field, and a later
                ' read returns this value until it is set again.
                _UtilizarDescUltimaParc_vrec = value
            End Set
        End Property
		
	End Class
End Class
