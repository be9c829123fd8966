' Maps the ArquivoVinculado table onto the DAL's SqlClientEntity: typed properties read and write
' the current row's columns, and the string-typed s_ variants turn an empty value into a database
' null. The info-based methods (AddNew, Insert, Alter, Delete, GetInfoData) copy data between an
' ArquivoVinculadoInfo and the entity, and AddNew, Insert and Alter validate the required fields
' first. The nested WhereClause, AggregateClause and JoinClause builders register their parameters
' on the entity's shared Query object, so they act on whatever load runs next. The insert, update
' and delete commands are ADO text commands built from the Parameters factory. The insert returns
' the new identity of Num_arq through a trailing output parameter.
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL


''' <summary>
''' Holds the column set listed in ColumnNames, with Num_arq as both the single primary key and the
''' identity column. The table name every generated statement uses comes from QuerySource, which the
''' constructor sets.
''' </summary>
Public MustInherit Class _ArquivoVinculado
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column. Each typed property passes its slot, together with the
	''' column name, to GetField. Each entity instance has its own MyFields.
	''' </summary>
	Private fields As MyFields = New MyFields()

#Region "Where Clause"
    ''' <summary>
    ''' Each column property returns a WhereParameter that is already registered on the entity's
    ''' Query with the Equal operand. The caller only supplies the value before loading.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

#Region "TearOff's"
		''' <summary>
		''' Every property read here builds and registers a brand-new WhereParameter. Reading
		''' Num_arq twice therefore puts two separate conditions on Num_arq, which is how one column
		''' gets more than one condition.
		''' </summary>
		<ComVisible(False)>
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Num_arq() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Num_arq, Parameters.Num_arq, WhereParameter.Operand.Equal)
					' Registration happens inside the getter, against the entity's QuerySource.
					' Merely reading the property changes the pending query, even if the returned
					' object is discarded.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Identificador_arq() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Identificador_arq, Parameters.Identificador_arq, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_arq() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Empresa_arq, Parameters.Empresa_arq, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Caminho_arq() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Caminho_arq, Parameters.Caminho_arq, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_arq() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.UsrCad_arq, Parameters.UsrCad_arq, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_arq() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DataCad_arq, Parameters.DataCad_arq, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Origem_arq() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Origem_arq, Parameters.Origem_arq, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumArc_arq() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumArc_arq, Parameters.NumArc_arq, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Compactado_arq() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Compactado_arq, Parameters.Compactado_arq, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back-reference to the owning WhereClause. It reaches that clause's private _entity,
			''' which is allowed because this class is nested inside WhereClause.
			''' </summary>
			Private _clause as WhereClause
		End Class
		
		''' <summary>
		''' Created on first use and kept for the life of this WhereClause. All cached column
		''' properties below draw from this one instance.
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
#End Region	

		''' <summary>
		''' Caches the first tear-off result. Later reads return the same registered parameter
		''' instead of adding a duplicate condition, until WhereClauseReset clears the cache.
		''' </summary>
		Public ReadOnly Property Num_arq() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Num_arq_W Is Nothing Then
					_Num_arq_W = TearOff.Num_arq
				End If
				Return _Num_arq_W
			End Get
		End Property

		Public ReadOnly Property Identificador_arq() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Identificador_arq_W Is Nothing Then
					_Identificador_arq_W = TearOff.Identificador_arq
				End If
				Return _Identificador_arq_W
			End Get
		End Property

		Public ReadOnly Property Empresa_arq() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Empresa_arq_W Is Nothing Then
					_Empresa_arq_W = TearOff.Empresa_arq
				End If
				Return _Empresa_arq_W
			End Get
		End Property

		Public ReadOnly Property Caminho_arq() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Caminho_arq_W Is Nothing Then
					_Caminho_arq_W = TearOff.Caminho_arq
				End If
				Return _Caminho_arq_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_arq() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _UsrCad_arq_W Is Nothing Then
					_UsrCad_arq_W = TearOff.UsrCad_arq
				End If
				Return _UsrCad_arq_W
			End Get
		End Property

		Public ReadOnly Property DataCad_arq() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _DataCad_arq_W Is Nothing Then
					_DataCad_arq_W = TearOff.DataCad_arq
				End If
				Return _DataCad_arq_W
			End Get
		End Property

		Public ReadOnly Property Origem_arq() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Origem_arq_W Is Nothing Then
					_Origem_arq_W = TearOff.Origem_arq
				End If
				Return _Origem_arq_W
			End Get
		End Property

		Public ReadOnly Property NumArc_arq() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _NumArc_arq_W Is Nothing Then
					_NumArc_arq_W = TearOff.NumArc_arq
				End If
				Return _NumArc_arq_W
			End Get
		End Property

		Public ReadOnly Property Compactado_arq() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Compactado_arq_W Is Nothing Then
					_Compactado_arq_W = TearOff.Compactado_arq
				End If
				Return _Compactado_arq_W
			End Get
		End Property


		''' <summary>
		''' One cache per column for the properties above. Nothing means no condition has been
		''' created through the cached path since construction or the last reset.
		''' </summary>
		Private _Num_arq_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Identificador_arq_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Empresa_arq_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Caminho_arq_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _UsrCad_arq_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _DataCad_arq_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Origem_arq_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _NumArc_arq_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Compactado_arq_W As Talledex.UAU.DAL.WhereParameter = Nothing

		''' <summary>
		''' Both halves are needed. Clearing only the caches would leave old conditions in the
		''' query, and flushing only the query would leave the properties returning parameters the
		''' query no longer holds. The flush also drops conditions added through TearOff.
		''' </summary>
		Public Sub WhereClauseReset()

		_Num_arq_W = Nothing
		_Identificador_arq_W = Nothing
		_Empresa_arq_W = Nothing
		_Caminho_arq_W = Nothing
		_UsrCad_arq_W = Nothing
		_DataCad_arq_W = Nothing
		_Origem_arq_W = Nothing
		_NumArc_arq_W = Nothing
		_Compactado_arq_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The owner is kept as a BusinessEntity. Every registration goes through its Query and
		''' QuerySource.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Private _entity As BusinessEntity
    End Class	

	''' <summary>
	''' Built once per entity and reused. Its cached conditions therefore carry over from one load
	''' to the next unless WhereClauseReset is called.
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
	''' Follows the same cached/tear-off pattern as WhereClause. It registers AggregateParameter
	''' objects through AddAggregateParameter, which takes no QuerySource argument.
	''' </summary>
	<ComVisible(False)>
	Public class AggregateClause

		public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Each read adds a new aggregate on that column. Reading Num_arq here twice yields two
		''' independent aggregates over Num_arq.
		''' </summary>
		<ComVisible(False)>
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
		Public ReadOnly Property Num_arq() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_arq, Parameters.Num_arq)
				' The aggregate is registered on the query as a side effect of the read, before
				' the caller has configured it.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Identificador_arq() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Identificador_arq, Parameters.Identificador_arq)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Empresa_arq() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_arq, Parameters.Empresa_arq)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Caminho_arq() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Caminho_arq, Parameters.Caminho_arq)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_arq() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_arq, Parameters.UsrCad_arq)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_arq() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_arq, Parameters.DataCad_arq)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Origem_arq() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Origem_arq, Parameters.Origem_arq)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumArc_arq() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumArc_arq, Parameters.NumArc_arq)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Compactado_arq() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Compactado_arq, Parameters.Compactado_arq)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			''' <summary>
			''' Back-reference used to reach the private _entity of the owning AggregateClause.
			''' </summary>
			Private _clause as AggregateClause
		End Class
		
		''' <summary>
		''' Lazily created once per AggregateClause and shared by all the cached column properties.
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

