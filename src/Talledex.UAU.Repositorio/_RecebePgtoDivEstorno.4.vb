' Builds the filter and aggregate parts of a query on the _RecebePgtoDivEstorno entity, with one
' property per column. Reading a property on the where tear-off creates an equality WhereParameter
' for that column and adds it to the owning entity's Query under its QuerySource. Reading a
' property on the aggregate tear-off does the same with an AggregateParameter. AggregateClause
' sits in front of its tear-off and caches one parameter per column in a _W field, so repeated
' reads reuse one registered parameter instead of adding another. AggregateClauseReset clears
' those caches and calls the query's FlushAggregateParameters, so the next reads build and
' register from scratch.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL


Partial Public MustInherit Class _RecebePgtoDivEstorno
	Inherits SqlClientEntity

	#Region "Where Clause"
	Partial Public Class WhereClause

		#Region "TearOff's"
		Partial Public class TearOffWhereParameter

			''' <summary>
			''' This getter has a side effect: every read, even one that only inspects the result,
			''' builds a new parameter and appends it to the query. Reading Tipo_rpde twice
			''' therefore puts two Tipo_rpde conditions on the same query.
			''' </summary>
			Public ReadOnly Property Tipo_rpde() As WhereParameter
				Get
					' Pairs the literal column name with its Parameters entry and fixes the
					' operand to Equal. Nothing here assigns a value, so the caller fills one in
					' on the returned object.
					Dim where As WhereParameter = New WhereParameter("Tipo_rpde", Parameters.Tipo_rpde, WhereParameter.Operand.Equal)
					' Registration goes through the clause's entity, so the condition is added to
					' that entity's Query together with the entity's QuerySource rather than to
					' any query of its own.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' The object returned is the same reference that was just handed to
					' AddWhereParemeter.
					Return where
				End Get
			End Property

			''' <summary>
			''' Follows the same pattern as Tipo_rpde. Because each read adds another equality
			''' condition, a caller that must set the value and read it again should keep the first
			''' result in a local.
			''' </summary>
			Public ReadOnly Property NumParcGer_rpde() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumParcGer_rpde", Parameters.NumParcGer_rpde, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Every Cap*_rpde filter below is built the same way, with only the column name and
			''' its Parameters entry changing. The string and the Parameters member must name the
			''' same column, or the condition would pair one column's name with another's parameter.
			''' </summary>
			Public ReadOnly Property Cap_rpde() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Cap_rpde", Parameters.Cap_rpde, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapCorrecaoAtr_rpde() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapCorrecaoAtr_rpde", Parameters.CapCorrecaoAtr_rpde, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapJuros_rpde() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapJuros_rpde", Parameters.CapJuros_rpde, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapCorrecao_rpde() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapCorrecao_rpde", Parameters.CapCorrecao_rpde, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapMulta_rpde() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapMulta_rpde", Parameters.CapMulta_rpde, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapJurosAtr_rpde() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapJurosAtr_rpde", Parameters.CapJurosAtr_rpde, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapAcrescimo_rpde() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapAcrescimo_rpde", Parameters.CapAcrescimo_rpde, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapDesconto_rpde() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapDesconto_rpde", Parameters.CapDesconto_rpde, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapDescontoAntec_rpde() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapDescontoAntec_rpde", Parameters.CapDescontoAntec_rpde, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapTaxaBol_rpde() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapTaxaBol_rpde", Parameters.CapTaxaBol_rpde, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapDescontoCusta_rpde() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapDescontoCusta_rpde", Parameters.CapDescontoCusta_rpde, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapRepasse_rpde() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapRepasse_rpde", Parameters.CapRepasse_rpde, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property HistLancRec_rpde() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("HistLancRec_rpde", Parameters.HistLancRec_rpde, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Date columns use the same Equal operand as the others. A range on DataContabil_rpde
			''' is not built here; the caller would have to change the returned parameter.
			''' </summary>
			Public ReadOnly Property DataContabil_rpde() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataContabil_rpde", Parameters.DataContabil_rpde, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataVenci_rpde() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataVenci_rpde", Parameters.DataVenci_rpde, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataRec_rpde() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataRec_rpde", Parameters.DataRec_rpde, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TotParcGrupo_rpde() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("TotParcGrupo_rpde", Parameters.TotParcGrupo_rpde, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_rpde() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataCad_rpde", Parameters.DataCad_rpde, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Registers an equality filter on UsrCad_rpde against the entity's QuerySource, adding
			''' a new condition on each read.
			''' </summary>
			Public ReadOnly Property UsrCad_rpde() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("UsrCad_rpde", Parameters.UsrCad_rpde, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' This is the last where tear-off property in this part of the class. A column added
			''' here needs the same three steps: build the parameter, add it to the entity's Query
			''' with the QuerySource, then return it.
			''' </summary>
			Public ReadOnly Property CapDescontoCondicional_rpde() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapDescontoCondicional_rpde", Parameters.CapDescontoCondicional_rpde, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

		End Class
		#End Region

	End Class

	#End Region	

	#Region "Aggregate Clause"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Partial Public Class AggregateClause

		''' <summary>
		''' Every aggregate parameter created through this clause's tear-off is added to this
		''' entity's Query. The field is set only here in this code.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Creates the tear-off on first read and returns the same instance afterwards, so every
		''' cached getter below goes through one tear-off bound to this clause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				' A null field means the tear-off has not been built yet. AggregateClauseReset
				' does not clear this field, so the instance outlives resets.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				' The tear-off builds and registers parameters each time one of its properties is
				' read. It does not cache them; caching happens in the getters of this clause.
				Return _tearOff
			End Get
		End Property

		#Region "AggregateParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Partial Public class TearOffAggregateParameter

			''' <summary>
			''' The tear-off reaches the entity only through this clause reference, so it must be
			''' built with its owning clause, as the TearOff getter does.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				' This is the only assignment of _clause shown. Every getter in the tear-off
				' dereferences it to reach _entity.Query.
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Unlike the where tear-off, an aggregate parameter is built from only the column name
			''' and its Parameters entry. It has no operand and is added to the query without a
			''' QuerySource. Each read appends a new one.
			''' </summary>
			Public ReadOnly Property Empresa_rpde() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Empresa_rpde", Parameters.Empresa_rpde)
					' Each read registers another aggregate on the query. Callers that want one
					' aggregate per column use the cached properties on AggregateClause, which
					' call this getter only when their field is empty.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumReceb_rpde() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumReceb_rpde", Parameters.NumReceb_rpde)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoRpg_rpde() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("TipoRpg_rpde", Parameters.TipoRpg_rpde)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Registers an aggregate over NumCont_rpde each time it is read.
			''' </summary>
			Public ReadOnly Property NumCont_rpde() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumCont_rpde", Parameters.NumCont_rpde)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParc_rpde() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumParc_rpde", Parameters.NumParc_rpde)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVend_rpde() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumVend_rpde", Parameters.NumVend_rpde)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_rpde() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Obra_rpde", Parameters.Obra_rpde)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ParcType_rpde() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ParcType_rpde", Parameters.ParcType_rpde)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Tipo_rpde exists on both tear-offs. On the where side it adds an equality filter;
			''' here it adds an aggregate, and the two go to different collections on the same
			''' Query.
			''' </summary>
			Public ReadOnly Property Tipo_rpde() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Tipo_rpde", Parameters.Tipo_rpde)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParcGer_rpde() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumParcGer_rpde", Parameters.NumParcGer_rpde)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cap_rpde() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Cap_rpde", Parameters.Cap_rpde)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapCorrecaoAtr_rpde() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CapCorrecaoAtr_rpde", Parameters.CapCorrecaoAtr_rpde)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' This is the last aggregate tear-off property in this part of the class. The cached
			''' getters below also call tear-off members for later columns such as CapCorrecao_rpde.
			''' </summary>
			Public ReadOnly Property CapJuros_rpde() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CapJuros_rpde", Parameters.CapJuros_rpde)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' This back-reference is set by the constructor and is needed by every getter to reach
			''' the entity's Query.
			''' </summary>
			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Cached accessor. On the first read the field is null, so the tear-off builds and
		''' registers the parameter and the result is stored. Later reads return the stored object
		''' without touching the query. For example, reading Empresa_rpde three times registers one
		''' aggregate, while reading TearOff.Empresa_rpde three times registers three.
		''' </summary>
		Public ReadOnly Property Empresa_rpde() As AggregateParameter 
			Get
				' A null field is the only trigger for building the parameter again, which is how
				' AggregateClauseReset forces re-registration.
				If _Empresa_rpde_W Is Nothing Then
					_Empresa_rpde_W = TearOff.Empresa_rpde
				End If
				Return _Empresa_rpde_W
			End Get
		End Property

		''' <summary>
		''' Same lazy pattern. The first read of NumReceb_rpde adds its aggregate to the query, and
		''' later reads reuse it until a reset.
		''' </summary>
		Public ReadOnly Property NumReceb_rpde() As AggregateParameter 
			Get
				If _NumReceb_rpde_W Is Nothing Then
					_NumReceb_rpde_W = TearOff.NumReceb_rpde
				End If
				Return _NumReceb_rpde_W
			End Get
		End Property

		Public ReadOnly Property TipoRpg_rpde() As AggregateParameter 
			Get
				If _TipoRpg_rpde_W Is Nothing Then
					_TipoRpg_rpde_W = TearOff.TipoRpg_rpde
				End If
				Return _TipoRpg_rpde_W
			End Get
		End Property

		''' <summary>
		''' The first read of NumCont_rpde goes through TearOff, which creates the tear-off itself
		''' if this clause has not yet needed one.
		''' </summary>
		Public ReadOnly Property NumCont_rpde() As AggregateParameter 
			Get
				If _NumCont_rpde_W Is Nothing Then
					_NumCont_rpde_W = TearOff.NumCont_rpde
				End If
				Return _NumCont_rpde_W
			End Get
		End Property

		Public ReadOnly Property NumParc_rpde() As AggregateParameter 
			Get
				If _NumParc_rpde_W Is Nothing Then
					_NumParc_rpde_W = TearOff.NumParc_rpde
				End If
				Return _NumParc_rpde_W
			End Get
		End Property

		Public ReadOnly Property NumVend_rpde() As AggregateParameter 
			Get
				If _NumVend_rpde_W Is Nothing Then
					_NumVend_rpde_W = TearOff.NumVend_rpde
				End If
				Return _NumVend_rpde_W
			End Get
		End Property

		Public ReadOnly Property Obra_rpde() As AggregateParameter 
			Get
				If _Obra_rpde_W Is Nothing Then
					_Obra_rpde_W = TearOff.Obra_rpde
				End If
				Return _Obra_rpde_W
			End Get
		End Property

		Public ReadOnly Property ParcType_rpde() As AggregateParameter 
			Get
				If _ParcType_rpde_W Is Nothing Then
					_ParcType_rpde_W = TearOff.ParcType_rpde
				End If
				Return _ParcType_rpde_W
			End Get
		End Property

		''' <summary>
		''' The cached Tipo_rpde here is separate from the where tear-off's Tipo_rpde, and reading
		''' this one does not add a filter.
		''' </summary>
		Public ReadOnly Property Tipo_rpde() As AggregateParameter 
			Get
				If _Tipo_rpde_W Is Nothing Then
					_Tipo_rpde_W = TearOff.Tipo_rpde
				End If
				Return _Tipo_rpde_W
			End Get
		End Property

		Public ReadOnly Property NumParcGer_rpde() As AggregateParameter 
			Get
				If _NumParcGer_rpde_W Is Nothing Then
					_NumParcGer_rpde_W = TearOff.NumParcGer_rpde
				End If
				Return _NumParcGer_rpde_W
			End Get
		End Property

		''' <summary>
		''' Cap_rpde and the Cap*_rpde getters that follow each cache independently, so reading one
		''' column never registers another.
		''' </summary>
		Public ReadOnly Property Cap_rpde() As AggregateParameter 
			Get
				If _Cap_rpde_W Is Nothing Then
					_Cap_rpde_W = TearOff.Cap_rpde
				End If
				Return _Cap_rpde_W
			End Get
		End Property

		Public ReadOnly Property CapCorrecaoAtr_rpde() As AggregateParameter 
			Get
				If _CapCorrecaoAtr_rpde_W Is Nothing Then
					_CapCorrecaoAtr_rpde_W = TearOff.CapCorrecaoAtr_rpde
				End If
				Return _CapCorrecaoAtr_rpde_W
			End Get
		End Property

		Public ReadOnly Property CapJuros_rpde() As AggregateParameter 
			Get
				If _CapJuros_rpde_W Is Nothing Then
					_CapJuros_rpde_W = TearOff.CapJuros_rpde
				End If
				Return _CapJuros_rpde_W
			End Get
		End Property

		''' <summary>
		''' Delegates to the tear-off's CapCorrecao_rpde. From here on, each column follows the same
		''' rule of one registration per column until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property CapCorrecao_rpde() As AggregateParameter 
			Get
				If _CapCorrecao_rpde_W Is Nothing Then
					_CapCorrecao_rpde_W = TearOff.CapCorrecao_rpde
				End If
				Return _CapCorrecao_rpde_W
			End Get
		End Property

		Public ReadOnly Property CapMulta_rpde() As AggregateParameter 
			Get
				If _CapMulta_rpde_W Is Nothing Then
					_CapMulta_rpde_W = TearOff.CapMulta_rpde
				End If
				Return _CapMulta_rpde_W
			End Get
		End Property

		Public ReadOnly Property CapJurosAtr_rpde() As AggregateParameter 
			Get
				If _CapJurosAtr_rpde_W Is Nothing Then
					_CapJurosAtr_rpde_W = TearOff.CapJurosAtr_rpde
				End If
				Return _CapJurosAtr_rpde_W
			End Get
		End Property

		Public ReadOnly Property CapAcrescimo_rpde() As AggregateParameter 
			Get
				If _CapAcrescimo_rpde_W Is Nothing Then
					_CapAcrescimo_rpde_W = TearOff.CapAcrescimo_rpde
				End If
				Return _CapAcrescimo_rpde_W
			End Get
		End Property

		Public ReadOnly Property CapDesconto_rpde() As AggregateParameter 
			Get
				If _CapDesconto_rpde_W Is Nothing Then
					_CapDesconto_rpde_W = TearOff.CapDesconto_rpde
				End If
				Return _CapDesconto_rpde_W
			End Get
		End Property

		Public ReadOnly Property CapDescontoAntec_rpde() As AggregateParameter 
			Get
				If _CapDescontoAntec_rpde_W Is Nothing Then
					_CapDescontoAntec_rpde_W = TearOff.CapDescontoAntec_rpde
				End If
				Return _CapDescontoAntec_rpde_W
			End Get
		End Property

		Public ReadOnly Property CapTaxaBol_rpde() As AggregateParameter 
			Get
				If _CapTaxaBol_rpde_W Is Nothing Then
					_CapTaxaBol_rpde_W = TearOff.CapTaxaBol_rpde
				End If
				Return _CapTaxaBol_rpde_W
			End Get
		End Property

		Public ReadOnly Property CapDescontoCusta_rpde() As AggregateParameter 
			Get
				If _CapDescontoCusta_rpde_W Is Nothing Then
					_CapDescontoCusta_rpde_W = TearOff.CapDescontoCusta_rpde
				End If
				Return _CapDescontoCusta_rpde_W
			End Get
		End Property

		Public ReadOnly Property CapRepasse_rpde() As AggregateParameter 
			Get
				If _CapRepasse_rpde_W Is Nothing Then
					_CapRepasse_rpde_W = TearOff.CapRepasse_rpde
				End If
				Return _CapRepasse_rpde_W
			End Get
		End Property

		Public ReadOnly Property HistLancRec_rpde() As AggregateParameter 
			Get
				If _HistLancRec_rpde_W Is Nothing Then
					_HistLancRec_rpde_W = TearOff.HistLancRec_rpde
				End If
				Return _HistLancRec_rpde_W
			End Get
		End Property

		''' <summary>
		''' Date columns are cached like the others, so one DataContabil_rpde aggregate stays on the
		''' query no matter how often this property is read.
		''' </summary>
		Public ReadOnly Property DataContabil_rpde() As AggregateParameter 
			Get
				If _DataContabil_rpde_W Is Nothing Then
					_DataContabil_rpde_W = TearOff.DataContabil_rpde
				End If
				Return _DataContabil_rpde_W
			End Get
		End Property

		Public ReadOnly Property DataVenci_rpde() As AggregateParameter 
			Get
				If _DataVenci_rpde_W Is Nothing Then
					_DataVenci_rpde_W = TearOff.DataVenci_rpde
				End If
				Return _DataVenci_rpde_W
			End Get
		End Property

		Public ReadOnly Property DataRec_rpde() As AggregateParameter 
			Get
				If _DataRec_rpde_W Is Nothing Then
					_DataRec_rpde_W = TearOff.DataRec_rpde
				End If
				Return _DataRec_rpde_W
			End Get
		End Property

		Public ReadOnly Property TotParcGrupo_rpde() As AggregateParameter 
			Get
				If _TotParcGrupo_rpde_W Is Nothing Then
					_TotParcGrupo_rpde_W = TearOff.TotParcGrupo_rpde
				End If
				Return _TotParcGrupo_rpde_W
			End Get
		End Property

		Public ReadOnly Property DataCad_rpde() As AggregateParameter 
			Get
				If _DataCad_rpde_W Is Nothing Then
					_DataCad_rpde_W = TearOff.DataCad_rpde
				End If
				Return _DataCad_rpde_W
			End Get
		End Property

		''' <summary>
		''' Caches the UsrCad_rpde aggregate after its first read.
		''' </summary>
		Public ReadOnly Property UsrCad_rpde() As AggregateParameter 
			Get
				If _UsrCad_rpde_W Is Nothing Then
					_UsrCad_rpde_W = TearOff.UsrCad_rpde
				End If
				Return _UsrCad_rpde_W
			End Get
		End Property

		''' <summary>
		''' This is the last cached accessor. Its field is the final one cleared in
		''' AggregateClauseReset, and any new column needs its own field, getter and reset line.
		''' </summary>
		Public ReadOnly Property CapDescontoCondicional_rpde() As AggregateParameter 
			Get
				If _CapDescontoCondicional_rpde_W Is Nothing Then
					_CapDescontoCondicional_rpde_W = TearOff.CapDescontoCondicional_rpde
				End If
				Return _CapDescontoCondicional_rpde_W
			End Get
		End Property
			
		''' <summary>
		''' Returns the clause to its starting state so a new set of aggregates can be built on the
		''' same entity. Every cached field is set to Nothing, and then the query's aggregate
		''' parameters are flushed. Example: after Empresa_rpde has been read once, a reset followed
		''' by another read builds and registers a new Empresa_rpde aggregate instead of returning
		''' the old object.
		''' </summary>
		Public Sub AggregateClauseReset()

		' The caches must be cleared for the reset to take effect. If a field kept its object, its
		' getter would keep returning the parameter from before the reset and would never register
		' it again. A column added later must also be cleared in this list.
		_Empresa_rpde_W = Nothing
		_NumReceb_rpde_W = Nothing
		_TipoRpg_rpde_W = Nothing
		_NumCont_rpde_W = Nothing
		_NumParc_rpde_W = Nothing
		_NumVend_rpde_W = Nothing
		_Obra_rpde_W = Nothing
		_ParcType_rpde_W = Nothing
		_Tipo_rpde_W = Nothing
		_NumParcGer_rpde_W = Nothing
		_Cap_rpde_W = Nothing
		_CapCorrecaoAtr_rpde_W = Nothing
		_CapJuros_rpde_W = Nothing
		_CapCorrecao_rpde_W = Nothing
		_CapMulta_rpde_W = Nothing
		_CapJurosAtr_rpde_W = Nothing
		_CapAcrescimo_rpde_W = Nothing
		_CapDesconto_rpde_W = Nothing
		_CapDescontoAntec_rpde_W = Nothing
		_CapTaxaBol_rpde_W = Nothing
		_CapDescontoCusta_rpde_W = Nothing
		_CapRepasse_rpde_W = Nothing
		_HistLancRec_rpde_W = Nothing
		_DataContabil_rpde_W = Nothing
		_DataVenci_rpde_W = Nothing
		_DataRec_rpde_W = Nothing
		_TotParcGrupo_rpde_W = Nothing
		_DataCad_rpde_W = Nothing
		_UsrCad_rpde_W = Nothing
		_CapDescontoCondicional_rpde_W = Nothing
			' Called after every field has been cleared. The tear-off and the entity references
			' are left unchanged, so the next reads reuse the same tear-off.
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' There is one cache field per column. Each stays null until its property is first read,
		''' and becomes null again after AggregateClauseReset.
		''' </summary>
		Private _Empresa_rpde_W As AggregateParameter = Nothing
		Private _NumReceb_rpde_W As AggregateParameter = Nothing
		Private _TipoRpg_rpde_W As AggregateParameter = Nothing
		Private _NumCont_rpde_W As AggregateParameter = Nothing
		Private _NumParc_rpde_W As AggregateParameter = Nothing
		Private _NumVend_rpde_W As AggregateParameter = Nothing
		Private _Obra_rpde_W As AggregateParameter = Nothing
		Private _ParcType_rpde_W As AggregateParameter = Nothing
		Private _Tipo_rpde_W As AggregateParameter = Nothing
		Private _NumParcGer_rpde_W As AggregateParameter = Nothing
		Private _Cap_rpde_W As AggregateParameter = Nothing
		Private _CapCorrecaoAtr_rpde_W As AggregateParameter = Nothing
		Private _CapJuros_rpde_W As AggregateParameter = Nothing
		Private _CapCorrecao_rpde_W As AggregateParameter = Nothing
		Private _CapMulta_rpde_W As AggregateParameter = Nothing
		Private _CapJurosAtr_rpde_W As AggregateParameter = Nothing
		Private _CapAcrescimo_rpde_W As AggregateParameter = Nothing
		Private _CapDesconto_rpde_W As AggregateParameter = Nothing
		Private _CapDescontoAntec_rpde_W As AggregateParameter = Nothing
		Private _CapTaxaBol_rpde_W As AggregateParameter = Nothing
		Private _CapDescontoCusta_rpde_W As AggregateParameter = Nothing
		Private _CapRepasse_rpde_W As AggregateParameter = Nothing
		Private _HistLancRec_rpde_W As AggregateParameter = Nothing
		Private _DataContabil_rpde_W As AggregateParameter = Nothing
		Private _DataVenci_rpde_W As AggregateParameter = Nothing
		Private _DataRec_rpde_W As AggregateParameter = Nothing
		Private _TotParcGrupo_rpde_W As AggregateParameter = Nothing
		Private _DataCad_rpde_W As AggregateParameter = Nothing
		Private _UsrCad_rpde_W As AggregateParameter = Nothing
		''' <summary>
		''' The list of fields must match the list of Nothing assignments in AggregateClauseReset
		''' one for one, or a column's aggregate would survive resets.
		''' </summary>
		Private _CapDescontoCondicional_rpde_W As AggregateParameter = Nothing
		
		''' <summary>
		''' This is the owning entity whose Query receives every aggregate parameter created through
		''' this clause.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Set only by the TearOff getter and never reset.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter
	End Class		
	#End Region	
	
End Class
