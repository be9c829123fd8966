' Maps the ReajusteContratoHist table onto an entity built on SqlClientEntity, with typed and
' string-typed properties that read and write the eight columns of the current row. Nested clause
' classes let callers add WHERE, aggregate and join conditions to the entity's shared Query before
' a load. The command builders turn the parameters from the Parameters class into INSERT, UPDATE
' and DELETE text, and the delete and key lookups use only the four key columns Empresa_rcHist,
' Contrato_rcHist, NumHist_rchist and Cod_rcHist. The Info-based methods (AddNew, Insert, Alter,
' Delete, GetInfoData) copy values between a ReajusteContratoHistInfo and the loaded rows, and
' AddNew, Insert and Alter run ValidaDados first. Parameter names with "@" removed double as SQL
' column names, so Parameters and ColumnNames must stay in step.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB


''' <summary>
''' Abstract base for the table's entity. Every SQL string below and the where-parameter
''' registration take the table name from QuerySource, so the constructor must set it before any of
''' them run.
''' </summary>
Public MustInherit Class _ReajusteContratoHist
	Inherits SqlClientEntity

	Public Sub New()
		' Used as the bracketed table name in INSERT, DELETE and SELECT text and as the table key
		' when where parameters are registered.
		Me.QuerySource = "ReajusteContratoHist"
	End Sub

#Region "Where Clause"
   ''' <summary>
   ''' Builds equality filters on the owning entity's Query. Each column property returns a
   ''' WhereParameter that is already registered with the Query under QuerySource, so the caller
   ''' only fills in the returned object.
   ''' </summary>
   <ComVisible(False)> _
   Public Class WhereClause

       Public Sub New(ByVal entity As BusinessEntity)
           Me._entity = entity
       End Sub
	
	''' <summary>
	''' Created on first use and kept for the life of this WhereClause.
	''' </summary>
	Public ReadOnly Property TearOff As TearOffWhereParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = new TearOffWhereParameter(Me)
			End If

			Return _tearOff
		End Get
	End Property

	Private _tearOff As TearOffWhereParameter
	''' <summary>
	''' Each property read here creates and registers a new WhereParameter, so reading the same
	''' property twice adds two conditions on that column. The cached properties on WhereClause
	''' further down register only once.
	''' </summary>
	<ComVisible(False)> _
	Public Class TearOffWhereParameter

		Public Sub New(ByVal clause As WhereClause)
			Me._clause = clause
		End Sub
	

		''' <summary>
		''' All eight properties follow the same pattern: the column name from ColumnNames, the
		''' matching Parameters entry, the Equal operand, and registration under the entity's
		''' QuerySource.
		''' </summary>
		Public ReadOnly Property Empresa_rcHist() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_rcHist, Parameters.Empresa_rcHist, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Contrato_rcHist() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_rcHist, Parameters.Contrato_rcHist, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumHist_rchist() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumHist_rchist, Parameters.NumHist_rchist, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Cod_rcHist() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Cod_rcHist, Parameters.Cod_rcHist, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Retro_rcHist() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Retro_rcHist, Parameters.Retro_rcHist, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Freq_rcHist() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Freq_rcHist, Parameters.Freq_rcHist, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DtCriacao_rcHist() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DtCriacao_rcHist, Parameters.DtCriacao_rcHist, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Quem_rcHist() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Quem_rcHist, Parameters.Quem_rcHist, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


		''' <summary>
		''' Back-reference that lets each property reach the entity and its Query.
		''' </summary>
		Private _clause as WhereClause
	End Class
	
	''' <summary>
	''' Cached form: the first read registers a condition through TearOff, and later reads return
	''' that same object, so Where.Empresa_rcHist used several times yields a single condition until
	''' WhereClauseReset runs.
	''' </summary>
	Public ReadOnly Property Empresa_rcHist() As WhereParameter 
		Get
			If _Empresa_rcHist_W Is Nothing Then
				_Empresa_rcHist_W = TearOff.Empresa_rcHist
			End If
			Return _Empresa_rcHist_W
		End Get
	End Property
	
	Public ReadOnly Property Contrato_rcHist() As WhereParameter 
		Get
			If _Contrato_rcHist_W Is Nothing Then
				_Contrato_rcHist_W = TearOff.Contrato_rcHist
			End If
			Return _Contrato_rcHist_W
		End Get
	End Property
	
	Public ReadOnly Property NumHist_rchist() As WhereParameter 
		Get
			If _NumHist_rchist_W Is Nothing Then
				_NumHist_rchist_W = TearOff.NumHist_rchist
			End If
			Return _NumHist_rchist_W
		End Get
	End Property
	
	Public ReadOnly Property Cod_rcHist() As WhereParameter 
		Get
			If _Cod_rcHist_W Is Nothing Then
				_Cod_rcHist_W = TearOff.Cod_rcHist
			End If
			Return _Cod_rcHist_W
		End Get
	End Property
	
	Public ReadOnly Property Retro_rcHist() As WhereParameter 
		Get
			If _Retro_rcHist_W Is Nothing Then
				_Retro_rcHist_W = TearOff.Retro_rcHist
			End If
			Return _Retro_rcHist_W
		End Get
	End Property
	
	Public ReadOnly Property Freq_rcHist() As WhereParameter 
		Get
			If _Freq_rcHist_W Is Nothing Then
				_Freq_rcHist_W = TearOff.Freq_rcHist
			End If
			Return _Freq_rcHist_W
		End Get
	End Property
	
	Public ReadOnly Property DtCriacao_rcHist() As WhereParameter 
		Get
			If _DtCriacao_rcHist_W Is Nothing Then
				_DtCriacao_rcHist_W = TearOff.DtCriacao_rcHist
			End If
			Return _DtCriacao_rcHist_W
		End Get
	End Property
	
	Public ReadOnly Property Quem_rcHist() As WhereParameter 
		Get
			If _Quem_rcHist_W Is Nothing Then
				_Quem_rcHist_W = TearOff.Quem_rcHist
			End If
			Return _Quem_rcHist_W
		End Get
	End Property
	
	''' <summary>
	''' Nothing means the column has no cached condition yet. WhereClauseReset returns all eight to
	''' Nothing.
	''' </summary>
	Private _Empresa_rcHist_W As WhereParameter = Nothing
	Private _Contrato_rcHist_W As WhereParameter = Nothing
	Private _NumHist_rchist_W As WhereParameter = Nothing
	Private _Cod_rcHist_W As WhereParameter = Nothing
	Private _Retro_rcHist_W As WhereParameter = Nothing
	Private _Freq_rcHist_W As WhereParameter = Nothing
	Private _DtCriacao_rcHist_W As WhereParameter = Nothing
	Private _Quem_rcHist_W As WhereParameter = Nothing

       ''' <summary>
       ''' Clears the eight caches and the Query's where parameters together.
       ''' </summary>
       Public Sub WhereClauseReset()

		_Empresa_rcHist_W = Nothing
		_Contrato_rcHist_W = Nothing
		_NumHist_rchist_W = Nothing
		_Cod_rcHist_W = Nothing
		_Retro_rcHist_W = Nothing
		_Freq_rcHist_W = Nothing
		_DtCriacao_rcHist_W = Nothing
		_Quem_rcHist_W = Nothing
			' Both halves are needed. Clearing only the caches would leave the old conditions in
			' the Query, and flushing only the Query would leave the properties handing out
			' parameters the Query no longer holds.
			Me._entity.Query.FlushWhereParameters()

       End Sub

	''' <summary>
	''' Entity whose Query receives every parameter this clause creates.
	''' </summary>
	Private _entity As BusinessEntity
   End Class	

   ''' <summary>
   ''' One WhereClause per entity, created on first access, so its cached conditions last until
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

   Private _whereClause As WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"
   ''' <summary>
   ''' Same design as WhereClause, but the parameters go to the Query's aggregate list through
   ''' AddAggregateParameter, with no table key and no operand.
   ''' </summary>
   <ComVisible(False)> _
   Public Class AggregateClause

       Public Sub New(ByVal entity As BusinessEntity)
           Me._entity = entity
       End Sub
	
	''' <summary>
	''' Created on first use and kept for the life of this AggregateClause.
	''' </summary>
	Public ReadOnly Property TearOff As TearOffAggregateParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = new TearOffAggregateParameter(Me)
			End If

			Return _tearOff
		End Get
	End Property

	Private _tearOff As TearOffAggregateParameter
	''' <summary>
	''' Each read creates and registers a new AggregateParameter, so repeated reads add repeated
	''' aggregates. Use the cached properties below to get one aggregate per column.
	''' </summary>
	<ComVisible(False)> _
	Public Class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub
	
		Public ReadOnly Property Empresa_rcHist() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_rcHist, Parameters.Empresa_rcHist)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Contrato_rcHist() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_rcHist, Parameters.Contrato_rcHist)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumHist_rchist() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumHist_rchist, Parameters.NumHist_rchist)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Cod_rcHist() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cod_rcHist, Parameters.Cod_rcHist)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Retro_rcHist() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Retro_rcHist, Parameters.Retro_rcHist)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Freq_rcHist() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Freq_rcHist, Parameters.Freq_rcHist)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DtCriacao_rcHist() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtCriacao_rcHist, Parameters.DtCriacao_rcHist)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Quem_rcHist() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Quem_rcHist, Parameters.Quem_rcHist)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		Private _clause as AggregateClause
	End Class
	
	''' <summary>
	''' Registers through TearOff on the first read only, and returns the same AggregateParameter
	''' until AggregateClauseReset.
	''' </summary>
	Public ReadOnly Property Empresa_rcHist() As AggregateParameter 
		Get
			If _Empresa_rcHist_W Is Nothing Then
				_Empresa_rcHist_W = TearOff.Empresa_rcHist
			End If
			Return _Empresa_rcHist_W
		End Get
	End Property

	Public ReadOnly Property Contrato_rcHist() As AggregateParameter 
		Get
			If _Contrato_rcHist_W Is Nothing Then
				_Contrato_rcHist_W = TearOff.Contrato_rcHist
			End If
			Return _Contrato_rcHist_W
		End Get
	End Property

	Public ReadOnly Property NumHist_rchist() As AggregateParameter 
		Get
			If _NumHist_rchist_W Is Nothing Then
				_NumHist_rchist_W = TearOff.NumHist_rchist
			End If
			Return _NumHist_rchist_W
		End Get
	End Property

	Public ReadOnly Property Cod_rcHist() As AggregateParameter 
		Get
			If _Cod_rcHist_W Is Nothing Then
				_Cod_rcHist_W = TearOff.Cod_rcHist
			End If
			Return _Cod_rcHist_W
		End Get
	End Property

	Public ReadOnly Property Retro_rcHist() As AggregateParameter 
		Get
			If _Retro_rcHist_W Is Nothing Then
				_Retro_rcHist_W = TearOff.Retro_rcHist
			End If
			Return _Retro_rcHist_W
		End Get
	End Property

	Public ReadOnly Property Freq_rcHist() As AggregateParameter 
		Get
			If _Freq_rcHist_W Is Nothing Then
				_Freq_rcHist_W = TearOff.Freq_rcHist
			End If
			Return _Freq_rcHist_W
		End Get
	End Property

	Public ReadOnly Property DtCriacao_rcHist() As AggregateParameter 
		Get
			If _DtCriacao_rcHist_W Is Nothing Then
				_DtCriacao_rcHist_W = TearOff.DtCriacao_rcHist
			End If
			Return _DtCriacao_rcHist_W
		End Get
	End Property

	Public ReadOnly Property Quem_rcHist() As AggregateParameter 
		Get
			If _Quem_rcHist_W Is Nothing Then
				_Quem_rcHist_W = TearOff.Quem_rcHist
			End If
			Return _Quem_rcHist_W
		End Get
	End Property

	Private _Empresa_rcHist_W As AggregateParameter = Nothing
	Private _Contrato_rcHist_W As AggregateParameter = Nothing
	Private _NumHist_rchist_W As AggregateParameter = Nothing
	Private _Cod_rcHist_W As AggregateParameter = Nothing
	Private _Retro_rcHist_W As AggregateParameter = Nothing
	Private _Freq_rcHist_W As AggregateParameter = Nothing
	Private _DtCriacao_rcHist_W As AggregateParameter = Nothing
	Private _Quem_rcHist_W As AggregateParameter = Nothing


       ''' <summary>
       ''' Resets the caches and flushes the Query's aggregate list together, for the same reason as
       ''' WhereClauseReset.
       ''' </summary>
       Public Sub AggregateClauseReset()

	_Empresa_rcHist_W = Nothing
	_Contrato_rcHist_W = Nothing
	_NumHist_rchist_W = Nothing
	_Cod_rcHist_W = Nothing
	_Retro_rcHist_W = Nothing
	_Freq_rcHist_W = Nothing
	_DtCriacao_rcHist_W = Nothing
	_Quem_rcHist_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

       End Sub

	Private _entity As BusinessEntity
   End Class	

   ''' <summary>
   ''' One AggregateClause per entity, created on first access.
   ''' </summary>
   Public ReadOnly Property Aggregate() As AggregateClause
     Get
       If _aggregateClause Is Nothing Then
         _aggregateClause = New AggregateClause(Me)
       End If
       Return _aggregateClause
     End Get
   End Property

   Private _aggregateClause As AggregateClause = Nothing
#End Region	

''' <summary>
''' Builds a positional INSERT from the parameters CreateParameters appends. Each parameter supplies
''' both a column name and a "?" placeholder, so column order and value binding order are the same.
''' </summary>
Protected Overrides Function GetInsertCommand() As UAUADODB.Command
	
	Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
	Dim sbColumns As StringBuilder = New StringBuilder()
	Dim sbValues As StringBuilder = New StringBuilder()

	cmd.CommandType = 1
	Call CreateParameters(cmd)

	' The column name is the parameter name with "@" removed. For example, "@Freq_rcHist" adds
	' "[Freq_rcHist]," to the column list and "?," to the values list.
	For Each prm As UAUADODB.Parameter In cmd.Parameters
		sbColumns.Append("[")
		sbColumns.Append(prm.Name.Replace("@", ""))
		sbColumns.Append("],")
		
		sbValues.Append("?")      
		sbValues.Append(",")
	Next prm

	' ToString(0, Length - 1) drops the trailing comma. CreateParameters always appends eight
	' parameters, so both builders are non-empty and the text becomes INSERT INTO
	' [ReajusteContratoHist] ([Empresa_rcHist],...,[Quem_rcHist]) VALUES (?,?,?,?,?,?,?,?).
	cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
		Me.QuerySource,
		sbColumns.ToString(0, sbColumns.Length - 1),
		sbValues.ToString(0, sbValues.Length - 1))
			
	Return cmd
	
End Function	

''' <summary>
''' Hands all eight parameters to the base class, which builds the UPDATE text from them.
''' </summary>
Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

	Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
	cmd.CommandType = 1
	
	Call CreateParameters(cmd) 

	cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

	Return cmd
		
