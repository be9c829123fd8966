' Maps the PropostaRecebAutoConfirmado table onto SqlClientEntity. Typed and string-typed
' properties read and write columns of the current row, and Parameters supplies an ADODB parameter
' per column. Where, Aggregate and Joins hand out builders whose per-column properties register
' conditions on the entity's shared Query; each builder caches what it created until its reset
' clears it. Rows come in through LoadAll or LoadByPrimaryKey, while inserts, updates and deletes
' use the three command builders, which depend on CreateParameters appending Num_rea last.
' ColumnNames holds the column-name constants used throughout, and ColumnNamesCOM returns a
' COM-visible copy.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Abstract class holding everything column-specific. Its partial part adds validation and the
''' Info-based add, insert, alter, delete and copy operations.
''' </summary>
Public MustInherit Class _PropostaRecebAutoConfirmado
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' Per-column cache of ADODB Field objects. Each data property hands the matching one to
	''' GetField together with the column name on every read or write.
	''' </summary>
	Private fields As MyFields = New MyFields()
	''' <summary>
	''' Created on first read of Where and kept for the life of the entity, so all where conditions
	''' build up on one instance.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Created on first read of Aggregate and kept like the where clause.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Created on first read of Joins, which also attaches it to the Query. Until then no join list
	''' is attached.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' Filled on the first call to ColumnNamesCOM and reused afterwards.
	''' </summary>
	Private ObjetoColumnNames As PropostaRecebAutoConfirmadoColumnNames

	Public Sub New()
		' QuerySource is the table name used in every SELECT, INSERT and DELETE text below, and
		' the source under which where parameters are registered.
		Me.QuerySource = "PropostaRecebAutoConfirmado"
	End Sub

#Region " Prototipos Where Clause "
	#Region "WhereClauseClass"
	''' <summary>
	''' Builder for equality conditions on this table's columns. Each property returns the
	''' WhereParameter for one column. It creates and registers it with the entity's Query on first
	''' read and returns that same object afterwards, until WhereClauseReset clears both the caches
	''' and the Query's list.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class WhereClause

		''' <summary>
		''' Keeps the owning entity so that the tear-off can reach its Query and QuerySource.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		#Region "TearOff's"
		''' <summary>
		''' Uncached layer behind WhereClause. Every property read here builds a new WhereParameter
		''' and registers it at once.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Key column. As with every property in this class, the condition starts as Equal
			''' against the column's own parameter from Parameters.
			''' </summary>
			Public ReadOnly Property Num_rea() As WhereParameter
				Get
					' Pairs the column name with that column's ADODB parameter and the Equal
					' operand. The caller receives the same instance that is registered.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_rea, Parameters.Num_rea, WhereParameter.Operand.Equal)
					' Registering under QuerySource ties the condition to this table. Reading this
					' property twice registers two conditions, which is why WhereClause caches the
					' first result.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Banco_rea() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Banco_rea, Parameters.Banco_rea, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumBol_rea() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumBol_rea, Parameters.NumBol_rea, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property SeuNum_rea() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.SeuNum_rea, Parameters.SeuNum_rea, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProp_rea() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProp_rea, Parameters.NumProp_rea, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParcGerPpar_rea() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParcGerPpar_rea, Parameters.NumParcGerPpar_rea, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParcPpar_rea() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParcPpar_rea, Parameters.NumParcPpar_rea, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Condition on the varchar column, whose parameter has length 3.
			''' </summary>
			Public ReadOnly Property TipoPpar_rea() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoPpar_rea, Parameters.TipoPpar_rea, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Agrupado_rea() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Agrupado_rea, Parameters.Agrupado_rea, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Condition on a Double column. The parameter is built from adDouble rather than from
			''' SqlDbType.
			''' </summary>
			Public ReadOnly Property ValorPar_rea() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorPar_rea, Parameters.ValorPar_rea, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Status_rea() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_rea, Parameters.Status_rea, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ComRea_rea() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ComRea_rea, Parameters.ComRea_rea, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValRes_rea() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValRes_rea, Parameters.ValRes_rea, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' DataGera_rea condition on a DateTime column. Equality here compares full date and
			''' time values.
			''' </summary>
			Public ReadOnly Property DataGera_rea() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataGera_rea, Parameters.DataGera_rea, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumArq_rea() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumArq_rea, Parameters.NumArq_rea, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Antecipado_rea() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Antecipado_rea, Parameters.Antecipado_rea, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property StatusCarteira_rea() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.StatusCarteira_rea, Parameters.StatusCarteira_rea, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_rea() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_rea, Parameters.UsrCad_rea, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_rea() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_rea, Parameters.UsrAlt_rea, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property OcorrenciaExclusao_rea() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.OcorrenciaExclusao_rea, Parameters.OcorrenciaExclusao_rea, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataExclusao_rea() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataExclusao_rea, Parameters.DataExclusao_rea, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataEmis_rea() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataEmis_rea, Parameters.DataEmis_rea, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValDesc_rea() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValDesc_rea, Parameters.ValDesc_rea, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property StatusConstrugiro_rea() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.StatusConstrugiro_rea, Parameters.StatusConstrugiro_rea, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValDescontoCondicional_rea() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValDescontoCondicional_rea, Parameters.ValDescontoCondicional_rea, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Last column of the tear-off. Any column added later needs a property here, a cached
			''' property and field in WhereClause, and a line in WhereClauseReset.
			''' </summary>
			Public ReadOnly Property DataLimiteDescCond_rea() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataLimiteDescCond_rea, Parameters.DataLimiteDescCond_rea, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Back-reference through which the owning clause's entity and Query are reached.
			''' </summary>
			Private _clause As WhereClause
		End Class
		#End Region

		''' <summary>
		''' Lazily cached. The tear-off runs only while the cache is Nothing, so the first read
		''' registers one condition and later reads reuse it.
		''' </summary>
		Public ReadOnly Property Num_rea() As WhereParameter
			Get
				' Nothing means no condition for this column has been requested since construction
				' or the last WhereClauseReset.
				If _Num_rea_W Is Nothing Then
					_Num_rea_W = TearOff.Num_rea
				End If
				Return _Num_rea_W
			End Get
		End Property

		Public ReadOnly Property Banco_rea() As WhereParameter
			Get
				If _Banco_rea_W Is Nothing Then
					_Banco_rea_W = TearOff.Banco_rea
				End If
				Return _Banco_rea_W
			End Get
		End Property

		Public ReadOnly Property NumBol_rea() As WhereParameter
			Get
				If _NumBol_rea_W Is Nothing Then
					_NumBol_rea_W = TearOff.NumBol_rea
				End If
				Return _NumBol_rea_W
			End Get
		End Property

		Public ReadOnly Property SeuNum_rea() As WhereParameter
			Get
				If _SeuNum_rea_W Is Nothing Then
					_SeuNum_rea_W = TearOff.SeuNum_rea
				End If
				Return _SeuNum_rea_W
			End Get
		End Property

		Public ReadOnly Property NumProp_rea() As WhereParameter
			Get
				If _NumProp_rea_W Is Nothing Then
					_NumProp_rea_W = TearOff.NumProp_rea
				End If
				Return _NumProp_rea_W
			End Get
		End Property

		Public ReadOnly Property NumParcGerPpar_rea() As WhereParameter
			Get
				If _NumParcGerPpar_rea_W Is Nothing Then
					_NumParcGerPpar_rea_W = TearOff.NumParcGerPpar_rea
				End If
				Return _NumParcGerPpar_rea_W
			End Get
		End Property

		Public ReadOnly Property NumParcPpar_rea() As WhereParameter
			Get
				If _NumParcPpar_rea_W Is Nothing Then
					_NumParcPpar_rea_W = TearOff.NumParcPpar_rea
				End If
				Return _NumParcPpar_rea_W
			End Get
		End Property

		Public ReadOnly Property TipoPpar_rea() As WhereParameter
			Get
				If _TipoPpar_rea_W Is Nothing Then
					_TipoPpar_rea_W = TearOff.TipoPpar_rea
				End If
				Return _TipoPpar_rea_W
			End Get
		End Property

		Public ReadOnly Property Agrupado_rea() As WhereParameter
			Get
				If _Agrupado_rea_W Is Nothing Then
					_Agrupado_rea_W = TearOff.Agrupado_rea
				End If
				Return _Agrupado_rea_W
			End Get
		End Property

		''' <summary>
		''' Same cache-then-register pattern as Num_rea, for the Double column ValorPar_rea.
		''' </summary>
		Public ReadOnly Property ValorPar_rea() As WhereParameter
			Get
				If _ValorPar_rea_W Is Nothing Then
					_ValorPar_rea_W = TearOff.ValorPar_rea
				End If
				Return _ValorPar_rea_W
			End Get
		End Property

		Public ReadOnly Property Status_rea() As WhereParameter
			Get
				If _Status_rea_W Is Nothing Then
					_Status_rea_W = TearOff.Status_rea
				End If
				Return _Status_rea_W
			End Get
		End Property

		Public ReadOnly Property ComRea_rea() As WhereParameter
			Get
				If _ComRea_rea_W Is Nothing Then
					_ComRea_rea_W = TearOff.ComRea_rea
				End If
				Return _ComRea_rea_W
			End Get
		End Property

		Public ReadOnly Property ValRes_rea() As WhereParameter
			Get
				If _ValRes_rea_W Is Nothing Then
					_ValRes_rea_W = TearOff.ValRes_rea
				End If
				Return _ValRes_rea_W
			End Get
		End Property

		''' <summary>
		''' A caller that needs two conditions on DataGera_rea, such as a range, must create the
		''' second through TearOff, because this property always returns the cached one.
		''' </summary>
		Public ReadOnly Property DataGera_rea() As WhereParameter
			Get
				If _DataGera_rea_W Is Nothing Then
					_DataGera_rea_W = TearOff.DataGera_rea
				End If
				Return _DataGera_rea_W
			End Get
		End Property

		Public ReadOnly Property NumArq_rea() As WhereParameter
			Get
				If _NumArq_rea_W Is Nothing Then
					_NumArq_rea_W = TearOff.NumArq_rea
				End If
				Return _NumArq_rea_W
			End Get
		End Property

		Public ReadOnly Property Antecipado_rea() As WhereParameter
			Get
				If _Antecipado_rea_W Is Nothing Then
					_Antecipado_rea_W = TearOff.Antecipado_rea
				End If
				Return _Antecipado_rea_W
			End Get
		End Property

		Public ReadOnly Property StatusCarteira_rea() As WhereParameter
			Get
				If _StatusCarteira_rea_W Is Nothing Then
					_StatusCarteira_rea_W = TearOff.StatusCarteira_rea
				End If
				Return _StatusCarteira_rea_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_rea() As WhereParameter
			Get
				If _UsrCad_rea_W Is Nothing Then
					_UsrCad_rea_W = TearOff.UsrCad_rea
				End If
				Return _UsrCad_rea_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_rea() As WhereParameter
			Get
				If _UsrAlt_rea_W Is Nothing Then
					_UsrAlt_rea_W = TearOff.UsrAlt_rea
				End If
				Return _UsrAlt_rea_W
			End Get
		End Property

		Public ReadOnly Property OcorrenciaExclusao_rea() As WhereParameter
			Get
				If _OcorrenciaExclusao_rea_W Is Nothing Then
					_OcorrenciaExclusao_rea_W = TearOff.OcorrenciaExclusao_rea
				End If
				Return _OcorrenciaExclusao_rea_W
			End Get
		End Property

		Public ReadOnly Property DataExclusao_rea() As WhereParameter
			Get
				If _DataExclusao_rea_W Is Nothing Then
					_DataExclusao_rea_W = TearOff.DataExclusao_rea
				End If
				Return _DataExclusao_rea_W
			End Get
		End Property

		Public ReadOnly Property DataEmis_rea() As WhereParameter
			Get
				If _DataEmis_rea_W Is Nothing Then
					_DataEmis_rea_W = TearOff.DataEmis_rea
				End If
				Return _DataEmis_rea_W
			End Get
		End Property

		Public ReadOnly Property ValDesc_rea() As WhereParameter
			Get
				If _ValDesc_rea_W Is Nothing Then
					_ValDesc_rea_W = TearOff.ValDesc_rea
				End If
				Return _ValDesc_rea_W
			End Get
		End Property

		Public ReadOnly Property StatusConstrugiro_rea() As WhereParameter
			Get
				If _StatusConstrugiro_rea_W Is Nothing Then
					_StatusConstrugiro_rea_W = TearOff.StatusConstrugiro_rea
				End If
				Return _StatusConstrugiro_rea_W
			End Get
		End Property

		Public ReadOnly Property ValDescontoCondicional_rea() As WhereParameter
			Get
				If _ValDescontoCondicional_rea_W Is Nothing Then
					_ValDescontoCondicional_rea_W = TearOff.ValDescontoCondicional_rea
				End If
				Return _ValDescontoCondicional_rea_W
			End Get
		End Property

		''' <summary>
		''' Last cached where property. It follows the same pattern as the others.
		''' </summary>
		Public ReadOnly Property DataLimiteDescCond_rea() As WhereParameter
			Get
				If _DataLimiteDescCond_rea_W Is Nothing Then
					_DataLimiteDescCond_rea_W = TearOff.DataLimiteDescCond_rea
				End If
				Return _DataLimiteDescCond_rea_W
			End Get
		End Property

		''' <summary>
		''' Per-column caches of registered where conditions, all reset together by
		''' WhereClauseReset.
		''' </summary>
		Private _Num_rea_W As WhereParameter = Nothing
		Private _Banco_rea_W As WhereParameter = Nothing
		Private _NumBol_rea_W As WhereParameter = Nothing
		Private _SeuNum_rea_W As WhereParameter = Nothing
		Private _NumProp_rea_W As WhereParameter = Nothing
		Private _NumParcGerPpar_rea_W As WhereParameter = Nothing
		Private _NumParcPpar_rea_W As WhereParameter = Nothing
		Private _TipoPpar_rea_W As WhereParameter = Nothing
		Private _Agrupado_rea_W As WhereParameter = Nothing
		Private _ValorPar_rea_W As WhereParameter = Nothing
		Private _Status_rea_W As WhereParameter = Nothing
		Private _ComRea_rea_W As WhereParameter = Nothing
		Private _ValRes_rea_W As WhereParameter = Nothing
		Private _DataGera_rea_W As WhereParameter = Nothing
		Private _NumArq_rea_W As WhereParameter = Nothing
		Private _Antecipado_rea_W As WhereParameter = Nothing
		Private _StatusCarteira_rea_W As WhereParameter = Nothing
		Private _UsrCad_rea_W As WhereParameter = Nothing
		Private _UsrAlt_rea_W As WhereParameter = Nothing
		Private _OcorrenciaExclusao_rea_W As WhereParameter = Nothing
		Private _DataExclusao_rea_W As WhereParameter = Nothing
		Private _DataEmis_rea_W As WhereParameter = Nothing
		Private _ValDesc_rea_W As WhereParameter = Nothing
		Private _StatusConstrugiro_rea_W As WhereParameter = Nothing
		Private _ValDescontoCondicional_rea_W As WhereParameter = Nothing
		Private _DataLimiteDescCond_rea_W As WhereParameter = Nothing

		''' <summary>
		''' Returns the clause to its empty state. The caches and the Query's where list are cleared
		''' together: flushing alone would let the caches hand back parameters that are no longer
		''' registered, and clearing the caches alone would leave old conditions applied to the next
		''' load.
		''' </summary>
		Public Sub WhereClauseReset()

			_Num_rea_W = Nothing
			_Banco_rea_W = Nothing
			_NumBol_rea_W = Nothing
			_SeuNum_rea_W = Nothing
			_NumProp_rea_W = Nothing
			_NumParcGerPpar_rea_W = Nothing
			_NumParcPpar_rea_W = Nothing
			_TipoPpar_rea_W = Nothing
			_Agrupado_rea_W = Nothing
			_ValorPar_rea_W = Nothing
			_Status_rea_W = Nothing
			_ComRea_rea_W = Nothing
			_ValRes_rea_W = Nothing
			_DataGera_rea_W = Nothing
			_NumArq_rea_W = Nothing
			_Antecipado_rea_W = Nothing
			_StatusCarteira_rea_W = Nothing
			_UsrCad_rea_W = Nothing
			_UsrAlt_rea_W = Nothing
			_OcorrenciaExclusao_rea_W = Nothing
			_DataExclusao_rea_W = Nothing
			_DataEmis_rea_W = Nothing
			_ValDesc_rea_W = Nothing
			_StatusConstrugiro_rea_W = Nothing
			_ValDescontoCondicional_rea_W = Nothing
			_DataLimiteDescCond_rea_W = Nothing
			' Flushes the Query's where parameters only after every cache is Nothing, so no cached
			' object outlives its registration.
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _entity As BusinessEntity

		''' <summary>
		''' One tear-off per clause, created on first use and tied to this clause for good.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

	End Class
	#End Region

	#Region "Aggregate Clause"
	''' <summary>
	''' Aggregate counterpart of WhereClause, with the same cache-then-register behaviour. It
	''' produces AggregateParameter objects instead of conditions.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class AggregateClause

		''' <summary>
		''' Keeps the owning entity so that the aggregate tear-off can reach its Query.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' The first read registers an aggregate over Num_rea through the tear-off. Later reads
		''' return the cached one without adding another.
		''' </summary>
		Public ReadOnly Property Num_rea() As AggregateParameter
			Get
				' Nothing until first requested or after AggregateClauseReset.
				If _Num_rea_W Is Nothing Then
					_Num_rea_W = TearOff.Num_rea
				End If
				Return _Num_rea_W
			End Get
		End Property

		Public ReadOnly Property Banco_rea() As AggregateParameter
			Get
				If _Banco_rea_W Is Nothing Then
					_Banco_rea_W = TearOff.Banco_rea
				End If
				Return _Banco_rea_W
			End Get
		End Property

		Public ReadOnly Property NumBol_rea() As AggregateParameter
			Get
				If _NumBol_rea_W Is Nothing Then
					_NumBol_rea_W = TearOff.NumBol_rea
				End If
				Return _NumBol_rea_W
			End Get
		End Property

		Public ReadOnly Property SeuNum_rea() As AggregateParameter
			Get
				If _SeuNum_rea_W Is Nothing Then
					_SeuNum_rea_W = TearOff.SeuNum_rea
				End If
				Return _SeuNum_rea_W
			End Get
		End Property

		Public ReadOnly Property NumProp_rea() As AggregateParameter
			Get
				If _NumProp_rea_W Is Nothing Then
					_NumProp_rea_W = TearOff.NumProp_rea
				End If
				Return _NumProp_rea_W
			End Get
		End Property

		Public ReadOnly Property NumParcGerPpar_rea() As AggregateParameter
			Get
				If _NumParcGerPpar_rea_W Is Nothing Then
					_NumParcGerPpar_rea_W = TearOff.NumParcGerPpar_rea
				End If
				Return _NumParcGerPpar_rea_W
			End Get
		End Property

		Public ReadOnly Property NumParcPpar_rea() As AggregateParameter
			Get
				If _NumParcPpar_rea_W Is Nothing Then
					_NumParcPpar_rea_W = TearOff.NumParcPpar_rea
				End If
				Return _NumParcPpar_rea_W
			End Get
		End Property

		Public ReadOnly Property TipoPpar_rea() As AggregateParameter
			Get
				If _TipoPpar_rea_W Is Nothing Then
					_TipoPpar_rea_W = TearOff.TipoPpar_rea
				End If
				Return _TipoPpar_rea_W
			End Get
		End Property

		Public ReadOnly Property Agrupado_rea() As AggregateParameter
			Get
				If _Agrupado_rea_W Is Nothing Then
					_Agrupado_rea_W = TearOff.Agrupado_rea
				End If
				Return _Agrupado_rea_W
			End Get
		End Property

		Public ReadOnly Property ValorPar_rea() As AggregateParameter
			Get
				If _ValorPar_rea_W Is Nothing Then
					_ValorPar_rea_W = TearOff.ValorPar_rea
				End If
				Return _ValorPar_rea_W
			End Get
		End Property

		Public ReadOnly Property Status_rea() As AggregateParameter
			Get
				If _Status_rea_W Is Nothing Then
					_Status_rea_W = TearOff.Status_rea
				End If
				Return _Status_rea_W
			End Get
		End Property

		Public ReadOnly Property ComRea_rea() As AggregateParameter
			Get
				If _ComRea_rea_W Is Nothing Then
					_ComRea_rea_W = TearOff.ComRea_rea
				End If
				Return _ComRea_rea_W
			End Get
		End Property

		Public ReadOnly Property ValRes_rea() As AggregateParameter
			Get
				If _ValRes_rea_W Is Nothing Then
					_ValRes_rea_W = TearOff.ValRes_rea
				End If
				Return _ValRes_rea_W
			End Get
		End Property

		Public ReadOnly Property DataGera_rea() As AggregateParameter
			Get
				If _DataGera_rea_W Is Nothing Then
					_DataGera_rea_W = TearOff.DataGera_rea
				End If
				Return _DataGera_rea_W
			End Get
		End Property

		Public ReadOnly Property NumArq_rea() As AggregateParameter
			Get
				If _NumArq_rea_W Is Nothing Then
					_NumArq_rea_W = TearOff.NumArq_rea
				End If
				Return _NumArq_rea_W
			End Get
		End Property

		Public ReadOnly Property Antecipado_rea() As AggregateParameter
			Get
				If _Antecipado_rea_W Is Nothing Then
					_Antecipado_rea_W = TearOff.Antecipado_rea
				End If
				Return _Antecipado_rea_W
			End Get
		End Property

		Public ReadOnly Property StatusCarteira_rea() As AggregateParameter
			Get
				If _StatusCarteira_rea_W Is Nothing Then
					_StatusCarteira_rea_W = TearOff.StatusCarteira_rea
				End If
				Return _StatusCarteira_rea_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_rea() As AggregateParameter
			Get
				If _UsrCad_rea_W Is Nothing Then
					_UsrCad_rea_W = TearOff.UsrCad_rea
				End If
				Return _UsrCad_rea_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_rea() As AggregateParameter
			Get
				If _UsrAlt_rea_W Is Nothing Then
					_UsrAlt_rea_W = TearOff.UsrAlt_rea
				End If
				Return _UsrAlt_rea_W
			End Get
		End Property

		Public ReadOnly Property OcorrenciaExclusao_rea() As AggregateParameter
			Get
				If _OcorrenciaExclusao_rea_W Is Nothing Then
					_OcorrenciaExclusao_rea_W = TearOff.OcorrenciaExclusao_rea
				End If
				Return _OcorrenciaExclusao_rea_W
			End Get
		End Property

		Public ReadOnly Property DataExclusao_rea() As AggregateParameter
			Get
				If _DataExclusao_rea_W Is Nothing Then
					_DataExclusao_rea_W = TearOff.DataExclusao_rea
				End If
				Return _DataExclusao_rea_W
			End Get
		End Property

		Public ReadOnly Property DataEmis_rea() As AggregateParameter
			Get
				If _DataEmis_rea_W Is Nothing Then
					_DataEmis_rea_W = TearOff.DataEmis_rea
				End If
				Return _DataEmis_rea_W
			End Get
		End Property

		Public ReadOnly Property ValDesc_rea() As AggregateParameter
			Get
				If _ValDesc_rea_W Is Nothing Then
					_ValDesc_rea_W = TearOff.ValDesc_rea
				End If
				Return _ValDesc_rea_W
			End Get
		End Property

		Public ReadOnly Property StatusConstrugiro_rea() As AggregateParameter
			Get
				If _StatusConstrugiro_rea_W Is Nothing Then
					_StatusConstrugiro_rea_W = TearOff.StatusConstrugiro_rea
				End If
				Return _StatusConstrugiro_rea_W
			End Get
		End Property

		Public ReadOnly Property ValDescontoCondicional_rea() As AggregateParameter
			Get
				If _ValDescontoCondicional_rea_W Is Nothing Then
					_ValDescontoCondicional_rea_W = TearOff.ValDescontoCondicional_rea
				End If
				Return _ValDescontoCondicional_rea_W
			End Get
		End Property

		Public ReadOnly Property DataLimiteDescCond_rea() As AggregateParameter
			Get
				If _DataLimiteDescCond_rea_W Is Nothing Then
					_DataLimiteDescCond_rea_W = TearOff.DataLimiteDescCond_rea
				End If
				Return _DataLimiteDescCond_rea_W
			End Get
		End Property

		''' <summary>
		''' Per-column aggregate caches, cleared together by AggregateClauseReset.
		''' </summary>
		Private _Num_rea_W As AggregateParameter = Nothing
		Private _Banco_rea_W As AggregateParameter = Nothing
		Private _NumBol_rea_W As AggregateParameter = Nothing
		Private _SeuNum_rea_W As AggregateParameter = Nothing
		Private _NumProp_rea_W As AggregateParameter = Nothing
		Private _NumParcGerPpar_rea_W As AggregateParameter = Nothing
		Private _NumParcPpar_rea_W As AggregateParameter = Nothing
		Private _TipoPpar_rea_W As AggregateParameter = Nothing
		Private _Agrupado_rea_W As AggregateParameter = Nothing
		Private _ValorPar_rea_W As AggregateParameter = Nothing
		Private _Status_rea_W As AggregateParameter = Nothing
		Private _ComRea_rea_W As AggregateParameter = Nothing
		Private _ValRes_rea_W As AggregateParameter = Nothing
		Private _DataGera_rea_W As AggregateParameter = Nothing
		Private _NumArq_rea_W As AggregateParameter = Nothing
		Private _Antecipado_rea_W As AggregateParameter = Nothing
		Private _StatusCarteira_rea_W As AggregateParameter = Nothing
		Private _UsrCad_rea_W As AggregateParameter = Nothing
		Private _UsrAlt_rea_W As AggregateParameter = Nothing
		Private _OcorrenciaExclusao_rea_W As AggregateParameter = Nothing
		Private _DataExclusao_rea_W As AggregateParameter = Nothing
		Private _DataEmis_rea_W As AggregateParameter = Nothing
		Private _ValDesc_rea_W As AggregateParameter = Nothing
		Private _StatusConstrugiro_rea_W As AggregateParameter = Nothing
		Private _ValDescontoCondicional_rea_W As AggregateParameter = Nothing
		Private _DataLimiteDescCond_rea_W As AggregateParameter = Nothing

		''' <summary>
		''' Same pairing as WhereClauseReset: the caches are cleared and the Query's aggregate list
		''' is flushed, so the next property read registers a fresh aggregate.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Num_rea_W = Nothing
			_Banco_rea_W = Nothing
			_NumBol_rea_W = Nothing
			_SeuNum_rea_W = Nothing
			_NumProp_rea_W = Nothing
			_NumParcGerPpar_rea_W = Nothing
			_NumParcPpar_rea_W = Nothing
			_TipoPpar_rea_W = Nothing
			_Agrupado_rea_W = Nothing
			_ValorPar_rea_W = Nothing
			_Status_rea_W = Nothing
			_ComRea_rea_W = Nothing
			_ValRes_rea_W = Nothing
			_DataGera_rea_W = Nothing
			_NumArq_rea_W = Nothing
			_Antecipado_rea_W = Nothing
			_StatusCarteira_rea_W = Nothing
			_UsrCad_rea_W = Nothing
			_UsrAlt_rea_W = Nothing
			_OcorrenciaExclusao_rea_W = Nothing
			_DataExclusao_rea_W = Nothing
			_DataEmis_rea_W = Nothing
			_ValDesc_rea_W = Nothing
			_StatusConstrugiro_rea_W = Nothing
			_ValDescontoCondicional_rea_W = Nothing
			_DataLimiteDescCond_rea_W = Nothing
			' Flushed last, after all caches are Nothing.
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity

		Private _tearOff As TearOffAggregateParameter
		''' <summary>
		''' Created once per clause on first use.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "AggregateParameterTearOff"
		''' <summary>
		''' Uncached aggregate factory. Each read adds a new AggregateParameter to the Query.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Num_rea() As AggregateParameter
				Get
					' Unlike where parameters, aggregates carry no operand and are added to the
					' Query without QuerySource.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_rea, Parameters.Num_rea)
					' Registration happens before the return, so even a discarded result stays in
					' the Query's aggregate list until a flush.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Banco_rea() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Banco_rea, Parameters.Banco_rea)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumBol_rea() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumBol_rea, Parameters.NumBol_rea)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property SeuNum_rea() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.SeuNum_rea, Parameters.SeuNum_rea)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProp_rea() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProp_rea, Parameters.NumProp_rea)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParcGerPpar_rea() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParcGerPpar_rea, Parameters.NumParcGerPpar_rea)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParcPpar_rea() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParcPpar_rea, Parameters.NumParcPpar_rea)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoPpar_rea() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoPpar_rea, Parameters.TipoPpar_rea)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Agrupado_rea() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Agrupado_rea, Parameters.Agrupado_rea)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorPar_rea() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorPar_rea, Parameters.ValorPar_rea)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Status_rea() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_rea, Parameters.Status_rea)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ComRea_rea() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ComRea_rea, Parameters.ComRea_rea)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValRes_rea() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValRes_rea, Parameters.ValRes_rea)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataGera_rea() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataGera_rea, Parameters.DataGera_rea)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumArq_rea() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumArq_rea, Parameters.NumArq_rea)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Antecipado_rea() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Antecipado_rea, Parameters.Antecipado_rea)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property StatusCarteira_rea() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.StatusCarteira_rea, Parameters.StatusCarteira_rea)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_rea() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_rea, Parameters.UsrCad_rea)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_rea() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_rea, Parameters.UsrAlt_rea)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property OcorrenciaExclusao_rea() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.OcorrenciaExclusao_rea, Parameters.OcorrenciaExclusao_rea)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataExclusao_rea() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataExclusao_rea, Parameters.DataExclusao_rea)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataEmis_rea() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataEmis_rea, Parameters.DataEmis_rea)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValDesc_rea() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValDesc_rea, Parameters.ValDesc_rea)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property StatusConstrugiro_rea() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.StatusConstrugiro_rea, Parameters.StatusConstrugiro_rea)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValDescontoCondicional_rea() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValDescontoCondicional_rea, Parameters.ValDescontoCondicional_rea)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataLimiteDescCond_rea() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataLimiteDescCond_rea, Parameters.DataLimiteDescCond_rea)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Back-reference to the owning AggregateClause, through which its entity's Query is
			''' reached.
			''' </summary>
			Private _clause As AggregateClause
		End Class
		#End Region

	End Class
	#End Region