#End Region	

		''' <summary>
		''' Returns the same AggregateParameter on every read until AggregateClauseReset, so only
		''' one aggregate per column is added this way.
		''' </summary>
		Public ReadOnly Property Num_arq() As AggregateParameter
			Get
				If _Num_arq_W Is Nothing Then
					_Num_arq_W = TearOff.Num_arq
				End If
				Return _Num_arq_W
			End Get
		End Property

		Public ReadOnly Property Identificador_arq() As AggregateParameter
			Get
				If _Identificador_arq_W Is Nothing Then
					_Identificador_arq_W = TearOff.Identificador_arq
				End If
				Return _Identificador_arq_W
			End Get
		End Property

		Public ReadOnly Property Empresa_arq() As AggregateParameter
			Get
				If _Empresa_arq_W Is Nothing Then
					_Empresa_arq_W = TearOff.Empresa_arq
				End If
				Return _Empresa_arq_W
			End Get
		End Property

		Public ReadOnly Property Caminho_arq() As AggregateParameter
			Get
				If _Caminho_arq_W Is Nothing Then
					_Caminho_arq_W = TearOff.Caminho_arq
				End If
				Return _Caminho_arq_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_arq() As AggregateParameter
			Get
				If _UsrCad_arq_W Is Nothing Then
					_UsrCad_arq_W = TearOff.UsrCad_arq
				End If
				Return _UsrCad_arq_W
			End Get
		End Property

		Public ReadOnly Property DataCad_arq() As AggregateParameter
			Get
				If _DataCad_arq_W Is Nothing Then
					_DataCad_arq_W = TearOff.DataCad_arq
				End If
				Return _DataCad_arq_W
			End Get
		End Property

		Public ReadOnly Property Origem_arq() As AggregateParameter
			Get
				If _Origem_arq_W Is Nothing Then
					_Origem_arq_W = TearOff.Origem_arq
				End If
				Return _Origem_arq_W
			End Get
		End Property

		Public ReadOnly Property NumArc_arq() As AggregateParameter
			Get
				If _NumArc_arq_W Is Nothing Then
					_NumArc_arq_W = TearOff.NumArc_arq
				End If
				Return _NumArc_arq_W
			End Get
		End Property

		Public ReadOnly Property Compactado_arq() As AggregateParameter
			Get
				If _Compactado_arq_W Is Nothing Then
					_Compactado_arq_W = TearOff.Compactado_arq
				End If
				Return _Compactado_arq_W
			End Get
		End Property


		''' <summary>
		''' Nothing in any of these fields means the cached property will create and register a new
		''' aggregate on its next read.
		''' </summary>
		Private _Num_arq_W As AggregateParameter = Nothing
		Private _Identificador_arq_W As AggregateParameter = Nothing
		Private _Empresa_arq_W As AggregateParameter = Nothing
		Private _Caminho_arq_W As AggregateParameter = Nothing
		Private _UsrCad_arq_W As AggregateParameter = Nothing
		Private _DataCad_arq_W As AggregateParameter = Nothing
		Private _Origem_arq_W As AggregateParameter = Nothing
		Private _NumArc_arq_W As AggregateParameter = Nothing
		Private _Compactado_arq_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the per-column caches and then flushes every aggregate from the query, including
		''' those added through TearOff. The next cached read registers afresh.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Num_arq_W = Nothing
		_Identificador_arq_W = Nothing
		_Empresa_arq_W = Nothing
		_Caminho_arq_W = Nothing
		_UsrCad_arq_W = Nothing
		_DataCad_arq_W = Nothing
		_Origem_arq_W = Nothing
		_NumArc_arq_W = Nothing
		_Compactado_arq_W = Nothing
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
				_aggregateClause= New AggregateClause(Me)
			End If
	
			Return _aggregateClause
		End Get
	End Property
	
	Private _aggregateClause As AggregateClause = Nothing

#End Region	

	''' <summary>
	''' Builds a parameterised INSERT for every column except Num_arq. It then reads the generated
	''' key back into the Num_arq parameter, which is switched to output.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = new UAUADODB.CommandClass
		Dim strSQLInsert As new StringBuilder()
		Dim strSQLValeus As new StringBuilder()
		Dim parFK As UAUADODB.Parameter
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		' The column list follows the order CreateParameters appends parameters in. The "@" prefix
		' is removed, so "@Caminho_arq" becomes "[Caminho_arq]," and each column gets one "?,"
		' placeholder.
		For Each p As UAUADODB.Parameter In cmd.Parameters
			' Num_arq is the identity column, so it is left out of the column and value lists. The
			' database generates it instead.
			If p.Name <> Parameters.Num_arq.Name Then
				strSQLInsert.Append("[")
				strSQLInsert.Append(p.Name.Replace("@", ""))
				strSQLInsert.Append("],")
				strSQLValeus.Append("?,")
			End If
		Next
		
		parFK = new UAUADODB.ParameterClass
		' The Num_arq parameter stays in the collection as the last positional "?". Marking it as
		' output lets the SELECT after the insert write the new identity into it.
		cmd.Parameters.Item(Parameters.Num_arq.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput
		' Both lists are cut one character short to drop their trailing comma. With the current
		' columns the text reads INSERT INTO [ArquivoVinculado]
		' ([Identificador_arq],...,[Compactado_arq]) VALUES (?,?,?,?,?,?,?,?) SELECT ? =
		' SCOPE_IDENTITY(). That is eight input placeholders plus one output placeholder, matching
		' the nine parameters in order.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object() { Me.QuerySource, strSQLInsert.ToString(0, strSQLInsert.Length -1), strSQLValeus.ToString(0, strSQLValeus.Length -1), "?" })
		Return cmd
	End Function

	''' <summary>
	''' Uses the same parameter set and order as the insert. The statement text comes from the base
	''' GetSQLUpdate, which receives the parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = new UAUADODB.CommandClass
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function


	''' <summary>
	''' Only the key parameter is needed. The statement deletes the row whose Num_arq matches.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim strSQL As New StringBuilder()
		Dim cmd As UAUADODB.Command = new UAUADODB.CommandClass
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.Num_arq)
		' The command text starts with whatever CriaDeclaracaoParametros generates from the
		' parameter collection. The DELETE is then appended after it, so that prefix must come
		' first.
		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		' The filter text comes from GetWherePrimaryKey, which is tied to the key list returned by
		' GetPrimaryKeyFields.
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
		Return cmd
	End Function
	
	
	''' <summary>
	''' Appends one fresh parameter per column in a fixed order. The insert relies on this order
	''' because its placeholders are positional "?" marks, not names.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(Parameters.Identificador_arq)
		cmd.Parameters.Append(Parameters.Empresa_arq)
		cmd.Parameters.Append(Parameters.Caminho_arq)
		cmd.Parameters.Append(Parameters.UsrCad_arq)
		cmd.Parameters.Append(Parameters.DataCad_arq)
		cmd.Parameters.Append(Parameters.Origem_arq)
		cmd.Parameters.Append(Parameters.NumArc_arq)
		cmd.Parameters.Append(Parameters.Compactado_arq)
		' Num_arq must stay last. The insert's final "?" is the identity output, and moving this
		' line would bind the generated key to a value column.
		cmd.Parameters.Append(Parameters.Num_arq)

	End Sub

	''' <summary>
	''' Num_arq is the only key column. Key lookups and the delete filter therefore use a single
	''' column.
	''' </summary>
	Protected Overloads Overrides Function GetPrimaryKeyFields() As String()
		Return New String () {ColumnNames.Num_arq }
	End Function

	''' <summary>
	''' Names the column whose value the database generates. The same column is excluded from the
	''' insert's value list.
	''' </summary>
	Protected Overrides Function GetIdentityField() As String
		Return ColumnNames.Num_arq
	End Function

#Region "Joins"

''' <summary>
''' Wraps one JoinParameter from the query's join list. It gives typed access to join conditions on
''' this table's columns and to the joined table's result columns.
''' </summary>
<ComVisible(False)>
Public class JoinClause
	
	Public Sub New ( ByVal JParameter As JoinParameter )
		Me._joinparameter = JParameter
	End Sub
	
#Region "JoinClause TearOff's"

	''' <summary>
	''' Unlike the where and aggregate tear-offs, these properties look a condition up by column
	''' name first. Repeated reads therefore return the condition already stored in the
	''' JoinParameter instead of adding a second one.
	''' </summary>
	<ComVisible(False)>
	Public class TearOffJoinParameter

		Public Sub New(ByVal clause As JoinParameter)
			Me._clause = clause
		End Sub
		
			Public ReadOnly Property Num_arq() As JoinCondition
				Get
			Dim jc As JoinCondition

			' The dictionary is searched with the bare column name as the key. A condition stored
			' under a qualified name such as "[A].[Num_arq]" is not found here.
			If ( Me._clause.JoinConditions.ContainsKey("Num_arq") ) Then
				jc = Me._clause.JoinConditions("Num_arq")
			Else
				' Creates a new Equal condition on the column, tagged with the table name
				' ArquivoVinculado. The condition is stored in the JoinParameter so the next read
				' of this property finds it.
				jc = new JoinCondition(ColumnNames.Num_arq, Parameters.Num_arq, "", WhereParameter.Operand.Equal, False, Nothing, "ArquivoVinculado")
				Me._clause.AddJoinCondition( jc )
			End If

			Return jc
				End Get
			End Property

			Public ReadOnly Property Identificador_arq() As JoinCondition
				Get
			Dim jc As JoinCondition

			If ( Me._clause.JoinConditions.ContainsKey("Identificador_arq") ) Then
				jc = Me._clause.JoinConditions("Identificador_arq")
			Else
				jc = new JoinCondition(ColumnNames.Identificador_arq, Parameters.Identificador_arq, "", WhereParameter.Operand.Equal, False, Nothing, "ArquivoVinculado")
				Me._clause.AddJoinCondition( jc )
			End If

			Return jc
				End Get
			End Property

			Public ReadOnly Property Empresa_arq() As JoinCondition
				Get
			Dim jc As JoinCondition

			If ( Me._clause.JoinConditions.ContainsKey("Empresa_arq") ) Then
				jc = Me._clause.JoinConditions("Empresa_arq")
			Else
				jc = new JoinCondition(ColumnNames.Empresa_arq, Parameters.Empresa_arq, "", WhereParameter.Operand.Equal, False, Nothing, "ArquivoVinculado")
				Me._clause.AddJoinCondition( jc )
			End If

			Return jc
				End Get
			End Property

			Public ReadOnly Property Caminho_arq() As JoinCondition
				Get
			Dim jc As JoinCondition

			If ( Me._clause.JoinConditions.ContainsKey("Caminho_arq") ) Then
				jc = Me._clause.JoinConditions("Caminho_arq")
			Else
				jc = new JoinCondition(ColumnNames.Caminho_arq, Parameters.Caminho_arq, "", WhereParameter.Operand.Equal, False, Nothing, "ArquivoVinculado")
				Me._clause.AddJoinCondition( jc )
			End If

			Return jc
				End Get
			End Property

			Public ReadOnly Property UsrCad_arq() As JoinCondition
				Get
			Dim jc As JoinCondition

			If ( Me._clause.JoinConditions.ContainsKey("UsrCad_arq") ) Then
				jc = Me._clause.JoinConditions("UsrCad_arq")
			Else
				jc = new JoinCondition(ColumnNames.UsrCad_arq, Parameters.UsrCad_arq, "", WhereParameter.Operand.Equal, False, Nothing, "ArquivoVinculado")
				Me._clause.AddJoinCondition( jc )
			End If

			Return jc
				End Get
			End Property

			Public ReadOnly Property DataCad_arq() As JoinCondition
				Get
			Dim jc As JoinCondition

			If ( Me._clause.JoinConditions.ContainsKey("DataCad_arq") ) Then
				jc = Me._clause.JoinConditions("DataCad_arq")
			Else
				jc = new JoinCondition(ColumnNames.DataCad_arq, Parameters.DataCad_arq, "", WhereParameter.Operand.Equal, False, Nothing, "ArquivoVinculado")
				Me._clause.AddJoinCondition( jc )
			End If

			Return jc
				End Get
			End Property

			Public ReadOnly Property Origem_arq() As JoinCondition
				Get
			Dim jc As JoinCondition

			If ( Me._clause.JoinConditions.ContainsKey("Origem_arq") ) Then
				jc = Me._clause.JoinConditions("Origem_arq")
			Else
				jc = new JoinCondition(ColumnNames.Origem_arq, Parameters.Origem_arq, "", WhereParameter.Operand.Equal, False, Nothing, "ArquivoVinculado")
				Me._clause.AddJoinCondition( jc )
			End If

			Return jc
				End Get
			End Property

			Public ReadOnly Property NumArc_arq() As JoinCondition
				Get
			Dim jc As JoinCondition

			If ( Me._clause.JoinConditions.ContainsKey("NumArc_arq") ) Then
				jc = Me._clause.JoinConditions("NumArc_arq")
			Else
				jc = new JoinCondition(ColumnNames.NumArc_arq, Parameters.NumArc_arq, "", WhereParameter.Operand.Equal, False, Nothing, "ArquivoVinculado")
				Me._clause.AddJoinCondition( jc )
			End If

			Return jc
				End Get
			End Property

			Public ReadOnly Property Compactado_arq() As JoinCondition
				Get
			Dim jc As JoinCondition

			If ( Me._clause.JoinConditions.ContainsKey("Compactado_arq") ) Then
				jc = Me._clause.JoinConditions("Compactado_arq")
			Else
				jc = new JoinCondition(ColumnNames.Compactado_arq, Parameters.Compactado_arq, "", WhereParameter.Operand.Equal, False, Nothing, "ArquivoVinculado")
				Me._clause.AddJoinCondition( jc )
			End If

			Return jc
				End Get
			End Property


			''' <summary>
			''' The JoinParameter whose JoinConditions dictionary the properties above read and
			''' fill.
			''' </summary>
			Private _clause as JoinParameter
		End Class
		
	''' <summary>
	''' The tear-off is built over the wrapped JoinParameter, not over this JoinClause. Conditions
	''' it creates survive even when this wrapper object is discarded.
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
#End Region	

	''' <summary>
	''' Delegates to the JoinParameter. It adds the named column of the joined table to the result
	''' set.
	''' </summary>
	Public Sub AddResultColumn( ByVal ColumnName As String )
		Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
	End Sub

	''' <summary>
	''' Removes every result column previously added through AddResultColumn on the same
	''' JoinParameter.
	''' </summary>
	Public Sub ClearResultColumn()
		Me._joinparameter.ClearResultColumnFromJoinedTable()
	End Sub
	
	''' <summary>
	''' Empties the shared condition dictionary and resets every cached _J field. Without the reset,
	''' the cached properties would keep returning conditions that are no longer in the join.
	''' </summary>
	Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Num_arq_J = Nothing
			Me._Identificador_arq_J = Nothing
			Me._Empresa_arq_J = Nothing
			Me._Caminho_arq_J = Nothing
			Me._UsrCad_arq_J = Nothing
			Me._DataCad_arq_J = Nothing
			Me._Origem_arq_J = Nothing
			Me._NumArc_arq_J = Nothing
			Me._Compactado_arq_J = Nothing
	End Sub

	''' <summary>
	''' Adds or reuses a join condition keyed by the source column. For example, passing a clause
	''' whose JoinedAlias is "A" with the Empresa_arq parameter gives the key "[A].[Empresa_arq]".
	''' Passing Nothing gives just "Empresa_arq".
	''' </summary>
	Public Function AddJoinCondition( ByVal FromJoinClause As JoinClause, _
		ByVal ColumnParameter As UAUADODB.Parameter, _
        Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

		Dim fromColumn As String

		' With no source clause the column name is used unqualified, after its "@" prefix is
		' stripped.
		If ( FromJoinClause Is Nothing ) Then
			fromColumn = ColumnParameter.Name.Replace("@","")
		Else
			fromColumn = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & _
			    ColumnParameter.Name.Replace("@","") & "]"
		End If

		Dim jc As JoinCondition
		' When the key already exists, the stored condition is returned as is. The Operand
		' argument of this later call has no effect on it.
		If ( Me._joinparameter.JoinConditions.ContainsKey(fromColumn) ) Then
			jc = Me._joinparameter.JoinConditions(fromColumn)
		Else
	        ' New conditions carry the requested operand and no table tag, unlike the tear-off
	        ' ones, which are tagged ArquivoVinculado.
	        jc = New JoinCondition(fromColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
			Me._joinparameter.AddJoinCondition( jc )
		End If

		Return jc
	End Function
	
	''' <summary>
	''' Caches the first condition on this JoinClause instance. A new JoinClause from
	''' JoinsProxy.Item starts with empty caches, but the tear-off still finds the stored condition
	''' by key.
	''' </summary>
	Public ReadOnly Property Num_arq() As JoinCondition
		Get
			If _Num_arq_J Is Nothing Then
				_Num_arq_J = TearOff.Num_arq
			End If
			Return _Num_arq_J
		End Get
	End Property

	Public ReadOnly Property Identificador_arq() As JoinCondition
		Get
			If _Identificador_arq_J Is Nothing Then
				_Identificador_arq_J = TearOff.Identificador_arq
			End If
			Return _Identificador_arq_J
		End Get
	End Property

	Public ReadOnly Property Empresa_arq() As JoinCondition
		Get
			If _Empresa_arq_J Is Nothing Then
				_Empresa_arq_J = TearOff.Empresa_arq
			End If
			Return _Empresa_arq_J
		End Get
	End Property

	Public ReadOnly Property Caminho_arq() As JoinCondition
		Get
			If _Caminho_arq_J Is Nothing Then
				_Caminho_arq_J = TearOff.Caminho_arq
			End If
			Return _Caminho_arq_J
		End Get
	End Property

	Public ReadOnly Property UsrCad_arq() As JoinCondition
		Get
			If _UsrCad_arq_J Is Nothing Then
				_UsrCad_arq_J = TearOff.UsrCad_arq
			End If
			Return _UsrCad_arq_J
		End Get
	End Property

	Public ReadOnly Property DataCad_arq() As JoinCondition
		Get
			If _DataCad_arq_J Is Nothing Then
				_DataCad_arq_J = TearOff.DataCad_arq
			End If
			Return _DataCad_arq_J
		End Get
	End Property

	Public ReadOnly Property Origem_arq() As JoinCondition
		Get
			If _Origem_arq_J Is Nothing Then
				_Origem_arq_J = TearOff.Origem_arq
			End If
			Return _Origem_arq_J
		End Get
	End Property

	Public ReadOnly Property NumArc_arq() As JoinCondition
		Get
			If _NumArc_arq_J Is Nothing Then
				_NumArc_arq_J = TearOff.NumArc_arq
			End If
			Return _NumArc_arq_J
		End Get
	End Property

	Public ReadOnly Property Compactado_arq() As JoinCondition
		Get
			If _Compactado_arq_J Is Nothing Then
				_Compactado_arq_J = TearOff.Compactado_arq
			End If
			Return _Compactado_arq_J
		End Get
	End Property


	''' <summary>
	''' Per-wrapper caches of conditions. ClearJoinConditions resets them together with the
	''' dictionary.
	''' </summary>
	Private _Num_arq_J As JoinCondition = Nothing
	Private _Identificador_arq_J As JoinCondition = Nothing
	Private _Empresa_arq_J As JoinCondition = Nothing
	Private _Caminho_arq_J As JoinCondition = Nothing
	Private _UsrCad_arq_J As JoinCondition = Nothing
	Private _DataCad_arq_J As JoinCondition = Nothing
	Private _Origem_arq_J As JoinCondition = Nothing
	Private _NumArc_arq_J As JoinCondition = Nothing
	Private _Compactado_arq_J As JoinCondition = Nothing
	''' <summary>
	''' The JoinParameter supplied by JoinsProxy. All join state lives there rather than in this
	''' wrapper.
	''' </summary>
	Private _joinparameter As JoinParameter
End Class	


''' <summary>
''' Exposes the query's join list with typed JoinClause access by alias, hiding the base indexer.
''' </summary>
<ComVisible(False)>
Public Class JoinsProxy
	Inherits DynamicQuery.ListJoinsParameter

	''' <summary>
	''' Returns a new JoinClause wrapper on every call when the alias exists, and Nothing when it
	''' does not. Callers should test for Nothing before using the result.
	''' </summary>
	Default Public Shadows ReadOnly Property Item( ByVal JoinedAlias As String ) As JoinClause
		Get
			If ( MyBase.Contains(JoinedAlias) ) Then
				Return New JoinClause( MyBase.Item(JoinedAlias) )
			Else
				Return Nothing
			End If
		End Get
	End Property

End Class

''' <summary>
''' The proxy is created on first access and attached to the query with SetJoins at that moment.
''' Every later access returns the same attached list.
''' </summary>
Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = new JoinsProxy()
				MyBase.Query.SetJoins( _joins )
			End If
	
			Return _joins
		End Get
	End Property
	
	Private _joins As JoinsProxy = Nothing

#End Region

'-- ==================================================================================================
'-- Função que valida os campos da tabela que serão utilizados por add, alter e No delete
'-- ==================================================================================================
Private Sub ValidaDados(objArquivoVinculadoInfo As ArquivoVinculadoInfo)
    ' The Try only rethrows with Throw, which keeps the original exception and stack trace. Any
    ' failure from the not-null check reaches the caller unchanged.
    Try
        ' Validações de NotNull
        Call ValidaDadosNotNull(objArquivoVinculadoInfo)
    Catch ex As Exception
        Throw
    Finally
    End Try
End Sub

'-- ==================================================================================================
'-- Função que valida os campos da tabela que serão utilizados pelo Delete
'-- ==================================================================================================
Private Sub ValidaDELETE(Num_arq As Integer)
End Sub

'-- ==================================================================================================
'-- Função que valida todos os campos que são NOT NULL
'-- ==================================================================================================
Private Sub ValidaDadosNotNull(objArquivoVinculadoInfo As ArquivoVinculadoInfo)
    ' Collects the names of every missing required field, so one exception reports them all
    ' instead of only the first.
    Dim lsCampo As String = ""
    Try
        ' Only fields the code checks for Nothing are required here. Empresa_arq and NumArc_arq
        ' are not checked, matching how AddNew and GetInfoData treat them as nullable.
        If objArquivoVinculadoInfo.Identificador_arq Is Nothing Then
            lsCampo = lsCampo & "Identificador_arq" & ","
        End If
        If objArquivoVinculadoInfo.Caminho_arq Is Nothing Then
            lsCampo = lsCampo & "Caminho_arq" & ","
        End If
        If objArquivoVinculadoInfo.UsrCad_arq Is Nothing Then
            lsCampo = lsCampo & "UsrCad_arq" & ","
        End If
        If objArquivoVinculadoInfo.DataCad_arq = "#12:00:00 AM#" Then
            lsCampo = lsCampo & "DataCad_arq" & ","
        End If
        ' Throws only when at least one name was collected. For example, a missing
        ' Identificador_arq and UsrCad_arq produce the list "Identificador_arq,UsrCad_arq," with
        ' its trailing comma kept.
        If lsCampo <> "" Then
            Throw (New ExceptionValoresInvalidos("", lsCampo))
        End If
    Catch ex As Exception
        Throw
    Finally
    End Try
End Sub

'-- ==================================================================================================
'-- Função que adiciona um novo registro (não persiste na tabela)
'-- ==================================================================================================
Public Overloads Sub AddNew(objArquivoVinculadoInfo As ArquivoVinculadoInfo)
    ' Validates the info, then writes its values into the current row. That row is either the
    ' existing loaded row found by key or a freshly added one. Nothing is sent to the database
    ' here.
    Try
        'Executa procedimentos de validação dos dados
        Call ValidaDados(objArquivoVinculadoInfo)

        ' With rows already loaded, the key lookup decides whether to reuse a row. If the lookup
        ' leaves the view at EOF, no row matched and a new one is appended. Otherwise the matching
        ' row is overwritten.
        If Me.RowCount <> 0 Then
            Call Me.FindByPrimaryKey(objArquivoVinculadoInfo)

            'Caso o registro não exista, adiciona um novo
            If Me.DefaultView.EOF Then
                Call MyBase.AddNew()
            End If
        Else
            ' With an empty set there is nothing to search, so a new row is always added.
            Call MyBase.AddNew()
        End If

        ' Num_arq is never copied from the info, because it is the identity column the database
        ' assigns on insert.
        Me.Identificador_arq = objArquivoVinculadoInfo.Identificador_arq
        ' The nullable columns are checked on the info first. A null there becomes a database null
        ' on the row instead of the info's default numeric value.
        If objArquivoVinculadoInfo.IsColumnNull(objArquivoVinculadoInfo.ColumnNames.Empresa_arq) Then
            Me.SetColumnNull(objArquivoVinculadoInfo.ColumnNames.Empresa_arq)
        Else
            Me.Empresa_arq = objArquivoVinculadoInfo.Empresa_arq
        End If
        Me.Caminho_arq = objArquivoVinculadoInfo.Caminho_arq
        Me.UsrCad_arq = objArquivoVinculadoInfo.UsrCad_arq
        Me.DataCad_arq = objArquivoVinculadoInfo.DataCad_arq
        Me.Origem_arq = objArquivoVinculadoInfo.Origem_arq
        If objArquivoVinculadoInfo.IsColumnNull(objArquivoVinculadoInfo.ColumnNames.NumArc_arq) Then
            Me.SetColumnNull(objArquivoVinculadoInfo.ColumnNames.NumArc_arq)
        Else
            Me.NumArc_arq = objArquivoVinculadoInfo.NumArc_arq
        End If
        Me.Compactado_arq = objArquivoVinculadoInfo.Compactado_arq
    Catch ex As Exception
        Throw
    Finally
    End Try
End Sub

'-- ==================================================================================================
'-- Função que insere um novo registro na tabela
'-- ==================================================================================================
Public Overloads Function Insert(objArquivoVinculadoInfo As ArquivoVinculadoInfo) As Integer
    ' Validates the info before any database work, so a missing required field fails without a
    ' round trip.
    Try
        'Executa procedimentos de validação dos dados
        Call ValidaDados(objArquivoVinculadoInfo)

        ' The base insert receives the info object itself; GetInsertCommand supplies the statement
        ' with its identity output parameter.
        Call MyBase.Insert(objArquivoVinculadoInfo)
        ' The return value is whatever Num_arq the info holds once the base insert has returned,
        ' not a value read from the entity's own row.
        Insert = objArquivoVinculadoInfo.Num_arq
    Catch ex As Exception
        Throw
    Finally
    End Try
End Function

'-- ==================================================================================================
'-- Função que altera um registro existente na tabela
'-- ==================================================================================================
Public Overloads Sub Alter(objArquivoVinculadoInfo As ArquivoVinculadoInfo)
    ' Validates the info and then hands it to the base Alter, which uses the update command built
    ' by GetUpdateCommand.
    Try
        'Executa procedimentos de validação dos dados
        Call ValidaDados(objArquivoVinculadoInfo)

        Call MyBase.Alter(objArquivoVinculadoInfo)
    Catch ex As Exception
        Throw
    Finally
    End Try
End Sub

'-- ==================================================================================================
'-- Função que remove um registro da tabela através dos campos da chave primária
'-- ==================================================================================================
Public Overloads Sub Delete(Num_arq As Integer)
    ' Delete by key only: builds an info carrying Num_arq alone and routes it through the info
    ' overload, so the local-row cleanup there applies as well.
    Try
        'Executa procedimentos de validação dos dados
        Call ValidaDELETE(Num_arq)

        Dim objArquivoVinculadoInfo = New ArquivoVinculadoInfo()
        objArquivoVinculadoInfo.Num_arq = Num_arq
        Me.Delete(objArquivoVinculadoInfo)
    Catch ex As Exception
        Throw
    Finally
    End Try
End Sub

'-- ==================================================================================================
'-- Função que remove um registro da tabela através de um objeto info
'-- ==================================================================================================
Public Overloads Sub Delete(objArquivoVinculadoInfo As ArquivoVinculadoInfo)
    Dim objMyView = New ArquivoVinculado()
    Try
        'Executa procedimentos de validação dos dados
        Call ValidaDELETE(objArquivoVinculadoInfo.Num_arq)

        ' The base delete receives the info. Everything after it deals only with the rows already
        ' loaded into this entity.
        MyBase.Delete(objArquivoVinculadoInfo)

        'Restaura a posição, caso o registro não tenha sido removido.
        If Me.RowCount <> 0 Then
            ' Saves the cursor position and filter first, because the key lookup that follows
            ' moves the cursor and may change the view.
            Call Me.ArmazenarPosicaoEFiltro()

            Dim objArquivoVinculadoInfoMyView = New ArquivoVinculadoInfo()
            objArquivoVinculadoInfoMyView.Num_arq = objArquivoVinculadoInfo.Num_arq
            ' The lookup uses a new info carrying only the key. If the deleted row is among the
            ' loaded rows, this positions the cursor on it.
            Call Me.FindByPrimaryKey(objArquivoVinculadoInfoMyView)

            If Not (Me.DefaultView.EOF) Then
                ' Removes the matching row from the loaded set and accepts the change for that row
                ' only. The local data then matches the table without reloading.
                Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
            End If

            ' Puts the saved position and filter back, whether or not a matching row was found.
            Call Me.RestaurarPosicaoFiltro()
        End If
    Catch ex As Exception
        Throw
    Finally
    End Try
End Sub

'-- ==================================================================================================
'-- Função que retorna as informações do registro atualmente referenciado na classe
'-- ==================================================================================================
Public Function GetInfoData() As ArquivoVinculadoInfo
    Dim objArquivoVinculadoInfo As ArquivoVinculadoInfo = New ArquivoVinculadoInfo

    ' The info object is filled only if the cursor is at neither BOF nor EOF. With no current
    ' row, as in an empty set, every field keeps its default value.
    If (Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.BOF) Then
        objArquivoVinculadoInfo.Num_arq = Me.Num_arq
        objArquivoVinculadoInfo.Identificador_arq = Me.Identificador_arq
        ' When a nullable column is null, its assignment is skipped and the info keeps its own
        ' default value for that field.
        If Not Me.IsColumnNull("Empresa_arq") Then
            objArquivoVinculadoInfo.Empresa_arq = Me.Empresa_arq
        End If
        objArquivoVinculadoInfo.Caminho_arq = Me.Caminho_arq
        objArquivoVinculadoInfo.UsrCad_arq = Me.UsrCad_arq
        objArquivoVinculadoInfo.DataCad_arq = Me.DataCad_arq
        objArquivoVinculadoInfo.Origem_arq = Me.Origem_arq
        If Not Me.IsColumnNull("NumArc_arq") Then
            objArquivoVinculadoInfo.NumArc_arq = Me.NumArc_arq
        End If
        objArquivoVinculadoInfo.Compactado_arq = Me.Compactado_arq
    End If

    Return objArquivoVinculadoInfo
End Function

    Public Sub New()
        ' Every generated statement names this table through QuerySource, so the value must match
        ' the real table name.
        Me.QuerySource = "ArquivoVinculado"
    End Sub

    Public Overloads Overrides Sub AddNew()
        ' Exposes the base AddNew directly, separately from the overload that copies from an info
        ' object.
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table with no parameters. Unlike the other statements, the table name
    ''' is not wrapped in brackets here.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim listParameters As ListDictionary = Nothing

        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, listParameters, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    Private _columnNamesCOM As ArquivoVinculadoColumnNames

    ''' <summary>
    ''' Created once per entity on first call. It exposes the column names as instance properties
    ''' because ColumnNames is marked not visible to COM and holds only constants.
    ''' </summary>
    Public Function ColumnNamesCOM() As ArquivoVinculadoColumnNames
        If _columnNamesCOM Is Nothing Then
            _columnNamesCOM = new ArquivoVinculadoColumnNames()
        End If

        Return _columnNamesCOM
    End Function

    ''' <summary>
    ''' Returns the same strings as the ColumnNames constants, one property per column. The two
    ''' lists must be kept in step when a column changes.
    ''' </summary>
    <ComClass()>
    Public Class ArquivoVinculadoColumnNames


        Public ReadOnly Property Num_arq() As String
            Get
                Return "Num_arq"
            End Get
        End Property

        Public ReadOnly Property Identificador_arq() As String
            Get
                Return "Identificador_arq"
            End Get
        End Property

        Public ReadOnly Property Empresa_arq() As String
            Get
                Return "Empresa_arq"
            End Get
        End Property

        Public ReadOnly Property Caminho_arq() As String
            Get
                Return "Caminho_arq"
            End Get
        End Property

        Public ReadOnly Property UsrCad_arq() As String
            Get
                Return "UsrCad_arq"
            End Get
        End Property

        Public ReadOnly Property DataCad_arq() As String
            Get
                Return "DataCad_arq"
            End Get
        End Property

        Public ReadOnly Property Origem_arq() As String
            Get
                Return "Origem_arq"
            End Get
        End Property

        Public ReadOnly Property NumArc_arq() As String
            Get
                Return "NumArc_arq"
            End Get
        End Property

        Public ReadOnly Property Compactado_arq() As String
            Get
                Return "Compactado_arq"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Column names as constants, used by the where, aggregate and join builders and by the
    ''' Parameters factory.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames
        Public Const Num_arq As String = "Num_arq"
        Public Const Identificador_arq As String = "Identificador_arq"
        Public Const Empresa_arq As String = "Empresa_arq"
        Public Const Caminho_arq As String = "Caminho_arq"
        Public Const UsrCad_arq As String = "UsrCad_arq"
        Public Const DataCad_arq As String = "DataCad_arq"
        Public Const Origem_arq As String = "Origem_arq"
        Public Const NumArc_arq As String = "NumArc_arq"
        Public Const Compactado_arq As String = "Compactado_arq"

    End Class

    ''' <summary>
    ''' Each property builds a new ADO parameter named "@" plus the column name on every read. No
    ''' parameter object is shared between commands or conditions.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property Num_arq() As UAUADODB.Parameter
            Get
                ' Size 0 is passed for fixed-size types such as Int, SmallInt, TinyInt, DateTime
                ' and Bit. Only the VarChar columns carry a length: 100, 500 and 8.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.Num_arq, SqlDbType.Int, 0)

            End Get
        End Property

        Public Shared ReadOnly Property Identificador_arq() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.Identificador_arq, SqlDbType.VarChar, 100)

            End Get
        End Property

        Public Shared ReadOnly Property Empresa_arq() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.Empresa_arq, SqlDbType.SmallInt, 0)

            End Get
        End Property

        Public Shared ReadOnly Property Caminho_arq() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.Caminho_arq, SqlDbType.VarChar, 500)

            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_arq() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.UsrCad_arq, SqlDbType.VarChar, 8)

            End Get
        End Property

        Public Shared ReadOnly Property DataCad_arq() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.DataCad_arq, SqlDbType.DateTime, 0)

            End Get
        End Property

        Public Shared ReadOnly Property Origem_arq() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.Origem_arq, SqlDbType.TinyInt, 0)

            End Get
        End Property

        Public Shared ReadOnly Property NumArc_arq() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.NumArc_arq, SqlDbType.Int, 0)

            End Get
        End Property

        Public Shared ReadOnly Property Compactado_arq() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.Compactado_arq, SqlDbType.Bit, 0)

            End Get
        End Property

    End Class

    ''' <summary>
    ''' Plain holders for one UAUADODB.Field per column. They are filled or used only through
    ''' GetField calls in the typed properties.
    ''' </summary>
    Private Class MyFields

        Public Property Num_arq() As UAUADODB.Field
        Public Property Identificador_arq() As UAUADODB.Field
        Public Property Empresa_arq() As UAUADODB.Field
        Public Property Caminho_arq() As UAUADODB.Field
        Public Property UsrCad_arq() As UAUADODB.Field
        Public Property DataCad_arq() As UAUADODB.Field
        Public Property Origem_arq() As UAUADODB.Field
        Public Property NumArc_arq() As UAUADODB.Field
        Public Property Compactado_arq() As UAUADODB.Field

    End Class

    ''' <summary>
    ''' Coloca a tabela [ArquivoVinculado] no Indice especificado. Caso seja maior que
    ''' a última linha, coloca na última linha. Caso seja inferior à primeira coloca na 
    ''' primeira linha.
    ''' </summary>
    ''' <param name="Index">Numero do Index no qual a tabela deve ser colocada</param>
    ''' <remarks>
    ''' Cuidado: Este Método não cancela a linha corrente caso alguma alteração seja feita
    ''' </remarks>

    Public Sub Item(Index As Integer)
        ' Moves by rewinding and then stepping forward, so the cost grows with the target index.
        ' For example, with 5 rows, an Index of 7 rewinds and steps 4 times to the last row, and
        ' an Index of 2 steps twice.
        Dim i As Integer
        If Index >= Me.RowCount Then
            Call Me.Rewind()

            ' The loop runs RowCount - 1 times, landing on the last row. With no rows it runs zero
            ' times and only the rewind happens.
            For i = 0 To Me.RowCount - 2
                Call Me.MoveNext()
            Next

            Return
        ElseIf Index <= 0 Then
            Call Me.Rewind()
            Return
        Else
            Call Me.Rewind()

            ' Index moves from the first row reach zero-based position Index.
            For i = 0 To Index - 1
                Call Me.MoveNext()
            Next
        End If

    End Sub

#Region "STUIdData"

    ''' <summary>
    ''' Loads at most the row whose Num_arq equals the argument, and returns the base loader's
    ''' Boolean result.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(Num_arq As Integer) As Boolean
        Dim listParameters As ListDictionary = New ListDictionary

        Dim strWhere As String = ""
        ' The key parameter is paired with its value in the dictionary. That dictionary feeds both
        ' the declaration prefix and LoadFromSql.
        listParameters.Add(Parameters.Num_arq, Num_arq)
        Dim strSQL As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(listParameters)
        ' strWhere is still empty here, so this text ends in "WHERE ". The real filter is joined
        ' on in the final call.
        strSQL += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
        ' The key filter is computed after the SELECT text and is appended only when LoadFromSql
        ' is called. The two pieces must both be present in that concatenation.
        strWhere = GetWherePrimaryKey()

        Return MyBase.LoadFromSql(strSQL & strWhere, listParameters, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

#End Region

#Region "Propriedades"

#Region "Num_arq"
        ''' <summary>
        ''' Propriedade para o campo [Num_arq] do tipo [System.Int32].
        ''' Não Permite nulo.
        ''' Eh chave primaria [Sim]
        ''' </summary>
        ''' <value>Número do registro.</value>
        ''' <returns>Retorna o número do registro.</returns>
        Public Overridable Property Num_arq() As Integer

        Get
            ' Reads the current row's value through the Field returned by GetField for this slot
            ' and column name. The same pattern is repeated by every typed property below.
            Return Me.GetInteger(Me.GetField(Me.fields.Num_arq,ColumnNames.Num_arq))

        End Get
        Set(ByVal Value As Integer)
            Me.SetInteger(Me.GetField(Me.fields.Num_arq,ColumnNames.Num_arq), Value)

        End Set
        End Property
#End Region

#Region "Identificador_arq"
        ''' <summary>
        ''' Propriedade para o campo [Identificador_arq] do tipo [System.String].
        ''' Não Permite nulo, tamanho: 100
        ''' Eh chave primaria [Não]
        ''' </summary>
        ''' <value>Identificador</value>
        ''' <returns>Retorna o Identificador dos repositórios de arquivos vinculados</returns>
        Public Overridable Property Identificador_arq() As String

        Get
            Return Me.GetString(Me.GetField(Me.fields.Identificador_arq,ColumnNames.Identificador_arq))

        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.Identificador_arq,ColumnNames.Identificador_arq), Value)

        End Set
        End Property