End Function	

''' <summary>
''' Only the four key columns are bound, because the WHERE text from GetWherePrimaryKey filters on
''' the key alone.
''' </summary>
Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

	Dim sqlDelete As StringBuilder = new StringBuilder()
	Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
	cmd.CommandType = 1
	cmd.Parameters.Append(Parameters.Empresa_rcHist)
	cmd.Parameters.Append(Parameters.Contrato_rcHist)
	cmd.Parameters.Append(Parameters.NumHist_rchist)
	cmd.Parameters.Append(Parameters.Cod_rcHist)
	
	' The command text starts with the declaration text CriaDeclaracaoParametros builds from the
	' bound parameters, and the DELETE is appended after it, so this assignment must come before
	' the concatenation.
	cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
	
	cmd.CommandText += ("DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey)

	Return cmd
	
End Function	

''' <summary>
''' The append order fixes the INSERT column order and the order in which the "?" placeholders bind.
''' </summary>
Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

	' Empresa_rcHist
	cmd.Parameters.Append(Parameters.Empresa_rcHist)
	
	' Contrato_rcHist
	cmd.Parameters.Append(Parameters.Contrato_rcHist)
	
	' NumHist_rchist
	cmd.Parameters.Append(Parameters.NumHist_rchist)
	
	' Cod_rcHist
	cmd.Parameters.Append(Parameters.Cod_rcHist)
	
	' Retro_rcHist
	cmd.Parameters.Append(Parameters.Retro_rcHist)
	
	' Freq_rcHist
	cmd.Parameters.Append(Parameters.Freq_rcHist)
	
	' DtCriacao_rcHist
	cmd.Parameters.Append(Parameters.DtCriacao_rcHist)
	
	' Quem_rcHist
	cmd.Parameters.Append(Parameters.Quem_rcHist)
	
End Sub	

''' <summary>
''' Supplies the four key column names to the base class. Their order here is Cod, Contrato,
''' Empresa, NumHist, while the parameters elsewhere are appended as Empresa, Contrato, NumHist,
''' Cod.
''' </summary>
Protected Overrides Function GetPrimaryKeyFields() as String()

	Return New String() { ColumnNames.Cod_rcHist, ColumnNames.Contrato_rcHist, ColumnNames.Empresa_rcHist, ColumnNames.NumHist_rchist }

End Function	

''' <summary>
''' Moves the cursor to row Index, counting from 0. An Index at or past RowCount leaves the
''' cursor on the last row, and an Index of 0 or less leaves it on the first row. For example,
''' with RowCount 3, Item(5) rewinds and calls MoveNext 2 times, Item(2) calls it twice and
''' lands on the third row, and Item(-1) only rewinds.
''' </summary>
Public Sub Item(ByVal Index As Integer)

       Dim i As Integer

       ' RowCount - 1 MoveNext calls from the first row step to the last row.
       If Index >= MyBase.RowCount Then
           MyBase.Rewind()
           For i = 0 To MyBase.RowCount - 2
               MyBase.MoveNext()
           Next

           Return
       ElseIf Index <= 0 Then
           MyBase.Rewind()
           Return
       End If

       MyBase.Rewind()
       For i = 0 To Index - 1
           MyBase.MoveNext()
       Next

   End Sub

''' <summary>
''' Creates the proxy on first access and passes it to Query.SetJoins only then, so every later join
''' added through Joins lands in the list the Query already holds.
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

   Private _joins As JoinsProxy = Nothing

''' <summary>
''' Indexes the Query's join list by alias and wraps each hit in a JoinClause that has this table's
''' column helpers.
''' </summary>
<ComVisible(False)> _
Public Class JoinsProxy
	Inherits DynamicQuery.ListJoinsParameter
	
	''' <summary>
	''' Returns a new JoinClause on each call and Nothing for an unknown alias, so callers must
	''' check the result before chaining. The conditions persist in the underlying JoinParameter,
	''' not in the wrapper.
	''' </summary>
	Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
		Get
			If MyBase.Contains(JoinedAlias) Then
				Return New JoinClause(MyBase.Item(JoinedAlias))
			Else
				Return Nothing
			End If
		End Get
	End Property
	
End Class

#Region "Join Clause"
   ''' <summary>
   ''' Wraps one JoinParameter. Its conditions live in JoinParameter.JoinConditions, keyed by
   ''' column.
   ''' </summary>
   <ComVisible(False)> _
   Public Class JoinClause

	Public Sub New(ByVal JParameter As JoinParameter)
		Me._joinparameter = JParameter
	End Sub

	''' <summary>
	''' Created on first use for this wrapper.
	''' </summary>
	Public ReadOnly Property TearOff As TearOffJoinParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = new TearOffJoinParameter(Me._joinparameter)
			End If

			Return _tearOff
		End Get
	End Property

	Private _tearOff As TearOffJoinParameter
	''' <summary>
	''' Unlike the where and aggregate tear-offs, these properties get or add a condition: an
	''' existing condition for the column is returned, so repeated reads, even through different
	''' JoinClause wrappers for the same alias, share one entry.
	''' </summary>
	<ComVisible(False)> _
	Public Class TearOffJoinParameter

		Public Sub New(ByVal clause As JoinParameter)
			Me._clause = clause
		End Sub
	
		''' <summary>
		''' New conditions use the Equal operand and carry the table name "ReajusteContratoHist" as
		''' their last argument. The same pattern holds for all eight columns.
		''' </summary>
		Public ReadOnly Property Empresa_rcHist() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_rcHist) Then
					where = Me._clause.JoinConditions.Item(ColumnNames.Empresa_rcHist)
				Else
					where = New JoinCondition(ColumnNames.Empresa_rcHist, Parameters.Empresa_rcHist, "", WhereParameter.Operand.Equal, False, Nothing, "ReajusteContratoHist")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property Contrato_rcHist() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Contrato_rcHist) Then
					where = Me._clause.JoinConditions.Item(ColumnNames.Contrato_rcHist)
				Else
					where = New JoinCondition(ColumnNames.Contrato_rcHist, Parameters.Contrato_rcHist, "", WhereParameter.Operand.Equal, False, Nothing, "ReajusteContratoHist")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property NumHist_rchist() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumHist_rchist) Then
					where = Me._clause.JoinConditions.Item(ColumnNames.NumHist_rchist)
				Else
					where = New JoinCondition(ColumnNames.NumHist_rchist, Parameters.NumHist_rchist, "", WhereParameter.Operand.Equal, False, Nothing, "ReajusteContratoHist")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property Cod_rcHist() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Cod_rcHist) Then
					where = Me._clause.JoinConditions.Item(ColumnNames.Cod_rcHist)
				Else
					where = New JoinCondition(ColumnNames.Cod_rcHist, Parameters.Cod_rcHist, "", WhereParameter.Operand.Equal, False, Nothing, "ReajusteContratoHist")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property Retro_rcHist() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Retro_rcHist) Then
					where = Me._clause.JoinConditions.Item(ColumnNames.Retro_rcHist)
				Else
					where = New JoinCondition(ColumnNames.Retro_rcHist, Parameters.Retro_rcHist, "", WhereParameter.Operand.Equal, False, Nothing, "ReajusteContratoHist")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property Freq_rcHist() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Freq_rcHist) Then
					where = Me._clause.JoinConditions.Item(ColumnNames.Freq_rcHist)
				Else
					where = New JoinCondition(ColumnNames.Freq_rcHist, Parameters.Freq_rcHist, "", WhereParameter.Operand.Equal, False, Nothing, "ReajusteContratoHist")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property DtCriacao_rcHist() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.DtCriacao_rcHist) Then
					where = Me._clause.JoinConditions.Item(ColumnNames.DtCriacao_rcHist)
				Else
					where = New JoinCondition(ColumnNames.DtCriacao_rcHist, Parameters.DtCriacao_rcHist, "", WhereParameter.Operand.Equal, False, Nothing, "ReajusteContratoHist")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property Quem_rcHist() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Quem_rcHist) Then
					where = Me._clause.JoinConditions.Item(ColumnNames.Quem_rcHist)
				Else
					where = New JoinCondition(ColumnNames.Quem_rcHist, Parameters.Quem_rcHist, "", WhereParameter.Operand.Equal, False, Nothing, "ReajusteContratoHist")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property


		''' <summary>
		''' The join being edited. Conditions are added to and read from its JoinConditions.
		''' </summary>
		Private _clause as JoinParameter
	End Class

	''' <summary>
	''' Adds a column from the joined table to the result set through the wrapped JoinParameter.
	''' </summary>
	Public Sub AddResultColumn(ByVal ColumnName As String)
		Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
	End Sub

	Public Sub ClearResultColumn()
		Me._joinparameter.ClearResultColumnFromJoinedTable()
	End Sub

	''' <summary>
	''' Clears the dictionary and the eight cached conditions together. Clearing only the dictionary
	''' would leave the cached properties returning conditions that no longer belong to the join,
	''' because they would skip TearOff.
	''' </summary>
	Protected Sub ClearJoinConditions()
		Me._joinparameter.JoinConditions.Clear()
		Me._Empresa_rcHist_J = Nothing
		Me._Contrato_rcHist_J = Nothing
		Me._NumHist_rchist_J = Nothing
		Me._Cod_rcHist_J = Nothing
		Me._Retro_rcHist_J = Nothing
		Me._Freq_rcHist_J = Nothing
		Me._DtCriacao_rcHist_J = Nothing
		Me._Quem_rcHist_J = Nothing
	End Sub

	''' <summary>
	''' Adds or reuses a condition on a column given as a parameter, optionally qualified by another
	''' join's alias. The Operand is applied only when the condition is new; an existing entry is
	''' returned unchanged even if a different Operand is passed.
	''' </summary>
	Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
		Dim where As JoinCondition
		Dim Columnkey As String

		' Without a source join the key is the bare column name. For example, "@Cod_rcHist"
		' becomes "Cod_rcHist", the same key the TearOff properties use, so both routes share one
		' entry.
		If (FromJoinClause Is Nothing) Then
			Columnkey = ColumnParameter.Name.Replace("@","")
		Else
			' With a source join whose alias is "R", the parameter "@Cod_rcHist" gives the key
			' "[R].[Cod_rcHist]".
			Columnkey = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"
		End If

		If Me._joinparameter.JoinConditions.ContainsKey(Columnkey) Then
			where = Me._joinparameter.JoinConditions.Item(Columnkey)
		Else
			' Unlike the TearOff properties, the last argument here is Nothing instead of the
			' table name.
			where = New JoinCondition(Columnkey, ColumnParameter, "", Operand, False, Nothing, Nothing)
			Me._joinparameter.AddJoinCondition(where)
		End If

		Return where
	End Function

	''' <summary>
	''' Cached per wrapper. On the first read the TearOff property gets or adds the condition, and
	''' later reads skip the dictionary lookup.
	''' </summary>
	Public ReadOnly Property Empresa_rcHist() As JoinCondition
		Get
			If _Empresa_rcHist_J Is Nothing Then
				_Empresa_rcHist_J = TearOff.Empresa_rcHist
			End If
			Return _Empresa_rcHist_J
		End Get
	End Property

	Public ReadOnly Property Contrato_rcHist() As JoinCondition
		Get
			If _Contrato_rcHist_J Is Nothing Then
				_Contrato_rcHist_J = TearOff.Contrato_rcHist
			End If
			Return _Contrato_rcHist_J
		End Get
	End Property

	Public ReadOnly Property NumHist_rchist() As JoinCondition
		Get
			If _NumHist_rchist_J Is Nothing Then
				_NumHist_rchist_J = TearOff.NumHist_rchist
			End If
			Return _NumHist_rchist_J
		End Get
	End Property

	Public ReadOnly Property Cod_rcHist() As JoinCondition
		Get
			If _Cod_rcHist_J Is Nothing Then
				_Cod_rcHist_J = TearOff.Cod_rcHist
			End If
			Return _Cod_rcHist_J
		End Get
	End Property

	Public ReadOnly Property Retro_rcHist() As JoinCondition
		Get
			If _Retro_rcHist_J Is Nothing Then
				_Retro_rcHist_J = TearOff.Retro_rcHist
			End If
			Return _Retro_rcHist_J
		End Get
	End Property

	Public ReadOnly Property Freq_rcHist() As JoinCondition
		Get
			If _Freq_rcHist_J Is Nothing Then
				_Freq_rcHist_J = TearOff.Freq_rcHist
			End If
			Return _Freq_rcHist_J
		End Get
	End Property

	Public ReadOnly Property DtCriacao_rcHist() As JoinCondition
		Get
			If _DtCriacao_rcHist_J Is Nothing Then
				_DtCriacao_rcHist_J = TearOff.DtCriacao_rcHist
			End If
			Return _DtCriacao_rcHist_J
		End Get
	End Property

	Public ReadOnly Property Quem_rcHist() As JoinCondition
		Get
			If _Quem_rcHist_J Is Nothing Then
				_Quem_rcHist_J = TearOff.Quem_rcHist
			End If
			Return _Quem_rcHist_J
		End Get
	End Property


	''' <summary>
	''' Nothing means not yet fetched. ClearJoinConditions returns all eight to Nothing.
	''' </summary>
	Private _Empresa_rcHist_J As JoinCondition = Nothing
	Private _Contrato_rcHist_J As JoinCondition = Nothing
	Private _NumHist_rchist_J As JoinCondition = Nothing
	Private _Cod_rcHist_J As JoinCondition = Nothing
	Private _Retro_rcHist_J As JoinCondition = Nothing
	Private _Freq_rcHist_J As JoinCondition = Nothing
	Private _DtCriacao_rcHist_J As JoinCondition = Nothing
	Private _Quem_rcHist_J As JoinCondition = Nothing

	''' <summary>
	''' The join this wrapper edits. Set in the constructor and shared with TearOff.
	''' </summary>
	Private _joinparameter as JoinParameter