#End Region

#Region "Prototipos Join Clause"
	#Region "JoinClauseClass"
	''' <summary>
	''' Join builder for one joined alias, wrapping the JoinParameter held in the Joins list. Its
	''' column properties add an Equal join condition keyed by column name. AddJoinCondition builds
	''' conditions that point at a column of another join's alias.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinClause

		#Region "TearOff's"
		#Region "JoinParameterTearOff"
		''' <summary>
		''' Conditions live in the JoinParameter's JoinConditions dictionary keyed by column name,
		''' so each property looks the name up before adding.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Join condition on the key column, created once per JoinParameter.
			''' </summary>
			Public ReadOnly Property Num_rea() As JoinCondition
				Get
					' Stays Nothing only until one of the branches below assigns it. Both branches
					' always assign.
					Dim where As JoinCondition = Nothing

					' Unlike the where tear-off, a second read finds the existing entry and
					' returns it, so a column is never joined twice on the same JoinParameter.
					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_rea) Then
						' The last argument is this table's name, the same value the constructor
						' stores in QuerySource.
						where = New JoinCondition(ColumnNames.Num_rea, Parameters.Num_rea, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebAutoConfirmado")
						Me._clause.AddJoinCondition(where)
					Else
						' May return a condition added earlier through another JoinClause wrapping
						' the same JoinParameter.
						where = Me._clause.JoinConditions.Item(ColumnNames.Num_rea)
					End If

					' The caller gets the dictionary's own instance, whether it was new or found.
					Return where
				End Get
			End Property

			Public ReadOnly Property Banco_rea() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing

					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Banco_rea) Then
						where = New JoinCondition(ColumnNames.Banco_rea, Parameters.Banco_rea, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebAutoConfirmado")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions.Item(ColumnNames.Banco_rea)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property NumBol_rea() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing

					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.NumBol_rea) Then
						where = New JoinCondition(ColumnNames.NumBol_rea, Parameters.NumBol_rea, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebAutoConfirmado")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions.Item(ColumnNames.NumBol_rea)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property SeuNum_rea() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing

					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.SeuNum_rea) Then
						where = New JoinCondition(ColumnNames.SeuNum_rea, Parameters.SeuNum_rea, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebAutoConfirmado")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions.Item(ColumnNames.SeuNum_rea)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property NumProp_rea() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing

					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.NumProp_rea) Then
						where = New JoinCondition(ColumnNames.NumProp_rea, Parameters.NumProp_rea, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebAutoConfirmado")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions.Item(ColumnNames.NumProp_rea)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property NumParcGerPpar_rea() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing

					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.NumParcGerPpar_rea) Then
						where = New JoinCondition(ColumnNames.NumParcGerPpar_rea, Parameters.NumParcGerPpar_rea, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebAutoConfirmado")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions.Item(ColumnNames.NumParcGerPpar_rea)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property NumParcPpar_rea() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing

					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.NumParcPpar_rea) Then
						where = New JoinCondition(ColumnNames.NumParcPpar_rea, Parameters.NumParcPpar_rea, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebAutoConfirmado")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions.Item(ColumnNames.NumParcPpar_rea)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property TipoPpar_rea() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing

					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoPpar_rea) Then
						where = New JoinCondition(ColumnNames.TipoPpar_rea, Parameters.TipoPpar_rea, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebAutoConfirmado")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions.Item(ColumnNames.TipoPpar_rea)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Agrupado_rea() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing

					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Agrupado_rea) Then
						where = New JoinCondition(ColumnNames.Agrupado_rea, Parameters.Agrupado_rea, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebAutoConfirmado")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions.Item(ColumnNames.Agrupado_rea)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Join on the Double column ValorPar_rea. It uses the same add-or-reuse lookup as the
			''' others.
			''' </summary>
			Public ReadOnly Property ValorPar_rea() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing

					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorPar_rea) Then
						where = New JoinCondition(ColumnNames.ValorPar_rea, Parameters.ValorPar_rea, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebAutoConfirmado")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions.Item(ColumnNames.ValorPar_rea)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Status_rea() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing

					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Status_rea) Then
						where = New JoinCondition(ColumnNames.Status_rea, Parameters.Status_rea, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebAutoConfirmado")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions.Item(ColumnNames.Status_rea)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property ComRea_rea() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing

					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.ComRea_rea) Then
						where = New JoinCondition(ColumnNames.ComRea_rea, Parameters.ComRea_rea, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebAutoConfirmado")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions.Item(ColumnNames.ComRea_rea)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property ValRes_rea() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing

					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.ValRes_rea) Then
						where = New JoinCondition(ColumnNames.ValRes_rea, Parameters.ValRes_rea, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebAutoConfirmado")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions.Item(ColumnNames.ValRes_rea)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Join on DataGera_rea, compared by equality on full DateTime values.
			''' </summary>
			Public ReadOnly Property DataGera_rea() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing

					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.DataGera_rea) Then
						where = New JoinCondition(ColumnNames.DataGera_rea, Parameters.DataGera_rea, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebAutoConfirmado")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions.Item(ColumnNames.DataGera_rea)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property NumArq_rea() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing

					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.NumArq_rea) Then
						where = New JoinCondition(ColumnNames.NumArq_rea, Parameters.NumArq_rea, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebAutoConfirmado")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions.Item(ColumnNames.NumArq_rea)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Antecipado_rea() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing

					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Antecipado_rea) Then
						where = New JoinCondition(ColumnNames.Antecipado_rea, Parameters.Antecipado_rea, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebAutoConfirmado")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions.Item(ColumnNames.Antecipado_rea)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property StatusCarteira_rea() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing

					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.StatusCarteira_rea) Then
						where = New JoinCondition(ColumnNames.StatusCarteira_rea, Parameters.StatusCarteira_rea, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebAutoConfirmado")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions.Item(ColumnNames.StatusCarteira_rea)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_rea() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing

					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_rea) Then
						where = New JoinCondition(ColumnNames.UsrCad_rea, Parameters.UsrCad_rea, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebAutoConfirmado")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions.Item(ColumnNames.UsrCad_rea)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_rea() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing

					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_rea) Then
						where = New JoinCondition(ColumnNames.UsrAlt_rea, Parameters.UsrAlt_rea, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebAutoConfirmado")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions.Item(ColumnNames.UsrAlt_rea)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property OcorrenciaExclusao_rea() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing

					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.OcorrenciaExclusao_rea) Then
						where = New JoinCondition(ColumnNames.OcorrenciaExclusao_rea, Parameters.OcorrenciaExclusao_rea, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebAutoConfirmado")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions.Item(ColumnNames.OcorrenciaExclusao_rea)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property DataExclusao_rea() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing

					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.DataExclusao_rea) Then
						where = New JoinCondition(ColumnNames.DataExclusao_rea, Parameters.DataExclusao_rea, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebAutoConfirmado")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions.Item(ColumnNames.DataExclusao_rea)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property DataEmis_rea() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing

					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.DataEmis_rea) Then
						where = New JoinCondition(ColumnNames.DataEmis_rea, Parameters.DataEmis_rea, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebAutoConfirmado")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions.Item(ColumnNames.DataEmis_rea)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property ValDesc_rea() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing

					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.ValDesc_rea) Then
						where = New JoinCondition(ColumnNames.ValDesc_rea, Parameters.ValDesc_rea, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebAutoConfirmado")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions.Item(ColumnNames.ValDesc_rea)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property StatusConstrugiro_rea() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing

					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.StatusConstrugiro_rea) Then
						where = New JoinCondition(ColumnNames.StatusConstrugiro_rea, Parameters.StatusConstrugiro_rea, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebAutoConfirmado")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions.Item(ColumnNames.StatusConstrugiro_rea)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property ValDescontoCondicional_rea() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing

					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.ValDescontoCondicional_rea) Then
						where = New JoinCondition(ColumnNames.ValDescontoCondicional_rea, Parameters.ValDescontoCondicional_rea, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebAutoConfirmado")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions.Item(ColumnNames.ValDescontoCondicional_rea)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Last join property. A new column needs an entry here, a cache field, a cached
			''' property and a line in ClearJoinConditions.
			''' </summary>
			Public ReadOnly Property DataLimiteDescCond_rea() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing

					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.DataLimiteDescCond_rea) Then
						where = New JoinCondition(ColumnNames.DataLimiteDescCond_rea, Parameters.DataLimiteDescCond_rea, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebAutoConfirmado")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions.Item(ColumnNames.DataLimiteDescCond_rea)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' The JoinParameter whose JoinConditions dictionary every property checks and fills.
			''' </summary>
			Private _clause As JoinParameter
		End Class
		#End Region

		Private _tearOff As TearOffJoinParameter
		''' <summary>
		''' Built from _joinparameter on first use, so it shares that parameter's condition
		''' dictionary.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property
		#End Region

		''' <summary>
		''' Adds a column of the joined table to the result through the wrapped JoinParameter.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		''' <summary>
		''' Removes every result column previously added with AddResultColumn.
		''' </summary>
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the dictionary and every cache together. Clearing only the caches would let the
		''' tear-off find the old conditions in the dictionary and return them again.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Num_rea_J = Nothing
			_Banco_rea_J = Nothing
			_NumBol_rea_J = Nothing
			_SeuNum_rea_J = Nothing
			_NumProp_rea_J = Nothing
			_NumParcGerPpar_rea_J = Nothing
			_NumParcPpar_rea_J = Nothing
			_TipoPpar_rea_J = Nothing
			_Agrupado_rea_J = Nothing
			_ValorPar_rea_J = Nothing
			_Status_rea_J = Nothing
			_ComRea_rea_J = Nothing
			_ValRes_rea_J = Nothing
			_DataGera_rea_J = Nothing
			_NumArq_rea_J = Nothing
			_Antecipado_rea_J = Nothing
			_StatusCarteira_rea_J = Nothing
			_UsrCad_rea_J = Nothing
			_UsrAlt_rea_J = Nothing
			_OcorrenciaExclusao_rea_J = Nothing
			_DataExclusao_rea_J = Nothing
			_DataEmis_rea_J = Nothing
			_ValDesc_rea_J = Nothing
			_StatusConstrugiro_rea_J = Nothing
			_ValDescontoCondicional_rea_J = Nothing
			_DataLimiteDescCond_rea_J = Nothing
		End Sub

		Public Function AddJoinCondition( _
							ByVal FromJoinClause As JoinClause, _
							ByVal ColumnParameter As UAUADODB.Parameter, _
							Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim ConditionColumnName As String
			' Nothing means the column name is left unqualified.
			If FromJoinClause Is Nothing Then
				ConditionColumnName = ColumnParameter.Name.Replace("@", "")
			Else
				ConditionColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			' The lookup uses the full, possibly bracketed, name, so the same column qualified by
			' two different aliases gives two separate conditions.
			If Me._joinparameter.JoinConditions.ContainsKey(ConditionColumnName) Then
				AddJoinCondition = Me._joinparameter.JoinConditions.Item(ConditionColumnName)
			Else
				' New conditions here pass Nothing where the tear-off passes the table name.
				AddJoinCondition = New JoinCondition(ConditionColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(AddJoinCondition)
			End If
		End Function

		''' <summary>
		''' Every member dereferences _joinparameter, so JParameter must not be Nothing.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			_joinparameter = JParameter
		End Sub

		''' <summary>
		''' Caches filled by the column properties. They only save a lookup, since the dictionary
		''' already prevents duplicate conditions.
		''' </summary>
		Private _Num_rea_J As JoinCondition = Nothing
		Private _Banco_rea_J As JoinCondition = Nothing
		Private _NumBol_rea_J As JoinCondition = Nothing
		Private _SeuNum_rea_J As JoinCondition = Nothing
		Private _NumProp_rea_J As JoinCondition = Nothing
		Private _NumParcGerPpar_rea_J As JoinCondition = Nothing
		Private _NumParcPpar_rea_J As JoinCondition = Nothing
		Private _TipoPpar_rea_J As JoinCondition = Nothing
		Private _Agrupado_rea_J As JoinCondition = Nothing
		Private _ValorPar_rea_J As JoinCondition = Nothing
		Private _Status_rea_J As JoinCondition = Nothing
		Private _ComRea_rea_J As JoinCondition = Nothing
		Private _ValRes_rea_J As JoinCondition = Nothing
		Private _DataGera_rea_J As JoinCondition = Nothing
		Private _NumArq_rea_J As JoinCondition = Nothing
		Private _Antecipado_rea_J As JoinCondition = Nothing
		Private _StatusCarteira_rea_J As JoinCondition = Nothing
		Private _UsrCad_rea_J As JoinCondition = Nothing
		Private _UsrAlt_rea_J As JoinCondition = Nothing
		Private _OcorrenciaExclusao_rea_J As JoinCondition = Nothing
		Private _DataExclusao_rea_J As JoinCondition = Nothing
		Private _DataEmis_rea_J As JoinCondition = Nothing
		Private _ValDesc_rea_J As JoinCondition = Nothing
		Private _StatusConstrugiro_rea_J As JoinCondition = Nothing
		Private _ValDescontoCondicional_rea_J As JoinCondition = Nothing
		Private _DataLimiteDescCond_rea_J As JoinCondition = Nothing

		' Reference to the associated JoinParameter object
		Private _joinparameter As JoinParameter

		''' <summary>
		''' The first read goes through the tear-off, which adds or finds the condition. Later reads
		''' return the cached one.
		''' </summary>
		Public ReadOnly Property Num_rea() As JoinCondition
			Get
				If _Num_rea_J Is Nothing Then
					_Num_rea_J = TearOff.Num_rea
				End If

				Return _Num_rea_J
			End Get
		End Property

		Public ReadOnly Property Banco_rea() As JoinCondition
			Get
				If _Banco_rea_J Is Nothing Then
					_Banco_rea_J = TearOff.Banco_rea
				End If

				Return _Banco_rea_J
			End Get
		End Property

		Public ReadOnly Property NumBol_rea() As JoinCondition
			Get
				If _NumBol_rea_J Is Nothing Then
					_NumBol_rea_J = TearOff.NumBol_rea
				End If

				Return _NumBol_rea_J
			End Get
		End Property

		Public ReadOnly Property SeuNum_rea() As JoinCondition
			Get
				If _SeuNum_rea_J Is Nothing Then
					_SeuNum_rea_J = TearOff.SeuNum_rea
				End If

				Return _SeuNum_rea_J
			End Get
		End Property

		Public ReadOnly Property NumProp_rea() As JoinCondition
			Get
				If _NumProp_rea_J Is Nothing Then
					_NumProp_rea_J = TearOff.NumProp_rea
				End If

				Return _NumProp_rea_J
			End Get
		End Property

		Public ReadOnly Property NumParcGerPpar_rea() As JoinCondition
			Get
				If _NumParcGerPpar_rea_J Is Nothing Then
					_NumParcGerPpar_rea_J = TearOff.NumParcGerPpar_rea
				End If

				Return _NumParcGerPpar_rea_J
			End Get
		End Property

		Public ReadOnly Property NumParcPpar_rea() As JoinCondition
			Get
				If _NumParcPpar_rea_J Is Nothing Then
					_NumParcPpar_rea_J = TearOff.NumParcPpar_rea
				End If

				Return _NumParcPpar_rea_J
			End Get
		End Property

		Public ReadOnly Property TipoPpar_rea() As JoinCondition
			Get
				If _TipoPpar_rea_J Is Nothing Then
					_TipoPpar_rea_J = TearOff.TipoPpar_rea
				End If

				Return _TipoPpar_rea_J
			End Get
		End Property

		Public ReadOnly Property Agrupado_rea() As JoinCondition
			Get
				If _Agrupado_rea_J Is Nothing Then
					_Agrupado_rea_J = TearOff.Agrupado_rea
				End If

				Return _Agrupado_rea_J
			End Get
		End Property

		Public ReadOnly Property ValorPar_rea() As JoinCondition
			Get
				If _ValorPar_rea_J Is Nothing Then
					_ValorPar_rea_J = TearOff.ValorPar_rea
				End If

				Return _ValorPar_rea_J
			End Get
		End Property

		Public ReadOnly Property Status_rea() As JoinCondition
			Get
				If _Status_rea_J Is Nothing Then
					_Status_rea_J = TearOff.Status_rea
				End If

				Return _Status_rea_J
			End Get
		End Property

		Public ReadOnly Property ComRea_rea() As JoinCondition
			Get
				If _ComRea_rea_J Is Nothing Then
					_ComRea_rea_J = TearOff.ComRea_rea
				End If

				Return _ComRea_rea_J
			End Get
		End Property

		Public ReadOnly Property ValRes_rea() As JoinCondition
			Get
				If _ValRes_rea_J Is Nothing Then
					_ValRes_rea_J = TearOff.ValRes_rea
				End If

				Return _ValRes_rea_J
			End Get
		End Property

		Public ReadOnly Property DataGera_rea() As JoinCondition
			Get
				If _DataGera_rea_J Is Nothing Then
					_DataGera_rea_J = TearOff.DataGera_rea
				End If

				Return _DataGera_rea_J
			End Get
		End Property

		Public ReadOnly Property NumArq_rea() As JoinCondition
			Get
				If _NumArq_rea_J Is Nothing Then
					_NumArq_rea_J = TearOff.NumArq_rea
				End If

				Return _NumArq_rea_J
			End Get
		End Property

		Public ReadOnly Property Antecipado_rea() As JoinCondition
			Get
				If _Antecipado_rea_J Is Nothing Then
					_Antecipado_rea_J = TearOff.Antecipado_rea
				End If

				Return _Antecipado_rea_J
			End Get
		End Property

		Public ReadOnly Property StatusCarteira_rea() As JoinCondition
			Get
				If _StatusCarteira_rea_J Is Nothing Then
					_StatusCarteira_rea_J = TearOff.StatusCarteira_rea
				End If

				Return _StatusCarteira_rea_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_rea() As JoinCondition
			Get
				If _UsrCad_rea_J Is Nothing Then
					_UsrCad_rea_J = TearOff.UsrCad_rea
				End If

				Return _UsrCad_rea_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_rea() As JoinCondition
			Get
				If _UsrAlt_rea_J Is Nothing Then
					_UsrAlt_rea_J = TearOff.UsrAlt_rea
				End If

				Return _UsrAlt_rea_J
			End Get
		End Property

		Public ReadOnly Property OcorrenciaExclusao_rea() As JoinCondition
			Get
				If _OcorrenciaExclusao_rea_J Is Nothing Then
					_OcorrenciaExclusao_rea_J = TearOff.OcorrenciaExclusao_rea
				End If

				Return _OcorrenciaExclusao_rea_J
			End Get
		End Property

		Public ReadOnly Property DataExclusao_rea() As JoinCondition
			Get
				If _DataExclusao_rea_J Is Nothing Then
					_DataExclusao_rea_J = TearOff.DataExclusao_rea
				End If

				Return _DataExclusao_rea_J
			End Get
		End Property

		Public ReadOnly Property DataEmis_rea() As JoinCondition
			Get
				If _DataEmis_rea_J Is Nothing Then
					_DataEmis_rea_J = TearOff.DataEmis_rea
				End If

				Return _DataEmis_rea_J
			End Get
		End Property

		Public ReadOnly Property ValDesc_rea() As JoinCondition
			Get
				If _ValDesc_rea_J Is Nothing Then
					_ValDesc_rea_J = TearOff.ValDesc_rea
				End If

				Return _ValDesc_rea_J
			End Get
		End Property

		Public ReadOnly Property StatusConstrugiro_rea() As JoinCondition
			Get
				If _StatusConstrugiro_rea_J Is Nothing Then
					_StatusConstrugiro_rea_J = TearOff.StatusConstrugiro_rea
				End If

				Return _StatusConstrugiro_rea_J
			End Get
		End Property

		Public ReadOnly Property ValDescontoCondicional_rea() As JoinCondition
			Get
				If _ValDescontoCondicional_rea_J Is Nothing Then
					_ValDescontoCondicional_rea_J = TearOff.ValDescontoCondicional_rea
				End If

				Return _ValDescontoCondicional_rea_J
			End Get
		End Property

		Public ReadOnly Property DataLimiteDescCond_rea() As JoinCondition
			Get
				If _DataLimiteDescCond_rea_J Is Nothing Then
					_DataLimiteDescCond_rea_J = TearOff.DataLimiteDescCond_rea
				End If

				Return _DataLimiteDescCond_rea_J
			End Get
		End Property

	End Class
	#End Region

	''' <summary>
	''' Join list that returns typed JoinClause wrappers by alias instead of raw JoinParameter
	''' objects.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter
		''' <summary>
		''' Builds a new JoinClause on every access, so its caches start empty each time. The
		''' conditions themselves live in the shared JoinParameter and persist. An unknown alias
		''' returns Nothing.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class
#End Region

	''' <summary>
	''' Forwards to the base AddNew. The partial class's AddNew overload that takes an Info calls
	''' this one when it needs a fresh row.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Loads every row of the table with a plain text command and no parameters, and returns
	''' whatever LoadFromSql reports.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim [paramArray] As System.Collections.Specialized.ListDictionary = Nothing

		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, [paramArray], UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads the row whose Num_rea matches. The SQL starts with the parameter declarations built
	''' from paramArray, followed by the SELECT.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_rea As Int64) As Boolean
		Dim [paramArray] As New System.Collections.Specialized.ListDictionary
		Dim NomeParamsAUX As String = ""

		' Keyed by the Num_rea parameter object, so the value binds to "@Num_rea".
		[paramArray].Add(Parameters.Num_rea, Num_rea)

		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros([paramArray])
		' NomeParamsAUX is still empty at this point, so this text ends with "WHERE ". The key
		' condition is appended when LoadFromSql is called.
		sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & NomeParamsAUX

		' Fetched after the text above is built and joined only in the LoadFromSql call. Doing
		' that join before this line would leave the WHERE with no condition.
		NomeParamsAUX = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(sql & NomeParamsAUX, [paramArray], UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Returns one shared PropostaRecebAutoConfirmadoColumnNames per entity, created on the first
	''' call.
	''' </summary>
	Public Function ColumnNamesCOM() As PropostaRecebAutoConfirmadoColumnNames
		If ObjetoColumnNames Is Nothing Then
			ObjetoColumnNames = New PropostaRecebAutoConfirmadoColumnNames()
		End If
		Return ObjetoColumnNames
	End Function

#Region "Propriedades de Dados"
	''' <summary>
	''' Primary key and identity column, a BigInt read as Int64. Like every data property, it
	''' reaches the current row through GetField, which receives the cached Field from MyFields
	''' together with the column name.
	''' </summary>
	Public Overridable Property Num_rea As Int64
		Get
			' GetLong reads the value for the current row located by GetField.
			Return MyBase.GetLong(MyBase.GetField(Me.fields.Num_rea, ColumnNames.Num_rea))
		End Get
		Set(ByVal Value As Int64)
			' Setting the key directly changes the current row's value. Inserts take it from
			' SCOPE_IDENTITY through the output parameter instead.
			MyBase.SetLong(MyBase.GetField(Me.fields.Num_rea, ColumnNames.Num_rea), Value)
		End Set
	End Property

	''' <summary>
	''' SmallInt column read and written as Int16.
	''' </summary>
	Public Overridable Property Banco_rea As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Banco_rea, ColumnNames.Banco_rea))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(Me.fields.Banco_rea, ColumnNames.Banco_rea), Value)
		End Set
	End Property

	''' <summary>
	''' Int column read and written as Int32.
	''' </summary>
	Public Overridable Property NumBol_rea As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumBol_rea, ColumnNames.NumBol_rea))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumBol_rea, ColumnNames.NumBol_rea), Value)
		End Set
	End Property

	''' <summary>
	''' BigInt column. It uses the same Int64 accessors as the key but is not part of it.
	''' </summary>
	Public Overridable Property SeuNum_rea As Int64
		Get
			Return MyBase.GetLong(MyBase.GetField(Me.fields.SeuNum_rea, ColumnNames.SeuNum_rea))
		End Get
		Set(ByVal Value As Int64)
			MyBase.SetLong(MyBase.GetField(Me.fields.SeuNum_rea, ColumnNames.SeuNum_rea), Value)
		End Set
	End Property

	''' <summary>
	''' Int column. It is one of the columns copied unconditionally in the Info-based AddNew.
	''' </summary>
	Public Overridable Property NumProp_rea As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumProp_rea, ColumnNames.NumProp_rea))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumProp_rea, ColumnNames.NumProp_rea), Value)
		End Set
	End Property

	''' <summary>
	''' Int column read through GetInteger.
	''' </summary>
	Public Overridable Property NumParcGerPpar_rea As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumParcGerPpar_rea, ColumnNames.NumParcGerPpar_rea))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumParcGerPpar_rea, ColumnNames.NumParcGerPpar_rea), Value)
		End Set
	End Property

	''' <summary>
	''' Int column read through GetInteger.
	''' </summary>
	Public Overridable Property NumParcPpar_rea As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumParcPpar_rea, ColumnNames.NumParcPpar_rea))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumParcPpar_rea, ColumnNames.NumParcPpar_rea), Value)
		End Set
	End Property

	''' <summary>
	''' Required varchar column of length 3. ValidaDadosNotNull rejects an Info whose TipoPpar_rea
	''' is Nothing.
	''' </summary>
	Public Overridable Property TipoPpar_rea As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.TipoPpar_rea, ColumnNames.TipoPpar_rea))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.TipoPpar_rea, ColumnNames.TipoPpar_rea), Value)
		End Set
	End Property

	''' <summary>
	''' TinyInt column exposed as Byte, so values run from 0 to 255.
	''' </summary>
	Public Overridable Property Agrupado_rea As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Agrupado_rea, ColumnNames.Agrupado_rea))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.Agrupado_rea, ColumnNames.Agrupado_rea), Value)
		End Set
	End Property

	''' <summary>
	''' Double column that may be null. The Info-based AddNew and GetInfoData check it for null
	''' before copying.
	''' </summary>
	Public Overridable Property ValorPar_rea As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValorPar_rea, ColumnNames.ValorPar_rea))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValorPar_rea, ColumnNames.ValorPar_rea), Value)
		End Set
	End Property

	''' <summary>
	''' Int column that may be null, handled like ValorPar_rea when copied to and from an Info.
	''' </summary>
	Public Overridable Property Status_rea As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Status_rea, ColumnNames.Status_rea))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Status_rea, ColumnNames.Status_rea), Value)
		End Set
	End Property

	''' <summary>
	''' TinyInt column exposed as Byte.
	''' </summary>
	Public Overridable Property ComRea_rea As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.ComRea_rea, ColumnNames.ComRea_rea))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.ComRea_rea, ColumnNames.ComRea_rea), Value)
		End Set
	End Property

	''' <summary>
	''' Double column copied without a null check in AddNew.
	''' </summary>
	Public Overridable Property ValRes_rea As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValRes_rea, ColumnNames.ValRes_rea))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValRes_rea, ColumnNames.ValRes_rea), Value)
		End Set
	End Property

	''' <summary>
	''' Required generation date. ValidaDadosNotNull rejects it when it equals the date its literal
	''' converts to.
	''' </summary>
	Public Overridable Property DataGera_rea As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataGera_rea, ColumnNames.DataGera_rea))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataGera_rea, ColumnNames.DataGera_rea), Value)
		End Set
	End Property

	''' <summary>
	''' Int column read through GetInteger.
	''' </summary>
	Public Overridable Property NumArq_rea As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumArq_rea, ColumnNames.NumArq_rea))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumArq_rea, ColumnNames.NumArq_rea), Value)
		End Set
	End Property

	''' <summary>
	''' TinyInt column exposed as Byte.
	''' </summary>
	Public Overridable Property Antecipado_rea As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Antecipado_rea, ColumnNames.Antecipado_rea))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.Antecipado_rea, ColumnNames.Antecipado_rea), Value)
		End Set
	End Property

	''' <summary>
	''' TinyInt column exposed as Byte.
	''' </summary>
	Public Overridable Property StatusCarteira_rea As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.StatusCarteira_rea, ColumnNames.StatusCarteira_rea))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.StatusCarteira_rea, ColumnNames.StatusCarteira_rea), Value)
		End Set
	End Property

	''' <summary>
	''' Required varchar(20) column. ValidaDadosNotNull rejects Nothing, while UsrAlt_rea below may
	''' be null.
	''' </summary>
	Public Overridable Property UsrCad_rea As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_rea, ColumnNames.UsrCad_rea))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_rea, ColumnNames.UsrCad_rea), Value)
		End Set
	End Property

	''' <summary>
	''' Varchar(20) column that may be null, copied with a null check in AddNew and GetInfoData.
	''' </summary>
	Public Overridable Property UsrAlt_rea As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UsrAlt_rea, ColumnNames.UsrAlt_rea))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.UsrAlt_rea, ColumnNames.UsrAlt_rea), Value)
		End Set
	End Property

	''' <summary>
	''' Int column copied without a null check.
	''' </summary>
	Public Overridable Property OcorrenciaExclusao_rea As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.OcorrenciaExclusao_rea, ColumnNames.OcorrenciaExclusao_rea))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.OcorrenciaExclusao_rea, ColumnNames.OcorrenciaExclusao_rea), Value)
		End Set
	End Property

	''' <summary>
	''' DateTime column that may be null. AddNew sets it to null when the Info's column is null.
	''' </summary>
	Public Overridable Property DataExclusao_rea As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataExclusao_rea, ColumnNames.DataExclusao_rea))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataExclusao_rea, ColumnNames.DataExclusao_rea), Value)
		End Set
	End Property

	''' <summary>
	''' DateTime column that may be null, handled like DataExclusao_rea.
	''' </summary>
	Public Overridable Property DataEmis_rea As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataEmis_rea, ColumnNames.DataEmis_rea))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataEmis_rea, ColumnNames.DataEmis_rea), Value)
		End Set
	End Property

	''' <summary>
	''' Double column that may be null.
	''' </summary>
	Public Overridable Property ValDesc_rea As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValDesc_rea, ColumnNames.ValDesc_rea))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValDesc_rea, ColumnNames.ValDesc_rea), Value)
		End Set
	End Property

	''' <summary>
	''' TinyInt column that may be null, exposed as Byte.
	''' </summary>
	Public Overridable Property StatusConstrugiro_rea As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.StatusConstrugiro_rea, ColumnNames.StatusConstrugiro_rea))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.StatusConstrugiro_rea, ColumnNames.StatusConstrugiro_rea), Value)
		End Set
	End Property

	''' <summary>
	''' Double column copied without a null check.
	''' </summary>
	Public Overridable Property ValDescontoCondicional_rea As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValDescontoCondicional_rea, ColumnNames.ValDescontoCondicional_rea))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValDescontoCondicional_rea, ColumnNames.ValDescontoCondicional_rea), Value)
		End Set
	End Property

	''' <summary>
	''' DateTime column that may be null, and the last of the data properties.
	''' </summary>
	Public Overridable Property DataLimiteDescCond_rea As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataLimiteDescCond_rea, ColumnNames.DataLimiteDescCond_rea))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataLimiteDescCond_rea, ColumnNames.DataLimiteDescCond_rea), Value)
		End Set
	End Property

#End Region

#Region "Propriedades de Dados - Tipo String"
	''' <summary>
	''' String view of Num_rea. A null column reads as String.Empty, and assigning String.Empty sets
	''' the column to null instead of parsing. Other text goes through SetLongAsString and then the
	''' typed setter, so "42" stores 42.
	''' </summary>
	Public Overridable Property s_Num_rea As String
		Get
			' The null check comes first, so the typed getter never runs on a null column.
			If MyBase.IsColumnNull(ColumnNames.Num_rea) Then
				Return String.Empty
			End If
			Return MyBase.GetLongAsString(MyBase.GetField(Me.fields.Num_rea, ColumnNames.Num_rea))
		End Get
		Set(ByVal Value As String)
			' Only the exact empty string means null. Text such as " " is passed on to the parser.
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Num_rea)
				Return
			End If
			' Assigning through the typed property reuses its GetField call and so reaches the
			' same cached Field.
			Me.Num_rea = MyBase.SetLongAsString(Value)
		End Set
	End Property

	''' <summary>
	''' Same null and empty-string rules as s_Num_rea, converted through the Int16 helpers.
	''' </summary>
	Public Overridable Property s_Banco_rea As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Banco_rea) Then
				Return String.Empty
			End If
			Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Banco_rea, ColumnNames.Banco_rea))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Banco_rea)
				Return
			End If
			Me.Banco_rea = MyBase.SetShortAsString(Value)
		End Set
	End Property

	Public Overridable Property s_NumBol_rea As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumBol_rea) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumBol_rea, ColumnNames.NumBol_rea))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumBol_rea)
				Return
			End If
			Me.NumBol_rea = MyBase.SetIntegerAsString(Value)
		End Set
	End Property

	Public Overridable Property s_SeuNum_rea As String
		Get
			If MyBase.IsColumnNull(ColumnNames.SeuNum_rea) Then
				Return String.Empty
			End If
			Return MyBase.GetLongAsString(MyBase.GetField(Me.fields.SeuNum_rea, ColumnNames.SeuNum_rea))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.SeuNum_rea)
				Return
			End If
			Me.SeuNum_rea = MyBase.SetLongAsString(Value)
		End Set
	End Property

	Public Overridable Property s_NumProp_rea As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumProp_rea) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumProp_rea, ColumnNames.NumProp_rea))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumProp_rea)
				Return
			End If
			Me.NumProp_rea = MyBase.SetIntegerAsString(Value)
		End Set
	End Property

	Public Overridable Property s_NumParcGerPpar_rea As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumParcGerPpar_rea) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumParcGerPpar_rea, ColumnNames.NumParcGerPpar_rea))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumParcGerPpar_rea)
				Return
			End If
			Me.NumParcGerPpar_rea = MyBase.SetIntegerAsString(Value)
		End Set
	End Property

	Public Overridable Property s_NumParcPpar_rea As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumParcPpar_rea) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumParcPpar_rea, ColumnNames.NumParcPpar_rea))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumParcPpar_rea)
				Return
			End If
			Me.NumParcPpar_rea = MyBase.SetIntegerAsString(Value)
		End Set
	End Property

	''' <summary>
	''' Because String.Empty means null, an empty varchar value cannot be stored through this
	''' property. It becomes a null instead.
	''' </summary>
	Public Overridable Property s_TipoPpar_rea As String
		Get
			If MyBase.IsColumnNull(ColumnNames.TipoPpar_rea) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.TipoPpar_rea, ColumnNames.TipoPpar_rea))
		End Get
		Set(ByVal Value As String)
			' The same conversion applies to UsrCad_rea and UsrAlt_rea, so neither can be set to
			' an empty string here.
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.TipoPpar_rea)
				Return
			End If
			Me.TipoPpar_rea = MyBase.SetStringAsString(Value)
		End Set
	End Property

	Public Overridable Property s_Agrupado_rea As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Agrupado_rea) Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Agrupado_rea, ColumnNames.Agrupado_rea))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Agrupado_rea)
				Return
			End If
			Me.Agrupado_rea = MyBase.SetByteAsString(Value)
		End Set
	End Property

	''' <summary>
	''' Text is converted by SetDoubleAsString before the Double setter, and null reads back as
	''' String.Empty.
	''' </summary>
	Public Overridable Property s_ValorPar_rea As String
		Get
			If MyBase.IsColumnNull(ColumnNames.ValorPar_rea) Then
				Return String.Empty
			End If
			Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValorPar_rea, ColumnNames.ValorPar_rea))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ValorPar_rea)
				Return
			End If
			Me.ValorPar_rea = MyBase.SetDoubleAsString(Value)
		End Set
	End Property

	Public Overridable Property s_Status_rea As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Status_rea) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Status_rea, ColumnNames.Status_rea))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Status_rea)
				Return
			End If
			Me.Status_rea = MyBase.SetIntegerAsString(Value)
		End Set
	End Property

	Public Overridable Property s_ComRea_rea As String
		Get
			If MyBase.IsColumnNull(ColumnNames.ComRea_rea) Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.ComRea_rea, ColumnNames.ComRea_rea))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ComRea_rea)
				Return
			End If
			Me.ComRea_rea = MyBase.SetByteAsString(Value)
		End Set
	End Property

	Public Overridable Property s_ValRes_rea As String
		Get
			If MyBase.IsColumnNull(ColumnNames.ValRes_rea) Then
				Return String.Empty
			End If
			Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValRes_rea, ColumnNames.ValRes_rea))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ValRes_rea)
				Return
			End If
			Me.ValRes_rea = MyBase.SetDoubleAsString(Value)
		End Set
	End Property

	''' <summary>
	''' Date text is parsed by SetDateTimeAsString. An empty string clears DataGera_rea, which
	''' ValidaDadosNotNull does not itself test for null.
	''' </summary>
	Public Overridable Property s_DataGera_rea As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataGera_rea) Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataGera_rea, ColumnNames.DataGera_rea))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataGera_rea)
				Return
			End If
			' Non-empty text always reaches the typed setter after conversion.
			Me.DataGera_rea = MyBase.SetDateTimeAsString(Value)
		End Set
	End Property

	Public Overridable Property s_NumArq_rea As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumArq_rea) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumArq_rea, ColumnNames.NumArq_rea))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumArq_rea)
				Return
			End If
			Me.NumArq_rea = MyBase.SetIntegerAsString(Value)
		End Set
	End Property

	Public Overridable Property s_Antecipado_rea As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Antecipado_rea) Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Antecipado_rea, ColumnNames.Antecipado_rea))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Antecipado_rea)
				Return
			End If
			Me.Antecipado_rea = MyBase.SetByteAsString(Value)
		End Set
	End Property

	Public Overridable Property s_StatusCarteira_rea As String
		Get
			If MyBase.IsColumnNull(ColumnNames.StatusCarteira_rea) Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.StatusCarteira_rea, ColumnNames.StatusCarteira_rea))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.StatusCarteira_rea)
				Return
			End If
			Me.StatusCarteira_rea = MyBase.SetByteAsString(Value)
		End Set
	End Property

	''' <summary>
	''' Clearing this required column with String.Empty leaves a null in the row, not Nothing in any
	''' Info until GetInfoData copies it.
	''' </summary>
	Public Overridable Property s_UsrCad_rea As String
		Get
			If MyBase.IsColumnNull(ColumnNames.UsrCad_rea) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_rea, ColumnNames.UsrCad_rea))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.UsrCad_rea)
				Return
			End If
			Me.UsrCad_rea = MyBase.SetStringAsString(Value)
		End Set
	End Property

	''' <summary>
	''' UsrAlt_rea may legitimately be null, so String.Empty is the normal way to clear it through
	''' text.
	''' </summary>
	Public Overridable Property s_UsrAlt_rea As String
		Get
			If MyBase.IsColumnNull(ColumnNames.UsrAlt_rea) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrAlt_rea, ColumnNames.UsrAlt_rea))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.UsrAlt_rea)
				Return
			End If
			Me.UsrAlt_rea = MyBase.SetStringAsString(Value)
		End Set
	End Property

	Public Overridable Property s_OcorrenciaExclusao_rea As String
		Get
			If MyBase.IsColumnNull(ColumnNames.OcorrenciaExclusao_rea) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.OcorrenciaExclusao_rea, ColumnNames.OcorrenciaExclusao_rea))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.OcorrenciaExclusao_rea)
				Return
			End If
			Me.OcorrenciaExclusao_rea = MyBase.SetIntegerAsString(Value)
		End Set
	End Property

	''' <summary>
	''' Empty string clears the exclusion date. Other text is parsed as a date.
	''' </summary>
	Public Overridable Property s_DataExclusao_rea As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataExclusao_rea) Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataExclusao_rea, ColumnNames.DataExclusao_rea))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataExclusao_rea)
				Return
			End If
			Me.DataExclusao_rea = MyBase.SetDateTimeAsString(Value)
		End Set
	End Property

	Public Overridable Property s_DataEmis_rea As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataEmis_rea) Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataEmis_rea, ColumnNames.DataEmis_rea))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataEmis_rea)
				Return
			End If
			Me.DataEmis_rea = MyBase.SetDateTimeAsString(Value)
		End Set
	End Property

	Public Overridable Property s_ValDesc_rea As String
		Get
			If MyBase.IsColumnNull(ColumnNames.ValDesc_rea) Then
				Return String.Empty
			End If
			Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValDesc_rea, ColumnNames.ValDesc_rea))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ValDesc_rea)
				Return
			End If
			Me.ValDesc_rea = MyBase.SetDoubleAsString(Value)
		End Set
	End Property

	Public Overridable Property s_StatusConstrugiro_rea As String
		Get
			If MyBase.IsColumnNull(ColumnNames.StatusConstrugiro_rea) Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.StatusConstrugiro_rea, ColumnNames.StatusConstrugiro_rea))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.StatusConstrugiro_rea)
				Return
			End If
			Me.StatusConstrugiro_rea = MyBase.SetByteAsString(Value)
		End Set
	End Property

	Public Overridable Property s_ValDescontoCondicional_rea As String
		Get
			If MyBase.IsColumnNull(ColumnNames.ValDescontoCondicional_rea) Then
				Return String.Empty
			End If
			Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValDescontoCondicional_rea, ColumnNames.ValDescontoCondicional_rea))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ValDescontoCondicional_rea)
				Return
			End If
			Me.ValDescontoCondicional_rea = MyBase.SetDoubleAsString(Value)
		End Set
	End Property

	''' <summary>
	''' Last string property. It follows the same null-as-empty mapping.
	''' </summary>
	Public Overridable Property s_DataLimiteDescCond_rea As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataLimiteDescCond_rea) Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataLimiteDescCond_rea, ColumnNames.DataLimiteDescCond_rea))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataLimiteDescCond_rea)
				Return
			End If
			Me.DataLimiteDescCond_rea = MyBase.SetDateTimeAsString(Value)
		End Set
	End Property

#End Region

#Region "Where Clause"
	''' <summary>
	''' Returns the same WhereClause on every read, so conditions added through it build up until
	''' WhereClauseReset.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property

