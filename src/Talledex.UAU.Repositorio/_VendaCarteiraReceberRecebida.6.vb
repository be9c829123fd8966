' Builds equality filters on this entity's columns for its query, and holds Field values for a set
' of those columns. WhereClause gives out one cached WhereParameter per column. The first read of
' a column property goes through TearOff, whose getter builds the parameter and registers it on
' the owning entity's Query under that entity's QuerySource. Later reads return the cached object,
' so the filter is not added a second time. WhereClauseReset clears every cache and flushes the
' query's where parameters, so reads after a reset register new parameters. MyFields is a plain
' holder whose properties get and set Field objects.
#Region "Namespaces"
Imports System
Imports System.Data.SqlClient

Imports UAUADODB

Imports Talledex.UAU.DAL
#End Region

Partial Public MustInherit Class _VendaCarteiraReceberRecebida
	Inherits SqlClientEntity

#Region "Where Clause"
    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class WhereClause

#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Partial Public class TearOffWhereParameter

			''' <summary>
			''' Stores the owning clause, which is the tear-off's only path to the entity and its
			''' Query, so every getter below needs it to be set.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Each read of this getter builds a new parameter and adds it to the query, so reading
			''' it twice adds two Id_vcr filters; the cached WhereClause.Id_vcr property is the
			''' route that registers only one.
			''' </summary>
			Public ReadOnly Property Id_vcr() As WhereParameter
				Get
					' The parameter starts with the Equal operand and the column's definition from
					' Parameters; the caller gets back the same object that is passed to
					' AddWhereParemeter.
					Dim where As WhereParameter = New WhereParameter("Id_vcr", Parameters.Id_vcr, WhereParameter.Operand.Equal)
					' Registration uses the entity's QuerySource, which ties the filter to this
					' entity's source in the query it builds.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Works like Id_vcr above: every read builds and registers another Equal parameter,
			''' this time for Idvc_vcr.
			''' </summary>
			Public ReadOnly Property Idvc_vcr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Idvc_vcr", Parameters.Idvc_vcr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Back-reference set once by the constructor and never changed, so one tear-off always
			''' serves one clause.
			''' </summary>
			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' Creates the tear-off on first use and then reuses it; WhereClauseReset does not clear
		''' _tearOff, so the same instance serves before and after a reset.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Caches the first parameter. Example: reading Id_vcr three times calls TearOff.Id_vcr
		''' once, so one filter is registered and the same object comes back all three times.
		''' </summary>
		Public ReadOnly Property Id_vcr() As WhereParameter 
			Get
				' Nothing means no parameter has been made for this column since construction or
				' the last WhereClauseReset.
				If _Id_vcr_W Is Nothing Then
					_Id_vcr_W = TearOff.Id_vcr
				End If
				Return _Id_vcr_W
			End Get
		End Property

		''' <summary>
		''' Same lazy pattern: only the first read after construction or reset reaches TearOff, and
		''' only that read adds a filter to the query.
		''' </summary>
		Public ReadOnly Property Idvc_vcr() As WhereParameter 
			Get
				If _Idvc_vcr_W Is Nothing Then
					_Idvc_vcr_W = TearOff.Idvc_vcr
				End If
				Return _Idvc_vcr_W
			End Get
		End Property

		''' <summary>
		''' Goes through the tear-off's Excluida_vcr member the first time and returns the stored
		''' parameter after that.
		''' </summary>
		Public ReadOnly Property Excluida_vcr() As WhereParameter 
			Get
				If _Excluida_vcr_W Is Nothing Then
					_Excluida_vcr_W = TearOff.Excluida_vcr
				End If
				Return _Excluida_vcr_W
			End Get
		End Property

		''' <summary>
		''' Each column property has its own cache field, so filters on different columns do not
		''' share or replace each other.
		''' </summary>
		Public ReadOnly Property Empresa_vcr() As WhereParameter 
			Get
				If _Empresa_vcr_W Is Nothing Then
					_Empresa_vcr_W = TearOff.Empresa_vcr
				End If
				Return _Empresa_vcr_W
			End Get
		End Property

		Public ReadOnly Property Obra_vcr() As WhereParameter 
			Get
				If _Obra_vcr_W Is Nothing Then
					_Obra_vcr_W = TearOff.Obra_vcr
				End If
				Return _Obra_vcr_W
			End Get
		End Property

		Public ReadOnly Property NumVend_vcr() As WhereParameter 
			Get
				If _NumVend_vcr_W Is Nothing Then
					_NumVend_vcr_W = TearOff.NumVend_vcr
				End If
				Return _NumVend_vcr_W
			End Get
		End Property

		''' <summary>
		''' As with the other columns, setting a value or operand on the returned object changes the
		''' one cached instance, not a fresh copy.
		''' </summary>
		Public ReadOnly Property Tipo_vcr() As WhereParameter 
			Get
				If _Tipo_vcr_W Is Nothing Then
					_Tipo_vcr_W = TearOff.Tipo_vcr
				End If
				Return _Tipo_vcr_W
			End Get
		End Property

		Public ReadOnly Property NumParc_vcr() As WhereParameter 
			Get
				If _NumParc_vcr_W Is Nothing Then
					_NumParc_vcr_W = TearOff.NumParc_vcr
				End If
				Return _NumParc_vcr_W
			End Get
		End Property

		Public ReadOnly Property NumParcGer_vcr() As WhereParameter 
			Get
				If _NumParcGer_vcr_W Is Nothing Then
					_NumParcGer_vcr_W = TearOff.NumParcGer_vcr
				End If
				Return _NumParcGer_vcr_W
			End Get
		End Property

		''' <summary>
		''' Repeated reads within one query build return the same parameter, so code that reads this
		''' property in several places does not add duplicate filters.
		''' </summary>
		Public ReadOnly Property DataContabil_vcr() As WhereParameter 
			Get
				If _DataContabil_vcr_W Is Nothing Then
					_DataContabil_vcr_W = TearOff.DataContabil_vcr
				End If
				Return _DataContabil_vcr_W
			End Get
		End Property

		Public ReadOnly Property DataEstorno_vcr() As WhereParameter 
			Get
				If _DataEstorno_vcr_W Is Nothing Then
					_DataEstorno_vcr_W = TearOff.DataEstorno_vcr
				End If
				Return _DataEstorno_vcr_W
			End Get
		End Property

		Public ReadOnly Property Cap_vcr() As WhereParameter 
			Get
				If _Cap_vcr_W Is Nothing Then
					_Cap_vcr_W = TearOff.Cap_vcr
				End If
				Return _Cap_vcr_W
			End Get
		End Property

		Public ReadOnly Property PadraoCobrancaOriginal_vcr() As WhereParameter 
			Get
				If _PadraoCobrancaOriginal_vcr_W Is Nothing Then
					_PadraoCobrancaOriginal_vcr_W = TearOff.PadraoCobrancaOriginal_vcr
				End If
				Return _PadraoCobrancaOriginal_vcr_W
			End Get
		End Property

		''' <summary>
		''' First read registers the filter through TearOff; the cache keeps later reads from adding
		''' it again.
		''' </summary>
		Public ReadOnly Property UsrCad_vcr() As WhereParameter 
			Get
				If _UsrCad_vcr_W Is Nothing Then
					_UsrCad_vcr_W = TearOff.UsrCad_vcr
				End If
				Return _UsrCad_vcr_W
			End Get
		End Property

		Public ReadOnly Property DataCad_vcr() As WhereParameter 
			Get
				If _DataCad_vcr_W Is Nothing Then
					_DataCad_vcr_W = TearOff.DataCad_vcr
				End If
				Return _DataCad_vcr_W
			End Get
		End Property

		Public ReadOnly Property UsrExclusao_vcr() As WhereParameter 
			Get
				If _UsrExclusao_vcr_W Is Nothing Then
					_UsrExclusao_vcr_W = TearOff.UsrExclusao_vcr
				End If
				Return _UsrExclusao_vcr_W
			End Get
		End Property

		Public ReadOnly Property TipoExclusao_vcr() As WhereParameter 
			Get
				If _TipoExclusao_vcr_W Is Nothing Then
					_TipoExclusao_vcr_W = TearOff.TipoExclusao_vcr
				End If
				Return _TipoExclusao_vcr_W
			End Get
		End Property

		''' <summary>
		''' Same lazy caching as the columns above; the parameter is made only when this property is
		''' first read.
		''' </summary>
		Public ReadOnly Property Valor_vcr() As WhereParameter 
			Get
				If _Valor_vcr_W Is Nothing Then
					_Valor_vcr_W = TearOff.Valor_vcr
				End If
				Return _Valor_vcr_W
			End Get
		End Property

		Public ReadOnly Property ValorPrincipalPrice_vcr() As WhereParameter 
			Get
				If _ValorPrincipalPrice_vcr_W Is Nothing Then
					_ValorPrincipalPrice_vcr_W = TearOff.ValorPrincipalPrice_vcr
				End If
				Return _ValorPrincipalPrice_vcr_W
			End Get
		End Property

		Public ReadOnly Property CapJuros_vcr() As WhereParameter 
			Get
				If _CapJuros_vcr_W Is Nothing Then
					_CapJuros_vcr_W = TearOff.CapJuros_vcr
				End If
				Return _CapJuros_vcr_W
			End Get
		End Property

		Public ReadOnly Property VlJurosParc_vcr() As WhereParameter 
			Get
				If _VlJurosParc_vcr_W Is Nothing Then
					_VlJurosParc_vcr_W = TearOff.VlJurosParc_vcr
				End If
				Return _VlJurosParc_vcr_W
			End Get
		End Property

		Public ReadOnly Property ValorJurosPrice_vcr() As WhereParameter 
			Get
				If _ValorJurosPrice_vcr_W Is Nothing Then
					_ValorJurosPrice_vcr_W = TearOff.ValorJurosPrice_vcr
				End If
				Return _ValorJurosPrice_vcr_W
			End Get
		End Property

		Public ReadOnly Property VlJurosParcEmb_vcr() As WhereParameter 
			Get
				If _VlJurosParcEmb_vcr_W Is Nothing Then
					_VlJurosParcEmb_vcr_W = TearOff.VlJurosParcEmb_vcr
				End If
				Return _VlJurosParcEmb_vcr_W
			End Get
		End Property

		''' <summary>
		''' Reading a property adds it to the query even if no value is set on it afterwards, so
		''' read only the columns that are meant to filter.
		''' </summary>
		Public ReadOnly Property CapCorrecao_vcr() As WhereParameter 
			Get
				If _CapCorrecao_vcr_W Is Nothing Then
					_CapCorrecao_vcr_W = TearOff.CapCorrecao_vcr
				End If
				Return _CapCorrecao_vcr_W
			End Get
		End Property

		Public ReadOnly Property VlCorrecao_vcr() As WhereParameter 
			Get
				If _VlCorrecao_vcr_W Is Nothing Then
					_VlCorrecao_vcr_W = TearOff.VlCorrecao_vcr
				End If
				Return _VlCorrecao_vcr_W
			End Get
		End Property

		Public ReadOnly Property VlCorrecaoEmb_vcr() As WhereParameter 
			Get
				If _VlCorrecaoEmb_vcr_W Is Nothing Then
					_VlCorrecaoEmb_vcr_W = TearOff.VlCorrecaoEmb_vcr
				End If
				Return _VlCorrecaoEmb_vcr_W
			End Get
		End Property

		Public ReadOnly Property CapMulta_vcr() As WhereParameter 
			Get
				If _CapMulta_vcr_W Is Nothing Then
					_CapMulta_vcr_W = TearOff.CapMulta_vcr
				End If
				Return _CapMulta_vcr_W
			End Get
		End Property

		''' <summary>
		''' Cached the same way; a reset is the only thing that makes the next read register a new
		''' parameter.
		''' </summary>
		Public ReadOnly Property VlMulta_vcr() As WhereParameter 
			Get
				If _VlMulta_vcr_W Is Nothing Then
					_VlMulta_vcr_W = TearOff.VlMulta_vcr
				End If
				Return _VlMulta_vcr_W
			End Get
		End Property

		Public ReadOnly Property CapJurosAtr_vcr() As WhereParameter 
			Get
				If _CapJurosAtr_vcr_W Is Nothing Then
					_CapJurosAtr_vcr_W = TearOff.CapJurosAtr_vcr
				End If
				Return _CapJurosAtr_vcr_W
			End Get
		End Property

		Public ReadOnly Property VlJuros_vcr() As WhereParameter 
			Get
				If _VlJuros_vcr_W Is Nothing Then
					_VlJuros_vcr_W = TearOff.VlJuros_vcr
				End If
				Return _VlJuros_vcr_W
			End Get
		End Property

		Public ReadOnly Property CapCorrecaoAtr_vcr() As WhereParameter 
			Get
				If _CapCorrecaoAtr_vcr_W Is Nothing Then
					_CapCorrecaoAtr_vcr_W = TearOff.CapCorrecaoAtr_vcr
				End If
				Return _CapCorrecaoAtr_vcr_W
			End Get
		End Property

		Public ReadOnly Property VlCorrecaoAtr_vcr() As WhereParameter 
			Get
				If _VlCorrecaoAtr_vcr_W Is Nothing Then
					_VlCorrecaoAtr_vcr_W = TearOff.VlCorrecaoAtr_vcr
				End If
				Return _VlCorrecaoAtr_vcr_W
			End Get
		End Property

		Public ReadOnly Property CapDescontoAntec_vcr() As WhereParameter 
			Get
				If _CapDescontoAntec_vcr_W Is Nothing Then
					_CapDescontoAntec_vcr_W = TearOff.CapDescontoAntec_vcr
				End If
				Return _CapDescontoAntec_vcr_W
			End Get
		End Property

		Public ReadOnly Property VlrDescAdiant_vcr() As WhereParameter 
			Get
				If _VlrDescAdiant_vcr_W Is Nothing Then
					_VlrDescAdiant_vcr_W = TearOff.VlrDescAdiant_vcr
				End If
				Return _VlrDescAdiant_vcr_W
			End Get
		End Property

		Public ReadOnly Property CapTaxaBol_vcr() As WhereParameter 
			Get
				If _CapTaxaBol_vcr_W Is Nothing Then
					_CapTaxaBol_vcr_W = TearOff.CapTaxaBol_vcr
				End If
				Return _CapTaxaBol_vcr_W
			End Get
		End Property

		''' <summary>
		''' Follows the pattern above: TearOff on the first read, the cached object on every later
		''' read.
		''' </summary>
		Public ReadOnly Property VlTaxaBol_vcr() As WhereParameter 
			Get
				If _VlTaxaBol_vcr_W Is Nothing Then
					_VlTaxaBol_vcr_W = TearOff.VlTaxaBol_vcr
				End If
				Return _VlTaxaBol_vcr_W
			End Get
		End Property

		Public ReadOnly Property CapDescontoCusta_vcr() As WhereParameter 
			Get
				If _CapDescontoCusta_vcr_W Is Nothing Then
					_CapDescontoCusta_vcr_W = TearOff.CapDescontoCusta_vcr
				End If
				Return _CapDescontoCusta_vcr_W
			End Get
		End Property

		Public ReadOnly Property ValDescontoCusta_vcr() As WhereParameter 
			Get
				If _ValDescontoCusta_vcr_W Is Nothing Then
					_ValDescontoCusta_vcr_W = TearOff.ValDescontoCusta_vcr
				End If
				Return _ValDescontoCusta_vcr_W
			End Get
		End Property

		Public ReadOnly Property ValDescontoImposto_vcr() As WhereParameter 
			Get
				If _ValDescontoImposto_vcr_W Is Nothing Then
					_ValDescontoImposto_vcr_W = TearOff.ValDescontoImposto_vcr
				End If
				Return _ValDescontoImposto_vcr_W
			End Get
		End Property

		Public ReadOnly Property CapRepasse_vcr() As WhereParameter 
			Get
				If _CapRepasse_vcr_W Is Nothing Then
					_CapRepasse_vcr_W = TearOff.CapRepasse_vcr
				End If
				Return _CapRepasse_vcr_W
			End Get
		End Property

		''' <summary>
		''' Same cached pattern; nothing in this getter checks the column's value or type.
		''' </summary>
		Public ReadOnly Property CapAcrescimo_vcr() As WhereParameter 
			Get
				If _CapAcrescimo_vcr_W Is Nothing Then
					_CapAcrescimo_vcr_W = TearOff.CapAcrescimo_vcr
				End If
				Return _CapAcrescimo_vcr_W
			End Get
		End Property

		Public ReadOnly Property CapDesconto_vcr() As WhereParameter 
			Get
				If _CapDesconto_vcr_W Is Nothing Then
					_CapDesconto_vcr_W = TearOff.CapDesconto_vcr
				End If
				Return _CapDesconto_vcr_W
			End Get
		End Property

		Public ReadOnly Property CapDescontoCondicional_vcr() As WhereParameter 
			Get
				If _CapDescontoCondicional_vcr_W Is Nothing Then
					_CapDescontoCondicional_vcr_W = TearOff.CapDescontoCondicional_vcr
				End If
				Return _CapDescontoCondicional_vcr_W
			End Get
		End Property

		Public ReadOnly Property Data_vcr() As WhereParameter 
			Get
				If _Data_vcr_W Is Nothing Then
					_Data_vcr_W = TearOff.Data_vcr
				End If
				Return _Data_vcr_W
			End Get
		End Property

		''' <summary>
		''' Last column property; like the others, it registers its filter only on the first read
		''' since construction or reset.
		''' </summary>
		Public ReadOnly Property StatusEnvioParcelaFidc_vcr() As WhereParameter 
			Get
				If _StatusEnvioParcelaFidc_vcr_W Is Nothing Then
					_StatusEnvioParcelaFidc_vcr_W = TearOff.StatusEnvioParcelaFidc_vcr
				End If
				Return _StatusEnvioParcelaFidc_vcr_W
			End Get
		End Property

		''' <summary>
		''' Returns the clause to its starting state so a new set of filters can be built on the
		''' same entity.
		''' </summary>
		Public Sub WhereClauseReset()

			' Clearing the caches is what lets the next read of a property go through TearOff
			' again; without it the old objects would come back after the flush and no new
			' registration would happen.
			_Id_vcr_W = Nothing
			_Idvc_vcr_W = Nothing
			_Excluida_vcr_W = Nothing
			_Empresa_vcr_W = Nothing
			_Obra_vcr_W = Nothing
			_NumVend_vcr_W = Nothing
			_Tipo_vcr_W = Nothing
			_NumParc_vcr_W = Nothing
			_NumParcGer_vcr_W = Nothing
			_DataContabil_vcr_W = Nothing
			_DataEstorno_vcr_W = Nothing
			_Cap_vcr_W = Nothing
			_PadraoCobrancaOriginal_vcr_W = Nothing
			_UsrCad_vcr_W = Nothing
			_DataCad_vcr_W = Nothing
			_UsrExclusao_vcr_W = Nothing
			_TipoExclusao_vcr_W = Nothing
			_Valor_vcr_W = Nothing
			_ValorPrincipalPrice_vcr_W = Nothing
			_CapJuros_vcr_W = Nothing
			_VlJurosParc_vcr_W = Nothing
			_ValorJurosPrice_vcr_W = Nothing
			_VlJurosParcEmb_vcr_W = Nothing
			_CapCorrecao_vcr_W = Nothing
			_VlCorrecao_vcr_W = Nothing
			_VlCorrecaoEmb_vcr_W = Nothing
			_CapMulta_vcr_W = Nothing
			_VlMulta_vcr_W = Nothing
			_CapJurosAtr_vcr_W = Nothing
			_VlJuros_vcr_W = Nothing
			_CapCorrecaoAtr_vcr_W = Nothing
			_VlCorrecaoAtr_vcr_W = Nothing
			_CapDescontoAntec_vcr_W = Nothing
			_VlrDescAdiant_vcr_W = Nothing
			_CapTaxaBol_vcr_W = Nothing
			_VlTaxaBol_vcr_W = Nothing
			_CapDescontoCusta_vcr_W = Nothing
			_ValDescontoCusta_vcr_W = Nothing
			_ValDescontoImposto_vcr_W = Nothing
			_CapRepasse_vcr_W = Nothing
			_CapAcrescimo_vcr_W = Nothing
			_CapDesconto_vcr_W = Nothing
			_CapDescontoCondicional_vcr_W = Nothing
			_Data_vcr_W = Nothing
			_StatusEnvioParcelaFidc_vcr_W = Nothing
			' Flushes the where parameters held on the entity's Query, which also covers
			' parameters added directly through TearOff rather than through the cached properties.
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' Per-column caches, all Nothing at start; each one is filled by its property and cleared
		''' by WhereClauseReset.
		''' </summary>
		Private _Id_vcr_W As WhereParameter = Nothing
		Private _Idvc_vcr_W As WhereParameter = Nothing
		Private _Excluida_vcr_W As WhereParameter = Nothing
		Private _Empresa_vcr_W As WhereParameter = Nothing
		Private _Obra_vcr_W As WhereParameter = Nothing
		Private _NumVend_vcr_W As WhereParameter = Nothing
		Private _Tipo_vcr_W As WhereParameter = Nothing
		Private _NumParc_vcr_W As WhereParameter = Nothing
		Private _NumParcGer_vcr_W As WhereParameter = Nothing
		Private _DataContabil_vcr_W As WhereParameter = Nothing
		Private _DataEstorno_vcr_W As WhereParameter = Nothing
		Private _Cap_vcr_W As WhereParameter = Nothing
		Private _PadraoCobrancaOriginal_vcr_W As WhereParameter = Nothing
		Private _UsrCad_vcr_W As WhereParameter = Nothing
		Private _DataCad_vcr_W As WhereParameter = Nothing
		Private _UsrExclusao_vcr_W As WhereParameter = Nothing
		Private _TipoExclusao_vcr_W As WhereParameter = Nothing
		Private _Valor_vcr_W As WhereParameter = Nothing
		Private _ValorPrincipalPrice_vcr_W As WhereParameter = Nothing
		Private _CapJuros_vcr_W As WhereParameter = Nothing
		Private _VlJurosParc_vcr_W As WhereParameter = Nothing
		Private _ValorJurosPrice_vcr_W As WhereParameter = Nothing
		Private _VlJurosParcEmb_vcr_W As WhereParameter = Nothing
		Private _CapCorrecao_vcr_W As WhereParameter = Nothing
		Private _VlCorrecao_vcr_W As WhereParameter = Nothing
		Private _VlCorrecaoEmb_vcr_W As WhereParameter = Nothing
		Private _CapMulta_vcr_W As WhereParameter = Nothing
		Private _VlMulta_vcr_W As WhereParameter = Nothing
		Private _CapJurosAtr_vcr_W As WhereParameter = Nothing
		Private _VlJuros_vcr_W As WhereParameter = Nothing
		Private _CapCorrecaoAtr_vcr_W As WhereParameter = Nothing
		Private _VlCorrecaoAtr_vcr_W As WhereParameter = Nothing
		Private _CapDescontoAntec_vcr_W As WhereParameter = Nothing
		Private _VlrDescAdiant_vcr_W As WhereParameter = Nothing
		Private _CapTaxaBol_vcr_W As WhereParameter = Nothing
		Private _VlTaxaBol_vcr_W As WhereParameter = Nothing
		Private _CapDescontoCusta_vcr_W As WhereParameter = Nothing
		Private _ValDescontoCusta_vcr_W As WhereParameter = Nothing
		Private _ValDescontoImposto_vcr_W As WhereParameter = Nothing
		Private _CapRepasse_vcr_W As WhereParameter = Nothing
		Private _CapAcrescimo_vcr_W As WhereParameter = Nothing
		Private _CapDesconto_vcr_W As WhereParameter = Nothing
		Private _CapDescontoCondicional_vcr_W As WhereParameter = Nothing
		Private _Data_vcr_W As WhereParameter = Nothing
		Private _StatusEnvioParcelaFidc_vcr_W As WhereParameter = Nothing

	''' <summary>
	''' Takes the entity whose Query and QuerySource receive every parameter; no tear-off or
	''' parameter is built until a property is first read.
	''' </summary>
	Public Sub New(ByVal entity As BusinessEntity)
		Me._entity = entity
	End Sub
	
	''' <summary>
	''' Shared by the tear-off through its clause reference, so all registrations from this clause
	''' go to the same entity.
	''' </summary>
	Private _entity As BusinessEntity
	''' <summary>
	''' Built lazily by the TearOff property; kept for the clause's lifetime.
	''' </summary>
	Private _tearOff As TearOffWhereParameter
End Class


#End Region	

#Region "Fields"
	Partial Private Class MyFields

		''' <summary>
		''' MyFields properties are plain storage: the getter returns the stored Field and the
		''' setter replaces it without any check, so Nothing can be stored and read back.
		''' </summary>
		Public Property ValorJurosPrice_vcr() As Field
			Get
				Return _ValorJurosPrice_vcr
			End Get
			Set(ByVal value As Field)
				_ValorJurosPrice_vcr = value
			End Set
		End Property

		Public Property VlJurosParcEmb_vcr() As Field
			Get
				Return _VlJurosParcEmb_vcr
			End Get
			Set(ByVal value As Field)
				_VlJurosParcEmb_vcr = value
			End Set
		End Property

		Public Property CapCorrecao_vcr() As Field
			Get
				Return _CapCorrecao_vcr
			End Get
			Set(ByVal value As Field)
				_CapCorrecao_vcr = value
			End Set
		End Property

		Public Property VlCorrecao_vcr() As Field
			Get
				Return _VlCorrecao_vcr
			End Get
			Set(ByVal value As Field)
				_VlCorrecao_vcr = value
			End Set
		End Property

		Public Property VlCorrecaoEmb_vcr() As Field
			Get
				Return _VlCorrecaoEmb_vcr
			End Get
			Set(ByVal value As Field)
				_VlCorrecaoEmb_vcr = value
			End Set
		End Property

		''' <summary>
		''' Same plain get and set; nothing ties this Field to the matching WhereClause parameter.
		''' </summary>
		Public Property CapMulta_vcr() As Field
			Get
				Return _CapMulta_vcr
			End Get
			Set(ByVal value As Field)
				_CapMulta_vcr = value
			End Set
		End Property

		Public Property VlMulta_vcr() As Field
			Get
				Return _VlMulta_vcr
			End Get
			Set(ByVal value As Field)
				_VlMulta_vcr = value
			End Set
		End Property

		Public Property CapJurosAtr_vcr() As Field
			Get
				Return _CapJurosAtr_vcr
			End Get
			Set(ByVal value As Field)
				_CapJurosAtr_vcr = value
			End Set
		End Property

		Public Property VlJuros_vcr() As Field
			Get
				Return _VlJuros_vcr
			End Get
			Set(ByVal value As Field)
				_VlJuros_vcr = value
			End Set
		End Property

		Public Property CapCorrecaoAtr_vcr() As Field
			Get
				Return _CapCorrecaoAtr_vcr
			End Get
			Set(ByVal value As Field)
				_CapCorrecaoAtr_vcr = value
			End Set
		End Property

		Public Property VlCorrecaoAtr_vcr() As Field
			Get
				Return _VlCorrecaoAtr_vcr
			End Get
			Set(ByVal value As Field)
				_VlCorrecaoAtr_vcr = value
			End Set
		End Property

		Public Property CapDescontoAntec_vcr() As Field
			Get
				Return _CapDescontoAntec_vcr
			End Get
			Set(ByVal value As Field)
				_CapDescontoAntec_vcr = value
			End Set
		End Property

		''' <summary>
		''' Stores whatever Field is assigned; no copy is made in the setter.
		''' </summary>
		Public Property VlrDescAdiant_vcr() As Field
			Get
				Return _VlrDescAdiant_vcr
			End Get
			Set(ByVal value As Field)
				_VlrDescAdiant_vcr = value
			End Set
		End Property

		Public Property CapTaxaBol_vcr() As Field
			Get
				Return _CapTaxaBol_vcr
			End Get
			Set(ByVal value As Field)
				_CapTaxaBol_vcr = value
			End Set
		End Property

		Public Property VlTaxaBol_vcr() As Field
			Get
				Return _VlTaxaBol_vcr
			End Get
			Set(ByVal value As Field)
				_VlTaxaBol_vcr = value
			End Set
		End Property

		Public Property CapDescontoCusta_vcr() As Field
			Get
				Return _CapDescontoCusta_vcr
			End Get
			Set(ByVal value As Field)
				_CapDescontoCusta_vcr = value
			End Set
		End Property

		Public Property ValDescontoCusta_vcr() As Field
			Get
				Return _ValDescontoCusta_vcr
			End Get
			Set(ByVal value As Field)
				_ValDescontoCusta_vcr = value
			End Set
		End Property

		''' <summary>
		''' Plain storage like the other MyFields properties.
		''' </summary>
		Public Property ValDescontoImposto_vcr() As Field
			Get
				Return _ValDescontoImposto_vcr
			End Get
			Set(ByVal value As Field)
				_ValDescontoImposto_vcr = value
			End Set
		End Property

		Public Property CapRepasse_vcr() As Field
			Get
				Return _CapRepasse_vcr
			End Get
			Set(ByVal value As Field)
				_CapRepasse_vcr = value
			End Set
		End Property

		Public Property CapAcrescimo_vcr() As Field
			Get
				Return _CapAcrescimo_vcr
			End Get
			Set(ByVal value As Field)
				_CapAcrescimo_vcr = value
			End Set
		End Property

		Public Property CapDesconto_vcr() As Field
			Get
				Return _CapDesconto_vcr
			End Get
			Set(ByVal value As Field)
				_CapDesconto_vcr = value
			End Set
		End Property

		Public Property CapDescontoCondicional_vcr() As Field
			Get
				Return _CapDescontoCondicional_vcr
			End Get
			Set(ByVal value As Field)
				_CapDescontoCondicional_vcr = value
			End Set
		End Property

		Public Property Data_vcr() As Field
			Get
				Return _Data_vcr
			End Get
			Set(ByVal value As Field)
				_Data_vcr = value
			End Set
		End Property

		''' <summary>
		''' Last MyFields property; holds the Field assigned to it until it is replaced.
		''' </summary>
		Public Property StatusEnvioParcelaFidc_vcr() As Field
			Get
				Return _StatusEnvioParcelaFidc_vcr
			End Get
			Set(ByVal value As Field)
				_StatusEnvioParcelaFidc_vcr = value
			End Set
		End Property
	End Class
#End Region	

End Class