End Class	
#End Region	

''' <summary>
''' Validation entry point for AddNew, Insert and Alter. The bare Throw rethrows without resetting
''' the stack trace.
''' </summary>
Private Sub ValidaDados(ByVal objReajusteContratoHistInfo As ReajusteContratoHistInfo)

  Try
	  
	  ValidaDadosNotNull(objReajusteContratoHistInfo)
	  
  Catch ex As Exception
	  
	  Throw

  End Try

End Sub

Private Sub ValidaDELETE(ByVal Cod_rcHist As Int16, ByVal Contrato_rcHist As Int32, ByVal Empresa_rcHist As Int16, ByVal NumHist_rchist As Int32)
		
End Sub	

Private Sub ValidaDadosNotNull(ByVal objReajusteContratoHistInfo As ReajusteContratoHistInfo)

	Dim strMensagemErroCampoObrigatorio As String = ""

  Try
	  
	  If strMensagemErroCampoObrigatorio <> "" Then
			
		  Throw New ExceptionValoresInvalidos("", strMensagemErroCampoObrigatorio)

	  End If

  Catch ex As Exception
	  
	  Throw

  End Try

End Sub	

''' <summary>
''' Copies an Info object into the loaded rows, updating the row with the same key if one is loaded
''' and appending one otherwise. Validation runs before any row is touched.
''' </summary>
Public Overloads Sub AddNew(ByVal objReajusteContratoHistInfo As ReajusteContratoHistInfo)

  Try
	  	
	  ValidaDados(objReajusteContratoHistInfo)

	  ' With no rows loaded there is nothing to search, so a new row is always added.
	  If (Me.RowCount <> 0) Then
		  
		  Me.FindByPrimaryKey(objReajusteContratoHistInfo)
		  
		  ' EOF after the lookup means the key is not among the loaded rows, so a new row is
		  ' added. Otherwise the found row stays current and the assignments below overwrite it in
		  ' place.
		  If Me.DefaultView.EOF Then
			  		  
			  MyBase.AddNew()
			  
		  End If
		  
	  Else
		  
		  MyBase.AddNew()
		  
	  End If
	  
	  ' Empresa_rcHist
	  Me.Empresa_rcHist = objReajusteContratoHistInfo.Empresa_rcHist  
	  
	  ' Contrato_rcHist
	  Me.Contrato_rcHist = objReajusteContratoHistInfo.Contrato_rcHist  
	  
	  ' NumHist_rchist
	  Me.NumHist_rchist = objReajusteContratoHistInfo.NumHist_rchist  
	  
	  ' Cod_rcHist
	  Me.Cod_rcHist = objReajusteContratoHistInfo.Cod_rcHist  
	  
	  ' Retro_rcHist
	  If objReajusteContratoHistInfo.IsColumnNull(objReajusteContratoHistInfo.ColumnNames().Retro_rcHist) Then
		  ' The four optional columns copy a null in the Info as a null in the row instead of as a
		  ' default value. The four key columns above are copied directly.
		  Me.SetColumnNull(objReajusteContratoHistInfo.ColumnNames().Retro_rcHist)
	  Else
		  Me.Retro_rcHist = objReajusteContratoHistInfo.Retro_rcHist  
	  End If
	  
	  ' Freq_rcHist
	  If objReajusteContratoHistInfo.IsColumnNull(objReajusteContratoHistInfo.ColumnNames().Freq_rcHist) Then
		  Me.SetColumnNull(objReajusteContratoHistInfo.ColumnNames().Freq_rcHist)
	  Else
		  Me.Freq_rcHist = objReajusteContratoHistInfo.Freq_rcHist  
	  End If
	  
	  ' DtCriacao_rcHist
	  If objReajusteContratoHistInfo.IsColumnNull(objReajusteContratoHistInfo.ColumnNames().DtCriacao_rcHist) Then
		  Me.SetColumnNull(objReajusteContratoHistInfo.ColumnNames().DtCriacao_rcHist)
	  Else
		  Me.DtCriacao_rcHist = objReajusteContratoHistInfo.DtCriacao_rcHist  
	  End If
	  
	  ' Quem_rcHist
	  If objReajusteContratoHistInfo.IsColumnNull(objReajusteContratoHistInfo.ColumnNames().Quem_rcHist) Then
		  Me.SetColumnNull(objReajusteContratoHistInfo.ColumnNames().Quem_rcHist)
	  Else
		  Me.Quem_rcHist = objReajusteContratoHistInfo.Quem_rcHist  
	  End If
	  
  Catch ex As Exception
	  
	  Throw

  End Try

