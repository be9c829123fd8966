' Builds parts of the dynamic query for one entity: aggregate entries on its query, and join
' conditions on a JoinParameter. Aggregate tear-off properties create and register a new entry on
' every read. Join conditions pass through three layers. A JoinClause column property caches what
' its TearOffJoinParameter returns, and that tear-off looks up or adds an entry in the
' JoinParameter's JoinConditions dictionary, which AddJoinCondition also reads and writes. Because
' all of them share that one dictionary, ClearJoinConditions must empty it and also reset the
' cached fields, or the properties would go on returning conditions that are no longer registered.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _VendaCarteiraReceberRecebida
	Inherits SqlClientEntity

#Region "Aggregate Clause"
	Partial Public Class AggregateClause

		Partial Public Class TearOffAggregateParameter

			''' <summary>
			''' Each property here builds a new AggregateParameter on every read and registers it
			''' with the owning entity's query. Nothing is cached, so two reads of the same property
			''' add two aggregate entries.
			''' </summary>
			Public ReadOnly Property Data_vcr() As AggregateParameter
				Get
					' Example: reading Data_vcr three times while building one query leaves three
					' Data_vcr aggregates on it, so read it once and keep the returned object if
					' one is wanted.
					Dim where As AggregateParameter = New AggregateParameter("Data_vcr", Parameters.Data_vcr)
					' Registration happens on the read itself, so merely reading the property adds
					' an aggregate to the query, even if the returned object is never used.
					Me._clause._entity.Query.AddAggregateParameter(where)
					' The object is returned after registration, so the entry is already on the
					' query when the caller receives it.
					Return where
				End Get
			End Property

			''' <summary>
			''' Same pattern as Data_vcr: no caching, and one new aggregate entry per read.
			''' </summary>
			Public ReadOnly Property StatusEnvioParcelaFidc_vcr() As AggregateParameter
				Get
					' The string literal and the Parameters member name the same column but are
					' written separately, so a rename must change both.
					Dim where As AggregateParameter = New AggregateParameter("StatusEnvioParcelaFidc_vcr", Parameters.StatusEnvioParcelaFidc_vcr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

		End Class
	End Class


#End Region	

#Region "JoinClause"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Partial Public Class JoinClause

		''' <summary>
		''' Each column property caches the condition from its first read in its own field, so later
		''' reads return that same object without consulting the dictionary. The TearOff lookup
		''' behind the first read also reuses an existing entry. So a condition already registered
		''' under the same key, through TearOff or AddJoinCondition, is the one that gets cached.
		''' </summary>
		Public ReadOnly Property Id_vcr() As JoinCondition
			Get
				' Nothing marks a column not yet read, or one reset by ClearJoinConditions; the
				' tear-off is consulted only in that case.
				If Me._Id_vcr_J Is Nothing then
					' Example: if AddJoinCondition was called earlier with FromJoinClause Nothing
					' and a parameter named "@Id_vcr", the key is "Id_vcr", so the tear-off
					' returns that condition and this field caches it, operand included.
					Me._Id_vcr_J = Me.TearOff.Id_vcr
				End If
				Return Me._Id_vcr_J
			End Get
		End Property

		''' <summary>
		''' A condition registered under a bracketed alias key such as "[v].[Idvc_vcr]" has a
		''' different key, so it is neither returned nor cached here; the tear-off adds a separate
		''' bare-key entry.
		''' </summary>
		Public ReadOnly Property Idvc_vcr() As JoinCondition
			Get
				If Me._Idvc_vcr_J Is Nothing then
					Me._Idvc_vcr_J = Me.TearOff.Idvc_vcr
				End If
				Return Me._Idvc_vcr_J
			End Get
		End Property

		Public ReadOnly Property Excluida_vcr() As JoinCondition
			Get
				If Me._Excluida_vcr_J Is Nothing then
					Me._Excluida_vcr_J = Me.TearOff.Excluida_vcr
				End If
				Return Me._Excluida_vcr_J
			End Get
		End Property

		Public ReadOnly Property Empresa_vcr() As JoinCondition
			Get
				If Me._Empresa_vcr_J Is Nothing then
					Me._Empresa_vcr_J = Me.TearOff.Empresa_vcr
				End If
				Return Me._Empresa_vcr_J
			End Get
		End Property

		Public ReadOnly Property Obra_vcr() As JoinCondition
			Get
				If Me._Obra_vcr_J Is Nothing then
					Me._Obra_vcr_J = Me.TearOff.Obra_vcr
				End If
				Return Me._Obra_vcr_J
			End Get
		End Property

		Public ReadOnly Property NumVend_vcr() As JoinCondition
			Get
				If Me._NumVend_vcr_J Is Nothing then
					Me._NumVend_vcr_J = Me.TearOff.NumVend_vcr
				End If
				Return Me._NumVend_vcr_J
			End Get
		End Property

		Public ReadOnly Property Tipo_vcr() As JoinCondition
			Get
				' The cache belongs to this instance only. Another JoinClause built on the same
				' JoinParameter has its own fields, but its first read reaches the same dictionary
				' entry.
				If Me._Tipo_vcr_J Is Nothing then
					Me._Tipo_vcr_J = Me.TearOff.Tipo_vcr
				End If
				Return Me._Tipo_vcr_J
			End Get
		End Property

		Public ReadOnly Property NumParc_vcr() As JoinCondition
			Get
				If Me._NumParc_vcr_J Is Nothing then
					Me._NumParc_vcr_J = Me.TearOff.NumParc_vcr
				End If
				Return Me._NumParc_vcr_J
			End Get
		End Property

		Public ReadOnly Property NumParcGer_vcr() As JoinCondition
			Get
				If Me._NumParcGer_vcr_J Is Nothing then
					Me._NumParcGer_vcr_J = Me.TearOff.NumParcGer_vcr
				End If
				Return Me._NumParcGer_vcr_J
			End Get
		End Property

		Public ReadOnly Property DataContabil_vcr() As JoinCondition
			Get
				If Me._DataContabil_vcr_J Is Nothing then
					Me._DataContabil_vcr_J = Me.TearOff.DataContabil_vcr
				End If
				Return Me._DataContabil_vcr_J
			End Get
		End Property

		Public ReadOnly Property DataEstorno_vcr() As JoinCondition
			Get
				' Reading the property is enough to register a condition, because the tear-off
				' adds one when the key is absent. Don't read it just to check whether a join on
				' this column exists.
				If Me._DataEstorno_vcr_J Is Nothing then
					Me._DataEstorno_vcr_J = Me.TearOff.DataEstorno_vcr
				End If
				Return Me._DataEstorno_vcr_J
			End Get
		End Property

		Public ReadOnly Property Cap_vcr() As JoinCondition
			Get
				If Me._Cap_vcr_J Is Nothing then
					Me._Cap_vcr_J = Me.TearOff.Cap_vcr
				End If
				Return Me._Cap_vcr_J
			End Get
		End Property

		Public ReadOnly Property PadraoCobrancaOriginal_vcr() As JoinCondition
			Get
				If Me._PadraoCobrancaOriginal_vcr_J Is Nothing then
					Me._PadraoCobrancaOriginal_vcr_J = Me.TearOff.PadraoCobrancaOriginal_vcr
				End If
				Return Me._PadraoCobrancaOriginal_vcr_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_vcr() As JoinCondition
			Get
				If Me._UsrCad_vcr_J Is Nothing then
					Me._UsrCad_vcr_J = Me.TearOff.UsrCad_vcr
				End If
				Return Me._UsrCad_vcr_J
			End Get
		End Property

		Public ReadOnly Property DataCad_vcr() As JoinCondition
			Get
				If Me._DataCad_vcr_J Is Nothing then
					Me._DataCad_vcr_J = Me.TearOff.DataCad_vcr
				End If
				Return Me._DataCad_vcr_J
			End Get
		End Property

		Public ReadOnly Property UsrExclusao_vcr() As JoinCondition
			Get
				If Me._UsrExclusao_vcr_J Is Nothing then
					Me._UsrExclusao_vcr_J = Me.TearOff.UsrExclusao_vcr
				End If
				Return Me._UsrExclusao_vcr_J
			End Get
		End Property

		Public ReadOnly Property TipoExclusao_vcr() As JoinCondition
			Get
				If Me._TipoExclusao_vcr_J Is Nothing then
					Me._TipoExclusao_vcr_J = Me.TearOff.TipoExclusao_vcr
				End If
				Return Me._TipoExclusao_vcr_J
			End Get
		End Property

		''' <summary>
		''' Once cached, this field is returned even if the dictionary entry is later removed or
		''' replaced by any means other than ClearJoinConditions.
		''' </summary>
		Public ReadOnly Property Valor_vcr() As JoinCondition
			Get
				If Me._Valor_vcr_J Is Nothing then
					Me._Valor_vcr_J = Me.TearOff.Valor_vcr
				End If
				Return Me._Valor_vcr_J
			End Get
		End Property

		Public ReadOnly Property ValorPrincipalPrice_vcr() As JoinCondition
			Get
				If Me._ValorPrincipalPrice_vcr_J Is Nothing then
					Me._ValorPrincipalPrice_vcr_J = Me.TearOff.ValorPrincipalPrice_vcr
				End If
				Return Me._ValorPrincipalPrice_vcr_J
			End Get
		End Property

		Public ReadOnly Property CapJuros_vcr() As JoinCondition
			Get
				If Me._CapJuros_vcr_J Is Nothing then
					Me._CapJuros_vcr_J = Me.TearOff.CapJuros_vcr
				End If
				Return Me._CapJuros_vcr_J
			End Get
		End Property

		Public ReadOnly Property VlJurosParc_vcr() As JoinCondition
			Get
				If Me._VlJurosParc_vcr_J Is Nothing then
					Me._VlJurosParc_vcr_J = Me.TearOff.VlJurosParc_vcr
				End If
				Return Me._VlJurosParc_vcr_J
			End Get
		End Property

		Public ReadOnly Property ValorJurosPrice_vcr() As JoinCondition
			Get
				If Me._ValorJurosPrice_vcr_J Is Nothing then
					Me._ValorJurosPrice_vcr_J = Me.TearOff.ValorJurosPrice_vcr
				End If
				Return Me._ValorJurosPrice_vcr_J
			End Get
		End Property

		Public ReadOnly Property VlJurosParcEmb_vcr() As JoinCondition
			Get
				If Me._VlJurosParcEmb_vcr_J Is Nothing then
					Me._VlJurosParcEmb_vcr_J = Me.TearOff.VlJurosParcEmb_vcr
				End If
				Return Me._VlJurosParcEmb_vcr_J
			End Get
		End Property

		Public ReadOnly Property CapCorrecao_vcr() As JoinCondition
			Get
				If Me._CapCorrecao_vcr_J Is Nothing then
					Me._CapCorrecao_vcr_J = Me.TearOff.CapCorrecao_vcr
				End If
				Return Me._CapCorrecao_vcr_J
			End Get
		End Property

		Public ReadOnly Property VlCorrecao_vcr() As JoinCondition
			Get
				If Me._VlCorrecao_vcr_J Is Nothing then
					Me._VlCorrecao_vcr_J = Me.TearOff.VlCorrecao_vcr
				End If
				Return Me._VlCorrecao_vcr_J
			End Get
		End Property

		Public ReadOnly Property VlCorrecaoEmb_vcr() As JoinCondition
			Get
				If Me._VlCorrecaoEmb_vcr_J Is Nothing then
					Me._VlCorrecaoEmb_vcr_J = Me.TearOff.VlCorrecaoEmb_vcr
				End If
				Return Me._VlCorrecaoEmb_vcr_J
			End Get
		End Property

		Public ReadOnly Property CapMulta_vcr() As JoinCondition
			Get
				If Me._CapMulta_vcr_J Is Nothing then
					Me._CapMulta_vcr_J = Me.TearOff.CapMulta_vcr
				End If
				Return Me._CapMulta_vcr_J
			End Get
		End Property

		Public ReadOnly Property VlMulta_vcr() As JoinCondition
			Get
				If Me._VlMulta_vcr_J Is Nothing then
					Me._VlMulta_vcr_J = Me.TearOff.VlMulta_vcr
				End If
				Return Me._VlMulta_vcr_J
			End Get
		End Property

		Public ReadOnly Property CapJurosAtr_vcr() As JoinCondition
			Get
				If Me._CapJurosAtr_vcr_J Is Nothing then
					Me._CapJurosAtr_vcr_J = Me.TearOff.CapJurosAtr_vcr
				End If
				Return Me._CapJurosAtr_vcr_J
			End Get
		End Property

		Public ReadOnly Property VlJuros_vcr() As JoinCondition
			Get
				If Me._VlJuros_vcr_J Is Nothing then
					Me._VlJuros_vcr_J = Me.TearOff.VlJuros_vcr
				End If
				Return Me._VlJuros_vcr_J
			End Get
		End Property

		Public ReadOnly Property CapCorrecaoAtr_vcr() As JoinCondition
			Get
				If Me._CapCorrecaoAtr_vcr_J Is Nothing then
					Me._CapCorrecaoAtr_vcr_J = Me.TearOff.CapCorrecaoAtr_vcr
				End If
				Return Me._CapCorrecaoAtr_vcr_J
			End Get
		End Property

		Public ReadOnly Property VlCorrecaoAtr_vcr() As JoinCondition
			Get
				If Me._VlCorrecaoAtr_vcr_J Is Nothing then
					Me._VlCorrecaoAtr_vcr_J = Me.TearOff.VlCorrecaoAtr_vcr
				End If
				Return Me._VlCorrecaoAtr_vcr_J
			End Get
		End Property

		Public ReadOnly Property CapDescontoAntec_vcr() As JoinCondition
			Get
				If Me._CapDescontoAntec_vcr_J Is Nothing then
					Me._CapDescontoAntec_vcr_J = Me.TearOff.CapDescontoAntec_vcr
				End If
				Return Me._CapDescontoAntec_vcr_J
			End Get
		End Property

		Public ReadOnly Property VlrDescAdiant_vcr() As JoinCondition
			Get
				If Me._VlrDescAdiant_vcr_J Is Nothing then
					Me._VlrDescAdiant_vcr_J = Me.TearOff.VlrDescAdiant_vcr
				End If
				Return Me._VlrDescAdiant_vcr_J
			End Get
		End Property

		Public ReadOnly Property CapTaxaBol_vcr() As JoinCondition
			Get
				If Me._CapTaxaBol_vcr_J Is Nothing then
					Me._CapTaxaBol_vcr_J = Me.TearOff.CapTaxaBol_vcr
				End If
				Return Me._CapTaxaBol_vcr_J
			End Get
		End Property

		Public ReadOnly Property VlTaxaBol_vcr() As JoinCondition
			Get
				If Me._VlTaxaBol_vcr_J Is Nothing then
					Me._VlTaxaBol_vcr_J = Me.TearOff.VlTaxaBol_vcr
				End If
				Return Me._VlTaxaBol_vcr_J
			End Get
		End Property

		Public ReadOnly Property CapDescontoCusta_vcr() As JoinCondition
			Get
				If Me._CapDescontoCusta_vcr_J Is Nothing then
					Me._CapDescontoCusta_vcr_J = Me.TearOff.CapDescontoCusta_vcr
				End If
				Return Me._CapDescontoCusta_vcr_J
			End Get
		End Property

		Public ReadOnly Property ValDescontoCusta_vcr() As JoinCondition
			Get
				If Me._ValDescontoCusta_vcr_J Is Nothing then
					Me._ValDescontoCusta_vcr_J = Me.TearOff.ValDescontoCusta_vcr
				End If
				Return Me._ValDescontoCusta_vcr_J
			End Get
		End Property

		Public ReadOnly Property ValDescontoImposto_vcr() As JoinCondition
			Get
				If Me._ValDescontoImposto_vcr_J Is Nothing then
					Me._ValDescontoImposto_vcr_J = Me.TearOff.ValDescontoImposto_vcr
				End If
				Return Me._ValDescontoImposto_vcr_J
			End Get
		End Property

		Public ReadOnly Property CapRepasse_vcr() As JoinCondition
			Get
				If Me._CapRepasse_vcr_J Is Nothing then
					Me._CapRepasse_vcr_J = Me.TearOff.CapRepasse_vcr
				End If
				Return Me._CapRepasse_vcr_J
			End Get
		End Property

		Public ReadOnly Property CapAcrescimo_vcr() As JoinCondition
			Get
				If Me._CapAcrescimo_vcr_J Is Nothing then
					Me._CapAcrescimo_vcr_J = Me.TearOff.CapAcrescimo_vcr
				End If
				Return Me._CapAcrescimo_vcr_J
			End Get
		End Property

		Public ReadOnly Property CapDesconto_vcr() As JoinCondition
			Get
				If Me._CapDesconto_vcr_J Is Nothing then
					Me._CapDesconto_vcr_J = Me.TearOff.CapDesconto_vcr
				End If
				Return Me._CapDesconto_vcr_J
			End Get
		End Property

		Public ReadOnly Property CapDescontoCondicional_vcr() As JoinCondition
			Get
				If Me._CapDescontoCondicional_vcr_J Is Nothing then
					Me._CapDescontoCondicional_vcr_J = Me.TearOff.CapDescontoCondicional_vcr
				End If
				Return Me._CapDescontoCondicional_vcr_J
			End Get
		End Property

		''' <summary>
		''' Data_vcr also exists above as an aggregate. The two belong to different clause classes
		''' and keep separate state: the aggregate caches nothing, while this join condition is
		''' cached in its field.
		''' </summary>
		Public ReadOnly Property Data_vcr() As JoinCondition
			Get
				If Me._Data_vcr_J Is Nothing then
					Me._Data_vcr_J = Me.TearOff.Data_vcr
				End If
				Return Me._Data_vcr_J
			End Get
		End Property

		Public ReadOnly Property StatusEnvioParcelaFidc_vcr() As JoinCondition
			Get
				' This is the last cached column, and ClearJoinConditions resets its field as its
				' final step.
				If Me._StatusEnvioParcelaFidc_vcr_J Is Nothing then
					Me._StatusEnvioParcelaFidc_vcr_J = Me.TearOff.StatusEnvioParcelaFidc_vcr
				End If
				Return Me._StatusEnvioParcelaFidc_vcr_J
			End Get
		End Property

		''' <summary>
		''' All state lives in the JoinParameter passed here. Conditions and result columns are
		''' added to it, not to this object.
		''' </summary>
		Public Sub New(ByVal JParameter as JoinParameter)
			' Only the reference is stored here. The tear-off is built later, on the first read of
			' TearOff, from this same JoinParameter.
			_joinparameter = JParameter
		End Sub

		''' <summary>
		''' Built on first use and then kept, so every column property of this clause goes through
		''' one TearOffJoinParameter bound to the same JoinParameter.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				' Created once per clause instance. ClearJoinConditions leaves it in place; it
				' holds nothing but the shared JoinParameter, whose dictionary that method
				' empties.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property	

		''' <summary>
		''' The column is added to the result list of the joined table held by the shared
		''' JoinParameter.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			' The name is forwarded as given. Unlike AddJoinCondition, this strips no "@" and adds
			' no brackets.
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		''' <summary>
		''' Removes every result column taken from the joined table, not just those added through
		''' this clause instance.
		''' </summary>
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' This clears the shared condition dictionary and sets the per-column fields below
		''' back to Nothing.
		''' </summary>
		Protected Sub ClearJoinConditions()
			' Clearing the dictionary alone is not enough. Without the resets below, each column
			' property would keep returning its old condition even though it is no longer
			' registered, and reading it would not add it back.
			_joinparameter.JoinConditions.Clear()
			' Each reset makes the next read of that column go through the tear-off again, which
			' looks up or registers a condition afresh.
			_Id_vcr_J = Nothing
			_Idvc_vcr_J = Nothing
			_Excluida_vcr_J = Nothing
			_Empresa_vcr_J = Nothing
			_Obra_vcr_J = Nothing
			_NumVend_vcr_J = Nothing
			_Tipo_vcr_J = Nothing
			_NumParc_vcr_J = Nothing
			_NumParcGer_vcr_J = Nothing
			_DataContabil_vcr_J = Nothing
			_DataEstorno_vcr_J = Nothing
			_Cap_vcr_J = Nothing
			_PadraoCobrancaOriginal_vcr_J = Nothing
			_UsrCad_vcr_J = Nothing
			_DataCad_vcr_J = Nothing
			_UsrExclusao_vcr_J = Nothing
			_TipoExclusao_vcr_J = Nothing
			_Valor_vcr_J = Nothing
			_ValorPrincipalPrice_vcr_J = Nothing
			_CapJuros_vcr_J = Nothing
			_VlJurosParc_vcr_J = Nothing
			_ValorJurosPrice_vcr_J = Nothing
			_VlJurosParcEmb_vcr_J = Nothing
			_CapCorrecao_vcr_J = Nothing
			_VlCorrecao_vcr_J = Nothing
			_VlCorrecaoEmb_vcr_J = Nothing
			_CapMulta_vcr_J = Nothing
			_VlMulta_vcr_J = Nothing
			_CapJurosAtr_vcr_J = Nothing
			_VlJuros_vcr_J = Nothing
			_CapCorrecaoAtr_vcr_J = Nothing
			_VlCorrecaoAtr_vcr_J = Nothing
			_CapDescontoAntec_vcr_J = Nothing
			_VlrDescAdiant_vcr_J = Nothing
			_CapTaxaBol_vcr_J = Nothing
			_VlTaxaBol_vcr_J = Nothing
			_CapDescontoCusta_vcr_J = Nothing
			_ValDescontoCusta_vcr_J = Nothing
			_ValDescontoImposto_vcr_J = Nothing
			_CapRepasse_vcr_J = Nothing
			_CapAcrescimo_vcr_J = Nothing
			_CapDesconto_vcr_J = Nothing
			_CapDescontoCondicional_vcr_J = Nothing
			_Data_vcr_J = Nothing
			' Every field backing a column property must be reset in this list. A field left out
			' would keep a stale condition after clearing.
			_StatusEnvioParcelaFidc_vcr_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim _jc As JoinCondition
			Dim ColumnName As String
			If FromJoinClause Is Nothing Then
				' Every "@" in the parameter name is removed, not just a leading one. This bare
				' form is the same key the TearOff properties use, so a matching name returns the
				' condition they registered.
				ColumnName = ColumnParameter.Name.Replace("@", "")
			Else
				' Alias and column are bracketed separately, as SQL Server quoting requires for
				' each part of a dotted name. Because the alias is part of the key, the same
				' column joined from two aliases yields two separate conditions.
				ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If
			' A repeated call with the same key returns the existing condition unchanged, so
			' whatever was set on it after the first call is kept.
			If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
				' The Operand argument is ignored on this path, so a second call asking for a
				' different operand still gets back the first condition's operand.
				_jc = _joinparameter.JoinConditions(ColumnName)
			Else
				' New conditions built here start with the given operand.
				_jc = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				' Registration goes through JoinParameter.AddJoinCondition rather than writing the
				' dictionary directly, which is the same call the tear-off properties use.
				_joinparameter.AddJoinCondition(_jc)
			End If

			Return _jc
		End Function

		''' <summary>
		''' Shared with the TearOff object built from it, so both read and write the same condition
		''' dictionary.
		''' </summary>
		Private _joinparameter As JoinParameter

		''' <summary>
		''' Nothing until TearOff is first read, and never set back to Nothing in this class.
		''' </summary>
		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' Nothing means the column's property has not been read yet. The getter fills the field on
		''' first access and never resets it.
		''' </summary>
		Private _Id_vcr_J As JoinCondition = Nothing

		''' <summary>
		''' Like every _J field, this one is filled on the first read of its column property and
		''' reset only by ClearJoinConditions.
		''' </summary>
		Private _Idvc_vcr_J As JoinCondition = Nothing

		Private _Excluida_vcr_J As JoinCondition = Nothing

		Private _Empresa_vcr_J As JoinCondition = Nothing

		Private _Obra_vcr_J As JoinCondition = Nothing

		Private _NumVend_vcr_J As JoinCondition = Nothing

		Private _Tipo_vcr_J As JoinCondition = Nothing

		Private _NumParc_vcr_J As JoinCondition = Nothing

		Private _NumParcGer_vcr_J As JoinCondition = Nothing

		Private _DataContabil_vcr_J As JoinCondition = Nothing

		Private _DataEstorno_vcr_J As JoinCondition = Nothing

		Private _Cap_vcr_J As JoinCondition = Nothing

		Private _PadraoCobrancaOriginal_vcr_J As JoinCondition = Nothing

		Private _UsrCad_vcr_J As JoinCondition = Nothing

		Private _DataCad_vcr_J As JoinCondition = Nothing

		Private _UsrExclusao_vcr_J As JoinCondition = Nothing

		Private _TipoExclusao_vcr_J As JoinCondition = Nothing

		Private _Valor_vcr_J As JoinCondition = Nothing

		Private _ValorPrincipalPrice_vcr_J As JoinCondition = Nothing

		Private _CapJuros_vcr_J As JoinCondition = Nothing

		Private _VlJurosParc_vcr_J As JoinCondition = Nothing

		Private _ValorJurosPrice_vcr_J As JoinCondition = Nothing

		Private _VlJurosParcEmb_vcr_J As JoinCondition = Nothing

		Private _CapCorrecao_vcr_J As JoinCondition = Nothing

		Private _VlCorrecao_vcr_J As JoinCondition = Nothing

		Private _VlCorrecaoEmb_vcr_J As JoinCondition = Nothing

		Private _CapMulta_vcr_J As JoinCondition = Nothing

		Private _VlMulta_vcr_J As JoinCondition = Nothing

		Private _CapJurosAtr_vcr_J As JoinCondition = Nothing

		Private _VlJuros_vcr_J As JoinCondition = Nothing

		Private _CapCorrecaoAtr_vcr_J As JoinCondition = Nothing

		Private _VlCorrecaoAtr_vcr_J As JoinCondition = Nothing

		Private _CapDescontoAntec_vcr_J As JoinCondition = Nothing

		Private _VlrDescAdiant_vcr_J As JoinCondition = Nothing

		Private _CapTaxaBol_vcr_J As JoinCondition = Nothing

		Private _VlTaxaBol_vcr_J As JoinCondition = Nothing

		Private _CapDescontoCusta_vcr_J As JoinCondition = Nothing

		Private _ValDescontoCusta_vcr_J As JoinCondition = Nothing

		Private _ValDescontoImposto_vcr_J As JoinCondition = Nothing

		Private _CapRepasse_vcr_J As JoinCondition = Nothing

		Private _CapAcrescimo_vcr_J As JoinCondition = Nothing

		Private _CapDesconto_vcr_J As JoinCondition = Nothing

		Private _CapDescontoCondicional_vcr_J As JoinCondition = Nothing

		Private _Data_vcr_J As JoinCondition = Nothing

		''' <summary>
		''' Last field in the list that ClearJoinConditions resets. A new column needs a field, a
		''' property and a reset line, kept in step.
		''' </summary>
		Private _StatusEnvioParcelaFidc_vcr_J As JoinCondition = Nothing


		<System.Runtime.InteropServices.ComVisible(False)> _
		Partial Public Class TearOffJoinParameter

			''' <summary>
			''' Holds the JoinParameter whose JoinConditions dictionary the properties below look up
			''' and add to.
			''' </summary>
			Public Sub New(ByVal clause As JoinParameter)
				' This is the same JoinParameter the parent clause holds, so conditions added
				' through AddJoinCondition are visible to these lookups, and the other way round.
				Me._clause = clause
			End Sub
		
			''' <summary>
			''' The key is the bare column name. If a condition already exists under it, that one is
			''' returned. Otherwise a new Equal condition is built from the matching entity
			''' parameter, registered and returned, so repeated reads never add a duplicate entry.
			''' </summary>
			Public ReadOnly Property Id_vcr() As JoinCondition
				Get
					Dim where As JoinCondition 
					' The key literal and the first constructor argument below are the same
					' string; keep them identical when renaming a column.
					If Me._clause.JoinConditions.ContainsKey("Id_vcr") Then
						' The entry found may have been made by AddJoinCondition with another
						' operand, so this property does not always return an Equal condition.
						where = Me._clause.JoinConditions("Id_vcr")
					Else
						' The last argument names this entity, while AddJoinCondition passes
						' Nothing in the same position.
						where = New JoinCondition("Id_vcr", _VendaCarteiraReceberRecebida.Parameters.Id_vcr, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraReceberRecebida")
						' Because registration happens on the read, a condition the caller never
						' uses still stays in the dictionary until it is cleared.
						Me._clause.AddJoinCondition(where)
					End If
		
					Return where
				End Get
			End Property

			''' <summary>
			''' Same lookup-or-add shape as Id_vcr; only the column literal and the Parameters
			''' member differ.
			''' </summary>
			Public ReadOnly Property Idvc_vcr() As JoinCondition
				Get
					Dim where As JoinCondition 
					If Me._clause.JoinConditions.ContainsKey("Idvc_vcr") Then
						where = Me._clause.JoinConditions("Idvc_vcr")
					Else
						where = New JoinCondition("Idvc_vcr", _VendaCarteiraReceberRecebida.Parameters.Idvc_vcr, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraReceberRecebida")
						Me._clause.AddJoinCondition(where)
					End If
		
					Return where
				End Get
			End Property

			Public ReadOnly Property Excluida_vcr() As JoinCondition
				Get
					Dim where As JoinCondition 
					If Me._clause.JoinConditions.ContainsKey("Excluida_vcr") Then
						where = Me._clause.JoinConditions("Excluida_vcr")
					Else
						where = New JoinCondition("Excluida_vcr", _VendaCarteiraReceberRecebida.Parameters.Excluida_vcr, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraReceberRecebida")
						Me._clause.AddJoinCondition(where)
					End If
		
					Return where
				End Get
			End Property

			''' <summary>
			''' Example: the first read finds no "Empresa_vcr" key, then builds and registers an
			''' Equal condition. A second read finds that key and returns the same entry, adding
			''' nothing.
			''' </summary>
			Public ReadOnly Property Empresa_vcr() As JoinCondition
				Get
					Dim where As JoinCondition 
					If Me._clause.JoinConditions.ContainsKey("Empresa_vcr") Then
						where = Me._clause.JoinConditions("Empresa_vcr")
					Else
						where = New JoinCondition("Empresa_vcr", _VendaCarteiraReceberRecebida.Parameters.Empresa_vcr, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraReceberRecebida")
						Me._clause.AddJoinCondition(where)
					End If
		
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_vcr() As JoinCondition
				Get
					Dim where As JoinCondition 
					If Me._clause.JoinConditions.ContainsKey("Obra_vcr") Then
						where = Me._clause.JoinConditions("Obra_vcr")
					Else
						where = New JoinCondition("Obra_vcr", _VendaCarteiraReceberRecebida.Parameters.Obra_vcr, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraReceberRecebida")
						Me._clause.AddJoinCondition(where)
					End If
		
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVend_vcr() As JoinCondition
				Get
					Dim where As JoinCondition 
					If Me._clause.JoinConditions.ContainsKey("NumVend_vcr") Then
						where = Me._clause.JoinConditions("NumVend_vcr")
					Else
						where = New JoinCondition("NumVend_vcr", _VendaCarteiraReceberRecebida.Parameters.NumVend_vcr, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraReceberRecebida")
						Me._clause.AddJoinCondition(where)
					End If
		
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_vcr() As JoinCondition
				Get
					Dim where As JoinCondition 
					If Me._clause.JoinConditions.ContainsKey("Tipo_vcr") Then
						where = Me._clause.JoinConditions("Tipo_vcr")
					Else
						' Apart from the operand and the last argument, these arguments match
						' AddJoinCondition's constructor call: an empty third argument, False
						' fifth and Nothing sixth.
						where = New JoinCondition("Tipo_vcr", _VendaCarteiraReceberRecebida.Parameters.Tipo_vcr, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraReceberRecebida")
						Me._clause.AddJoinCondition(where)
					End If
		
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParc_vcr() As JoinCondition
				Get
					Dim where As JoinCondition 
					If Me._clause.JoinConditions.ContainsKey("NumParc_vcr") Then
						where = Me._clause.JoinConditions("NumParc_vcr")
					Else
						where = New JoinCondition("NumParc_vcr", _VendaCarteiraReceberRecebida.Parameters.NumParc_vcr, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraReceberRecebida")
						Me._clause.AddJoinCondition(where)
					End If
		
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParcGer_vcr() As JoinCondition
				Get
					Dim where As JoinCondition 
					If Me._clause.JoinConditions.ContainsKey("NumParcGer_vcr") Then
						where = Me._clause.JoinConditions("NumParcGer_vcr")
					Else
						where = New JoinCondition("NumParcGer_vcr", _VendaCarteiraReceberRecebida.Parameters.NumParcGer_vcr, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraReceberRecebida")
						Me._clause.AddJoinCondition(where)
					End If
		
					Return where
				End Get
			End Property

			Public ReadOnly Property DataContabil_vcr() As JoinCondition
				Get
					Dim where As JoinCondition 
					If Me._clause.JoinConditions.ContainsKey("DataContabil_vcr") Then
						where = Me._clause.JoinConditions("DataContabil_vcr")
					Else
						where = New JoinCondition("DataContabil_vcr", _VendaCarteiraReceberRecebida.Parameters.DataContabil_vcr, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraReceberRecebida")
						Me._clause.AddJoinCondition(where)
					End If
		
					Return where
				End Get
			End Property

			Public ReadOnly Property DataEstorno_vcr() As JoinCondition
				Get
					Dim where As JoinCondition 
					If Me._clause.JoinConditions.ContainsKey("DataEstorno_vcr") Then
						where = Me._clause.JoinConditions("DataEstorno_vcr")
					Else
						where = New JoinCondition("DataEstorno_vcr", _VendaCarteiraReceberRecebida.Parameters.DataEstorno_vcr, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraReceberRecebida")
						Me._clause.AddJoinCondition(where)
					End If
		
					Return where
				End Get
			End Property

			Public ReadOnly Property Cap_vcr() As JoinCondition
				Get
					Dim where As JoinCondition 
					If Me._clause.JoinConditions.ContainsKey("Cap_vcr") Then
						where = Me._clause.JoinConditions("Cap_vcr")
					Else
						' A condition for this column made by AddJoinCondition with a parameter
						' named "@Cap_vcr" shares this key, so whichever path runs first decides
						' the operand the other path gets back.
						where = New JoinCondition("Cap_vcr", _VendaCarteiraReceberRecebida.Parameters.Cap_vcr, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraReceberRecebida")
						Me._clause.AddJoinCondition(where)
					End If
		
					Return where
				End Get
			End Property

			''' <summary>
			''' This is the tear-off's only field and it keeps no cache, so every read goes to the
			''' dictionary, and caching is left to the JoinClause fields.
			''' </summary>
			Private _clause as JoinParameter
		End Class
	End Class

#End Region	

End Class
