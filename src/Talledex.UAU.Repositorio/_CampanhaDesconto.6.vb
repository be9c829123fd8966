' Gives query code per-column handles for the campaign-discount entity: aggregate parameters
' inside AggregateClause and join conditions inside JoinClause. Each cached property returns its
' stored handle and fetches one through a TearOff object only when that field is Nothing. The
' aggregate tear-off builds a new AggregateParameter from the column name and its Parameters
' entry, and registers it with the owning entity's Query. AggregateClauseReset and
' ClearJoinConditions empty the caches together with the query or join state, so a later property
' read fetches a fresh handle. AddJoinCondition keys conditions by column text and reuses the
' existing entry when a key repeats.
Imports System.ComponentModel
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _CampanhaDesconto
	Inherits SqlClientEntity

#Region "Aggregate Clause"
	Partial Public Class AggregateClause

		''' <summary>
		''' The first read takes the handle from TearOff. Every later read returns that same stored
		''' object until AggregateClauseReset sets the field back to Nothing, so a caller gets one
		''' handle per column rather than one per read.
		''' </summary>
		Public ReadOnly Property DataInicioVenda_cd() As AggregateParameter
			Get
				' Nothing marks a handle that has not been fetched yet. AggregateClauseReset
				' restores this state, and that is what sends the next read back to TearOff.
				If _DataInicioVenda_cd_W Is Nothing Then
					_DataInicioVenda_cd_W = TearOff.DataInicioVenda_cd
				End If
				Return _DataInicioVenda_cd_W
			End Get
		End Property

		''' <summary>
		''' Same pattern as DataInicioVenda_cd. Reading this property twice calls TearOff once: on
		''' the first read the field is Nothing, so the handle is fetched and stored; on the second
		''' read the field is set and is returned directly.
		''' </summary>
		Public ReadOnly Property DataTerminoVenda_cd() As AggregateParameter
			Get
				If _DataTerminoVenda_cd_W Is Nothing Then
					_DataTerminoVenda_cd_W = TearOff.DataTerminoVenda_cd
				End If
				Return _DataTerminoVenda_cd_W
			End Get
		End Property

		''' <summary>
		''' Cached per clause instance, so two AggregateClause objects each fetch their own handle
		''' for this column.
		''' </summary>
		Public ReadOnly Property QtdeParcelasRec_cd() As AggregateParameter
			Get
				If _QtdeParcelasRec_cd_W Is Nothing Then
					_QtdeParcelasRec_cd_W = TearOff.QtdeParcelasRec_cd
				End If
				Return _QtdeParcelasRec_cd_W
			End Get
		End Property

		''' <summary>
		''' The getter has no lock around the check and assignment, so the fetch-once behaviour
		''' holds only when reads come from a single thread.
		''' </summary>
		Public ReadOnly Property ValMinimoRecebimento_cd() As AggregateParameter
			Get
				If _ValMinimoRecebimento_cd_W Is Nothing Then
					_ValMinimoRecebimento_cd_W = TearOff.ValMinimoRecebimento_cd
				End If
				Return _ValMinimoRecebimento_cd_W
			End Get
		End Property

		''' <summary>
		''' InadimplenciaInicial_cd and InadimplenciaFinal_cd have separate fields, so using one
		''' never fetches the other.
		''' </summary>
		Public ReadOnly Property InadimplenciaInicial_cd() As AggregateParameter
			Get
				If _InadimplenciaInicial_cd_W Is Nothing Then
					_InadimplenciaInicial_cd_W = TearOff.InadimplenciaInicial_cd
				End If
				Return _InadimplenciaInicial_cd_W
			End Get
		End Property

		Public ReadOnly Property InadimplenciaFinal_cd() As AggregateParameter
			Get
				If _InadimplenciaFinal_cd_W Is Nothing Then
					_InadimplenciaFinal_cd_W = TearOff.InadimplenciaFinal_cd
				End If
				Return _InadimplenciaFinal_cd_W
			End Get
		End Property

		''' <summary>
		''' Follows the same check, fetch and store sequence as the properties above.
		''' </summary>
		Public ReadOnly Property TipoFaixa_cd() As AggregateParameter
			Get
				If _TipoFaixa_cd_W Is Nothing Then
					_TipoFaixa_cd_W = TearOff.TipoFaixa_cd
				End If
				Return _TipoFaixa_cd_W
			End Get
		End Property

		Public ReadOnly Property PontuaSemAntecipacao_cd() As AggregateParameter
			Get
				If _PontuaSemAntecipacao_cd_W Is Nothing Then
					_PontuaSemAntecipacao_cd_W = TearOff.PontuaSemAntecipacao_cd
				End If
				Return _PontuaSemAntecipacao_cd_W
			End Get
		End Property

		Public ReadOnly Property PontuaAtrasadas_cd() As AggregateParameter
			Get
				If _PontuaAtrasadas_cd_W Is Nothing Then
					_PontuaAtrasadas_cd_W = TearOff.PontuaAtrasadas_cd
				End If
				Return _PontuaAtrasadas_cd_W
			End Get
		End Property

		''' <summary>
		''' The returned object is the cached one, so changes a caller makes to it are seen by every
		''' later read of this property until a reset.
		''' </summary>
		Public ReadOnly Property PorcentagemDesconto_cd() As AggregateParameter
			Get
				If _PorcentagemDesconto_cd_W Is Nothing Then
					_PorcentagemDesconto_cd_W = TearOff.PorcentagemDesconto_cd
				End If
				Return _PorcentagemDesconto_cd_W
			End Get
		End Property

		Public ReadOnly Property DescontarQualParcela_cd() As AggregateParameter
			Get
				If _DescontarQualParcela_cd_W Is Nothing Then
					_DescontarQualParcela_cd_W = TearOff.DescontarQualParcela_cd
				End If
				Return _DescontarQualParcela_cd_W
			End Get
		End Property

		''' <summary>
		''' The start and end properties for the due date are independent handles, each fetched on
		''' its own first read.
		''' </summary>
		Public ReadOnly Property VencimentoParcelaInicio_cd() As AggregateParameter
			Get
				If _VencimentoParcelaInicio_cd_W Is Nothing Then
					_VencimentoParcelaInicio_cd_W = TearOff.VencimentoParcelaInicio_cd
				End If
				Return _VencimentoParcelaInicio_cd_W
			End Get
		End Property

		Public ReadOnly Property VencimentoParcelaFim_cd() As AggregateParameter
			Get
				If _VencimentoParcelaFim_cd_W Is Nothing Then
					_VencimentoParcelaFim_cd_W = TearOff.VencimentoParcelaFim_cd
				End If
				Return _VencimentoParcelaFim_cd_W
			End Get
		End Property

		''' <summary>
		''' Same lazy pattern. A reset is the only thing in this class that makes it fetch again.
		''' </summary>
		Public ReadOnly Property DiasDeAdimplenciaInicio_cd() As AggregateParameter
			Get
				If _DiasDeAdimplenciaInicio_cd_W Is Nothing Then
					_DiasDeAdimplenciaInicio_cd_W = TearOff.DiasDeAdimplenciaInicio_cd
				End If
				Return _DiasDeAdimplenciaInicio_cd_W
			End Get
		End Property

		Public ReadOnly Property DiasDeAdimplenciaFim_cd() As AggregateParameter
			Get
				If _DiasDeAdimplenciaFim_cd_W Is Nothing Then
					_DiasDeAdimplenciaFim_cd_W = TearOff.DiasDeAdimplenciaFim_cd
				End If
				Return _DiasDeAdimplenciaFim_cd_W
			End Get
		End Property

		''' <summary>
		''' Cached in _AdimplenciaSoEmParcDaCampanha_cd_W, which AggregateClauseReset also clears.
		''' </summary>
		Public ReadOnly Property AdimplenciaSoEmParcDaCampanha_cd() As AggregateParameter
			Get
				If _AdimplenciaSoEmParcDaCampanha_cd_W Is Nothing Then
					_AdimplenciaSoEmParcDaCampanha_cd_W = TearOff.AdimplenciaSoEmParcDaCampanha_cd
				End If
				Return _AdimplenciaSoEmParcDaCampanha_cd_W
			End Get
		End Property

		Public ReadOnly Property QtdParcInadimplenteInicio_cd() As AggregateParameter
			Get
				If _QtdParcInadimplenteInicio_cd_W Is Nothing Then
					_QtdParcInadimplenteInicio_cd_W = TearOff.QtdParcInadimplenteInicio_cd
				End If
				Return _QtdParcInadimplenteInicio_cd_W
			End Get
		End Property

		Public ReadOnly Property QtdParcInadimplenteFim_cd() As AggregateParameter
			Get
				If _QtdParcInadimplenteFim_cd_W Is Nothing Then
					_QtdParcInadimplenteFim_cd_W = TearOff.QtdParcInadimplenteFim_cd
				End If
				Return _QtdParcInadimplenteFim_cd_W
			End Get
		End Property

		Public ReadOnly Property InadimplenciaSoEmParcDaCampanha_cd() As AggregateParameter
			Get
				If _InadimplenciaSoEmParcDaCampanha_cd_W Is Nothing Then
					_InadimplenciaSoEmParcDaCampanha_cd_W = TearOff.InadimplenciaSoEmParcDaCampanha_cd
				End If
				Return _InadimplenciaSoEmParcDaCampanha_cd_W
			End Get
		End Property

		''' <summary>
		''' The last cached column. Its field is also the last one AggregateClauseReset clears.
		''' </summary>
		Public ReadOnly Property PendAprov_cd() As AggregateParameter
			Get
				If _PendAprov_cd_W Is Nothing Then
					_PendAprov_cd_W = TearOff.PendAprov_cd
				End If
				Return _PendAprov_cd_W
			End Get
		End Property

		''' <summary>
		''' Clears all 31 cached aggregate handles, then calls FlushAggregateParameters on the
		''' owning entity's query. After the reset, the next read of any property goes back to
		''' TearOff and gets a newly created handle rather than one built before the flush.
		''' </summary>
		Public Sub AggregateClauseReset()

			' The clearing order does not matter. Each assignment only drops this clause's
			' reference, and the next property read recreates the handle.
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

			' Runs after the fields are cleared. It acts on Me._entity, the same entity whose
			' Query TearOffAggregateParameter registers into through its clause.
			Me._entity.Query.FlushAggregateParameters()

		End Sub

#Region "Aggregate Parameter TearOff"

		''' <summary>
		''' ComVisible(False) keeps this helper out of COM type export. Unlike AggregateClause's
		''' properties, its getters keep nothing: each read builds a new AggregateParameter and
		''' passes it to AddAggregateParameter, so two reads pass two distinct objects.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffAggregateParameter

			''' <summary>
			''' Keeps the clause so each getter can reach the entity through _clause._entity.
			''' Nothing is checked here, so a Nothing clause, or a clause whose entity is not yet
			''' set, fails only when a getter runs.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			''' <summary>
			''' The string literal and the Parameters member carry the same column name, as "Num_cd"
			''' with Parameters.Num_cd. Every getter below keeps this pairing.
			''' </summary>
			Public ReadOnly Property Num_cd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Num_cd", Parameters.Num_cd)
					' Registration happens inside the getter, so merely reading the property
					' changes the entity's query.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_cd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Descr_cd", Parameters.Descr_cd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ConfiguracaoPorEmpresa_dc() As AggregateParameter
				Get
					' This column's name ends in _dc rather than _cd, and the literal and the
					' Parameters member match that exactly.
					Dim where As AggregateParameter = New AggregateParameter("ConfiguracaoPorEmpresa_dc", Parameters.ConfiguracaoPorEmpresa_dc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataInicio_cd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataInicio_cd", Parameters.DataInicio_cd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataTermino_cd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataTermino_cd", Parameters.DataTermino_cd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_cd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataCad_cd", Parameters.DataCad_cd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_cd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("UsrCad_cd", Parameters.UsrCad_cd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_cd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("AtInat_cd", Parameters.AtInat_cd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoDesconto_cd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("TipoDesconto_cd", Parameters.TipoDesconto_cd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeParcelasSemAtraso_cd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("QtdeParcelasSemAtraso_cd", Parameters.QtdeParcelasSemAtraso_cd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_cd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Anexos_cd", Parameters.Anexos_cd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' From this column on, AggregateClause wraps each getter in a cached property, so
			''' callers normally reach it only through that cache.
			''' </summary>
			Public ReadOnly Property DataInicioVenda_cd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataInicioVenda_cd", Parameters.DataInicioVenda_cd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataTerminoVenda_cd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataTerminoVenda_cd", Parameters.DataTerminoVenda_cd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeParcelasRec_cd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("QtdeParcelasRec_cd", Parameters.QtdeParcelasRec_cd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValMinimoRecebimento_cd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValMinimoRecebimento_cd", Parameters.ValMinimoRecebimento_cd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property InadimplenciaInicial_cd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("InadimplenciaInicial_cd", Parameters.InadimplenciaInicial_cd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property InadimplenciaFinal_cd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("InadimplenciaFinal_cd", Parameters.InadimplenciaFinal_cd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoFaixa_cd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("TipoFaixa_cd", Parameters.TipoFaixa_cd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PontuaSemAntecipacao_cd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PontuaSemAntecipacao_cd", Parameters.PontuaSemAntecipacao_cd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PontuaAtrasadas_cd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PontuaAtrasadas_cd", Parameters.PontuaAtrasadas_cd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Creates and registers a fresh parameter on each call, like every getter in this
			''' class.
			''' </summary>
			Public ReadOnly Property PorcentagemDesconto_cd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PorcentagemDesconto_cd", Parameters.PorcentagemDesconto_cd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DescontarQualParcela_cd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DescontarQualParcela_cd", Parameters.DescontarQualParcela_cd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VencimentoParcelaInicio_cd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("VencimentoParcelaInicio_cd", Parameters.VencimentoParcelaInicio_cd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VencimentoParcelaFim_cd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("VencimentoParcelaFim_cd", Parameters.VencimentoParcelaFim_cd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DiasDeAdimplenciaInicio_cd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DiasDeAdimplenciaInicio_cd", Parameters.DiasDeAdimplenciaInicio_cd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DiasDeAdimplenciaFim_cd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DiasDeAdimplenciaFim_cd", Parameters.DiasDeAdimplenciaFim_cd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AdimplenciaSoEmParcDaCampanha_cd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("AdimplenciaSoEmParcDaCampanha_cd", Parameters.AdimplenciaSoEmParcDaCampanha_cd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdParcInadimplenteInicio_cd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("QtdParcInadimplenteInicio_cd", Parameters.QtdParcInadimplenteInicio_cd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdParcInadimplenteFim_cd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("QtdParcInadimplenteFim_cd", Parameters.QtdParcInadimplenteFim_cd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property InadimplenciaSoEmParcDaCampanha_cd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("InadimplenciaSoEmParcDaCampanha_cd", Parameters.InadimplenciaSoEmParcDaCampanha_cd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PendAprov_cd() As AggregateParameter
				Get
					' Last getter, identical in shape to the others: build from name and
					' Parameters entry, register, return.
					Dim where As AggregateParameter = New AggregateParameter("PendAprov_cd", Parameters.PendAprov_cd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Set only in the constructor. Every getter goes through it to reach the entity's
			''' query.
			''' </summary>
			Private _clause As AggregateClause
		End Class

#End Region

	End Class
#End Region

#Region "Join clause"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Partial Public Class JoinClause

#Region "Join condition"
		''' <summary>
		''' One cached JoinCondition per column, each starting as Nothing. These are the same 31
		''' columns that AggregateClauseReset clears on the aggregate side.
		''' </summary>
		Dim _Num_cd_J As JoinCondition = Nothing
		Dim _Descr_cd_J As JoinCondition = Nothing
		Dim _ConfiguracaoPorEmpresa_dc_J As JoinCondition = Nothing
		Dim _DataInicio_cd_J As JoinCondition = Nothing
		Dim _DataTermino_cd_J As JoinCondition = Nothing
		Dim _DataCad_cd_J As JoinCondition = Nothing
		Dim _UsrCad_cd_J As JoinCondition = Nothing
		Dim _AtInat_cd_J As JoinCondition = Nothing
		Dim _TipoDesconto_cd_J As JoinCondition = Nothing
		Dim _QtdeParcelasSemAtraso_cd_J As JoinCondition = Nothing
		Dim _Anexos_cd_J As JoinCondition = Nothing
		Dim _DataInicioVenda_cd_J As JoinCondition = Nothing
		Dim _DataTerminoVenda_cd_J As JoinCondition = Nothing
		Dim _QtdeParcelasRec_cd_J As JoinCondition = Nothing
		Dim _ValMinimoRecebimento_cd_J As JoinCondition = Nothing
		Dim _InadimplenciaInicial_cd_J As JoinCondition = Nothing
		Dim _InadimplenciaFinal_cd_J As JoinCondition = Nothing
		Dim _TipoFaixa_cd_J As JoinCondition = Nothing
		Dim _PontuaSemAntecipacao_cd_J As JoinCondition = Nothing
		Dim _PontuaAtrasadas_cd_J As JoinCondition = Nothing
		Dim _PorcentagemDesconto_cd_J As JoinCondition = Nothing
		Dim _DescontarQualParcela_cd_J As JoinCondition = Nothing
		Dim _VencimentoParcelaInicio_cd_J As JoinCondition = Nothing
		Dim _VencimentoParcelaFim_cd_J As JoinCondition = Nothing
		Dim _DiasDeAdimplenciaInicio_cd_J As JoinCondition = Nothing
		Dim _DiasDeAdimplenciaFim_cd_J As JoinCondition = Nothing
		Dim _AdimplenciaSoEmParcDaCampanha_cd_J As JoinCondition = Nothing
		Dim _QtdParcInadimplenteInicio_cd_J As JoinCondition = Nothing
		Dim _QtdParcInadimplenteFim_cd_J As JoinCondition = Nothing
		Dim _InadimplenciaSoEmParcDaCampanha_cd_J As JoinCondition = Nothing
		Dim _PendAprov_cd_J As JoinCondition = Nothing
#End Region

		''' <summary>
		''' The join description this clause edits. Conditions, result columns and the TearOff
		''' helper all share this one object.
		''' </summary>
		Private _joinparameter As JoinParameter
		''' <summary>
		''' Created on first use of TearOff and reused afterwards.
		''' </summary>
		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' Only stores the JoinParameter. A Nothing argument surfaces later, at the first member
		''' that uses _joinparameter.
		''' </summary>
		Sub New(ByVal JParameter As JoinParameter)
			_joinparameter = JParameter
		End Sub

		''' <summary>
		''' Builds the TearOffJoinParameter lazily over the same _joinparameter, so every column
		''' property of this clause draws its conditions from one helper instance.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Delegates directly to the JoinParameter. This clause keeps no copy of result columns.
		''' </summary>
		Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		''' <summary>
		''' Also delegates. Cached join conditions are left untouched; ClearJoinConditions handles
		''' those.
		''' </summary>
		Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the JoinParameter's JoinConditions and nulls every cached condition field in the
		''' same call. If only the dictionary were cleared, the column properties would keep
		''' returning conditions it no longer holds. Being Protected, it is callable only from this
		''' class and derived classes.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Num_cd_J = Nothing
			_Descr_cd_J = Nothing
			_ConfiguracaoPorEmpresa_dc_J = Nothing
			_DataInicio_cd_J = Nothing
			_DataTermino_cd_J = Nothing
			_DataCad_cd_J = Nothing
			_UsrCad_cd_J = Nothing
			_AtInat_cd_J = Nothing
			_TipoDesconto_cd_J = Nothing
			_QtdeParcelasSemAtraso_cd_J = Nothing
			_Anexos_cd_J = Nothing
			_DataInicioVenda_cd_J = Nothing
			_DataTerminoVenda_cd_J = Nothing
			_QtdeParcelasRec_cd_J = Nothing
			_ValMinimoRecebimento_cd_J = Nothing
			_InadimplenciaInicial_cd_J = Nothing
			_InadimplenciaFinal_cd_J = Nothing
			_TipoFaixa_cd_J = Nothing
			_PontuaSemAntecipacao_cd_J = Nothing
			_PontuaAtrasadas_cd_J = Nothing
			_PorcentagemDesconto_cd_J = Nothing
			_DescontarQualParcela_cd_J = Nothing
			_VencimentoParcelaInicio_cd_J = Nothing
			_VencimentoParcelaFim_cd_J = Nothing
			_DiasDeAdimplenciaInicio_cd_J = Nothing
			_DiasDeAdimplenciaFim_cd_J = Nothing
			_AdimplenciaSoEmParcDaCampanha_cd_J = Nothing
			_QtdParcInadimplenteInicio_cd_J = Nothing
			_QtdParcInadimplenteFim_cd_J = Nothing
			_InadimplenciaSoEmParcDaCampanha_cd_J = Nothing
			_PendAprov_cd_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.EQUAL) As JoinCondition
			Dim _joincondition As JoinCondition
			Dim _joinColumn As String

			If FromJoinClause Is Nothing Then
				' Replace drops every "@" in the name, not only a leading one.
				_joinColumn = ColumnParameter.Name.Replace("@", "")
			Else
				' Reads the private _joinparameter of the other clause, which is allowed because
				' both objects are JoinClause. That clause's alias, not this one's, qualifies the
				' column, and the brackets wrap alias and column separately.
				_joinColumn = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			' A repeated key returns the stored condition unchanged, so the Operand passed on that
			' later call is ignored. The first call for a key fixes its operand, EQUAL when none
			' is given.
			If _joinparameter.JoinConditions.ContainsKey(_joinColumn) Then
				_joincondition = _joinparameter.JoinConditions(_joinColumn)
			Else
				' Handed to the JoinParameter's AddJoinCondition. The ContainsKey check above
				' depends on that call adding the condition under the same key text.
				_joincondition = New JoinCondition(_joinColumn, ColumnParameter, Nothing, Operand)
				_joinparameter.AddJoinCondition(_joincondition)
			End If

			Return _joincondition
		End Function

#Region "Join condition TearOff"

		''' <summary>
		''' Cached like the aggregate properties. The first read takes the condition from TearOff,
		''' and later reads return it until ClearJoinConditions resets the field.
		''' </summary>
		Public ReadOnly Property Num_cd As JoinCondition
			Get
				If _Num_cd_J Is Nothing Then
					_Num_cd_J = Me.TearOff.Num_cd
				End If
				Return _Num_cd_J
			End Get
		End Property

		''' <summary>
		''' Same fetch-once pattern, backed by _Descr_cd_J.
		''' </summary>
		Public ReadOnly Property Descr_cd As JoinCondition
			Get
				If _Descr_cd_J Is Nothing Then
					_Descr_cd_J = Me.TearOff.Descr_cd
				End If
				Return _Descr_cd_J
			End Get
		End Property

		''' <summary>
		''' The name ends in _dc, matching its field and the TearOff member exactly.
		''' </summary>
		Public ReadOnly Property ConfiguracaoPorEmpresa_dc As JoinCondition
			Get
				If _ConfiguracaoPorEmpresa_dc_J Is Nothing Then
					_ConfiguracaoPorEmpresa_dc_J = Me.TearOff.ConfiguracaoPorEmpresa_dc
				End If
				Return _ConfiguracaoPorEmpresa_dc_J
			End Get
		End Property

		''' <summary>
		''' The start and end date properties each cache a separate condition.
		''' </summary>
		Public ReadOnly Property DataInicio_cd As JoinCondition
			Get
				If _DataInicio_cd_J Is Nothing Then
					_DataInicio_cd_J = Me.TearOff.DataInicio_cd
				End If
				Return _DataInicio_cd_J
			End Get
		End Property

		Public ReadOnly Property DataTermino_cd As JoinCondition
			Get
				If _DataTermino_cd_J Is Nothing Then
					_DataTermino_cd_J = Me.TearOff.DataTermino_cd
				End If
				Return _DataTermino_cd_J
			End Get
		End Property

		Public ReadOnly Property DataCad_cd As JoinCondition
			Get
				If _DataCad_cd_J Is Nothing Then
					_DataCad_cd_J = Me.TearOff.DataCad_cd
				End If
				Return _DataCad_cd_J
			End Get
		End Property

		''' <summary>
		''' Returns the same object on every read until a clear, so changes made to it persist in
		''' the join.
		''' </summary>
		Public ReadOnly Property UsrCad_cd As JoinCondition
			Get
				If _UsrCad_cd_J Is Nothing Then
					_UsrCad_cd_J = Me.TearOff.UsrCad_cd
				End If
				Return _UsrCad_cd_J
			End Get
		End Property

		Public ReadOnly Property AtInat_cd As JoinCondition
			Get
				If _AtInat_cd_J Is Nothing Then
					_AtInat_cd_J = Me.TearOff.AtInat_cd
				End If
				Return _AtInat_cd_J
			End Get
		End Property

		''' <summary>
		''' Cached in _TipoDesconto_cd_J, which ClearJoinConditions resets to Nothing.
		''' </summary>
		Public ReadOnly Property TipoDesconto_cd As JoinCondition
			Get
				If _TipoDesconto_cd_J Is Nothing Then
					_TipoDesconto_cd_J = Me.TearOff.TipoDesconto_cd
				End If
				Return _TipoDesconto_cd_J
			End Get
		End Property

		Public ReadOnly Property QtdeParcelasSemAtraso_cd As JoinCondition
			Get
				If _QtdeParcelasSemAtraso_cd_J Is Nothing Then
					_QtdeParcelasSemAtraso_cd_J = Me.TearOff.QtdeParcelasSemAtraso_cd
				End If
				Return _QtdeParcelasSemAtraso_cd_J
			End Get
		End Property

		''' <summary>
		''' Last cached join property in this class. It follows the same check, fetch and store
		''' order as the others.
		''' </summary>
		Public ReadOnly Property Anexos_cd As JoinCondition
			Get
				If _Anexos_cd_J Is Nothing Then
					_Anexos_cd_J = Me.TearOff.Anexos_cd
				End If
				Return _Anexos_cd_J
			End Get
		End Property

#End Region

	End Class
#End Region

End Class