End Sub

''' <summary>
''' Validates, then passes the whole Info to the base Insert.
''' </summary>
Public Sub Insert(ByVal objReajusteContratoHistInfo as ReajusteContratoHistInfo)

  Try
	  	
	  ValidaDados(objReajusteContratoHistInfo)

	  MyBase.Insert(objReajusteContratoHistInfo)

  Catch ex As Exception
	  
	  Throw

  End Try

End Sub

''' <summary>
''' Validates, then passes the whole Info to the base Alter.
''' </summary>
Public Sub Alter(ByVal objReajusteContratoHistInfo As ReajusteContratoHistInfo)

  Try
	  	
	  ValidaDados(objReajusteContratoHistInfo)
	  
	  MyBase.Alter(objReajusteContratoHistInfo)

  Catch ex As Exception
	  
	  Throw

  End Try

End Sub

''' <summary>
''' Convenience form: builds an Info holding only the four key values and passes it to the Info
''' overload, so the other columns play no part in the delete.
''' </summary>
Public Sub Delete(ByVal Cod_rcHist As Int16, ByVal Contrato_rcHist As Int32, ByVal Empresa_rcHist As Int16, ByVal NumHist_rchist As Int32)

  Try
	
	  ValidaDELETE(Cod_rcHist, Contrato_rcHist, Empresa_rcHist, NumHist_rchist)
	  
	  Dim objReajusteContratoHistInfo As New ReajusteContratoHistInfo()
	  		objReajusteContratoHistInfo.Empresa_rcHist = Empresa_rcHist
	objReajusteContratoHistInfo.Contrato_rcHist = Contrato_rcHist
	objReajusteContratoHistInfo.NumHist_rchist = NumHist_rchist
	objReajusteContratoHistInfo.Cod_rcHist = Cod_rcHist
	
	Me.Delete(objReajusteContratoHistInfo)
	
  Catch ex As Exception
  
	  Throw
  
  End Try
  
