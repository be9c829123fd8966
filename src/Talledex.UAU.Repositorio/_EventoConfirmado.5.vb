' Builds the aggregate and join parts of queries over the columns of the _EventoConfirmado entity.
' In AggregateClause, TearOffAggregateParameter turns a column name plus its matching Parameters
' entry into an AggregateParameter and registers it with the owning entity's Query as soon as the
' property is read. The clause's own properties cache what they get from TearOff in _W fields, so
' each column reaches the tear-off once until AggregateClauseReset clears every field and flushes
' the query's aggregate parameters. JoinClause wraps a single JoinParameter: AddJoinCondition
' creates or reuses a condition keyed by a source column name, and per-column properties cache
' conditions from a lazily built TearOffJoinParameter until ClearJoinConditions empties the
' collection and those caches together.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _EventoConfirmado
    Inherits SqlClientEntity
#Region "Aggregate Clause"
        Partial Public Class AggregateClause

#Region "AggregateParameter TearOff's"
		''' <summary>
		''' ComVisible(False) keeps this nested class out of COM interop even when the assembly
		''' itself is COM-visible, so it stays Public to .NET callers only.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffAggregateParameter

			''' <summary>
			''' Keeps the AggregateClause whose _entity supplies the Query that every getter below
			''' registers into; with a Nothing clause each getter throws NullReferenceException when
			''' it reaches _clause._entity.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			''' <summary>
			''' No getter in this class caches anything, so reading CodEmp_evtc twice builds two
			''' distinct AggregateParameter objects and calls AddAggregateParameter once for each;
			''' the AggregateClause properties further down keep their result in a _W field so
			''' repeated reads come here only once.
			''' </summary>
			Public ReadOnly Property CodEmp_evtc() As AggregateParameter
				Get
					' The column name string and the Parameters member are paired only by this
					' line, so adding or renaming a column means changing both together, here and
					' in every sibling getter.
					Dim where As AggregateParameter = New AggregateParameter("CodEmp_evtc", Parameters.CodEmp_evtc)
					' Registration happens inside the getter, so merely reading the property
					' changes the entity's query before the caller does anything with the returned
					' object.
					Me._clause._entity.Query.AddAggregateParameter(where)
					' The object handed back is the same instance just passed to
					' AddAggregateParameter.
					Return where
				End Get
			End Property

			Public ReadOnly Property NumSeq_evtc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumSeq_evtc", Parameters.NumSeq_evtc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumLote_evtc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumLote_evtc", Parameters.NumLote_evtc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ChaveAcesso_evtc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ChaveAcesso_evtc", Parameters.ChaveAcesso_evtc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodTipo_evtc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodTipo_evtc", Parameters.CodTipo_evtc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Situacao_evtc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Situacao_evtc", Parameters.Situacao_evtc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property GrupoEvento_evtc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("GrupoEvento_evtc", Parameters.GrupoEvento_evtc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoEnvio_evtc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("TipoEnvio_evtc", Parameters.TipoEnvio_evtc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ReciboEntrega_evtc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ReciboEntrega_evtc", Parameters.ReciboEntrega_evtc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoAmbiente_evtc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("TipoAmbiente_evtc", Parameters.TipoAmbiente_evtc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ProcEmissao_evtc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ProcEmissao_evtc", Parameters.ProcEmissao_evtc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VerProcEmissao_evtc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("VerProcEmissao_evtc", Parameters.VerProcEmissao_evtc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodResProc_evtc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodResProc_evtc", Parameters.CodResProc_evtc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtCadastro_evtc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DtCadastro_evtc", Parameters.DtCadastro_evtc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtEntrega_evtc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DtEntrega_evtc", Parameters.DtEntrega_evtc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtRetorno_evtc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DtRetorno_evtc", Parameters.DtRetorno_evtc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Retificacao_evtc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Retificacao_evtc", Parameters.Retificacao_evtc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AcaoEvento_evtc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("AcaoEvento_evtc", Parameters.AcaoEvento_evtc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IdRegistro_evtc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("IdRegistro_evtc", Parameters.IdRegistro_evtc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property XMLEvento_evtc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("XMLEvento_evtc", Parameters.XMLEvento_evtc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_evtc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("UsrAlt_evtc", Parameters.UsrAlt_evtc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodObr_evtc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodObr_evtc", Parameters.CodObr_evtc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumSeqEvtcRetif_evtc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumSeqEvtcRetif_evtc", Parameters.NumSeqEvtcRetif_evtc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodEmpEvtcRetif_evtc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodEmpEvtcRetif_evtc", Parameters.CodEmpEvtcRetif_evtc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCapRH_evtc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumCapRH_evtc", Parameters.NumCapRH_evtc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataFolha_evtc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataFolha_evtc", Parameters.DataFolha_evtc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VersaoLayout_evtc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("VersaoLayout_evtc", Parameters.VersaoLayout_evtc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodResposta_evtc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodResposta_evtc", Parameters.CodResposta_evtc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataInicio_evtc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataInicio_evtc", Parameters.DataInicio_evtc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataTermino_evtc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataTermino_evtc", Parameters.DataTermino_evtc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_evtc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("AtInat_evtc", Parameters.AtInat_evtc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ReciboManual_evtc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ReciboManual_evtc", Parameters.ReciboManual_evtc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Assigned once by the constructor and never reassigned; each getter goes through it
			''' to _entity at the moment it is read.
			''' </summary>
			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Lazy cache: the first read takes the parameter from TearOff and stores it in
		''' _DtRetorno_evtc_W; later reads return that same object until AggregateClauseReset sets
		''' the field back to Nothing.
		''' </summary>
		Public ReadOnly Property DtRetorno_evtc() As AggregateParameter 
			Get
				' Is Nothing is the only test, so if TearOff ever handed back Nothing the field
				' would stay empty and TearOff would be asked again on every read.
				If _DtRetorno_evtc_W Is Nothing Then
					_DtRetorno_evtc_W = TearOff.DtRetorno_evtc
				End If
				Return _DtRetorno_evtc_W
			End Get
		End Property

		Public ReadOnly Property Retificacao_evtc() As AggregateParameter 
			Get
				If _Retificacao_evtc_W Is Nothing Then
					_Retificacao_evtc_W = TearOff.Retificacao_evtc
				End If
				Return _Retificacao_evtc_W
			End Get
		End Property

		Public ReadOnly Property AcaoEvento_evtc() As AggregateParameter 
			Get
				If _AcaoEvento_evtc_W Is Nothing Then
					_AcaoEvento_evtc_W = TearOff.AcaoEvento_evtc
				End If
				Return _AcaoEvento_evtc_W
			End Get
		End Property

		Public ReadOnly Property IdRegistro_evtc() As AggregateParameter 
			Get
				If _IdRegistro_evtc_W Is Nothing Then
					_IdRegistro_evtc_W = TearOff.IdRegistro_evtc
				End If
				Return _IdRegistro_evtc_W
			End Get
		End Property

		Public ReadOnly Property XMLEvento_evtc() As AggregateParameter 
			Get
				If _XMLEvento_evtc_W Is Nothing Then
					_XMLEvento_evtc_W = TearOff.XMLEvento_evtc
				End If
				Return _XMLEvento_evtc_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_evtc() As AggregateParameter 
			Get
				If _UsrAlt_evtc_W Is Nothing Then
					_UsrAlt_evtc_W = TearOff.UsrAlt_evtc
				End If
				Return _UsrAlt_evtc_W
			End Get
		End Property

		Public ReadOnly Property CodObr_evtc() As AggregateParameter 
			Get
				If _CodObr_evtc_W Is Nothing Then
					_CodObr_evtc_W = TearOff.CodObr_evtc
				End If
				Return _CodObr_evtc_W
			End Get
		End Property

		Public ReadOnly Property NumSeqEvtcRetif_evtc() As AggregateParameter 
			Get
				If _NumSeqEvtcRetif_evtc_W Is Nothing Then
					_NumSeqEvtcRetif_evtc_W = TearOff.NumSeqEvtcRetif_evtc
				End If
				Return _NumSeqEvtcRetif_evtc_W
			End Get
		End Property

		Public ReadOnly Property CodEmpEvtcRetif_evtc() As AggregateParameter 
			Get
				If _CodEmpEvtcRetif_evtc_W Is Nothing Then
					_CodEmpEvtcRetif_evtc_W = TearOff.CodEmpEvtcRetif_evtc
				End If
				Return _CodEmpEvtcRetif_evtc_W
			End Get
		End Property

		Public ReadOnly Property NumCapRH_evtc() As AggregateParameter 
			Get
				If _NumCapRH_evtc_W Is Nothing Then
					_NumCapRH_evtc_W = TearOff.NumCapRH_evtc
				End If
				Return _NumCapRH_evtc_W
			End Get
		End Property

		Public ReadOnly Property DataFolha_evtc() As AggregateParameter 
			Get
				If _DataFolha_evtc_W Is Nothing Then
					_DataFolha_evtc_W = TearOff.DataFolha_evtc
				End If
				Return _DataFolha_evtc_W
			End Get
		End Property

		Public ReadOnly Property VersaoLayout_evtc() As AggregateParameter 
			Get
				If _VersaoLayout_evtc_W Is Nothing Then
					_VersaoLayout_evtc_W = TearOff.VersaoLayout_evtc
				End If
				Return _VersaoLayout_evtc_W
			End Get
		End Property

		Public ReadOnly Property CodResposta_evtc() As AggregateParameter 
			Get
				If _CodResposta_evtc_W Is Nothing Then
					_CodResposta_evtc_W = TearOff.CodResposta_evtc
				End If
				Return _CodResposta_evtc_W
			End Get
		End Property

		Public ReadOnly Property DataInicio_evtc() As AggregateParameter 
			Get
				If _DataInicio_evtc_W Is Nothing Then
					_DataInicio_evtc_W = TearOff.DataInicio_evtc
				End If
				Return _DataInicio_evtc_W
			End Get
		End Property

		Public ReadOnly Property DataTermino_evtc() As AggregateParameter 
			Get
				If _DataTermino_evtc_W Is Nothing Then
					_DataTermino_evtc_W = TearOff.DataTermino_evtc
				End If
				Return _DataTermino_evtc_W
			End Get
		End Property

		Public ReadOnly Property AtInat_evtc() As AggregateParameter 
			Get
				If _AtInat_evtc_W Is Nothing Then
					_AtInat_evtc_W = TearOff.AtInat_evtc
				End If
				Return _AtInat_evtc_W
			End Get
		End Property

		''' <summary>
		''' Each cached aggregate property pairs with a _W field that AggregateClauseReset also
		''' clears, so a new column needs a tear-off getter, a cached property, a field and a reset
		''' line to behave like the others.
		''' </summary>
		Public ReadOnly Property ReciboManual_evtc() As AggregateParameter 
			Get
				If _ReciboManual_evtc_W Is Nothing Then
					_ReciboManual_evtc_W = TearOff.ReciboManual_evtc
				End If
				Return _ReciboManual_evtc_W
			End Get
		End Property

		''' <summary>
		''' Undoes all aggregate setup in one call: first the cached fields, then the parameters
		''' held by the entity's query.
		''' </summary>
		Public Sub AggregateClauseReset()

		' Sets all 32 cached _W fields, one per column, back to Nothing, so the next read of any
		' aggregate property goes back to TearOff and yields a fresh parameter.
		_CodEmp_evtc_W = Nothing
		_NumSeq_evtc_W = Nothing
		_NumLote_evtc_W = Nothing
		_ChaveAcesso_evtc_W = Nothing
		_CodTipo_evtc_W = Nothing
		_Situacao_evtc_W = Nothing
		_GrupoEvento_evtc_W = Nothing
		_TipoEnvio_evtc_W = Nothing
		_ReciboEntrega_evtc_W = Nothing
		_TipoAmbiente_evtc_W = Nothing
		_ProcEmissao_evtc_W = Nothing
		_VerProcEmissao_evtc_W = Nothing
		_CodResProc_evtc_W = Nothing
		_DtCadastro_evtc_W = Nothing
		_DtEntrega_evtc_W = Nothing
		_DtRetorno_evtc_W = Nothing
		_Retificacao_evtc_W = Nothing
		_AcaoEvento_evtc_W = Nothing
		_IdRegistro_evtc_W = Nothing
		_XMLEvento_evtc_W = Nothing
		_UsrAlt_evtc_W = Nothing
		_CodObr_evtc_W = Nothing
		_NumSeqEvtcRetif_evtc_W = Nothing
		_CodEmpEvtcRetif_evtc_W = Nothing
		_NumCapRH_evtc_W = Nothing
		_DataFolha_evtc_W = Nothing
		_VersaoLayout_evtc_W = Nothing
		_CodResposta_evtc_W = Nothing
		_DataInicio_evtc_W = Nothing
		_DataTermino_evtc_W = Nothing
		_AtInat_evtc_W = Nothing
		_ReciboManual_evtc_W = Nothing
		' Flushes the query's aggregate parameters after the caches are emptied; without the field
		' resets above, the properties would keep returning parameter objects from before the
		' flush.
		Me._entity.Query.FlushAggregateParameters()

		End Sub

    End Class	
#End Region	

#Region "JoinClause"

		<System.Runtime.InteropServices.ComVisible(False)> _
		Partial Public Class JoinClause

        ''' <summary>
        ''' Takes the JoinParameter this clause edits; the tear-off, the result-column methods and
        ''' every join condition all act on this one object.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
            End Sub
		
		''' <summary>
		''' Built on first read from the same _joinparameter and reused for the life of the clause;
		''' ClearJoinConditions leaves it in place and resets only the per-column caches.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

        ''' <summary>
        ''' Forwards the name unchanged to the join parameter's list of columns taken from the
        ''' joined table; no brackets or alias are added here, unlike the keys built in
        ''' AddJoinCondition.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        ''' <summary>
        ''' Forwards to the join parameter, emptying the result columns added through
        ''' AddResultColumn.
        ''' </summary>
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub	

		''' <summary>
		''' Empties the join parameter's condition collection directly. The cached _J fields are
		''' set back to Nothing, so properties read earlier register new condition objects on
		''' their next read.
		''' </summary>
		Protected Sub ClearJoinConditions()
			' Emptying the shared collection also affects AddJoinCondition, whose ContainsKey
			' lookup no longer finds earlier keys and so creates new conditions after this call.
			_joinparameter.JoinConditions.Clear()
			_CodEmp_evtc_J = Nothing
			_NumSeq_evtc_J = Nothing
			_NumLote_evtc_J = Nothing
			_ChaveAcesso_evtc_J = Nothing
			_CodTipo_evtc_J = Nothing
			_Situacao_evtc_J = Nothing
			_GrupoEvento_evtc_J = Nothing
			_TipoEnvio_evtc_J = Nothing
			_ReciboEntrega_evtc_J = Nothing
			_TipoAmbiente_evtc_J = Nothing
			_ProcEmissao_evtc_J = Nothing
			_VerProcEmissao_evtc_J = Nothing
			_CodResProc_evtc_J = Nothing
			_DtCadastro_evtc_J = Nothing
			_DtEntrega_evtc_J = Nothing
			_DtRetorno_evtc_J = Nothing
			_Retificacao_evtc_J = Nothing
			_AcaoEvento_evtc_J = Nothing
			_IdRegistro_evtc_J = Nothing
			_XMLEvento_evtc_J = Nothing
			_UsrAlt_evtc_J = Nothing
			_CodObr_evtc_J = Nothing
			_NumSeqEvtcRetif_evtc_J = Nothing
			_CodEmpEvtcRetif_evtc_J = Nothing
			_NumCapRH_evtc_J = Nothing
			_DataFolha_evtc_J = Nothing
			_VersaoLayout_evtc_J = Nothing
			_CodResposta_evtc_J = Nothing
			_DataInicio_evtc_J = Nothing
			_DataTermino_evtc_J = Nothing
			_AtInat_evtc_J = Nothing
			_ReciboManual_evtc_J = Nothing
		End Sub
		
		''' <summary>
		''' Returns the condition for one source column, creating it only when none is stored under
		''' the computed key; an existing condition comes back unchanged, so a different Operand on
		''' a repeat call has no effect.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim jCond As JoinCondition
			Dim FromColumnName as String
			
			' The key depends on FromJoinClause. For ColumnParameter.Name "@CodEmp_evtc" and a
			' FromJoinClause whose JoinedAlias is "e2", the key is "[e2].[CodEmp_evtc]"; with
			' FromJoinClause Nothing it is just "CodEmp_evtc".
			If FromJoinClause Is Nothing Then
				' Replace removes every "@" in the name, not only a leading one; a Nothing
				' ColumnParameter throws NullReferenceException here or in the Else branch.
				FromColumnName = ColumnParameter.Name.Replace("@","")
			Else
	            FromColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"
			End If
			
			' Lookup by key keeps one condition per qualified source column: two calls with the
			' same alias and column share a JoinCondition, while the same column under two
			' different aliases, or once bare and once qualified, gives two separate conditions.
			If	Me._joinparameter.JoinConditions.ContainsKey(FromColumnName) Then
				jCond = Me._joinparameter.JoinConditions.Item(FromColumnName)
			Else
				' A new condition carries the computed key, ColumnParameter and the caller's
				' Operand, which defaults to Equal; the remaining constructor arguments are the
				' same fixed values for every condition made here.
				jCond = New JoinCondition(FromColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(jCond)
			End If
	
			
			' The same instance is returned whether it was found or just created, so callers can
			' keep configuring it after the call.
			Return jCond
		End Function

		''' <summary>
		''' Each join property caches the JoinCondition it gets from TearOff in its _J field, so
		''' repeated reads return one object; ClearJoinConditions resets the field and the next read
		''' asks TearOff again.
		''' </summary>
		Public ReadOnly Property CodEmp_evtc() As JoinCondition
			Get
				If _CodEmp_evtc_J Is Nothing Then
					_CodEmp_evtc_J = TearOff.CodEmp_evtc
				End If
				Return _CodEmp_evtc_J
			End Get
		End Property

		Public ReadOnly Property NumSeq_evtc() As JoinCondition
			Get
				If _NumSeq_evtc_J Is Nothing Then
					_NumSeq_evtc_J = TearOff.NumSeq_evtc
				End If
				Return _NumSeq_evtc_J
			End Get
		End Property

		Public ReadOnly Property NumLote_evtc() As JoinCondition
			Get
				If _NumLote_evtc_J Is Nothing Then
					_NumLote_evtc_J = TearOff.NumLote_evtc
				End If
				Return _NumLote_evtc_J
			End Get
		End Property

		Public ReadOnly Property ChaveAcesso_evtc() As JoinCondition
			Get
				If _ChaveAcesso_evtc_J Is Nothing Then
					_ChaveAcesso_evtc_J = TearOff.ChaveAcesso_evtc
				End If
				Return _ChaveAcesso_evtc_J
			End Get
		End Property

		Public ReadOnly Property CodTipo_evtc() As JoinCondition
			Get
				If _CodTipo_evtc_J Is Nothing Then
					_CodTipo_evtc_J = TearOff.CodTipo_evtc
				End If
				Return _CodTipo_evtc_J
			End Get
		End Property

		Public ReadOnly Property Situacao_evtc() As JoinCondition
			Get
				If _Situacao_evtc_J Is Nothing Then
					_Situacao_evtc_J = TearOff.Situacao_evtc
				End If
				Return _Situacao_evtc_J
			End Get
		End Property

		Public ReadOnly Property GrupoEvento_evtc() As JoinCondition
			Get
				If _GrupoEvento_evtc_J Is Nothing Then
					_GrupoEvento_evtc_J = TearOff.GrupoEvento_evtc
				End If
				Return _GrupoEvento_evtc_J
			End Get
		End Property

		Public ReadOnly Property TipoEnvio_evtc() As JoinCondition
			Get
				If _TipoEnvio_evtc_J Is Nothing Then
					_TipoEnvio_evtc_J = TearOff.TipoEnvio_evtc
				End If
				Return _TipoEnvio_evtc_J
			End Get
		End Property

		Public ReadOnly Property ReciboEntrega_evtc() As JoinCondition
			Get
				If _ReciboEntrega_evtc_J Is Nothing Then
					_ReciboEntrega_evtc_J = TearOff.ReciboEntrega_evtc
				End If
				Return _ReciboEntrega_evtc_J
			End Get
		End Property

		Public ReadOnly Property TipoAmbiente_evtc() As JoinCondition
			Get
				If _TipoAmbiente_evtc_J Is Nothing Then
					_TipoAmbiente_evtc_J = TearOff.TipoAmbiente_evtc
				End If
				Return _TipoAmbiente_evtc_J
			End Get
		End Property

		Public ReadOnly Property ProcEmissao_evtc() As JoinCondition
			Get
				If _ProcEmissao_evtc_J Is Nothing Then
					_ProcEmissao_evtc_J = TearOff.ProcEmissao_evtc
				End If
				Return _ProcEmissao_evtc_J
			End Get
		End Property

		Public ReadOnly Property VerProcEmissao_evtc() As JoinCondition
			Get
				If _VerProcEmissao_evtc_J Is Nothing Then
					_VerProcEmissao_evtc_J = TearOff.VerProcEmissao_evtc
				End If
				Return _VerProcEmissao_evtc_J
			End Get
		End Property

		Public ReadOnly Property CodResProc_evtc() As JoinCondition
			Get
				If _CodResProc_evtc_J Is Nothing Then
					_CodResProc_evtc_J = TearOff.CodResProc_evtc
				End If
				Return _CodResProc_evtc_J
			End Get
		End Property

		Public ReadOnly Property DtCadastro_evtc() As JoinCondition
			Get
				If _DtCadastro_evtc_J Is Nothing Then
					_DtCadastro_evtc_J = TearOff.DtCadastro_evtc
				End If
				Return _DtCadastro_evtc_J
			End Get
		End Property

		Public ReadOnly Property DtEntrega_evtc() As JoinCondition
			Get
				If _DtEntrega_evtc_J Is Nothing Then
					_DtEntrega_evtc_J = TearOff.DtEntrega_evtc
				End If
				Return _DtEntrega_evtc_J
			End Get
		End Property

		Public ReadOnly Property DtRetorno_evtc() As JoinCondition
			Get
				If _DtRetorno_evtc_J Is Nothing Then
					_DtRetorno_evtc_J = TearOff.DtRetorno_evtc
				End If
				Return _DtRetorno_evtc_J
			End Get
		End Property

		Public ReadOnly Property Retificacao_evtc() As JoinCondition
			Get
				If _Retificacao_evtc_J Is Nothing Then
					_Retificacao_evtc_J = TearOff.Retificacao_evtc
				End If
				Return _Retificacao_evtc_J
			End Get
		End Property

		Public ReadOnly Property AcaoEvento_evtc() As JoinCondition
			Get
				If _AcaoEvento_evtc_J Is Nothing Then
					_AcaoEvento_evtc_J = TearOff.AcaoEvento_evtc
				End If
				Return _AcaoEvento_evtc_J
			End Get
		End Property

		Public ReadOnly Property IdRegistro_evtc() As JoinCondition
			Get
				If _IdRegistro_evtc_J Is Nothing Then
					_IdRegistro_evtc_J = TearOff.IdRegistro_evtc
				End If
				Return _IdRegistro_evtc_J
			End Get
		End Property
		
		''' <summary>
		''' One cache slot per column, starting as Nothing; each is filled by its property on first
		''' read and emptied by ClearJoinConditions, which has to list every field declared here.
		''' </summary>
		Private _CodEmp_evtc_J As JoinCondition = Nothing
		Private _NumSeq_evtc_J As JoinCondition = Nothing
		Private _NumLote_evtc_J As JoinCondition = Nothing
		Private _ChaveAcesso_evtc_J As JoinCondition = Nothing
		Private _CodTipo_evtc_J As JoinCondition = Nothing
		Private _Situacao_evtc_J As JoinCondition = Nothing
		Private _GrupoEvento_evtc_J As JoinCondition = Nothing
		Private _TipoEnvio_evtc_J As JoinCondition = Nothing
		Private _ReciboEntrega_evtc_J As JoinCondition = Nothing
		Private _TipoAmbiente_evtc_J As JoinCondition = Nothing
		Private _ProcEmissao_evtc_J As JoinCondition = Nothing
		Private _VerProcEmissao_evtc_J As JoinCondition = Nothing
		Private _CodResProc_evtc_J As JoinCondition = Nothing
		Private _DtCadastro_evtc_J As JoinCondition = Nothing
		Private _DtEntrega_evtc_J As JoinCondition = Nothing
		Private _DtRetorno_evtc_J As JoinCondition = Nothing
		Private _Retificacao_evtc_J As JoinCondition = Nothing
		Private _AcaoEvento_evtc_J As JoinCondition = Nothing
		Private _IdRegistro_evtc_J As JoinCondition = Nothing
		Private _XMLEvento_evtc_J As JoinCondition = Nothing
		Private _UsrAlt_evtc_J As JoinCondition = Nothing
		Private _CodObr_evtc_J As JoinCondition = Nothing
		Private _NumSeqEvtcRetif_evtc_J As JoinCondition = Nothing
		Private _CodEmpEvtcRetif_evtc_J As JoinCondition = Nothing
		Private _NumCapRH_evtc_J As JoinCondition = Nothing
		Private _DataFolha_evtc_J As JoinCondition = Nothing
		Private _VersaoLayout_evtc_J As JoinCondition = Nothing
		Private _CodResposta_evtc_J As JoinCondition = Nothing
		Private _DataInicio_evtc_J As JoinCondition = Nothing
		Private _DataTermino_evtc_J As JoinCondition = Nothing
		Private _AtInat_evtc_J As JoinCondition = Nothing
		Private _ReciboManual_evtc_J As JoinCondition = Nothing
		
		''' <summary>
		''' Shared by the tear-off, AddJoinCondition and the result-column methods; assigned only in
		''' the constructor.
		''' </summary>
		Private _joinparameter As JoinParameter		
		''' <summary>
		''' Stays Nothing until the TearOff property is first read, then holds the same tear-off for
		''' the rest of the clause's life.
		''' </summary>
		Private _tearOff As TearOffJoinParameter
    End Class
#End Region	

End Class