#End Region

#Region "Aggregate Clause"
	''' <summary>
	''' Returns the same AggregateClause on every read, so aggregates build up until
	''' AggregateClauseReset.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property
#End Region

	''' <summary>
	''' Builds a text INSERT naming every parameter except Num_rea, then reads the new identity into
	''' Num_rea. The ADODB "?" placeholders bind by position, so the VALUES list and the final
	''' SELECT depend on CreateParameters appending Num_rea last: 25 value placeholders are followed
	''' by a 26th that binds the output.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim objSql As UAUADODB.Command = New UAUADODB.CommandClass()

		Dim strNames As New System.Text.StringBuilder
		Dim strParams As New System.Text.StringBuilder

		objSql.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		Me.CreateParameters(objSql)

		For Each param As UAUADODB.Parameter In objSql.Parameters
			' Num_rea is left out of the column list because the table generates it as the
			' identity.
			If param.Name <> Parameters.Num_rea.Name Then
				strNames.Append("[")
				' Column names come from the parameter names without "@", so "@Banco_rea" becomes
				' "[Banco_rea]".
				strNames.Append(param.Name.Replace("@", ""))
				strNames.Append("],")
				' One placeholder per listed column, in the same order as the parameters.
				strParams.Append("?,")
			End If
		Next

		' Marked as output so the value selected from SCOPE_IDENTITY() returns in this parameter
		' after execution.
		objSql.Parameters(Parameters.Num_rea.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput
		' ToString(0, Length - 1) drops the trailing comma from each list. Both lists are
		' non-empty because CreateParameters appends 25 non-key parameters. SCOPE_IDENTITY()
		' yields the identity created in the same scope, the row just inserted.
		objSql.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, _
			strNames.ToString(0, strNames.Length - 1), _
			strParams.ToString(0, strParams.Length - 1), _
			"?")

		Return objSql

	End Function

	''' <summary>
	''' Uses the same 26 parameters as the insert. The base GetSQLUpdate produces the statement text
	''' from those parameters.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim objSql As UAUADODB.Command = New UAUADODB.CommandClass()

		objSql.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		Me.CreateParameters(objSql)

		objSql.CommandText = MyBase.GetSQLUpdate(objSql.Parameters)
		Return objSql

	End Function

	''' <summary>
	''' Deletes by primary key only: one Num_rea parameter, its declaration text, then the DELETE
	''' with the base key condition.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim objSql As UAUADODB.Command = New UAUADODB.CommandClass()
		objSql.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		objSql.Parameters.Append(Parameters.Num_rea)

		' The declaration text is set first and the DELETE is appended after it, so the parameter
		' is declared before use.
		objSql.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(objSql)

		objSql.CommandText &= "DELETE FROM [" & Me.QuerySource & "]" & " WHERE " & MyBase.GetWherePrimaryKey()
		Return objSql

	End Function

	''' <summary>
	''' Appends one parameter per column in a fixed order, with Num_rea last. The insert's
	''' positional placeholders depend on that order, so a new column must be appended before
	''' Num_rea.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(Parameters.Banco_rea)
		cmd.Parameters.Append(Parameters.NumBol_rea)
		cmd.Parameters.Append(Parameters.SeuNum_rea)
		cmd.Parameters.Append(Parameters.NumProp_rea)
		cmd.Parameters.Append(Parameters.NumParcGerPpar_rea)
		cmd.Parameters.Append(Parameters.NumParcPpar_rea)
		cmd.Parameters.Append(Parameters.TipoPpar_rea)
		cmd.Parameters.Append(Parameters.Agrupado_rea)
		cmd.Parameters.Append(Parameters.ValorPar_rea)
		cmd.Parameters.Append(Parameters.Status_rea)
		cmd.Parameters.Append(Parameters.ComRea_rea)
		cmd.Parameters.Append(Parameters.ValRes_rea)
		cmd.Parameters.Append(Parameters.DataGera_rea)
		cmd.Parameters.Append(Parameters.NumArq_rea)
		cmd.Parameters.Append(Parameters.Antecipado_rea)
		cmd.Parameters.Append(Parameters.StatusCarteira_rea)
		cmd.Parameters.Append(Parameters.UsrCad_rea)
		cmd.Parameters.Append(Parameters.UsrAlt_rea)
		cmd.Parameters.Append(Parameters.OcorrenciaExclusao_rea)
		cmd.Parameters.Append(Parameters.DataExclusao_rea)
		cmd.Parameters.Append(Parameters.DataEmis_rea)
		cmd.Parameters.Append(Parameters.ValDesc_rea)
		cmd.Parameters.Append(Parameters.StatusConstrugiro_rea)
		cmd.Parameters.Append(Parameters.ValDescontoCondicional_rea)
		cmd.Parameters.Append(Parameters.DataLimiteDescCond_rea)
		cmd.Parameters.Append(Parameters.Num_rea)

	End Sub

	''' <summary>
	''' Num_rea is the only key column, so key lookups and deletes use it alone.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {ColumnNames.Num_rea}
	End Function

	''' <summary>
	''' The identity column is the key itself, matching the output parameter in the insert command.
	''' </summary>
	Protected Overrides Function GetIdentityField() As String
		Return ColumnNames.Num_rea
	End Function

	''' <summary>
	''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. An Index
	''' of 0 or below stays on the first row. An Index of RowCount or more steps RowCount - 1
	''' times, which moves to the last row. For example, Index 3 of 10 rows makes three MoveNext
	''' calls and lands on the fourth row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

		' Out-of-range indexes are not rejected. The cursor is left on the last row.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			' With N rows this makes N - 1 steps. With no rows the range 0 To -2 is empty and the
			' cursor stays rewound.
			For iCount As Integer = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
			Return
		End If

		If Index <= 0 Then
			MyBase.Rewind()
			Return
		End If

		' Always restarts from the first row, so the number of steps grows with Index, not with
		' the distance from the current row.
		MyBase.Rewind()

		For iCount As Integer = 0 To Index - 1
			MyBase.MoveNext()
		Next

	End Sub

	''' <summary>
	''' Creates the proxy once and attaches it to the Query in the same step, so joins added through
	''' it are part of the query the entity runs.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