#End Region

#Region "Empresa_arq"
        ''' <summary>
        ''' Propriedade para o campo [Empresa_arq] do tipo [System.Int16].
        ''' Permite nulo.
        ''' Eh chave primaria [Não]
        ''' </summary>
        ''' <value>Código da empresa</value>
        ''' <returns>Retorna o Código da empresa</returns>
        Public Overridable Property Empresa_arq() As Short

        Get
            ' The column accepts null, but this getter returns a Short. Test IsColumnNull or use
            ' s_Empresa_arq to tell a null apart from a value.
            Return Me.GetShort(Me.GetField(Me.fields.Empresa_arq,ColumnNames.Empresa_arq))

        End Get
        Set(ByVal Value As Short)
            Me.SetShort(Me.GetField(Me.fields.Empresa_arq,ColumnNames.Empresa_arq), Value)

        End Set
        End Property
#End Region

#Region "Caminho_arq"
        ''' <summary>
        ''' Propriedade para o campo [Caminho_arq] do tipo [System.String].
        ''' Não Permite nulo, tamanho: 500
        ''' Eh chave primaria [Não]
        ''' </summary>
        ''' <value>Caminho do arquivo</value>
        ''' <returns>Retorna o Caminho do arquivo</returns>
        Public Overridable Property Caminho_arq() As String

        Get
            Return Me.GetString(Me.GetField(Me.fields.Caminho_arq,ColumnNames.Caminho_arq))

        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.Caminho_arq,ColumnNames.Caminho_arq), Value)

        End Set
        End Property
