' Builds query pieces for one entity's columns: aggregate parameters that add themselves to the
' entity's query when read, and join conditions kept in a JoinParameter's condition dictionary.
' The aggregate getters keep no state and register a new object on every read. JoinClause wraps
' one JoinParameter and caches a condition per column. It gets each condition on first read
' through one lazily created TearOffJoinParameter, which looks up the bare column name in the
' shared dictionary and creates and registers an entry only when none exists. AddJoinCondition
' reaches the same dictionary, with alias-qualified keys when another clause is given, and
' ClearJoinConditions has to reset the dictionary and the cached fields together.
Imports System
Imports System.Data.SqlClient
Imports UAUADODB
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _PropostaRecebePgtoDiv
	Inherits SqlClientEntity
		
	Partial Public Class AggregateClause

			Partial Public Class TearOffAggregateParameter

			''' <summary>
			''' Unlike the JoinClause properties, these getters cache nothing: every read builds a
			''' fresh AggregateParameter and registers it, so reading PercentCorrAtr_rpd twice hands
			''' two separate objects to the query. Keep the returned reference instead of reading
			''' the property again.
			''' </summary>
			Public ReadOnly Property PercentCorrAtr_rpd() As AggregateParameter
				Get
					' The string literal is the column name the aggregate is built on. Keep it in
					' step with the matching Parameters entry when a column is renamed.
					Dim where As AggregateParameter = New AggregateParameter("PercentCorrAtr_rpd", Parameters.PercentCorrAtr_rpd)
					' Registration happens inside the getter. The returned object is already part
					' of the query, so changes made to it afterwards show up in the generated
					' aggregate.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The query is reached through _clause and then its _entity, so this getter needs the
			''' tear-off to be attached to a clause whose entity is set. Every aggregate property
			''' here writes to that same query object.
			''' </summary>
			Public ReadOnly Property Cap_rpd() As AggregateParameter
				Get
					' The local is named where but holds an AggregateParameter; nothing in this
					' getter adds a filter.
					Dim where As AggregateParameter = New AggregateParameter("Cap_rpd", Parameters.Cap_rpd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The literals "CapCorrecaoAtr_rpd" and "CapCorrecao_rpd" differ only by "Atr", so a
			''' slip between these two getters would aggregate the wrong column without any error at
			''' this point.
			''' </summary>
			Public ReadOnly Property CapCorrecaoAtr_rpd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CapCorrecaoAtr_rpd", Parameters.CapCorrecaoAtr_rpd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' All properties follow one pattern of build, register, return. A new column needs a
			''' property whose string literal and Parameters member name the same column, as
			''' CapJuros_rpd does here.
			''' </summary>
			Public ReadOnly Property CapJuros_rpd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CapJuros_rpd", Parameters.CapJuros_rpd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapCorrecao_rpd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CapCorrecao_rpd", Parameters.CapCorrecao_rpd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapMulta_rpd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CapMulta_rpd", Parameters.CapMulta_rpd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapJurosAtr_rpd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CapJurosAtr_rpd", Parameters.CapJurosAtr_rpd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapAcrescimo_rpd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CapAcrescimo_rpd", Parameters.CapAcrescimo_rpd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapDesconto_rpd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CapDesconto_rpd", Parameters.CapDesconto_rpd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Registration has to come before Return; if the AddAggregateParameter call were
			''' dropped, the caller would get an object the query never receives.
			''' </summary>
			Public ReadOnly Property CapDescontoAntec_rpd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CapDescontoAntec_rpd", Parameters.CapDescontoAntec_rpd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapTaxaBol_rpd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CapTaxaBol_rpd", Parameters.CapTaxaBol_rpd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapDescontoCusta_rpd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CapDescontoCusta_rpd", Parameters.CapDescontoCusta_rpd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapDescontoCondicional_rpd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CapDescontoCondicional_rpd", Parameters.CapDescontoCondicional_rpd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapRepasse_rpd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CapRepasse_rpd", Parameters.CapRepasse_rpd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' PercentDescAntec_rpd and CapDescontoAntec_rpd are separate columns: each property
			''' passes its own literal and Parameters member, and nothing here links the two.
			''' </summary>
			Public ReadOnly Property PercentDescAntec_rpd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PercentDescAntec_rpd", Parameters.PercentDescAntec_rpd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PercentJurCompEmb_rpd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PercentJurCompEmb_rpd", Parameters.PercentJurCompEmb_rpd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PercentCorrEmb_rpd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PercentCorrEmb_rpd", Parameters.PercentCorrEmb_rpd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PercentTaxaBol_rpd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PercentTaxaBol_rpd", Parameters.PercentTaxaBol_rpd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' No type check happens in this getter; ObraFiscal_rpd is handed to
			''' AddAggregateParameter the same way as every other column here.
			''' </summary>
			Public ReadOnly Property ObraFiscal_rpd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ObraFiscal_rpd", Parameters.ObraFiscal_rpd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PercentDescontoCusta_rpd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PercentDescontoCusta_rpd", Parameters.PercentDescontoCusta_rpd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PercentDescontoImposto_rpd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PercentDescontoImposto_rpd", Parameters.PercentDescontoImposto_rpd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property HistLancRec_rpd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("HistLancRec_rpd", Parameters.HistLancRec_rpd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Because registration is a side effect of reading, even an inspecting read of
			''' DataContabil_rpd, such as a debugger evaluating the property, adds an aggregate to
			''' the query.
			''' </summary>
			Public ReadOnly Property DataContabil_rpd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataContabil_rpd", Parameters.DataContabil_rpd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorPrincipalPrice_rpd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValorPrincipalPrice_rpd", Parameters.ValorPrincipalPrice_rpd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorJurosPrice_rpd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValorJurosPrice_rpd", Parameters.ValorJurosPrice_rpd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PercentDescontoCondicional_rpd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PercentDescontoCondicional_rpd", Parameters.PercentDescontoCondicional_rpd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' NumMdr_rpd is the last aggregate property; a column added to the entity needs its
			''' own getter here as well as its Parameters entry.
			''' </summary>
			Public ReadOnly Property NumMdr_rpd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumMdr_rpd", Parameters.NumMdr_rpd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			End Class

		End Class
		
		<System.Runtime.InteropServices.ComVisible(False)>
		Partial Public Class JoinClause
			
			''' <summary>
			''' Every member of this clause writes into the JoinParameter given here. Two clauses
			''' built on the same JoinParameter therefore share their join conditions and result
			''' columns.
			''' </summary>
			Public Sub New(ByVal JParameter As JoinParameter)
				' The reference is stored without validation: a Nothing JParameter is accepted
				' here and only fails with a NullReferenceException when a member first
				' dereferences it, such as AddResultColumn or a tear-off property.
				Me._joinparameter = JParameter
			End Sub	

			''' <summary>
			''' Each field stays Nothing until its property is first read. After that it holds the
			''' same JoinCondition object that is stored in the join parameter's condition
			''' dictionary.
			''' </summary>
			Private _NumPpr_rpd_J As JoinCondition = Nothing		
			''' <summary>
			''' These fields belong to one JoinClause, while the conditions they point at live in
			''' the JoinParameter, so two JoinClauses over one JoinParameter hold separate caches
			''' that can point at the same entries.
			''' </summary>
			Private _NumPrpg_rpd_J As JoinCondition = Nothing		
			Private _PercentValor_rpd_J As JoinCondition = Nothing		
			Private _PercentPrinc_rpd_J As JoinCondition = Nothing		
			Private _PercentCorr_rpd_J As JoinCondition = Nothing		
			Private _PercentJurComp_rpd_J As JoinCondition = Nothing		
			Private _PercentJurAtr_rpd_J As JoinCondition = Nothing		
			Private _PercentMultaAtr_rpd_J As JoinCondition = Nothing		
			Private _PercentAcres_rpd_J As JoinCondition = Nothing		
			Private _PercentDesc_rpd_J As JoinCondition = Nothing		
			Private _PercentCorrAtr_rpd_J As JoinCondition = Nothing		
			Private _Cap_rpd_J As JoinCondition = Nothing		
			Private _CapCorrecaoAtr_rpd_J As JoinCondition = Nothing		
			Private _CapJuros_rpd_J As JoinCondition = Nothing		
			Private _CapCorrecao_rpd_J As JoinCondition = Nothing		
			Private _CapMulta_rpd_J As JoinCondition = Nothing		
			Private _CapJurosAtr_rpd_J As JoinCondition = Nothing		
			Private _CapAcrescimo_rpd_J As JoinCondition = Nothing		
			Private _CapDesconto_rpd_J As JoinCondition = Nothing		
			Private _CapDescontoAntec_rpd_J As JoinCondition = Nothing		
			Private _CapTaxaBol_rpd_J As JoinCondition = Nothing		
			Private _CapDescontoCusta_rpd_J As JoinCondition = Nothing		
			Private _CapDescontoCondicional_rpd_J As JoinCondition = Nothing		
			Private _CapRepasse_rpd_J As JoinCondition = Nothing		
			Private _PercentDescAntec_rpd_J As JoinCondition = Nothing		
			Private _PercentJurCompEmb_rpd_J As JoinCondition = Nothing		
			Private _PercentCorrEmb_rpd_J As JoinCondition = Nothing		
			Private _PercentTaxaBol_rpd_J As JoinCondition = Nothing		
			Private _ObraFiscal_rpd_J As JoinCondition = Nothing		
			Private _PercentDescontoCusta_rpd_J As JoinCondition = Nothing		
			Private _PercentDescontoImposto_rpd_J As JoinCondition = Nothing		
			Private _HistLancRec_rpd_J As JoinCondition = Nothing		
			Private _DataContabil_rpd_J As JoinCondition = Nothing		
			Private _ValorPrincipalPrice_rpd_J As JoinCondition = Nothing		
			Private _ValorJurosPrice_rpd_J As JoinCondition = Nothing		
			Private _PercentDescontoCondicional_rpd_J As JoinCondition = Nothing		
			Private _NumMdr_rpd_J As JoinCondition = Nothing		

			''' <summary>
			''' Set once in the constructor and never reassigned in this class; every member of the
			''' clause and its tear-off work on this one object.
			''' </summary>
			Private _joinparameter As JoinParameter
			''' <summary>
			''' Stays Nothing until TearOff is read. ClearJoinConditions leaves it in place, and it
			''' keeps working after a clear because its only state is the same JoinParameter
			''' reference.
			''' </summary>
			Private _tearOff As TearOffJoinParameter

			''' <summary>
			''' The tear-off is created on first use and then reused. It wraps the same
			''' JoinParameter, so conditions it creates go into this join and not into a separate
			''' one.
			''' </summary>
			Public ReadOnly Property TearOff() As TearOffJoinParameter
				Get
					' A JoinClause whose column properties are never read never builds a tear-off.
					If _tearOff Is Nothing Then
						_tearOff = New TearOffJoinParameter(_joinparameter)
					End If
					Return _tearOff
				End Get
			End Property		

			''' <summary>
			''' Adds a column from the joined table to the result set. The name is passed on as
			''' given, with no brackets or alias added.
			''' </summary>
			Public Sub AddResultColumn(ColumnName As String)
				' Goes straight to the JoinParameter; result columns are not tracked in this
				' class, so ClearJoinConditions leaves them alone.
				_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
			End Sub

			Public Sub ClearResultColumn()
				' Only result columns are cleared here; join conditions and the cached condition
				' fields stay as they are, so a join can be kept while its column list is rebuilt.
				_joinparameter.ClearResultColumnFromJoinedTable()
			End Sub

			''' <summary>
			''' This empties the dictionary that both AddJoinCondition and the tear-off check before
			''' creating a condition. Any condition requested afterwards through those paths is
			''' built and registered again.
			''' </summary>
			Protected Sub ClearJoinConditions()
				' The dictionary is emptied first and each cached field is then reset. Without the
				' resets, a property read would return a condition no longer in the dictionary,
				' and changes made to it would not reach the join.
				_joinparameter.JoinConditions.Clear()
				' This list must name every _J field declared above; a field missed here keeps
				' returning its stale condition after the clear.
				_NumPpr_rpd_J = Nothing
				_NumPrpg_rpd_J = Nothing
				_PercentValor_rpd_J = Nothing
				_PercentPrinc_rpd_J = Nothing
				_PercentCorr_rpd_J = Nothing
				_PercentJurComp_rpd_J = Nothing
				_PercentJurAtr_rpd_J = Nothing
				_PercentMultaAtr_rpd_J = Nothing
				_PercentAcres_rpd_J = Nothing
				_PercentDesc_rpd_J = Nothing
				_PercentCorrAtr_rpd_J = Nothing
				_Cap_rpd_J = Nothing
				_CapCorrecaoAtr_rpd_J = Nothing
				_CapJuros_rpd_J = Nothing
				_CapCorrecao_rpd_J = Nothing
				_CapMulta_rpd_J = Nothing
				_CapJurosAtr_rpd_J = Nothing
				_CapAcrescimo_rpd_J = Nothing
				_CapDesconto_rpd_J = Nothing
				_CapDescontoAntec_rpd_J = Nothing
				_CapTaxaBol_rpd_J = Nothing
				_CapDescontoCusta_rpd_J = Nothing
				_CapDescontoCondicional_rpd_J = Nothing
				_CapRepasse_rpd_J = Nothing
				_PercentDescAntec_rpd_J = Nothing
				_PercentJurCompEmb_rpd_J = Nothing
				_PercentCorrEmb_rpd_J = Nothing
				_PercentTaxaBol_rpd_J = Nothing
				_ObraFiscal_rpd_J = Nothing
				_PercentDescontoCusta_rpd_J = Nothing
				_PercentDescontoImposto_rpd_J = Nothing
				_HistLancRec_rpd_J = Nothing
				_DataContabil_rpd_J = Nothing
				_ValorPrincipalPrice_rpd_J = Nothing
				_ValorJurosPrice_rpd_J = Nothing
				_PercentDescontoCondicional_rpd_J = Nothing
				' ClearJoinConditions is Protected, so only this class and its subclasses can
				' clear conditions, while ClearResultColumn is public.
				_NumMdr_rpd_J = Nothing
			End Sub

			''' <summary>
			''' Returns the join condition for ColumnParameter. An existing one is reused, so each
			''' column key appears at most once in the join.
			''' </summary>
			Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
				' Whichever branch runs below, jc ends up as the condition stored under
				' ColumnName.
				Dim jc As JoinCondition
				Dim ColumnName As String
				' With no other clause given, the key is the bare column name, the same form the
				' tear-off uses. A condition requested both ways under the same name then resolves
				' to one shared entry.
				If FromJoinClause Is Nothing Then
					' Replace drops every "@", not only a leading one, so a parameter named
					' "@NumPpr_rpd" gives the key "NumPpr_rpd", the same literal key the tear-off
					' checks for that column.
					ColumnName = ColumnParameter.Name.Replace("@", "")
				Else
					' Qualifying with the other clause's alias keeps same-named columns from
					' different joined tables apart as keys. For example, a parameter named
					' "@NumPpr_rpd" from a clause aliased "P" becomes "[P].[NumPpr_rpd]".
					Dim fromTable As String = FromJoinClause._joinparameter.JoinedAlias
					' A qualified key such as "[P].[NumPpr_rpd]" never equals a bare key like
					' "NumPpr_rpd", so conditions added with a FromJoinClause are never returned
					' by this clause's column properties.
					ColumnName = "[" + fromTable + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
				End If
				
				' On a repeat call the stored condition is returned unchanged. The ColumnParameter
				' passed this time is not applied to it.
				If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
					' The Operand argument is ignored on this path as well, so a second call with
					' a different Operand still returns the condition created by the first call.
					jc = _joinparameter.JoinConditions.Item(ColumnName)
				Else
					' Operand is Equal when the caller omits it, which matches the fixed Equal the
					' tear-off uses.
					jc = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
					' The condition is registered before it is returned. Later lookups under the
					' same key then find this object rather than creating another.
					_joinparameter.AddJoinCondition(jc)
				End If
				' The cached _J fields are not updated here. A condition this method creates under
				' a bare key reaches a column property only through the tear-off's dictionary
				' lookup on that property's first read.
				Return jc
			End Function

			''' <summary>
			''' The first read fetches the condition through the tear-off, which registers it in the
			''' join. Later reads return the cached object without looking in the dictionary again.
			''' </summary>
			Public ReadOnly Property NumPpr_rpd() As JoinCondition
				Get
					' A Nothing field is the only sign of a first read. After ClearJoinConditions
					' resets it, the next read goes through the tear-off again and, with the
					' dictionary now empty, ends up with a new condition.
					If (_NumPpr_rpd_J Is Nothing) Then
							_NumPpr_rpd_J = Me.TearOff.NumPpr_rpd
					End If	
					Return _NumPpr_rpd_J 
				End Get
			End Property		
			Public ReadOnly Property NumPrpg_rpd() As JoinCondition
				Get
					If (_NumPrpg_rpd_J Is Nothing) Then
							_NumPrpg_rpd_J = Me.TearOff.NumPrpg_rpd
					End If	
					Return _NumPrpg_rpd_J 
				End Get
			End Property		
			''' <summary>
			''' Reading PercentValor_rpd touches only its own field, so it creates no conditions for
			''' other columns.
			''' </summary>
			Public ReadOnly Property PercentValor_rpd() As JoinCondition
				Get
					If (_PercentValor_rpd_J Is Nothing) Then
							_PercentValor_rpd_J = Me.TearOff.PercentValor_rpd
					End If	
					Return _PercentValor_rpd_J 
				End Get
			End Property		
			Public ReadOnly Property PercentPrinc_rpd() As JoinCondition
				Get
					If (_PercentPrinc_rpd_J Is Nothing) Then
							_PercentPrinc_rpd_J = Me.TearOff.PercentPrinc_rpd
					End If	
					Return _PercentPrinc_rpd_J 
				End Get
			End Property		
			Public ReadOnly Property PercentCorr_rpd() As JoinCondition
				Get
					If (_PercentCorr_rpd_J Is Nothing) Then
							_PercentCorr_rpd_J = Me.TearOff.PercentCorr_rpd
					End If	
					Return _PercentCorr_rpd_J 
				End Get
			End Property		
			Public ReadOnly Property PercentJurComp_rpd() As JoinCondition
				Get
					If (_PercentJurComp_rpd_J Is Nothing) Then
							_PercentJurComp_rpd_J = Me.TearOff.PercentJurComp_rpd
					End If	
					Return _PercentJurComp_rpd_J 
				End Get
			End Property		
			Public ReadOnly Property PercentJurAtr_rpd() As JoinCondition
				Get
					If (_PercentJurAtr_rpd_J Is Nothing) Then
							_PercentJurAtr_rpd_J = Me.TearOff.PercentJurAtr_rpd
					End If	
					Return _PercentJurAtr_rpd_J 
				End Get
			End Property		
			Public ReadOnly Property PercentMultaAtr_rpd() As JoinCondition
				Get
					If (_PercentMultaAtr_rpd_J Is Nothing) Then
							_PercentMultaAtr_rpd_J = Me.TearOff.PercentMultaAtr_rpd
					End If	
					Return _PercentMultaAtr_rpd_J 
				End Get
			End Property		
			Public ReadOnly Property PercentAcres_rpd() As JoinCondition
				Get
					If (_PercentAcres_rpd_J Is Nothing) Then
							_PercentAcres_rpd_J = Me.TearOff.PercentAcres_rpd
					End If	
					Return _PercentAcres_rpd_J 
				End Get
			End Property		
			Public ReadOnly Property PercentDesc_rpd() As JoinCondition
				Get
					If (_PercentDesc_rpd_J Is Nothing) Then
							_PercentDesc_rpd_J = Me.TearOff.PercentDesc_rpd
					End If	
					Return _PercentDesc_rpd_J 
				End Get
			End Property		
			Public ReadOnly Property PercentCorrAtr_rpd() As JoinCondition
				Get
					If (_PercentCorrAtr_rpd_J Is Nothing) Then
							_PercentCorrAtr_rpd_J = Me.TearOff.PercentCorrAtr_rpd
					End If	
					Return _PercentCorrAtr_rpd_J 
				End Get
			End Property		
			Public ReadOnly Property Cap_rpd() As JoinCondition
				Get
					If (_Cap_rpd_J Is Nothing) Then
							_Cap_rpd_J = Me.TearOff.Cap_rpd
					End If	
					Return _Cap_rpd_J 
				End Get
			End Property		
			Public ReadOnly Property CapCorrecaoAtr_rpd() As JoinCondition
				Get
					If (_CapCorrecaoAtr_rpd_J Is Nothing) Then
							_CapCorrecaoAtr_rpd_J = Me.TearOff.CapCorrecaoAtr_rpd
					End If	
					Return _CapCorrecaoAtr_rpd_J 
				End Get
			End Property		
			Public ReadOnly Property CapJuros_rpd() As JoinCondition
				Get
					If (_CapJuros_rpd_J Is Nothing) Then
							_CapJuros_rpd_J = Me.TearOff.CapJuros_rpd
					End If	
					Return _CapJuros_rpd_J 
				End Get
			End Property		
			Public ReadOnly Property CapCorrecao_rpd() As JoinCondition
				Get
					If (_CapCorrecao_rpd_J Is Nothing) Then
							_CapCorrecao_rpd_J = Me.TearOff.CapCorrecao_rpd
					End If	
					Return _CapCorrecao_rpd_J 
				End Get
			End Property		
			Public ReadOnly Property CapMulta_rpd() As JoinCondition
				Get
					If (_CapMulta_rpd_J Is Nothing) Then
							_CapMulta_rpd_J = Me.TearOff.CapMulta_rpd
					End If	
					Return _CapMulta_rpd_J 
				End Get
			End Property		
			Public ReadOnly Property CapJurosAtr_rpd() As JoinCondition
				Get
					If (_CapJurosAtr_rpd_J Is Nothing) Then
							_CapJurosAtr_rpd_J = Me.TearOff.CapJurosAtr_rpd
					End If	
					Return _CapJurosAtr_rpd_J 
				End Get
			End Property		
			Public ReadOnly Property CapAcrescimo_rpd() As JoinCondition
				Get
					If (_CapAcrescimo_rpd_J Is Nothing) Then
							_CapAcrescimo_rpd_J = Me.TearOff.CapAcrescimo_rpd
					End If	
					Return _CapAcrescimo_rpd_J 
				End Get
			End Property		
			Public ReadOnly Property CapDesconto_rpd() As JoinCondition
				Get
					If (_CapDesconto_rpd_J Is Nothing) Then
							_CapDesconto_rpd_J = Me.TearOff.CapDesconto_rpd
					End If	
					Return _CapDesconto_rpd_J 
				End Get
			End Property		
			Public ReadOnly Property CapDescontoAntec_rpd() As JoinCondition
				Get
					If (_CapDescontoAntec_rpd_J Is Nothing) Then
							_CapDescontoAntec_rpd_J = Me.TearOff.CapDescontoAntec_rpd
					End If	
					Return _CapDescontoAntec_rpd_J 
				End Get
			End Property		
			Public ReadOnly Property CapTaxaBol_rpd() As JoinCondition
				Get
					If (_CapTaxaBol_rpd_J Is Nothing) Then
							_CapTaxaBol_rpd_J = Me.TearOff.CapTaxaBol_rpd
					End If	
					Return _CapTaxaBol_rpd_J 
				End Get
			End Property		
			Public ReadOnly Property CapDescontoCusta_rpd() As JoinCondition
				Get
					If (_CapDescontoCusta_rpd_J Is Nothing) Then
							_CapDescontoCusta_rpd_J = Me.TearOff.CapDescontoCusta_rpd
					End If	
					Return _CapDescontoCusta_rpd_J 
				End Get
			End Property		
			Public ReadOnly Property CapDescontoCondicional_rpd() As JoinCondition
				Get
					If (_CapDescontoCondicional_rpd_J Is Nothing) Then
							_CapDescontoCondicional_rpd_J = Me.TearOff.CapDescontoCondicional_rpd
					End If	
					Return _CapDescontoCondicional_rpd_J 
				End Get
			End Property		
			Public ReadOnly Property CapRepasse_rpd() As JoinCondition
				Get
					If (_CapRepasse_rpd_J Is Nothing) Then
							_CapRepasse_rpd_J = Me.TearOff.CapRepasse_rpd
					End If	
					Return _CapRepasse_rpd_J 
				End Get
			End Property		
			Public ReadOnly Property PercentDescAntec_rpd() As JoinCondition
				Get
					If (_PercentDescAntec_rpd_J Is Nothing) Then
							_PercentDescAntec_rpd_J = Me.TearOff.PercentDescAntec_rpd
					End If	
					Return _PercentDescAntec_rpd_J 
				End Get
			End Property		
			Public ReadOnly Property PercentJurCompEmb_rpd() As JoinCondition
				Get
					If (_PercentJurCompEmb_rpd_J Is Nothing) Then
							_PercentJurCompEmb_rpd_J = Me.TearOff.PercentJurCompEmb_rpd
					End If	
					Return _PercentJurCompEmb_rpd_J 
				End Get
			End Property		
			Public ReadOnly Property PercentCorrEmb_rpd() As JoinCondition
				Get
					If (_PercentCorrEmb_rpd_J Is Nothing) Then
							_PercentCorrEmb_rpd_J = Me.TearOff.PercentCorrEmb_rpd
					End If	
					Return _PercentCorrEmb_rpd_J 
				End Get
			End Property		
			Public ReadOnly Property PercentTaxaBol_rpd() As JoinCondition
				Get
					If (_PercentTaxaBol_rpd_J Is Nothing) Then
							_PercentTaxaBol_rpd_J = Me.TearOff.PercentTaxaBol_rpd
					End If	
					Return _PercentTaxaBol_rpd_J 
				End Get
			End Property		
			Public ReadOnly Property ObraFiscal_rpd() As JoinCondition
				Get
					If (_ObraFiscal_rpd_J Is Nothing) Then
							_ObraFiscal_rpd_J = Me.TearOff.ObraFiscal_rpd
					End If	
					Return _ObraFiscal_rpd_J 
				End Get
			End Property		
			Public ReadOnly Property PercentDescontoCusta_rpd() As JoinCondition
				Get
					If (_PercentDescontoCusta_rpd_J Is Nothing) Then
							_PercentDescontoCusta_rpd_J = Me.TearOff.PercentDescontoCusta_rpd
					End If	
					Return _PercentDescontoCusta_rpd_J 
				End Get
			End Property		
			Public ReadOnly Property PercentDescontoImposto_rpd() As JoinCondition
				Get
					If (_PercentDescontoImposto_rpd_J Is Nothing) Then
							_PercentDescontoImposto_rpd_J = Me.TearOff.PercentDescontoImposto_rpd
					End If	
					Return _PercentDescontoImposto_rpd_J 
				End Get
			End Property		
			Public ReadOnly Property HistLancRec_rpd() As JoinCondition
				Get
					If (_HistLancRec_rpd_J Is Nothing) Then
							_HistLancRec_rpd_J = Me.TearOff.HistLancRec_rpd
					End If	
					Return _HistLancRec_rpd_J 
				End Get
			End Property		
			Public ReadOnly Property DataContabil_rpd() As JoinCondition
				Get
					If (_DataContabil_rpd_J Is Nothing) Then
							_DataContabil_rpd_J = Me.TearOff.DataContabil_rpd
					End If	
					Return _DataContabil_rpd_J 
				End Get
			End Property		
			Public ReadOnly Property ValorPrincipalPrice_rpd() As JoinCondition
				Get
					If (_ValorPrincipalPrice_rpd_J Is Nothing) Then
							_ValorPrincipalPrice_rpd_J = Me.TearOff.ValorPrincipalPrice_rpd
					End If	
					Return _ValorPrincipalPrice_rpd_J 
				End Get
			End Property		
			Public ReadOnly Property ValorJurosPrice_rpd() As JoinCondition
				Get
					If (_ValorJurosPrice_rpd_J Is Nothing) Then
							_ValorJurosPrice_rpd_J = Me.TearOff.ValorJurosPrice_rpd
					End If	
					Return _ValorJurosPrice_rpd_J 
				End Get
			End Property		
			Public ReadOnly Property PercentDescontoCondicional_rpd() As JoinCondition
				Get
					If (_PercentDescontoCondicional_rpd_J Is Nothing) Then
							_PercentDescontoCondicional_rpd_J = Me.TearOff.PercentDescontoCondicional_rpd
					End If	
					Return _PercentDescontoCondicional_rpd_J 
				End Get
			End Property		
			''' <summary>
			''' A new column needs four matching pieces here: a _J field, its reset in
			''' ClearJoinConditions, a property like this one, and a tear-off property that creates
			''' the condition.
			''' </summary>
			Public ReadOnly Property NumMdr_rpd() As JoinCondition
				Get
					If (_NumMdr_rpd_J Is Nothing) Then
							_NumMdr_rpd_J = Me.TearOff.NumMdr_rpd
					End If	
					Return _NumMdr_rpd_J 
				End Get
			End Property		


			
			<System.Runtime.InteropServices.ComVisible(False)>
			Partial Public Class TearOffJoinParameter

				''' <summary>
				''' This class creates or looks up conditions keyed by bare column name in the given
				''' JoinParameter. JoinClause properties call it only on their first read, and
				''' JoinClause.TearOff creates one instance per JoinClause.
				''' </summary>
				Public Sub New(ByVal clause As JoinParameter)
					' The JoinParameter is stored as given. The tear-off holds no other state, so
					' one instance can serve every first read of its JoinClause.
					Me._clause = clause
				End Sub

			
				''' <summary>
				''' Every read of this property does a dictionary lookup; the JoinClause property
				''' caches the result, so for one clause this runs once until a clear.
				''' </summary>
				Public ReadOnly Property NumPpr_rpd() As JoinCondition
					Get
						Dim jc As JoinCondition
						' The lookup comes first so a condition already added under "NumPpr_rpd",
						' whether by AddJoinCondition or an earlier read, is reused rather than
						' duplicated.
						If _clause.JoinConditions.ContainsKey("NumPpr_rpd") Then
							' The lookup returns whatever object is stored under the key,
							' including one that AddJoinCondition created with a different
							' Operand.
							jc = _clause.JoinConditions("NumPpr_rpd")
						Else
							' Unlike AddJoinCondition, this call passes "PropostaRecebePgtoDiv" as
							' the last constructor argument instead of Nothing.
							jc = New JoinCondition("NumPpr_rpd", Parameters.NumPpr_rpd, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgtoDiv")
							' The dictionary key checked above and the name given to the new
							' JoinCondition are the same literal, so a repeat read takes the
							' lookup branch.
							_clause.AddJoinCondition(jc)
						End If
						' Nothing is cached at this level; a second tear-off over the same
						' JoinParameter would return this same stored condition from the lookup
						' branch.
						Return jc
					End Get
				End Property	

				''' <summary>
				''' This holds the JoinParameter shared with the owning JoinClause, so conditions
				''' created here and those created through AddJoinCondition end up in the same
				''' dictionary.
				''' </summary>
				Private _clause as JoinParameter
			End Class

		End Class
		
	
End Class