End Sub
	
''' <summary>
''' Passes the delete to the base class, then removes the matching row from the rows loaded in this
''' entity so they match the deletion.
''' </summary>
Public Sub Delete(ByVal objReajusteContratoHistInfo As ReajusteContratoHistInfo)

  Dim tmp As ReajusteContratoHist = new ReajusteContratoHist()

  Try
	
	  ValidaDELETE(objReajusteContratoHistInfo.Cod_rcHist, objReajusteContratoHistInfo.Contrato_rcHist, objReajusteContratoHistInfo.Empresa_rcHist, objReajusteContratoHistInfo.NumHist_rchist)
	  
	  MyBase.Delete(objReajusteContratoHistInfo)
	  
	  ' With no rows loaded there is no local row to remove.
	  If Me.RowCount <> 0 Then
		  
		  ' FindByPrimaryKey moves the cursor, so the position and filter are saved here and
		  ' restored through RestaurarPosicaoFiltro once the row is gone.
		  Me.ArmazenarPosicaoEFiltro()
		  
			' The lookup Info carries only the four key values.
			Dim objReajusteContratoHistInfoFilter As New ReajusteContratoHistInfo()
			objReajusteContratoHistInfoFilter.Empresa_rcHist = objReajusteContratoHistInfo.Empresa_rcHist
		  objReajusteContratoHistInfoFilter.Contrato_rcHist = objReajusteContratoHistInfo.Contrato_rcHist
		  objReajusteContratoHistInfoFilter.NumHist_rchist = objReajusteContratoHistInfo.NumHist_rchist
		  objReajusteContratoHistInfoFilter.Cod_rcHist = objReajusteContratoHistInfo.Cod_rcHist
		  
		  Me.FindByPrimaryKey(objReajusteContratoHistInfoFilter)
		  
		  If (Not Me.DefaultView.EOF) Then
		  
			  ' Removes the found row from the view, and AcceptChanges then accepts the removal in
			  ' the loaded data.
			  Me.DefaultView.Delete()
			  Me.AcceptChanges()
		  
		  End If
		  
		  Me.RestaurarPosicaoFiltro()
	  
	  End If
	
  Catch ex As Exception
  
	  Throw
  
  End Try
  