#End Region

#Region "UsrCad_arq"
        ''' <summary>
        ''' Propriedade para o campo [UsrCad_arq] do tipo [System.String].
        ''' Não Permite nulo, tamanho: 8
        ''' Eh chave primaria [Não]
        ''' </summary>
        ''' <value>Usário que incluiu o registro</value>
        ''' <returns>Retorna o Usário que incluiu o registro</returns>
        Public Overridable Property UsrCad_arq() As String

        Get
            Return Me.GetString(Me.GetField(Me.fields.UsrCad_arq,ColumnNames.UsrCad_arq))

        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.UsrCad_arq,ColumnNames.UsrCad_arq), Value)

        End Set
        End Property
#End Region

#Region "DataCad_arq"
        ''' <summary>
        ''' Propriedade para o campo [DataCad_arq] do tipo [System.DateTime].
        ''' Não Permite nulo
        ''' Eh chave primaria [Não]
        ''' </summary>
        ''' <value>Data do cadastro</value>
        ''' <returns>Retorna a Data do cadastro</returns>
        Public Overridable Property DataCad_arq() As DateTime

        Get
            ' This DateTime value is what the info-based AddNew copies in and GetInfoData copies
            ' out.
            Return Me.GetDateTime(Me.GetField(Me.fields.DataCad_arq,ColumnNames.DataCad_arq))

        End Get
        Set(ByVal Value As DateTime)
            Me.SetDateTime(Me.GetField(Me.fields.DataCad_arq,ColumnNames.DataCad_arq), Value)

        End Set
        End Property
