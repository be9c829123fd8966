' Builds the query filters and aggregate parameters for the campaign discount entity, with one
' parameter per column, and hands them to the query held by the entity. The WhereClause tear-off
' builds a new equality WhereParameter on every property read and adds it to the entity's Query
' under its QuerySource. The WhereClause properties ask the tear-off only once per column and
' cache the result, so reading a column many times adds only one filter. WhereClauseReset empties
' those caches and flushes the query's where parameters, so the next read of a column registers a
' new parameter. AggregateClause uses the same lazy caching over a single
' TearOffAggregateParameter that it builds on first use.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _CampanhaDesconto
	Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

#Region "TearOff's"
		''' <summary>
		''' Hidden from COM clients. Reading a property here has a side effect: each get builds a
		''' parameter and also appends it to the entity's query. Reading the same property twice
		''' therefore adds two filters on that column. The caching properties of WhereClause give
		''' one filter per column instead.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public class TearOffWhereParameter

			''' <summary>
			''' Keeps the owning clause so that every property can reach the entity, its Query and
			''' its QuerySource through it. The clause must already hold an entity before any
			''' property is read, because each get dereferences Me._clause._entity.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Equality filter on Num_cd. The value comes from the shared Parameters.Num_cd member,
			''' and the operand is set to Equal when the parameter is built; nothing in this class
			''' changes it later.
			''' </summary>
			Public ReadOnly Property Num_cd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Num_cd", Parameters.Num_cd, WhereParameter.Operand.Equal)
					' Registration happens inside the getter, before the caller receives the
					' parameter. The filter is therefore part of the query even if the caller
					' ignores the returned object.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Same build-and-register steps as Num_cd. The column name is a string literal, so
			''' renaming this property does not change the name passed to WhereParameter.
			''' </summary>
			Public ReadOnly Property Descr_cd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Descr_cd", Parameters.Descr_cd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' This column name ends in _dc instead of the _cd used by its siblings. The string
			''' literal and the Parameters member both use that same spelling.
			''' </summary>
			Public ReadOnly Property ConfiguracaoPorEmpresa_dc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ConfiguracaoPorEmpresa_dc", Parameters.ConfiguracaoPorEmpresa_dc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Date columns get Equal just like all the others. Every property in this tear-off
			''' uses Operand.Equal, and no range operand is chosen for dates here.
			''' </summary>
			Public ReadOnly Property DataInicio_cd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataInicio_cd", Parameters.DataInicio_cd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' DataTermino_cd works independently of DataInicio_cd. Reading one does not add the
			''' other, so a start/end pair needs two reads.
			''' </summary>
			Public ReadOnly Property DataTermino_cd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataTermino_cd", Parameters.DataTermino_cd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_cd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataCad_cd", Parameters.DataCad_cd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_cd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("UsrCad_cd", Parameters.UsrCad_cd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_cd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("AtInat_cd", Parameters.AtInat_cd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoDesconto_cd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("TipoDesconto_cd", Parameters.TipoDesconto_cd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeParcelasSemAtraso_cd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("QtdeParcelasSemAtraso_cd", Parameters.QtdeParcelasSemAtraso_cd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Anexos_cd is filtered the same way as the scalar columns: the value from
			''' Parameters.Anexos_cd, compared with Equal.
			''' </summary>
			Public ReadOnly Property Anexos_cd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Anexos_cd", Parameters.Anexos_cd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The sale-period columns DataInicioVenda_cd and DataTerminoVenda_cd are kept separate
			''' from DataInicio_cd and DataTermino_cd, and each gets its own filter.
			''' </summary>
			Public ReadOnly Property DataInicioVenda_cd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataInicioVenda_cd", Parameters.DataInicioVenda_cd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataTerminoVenda_cd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataTerminoVenda_cd", Parameters.DataTerminoVenda_cd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeParcelasRec_cd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("QtdeParcelasRec_cd", Parameters.QtdeParcelasRec_cd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValMinimoRecebimento_cd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValMinimoRecebimento_cd", Parameters.ValMinimoRecebimento_cd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The Inicial/Final pair, like the Inicio/Fim pairs further down, becomes two separate
			''' equality filters. This class builds no combined range filter from them.
			''' </summary>
			Public ReadOnly Property InadimplenciaInicial_cd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("InadimplenciaInicial_cd", Parameters.InadimplenciaInicial_cd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property InadimplenciaFinal_cd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("InadimplenciaFinal_cd", Parameters.InadimplenciaFinal_cd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoFaixa_cd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("TipoFaixa_cd", Parameters.TipoFaixa_cd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PontuaSemAntecipacao_cd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PontuaSemAntecipacao_cd", Parameters.PontuaSemAntecipacao_cd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PontuaAtrasadas_cd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PontuaAtrasadas_cd", Parameters.PontuaAtrasadas_cd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' PorcentagemDesconto_cd is matched by equality against
			''' Parameters.PorcentagemDesconto_cd. A percentage that differs in any digit does not
			''' match.
			''' </summary>
			Public ReadOnly Property PorcentagemDesconto_cd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcentagemDesconto_cd", Parameters.PorcentagemDesconto_cd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DescontarQualParcela_cd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DescontarQualParcela_cd", Parameters.DescontarQualParcela_cd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VencimentoParcelaInicio_cd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("VencimentoParcelaInicio_cd", Parameters.VencimentoParcelaInicio_cd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VencimentoParcelaFim_cd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("VencimentoParcelaFim_cd", Parameters.VencimentoParcelaFim_cd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DiasDeAdimplenciaInicio_cd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DiasDeAdimplenciaInicio_cd", Parameters.DiasDeAdimplenciaInicio_cd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DiasDeAdimplenciaFim_cd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DiasDeAdimplenciaFim_cd", Parameters.DiasDeAdimplenciaFim_cd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' One of two "only in campaign installments" columns. Its counterpart is
			''' InadimplenciaSoEmParcDaCampanha_cd, and each gets its own parameter.
			''' </summary>
			Public ReadOnly Property AdimplenciaSoEmParcDaCampanha_cd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("AdimplenciaSoEmParcDaCampanha_cd", Parameters.AdimplenciaSoEmParcDaCampanha_cd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdParcInadimplenteInicio_cd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("QtdParcInadimplenteInicio_cd", Parameters.QtdParcInadimplenteInicio_cd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdParcInadimplenteFim_cd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("QtdParcInadimplenteFim_cd", Parameters.QtdParcInadimplenteFim_cd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property InadimplenciaSoEmParcDaCampanha_cd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("InadimplenciaSoEmParcDaCampanha_cd", Parameters.InadimplenciaSoEmParcDaCampanha_cd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Last tear-off property. A column added here is cached and reset only if WhereClause
			''' also gains a caching property, a backing field and a line in WhereClauseReset.
			''' </summary>
			Public ReadOnly Property PendAprov_cd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PendAprov_cd", Parameters.PendAprov_cd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' The owning WhereClause. It is set once in the constructor and never reassigned in
			''' this class.
			''' </summary>
			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' Caching wrapper over the tear-off. The first read builds and registers the filter, and
		''' later reads return that same object. The query then holds one InadimplenciaInicial_cd
		''' filter no matter how often this is read, until WhereClauseReset clears the cache.
		''' </summary>
		Public ReadOnly Property InadimplenciaInicial_cd() As WhereParameter 
			Get
				' Nothing means this column has not been requested since construction or since the
				' last WhereClauseReset. Only in that case is the tear-off asked, and it adds a
				' parameter to the query.
				If _InadimplenciaInicial_cd_W Is Nothing Then
					_InadimplenciaInicial_cd_W = TearOff.InadimplenciaInicial_cd
				End If
				Return _InadimplenciaInicial_cd_W
			End Get
		End Property

		Public ReadOnly Property InadimplenciaFinal_cd() As WhereParameter 
			Get
				If _InadimplenciaFinal_cd_W Is Nothing Then
					_InadimplenciaFinal_cd_W = TearOff.InadimplenciaFinal_cd
				End If
				Return _InadimplenciaFinal_cd_W
			End Get
		End Property

		''' <summary>
		''' Worked example: reading TipoFaixa_cd twice finds Nothing on the first read and calls
		''' TearOff.TipoFaixa_cd, which adds one parameter. The second read returns the cached
		''' object, so the query still has one filter. After WhereClauseReset, the next read adds a
		''' new one.
		''' </summary>
		Public ReadOnly Property TipoFaixa_cd() As WhereParameter 
			Get
				If _TipoFaixa_cd_W Is Nothing Then
					_TipoFaixa_cd_W = TearOff.TipoFaixa_cd
				End If
				Return _TipoFaixa_cd_W
			End Get
		End Property

		Public ReadOnly Property PontuaSemAntecipacao_cd() As WhereParameter 
			Get
				If _PontuaSemAntecipacao_cd_W Is Nothing Then
					_PontuaSemAntecipacao_cd_W = TearOff.PontuaSemAntecipacao_cd
				End If
				Return _PontuaSemAntecipacao_cd_W
			End Get
		End Property

		Public ReadOnly Property PontuaAtrasadas_cd() As WhereParameter 
			Get
				If _PontuaAtrasadas_cd_W Is Nothing Then
					_PontuaAtrasadas_cd_W = TearOff.PontuaAtrasadas_cd
				End If
				Return _PontuaAtrasadas_cd_W
			End Get
		End Property

		''' <summary>
		''' Setting a value on the returned parameter changes the filter already registered in the
		''' query, because the cached object is the same one the tear-off added.
		''' </summary>
		Public ReadOnly Property PorcentagemDesconto_cd() As WhereParameter 
			Get
				If _PorcentagemDesconto_cd_W Is Nothing Then
					_PorcentagemDesconto_cd_W = TearOff.PorcentagemDesconto_cd
				End If
				Return _PorcentagemDesconto_cd_W
			End Get
		End Property

		Public ReadOnly Property DescontarQualParcela_cd() As WhereParameter 
			Get
				If _DescontarQualParcela_cd_W Is Nothing Then
					_DescontarQualParcela_cd_W = TearOff.DescontarQualParcela_cd
				End If
				Return _DescontarQualParcela_cd_W
			End Get
		End Property

		''' <summary>
		''' VencimentoParcelaInicio_cd and VencimentoParcelaFim_cd are cached independently. Reading
		''' one leaves the other's field at Nothing and adds nothing for it.
		''' </summary>
		Public ReadOnly Property VencimentoParcelaInicio_cd() As WhereParameter 
			Get
				If _VencimentoParcelaInicio_cd_W Is Nothing Then
					_VencimentoParcelaInicio_cd_W = TearOff.VencimentoParcelaInicio_cd
				End If
				Return _VencimentoParcelaInicio_cd_W
			End Get
		End Property

		Public ReadOnly Property VencimentoParcelaFim_cd() As WhereParameter 
			Get
				If _VencimentoParcelaFim_cd_W Is Nothing Then
					_VencimentoParcelaFim_cd_W = TearOff.VencimentoParcelaFim_cd
				End If
				Return _VencimentoParcelaFim_cd_W
			End Get
		End Property

		Public ReadOnly Property DiasDeAdimplenciaInicio_cd() As WhereParameter 
			Get
				If _DiasDeAdimplenciaInicio_cd_W Is Nothing Then
					_DiasDeAdimplenciaInicio_cd_W = TearOff.DiasDeAdimplenciaInicio_cd
				End If
				Return _DiasDeAdimplenciaInicio_cd_W
			End Get
		End Property

		Public ReadOnly Property DiasDeAdimplenciaFim_cd() As WhereParameter 
			Get
				If _DiasDeAdimplenciaFim_cd_W Is Nothing Then
					_DiasDeAdimplenciaFim_cd_W = TearOff.DiasDeAdimplenciaFim_cd
				End If
				Return _DiasDeAdimplenciaFim_cd_W
			End Get
		End Property

		''' <summary>
		''' Kept in its own field, separate from InadimplenciaSoEmParcDaCampanha_cd, even though the
		''' two names differ only in the prefix.
		''' </summary>
		Public ReadOnly Property AdimplenciaSoEmParcDaCampanha_cd() As WhereParameter 
			Get
				If _AdimplenciaSoEmParcDaCampanha_cd_W Is Nothing Then
					_AdimplenciaSoEmParcDaCampanha_cd_W = TearOff.AdimplenciaSoEmParcDaCampanha_cd
				End If
				Return _AdimplenciaSoEmParcDaCampanha_cd_W
			End Get
		End Property

		Public ReadOnly Property QtdParcInadimplenteInicio_cd() As WhereParameter 
			Get
				If _QtdParcInadimplenteInicio_cd_W Is Nothing Then
					_QtdParcInadimplenteInicio_cd_W = TearOff.QtdParcInadimplenteInicio_cd
				End If
				Return _QtdParcInadimplenteInicio_cd_W
			End Get
		End Property

		Public ReadOnly Property QtdParcInadimplenteFim_cd() As WhereParameter 
			Get
				If _QtdParcInadimplenteFim_cd_W Is Nothing Then
					_QtdParcInadimplenteFim_cd_W = TearOff.QtdParcInadimplenteFim_cd
				End If
				Return _QtdParcInadimplenteFim_cd_W
			End Get
		End Property

		Public ReadOnly Property InadimplenciaSoEmParcDaCampanha_cd() As WhereParameter 
			Get
				If _InadimplenciaSoEmParcDaCampanha_cd_W Is Nothing Then
					_InadimplenciaSoEmParcDaCampanha_cd_W = TearOff.InadimplenciaSoEmParcDaCampanha_cd
				End If
				Return _InadimplenciaSoEmParcDaCampanha_cd_W
			End Get
		End Property

		''' <summary>
		''' Last caching property. Like the others, it depends on WhereClauseReset to set its field
		''' back to Nothing.
		''' </summary>
		Public ReadOnly Property PendAprov_cd() As WhereParameter 
			Get
				If _PendAprov_cd_W Is Nothing Then
					_PendAprov_cd_W = TearOff.PendAprov_cd
				End If
				Return _PendAprov_cd_W
			End Get
		End Property

			''' <summary>
			''' Clears state in two places that must stay consistent: the cached parameters in this
			''' clause and the where parameters already added to the entity's query. Clearing only
			''' the cache would leave the old filters in the query. Flushing only the query would
			''' leave the cached properties returning parameters that are no longer registered, and
			''' later reads would not add them back.
			''' </summary>
			Public Sub WhereClauseReset()

			' Every column's cache field is cleared, one line per column, in the same order as the
			' tear-off properties. A column missing here would keep a stale parameter after a
			' reset.
			_Num_cd_W = Nothing
			_Descr_cd_W = Nothing
			_ConfiguracaoPorEmpresa_dc_W = Nothing
			_DataInicio_cd_W = Nothing
			_DataTermino_cd_W = Nothing
			_DataCad_cd_W = Nothing
			_UsrCad_cd_W = Nothing
			_AtInat_cd_W = Nothing
			_TipoDesconto_cd_W = Nothing
			_QtdeParcelasSemAtraso_cd_W = Nothing
			_Anexos_cd_W = Nothing
			_DataInicioVenda_cd_W = Nothing
			_DataTerminoVenda_cd_W = Nothing
			_QtdeParcelasRec_cd_W = Nothing
			_ValMinimoRecebimento_cd_W = Nothing
			_InadimplenciaInicial_cd_W = Nothing
			_InadimplenciaFinal_cd_W = Nothing
			_TipoFaixa_cd_W = Nothing
			_PontuaSemAntecipacao_cd_W = Nothing
			_PontuaAtrasadas_cd_W = Nothing
			_PorcentagemDesconto_cd_W = Nothing
			_DescontarQualParcela_cd_W = Nothing
			_VencimentoParcelaInicio_cd_W = Nothing
			_VencimentoParcelaFim_cd_W = Nothing
			_DiasDeAdimplenciaInicio_cd_W = Nothing
			_DiasDeAdimplenciaFim_cd_W = Nothing
			_AdimplenciaSoEmParcDaCampanha_cd_W = Nothing
			_QtdParcInadimplenteInicio_cd_W = Nothing
			_QtdParcInadimplenteFim_cd_W = Nothing
			_InadimplenciaSoEmParcDaCampanha_cd_W = Nothing
			_PendAprov_cd_W = Nothing
				' Runs after all caches are cleared. The next read of any column then goes back to
				' the tear-off and adds a new filter to the emptied query.
				Me._entity.Query.FlushWhereParameters()

			End Sub
	
	End Class	

#End Region	

#Region "Aggregate Clause"
	<System.Runtime.InteropServices.ComVisible(False)>
	Partial Public Class AggregateClause

		''' <summary>
		''' Keeps the entity the aggregate parameters belong to. The tear-off is not built here; it
		''' is built on the first read of TearOff.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' One tear-off per clause, built lazily and given Me so it can reach this clause. Every
		''' caching property below goes through it.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Same lazy caching as the where properties: the first read asks the tear-off, and later
		''' reads return the stored AggregateParameter. Nothing in this class sets these fields back
		''' to Nothing, so once filled, a field keeps its parameter for the life of the clause.
		''' </summary>
		Public ReadOnly Property Num_cd() As AggregateParameter 
			Get
				If _Num_cd_W Is Nothing Then
					_Num_cd_W = TearOff.Num_cd
				End If
				Return _Num_cd_W
			End Get
		End Property

		Public ReadOnly Property Descr_cd() As AggregateParameter 
			Get
				If _Descr_cd_W Is Nothing Then
					_Descr_cd_W = TearOff.Descr_cd
				End If
				Return _Descr_cd_W
			End Get
		End Property

		''' <summary>
		''' Uses the _dc spelling in both the backing field and the tear-off member, matching the
		''' column name used in the where tear-off.
		''' </summary>
		Public ReadOnly Property ConfiguracaoPorEmpresa_dc() As AggregateParameter 
			Get
				If _ConfiguracaoPorEmpresa_dc_W Is Nothing Then
					_ConfiguracaoPorEmpresa_dc_W = TearOff.ConfiguracaoPorEmpresa_dc
				End If
				Return _ConfiguracaoPorEmpresa_dc_W
			End Get
		End Property

		Public ReadOnly Property DataInicio_cd() As AggregateParameter 
			Get
				If _DataInicio_cd_W Is Nothing Then
					_DataInicio_cd_W = TearOff.DataInicio_cd
				End If
				Return _DataInicio_cd_W
			End Get
		End Property

		Public ReadOnly Property DataTermino_cd() As AggregateParameter 
			Get
				If _DataTermino_cd_W Is Nothing Then
					_DataTermino_cd_W = TearOff.DataTermino_cd
				End If
				Return _DataTermino_cd_W
			End Get
		End Property

		Public ReadOnly Property DataCad_cd() As AggregateParameter 
			Get
				If _DataCad_cd_W Is Nothing Then
					_DataCad_cd_W = TearOff.DataCad_cd
				End If
				Return _DataCad_cd_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_cd() As AggregateParameter 
			Get
				If _UsrCad_cd_W Is Nothing Then
					_UsrCad_cd_W = TearOff.UsrCad_cd
				End If
				Return _UsrCad_cd_W
			End Get
		End Property

		Public ReadOnly Property AtInat_cd() As AggregateParameter 
			Get
				If _AtInat_cd_W Is Nothing Then
					_AtInat_cd_W = TearOff.AtInat_cd
				End If
				Return _AtInat_cd_W
			End Get
		End Property

		''' <summary>
		''' Reading TipoDesconto_cd on a new clause first builds the tear-off through TearOff, then
		''' fills _TipoDesconto_cd_W. A second read touches neither.
		''' </summary>
		Public ReadOnly Property TipoDesconto_cd() As AggregateParameter 
			Get
				If _TipoDesconto_cd_W Is Nothing Then
					_TipoDesconto_cd_W = TearOff.TipoDesconto_cd
				End If
				Return _TipoDesconto_cd_W
			End Get
		End Property

		Public ReadOnly Property QtdeParcelasSemAtraso_cd() As AggregateParameter 
			Get
				If _QtdeParcelasSemAtraso_cd_W Is Nothing Then
					_QtdeParcelasSemAtraso_cd_W = TearOff.QtdeParcelasSemAtraso_cd
				End If
				Return _QtdeParcelasSemAtraso_cd_W
			End Get
		End Property

		Public ReadOnly Property Anexos_cd() As AggregateParameter 
			Get
				If _Anexos_cd_W Is Nothing Then
					_Anexos_cd_W = TearOff.Anexos_cd
				End If
				Return _Anexos_cd_W
			End Get
		End Property

		''' <summary>
		''' Backing caches for the aggregate properties, one per column. Nothing means the tear-off
		''' has not yet been asked for that column on this clause.
		''' </summary>
		Private _Num_cd_W As AggregateParameter = Nothing
		Private _Descr_cd_W As AggregateParameter = Nothing
		Private _ConfiguracaoPorEmpresa_dc_W As AggregateParameter = Nothing
		Private _DataInicio_cd_W As AggregateParameter = Nothing
		Private _DataTermino_cd_W As AggregateParameter = Nothing
		Private _DataCad_cd_W As AggregateParameter = Nothing
		Private _UsrCad_cd_W As AggregateParameter = Nothing
		Private _AtInat_cd_W As AggregateParameter = Nothing
		Private _TipoDesconto_cd_W As AggregateParameter = Nothing
		Private _QtdeParcelasSemAtraso_cd_W As AggregateParameter = Nothing
		Private _Anexos_cd_W As AggregateParameter = Nothing
		Private _DataInicioVenda_cd_W As AggregateParameter = Nothing
		Private _DataTerminoVenda_cd_W As AggregateParameter = Nothing
		Private _QtdeParcelasRec_cd_W As AggregateParameter = Nothing
		Private _ValMinimoRecebimento_cd_W As AggregateParameter = Nothing
		Private _InadimplenciaInicial_cd_W As AggregateParameter = Nothing
		Private _InadimplenciaFinal_cd_W As AggregateParameter = Nothing
		Private _TipoFaixa_cd_W As AggregateParameter = Nothing
		Private _PontuaSemAntecipacao_cd_W As AggregateParameter = Nothing
		Private _PontuaAtrasadas_cd_W As AggregateParameter = Nothing
		Private _PorcentagemDesconto_cd_W As AggregateParameter = Nothing
		Private _DescontarQualParcela_cd_W As AggregateParameter = Nothing
		Private _VencimentoParcelaInicio_cd_W As AggregateParameter = Nothing
		Private _VencimentoParcelaFim_cd_W As AggregateParameter = Nothing
		Private _DiasDeAdimplenciaInicio_cd_W As AggregateParameter = Nothing
		Private _DiasDeAdimplenciaFim_cd_W As AggregateParameter = Nothing
		Private _AdimplenciaSoEmParcDaCampanha_cd_W As AggregateParameter = Nothing
		Private _QtdParcInadimplenteInicio_cd_W As AggregateParameter = Nothing
		Private _QtdParcInadimplenteFim_cd_W As AggregateParameter = Nothing
		Private _InadimplenciaSoEmParcDaCampanha_cd_W As AggregateParameter = Nothing
		''' <summary>
		''' Last cache field. Its name matches the tear-off member PendAprov_cd, as with every other
		''' field in this list.
		''' </summary>
		Private _PendAprov_cd_W As AggregateParameter = Nothing


		''' <summary>
		''' The entity passed to the constructor. Nothing in this class replaces it.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Built on the first read of TearOff and reused for every later read. Nothing means no
		''' aggregate property has been read yet.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter

	End Class	

#End Region	

End Class
	
