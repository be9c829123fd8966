' Builds equality filters on the columns of a _VendasRecebidas entity's query and keeps them
' registered with that query. TearOffWhereParameter holds a WhereClause. On every read of one of
' its column properties, it creates a fresh WhereParameter with the Equal operand and adds it to
' the entity's Query under QuerySource. The WhereClause properties here cache one parameter per
' column in a matching _..._W field. Each fills its field from TearOff on the first read, so later
' reads hand back the same object. WhereClauseReset empties every one of those fields and then
' flushes the query's where parameters, so the cache and the query start over together.
Option Strict On
Option Explicit On

Imports System
Imports System.Data.SqlClient


Imports Talledex.UAU.DAL


Partial Public MustInherit Class _VendasRecebidas
	Inherits SqlClientEntity

		#Region "Where Clause"
    Partial Public Class WhereClause
	
				
		#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Partial Public class TearOffWhereParameter

			''' <summary>
			''' The clause whose entity supplies the Query and QuerySource that every tear-off
			''' property writes into. The constructor sets it and nothing here reassigns it.
			''' </summary>
			Private _clause As _VendasRecebidas.WhereClause

			''' <summary>
			''' Needs a clause whose entity is already set. Each property dereferences
			''' _clause._entity.Query with no Nothing check, so a clause without an entity fails at
			''' the first property read, not at construction.
			''' </summary>
			Public Sub New(ByVal clause As _VendasRecebidas.WhereClause)
				Me._clause = clause
			End Sub
	
			#Region "Empresa_vrec"
			''' <summary>
			''' Each read builds and registers another parameter, so reading Empresa_vrec twice adds
			''' two equality conditions on that column to the query. The caching properties further
			''' down avoid this by going to TearOff only once per reset.
			''' </summary>
			Public ReadOnly Property Empresa_vrec() As WhereParameter
				Get
					' The column name string is passed as written, lowercase vrec suffix included.
					' The value slot comes from the matching member of Parameters, and the
					' parameter starts with the Equal operand.
					Dim where As WhereParameter = new WhereParameter("Empresa_vrec", Parameters.Empresa_vrec, WhereParameter.Operand.Equal)
					' Registration happens inside the getter, at creation time, so the filter is
					' part of the query even if the caller discards the returned object.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' The returned object is the caller's only handle on the new parameter,
					' because this class keeps no reference to it.
					Return where
				End Get
			End Property
			#End Region	

			#Region "Num_VRec"
			''' <summary>
			''' Num_VRec works the same way. Its column string uses the VRec casing, unlike
			''' Empresa_vrec above, and is passed verbatim.
			''' </summary>
			Public ReadOnly Property Num_VRec() As WhereParameter
				Get
					' Builds an equality parameter named Num_VRec and pairs it with the Num_VRec
					' member of Parameters before registering it.
					Dim where As WhereParameter = new WhereParameter("Num_VRec", Parameters.Num_VRec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			#End Region	

			#Region "Obra_VRec"
			''' <summary>
			''' Reading this in a loop adds one Obra_VRec condition per pass, because nothing here
			''' checks whether one is already registered.
			''' </summary>
			Public ReadOnly Property Obra_VRec() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter("Obra_VRec", Parameters.Obra_VRec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			#End Region	

			#Region "Contrato_VRec"
			''' <summary>
			''' Every tear-off property targets the same query: the one reached through
			''' _clause._entity, under that entity's QuerySource at the moment of the read.
			''' </summary>
			Public ReadOnly Property Contrato_VRec() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter("Contrato_VRec", Parameters.Contrato_VRec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			#End Region	

			#Region "Vendedor_VRec"
			''' <summary>
			''' Reading the property is what adds the filter; there is no separate add call for
			''' Vendedor_VRec.
			''' </summary>
			Public ReadOnly Property Vendedor_VRec() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter("Vendedor_VRec", Parameters.Vendedor_VRec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			#End Region	

			#Region "Cliente_VRec"
			''' <summary>
			''' Same build, register and return sequence for Cliente_VRec, with the name string and
			''' the Parameters member matching the property name.
			''' </summary>
			Public ReadOnly Property Cliente_VRec() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter("Cliente_VRec", Parameters.Cliente_VRec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			#End Region	

			#Region "ValorTot_VRec"
			''' <summary>
			''' The operand is fixed to Equal at creation for every column, numeric ones such as
			''' ValorTot_VRec included.
			''' </summary>
			Public ReadOnly Property ValorTot_VRec() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter("ValorTot_VRec", Parameters.ValorTot_VRec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			#End Region	

			#Region "Juros_VRec"
			''' <summary>
			''' Juros_VRec follows the identical pattern, so a second read registers a second
			''' Juros_VRec condition.
			''' </summary>
			Public ReadOnly Property Juros_VRec() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter("Juros_VRec", Parameters.Juros_VRec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			#End Region	

			#Region "Multa_VRec"
			''' <summary>
			''' Multa_VRec: one new parameter and one AddWhereParemeter call per read.
			''' </summary>
			Public ReadOnly Property Multa_VRec() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter("Multa_VRec", Parameters.Multa_VRec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			#End Region	

			#Region "Desconto_VRec"
			''' <summary>
			''' Desconto_VRec: the column name and the Parameters member are both spelled exactly as
			''' the property.
			''' </summary>
			Public ReadOnly Property Desconto_VRec() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter("Desconto_VRec", Parameters.Desconto_VRec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			#End Region	

			#Region "User_VRec"
			''' <summary>
			''' User_VRec is registered on the entity's query just like the others, under the
			''' current QuerySource.
			''' </summary>
			Public ReadOnly Property User_VRec() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter("User_VRec", Parameters.User_VRec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			#End Region	

			#Region "IntExt_VRec"
			''' <summary>
			''' IntExt_VRec: the getter has side effects, so even a debugger evaluating it would add
			''' a condition to the query.
			''' </summary>
			Public ReadOnly Property IntExt_VRec() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter("IntExt_VRec", Parameters.IntExt_VRec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			#End Region	

			#Region "Data_VRec"
			''' <summary>
			''' Data_VRec also gets the Equal operand, and this getter does not change it.
			''' </summary>
			Public ReadOnly Property Data_VRec() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter("Data_VRec", Parameters.Data_VRec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			#End Region	

			#Region "Status_VRec"
			''' <summary>
			''' Status_VRec: a fresh WhereParameter per read, never reused by this class.
			''' </summary>
			Public ReadOnly Property Status_VRec() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter("Status_VRec", Parameters.Status_VRec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			#End Region	

			#Region "UserStatus_VRec"
			''' <summary>
			''' UserStatus_VRec repeats the pattern with its own column string and Parameters
			''' member.
			''' </summary>
			Public ReadOnly Property UserStatus_VRec() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter("UserStatus_VRec", Parameters.UserStatus_VRec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			#End Region	

			#Region "Acrescimo_VRec"
			''' <summary>
			''' Acrescimo_VRec is the last tear-off column in this block.
			''' </summary>
			Public ReadOnly Property Acrescimo_VRec() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter("Acrescimo_VRec", Parameters.Acrescimo_VRec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			#End Region	


		End Class
	
		#End Region	

		''' <summary>
		''' Use this between queries that need different filters. It clears the cached parameter of
		''' every listed column, then drops every where parameter from the entity's Query. Both
		''' steps are needed: flushing alone would leave cached parameters that the properties
		''' return without going back to TearOff, so those filters would silently be absent from the
		''' next query.
		''' </summary>
		Public Sub WhereClauseReset()

		    ' Setting a field to Nothing is what makes the next read of its property go back to
		    ' TearOff for a new parameter.
		    _Empresa_vrec_W = Nothing
		    _Num_VRec_W = Nothing
		    _Obra_VRec_W = Nothing
		    _Contrato_VRec_W = Nothing
		    _Vendedor_VRec_W = Nothing
		    _Cliente_VRec_W = Nothing
		    _ValorTot_VRec_W = Nothing
		    _Juros_VRec_W = Nothing
		    _Multa_VRec_W = Nothing
		    _Desconto_VRec_W = Nothing
		    _User_VRec_W = Nothing
		    _IntExt_VRec_W = Nothing
		    _Data_VRec_W = Nothing
		    _Status_VRec_W = Nothing
		    _UserStatus_VRec_W = Nothing
		    _Acrescimo_VRec_W = Nothing
		    _PlanoIndexador_VRec_W = Nothing
		    _JurContrato_VRec_W = Nothing
		    _Adiantamento_VRec_W = Nothing
		    _StatusEscritura_VRec_W = Nothing
		    _StatusCobranca_VRec_W = Nothing
		    _VlrCorretagem_VRec_W = Nothing
		    _VlrLiberarCorretor_VRec_W = Nothing
		    _ReajusteAnual_VRec_W = Nothing
		    _GerarResiduo_VRec_W = Nothing
		    _CarenciaAtraso_VRec_W = Nothing
		    _RetroagirIdx_VRec_W = Nothing
		    _DataBaseResiduo_Vrec_W = Nothing
		    _CorrecaoAtr_VRec_W = Nothing
		    _CorrecaoProRata_VRec_W = Nothing
		    _Anexos_Vrec_W = Nothing
		    _DataCessao_Vrec_W = Nothing
		    _DataCancel_Vrec_W = Nothing
		    _CodDvg_Vrec_W = Nothing
		    ' NumFin_Vrec through UtilizarDescUltimaParc_vrec are the columns whose caching
		    ' properties follow this method. Each of their _W fields must appear in this list, or
		    ' a reset leaves that field pointing at a parameter the flush removed.
		    _NumFin_Vrec_W = Nothing
		    _AniversarioContr_Vrec_W = Nothing
		    _CobrarTaxaBol_Vrec_W = Nothing
		    _DataCad_Vrec_W = Nothing
		    _AlmoxCentral_Vrec_W = Nothing
		    _ObraFiscal_Vrec_W = Nothing
		    _TipoVenda_VRec_W = Nothing
		    _DiaRepasse_VRec_W = Nothing
		    _ValProvisaoCurto_Vrec_W = Nothing
		    _ValProvisaoLongo_VRec_W = Nothing
		    _CapProvisaoCurto_Vrec_W = Nothing
		    _CapProvisaoLongo_Vrec_W = Nothing
		    _CarenciaAtrasoCorrecao_Vrec_W = Nothing
		    _AntecipaCorrecao_Vrec_W = Nothing
		    _CobrarJurosRecPosChave_Vrec_W = Nothing
		    _DataIniContrato_Vrec_W = Nothing
		    _DataFimContrato_Vrec_W = Nothing
		    _TipoFianca_vrec_W = Nothing
		    _Txt1Fianca_vrec_W = Nothing
		    _Txt2Fianca_vrec_W = Nothing
		    _Txt3Fianca_vrec_W = Nothing
		    _DataFianca_vrec_W = Nothing
		    _ValFianca_vrec_W = Nothing
		    _NomeSegIncendio_vrec_W = Nothing
		    _ApoliceSegIncendio_vrec_W = Nothing
		    _ValSegIncendio_vrec_W = Nothing
		    _DataVencSegIncendio_vrec_W = Nothing
		    _MultaFracionada_Vrec_W = Nothing
		    _AntecipaJurosLinear_vrec_W = Nothing
		    _ValDescontoImposto_vrec_W = Nothing
		    _PeriodoMesReajuste_vrec_W = Nothing
		    _HistLanc_vrec_W = Nothing
		    _HistLancRec_vrec_W = Nothing
		    _HistLancJurosCorrecao_vrec_W = Nothing
		    _ZerarCorrecaoNegativa_vrec_W = Nothing
		    _JuroAtrasoMensal_vrec_W = Nothing
		    _CorrecaoCrescente_VRec_W = Nothing
		    _SPEDPisCofins_vrec_W = Nothing
		    _CorrecaoAtrasoPerson_vrec_W = Nothing
		    _ContratoCEF_vrec_W = Nothing
		    _Atividade_vrec_W = Nothing
		    _ValProvisaoCurtoBaixa_vrec_W = Nothing
		    _ValProvisaoLongoBaixa_vrec_W = Nothing
		    _ValProvisaoCurtoCessao_vrec_W = Nothing
		    _ValProvisaoLongoCessao_vrec_W = Nothing
		    _CapProvisaoCurtoBaixa_vrec_W = Nothing
		    _CapProvisaoLongoBaixa_vrec_W = Nothing
		    _HistLancBaixaProvisao_vrec_W = Nothing
		    _Validador_vrec_W = Nothing
		    _JurosAnual_vrec_W = Nothing
		    _PeriodoMesJuros_vrec_W = Nothing
		    _ValPrestServico_vrec_W = Nothing
		    _AnteciparCorrecaoProxPer_vrec_W = Nothing
		    _RET_vrec_W = Nothing
		    _NumRet_vrec_W = Nothing
		    _NumCsf_vrec_W = Nothing
		    ' When a column is added, its _W field has to be cleared here as well, because a field
		    ' left out keeps returning its old parameter after a reset.
		    _UtilizarDescUltimaParc_vrec_W = Nothing
	
			' Runs after every field is cleared, so afterwards there is neither a cached parameter
			' nor a registered one and both sides agree that no filter is set.
			Me._entity.Query.FlushWhereParameters()	
		End Sub
    
			''' <summary>
			''' Lazy cache. The first read after a reset takes the parameter from
			''' TearOff.NumFin_Vrec and stores it in _NumFin_Vrec_W. Later reads return the stored
			''' object without touching TearOff again, so repeated reads yield one filter object
			''' rather than several.
			''' </summary>
			Public ReadOnly Property NumFin_Vrec() As WhereParameter 
				Get
					' Nothing here means the property has not been read since the field was last
					' cleared; WhereClauseReset is what returns it to Nothing.
					If _NumFin_Vrec_W Is Nothing Then
						_NumFin_Vrec_W = TearOff.NumFin_Vrec
					End If
					' Returns the cached reference, so every caller between resets works on the
					' same parameter object.
					Return _NumFin_Vrec_W
				End Get
			End Property

			''' <summary>
			''' Same cache rule: TearOff.AniversarioContr_Vrec is read at most once between resets.
			''' </summary>
			Public ReadOnly Property AniversarioContr_Vrec() As WhereParameter 
				Get
					If _AniversarioContr_Vrec_W Is Nothing Then
						_AniversarioContr_Vrec_W = TearOff.AniversarioContr_Vrec
					End If
					Return _AniversarioContr_Vrec_W
				End Get
			End Property

			''' <summary>
			''' Because the object is reused, a caller that sets something on CobrarTaxaBol_Vrec and
			''' reads the property again gets that same object back, with whatever was set on it,
			''' until WhereClauseReset runs.
			''' </summary>
			Public ReadOnly Property CobrarTaxaBol_Vrec() As WhereParameter 
				Get
					If _CobrarTaxaBol_Vrec_W Is Nothing Then
						_CobrarTaxaBol_Vrec_W = TearOff.CobrarTaxaBol_Vrec
					End If
					Return _CobrarTaxaBol_Vrec_W
				End Get
			End Property

			''' <summary>
			''' After a reset, DataCad_Vrec hands out a new object from TearOff, while references
			''' kept from before the reset still point at the old one.
			''' </summary>
			Public ReadOnly Property DataCad_Vrec() As WhereParameter 
				Get
					If _DataCad_Vrec_W Is Nothing Then
						_DataCad_Vrec_W = TearOff.DataCad_Vrec
					End If
					Return _DataCad_Vrec_W
				End Get
			End Property

			''' <summary>
			''' AlmoxCentral_Vrec: check, fill once from TearOff, return the field.
			''' </summary>
			Public ReadOnly Property AlmoxCentral_Vrec() As WhereParameter 
				Get
					If _AlmoxCentral_Vrec_W Is Nothing Then
						_AlmoxCentral_Vrec_W = TearOff.AlmoxCentral_Vrec
					End If
					Return _AlmoxCentral_Vrec_W
				End Get
			End Property

			''' <summary>
			''' ObraFiscal_Vrec reads the TearOff member of the same name and spelling.
			''' </summary>
			Public ReadOnly Property ObraFiscal_Vrec() As WhereParameter 
				Get
					If _ObraFiscal_Vrec_W Is Nothing Then
						_ObraFiscal_Vrec_W = TearOff.ObraFiscal_Vrec
					End If
					Return _ObraFiscal_Vrec_W
				End Get
			End Property

			''' <summary>
			''' The _W field name matches the property name exactly, VRec casing included, and
			''' WhereClauseReset clears it under that same name.
			''' </summary>
			Public ReadOnly Property TipoVenda_VRec() As WhereParameter 
				Get
					If _TipoVenda_VRec_W Is Nothing Then
						_TipoVenda_VRec_W = TearOff.TipoVenda_VRec
					End If
					Return _TipoVenda_VRec_W
				End Get
			End Property

			''' <summary>
			''' DiaRepasse_VRec is cached the same way, so reading it twice does not go back to
			''' TearOff.
			''' </summary>
			Public ReadOnly Property DiaRepasse_VRec() As WhereParameter 
				Get
					If _DiaRepasse_VRec_W Is Nothing Then
						_DiaRepasse_VRec_W = TearOff.DiaRepasse_VRec
					End If
					Return _DiaRepasse_VRec_W
				End Get
			End Property

			''' <summary>
			''' ValProvisaoCurto_Vrec and ValProvisaoLongo_VRec differ in suffix casing. Each
			''' property reads the TearOff member with its own exact name, so the casing must be
			''' kept as written.
			''' </summary>
			Public ReadOnly Property ValProvisaoCurto_Vrec() As WhereParameter 
				Get
					If _ValProvisaoCurto_Vrec_W Is Nothing Then
						_ValProvisaoCurto_Vrec_W = TearOff.ValProvisaoCurto_Vrec
					End If
					Return _ValProvisaoCurto_Vrec_W
				End Get
			End Property

			Public ReadOnly Property ValProvisaoLongo_VRec() As WhereParameter 
				Get
					If _ValProvisaoLongo_VRec_W Is Nothing Then
						_ValProvisaoLongo_VRec_W = TearOff.ValProvisaoLongo_VRec
					End If
					Return _ValProvisaoLongo_VRec_W
				End Get
			End Property

			''' <summary>
			''' CapProvisaoCurto_Vrec: one TearOff read per reset, then the cached object.
			''' </summary>
			Public ReadOnly Property CapProvisaoCurto_Vrec() As WhereParameter 
				Get
					If _CapProvisaoCurto_Vrec_W Is Nothing Then
						_CapProvisaoCurto_Vrec_W = TearOff.CapProvisaoCurto_Vrec
					End If
					Return _CapProvisaoCurto_Vrec_W
				End Get
			End Property

			Public ReadOnly Property CapProvisaoLongo_Vrec() As WhereParameter 
				Get
					If _CapProvisaoLongo_Vrec_W Is Nothing Then
						_CapProvisaoLongo_Vrec_W = TearOff.CapProvisaoLongo_Vrec
					End If
					Return _CapProvisaoLongo_Vrec_W
				End Get
			End Property

			''' <summary>
			''' CarenciaAtrasoCorrecao_Vrec follows the same null-check-then-fill sequence.
			''' </summary>
			Public ReadOnly Property CarenciaAtrasoCorrecao_Vrec() As WhereParameter 
				Get
					If _CarenciaAtrasoCorrecao_Vrec_W Is Nothing Then
						_CarenciaAtrasoCorrecao_Vrec_W = TearOff.CarenciaAtrasoCorrecao_Vrec
					End If
					Return _CarenciaAtrasoCorrecao_Vrec_W
				End Get
			End Property

			Public ReadOnly Property AntecipaCorrecao_Vrec() As WhereParameter 
				Get
					If _AntecipaCorrecao_Vrec_W Is Nothing Then
						_AntecipaCorrecao_Vrec_W = TearOff.AntecipaCorrecao_Vrec
					End If
					Return _AntecipaCorrecao_Vrec_W
				End Get
			End Property

			''' <summary>
			''' CobrarJurosRecPosChave_Vrec is filled on first read and cleared by the reset method.
			''' </summary>
			Public ReadOnly Property CobrarJurosRecPosChave_Vrec() As WhereParameter 
				Get
					If _CobrarJurosRecPosChave_Vrec_W Is Nothing Then
						_CobrarJurosRecPosChave_Vrec_W = TearOff.CobrarJurosRecPosChave_Vrec
					End If
					Return _CobrarJurosRecPosChave_Vrec_W
				End Get
			End Property

			''' <summary>
			''' DataIniContrato_Vrec and DataFimContrato_Vrec each have their own field, so filling
			''' one leaves the other Nothing.
			''' </summary>
			Public ReadOnly Property DataIniContrato_Vrec() As WhereParameter 
				Get
					If _DataIniContrato_Vrec_W Is Nothing Then
						_DataIniContrato_Vrec_W = TearOff.DataIniContrato_Vrec
					End If
					Return _DataIniContrato_Vrec_W
				End Get
			End Property

			Public ReadOnly Property DataFimContrato_Vrec() As WhereParameter 
				Get
					If _DataFimContrato_Vrec_W Is Nothing Then
						_DataFimContrato_Vrec_W = TearOff.DataFimContrato_Vrec
					End If
					Return _DataFimContrato_Vrec_W
				End Get
			End Property

			''' <summary>
			''' Only reading a property fills its cache; columns never read keep their field at
			''' Nothing and take nothing from TearOff.
			''' </summary>
			Public ReadOnly Property TipoFianca_vrec() As WhereParameter 
				Get
					If _TipoFianca_vrec_W Is Nothing Then
						_TipoFianca_vrec_W = TearOff.TipoFianca_vrec
					End If
					Return _TipoFianca_vrec_W
				End Get
			End Property

			''' <summary>
			''' Txt1Fianca_vrec, Txt2Fianca_vrec and Txt3Fianca_vrec are separate cached parameters
			''' with separate fields.
			''' </summary>
			Public ReadOnly Property Txt1Fianca_vrec() As WhereParameter 
				Get
					If _Txt1Fianca_vrec_W Is Nothing Then
						_Txt1Fianca_vrec_W = TearOff.Txt1Fianca_vrec
					End If
					Return _Txt1Fianca_vrec_W
				End Get
			End Property

			Public ReadOnly Property Txt2Fianca_vrec() As WhereParameter 
				Get
					If _Txt2Fianca_vrec_W Is Nothing Then
						_Txt2Fianca_vrec_W = TearOff.Txt2Fianca_vrec
					End If
					Return _Txt2Fianca_vrec_W
				End Get
			End Property

			Public ReadOnly Property Txt3Fianca_vrec() As WhereParameter 
				Get
					If _Txt3Fianca_vrec_W Is Nothing Then
						_Txt3Fianca_vrec_W = TearOff.Txt3Fianca_vrec
					End If
					Return _Txt3Fianca_vrec_W
				End Get
			End Property

			Public ReadOnly Property DataFianca_vrec() As WhereParameter 
				Get
					If _DataFianca_vrec_W Is Nothing Then
						_DataFianca_vrec_W = TearOff.DataFianca_vrec
					End If
					Return _DataFianca_vrec_W
				End Get
			End Property

			''' <summary>
			''' ValFianca_vrec: the same lazy fill from TearOff and return of the cached field.
			''' </summary>
			Public ReadOnly Property ValFianca_vrec() As WhereParameter 
				Get
					If _ValFianca_vrec_W Is Nothing Then
						_ValFianca_vrec_W = TearOff.ValFianca_vrec
					End If
					Return _ValFianca_vrec_W
				End Get
			End Property

			''' <summary>
			''' NomeSegIncendio_vrec is cached like the others and reset together with them.
			''' </summary>
			Public ReadOnly Property NomeSegIncendio_vrec() As WhereParameter 
				Get
					If _NomeSegIncendio_vrec_W Is Nothing Then
						_NomeSegIncendio_vrec_W = TearOff.NomeSegIncendio_vrec
					End If
					Return _NomeSegIncendio_vrec_W
				End Get
			End Property

			Public ReadOnly Property ApoliceSegIncendio_vrec() As WhereParameter 
				Get
					If _ApoliceSegIncendio_vrec_W Is Nothing Then
						_ApoliceSegIncendio_vrec_W = TearOff.ApoliceSegIncendio_vrec
					End If
					Return _ApoliceSegIncendio_vrec_W
				End Get
			End Property

			Public ReadOnly Property ValSegIncendio_vrec() As WhereParameter 
				Get
					If _ValSegIncendio_vrec_W Is Nothing Then
						_ValSegIncendio_vrec_W = TearOff.ValSegIncendio_vrec
					End If
					Return _ValSegIncendio_vrec_W
				End Get
			End Property

			Public ReadOnly Property DataVencSegIncendio_vrec() As WhereParameter 
				Get
					If _DataVencSegIncendio_vrec_W Is Nothing Then
						_DataVencSegIncendio_vrec_W = TearOff.DataVencSegIncendio_vrec
					End If
					Return _DataVencSegIncendio_vrec_W
				End Get
			End Property

			''' <summary>
			''' MultaFracionada_Vrec: first read fills _MultaFracionada_Vrec_W, later reads reuse
			''' it.
			''' </summary>
			Public ReadOnly Property MultaFracionada_Vrec() As WhereParameter 
				Get
					If _MultaFracionada_Vrec_W Is Nothing Then
						_MultaFracionada_Vrec_W = TearOff.MultaFracionada_Vrec
					End If
					Return _MultaFracionada_Vrec_W
				End Get
			End Property

			Public ReadOnly Property AntecipaJurosLinear_vrec() As WhereParameter 
				Get
					If _AntecipaJurosLinear_vrec_W Is Nothing Then
						_AntecipaJurosLinear_vrec_W = TearOff.AntecipaJurosLinear_vrec
					End If
					Return _AntecipaJurosLinear_vrec_W
				End Get
			End Property

			Public ReadOnly Property ValDescontoImposto_vrec() As WhereParameter 
				Get
					If _ValDescontoImposto_vrec_W Is Nothing Then
						_ValDescontoImposto_vrec_W = TearOff.ValDescontoImposto_vrec
					End If
					Return _ValDescontoImposto_vrec_W
				End Get
			End Property

			''' <summary>
			''' PeriodoMesReajuste_vrec follows the identical lazy pattern.
			''' </summary>
			Public ReadOnly Property PeriodoMesReajuste_vrec() As WhereParameter 
				Get
					If _PeriodoMesReajuste_vrec_W Is Nothing Then
						_PeriodoMesReajuste_vrec_W = TearOff.PeriodoMesReajuste_vrec
					End If
					Return _PeriodoMesReajuste_vrec_W
				End Get
			End Property

			''' <summary>
			''' HistLanc_vrec, HistLancRec_vrec and HistLancJurosCorrecao_vrec are independent
			''' fields, each filled from its own TearOff member.
			''' </summary>
			Public ReadOnly Property HistLanc_vrec() As WhereParameter 
				Get
					If _HistLanc_vrec_W Is Nothing Then
						_HistLanc_vrec_W = TearOff.HistLanc_vrec
					End If
					Return _HistLanc_vrec_W
				End Get
			End Property

			Public ReadOnly Property HistLancRec_vrec() As WhereParameter 
				Get
					If _HistLancRec_vrec_W Is Nothing Then
						_HistLancRec_vrec_W = TearOff.HistLancRec_vrec
					End If
					Return _HistLancRec_vrec_W
				End Get
			End Property

			Public ReadOnly Property HistLancJurosCorrecao_vrec() As WhereParameter 
				Get
					If _HistLancJurosCorrecao_vrec_W Is Nothing Then
						_HistLancJurosCorrecao_vrec_W = TearOff.HistLancJurosCorrecao_vrec
					End If
					Return _HistLancJurosCorrecao_vrec_W
				End Get
			End Property

			Public ReadOnly Property ZerarCorrecaoNegativa_vrec() As WhereParameter 
				Get
					If _ZerarCorrecaoNegativa_vrec_W Is Nothing Then
						_ZerarCorrecaoNegativa_vrec_W = TearOff.ZerarCorrecaoNegativa_vrec
					End If
					Return _ZerarCorrecaoNegativa_vrec_W
				End Get
			End Property

			Public ReadOnly Property JuroAtrasoMensal_vrec() As WhereParameter 
				Get
					If _JuroAtrasoMensal_vrec_W Is Nothing Then
						_JuroAtrasoMensal_vrec_W = TearOff.JuroAtrasoMensal_vrec
					End If
					Return _JuroAtrasoMensal_vrec_W
				End Get
			End Property

			Public ReadOnly Property CorrecaoCrescente_VRec() As WhereParameter 
				Get
					If _CorrecaoCrescente_VRec_W Is Nothing Then
						_CorrecaoCrescente_VRec_W = TearOff.CorrecaoCrescente_VRec
					End If
					Return _CorrecaoCrescente_VRec_W
				End Get
			End Property

			''' <summary>
			''' SPEDPisCofins_vrec keeps its mixed-case name both in the field and in the TearOff
			''' member it reads.
			''' </summary>
			Public ReadOnly Property SPEDPisCofins_vrec() As WhereParameter 
				Get
					If _SPEDPisCofins_vrec_W Is Nothing Then
						_SPEDPisCofins_vrec_W = TearOff.SPEDPisCofins_vrec
					End If
					Return _SPEDPisCofins_vrec_W
				End Get
			End Property

			Public ReadOnly Property CorrecaoAtrasoPerson_vrec() As WhereParameter 
				Get
					If _CorrecaoAtrasoPerson_vrec_W Is Nothing Then
						_CorrecaoAtrasoPerson_vrec_W = TearOff.CorrecaoAtrasoPerson_vrec
					End If
					Return _CorrecaoAtrasoPerson_vrec_W
				End Get
			End Property

			Public ReadOnly Property ContratoCEF_vrec() As WhereParameter 
				Get
					If _ContratoCEF_vrec_W Is Nothing Then
						_ContratoCEF_vrec_W = TearOff.ContratoCEF_vrec
					End If
					Return _ContratoCEF_vrec_W
				End Get
			End Property

			Public ReadOnly Property Atividade_vrec() As WhereParameter 
				Get
					If _Atividade_vrec_W Is Nothing Then
						_Atividade_vrec_W = TearOff.Atividade_vrec
					End If
					Return _Atividade_vrec_W
				End Get
			End Property

			''' <summary>
			''' ValProvisaoCurtoBaixa_vrec and the Cessao variants below each cache their own
			''' parameter.
			''' </summary>
			Public ReadOnly Property ValProvisaoCurtoBaixa_vrec() As WhereParameter 
				Get
					If _ValProvisaoCurtoBaixa_vrec_W Is Nothing Then
						_ValProvisaoCurtoBaixa_vrec_W = TearOff.ValProvisaoCurtoBaixa_vrec
					End If
					Return _ValProvisaoCurtoBaixa_vrec_W
				End Get
			End Property

			Public ReadOnly Property ValProvisaoLongoBaixa_vrec() As WhereParameter 
				Get
					If _ValProvisaoLongoBaixa_vrec_W Is Nothing Then
						_ValProvisaoLongoBaixa_vrec_W = TearOff.ValProvisaoLongoBaixa_vrec
					End If
					Return _ValProvisaoLongoBaixa_vrec_W
				End Get
			End Property

			Public ReadOnly Property ValProvisaoCurtoCessao_vrec() As WhereParameter 
				Get
					If _ValProvisaoCurtoCessao_vrec_W Is Nothing Then
						_ValProvisaoCurtoCessao_vrec_W = TearOff.ValProvisaoCurtoCessao_vrec
					End If
					Return _ValProvisaoCurtoCessao_vrec_W
				End Get
			End Property

			Public ReadOnly Property ValProvisaoLongoCessao_vrec() As WhereParameter 
				Get
					If _ValProvisaoLongoCessao_vrec_W Is Nothing Then
						_ValProvisaoLongoCessao_vrec_W = TearOff.ValProvisaoLongoCessao_vrec
					End If
					Return _ValProvisaoLongoCessao_vrec_W
				End Get
			End Property

			Public ReadOnly Property CapProvisaoCurtoBaixa_vrec() As WhereParameter 
				Get
					If _CapProvisaoCurtoBaixa_vrec_W Is Nothing Then
						_CapProvisaoCurtoBaixa_vrec_W = TearOff.CapProvisaoCurtoBaixa_vrec
					End If
					Return _CapProvisaoCurtoBaixa_vrec_W
				End Get
			End Property

			Public ReadOnly Property CapProvisaoLongoBaixa_vrec() As WhereParameter 
				Get
					If _CapProvisaoLongoBaixa_vrec_W Is Nothing Then
						_CapProvisaoLongoBaixa_vrec_W = TearOff.CapProvisaoLongoBaixa_vrec
					End If
					Return _CapProvisaoLongoBaixa_vrec_W
				End Get
			End Property

			''' <summary>
			''' HistLancBaixaProvisao_vrec is filled from TearOff once per reset.
			''' </summary>
			Public ReadOnly Property HistLancBaixaProvisao_vrec() As WhereParameter 
				Get
					If _HistLancBaixaProvisao_vrec_W Is Nothing Then
						_HistLancBaixaProvisao_vrec_W = TearOff.HistLancBaixaProvisao_vrec
					End If
					Return _HistLancBaixaProvisao_vrec_W
				End Get
			End Property

			Public ReadOnly Property Validador_vrec() As WhereParameter 
				Get
					If _Validador_vrec_W Is Nothing Then
						_Validador_vrec_W = TearOff.Validador_vrec
					End If
					Return _Validador_vrec_W
				End Get
			End Property

			''' <summary>
			''' JurosAnual_vrec and PeriodoMesJuros_vrec are separate cached columns.
			''' </summary>
			Public ReadOnly Property JurosAnual_vrec() As WhereParameter 
				Get
					If _JurosAnual_vrec_W Is Nothing Then
						_JurosAnual_vrec_W = TearOff.JurosAnual_vrec
					End If
					Return _JurosAnual_vrec_W
				End Get
			End Property

			Public ReadOnly Property PeriodoMesJuros_vrec() As WhereParameter 
				Get
					If _PeriodoMesJuros_vrec_W Is Nothing Then
						_PeriodoMesJuros_vrec_W = TearOff.PeriodoMesJuros_vrec
					End If
					Return _PeriodoMesJuros_vrec_W
				End Get
			End Property

			Public ReadOnly Property ValPrestServico_vrec() As WhereParameter 
				Get
					If _ValPrestServico_vrec_W Is Nothing Then
						_ValPrestServico_vrec_W = TearOff.ValPrestServico_vrec
					End If
					Return _ValPrestServico_vrec_W
				End Get
			End Property

			Public ReadOnly Property AnteciparCorrecaoProxPer_vrec() As WhereParameter 
				Get
					If _AnteciparCorrecaoProxPer_vrec_W Is Nothing Then
						_AnteciparCorrecaoProxPer_vrec_W = TearOff.AnteciparCorrecaoProxPer_vrec
					End If
					Return _AnteciparCorrecaoProxPer_vrec_W
				End Get
			End Property

			''' <summary>
			''' RET_vrec is read through the TearOff member spelled exactly RET_vrec.
			''' </summary>
			Public ReadOnly Property RET_vrec() As WhereParameter 
				Get
					If _RET_vrec_W Is Nothing Then
						_RET_vrec_W = TearOff.RET_vrec
					End If
					Return _RET_vrec_W
				End Get
			End Property

			Public ReadOnly Property NumRet_vrec() As WhereParameter 
				Get
					If _NumRet_vrec_W Is Nothing Then
						_NumRet_vrec_W = TearOff.NumRet_vrec
					End If
					Return _NumRet_vrec_W
				End Get
			End Property

			''' <summary>
			''' NumCsf_vrec: same check, fill and return sequence.
			''' </summary>
			Public ReadOnly Property NumCsf_vrec() As WhereParameter 
				Get
					If _NumCsf_vrec_W Is Nothing Then
						_NumCsf_vrec_W = TearOff.NumCsf_vrec
					End If
					Return _NumCsf_vrec_W
				End Get
			End Property

			''' <summary>
			''' The last cached property holds its parameter until WhereClauseReset, which clears
			''' this field as the final step of its clearing sequence.
			''' </summary>
			Public ReadOnly Property UtilizarDescUltimaParc_vrec() As WhereParameter 
				Get
					If _UtilizarDescUltimaParc_vrec_W Is Nothing Then
						_UtilizarDescUltimaParc_vrec_W = TearOff.UtilizarDescUltimaParc_vrec
					End If
					Return _UtilizarDescUltimaParc_vrec_W
				End Get
			End Property

	End Class
	#End Region	

End Class