End Sub

#Region "GetInfoData"
''' <summary>
''' Copies the current row into a new Info. When the cursor is at EOF or BOF there is no current
''' row, and an unfilled Info comes back instead.
''' </summary>
Public Function GetInfoData() As ReajusteContratoHistInfo
	
	Dim objReajusteContratoHistInfo As New ReajusteContratoHistInfo()

	If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
		
		objReajusteContratoHistInfo.Empresa_rcHist = Me.Empresa_rcHist
  		objReajusteContratoHistInfo.Contrato_rcHist = Me.Contrato_rcHist
  		objReajusteContratoHistInfo.NumHist_rchist = Me.NumHist_rchist
  		objReajusteContratoHistInfo.Cod_rcHist = Me.Cod_rcHist
  
		' Null columns are skipped, so their properties keep whatever the new Info holds by
		' default.
		If Not Me.IsColumnNull(ColumnNames.Retro_rcHist) Then
			objReajusteContratoHistInfo.Retro_rcHist = Me.Retro_rcHist
		End If
		
		If Not Me.IsColumnNull(ColumnNames.Freq_rcHist) Then
			objReajusteContratoHistInfo.Freq_rcHist = Me.Freq_rcHist
		End If
		
		If Not Me.IsColumnNull(ColumnNames.DtCriacao_rcHist) Then
			objReajusteContratoHistInfo.DtCriacao_rcHist = Me.DtCriacao_rcHist
		End If
		
		If Not Me.IsColumnNull(ColumnNames.Quem_rcHist) Then
			objReajusteContratoHistInfo.Quem_rcHist = Me.Quem_rcHist
		End If
		

	End If
		
	Return objReajusteContratoHistInfo
		
End Function
#End Region