#End Region

#Region "Origem_arq"
        ''' <summary>
        ''' Propriedade para o campo [Origem_arq] do tipo [System.Byte].
        ''' Não Permite nulo.
        ''' Eh chave primaria [Não]
        ''' </summary>
        ''' <value>Origem</value>
        ''' <returns>Retorna a Origem</returns>
        Public Overridable Property Origem_arq() As Byte

        Get
            Return Me.GetByte(Me.GetField(Me.fields.Origem_arq,ColumnNames.Origem_arq))

        End Get
        Set(ByVal Value As Byte)
            Me.SetByte(Me.GetField(Me.fields.Origem_arq,ColumnNames.Origem_arq), Value)

        End Set
        End Property
#End Region

#Region "NumArc_arq"
        ''' <summary>
        ''' Propriedade para o campo [NumArc_arq] do tipo [System.Int32].
        ''' Permite nulo.
        ''' Eh chave primaria [Não]
        ''' </summary>
        ''' <value>Número do arquivo/caminho</value>
        ''' <returns>Retorna o Número do arquivo/caminho</returns>
        Public Overridable Property NumArc_arq() As Int32

        Get
            ' The column accepts null. As with Empresa_arq, the info-based copies check
            ' IsColumnNull before using this getter or setter.
            Return Me.GetInteger(Me.GetField(Me.fields.NumArc_arq,ColumnNames.NumArc_arq))

        End Get
        Set(ByVal Value As Int32)
            Me.SetInteger(Me.GetField(Me.fields.NumArc_arq,ColumnNames.NumArc_arq), Value)

        End Set
        End Property
