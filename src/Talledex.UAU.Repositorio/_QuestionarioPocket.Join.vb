' Builds join conditions for a query on the QuestionarioPocket table. JoinsProxy is a
' ListJoinsParameter indexed by joined alias, and it wraps the stored JoinParameter in a new
' JoinClause on each lookup. JoinClause exposes one JoinCondition per column and caches it in a
' private field after first asking TearOffJoinParameter. TearOffJoinParameter looks the condition
' up in the JoinParameter's JoinConditions dictionary by column name and adds a new Equal
' condition only when the key is absent. That dictionary is the shared state, so separate
' JoinClause instances over one JoinParameter return the same condition objects for a column.
Imports System
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.ComponentModel

Partial Public MustInherit Class _QuestionarioPocket

	<ComVisibleAttribute(False)>Public Class JoinClause

		''' <summary>
		''' Wraps the given JoinParameter. Every condition and result column read or written through
		''' this clause lives in that object, not in the clause.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
	
		''' <summary>
		''' Created on the first read of TearOff and reused afterwards, so every column property of
		''' this clause goes through one TearOffJoinParameter over the same JoinParameter.
		''' </summary>
		Private _tearOff As TearOffJoinParameter
		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If
	
				Return _tearOff
			End Get
		End Property

			Public Sub AddResultColumn(ByVal ColumnName as String )
	
				Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
	
			End Sub
	
			Public Sub ClearResultColumn()
	
				Me._joinparameter.ClearResultColumnFromJoinedTable( )
	
			End Sub

			''' <summary>
			''' Empties the JoinConditions dictionary and drops every cached per-column condition.
			''' If the caches were not reset, the column properties would keep returning conditions
			''' that are no longer in the dictionary.
			''' </summary>
			Protected Sub ClearJoinConditions
				Me._joinparameter.JoinConditions.Clear
				Me._NumForm_qtp_J = Nothing
				Me._Identificador_qtp_J = Nothing
				Me._UsrCad_qtp_J = Nothing
				Me._UsrResp_qtp_J = Nothing
				Me._DataCad_qtp_J = Nothing
				Me._Obs_qtp_J = Nothing
				Me._DataImportacao_qtp_J = Nothing
			End Sub
	
			Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, _
											  ByVal ColumnParameter as Parameter, _
											  Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
				Dim condition As JoinCondition
				Dim columnName As String

				If FromJoinClause Is Nothing Then
					columnName = ColumnParameter.Name.Replace("@", "")
				Else
					columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
				End If

				' When the key already exists, the stored condition is returned unchanged and the
				' Operand argument is not applied to it.
				If Me._joinparameter.JoinConditions.ContainsKey(columnName) Then
					condition = Me._joinparameter.JoinConditions.Item(columnName)
				Else
					' The last constructor argument is Nothing here, while the TearOff properties
					' pass 'QuestionarioPocket'.
					condition = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
					Me._joinparameter.AddJoinCondition(condition)
				End If

				Return condition
			End Function

	''' <summary>
	''' Each column property caches the condition from TearOff on first access. TearOff reuses an
	''' existing dictionary entry, so the cached object and the one in JoinConditions are the same
	''' object.
	''' </summary>
	Public ReadOnly Property NumForm_qtp() As JoinCondition
		Get
			If _NumForm_qtp_J Is Nothing Then
				_NumForm_qtp_J = TearOff.NumForm_qtp
			End If
			Return _NumForm_qtp_J
		End Get
	End Property

	Public ReadOnly Property Identificador_qtp() As JoinCondition
		Get
			If _Identificador_qtp_J Is Nothing Then
				_Identificador_qtp_J = TearOff.Identificador_qtp
			End If
			Return _Identificador_qtp_J
		End Get
	End Property

	Public ReadOnly Property UsrCad_qtp() As JoinCondition
		Get
			If _UsrCad_qtp_J Is Nothing Then
				_UsrCad_qtp_J = TearOff.UsrCad_qtp
			End If
			Return _UsrCad_qtp_J
		End Get
	End Property

	Public ReadOnly Property UsrResp_qtp() As JoinCondition
		Get
			If _UsrResp_qtp_J Is Nothing Then
				_UsrResp_qtp_J = TearOff.UsrResp_qtp
			End If
			Return _UsrResp_qtp_J
		End Get
	End Property

	Public ReadOnly Property DataCad_qtp() As JoinCondition
		Get
			If _DataCad_qtp_J Is Nothing Then
				_DataCad_qtp_J = TearOff.DataCad_qtp
			End If
			Return _DataCad_qtp_J
		End Get
	End Property

	Public ReadOnly Property Obs_qtp() As JoinCondition
		Get
			If _Obs_qtp_J Is Nothing Then
				_Obs_qtp_J = TearOff.Obs_qtp
			End If
			Return _Obs_qtp_J
		End Get
	End Property

	Public ReadOnly Property DataImportacao_qtp() As JoinCondition
		Get
			If _DataImportacao_qtp_J Is Nothing Then
				_DataImportacao_qtp_J = TearOff.DataImportacao_qtp
			End If
			Return _DataImportacao_qtp_J
		End Get
	End Property

	''' <summary>
	''' Cache fields for the column properties. ClearJoinConditions resets all of them to Nothing.
	''' </summary>
	Private _NumForm_qtp_J As JoinCondition = Nothing 
	Private _Identificador_qtp_J As JoinCondition = Nothing 
	Private _UsrCad_qtp_J As JoinCondition = Nothing 
	Private _UsrResp_qtp_J As JoinCondition = Nothing 
	Private _DataCad_qtp_J As JoinCondition = Nothing 
	Private _Obs_qtp_J As JoinCondition = Nothing 
	Private _DataImportacao_qtp_J As JoinCondition = Nothing 

	Private _joinparameter as JoinParameter
		
	''' <summary>
	''' For each column, finds or creates the JoinCondition stored in the wrapped JoinParameter,
	''' keyed by the ColumnNames constant.
	''' </summary>
	<ComVisibleAttribute(False)>Public Class TearOffJoinParameter

		Public Sub New(ByVal clause As JoinParameter)
			Me._clause = clause
		End Sub
	
		Public ReadOnly Property NumForm_qtp() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				' The lookup by plain column name comes first. A condition already added under
				' 'NumForm_qtp', for example by AddJoinCondition with no FromJoinClause, is
				' therefore reused rather than added twice.
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumForm_qtp) Then
					where = Me._clause.JoinConditions.Item(ColumnNames.NumForm_qtp)
				Else
					where = New JoinCondition(ColumnNames.NumForm_qtp, Parameters.NumForm_qtp, "", WhereParameter.Operand.Equal, False, Nothing, "QuestionarioPocket")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Identificador_qtp() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Identificador_qtp) Then
					where = Me._clause.JoinConditions.Item(ColumnNames.Identificador_qtp)
				Else
					where = New JoinCondition(ColumnNames.Identificador_qtp, Parameters.Identificador_qtp, "", WhereParameter.Operand.Equal, False, Nothing, "QuestionarioPocket")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_qtp() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_qtp) Then
					where = Me._clause.JoinConditions.Item(ColumnNames.UsrCad_qtp)
				Else
					where = New JoinCondition(ColumnNames.UsrCad_qtp, Parameters.UsrCad_qtp, "", WhereParameter.Operand.Equal, False, Nothing, "QuestionarioPocket")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrResp_qtp() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrResp_qtp) Then
					where = Me._clause.JoinConditions.Item(ColumnNames.UsrResp_qtp)
				Else
					where = New JoinCondition(ColumnNames.UsrResp_qtp, Parameters.UsrResp_qtp, "", WhereParameter.Operand.Equal, False, Nothing, "QuestionarioPocket")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_qtp() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_qtp) Then
					where = Me._clause.JoinConditions.Item(ColumnNames.DataCad_qtp)
				Else
					where = New JoinCondition(ColumnNames.DataCad_qtp, Parameters.DataCad_qtp, "", WhereParameter.Operand.Equal, False, Nothing, "QuestionarioPocket")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Obs_qtp() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obs_qtp) Then
					where = Me._clause.JoinConditions.Item(ColumnNames.Obs_qtp)
				Else
					where = New JoinCondition(ColumnNames.Obs_qtp, Parameters.Obs_qtp, "", WhereParameter.Operand.Equal, False, Nothing, "QuestionarioPocket")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property DataImportacao_qtp() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataImportacao_qtp) Then
					where = Me._clause.JoinConditions.Item(ColumnNames.DataImportacao_qtp)
				Else
					where = New JoinCondition(ColumnNames.DataImportacao_qtp, Parameters.DataImportacao_qtp, "", WhereParameter.Operand.Equal, False, Nothing, "QuestionarioPocket")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Private _clause as JoinParameter
	End Class
End Class

	''' <summary>
	''' The indexer builds a new JoinClause on every call, so the caches held by one JoinClause are
	''' not seen by the next. Any state shared across calls lives only in the wrapped JoinParameter.
	''' </summary>
	<ComVisibleAttribute(False)>Public Class JoinsProxy
		Inherits ListJoinsParameter
		Public Default ReadOnly Property Item (ByVal JoinedAlias As String) As _QuestionarioPocket.JoinClause
			Get
	
				' An alias that is not in the list yields Nothing rather than an exception, so
				' callers must check the result before using it.
				If Me.Contains(JoinedAlias) Then
					Return new _QuestionarioPocket.JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
	
			End Get
		End property
	End Class
End Class
