' Maps the TipoOcorrencia table to an entity. It loads rows with SQL text, exposes each of the
' seven columns as typed and string properties, and builds parameterized insert, update and delete
' commands from one shared parameter list. Where, Aggregate and Joins are builders created on
' first read; they register conditions on the entity's Query object, and the base class turns
' those into SQL. Info objects carry row data in and out. AddNew, Insert and Alter check the three
' required fields before touching the row or the database, and Delete removes the row from the
' database and then from the loaded set. Parameters and ColumnNames supply the names, types and
' sizes that every builder and command uses, so they must stay in step with the table.
#Region " Option Defaults "
Option Strict On
Option Explicit On
#End Region

Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Public MustInherit Class _TipoOcorrencia
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column, which every typed accessor passes to GetField; it belongs
	''' to this entity instance.
	''' </summary>
	Private fields As MyFields = New MyFields()

	Public Sub New()
		' Every SQL statement and condition registration in this class reads the table name from
		' QuerySource, so changing it here retargets all of them.
		Me.QuerySource = "TipoOcorrencia"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Loads every row with no parameters and returns the Boolean result of LoadFromSql.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim listParams As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listParams, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Writes the parameter declarations first, then the SELECT text, and appends the base class's
	''' primary-key condition last. sqlWhere is still empty when it is first concatenated, so only
	''' the text returned by GetWherePrimaryKey follows WHERE.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_Toc As Byte) As Boolean
		Dim listParams As New ListDictionary()
		Dim sqlWhere As String = ""
		' The key travels as the Parameters.Num_Toc parameter with a Byte value, so it ranges from
		' 0 to 255.
		listParams.Add(Parameters.Num_Toc, Num_Toc)
		Dim sqlQuery As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(listParams)
		sqlQuery = sqlQuery + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlWhere
		sqlWhere = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sqlQuery + sqlWhere, listParams, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' A Static local in an instance method belongs to that instance, so each entity creates one
	''' TipoOcorrenciaColumnNames on the first call and returns that same object afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As TipoOcorrenciaColumnNames
		Static asw As TipoOcorrenciaColumnNames
		If asw Is Nothing Then
			asw = New TipoOcorrenciaColumnNames()
		End If
		Return asw
	End Function

#Region " Where Clause "
	''' <summary>
	''' Builds WHERE conditions column by column. Each named property returns one cached
	''' WhereParameter that is created and registered on first read, so repeated reads of
	''' Where.Num_Toc refer to a single condition.
	''' </summary>
	<ComVisible(False)> _
    Public Class WhereClause