#Region "Parameters"
	''' <summary>
	''' Source of each column's ADODB parameter. Every property calls CriaADODBAParameter on each
	''' read instead of keeping one object.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class Parameters

		Public Shared ReadOnly Property Num_rea() As UAUADODB.Parameter
			Get
				' BigInt key. Size 0 is given for every fixed-size type, and only the varchar
				' parameters pass a length.
				Return UAUADODBUtil.CriaADODBAParameter("@Num_rea", SqlDbType.BigInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Banco_rea() As UAUADODB.Parameter
			Get
				' SmallInt parameter matching the Int16 property.
				Return UAUADODBUtil.CriaADODBAParameter("@Banco_rea", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumBol_rea() As UAUADODB.Parameter
			Get
				' Int parameter matching the Int32 property.
				Return UAUADODBUtil.CriaADODBAParameter("@NumBol_rea", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property SeuNum_rea() As UAUADODB.Parameter
			Get
				' BigInt parameter matching the Int64 property.
				Return UAUADODBUtil.CriaADODBAParameter("@SeuNum_rea", SqlDbType.BigInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumProp_rea() As UAUADODB.Parameter
			Get
				' Int parameter.
				Return UAUADODBUtil.CriaADODBAParameter("@NumProp_rea", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumParcGerPpar_rea() As UAUADODB.Parameter
			Get
				' Int parameter.
				Return UAUADODBUtil.CriaADODBAParameter("@NumParcGerPpar_rea", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumParcPpar_rea() As UAUADODB.Parameter
			Get
				' Int parameter.
				Return UAUADODBUtil.CriaADODBAParameter("@NumParcPpar_rea", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TipoPpar_rea() As UAUADODB.Parameter
			Get
				' Varchar with length 3, the bound for TipoPpar_rea values.
				Return UAUADODBUtil.CriaADODBAParameter("@TipoPpar_rea", SqlDbType.VarChar, 3)
			End Get
		End Property

		Public Shared ReadOnly Property Agrupado_rea() As UAUADODB.Parameter
			Get
				' TinyInt parameter matching the Byte property.
				Return UAUADODBUtil.CriaADODBAParameter("@Agrupado_rea", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ValorPar_rea() As UAUADODB.Parameter
			Get
				' Double columns use the ADODB adDouble type and pass 18 and 6 as extra arguments,
				' unlike the SqlDbType used elsewhere.
				Return UAUADODBUtil.CriaADODBAParameter("@ValorPar_rea", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property Status_rea() As UAUADODB.Parameter
			Get
				' Int parameter for a column that may be null.
				Return UAUADODBUtil.CriaADODBAParameter("@Status_rea", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ComRea_rea() As UAUADODB.Parameter
			Get
				' TinyInt parameter.
				Return UAUADODBUtil.CriaADODBAParameter("@ComRea_rea", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ValRes_rea() As UAUADODB.Parameter
			Get
				' adDouble with 18 and 6, like the other Double columns.
				Return UAUADODBUtil.CriaADODBAParameter("@ValRes_rea", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property DataGera_rea() As UAUADODB.Parameter
			Get
				' DateTime parameter for the required generation date.
				Return UAUADODBUtil.CriaADODBAParameter("@DataGera_rea", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumArq_rea() As UAUADODB.Parameter
			Get
				' Int parameter.
				Return UAUADODBUtil.CriaADODBAParameter("@NumArq_rea", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Antecipado_rea() As UAUADODB.Parameter
			Get
				' TinyInt parameter.
				Return UAUADODBUtil.CriaADODBAParameter("@Antecipado_rea", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property StatusCarteira_rea() As UAUADODB.Parameter
			Get
				' TinyInt parameter.
				Return UAUADODBUtil.CriaADODBAParameter("@StatusCarteira_rea", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_rea() As UAUADODB.Parameter
			Get
				' Varchar with length 20 for the required user column.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_rea", SqlDbType.VarChar, 20)
			End Get
		End Property

		Public Shared ReadOnly Property UsrAlt_rea() As UAUADODB.Parameter
			Get
				' Varchar with length 20, the same as UsrCad_rea, for a column that may be null.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_rea", SqlDbType.VarChar, 20)
			End Get
		End Property

		Public Shared ReadOnly Property OcorrenciaExclusao_rea() As UAUADODB.Parameter
			Get
				' Int parameter.
				Return UAUADODBUtil.CriaADODBAParameter("@OcorrenciaExclusao_rea", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataExclusao_rea() As UAUADODB.Parameter
			Get
				' DateTime parameter for a column that may be null.
				Return UAUADODBUtil.CriaADODBAParameter("@DataExclusao_rea", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataEmis_rea() As UAUADODB.Parameter
			Get
				' DateTime parameter for a column that may be null.
				Return UAUADODBUtil.CriaADODBAParameter("@DataEmis_rea", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ValDesc_rea() As UAUADODB.Parameter
			Get
				' adDouble with 18 and 6.
				Return UAUADODBUtil.CriaADODBAParameter("@ValDesc_rea", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property StatusConstrugiro_rea() As UAUADODB.Parameter
			Get
				' TinyInt parameter for a column that may be null.
				Return UAUADODBUtil.CriaADODBAParameter("@StatusConstrugiro_rea", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ValDescontoCondicional_rea() As UAUADODB.Parameter
			Get
				' adDouble with 18 and 6.
				Return UAUADODBUtil.CriaADODBAParameter("@ValDescontoCondicional_rea", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property DataLimiteDescCond_rea() As UAUADODB.Parameter
			Get
				' DateTime parameter, the last column. CreateParameters appends it just before
				' Num_rea.
				Return UAUADODBUtil.CriaADODBAParameter("@DataLimiteDescCond_rea", SqlDbType.DateTime, 0)
			End Get
		End Property

	End Class
#End Region

#Region "ColumnNames"
	''' <summary>
	''' COM-exposed form of the column names as read-only instance properties. ColumnNamesCOM
	''' returns one of these, while .NET code uses the constants in ColumnNames.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> _
	Public Class PropostaRecebAutoConfirmadoColumnNames

		''' <summary>
		''' Needs a public parameterless constructor so the ComClass attribute can expose it.
		''' </summary>
		Public Sub New()
			MyBase.New()
		End Sub

		''' <summary>
		''' Returns the same text as the matching constant in ColumnNames, and each property below
		''' does likewise.
		''' </summary>
		Public ReadOnly Property Num_rea() As String
			Get
				Return "Num_rea"
			End Get
		End Property

		Public ReadOnly Property Banco_rea() As String
			Get
				Return "Banco_rea"
			End Get
		End Property

		Public ReadOnly Property NumBol_rea() As String
			Get
				Return "NumBol_rea"
			End Get
		End Property

		Public ReadOnly Property SeuNum_rea() As String
			Get
				Return "SeuNum_rea"
			End Get
		End Property

		Public ReadOnly Property NumProp_rea() As String
			Get
				Return "NumProp_rea"
			End Get
		End Property

		Public ReadOnly Property NumParcGerPpar_rea() As String
			Get
				Return "NumParcGerPpar_rea"
			End Get
		End Property

		Public ReadOnly Property NumParcPpar_rea() As String
			Get
				Return "NumParcPpar_rea"
			End Get
		End Property

		Public ReadOnly Property TipoPpar_rea() As String
			Get
				Return "TipoPpar_rea"
			End Get
		End Property

		Public ReadOnly Property Agrupado_rea() As String
			Get
				Return "Agrupado_rea"
			End Get
		End Property

		Public ReadOnly Property ValorPar_rea() As String
			Get
				Return "ValorPar_rea"
			End Get
		End Property

		Public ReadOnly Property Status_rea() As String
			Get
				Return "Status_rea"
			End Get
		End Property

		Public ReadOnly Property ComRea_rea() As String
			Get
				Return "ComRea_rea"
			End Get
		End Property

		Public ReadOnly Property ValRes_rea() As String
			Get
				Return "ValRes_rea"
			End Get
		End Property

		Public ReadOnly Property DataGera_rea() As String
			Get
				Return "DataGera_rea"
			End Get
		End Property

		Public ReadOnly Property NumArq_rea() As String
			Get
				Return "NumArq_rea"
			End Get
		End Property

		Public ReadOnly Property Antecipado_rea() As String
			Get
				Return "Antecipado_rea"
			End Get
		End Property

		Public ReadOnly Property StatusCarteira_rea() As String
			Get
				Return "StatusCarteira_rea"
			End Get
		End Property

		Public ReadOnly Property UsrCad_rea() As String
			Get
				Return "UsrCad_rea"
			End Get
		End Property

		Public ReadOnly Property UsrAlt_rea() As String
			Get
				Return "UsrAlt_rea"
			End Get
		End Property

		Public ReadOnly Property OcorrenciaExclusao_rea() As String
			Get
				Return "OcorrenciaExclusao_rea"
			End Get
		End Property

		Public ReadOnly Property DataExclusao_rea() As String
			Get
				Return "DataExclusao_rea"
			End Get
		End Property

		Public ReadOnly Property DataEmis_rea() As String
			Get
				Return "DataEmis_rea"
			End Get
		End Property

		Public ReadOnly Property ValDesc_rea() As String
			Get
				Return "ValDesc_rea"
			End Get
		End Property

		Public ReadOnly Property StatusConstrugiro_rea() As String
			Get
				Return "StatusConstrugiro_rea"
			End Get
		End Property

		Public ReadOnly Property ValDescontoCondicional_rea() As String
			Get
				Return "ValDescontoCondicional_rea"
			End Get
		End Property

		Public ReadOnly Property DataLimiteDescCond_rea() As String
			Get
				Return "DataLimiteDescCond_rea"
			End Get
		End Property

	End Class

	''' <summary>
	''' Constants equal to the database column names. GetField, IsColumnNull, SetColumnNull, the
	''' clause builders and the join dictionary keys all rely on them.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class ColumnNames
		''' <summary>
		''' Key column name. It is also the name GetPrimaryKeyFields and GetIdentityField return.
		''' </summary>
		Public Const Num_rea As String = "Num_rea"
		Public Const Banco_rea As String = "Banco_rea"
		Public Const NumBol_rea As String = "NumBol_rea"
		Public Const SeuNum_rea As String = "SeuNum_rea"
		Public Const NumProp_rea As String = "NumProp_rea"
		Public Const NumParcGerPpar_rea As String = "NumParcGerPpar_rea"
		Public Const NumParcPpar_rea As String = "NumParcPpar_rea"
		Public Const TipoPpar_rea As String = "TipoPpar_rea"
		Public Const Agrupado_rea As String = "Agrupado_rea"
		Public Const ValorPar_rea As String = "ValorPar_rea"
		Public Const Status_rea As String = "Status_rea"
		Public Const ComRea_rea As String = "ComRea_rea"
		Public Const ValRes_rea As String = "ValRes_rea"
		Public Const DataGera_rea As String = "DataGera_rea"
		Public Const NumArq_rea As String = "NumArq_rea"
		Public Const Antecipado_rea As String = "Antecipado_rea"
		Public Const StatusCarteira_rea As String = "StatusCarteira_rea"
		Public Const UsrCad_rea As String = "UsrCad_rea"
		Public Const UsrAlt_rea As String = "UsrAlt_rea"
		Public Const OcorrenciaExclusao_rea As String = "OcorrenciaExclusao_rea"
		Public Const DataExclusao_rea As String = "DataExclusao_rea"
		Public Const DataEmis_rea As String = "DataEmis_rea"
		Public Const ValDesc_rea As String = "ValDesc_rea"
		Public Const StatusConstrugiro_rea As String = "StatusConstrugiro_rea"
		Public Const ValDescontoCondicional_rea As String = "ValDescontoCondicional_rea"
		Public Const DataLimiteDescCond_rea As String = "DataLimiteDescCond_rea"
	End Class
#End Region

#Region "MyFields"
	''' <summary>
	''' Holds one ADODB Field per column. The data properties pass these to GetField along with the
	''' column name.
	''' </summary>
	Private Class MyFields
		''' <summary>
		''' Starts as Nothing and is changed only through the Num_rea property below.
		''' </summary>
		Private _Num_rea As UAUADODB.Field
		Private _Banco_rea As UAUADODB.Field
		Private _NumBol_rea As UAUADODB.Field
		Private _SeuNum_rea As UAUADODB.Field
		Private _NumProp_rea As UAUADODB.Field
		Private _NumParcGerPpar_rea As UAUADODB.Field
		Private _NumParcPpar_rea As UAUADODB.Field
		Private _TipoPpar_rea As UAUADODB.Field
		Private _Agrupado_rea As UAUADODB.Field
		Private _ValorPar_rea As UAUADODB.Field
		Private _Status_rea As UAUADODB.Field
		Private _ComRea_rea As UAUADODB.Field
		Private _ValRes_rea As UAUADODB.Field
		Private _DataGera_rea As UAUADODB.Field
		Private _NumArq_rea As UAUADODB.Field
		Private _Antecipado_rea As UAUADODB.Field
		Private _StatusCarteira_rea As UAUADODB.Field
		Private _UsrCad_rea As UAUADODB.Field
		Private _UsrAlt_rea As UAUADODB.Field
		Private _OcorrenciaExclusao_rea As UAUADODB.Field
		Private _DataExclusao_rea As UAUADODB.Field
		Private _DataEmis_rea As UAUADODB.Field
		Private _ValDesc_rea As UAUADODB.Field
		Private _StatusConstrugiro_rea As UAUADODB.Field
		Private _ValDescontoCondicional_rea As UAUADODB.Field
		Private _DataLimiteDescCond_rea As UAUADODB.Field

		''' <summary>
		''' Plain get and set over the cached Field, as for every column below.
		''' </summary>
		Public Property Num_rea() As UAUADODB.Field
			Get
				Return _Num_rea
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Num_rea = Value
			End Set
		End Property

		Public Property Banco_rea() As UAUADODB.Field
			Get
				Return _Banco_rea
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Banco_rea = Value
			End Set
		End Property

		Public Property NumBol_rea() As UAUADODB.Field
			Get
				Return _NumBol_rea
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumBol_rea = Value
			End Set
		End Property

		Public Property SeuNum_rea() As UAUADODB.Field
			Get
				Return _SeuNum_rea
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_SeuNum_rea = Value
			End Set
		End Property

		Public Property NumProp_rea() As UAUADODB.Field
			Get
				Return _NumProp_rea
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumProp_rea = Value
			End Set
		End Property

		Public Property NumParcGerPpar_rea() As UAUADODB.Field
			Get
				Return _NumParcGerPpar_rea
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumParcGerPpar_rea = Value
			End Set
		End Property

		Public Property NumParcPpar_rea() As UAUADODB.Field
			Get
				Return _NumParcPpar_rea
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumParcPpar_rea = Value
			End Set
		End Property

		Public Property TipoPpar_rea() As UAUADODB.Field
			Get
				Return _TipoPpar_rea
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_TipoPpar_rea = Value
			End Set
		End Property

		Public Property Agrupado_rea() As UAUADODB.Field
			Get
				Return _Agrupado_rea
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Agrupado_rea = Value
			End Set
		End Property

		Public Property ValorPar_rea() As UAUADODB.Field
			Get
				Return _ValorPar_rea
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ValorPar_rea = Value
			End Set
		End Property

		Public Property Status_rea() As UAUADODB.Field
			Get
				Return _Status_rea
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Status_rea = Value
			End Set
		End Property

		Public Property ComRea_rea() As UAUADODB.Field
			Get
				Return _ComRea_rea
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ComRea_rea = Value
			End Set
		End Property

		Public Property ValRes_rea() As UAUADODB.Field
			Get
				Return _ValRes_rea
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ValRes_rea = Value
			End Set
		End Property

		Public Property DataGera_rea() As UAUADODB.Field
			Get
				Return _DataGera_rea
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataGera_rea = Value
			End Set
		End Property

		Public Property NumArq_rea() As UAUADODB.Field
			Get
				Return _NumArq_rea
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumArq_rea = Value
			End Set
		End Property

		Public Property Antecipado_rea() As UAUADODB.Field
			Get
				Return _Antecipado_rea
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Antecipado_rea = Value
			End Set
		End Property

		Public Property StatusCarteira_rea() As UAUADODB.Field
			Get
				Return _StatusCarteira_rea
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_StatusCarteira_rea = Value
			End Set
		End Property

		Public Property UsrCad_rea() As UAUADODB.Field
			Get
				Return _UsrCad_rea
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_UsrCad_rea = Value
			End Set
		End Property

		Public Property UsrAlt_rea() As UAUADODB.Field
			Get
				Return _UsrAlt_rea
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_UsrAlt_rea = Value
			End Set
		End Property

		Public Property OcorrenciaExclusao_rea() As UAUADODB.Field
			Get
				Return _OcorrenciaExclusao_rea
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_OcorrenciaExclusao_rea = Value
			End Set
		End Property

		Public Property DataExclusao_rea() As UAUADODB.Field
			Get
				Return _DataExclusao_rea
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataExclusao_rea = Value
			End Set
		End Property

		Public Property DataEmis_rea() As UAUADODB.Field
			Get
				Return _DataEmis_rea
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataEmis_rea = Value
			End Set
		End Property

		Public Property ValDesc_rea() As UAUADODB.Field
			Get
				Return _ValDesc_rea
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ValDesc_rea = Value
			End Set
		End Property

		Public Property StatusConstrugiro_rea() As UAUADODB.Field
			Get
				Return _StatusConstrugiro_rea
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_StatusConstrugiro_rea = Value
			End Set
		End Property

		Public Property ValDescontoCondicional_rea() As UAUADODB.Field
			Get
				Return _ValDescontoCondicional_rea
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ValDescontoCondicional_rea = Value
			End Set
		End Property

		Public Property DataLimiteDescCond_rea() As UAUADODB.Field
			Get
				Return _DataLimiteDescCond_rea
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataLimiteDescCond_rea = Value
			End Set
		End Property

	End Class
#End Region

End Class