#End Region

#Region "Compactado_arq"
        ''' <summary>
        ''' Propriedade para o campo [Compactado_arq] do tipo [System.Boolean].
        ''' Não Permite nulo.
        ''' Eh chave primaria [Não]
        ''' </summary>
        ''' <value>Compactado</value>
        ''' <returns>Retorna o Compactado</returns>
        Public Overridable Property Compactado_arq() As Boolean

        Get
            Return Me.GetBoolean(Me.GetField(Me.fields.Compactado_arq,ColumnNames.Compactado_arq))

        End Get
        Set(ByVal Value As Boolean)
            Me.SetBoolean(Me.GetField(Me.fields.Compactado_arq,ColumnNames.Compactado_arq), Value)

        End Set
        End Property
#End Region

#Region "String Properties"

#Region "s_Num_arq"
        ''' <summary>
        ''' Coloca do lado [Get] retorna <see cref="String.Empty"/> 
        ''' caso o campo seja nulo.
        ''' Coloca do lado [Set] caso o o valor passado
        ''' seja nulo, irá setar o campo para nulo.
        ''' </summary>
        ''' <value>Número do registro.</value>
        ''' <returns>Retorna o número do registro.</returns>
        Public Overridable Property s_Num_arq() As String
        Get
            ' A null column reads as String.Empty. Otherwise the value is converted to text by
            ' GetIntegerAsString.
            If Me.IsColumnNull(ColumnNames.Num_arq) Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(Me.fields.Num_arq,ColumnNames.Num_arq))
            End If
        End Get
            Set(ByVal Value As String)
                ' The VB string = operator treats Nothing as equal to String.Empty, so both
                ' Nothing and "" set the column to null and return early.
                If String.Empty = Value Then
                    Me.SetColumnNull(ColumnNames.Num_arq)
                    Return
                End If

                ' Non-empty text is converted by SetIntegerAsString and stored through the typed
                ' Num_arq setter.
                Me.Num_arq = Me.SetIntegerAsString(Value)
        End Set
        End Property
#End Region

#Region "s_Identificador_arq"
        ''' <summary>
        ''' Coloca do lado [Get] retorna <see cref="String.Empty"/> 
        ''' caso o campo seja nulo.
        ''' Coloca do lado [Set] caso o o valor passado
        ''' seja nulo, irá setar o campo para nulo.
        ''' </summary>
        ''' <value>Identificador</value>
        ''' <returns>Retorna o Identificador dos repositórios de arquivos vinculados</returns>
        Public Overridable Property s_Identificador_arq() As String
        Get
            If Me.IsColumnNull(ColumnNames.Identificador_arq) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.Identificador_arq,ColumnNames.Identificador_arq))
            End If
        End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    Me.SetColumnNull(ColumnNames.Identificador_arq)
                    Return
                End If

                Me.Identificador_arq = Me.SetStringAsString(Value)
        End Set
        End Property
#End Region

#Region "s_Empresa_arq"
        ''' <summary>
        ''' Coloca do lado [Get] retorna <see cref="String.Empty"/> 
        ''' caso o campo seja nulo.
        ''' Coloca do lado [Set] caso o o valor passado
        ''' seja nulo, irá setar o campo para nulo.
        ''' </summary>
        ''' <value>Código da empresa</value>
        ''' <returns>Retorna o Código da empresa</returns>
        Public Overridable Property s_Empresa_arq() As String
        Get
            If Me.IsColumnNull(ColumnNames.Empresa_arq) Then
                Return String.Empty
            Else
                Return Me.GetShortAsString(Me.GetField(Me.fields.Empresa_arq,ColumnNames.Empresa_arq))
            End If
        End Get
            Set(ByVal Value As String)
                ' Here as well, empty or Nothing makes Empresa_arq null.
                If String.Empty = Value Then
                    Me.SetColumnNull(ColumnNames.Empresa_arq)
                    Return
                End If

                ' Any other text, such as "12", goes through SetShortAsString and is then stored
                ' by the Short property.
                Me.Empresa_arq = Me.SetShortAsString(Value)
        End Set
        End Property
#End Region

#Region "s_Caminho_arq"
        ''' <summary>
        ''' Coloca do lado [Get] retorna <see cref="String.Empty"/> 
        ''' caso o campo seja nulo.
        ''' Coloca do lado [Set] caso o o valor passado
        ''' seja nulo, irá setar o campo para nulo.
        ''' </summary>
        ''' <value>Caminho do arquivo</value>
        ''' <returns>Retorna o Caminho do arquivo</returns>
        Public Overridable Property s_Caminho_arq() As String
        Get
            If Me.IsColumnNull(ColumnNames.Caminho_arq) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.Caminho_arq,ColumnNames.Caminho_arq))
            End If
        End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    Me.SetColumnNull(ColumnNames.Caminho_arq)
                    Return
                End If

                Me.Caminho_arq = Me.SetStringAsString(Value)
        End Set
        End Property
#End Region

#Region "s_UsrCad_arq"
        ''' <summary>
        ''' Coloca do lado [Get] retorna <see cref="String.Empty"/> 
        ''' caso o campo seja nulo.
        ''' Coloca do lado [Set] caso o o valor passado
        ''' seja nulo, irá setar o campo para nulo.
        ''' </summary>
        ''' <value>Usário que incluiu o registro</value>
        ''' <returns>Retorna o Usário que incluiu o registro</returns>
        Public Overridable Property s_UsrCad_arq() As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrCad_arq) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.UsrCad_arq,ColumnNames.UsrCad_arq))
            End If
        End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    Me.SetColumnNull(ColumnNames.UsrCad_arq)
                    Return
                End If

                Me.UsrCad_arq = Me.SetStringAsString(Value)
        End Set
        End Property
#End Region

#Region "s_DataCad_arq"
        ''' <summary>
        ''' Coloca do lado [Get] retorna <see cref="String.Empty"/> 
        ''' caso o campo seja nulo.
        ''' Coloca do lado [Set] caso o o valor passado
        ''' seja nulo, irá setar o campo para nulo.
        ''' </summary>
        ''' <value>Data do cadastro</value>
        ''' <returns>Retorna a Data do cadastro</returns>
        Public Overridable Property s_DataCad_arq() As String
        Get
            If Me.IsColumnNull(ColumnNames.DataCad_arq) Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(Me.GetField(Me.fields.DataCad_arq,ColumnNames.DataCad_arq))
            End If
        End Get
            Set(ByVal Value As String)
                ' An empty string nulls the date column.
                If String.Empty = Value Then
                    Me.SetColumnNull(ColumnNames.DataCad_arq)
                    Return
                End If

                ' Other text goes through SetDateTimeAsString before reaching the typed setter.
                Me.DataCad_arq = Me.SetDateTimeAsString(Value)
        End Set
        End Property
#End Region

#Region "s_Origem_arq"
        ''' <summary>
        ''' Coloca do lado [Get] retorna <see cref="String.Empty"/> 
        ''' caso o campo seja nulo.
        ''' Coloca do lado [Set] caso o o valor passado
        ''' seja nulo, irá setar o campo para nulo.
        ''' </summary>
        ''' <value>Origem</value>
        ''' <returns>Retorna a Origem</returns>
        Public Overridable Property s_Origem_arq() As String
        Get
            If Me.IsColumnNull(ColumnNames.Origem_arq) Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(Me.fields.Origem_arq,ColumnNames.Origem_arq))
            End If
        End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    Me.SetColumnNull(ColumnNames.Origem_arq)
                    Return
                End If

                Me.Origem_arq = Me.SetByteAsString(Value)
        End Set
        End Property
#End Region

#Region "s_NumArc_arq"
        ''' <summary>
        ''' Coloca do lado [Get] retorna <see cref="String.Empty"/> 
        ''' caso o campo seja nulo.
        ''' Coloca do lado [Set] caso o o valor passado
        ''' seja nulo, irá setar o campo para nulo.
        ''' </summary>
        ''' <value>Número do arquivo/caminho</value>
        ''' <returns>Retorna o Número do arquivo/caminho</returns>
        Public Overridable Property s_NumArc_arq() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumArc_arq) Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(Me.fields.NumArc_arq,ColumnNames.NumArc_arq))
            End If
        End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    Me.SetColumnNull(ColumnNames.NumArc_arq)
                    Return
                End If

                Me.NumArc_arq = Me.SetIntegerAsString(Value)
        End Set
        End Property
#End Region

#Region "s_Compactado_arq"
        ''' <summary>
        ''' Coloca do lado [Get] retorna <see cref="String.Empty"/> 
        ''' caso o campo seja nulo.
        ''' Coloca do lado [Set] caso o o valor passado
        ''' seja nulo, irá setar o campo para nulo.
        ''' </summary>
        ''' <value>Compactado</value>
        ''' <returns>Retorna o Compactado</returns>
        Public Overridable Property s_Compactado_arq() As String
        Get
            If Me.IsColumnNull(ColumnNames.Compactado_arq) Then
                Return String.Empty
            Else
                Return Me.GetBooleanAsString(Me.GetField(Me.fields.Compactado_arq,ColumnNames.Compactado_arq))
            End If
        End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    Me.SetColumnNull(ColumnNames.Compactado_arq)
                    Return
                End If

                ' Non-empty text is turned into a Boolean by SetBooleanAsString and stored through
                ' Compactado_arq. Only empty or Nothing yields a null.
                Me.Compactado_arq = Me.SetBooleanAsString(Value)
        End Set
        End Property
#End Region

#End Region

#End Region	

End Class