#Region " WhereParameter TearOff's "
		''' <summary>
		''' Each property here creates a new Equal parameter and registers it with the entity's
		''' Query on every read. Reading TearOff.Num_Toc twice therefore adds two conditions on the
		''' same column, for example a lower and an upper bound.
		''' </summary>
		<ComVisible(False)> _
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
	
	
			Public ReadOnly Property Num_Toc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_Toc, Parameters.Num_Toc, WhereParameter.Operand.Equal)
					' Registration happens at read time, and the parameter is tagged with the
					' entity's QuerySource.
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descricao_Toc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_Toc, Parameters.Descricao_Toc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_Toc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_Toc, Parameters.DataCad_Toc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_Toc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_Toc, Parameters.UsrCad_Toc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_Toc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_Toc, Parameters.Anexos_Toc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Movimentacao_Toc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Movimentacao_Toc, Parameters.Movimentacao_Toc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Fixo_Toc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Fixo_Toc, Parameters.Fixo_Toc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back reference that reaches the entity's Query and QuerySource through the owning
			''' clause.
			''' </summary>
			Private _clause as WhereClause
		End Class
#End Region	

		''' <summary>
		''' Created once per WhereClause and reused; it holds nothing but the back reference.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Caches the first TearOff result, so only the first read registers a condition for this
		''' column.
		''' </summary>
		Public ReadOnly Property Num_Toc() As WhereParameter 
			Get
				If _Num_Toc_W Is Nothing Then
					_Num_Toc_W = TearOff.Num_Toc
				End If
				Return _Num_Toc_W
			End Get
		End Property

		Public ReadOnly Property Descricao_Toc() As WhereParameter 
			Get
				If _Descricao_Toc_W Is Nothing Then
					_Descricao_Toc_W = TearOff.Descricao_Toc
				End If
				Return _Descricao_Toc_W
			End Get
		End Property

		Public ReadOnly Property DataCad_Toc() As WhereParameter 
			Get
				If _DataCad_Toc_W Is Nothing Then
					_DataCad_Toc_W = TearOff.DataCad_Toc
				End If
				Return _DataCad_Toc_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_Toc() As WhereParameter 
			Get
				If _UsrCad_Toc_W Is Nothing Then
					_UsrCad_Toc_W = TearOff.UsrCad_Toc
				End If
				Return _UsrCad_Toc_W
			End Get
		End Property

		Public ReadOnly Property Anexos_Toc() As WhereParameter 
			Get
				If _Anexos_Toc_W Is Nothing Then
					_Anexos_Toc_W = TearOff.Anexos_Toc
				End If
				Return _Anexos_Toc_W
			End Get
		End Property

		Public ReadOnly Property Movimentacao_Toc() As WhereParameter 
			Get
				If _Movimentacao_Toc_W Is Nothing Then
					_Movimentacao_Toc_W = TearOff.Movimentacao_Toc
				End If
				Return _Movimentacao_Toc_W
			End Get
		End Property

		Public ReadOnly Property Fixo_Toc() As WhereParameter 
			Get
				If _Fixo_Toc_W Is Nothing Then
					_Fixo_Toc_W = TearOff.Fixo_Toc
				End If
				Return _Fixo_Toc_W
			End Get
		End Property

		Private _Num_Toc_W As WhereParameter = Nothing
		Private _Descricao_Toc_W As WhereParameter = Nothing
		Private _DataCad_Toc_W As WhereParameter = Nothing
		Private _UsrCad_Toc_W As WhereParameter = Nothing
		Private _Anexos_Toc_W As WhereParameter = Nothing
		Private _Movimentacao_Toc_W As WhereParameter = Nothing
		Private _Fixo_Toc_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the cached parameters and flushes the Query's where list in the same call.
		''' Clearing only one side would leave the cache returning parameters the query no longer
		''' holds, or leave the query keeping conditions the cache can no longer reach.
		''' </summary>
		Public Sub WhereClauseReset()

			_Num_Toc_W = Nothing
			_Descricao_Toc_W = Nothing
			_DataCad_Toc_W = Nothing
			_UsrCad_Toc_W = Nothing
			_Anexos_Toc_W = Nothing
			_Movimentacao_Toc_W = Nothing
			_Fixo_Toc_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _tearOff As TearOffWhereParameter = Nothing


		''' <summary>
		''' The entity passed in supplies both the Query that parameters register with and the
		''' QuerySource they are tagged with.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Private _entity As BusinessEntity
	End Class	

	''' <summary>
	''' Created on first read and kept for the life of the entity, so its cached parameters persist
	''' until WhereClauseReset is called.
	''' </summary>
	Public ReadOnly Property [Where]() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = new WhereClause(Me)
			End If
	
			Return _whereClause
		End Get
	End Property

	Private _whereClause As WhereClause = Nothing 

#End Region	

#Region " Aggregate Clause "
	''' <summary>
	''' Follows the same caching pattern as WhereClause, but its parameters register through
	''' AddAggregateParameter and carry no table name or operand.
	''' </summary>
	<ComVisible(False)> _
	Public Class AggregateClause

		#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Every read creates and registers a new AggregateParameter, so two reads give two
		''' aggregate entries for the column.
		''' </summary>
		<ComVisible(False)> _
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Num_Toc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_Toc, Parameters.Num_Toc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descricao_Toc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_Toc, Parameters.Descricao_Toc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_Toc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_Toc, Parameters.DataCad_Toc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_Toc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_Toc, Parameters.UsrCad_Toc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_Toc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_Toc, Parameters.Anexos_Toc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Movimentacao_Toc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Movimentacao_Toc, Parameters.Movimentacao_Toc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Fixo_Toc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Fixo_Toc, Parameters.Fixo_Toc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		#End Region

		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Public ReadOnly Property Num_Toc() As AggregateParameter 
			Get
				If _Num_Toc_W Is Nothing Then
					_Num_Toc_W = TearOff.Num_Toc
				End If
				Return _Num_Toc_W
			End Get
		End Property

		Public ReadOnly Property Descricao_Toc() As AggregateParameter 
			Get
				If _Descricao_Toc_W Is Nothing Then
					_Descricao_Toc_W = TearOff.Descricao_Toc
				End If
				Return _Descricao_Toc_W
			End Get
		End Property

		Public ReadOnly Property DataCad_Toc() As AggregateParameter 
			Get
				If _DataCad_Toc_W Is Nothing Then
					_DataCad_Toc_W = TearOff.DataCad_Toc
				End If
				Return _DataCad_Toc_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_Toc() As AggregateParameter 
			Get
				If _UsrCad_Toc_W Is Nothing Then
					_UsrCad_Toc_W = TearOff.UsrCad_Toc
				End If
				Return _UsrCad_Toc_W
			End Get
		End Property

		Public ReadOnly Property Anexos_Toc() As AggregateParameter 
			Get
				If _Anexos_Toc_W Is Nothing Then
					_Anexos_Toc_W = TearOff.Anexos_Toc
				End If
				Return _Anexos_Toc_W
			End Get
		End Property

		Public ReadOnly Property Movimentacao_Toc() As AggregateParameter 
			Get
				If _Movimentacao_Toc_W Is Nothing Then
					_Movimentacao_Toc_W = TearOff.Movimentacao_Toc
				End If
				Return _Movimentacao_Toc_W
			End Get
		End Property

		Public ReadOnly Property Fixo_Toc() As AggregateParameter 
			Get
				If _Fixo_Toc_W Is Nothing Then
					_Fixo_Toc_W = TearOff.Fixo_Toc
				End If
				Return _Fixo_Toc_W
			End Get
		End Property

		Private _Num_Toc_W As AggregateParameter = Nothing
		Private _Descricao_Toc_W As AggregateParameter = Nothing
		Private _DataCad_Toc_W As AggregateParameter = Nothing
		Private _UsrCad_Toc_W As AggregateParameter = Nothing
		Private _Anexos_Toc_W As AggregateParameter = Nothing
		Private _Movimentacao_Toc_W As AggregateParameter = Nothing
		Private _Fixo_Toc_W As AggregateParameter = Nothing

		''' <summary>
		''' Mirrors WhereClauseReset: it drops the cached parameters and flushes the Query's
		''' aggregate list together.
		''' </summary>
		Public Sub AggregateClauseReset()
	
			_Num_Toc_W = Nothing
			_Descricao_Toc_W = Nothing
			_DataCad_Toc_W = Nothing
			_UsrCad_Toc_W = Nothing
			_Anexos_Toc_W = Nothing
			_Movimentacao_Toc_W = Nothing
			_Fixo_Toc_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _tearOff As TearOffAggregateParameter = Nothing

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Private _entity As BusinessEntity
	End Class	

	''' <summary>
	''' Created on first read and kept, so starting a fresh set of aggregates needs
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

	Private _aggregateClause As AggregateClause = Nothing
#End Region	

#Region " Dynamic Query Engine Implementation "
    ''' <summary>
    ''' Derives the column list and the placeholders from the parameters that CreateParameters
    ''' appends, so both lists follow the same order. With the seven columns the text is INSERT INTO
    ''' [TipoOcorrencia] ([Num_Toc],[Descricao_Toc],...,[Fixo_Toc]) VALUES (?,?,?,?,?,?,?).
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As Command = New Command
        Dim sqlClause As StringBuilder = New StringBuilder
        Dim sqlClauseValues As StringBuilder = New StringBuilder
        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        Dim param As Parameter
        For Each param In cmd.Parameters
            sqlClause.Append("[")
            ' Stripping the @ prefix turns a parameter name into its column name; for example,
            ' @Fixo_Toc becomes Fixo_Toc.
            sqlClause.Append(param.Name.Replace("@", ""))
            sqlClause.Append("],")
            sqlClauseValues.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma that the loop leaves on each list.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, _
                                        sqlClause.ToString(0, sqlClause.Length - 1), _
                                        sqlClauseValues.ToString(0, sqlClauseValues.Length - 1))
        Return cmd

    End Function


    ''' <summary>
    ''' Uses the same seven parameters as the insert command, and GetSQLUpdate in the base class
    ''' builds the statement text from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Create the Parameters, 
        CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    Protected Overrides Function GetDeleteCommand() As Command
        Dim sqlClause As StringBuilder = New StringBuilder
        Dim cmd As Command = New Command

        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Only the key parameter is appended, and its declarations are written ahead of the DELETE
        ' text.
        cmd.Parameters.Append(Parameters.Num_Toc)
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' The order of these appends fixes the INSERT column order and the ? positions that values
    ''' bind to. A new column has to be added here, in Parameters and in ColumnNames.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(Parameters.Num_Toc)
        cmd.Parameters.Append(Parameters.Descricao_Toc)
        cmd.Parameters.Append(Parameters.DataCad_Toc)
        cmd.Parameters.Append(Parameters.UsrCad_Toc)
        cmd.Parameters.Append(Parameters.Anexos_Toc)
        cmd.Parameters.Append(Parameters.Movimentacao_Toc)
        cmd.Parameters.Append(Parameters.Fixo_Toc)
    End Sub


    ''' <summary>
    ''' Num_Toc is the only key column listed.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Num_Toc"}
    End Function

    ''' <summary>
    ''' Moves the cursor to a zero-based row by rewinding and stepping forward. With RowCount 3,
    ''' Index 2 takes two MoveNext calls and lands on the third row. Index 5 takes two calls and
    ''' ends on the last row, and Index 0 or below stays on the first row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' An index at or beyond RowCount steps through every row, so the cursor ends on the last
        ' row.
        If Index >= Me.RowCount Then
            Me.Rewind()
            Dim i As Integer
            ' With RowCount 0, an Index of 0 lands in this branch. The loop then runs from 0 to
            ' -2, so it does nothing and the cursor is only rewound.
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
            Return
        End If

        If Index <= 0 Then
            Me.Rewind()
            Return
        End If


        Me.Rewind()
        Dim i1 As Integer
        For i1 = 0 To Index - 1
            Me.MoveNext()
        Next
    End Sub

#End Region

#Region " Dynamic Query Engine Joins - STILL IN BETA "
    ''' <summary>
    ''' Created by Joins on first read and handed to the Query at that point.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing 


    ''' <summary>
    ''' The indexer returns a new JoinClause wrapper on each read, or Nothing when the alias is not
    ''' in the list. Cached condition fields on one wrapper are therefore not seen through another,
    ''' while the conditions themselves sit on the shared JoinParameter.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
		Inherits ListJoinsParameter

        Default Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If

                Return Nothing
            End Get
        End Property
    End Class

    ''' <summary>
    ''' SetJoins is called only when the proxy is first created; later reads return the same proxy.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If Me._joins Is Nothing Then
                Me._joins = New JoinsProxy()
                Me.Query.SetJoins(Me._joins)
            End If

            Return Me._joins
        End Get
    End Property


    <ComVisible(False)> _
    Public Class JoinClause

#Region " JoinParameter TearOffImplementation "
		''' <summary>
		''' Unlike the Where tear-off, each property first looks up a condition by column name on
		''' the JoinParameter and creates one only when none exists. Repeated reads therefore return
		''' the same JoinCondition instead of adding duplicates.
		''' </summary>
		<ComVisible(False)> _
		Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Num_Toc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
			
					If Not Me._clause.JoinConditions.ContainsKey("Num_Toc") Then
						' A new condition compares with Equal and is tagged with the table name
						' TipoOcorrencia, and later reads look it up under the plain column name.
						where = New JoinCondition("Num_Toc", Parameters.Num_Toc, "", WhereParameter.Operand.Equal, False, nothing, "TipoOcorrencia")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("Num_Toc")
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Descricao_Toc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
			
					If Not Me._clause.JoinConditions.ContainsKey("Descricao_Toc") Then
						where = New JoinCondition("Descricao_Toc", Parameters.Descricao_Toc, "", WhereParameter.Operand.Equal, False, nothing, "TipoOcorrencia")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("Descricao_Toc")
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_Toc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
			
					If Not Me._clause.JoinConditions.ContainsKey("DataCad_Toc") Then
						where = New JoinCondition("DataCad_Toc", Parameters.DataCad_Toc, "", WhereParameter.Operand.Equal, False, nothing, "TipoOcorrencia")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("DataCad_Toc")
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_Toc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
			
					If Not Me._clause.JoinConditions.ContainsKey("UsrCad_Toc") Then
						where = New JoinCondition("UsrCad_Toc", Parameters.UsrCad_Toc, "", WhereParameter.Operand.Equal, False, nothing, "TipoOcorrencia")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("UsrCad_Toc")
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_Toc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
			
					If Not Me._clause.JoinConditions.ContainsKey("Anexos_Toc") Then
						where = New JoinCondition("Anexos_Toc", Parameters.Anexos_Toc, "", WhereParameter.Operand.Equal, False, nothing, "TipoOcorrencia")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("Anexos_Toc")
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Movimentacao_Toc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
			
					If Not Me._clause.JoinConditions.ContainsKey("Movimentacao_Toc") Then
						where = New JoinCondition("Movimentacao_Toc", Parameters.Movimentacao_Toc, "", WhereParameter.Operand.Equal, False, nothing, "TipoOcorrencia")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("Movimentacao_Toc")
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Fixo_Toc() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
			
					If Not Me._clause.JoinConditions.ContainsKey("Fixo_Toc") Then
						where = New JoinCondition("Fixo_Toc", Parameters.Fixo_Toc, "", WhereParameter.Operand.Equal, False, nothing, "TipoOcorrencia")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("Fixo_Toc")
					End If
					Return where
				End Get
			End Property


			''' <summary>
			''' The JoinParameter that every condition created here is added to.
			''' </summary>
			Private _clause as JoinParameter
		End Class
#End Region	

		''' <summary>
		''' Bound to this wrapper's JoinParameter, so the conditions it creates land on the shared
		''' join and not on the wrapper.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

        ''' <summary>
        ''' Result columns are stored on the JoinParameter, so every wrapper for the same alias sees
        ''' them.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub


        ''' <summary>
        ''' Clears every condition on the JoinParameter, including ones created through TearOff. The
        ''' cached condition fields of this wrapper are also set back to Nothing.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Num_Toc_J = Nothing
            _Descricao_Toc_J = Nothing
            _DataCad_Toc_J = Nothing
            _UsrCad_Toc_J = Nothing
            _Anexos_Toc_J = Nothing
            _Movimentacao_Toc_J = Nothing
            _Fixo_Toc_J = Nothing
        End Sub


        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim jc As JoinCondition
            Dim from As String
            If FromJoinClause Is Nothing Then
                from = ColumnParameter.Name.Replace("@", "")
            Else
                from = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"

            End If
            If _joinparameter.JoinConditions.ContainsKey(from) Then
                jc = _joinparameter.JoinConditions(from)
            Else
                jc = New JoinCondition(from, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(jc)
            End If

            Return jc

        End Function

            ''' <summary>
            ''' Cached per wrapper. A fresh wrapper from JoinsProxy reads through TearOff again, and
            ''' that finds the existing condition by name.
            ''' </summary>
            Public ReadOnly Property Num_Toc() As JoinCondition 
				Get
					If _Num_Toc_J is Nothing Then
						_Num_Toc_J = TearOff.Num_Toc
					End If
					Return _Num_Toc_J
				End Get
			End Property

			Public ReadOnly Property Descricao_Toc() As JoinCondition 
				Get
					If _Descricao_Toc_J is Nothing Then
						_Descricao_Toc_J = TearOff.Descricao_Toc
					End If
					Return _Descricao_Toc_J
				End Get
			End Property

			Public ReadOnly Property DataCad_Toc() As JoinCondition 
				Get
					If _DataCad_Toc_J is Nothing Then
						_DataCad_Toc_J = TearOff.DataCad_Toc
					End If
					Return _DataCad_Toc_J
				End Get
			End Property

			Public ReadOnly Property UsrCad_Toc() As JoinCondition 
				Get
					If _UsrCad_Toc_J is Nothing Then
						_UsrCad_Toc_J = TearOff.UsrCad_Toc
					End If
					Return _UsrCad_Toc_J
				End Get
			End Property

			Public ReadOnly Property Anexos_Toc() As JoinCondition 
				Get
					If _Anexos_Toc_J is Nothing Then
						_Anexos_Toc_J = TearOff.Anexos_Toc
					End If
					Return _Anexos_Toc_J
				End Get
			End Property

			Public ReadOnly Property Movimentacao_Toc() As JoinCondition 
				Get
					If _Movimentacao_Toc_J is Nothing Then
						_Movimentacao_Toc_J = TearOff.Movimentacao_Toc
					End If
					Return _Movimentacao_Toc_J
				End Get
			End Property

			Public ReadOnly Property Fixo_Toc() As JoinCondition 
				Get
					If _Fixo_Toc_J is Nothing Then
						_Fixo_Toc_J = TearOff.Fixo_Toc
					End If
					Return _Fixo_Toc_J
				End Get
			End Property

			Private _Num_Toc_J As JoinCondition = Nothing
			Private _Descricao_Toc_J As JoinCondition = Nothing
			Private _DataCad_Toc_J As JoinCondition = Nothing
			Private _UsrCad_Toc_J As JoinCondition = Nothing
			Private _Anexos_Toc_J As JoinCondition = Nothing
			Private _Movimentacao_Toc_J As JoinCondition = Nothing
			Private _Fixo_Toc_J As JoinCondition = Nothing

			Private _tearOff As TearOffJoinParameter = Nothing

        Public Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub
        ''' <summary>
        ''' The shared join that all conditions and result columns of this wrapper are stored on.
        ''' </summary>
        Private _joinparameter As JoinParameter
    End Class 

#End Region

#Region "Validacao"
    ''' <summary>
    ''' Runs the required-field check, and any exception reaches the caller as thrown.
    ''' </summary>
    Private Sub ValidaDados(ByVal objTipoOcorrenciaInfo As TipoOcorrenciaInfo)
        Try
            ValidaDadosNotNull(objTipoOcorrenciaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Private Sub ValidaDELETE(ByVal Num_Toc As Byte)
    End Sub
    ''' <summary>
    ''' Collects the names of every missing required field before throwing, so one exception reports
    ''' them all. With Descricao_Toc and UsrCad_Toc both Nothing, the list is
    ''' Descricao_Toc,UsrCad_Toc, with a trailing comma.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objTipoOcorrenciaInfo As TipoOcorrenciaInfo)
        Dim Descricao As String = ""
        Try

            If objTipoOcorrenciaInfo.Descricao_Toc Is Nothing Then Descricao &= "Descricao_Toc,"
            ' DataCad_Toc is a DateTime and cannot be Nothing, so it counts as missing when it
            ' equals the value CDate returns for the midnight text.
            If objTipoOcorrenciaInfo.DataCad_Toc = CDate("#12:00:00 AM#") Then Descricao &= "DataCad_Toc,"
            If objTipoOcorrenciaInfo.UsrCad_Toc Is Nothing Then Descricao &= "UsrCad_Toc,"

            ' Only the three fields above are checked, so Anexos_Toc, Movimentacao_Toc and
            ' Fixo_Toc may be null.
            If Descricao <> "" Then Throw New ExceptionValoresInvalidos("", Descricao)

        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "AddNew, Insert, Alter, Delete e Getdata"
    ''' <summary>
    ''' Validates first, so invalid data leaves the row set untouched. When rows are loaded and
    ''' FindByPrimaryKey leaves the view not at EOF, the values overwrite the found row; otherwise a
    ''' new row is added. For example, with Num_Toc 3 already loaded, AddNew with Num_Toc 3 edits
    ''' that row instead of adding a second one.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objTipoOcorrenciaInfo As TipoOcorrenciaInfo)
        Try
            ValidaDados(objTipoOcorrenciaInfo)
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objTipoOcorrenciaInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Num_Toc is written in both cases; for an edited row it writes back the same key that
            ' was found.
            Me.Num_Toc = objTipoOcorrenciaInfo.Num_Toc
            Me.Descricao_Toc = objTipoOcorrenciaInfo.Descricao_Toc
            Me.DataCad_Toc = objTipoOcorrenciaInfo.DataCad_Toc
            Me.UsrCad_Toc = objTipoOcorrenciaInfo.UsrCad_Toc
            ' The three optional columns are set to null when the info object marks them null, so
            ' a null stays null instead of becoming 0 or False.
            If objTipoOcorrenciaInfo.IsColumnNull(objTipoOcorrenciaInfo.ColumnNames.Anexos_Toc) Then
                Me.SetColumnNull(objTipoOcorrenciaInfo.ColumnNames.Anexos_Toc)
            Else
                Me.Anexos_Toc = objTipoOcorrenciaInfo.Anexos_Toc
            End If
            If objTipoOcorrenciaInfo.IsColumnNull(objTipoOcorrenciaInfo.ColumnNames.Movimentacao_Toc) Then
                Me.SetColumnNull(objTipoOcorrenciaInfo.ColumnNames.Movimentacao_Toc)
            Else
                Me.Movimentacao_Toc = objTipoOcorrenciaInfo.Movimentacao_Toc
            End If
            If objTipoOcorrenciaInfo.IsColumnNull(objTipoOcorrenciaInfo.ColumnNames.Fixo_Toc) Then
                Me.SetColumnNull(objTipoOcorrenciaInfo.ColumnNames.Fixo_Toc)
            Else
                Me.Fixo_Toc = objTipoOcorrenciaInfo.Fixo_Toc
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before the base Insert, so a missing required field throws
    ''' ExceptionValoresInvalidos before the base Insert is called.
    ''' </summary>
    Public Sub Insert(ByVal objTipoOcorrenciaInfo As TipoOcorrenciaInfo)
        Try
            ValidaDados(objTipoOcorrenciaInfo)
            MyBase.Insert(objTipoOcorrenciaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same order as Insert: the required-field check comes before the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objTipoOcorrenciaInfo As TipoOcorrenciaInfo)
        Try
            ValidaDados(objTipoOcorrenciaInfo)
            MyBase.Alter(objTipoOcorrenciaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Wraps the key in an info object so that both overloads share one delete path.
    ''' </summary>
    Public Sub Delete(ByVal Num_Toc As Byte)
        Try
            ValidaDELETE(Num_Toc)
            Dim objTipoOcorrenciaInfo As New TipoOcorrenciaInfo
            objTipoOcorrenciaInfo.Num_Toc = Num_Toc
            Me.Delete(objTipoOcorrenciaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' After the base delete, the matching row is also removed from the loaded set, so the local
    ''' rows agree with the table. The current position and filter are saved first and restored
    ''' afterwards, because FindByPrimaryKey moves the view.
    ''' </summary>
    Public Sub Delete(ByVal objTipoOcorrenciaInfo As TipoOcorrenciaInfo)
        Dim objTemp As New TipoOcorrencia
        Try
            ValidaDELETE(objTipoOcorrenciaInfo.Num_Toc)

            MyBase.Delete(objTipoOcorrenciaInfo)
            ' With nothing loaded there is no local row to remove, so the method stops after the
            ' base delete.
            If Me.RowCount = 0 Then
                Return
            End If

            Me.ArmazenarPosicaoEFiltro()

            Dim objTemporario As New TipoOcorrenciaInfo
            objTemporario.Num_Toc = objTipoOcorrenciaInfo.Num_Toc
            Me.FindByPrimaryKey(objTemporario)

            ' EOF here means the key was not among the loaded rows, so nothing local is removed.
            If Not Me.DefaultView.EOF Then
                Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                Me.AcceptChanges(AffectEnum.adAffectCurrent)
            End If
            Me.RestaurarPosicaoFiltro()

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Copies the current row into a new info object. When the view is at BOF or EOF, so that
    ''' there is no current row, the object is returned with its default values.
    ''' </summary>
    Public Function GetInfoData() As TipoOcorrenciaInfo
        Dim objTipoOcorrenciaInfo As New TipoOcorrenciaInfo
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objTipoOcorrenciaInfo.Num_Toc = Me.Num_Toc
            objTipoOcorrenciaInfo.Descricao_Toc = Me.Descricao_Toc
            objTipoOcorrenciaInfo.DataCad_Toc = Me.DataCad_Toc
            objTipoOcorrenciaInfo.UsrCad_Toc = Me.UsrCad_Toc
            ' Optional columns that are null are skipped, which leaves the info object's defaults
            ' in place.
            If Not Me.IsColumnNull("Anexos_Toc") Then
                objTipoOcorrenciaInfo.Anexos_Toc = Me.Anexos_Toc
            End If
            If Not Me.IsColumnNull("Movimentacao_Toc") Then
                objTipoOcorrenciaInfo.Movimentacao_Toc = Me.Movimentacao_Toc
            End If
            If Not Me.IsColumnNull("Fixo_Toc") Then
                objTipoOcorrenciaInfo.Fixo_Toc = Me.Fixo_Toc
            End If
        End If
        Return objTipoOcorrenciaInfo
    End Function
#End Region

#Region " Parameters Methods "
	''' <summary>
	''' Each property builds its parameter on every read with the name, SQL type and size used by
	''' all commands and conditions in this class. The names match ColumnNames with an @ prefix,
	''' which GetInsertCommand and AddJoinCondition strip.
	''' </summary>
	<ComVisible(False)> _
    Public class Parameters		
	
		Public Shared ReadOnly Property Num_Toc() As Parameter
			Get
				' TinyInt matches the Byte property, so key values range from 0 to 255.
				Return UAUADODBUtil.CriaADODBAParameter("@Num_Toc", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Descricao_Toc() As Parameter
			Get
				' Sized 50 for the description text, while UsrCad_Toc uses 8.
				Return UAUADODBUtil.CriaADODBAParameter("@Descricao_Toc", SqlDbType.VarChar, 50)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataCad_Toc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_Toc", SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property UsrCad_Toc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_Toc", SqlDbType.VarChar, 8)
			End Get
		End Property
		
		Public Shared ReadOnly Property Anexos_Toc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_Toc", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Movimentacao_Toc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Movimentacao_Toc", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Fixo_Toc() As Parameter
			Get
				' Bit maps to the Boolean Fixo_Toc property.
				Return UAUADODBUtil.CriaADODBAParameter("@Fixo_Toc", SqlDbType.Bit, 0)
			End Get
		End Property
	
	End Class
#End Region	

#Region "Columns Enum"
#Region "Columns Enum COM"
''' <summary>
''' COM-visible copy of the ColumnNames constants, returned by ColumnNamesCOM; each property returns
''' the same text as the matching constant.
''' </summary>
<ComClass()> Public Class TipoOcorrenciaColumnNames

    Public ReadOnly Property Num_Toc() As String
        Get
            Return "Num_Toc"
        End Get
    End Property

    Public ReadOnly Property Descricao_Toc() As String
        Get
            Return "Descricao_Toc"
        End Get
    End Property

    Public ReadOnly Property DataCad_Toc() As String
        Get
            Return "DataCad_Toc"
        End Get
    End Property

    Public ReadOnly Property UsrCad_Toc() As String
        Get
            Return "UsrCad_Toc"
        End Get
    End Property

    Public ReadOnly Property Anexos_Toc() As String
        Get
            Return "Anexos_Toc"
        End Get
    End Property

    Public ReadOnly Property Movimentacao_Toc() As String
        Get
            Return "Movimentacao_Toc"
        End Get
    End Property

    Public ReadOnly Property Fixo_Toc() As String
        Get
            Return "Fixo_Toc"
        End Get
    End Property

End Class
#End Region	

	''' <summary>
	''' Constants that the builders and the s_ properties use to name columns; they must match the
	''' Parameters names without the @.
	''' </summary>
	<ComVisible(False)> _
    Public class ColumnNames
	
		Public Const Num_Toc As String = "Num_Toc" 
		Public Const Descricao_Toc As String = "Descricao_Toc" 
		Public Const DataCad_Toc As String = "DataCad_Toc" 
		Public Const UsrCad_Toc As String = "UsrCad_Toc" 
		Public Const Anexos_Toc As String = "Anexos_Toc" 
		Public Const Movimentacao_Toc As String = "Movimentacao_Toc" 
		Public Const Fixo_Toc As String = "Fixo_Toc"
	End Class
#End Region	

#Region "Properties Methods"

	''' <summary>
	''' Each typed property reads and writes through GetField, passing its MyFields slot together
	''' with the column name.
	''' </summary>
	Public Overridable Property Num_Toc As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField( fields.Num_Toc, "Num_Toc"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField( fields.Num_Toc, "Num_Toc"), Value)
		End Set
	End Property 


	Public Overridable Property Descricao_Toc As String
		Get
			Return MyBase.GetString(MyBase.GetField( fields.Descricao_Toc, "Descricao_Toc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField( fields.Descricao_Toc, "Descricao_Toc"), Value)
		End Set
	End Property 


	Public Overridable Property DataCad_Toc As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField( fields.DataCad_Toc, "DataCad_Toc"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField( fields.DataCad_Toc, "DataCad_Toc"), Value)
		End Set
	End Property 


	Public Overridable Property UsrCad_Toc As String
		Get
			Return MyBase.GetString(MyBase.GetField( fields.UsrCad_Toc, "UsrCad_Toc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField( fields.UsrCad_Toc, "UsrCad_Toc"), Value)
		End Set
	End Property 


	Public Overridable Property Anexos_Toc As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField( fields.Anexos_Toc, "Anexos_Toc"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField( fields.Anexos_Toc, "Anexos_Toc"), Value)
		End Set
	End Property 


	Public Overridable Property Movimentacao_Toc As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField( fields.Movimentacao_Toc, "Movimentacao_Toc"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField( fields.Movimentacao_Toc, "Movimentacao_Toc"), Value)
		End Set
	End Property 


	Public Overridable Property Fixo_Toc As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField( fields.Fixo_Toc, "Fixo_Toc"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField( fields.Fixo_Toc, "Fixo_Toc"), Value)
		End Set
	End Property 


	''' <summary>
	''' The s_ properties map an empty string to a database null in both directions. Reading a null
	''' column returns an empty string, and assigning an empty string sets the column null; any
	''' other text is converted by the base SetXAsString helper and stored through the typed
	''' property.
	''' </summary>
	Public Overridable Property s_Num_Toc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Num_Toc) then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField( fields.Num_Toc, "Num_Toc"))
			End If
		End Get
		Set(ByVal Value As String)
			' Only an exactly empty string means null, so text made of spaces goes on to the
			' conversion.
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Num_Toc)
			Else
				Me.Num_Toc = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property 


	Public Overridable Property s_Descricao_Toc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Descricao_Toc) then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField( fields.Descricao_Toc, "Descricao_Toc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Descricao_Toc)
			Else
				Me.Descricao_Toc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property 


	Public Overridable Property s_DataCad_Toc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataCad_Toc) then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField( fields.DataCad_Toc, "DataCad_Toc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataCad_Toc)
			Else
				Me.DataCad_Toc = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property 


	Public Overridable Property s_UsrCad_Toc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.UsrCad_Toc) then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField( fields.UsrCad_Toc, "UsrCad_Toc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.UsrCad_Toc)
			Else
				Me.UsrCad_Toc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property 


	Public Overridable Property s_Anexos_Toc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Anexos_Toc) then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField( fields.Anexos_Toc, "Anexos_Toc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Anexos_Toc)
			Else
				Me.Anexos_Toc = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property 


	Public Overridable Property s_Movimentacao_Toc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Movimentacao_Toc) then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField( fields.Movimentacao_Toc, "Movimentacao_Toc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Movimentacao_Toc)
			Else
				Me.Movimentacao_Toc = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property 


	Public Overridable Property s_Fixo_Toc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Fixo_Toc) then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField( fields.Fixo_Toc, "Fixo_Toc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Fixo_Toc)
			Else
				Me.Fixo_Toc = MyBase.SetBooleanAsString(Value)
			End If
		End Set
	End Property 

#End Region	

	''' <summary>
	''' Holds one Field per column for GetField, and every slot starts as Nothing in a new instance.
	''' </summary>
	Private Class MyFields
		Public Property Num_Toc As UAUADODB.Field
		Public Property Descricao_Toc As UAUADODB.Field
		Public Property DataCad_Toc As UAUADODB.Field
		Public Property UsrCad_Toc As UAUADODB.Field
		Public Property Anexos_Toc As UAUADODB.Field
		Public Property Movimentacao_Toc As UAUADODB.Field
		Public Property Fixo_Toc As UAUADODB.Field
	End Class
End Class