#Region "DynamicQuery"
   ''' <summary>
   ''' Loads every row of the table. The parameter list is Nothing because the SQL has no
   ''' placeholders.
   ''' </summary>
   Public Function LoadAll() As Boolean

       Dim prmList As ListDictionary = Nothing
       Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, prmList)

   End Function

   ''' <summary>
   ''' Loads the rows matching the four key values into this entity, and returns the result of
   ''' LoadFromSql.
   ''' </summary>
   Public Overridable Function LoadByPrimaryKey(ByVal Cod_rcHist As Int16, ByVal Contrato_rcHist As Int32, ByVal Empresa_rcHist As Int16, ByVal NumHist_rchist As Int32) As Boolean

       Dim prmList As ListDictionary = New ListDictionary()
       Dim strCriteria As String = ""

	prmList.Add(_ReajusteContratoHist.Parameters.Empresa_rcHist,Empresa_rcHist)
	prmList.Add(_ReajusteContratoHist.Parameters.Contrato_rcHist,Contrato_rcHist)
	prmList.Add(_ReajusteContratoHist.Parameters.NumHist_rchist,NumHist_rchist)
	prmList.Add(_ReajusteContratoHist.Parameters.Cod_rcHist,Cod_rcHist)

	' Declaration text for the four parameters goes in front of the SELECT.
	Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(prmList)
	' strCriteria is still "" here, so this line ends at "WHERE ".
	strSQL += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strCriteria
	' Assigned after the concatenation above, and appended only by the Return below. Removing that
	' append would leave a bare WHERE.
	strCriteria = MyBase.GetWherePrimaryKey()

       ' The final text is the declarations, then "SELECT * FROM [ReajusteContratoHist] WHERE ",
       ' then the key criteria.
       Return MyBase.LoadFromSql(strSQL + strCriteria, prmList)

   End Function
#End Region

''' <summary>
''' One column-names object per entity instance, created on the first ColumnNamesCOM call and reused
''' afterwards.
''' </summary>
Dim any As ReajusteContratoHistColumnNames
Public Function ColumnNamesCOM() As ReajusteContratoHistColumnNames
	If (any Is Nothing) Then
		any = New ReajusteContratoHistColumnNames()
	End If
	Return any
End Function

''' <summary>
''' Parameter factories. Each Shared property calls CriaADODBAParameter on every read. The "@" names
''' matter: GetInsertCommand and AddJoinCondition remove the "@" to get column names. The SQL types
''' match the property types: SmallInt for Int16, Int for Int32, TinyInt for Byte.
''' </summary>
<ComVisible(False)> _
Public Class Parameters
	
	Public Shared ReadOnly Property Empresa_rcHist As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@Empresa_rcHist",SqlDbType.SmallInt, 0)
		End Get
	End Property

	Public Shared ReadOnly Property Contrato_rcHist As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@Contrato_rcHist",SqlDbType.Int, 0)
		End Get
	End Property

	Public Shared ReadOnly Property NumHist_rchist As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@NumHist_rchist",SqlDbType.Int, 0)
		End Get
	End Property

	Public Shared ReadOnly Property Cod_rcHist As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@Cod_rcHist",SqlDbType.SmallInt, 0)
		End Get
	End Property

	Public Shared ReadOnly Property Retro_rcHist As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@Retro_rcHist",SqlDbType.TinyInt, 0)
		End Get
	End Property

	Public Shared ReadOnly Property Freq_rcHist As UAUADODB.Parameter
		Get
			' VarChar columns carry their sizes (5 here and 8 for Quem_rcHist). Fixed-size types
			' pass 0.
			Return UAUADODBUtil.CriaADODBAParameter("@Freq_rcHist",SqlDbType.VarChar, 5)
		End Get
	End Property

	Public Shared ReadOnly Property DtCriacao_rcHist As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@DtCriacao_rcHist",SqlDbType.DateTime, 0)
		End Get
	End Property

	Public Shared ReadOnly Property Quem_rcHist As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@Quem_rcHist",SqlDbType.VarChar, 8)
		End Get
	End Property

	
End Class

''' <summary>
''' Exposes the same names as ColumnNames through instance properties on a COM class, because
''' ColumnNames itself is marked ComVisible(False). The two lists must be kept identical.
''' </summary>
<ComClass()> _
Public Class ReajusteContratoHistColumnNames

	Public Sub New()
	End Sub

	Public ReadOnly Property Empresa_rcHist As String
		Get
			Return "Empresa_rcHist"
		End Get
	End Property

	Public ReadOnly Property Contrato_rcHist As String
		Get
			Return "Contrato_rcHist"
		End Get
	End Property

	Public ReadOnly Property NumHist_rchist As String
		Get
			Return "NumHist_rchist"
		End Get
	End Property

	Public ReadOnly Property Cod_rcHist As String
		Get
			Return "Cod_rcHist"
		End Get
	End Property

	Public ReadOnly Property Retro_rcHist As String
		Get
			Return "Retro_rcHist"
		End Get
	End Property

	Public ReadOnly Property Freq_rcHist As String
		Get
			Return "Freq_rcHist"
		End Get
	End Property

	Public ReadOnly Property DtCriacao_rcHist As String
		Get
			Return "DtCriacao_rcHist"
		End Get
	End Property

	Public ReadOnly Property Quem_rcHist As String
		Get
			Return "Quem_rcHist"
		End Get
	End Property

End Class
 
''' <summary>
''' The constants serve as keys for fields, null checks, where and aggregate parameters, and join
''' conditions.
''' </summary>
<ComVisible(False)> _
Public Class ColumnNames
	Public Const Empresa_rcHist As String = "Empresa_rcHist"
	Public Const Contrato_rcHist As String = "Contrato_rcHist"
	Public Const NumHist_rchist As String = "NumHist_rchist"
	Public Const Cod_rcHist As String = "Cod_rcHist"
	Public Const Retro_rcHist As String = "Retro_rcHist"
	Public Const Freq_rcHist As String = "Freq_rcHist"
	Public Const DtCriacao_rcHist As String = "DtCriacao_rcHist"
	Public Const Quem_rcHist As String = "Quem_rcHist"
End Class

''' <summary>
''' Holds one Field slot per column. Each property passes its slot and column name to GetField on
''' every access.
''' </summary>
Private Class MyFields
	Public Property Empresa_rcHist As Field
	Public Property Contrato_rcHist As Field
	Public Property NumHist_rchist As Field
	Public Property Cod_rcHist As Field
	Public Property Retro_rcHist As Field
	Public Property Freq_rcHist As Field
	Public Property DtCriacao_rcHist As Field
	Public Property Quem_rcHist As Field
End Class

''' <summary>
''' Per-instance holder of the Field slots used by all typed and string properties.
''' </summary>
Private fields As New MyFields()

   Public Overrides Sub AddNew()
       MyBase.AddNew()
   End Sub

''' <summary>
''' The typed properties read and write the current row through the base class's typed accessors,
''' and each one resolves its column through GetField and the matching MyFields slot.
''' </summary>
Public Overridable Property Empresa_rcHist As Int16
	Get
		Return MyBase.GetShort(MyBase.GetField(fields.Empresa_rcHist, ColumnNames.Empresa_rcHist))
	End Get
	Set(ByVal Value As Int16)
		MyBase.SetShort(MyBase.GetField(fields.Empresa_rcHist, ColumnNames.Empresa_rcHist), Value)
	End Set
End Property

Public Overridable Property Contrato_rcHist As Int32
	Get
		Return MyBase.GetInteger(MyBase.GetField(fields.Contrato_rcHist, ColumnNames.Contrato_rcHist))
	End Get
	Set(ByVal Value As Int32)
		MyBase.SetInteger(MyBase.GetField(fields.Contrato_rcHist, ColumnNames.Contrato_rcHist), Value)
	End Set
End Property

Public Overridable Property NumHist_rchist As Int32
	Get
		Return MyBase.GetInteger(MyBase.GetField(fields.NumHist_rchist, ColumnNames.NumHist_rchist))
	End Get
	Set(ByVal Value As Int32)
		MyBase.SetInteger(MyBase.GetField(fields.NumHist_rchist, ColumnNames.NumHist_rchist), Value)
	End Set
End Property

Public Overridable Property Cod_rcHist As Int16
	Get
		Return MyBase.GetShort(MyBase.GetField(fields.Cod_rcHist, ColumnNames.Cod_rcHist))
	End Get
	Set(ByVal Value As Int16)
		MyBase.SetShort(MyBase.GetField(fields.Cod_rcHist, ColumnNames.Cod_rcHist), Value)
	End Set
End Property

''' <summary>
''' Byte matches the TinyInt parameter type of this column.
''' </summary>
Public Overridable Property Retro_rcHist As Byte
	Get
		Return MyBase.GetByte(MyBase.GetField(fields.Retro_rcHist, ColumnNames.Retro_rcHist))
	End Get
	Set(ByVal Value As Byte)
		MyBase.SetByte(MyBase.GetField(fields.Retro_rcHist, ColumnNames.Retro_rcHist), Value)
	End Set
End Property

Public Overridable Property Freq_rcHist As String
	Get
		Return MyBase.GetString(MyBase.GetField(fields.Freq_rcHist, ColumnNames.Freq_rcHist))
	End Get
	Set(ByVal Value As String)
		MyBase.SetString(MyBase.GetField(fields.Freq_rcHist, ColumnNames.Freq_rcHist), Value)
	End Set
End Property

Public Overridable Property DtCriacao_rcHist As DateTime
	Get
		Return MyBase.GetDateTime(MyBase.GetField(fields.DtCriacao_rcHist, ColumnNames.DtCriacao_rcHist))
	End Get
	Set(ByVal Value As DateTime)
		MyBase.SetDateTime(MyBase.GetField(fields.DtCriacao_rcHist, ColumnNames.DtCriacao_rcHist), Value)
	End Set
End Property

Public Overridable Property Quem_rcHist As String
	Get
		Return MyBase.GetString(MyBase.GetField(fields.Quem_rcHist, ColumnNames.Quem_rcHist))
	End Get
	Set(ByVal Value As String)
		MyBase.SetString(MyBase.GetField(fields.Quem_rcHist, ColumnNames.Quem_rcHist), Value)
	End Set
End Property


#Region "String Properties"

	''' <summary>
	''' String view of each column: a null column reads as String.Empty, and assigning String.Empty
	''' stores a null. For example, s_Retro_rcHist = "" leaves Retro_rcHist null, and reading it
	''' back gives "".
	''' </summary>
	Public Overridable Property s_Empresa_rcHist As string
		Get
			If Me.IsColumnNull(ColumnNames.Empresa_rcHist) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_rcHist, ColumnNames.Empresa_rcHist))
			End If
		End Get
		Set(ByVal Value As String)
			' The VB = operator treats Nothing as an empty string, so assigning Nothing also
			' stores a null.
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Empresa_rcHist)
			Else
				' Non-empty text is converted by SetShortAsString and stored through the typed
				' setter, so the conversion step comes before any write to the row.
				Me.Empresa_rcHist = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property  
			
	Public Overridable Property s_Contrato_rcHist As string
		Get
			If Me.IsColumnNull(ColumnNames.Contrato_rcHist) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Contrato_rcHist, ColumnNames.Contrato_rcHist))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Contrato_rcHist)
			Else
				Me.Contrato_rcHist = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property  
			
	Public Overridable Property s_NumHist_rchist As string
		Get
			If Me.IsColumnNull(ColumnNames.NumHist_rchist) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumHist_rchist, ColumnNames.NumHist_rchist))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumHist_rchist)
			Else
				Me.NumHist_rchist = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property  
			
	Public Overridable Property s_Cod_rcHist As string
		Get
			If Me.IsColumnNull(ColumnNames.Cod_rcHist) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Cod_rcHist, ColumnNames.Cod_rcHist))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Cod_rcHist)
			Else
				Me.Cod_rcHist = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property  
			
	Public Overridable Property s_Retro_rcHist As string
		Get
			If Me.IsColumnNull(ColumnNames.Retro_rcHist) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Retro_rcHist, ColumnNames.Retro_rcHist))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Retro_rcHist)
			Else
				Me.Retro_rcHist = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property  
			
	Public Overridable Property s_Freq_rcHist As string
		Get
			If Me.IsColumnNull(ColumnNames.Freq_rcHist) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Freq_rcHist, ColumnNames.Freq_rcHist))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Freq_rcHist)
			Else
				' Text columns still go through SetStringAsString, so an empty string cannot be
				' stored as a value, only as a null.
				Me.Freq_rcHist = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property  
			
	Public Overridable Property s_DtCriacao_rcHist As string
		Get
			If Me.IsColumnNull(ColumnNames.DtCriacao_rcHist) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtCriacao_rcHist, ColumnNames.DtCriacao_rcHist))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DtCriacao_rcHist)
			Else
				' Non-empty text is converted to a DateTime by SetDateTimeAsString before the
				' typed setter stores it.
				Me.DtCriacao_rcHist = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property  
			
	Public Overridable Property s_Quem_rcHist As string
		Get
			If Me.IsColumnNull(ColumnNames.Quem_rcHist) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Quem_rcHist, ColumnNames.Quem_rcHist))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Quem_rcHist)
			Else
				Me.Quem_rcHist = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property  
		

#End Region	

End Class
