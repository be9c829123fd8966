' Maps the GrupoPatrimonio table onto an SqlClientEntity, so callers can load, read, edit and save
' its four columns through typed properties. Load methods build SQL text from QuerySource and pass
' it to LoadFromSql, and the command builders bind the four Parameters objects in a fixed order
' for insert, update and delete. The nested Where, Aggregate and Joins helpers register conditions
' with the entity's Query object the first time a column property is read, and their reset methods
' drop them again. The Info-based methods (AddNew, Insert, Alter, Delete) validate a
' GrupoPatrimonioInfo first and then work on the base class or the loaded rows.
Imports System.Text
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' This class is the Base class for GrupoPatrimonio that corresponds to the GrupoPatrimonio table.
''' 
''' </summary>
Public MustInherit Class _GrupoPatrimonio
	Inherits SqlClientEntity

	''' <summary>
	''' Sets the table name that every SQL string in this class and every Where registration uses,
	''' so it must be set before any load, query or command is built.
	''' </summary>
	Public Sub New() 
		Me.QuerySource = "GrupoPatrimonio"
	End Sub

	''' <summary>
	''' Adds a blank row through the base class without validation, unlike the Info overload further
	''' down.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	
	''' <summary>
	''' Loads every row of the table, and returns whatever LoadFromSql reports.
	''' </summary>
	Public Function LoadAll() As Boolean
	
		' No parameters are needed, so LoadFromSql receives Nothing as the parameter dictionary.
		Dim parametros As ListDictionary = Nothing
		
    	
		Return MyBase.LoadFromSql("SELECT * FROM " + me.QuerySource, parametros, UAUADODB.CommandTypeEnum.adCmdText)
		
	
	End Function

	''' <summary>
	''' Loads a single row of via its primary key
	''' </summary>
	''' <returns>Returns true on successful completion, false if no row found</returns>
	Public Overridable Function LoadByPrimaryKey(ByVal Codigo_GrPat As Integer) As Boolean
	
	   ' The dictionary pairs the ADO parameter with the key value, so LoadFromSql can bind it.
	   Dim parametros As ListDictionary = New ListDictionary
       ' sqlWhere is still empty when the SELECT text is built, so that text ends in "WHERE " and
       ' the key condition is appended after GetWherePrimaryKey fills sqlWhere.
       Dim sqlWhere as string = ""

		parametros.Add(Parameters.Codigo_GrPat, Codigo_GrPat)

		' Whatever text CriaDeclaracaoParametros builds from the dictionary comes first, ahead of
		' the SELECT.
		Dim sqlExecute as string = UAUADODBUtil.CriaDeclaracaoParametros(parametros)

		sqlExecute = sqlExecute & "SELECT * FROM [" & me.QuerySource & "] WHERE " & sqlWhere
		
		sqlWhere = MyBase.GetWherePrimaryKey
		
		' Example: for table GrupoPatrimonio the text becomes the declaration, then "SELECT * FROM
		' [GrupoPatrimonio] WHERE ", then the base-class key condition.
		sqlExecute = sqlExecute & sqlWhere
		
		Return MyBase.LoadFromSql(sqlExecute, parametros, UAUADODB.CommandTypeEnum.adCmdText)

	
	End Function

	#Region "Parameters"
	''' <summary>
	''' Each property calls the parameter factory on every read, so nothing is cached here; the
	''' name, type and size given (for example VarChar 80 for Descricao_GrPat) define how the value
	''' is bound.
	''' </summary>
	<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
	Public Class Parameters

		Public Shared ReadOnly Property Codigo_GrPat As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Codigo_GrPat", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Descricao_GrPat As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Descricao_GrPat", SqlDbType.VarChar, 80)
			End Get
		End Property

		Public Shared ReadOnly Property DataAlt_GrPat As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_GrPat", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrAlt_GrPat As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_GrPat", SqlDbType.VarChar, 8)
			End Get
		End Property

	End Class
	#End Region

	#Region "Column Names COM"
	
	''' <summary>
	''' Created on first request and then reused, so each entity hands out a single column-name
	''' object.
	''' </summary>
	Private uk As GrupoPatrimonioColumnNames
	Public Function ColumnNamesCOM() As GrupoPatrimonioColumnNames
		
		If uk is Nothing Then
			uk =New GrupoPatrimonioColumnNames
		End If

		return uk
	End Function
	''' <summary>
	''' Exposes the ColumnNames constants as instance properties because the class is marked as a
	''' COM class, where shared constants are not reachable.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> _
	Public Class GrupoPatrimonioColumnNames
	
		Public ReadOnly Property Codigo_GrPat As String
			Get
				Return ColumnNames.Codigo_GrPat
			End Get
		End Property
		Public ReadOnly Property Descricao_GrPat As String
			Get
				Return ColumnNames.Descricao_GrPat
			End Get
		End Property
		Public ReadOnly Property DataAlt_GrPat As String
			Get
				Return ColumnNames.DataAlt_GrPat
			End Get
		End Property
		Public ReadOnly Property UsrAlt_GrPat As String
			Get
				Return ColumnNames.UsrAlt_GrPat
			End Get
		End Property

	End Class
   #End Region
	
	
	#Region "ColumnNames Const"
	
    ''' <summary>
    ''' Column names used as dictionary keys and in SQL; they must match the table's columns and the
    ''' parameter names without "@".
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
	Public class ColumnNames
		
        Public Const Codigo_GrPat As String = "Codigo_GrPat"
        Public Const Descricao_GrPat As String = "Descricao_GrPat"
        Public Const DataAlt_GrPat As String = "DataAlt_GrPat"
        Public Const UsrAlt_GrPat As String = "UsrAlt_GrPat"

	End class
	#End Region	
	
	#Region "MyFields"
	
	''' <summary>
	''' Holds one ADO Field reference per column; each typed property passes its entry to GetField
	''' together with the column name.
	''' </summary>
	Private class MyFields
	
		Public Sub New()
		End Sub
	
		
        Private _Codigo_GrPat As UAUADODB.Field
        Public Property Codigo_GrPat() As UAUADODB.Field
                Get
                    Return _Codigo_GrPat
                End Get

                Set(ByVal Value As UAUADODB.Field)
                    _Codigo_GrPat = Value
                End Set
        End Property
		
        Private _Descricao_GrPat As UAUADODB.Field
        Public Property Descricao_GrPat() As UAUADODB.Field
                Get
                    Return _Descricao_GrPat
                End Get

                Set(ByVal Value As UAUADODB.Field)
                    _Descricao_GrPat = Value
                End Set
        End Property
		
        Private _DataAlt_GrPat As UAUADODB.Field
        Public Property DataAlt_GrPat() As UAUADODB.Field
                Get
                    Return _DataAlt_GrPat
                End Get

                Set(ByVal Value As UAUADODB.Field)
                    _DataAlt_GrPat = Value
                End Set
        End Property
		
        Private _UsrAlt_GrPat As UAUADODB.Field
        Public Property UsrAlt_GrPat() As UAUADODB.Field
                Get
                    Return _UsrAlt_GrPat
                End Get

                Set(ByVal Value As UAUADODB.Field)
                    _UsrAlt_GrPat = Value
                End Set
        End Property
		
	End Class
	
	Private fields As New MyFields
	
	#End Region	
	
	
	#Region "Where Clause"
	''' <summary>
	''' Builds WHERE conditions for the owning entity; the column properties here add a condition
	''' only on first read, while the TearOff properties add a new one on every read.
	''' </summary>
	<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' The entity supplies both the Query object conditions are added to and the QuerySource
        ''' they are tied to.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' Created on first use and then reused for this clause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If
		
				Return _tearOff
			End Get
		End Property

		#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Each read creates a fresh equality condition and registers it, so reading a TearOff
			''' property twice adds two conditions to the query.
			''' </summary>
			Public ReadOnly Property Codigo_GrPat() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Codigo_GrPat, Parameters.Codigo_GrPat, WhereParameter.Operand.Equal)
					' Registering under QuerySource ties the condition to this table.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descricao_GrPat() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_GrPat, Parameters.Descricao_GrPat, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_GrPat() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_GrPat, Parameters.DataAlt_GrPat, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_GrPat() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_GrPat, Parameters.UsrAlt_GrPat, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' Reads the TearOff once and keeps the result, so repeated reads of Where.Codigo_GrPat
		''' change the same condition rather than adding another.
		''' </summary>
		Public ReadOnly Property Codigo_GrPat() As WhereParameter 
			Get
				If _Codigo_GrPat_W Is Nothing Then
					_Codigo_GrPat_W = TearOff.Codigo_GrPat
				End If
				Return _Codigo_GrPat_W
			End Get
		End Property

		Public ReadOnly Property Descricao_GrPat() As WhereParameter 
			Get
				If _Descricao_GrPat_W Is Nothing Then
					_Descricao_GrPat_W = TearOff.Descricao_GrPat
				End If
				Return _Descricao_GrPat_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_GrPat() As WhereParameter 
			Get
				If _DataAlt_GrPat_W Is Nothing Then
					_DataAlt_GrPat_W = TearOff.DataAlt_GrPat
				End If
				Return _DataAlt_GrPat_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_GrPat() As WhereParameter 
			Get
				If _UsrAlt_GrPat_W Is Nothing Then
					_UsrAlt_GrPat_W = TearOff.UsrAlt_GrPat
				End If
				Return _UsrAlt_GrPat_W
			End Get
		End Property

        ''' <summary>
        ''' Clears the four cached conditions and then flushes the query's WHERE list.
        ''' </summary>
        Public Sub WhereClauseReset()

			_Codigo_GrPat_W = Nothing
			_Descricao_GrPat_W = Nothing
			_DataAlt_GrPat_W = Nothing
			_UsrAlt_GrPat_W = Nothing
				' Without clearing the cached fields first, a later read would return a condition
				' the flushed query no longer holds.
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' Cache slots filled by the column properties above and emptied only by WhereClauseReset.
		''' </summary>
		Private _Codigo_GrPat_W As WhereParameter = Nothing
		Private _Descricao_GrPat_W As WhereParameter = Nothing
		Private _DataAlt_GrPat_W As WhereParameter = Nothing
		Private _UsrAlt_GrPat_W As WhereParameter = Nothing
				
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' One WhereClause per entity, created on first access.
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
	''' Same pattern as WhereClause but for aggregate columns: TearOff reads always add a parameter,
	''' column reads add one only once.
	''' </summary>
	<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If
		
				Return _tearOff
			End Get
		End Property

		#Region "AggregateParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property Codigo_GrPat() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Codigo_GrPat, Parameters.Codigo_GrPat)
					' Aggregate parameters are added without QuerySource, unlike WHERE conditions.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descricao_GrPat() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_GrPat, Parameters.Descricao_GrPat)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_GrPat() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_GrPat, Parameters.DataAlt_GrPat)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_GrPat() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_GrPat, Parameters.UsrAlt_GrPat)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Cached after the first read, so one aggregate per column unless AggregateClauseReset
		''' runs.
		''' </summary>
		Public ReadOnly Property Codigo_GrPat() As AggregateParameter 
			Get
				If _Codigo_GrPat_W Is Nothing Then
					_Codigo_GrPat_W = TearOff.Codigo_GrPat
				End If
				Return _Codigo_GrPat_W
			End Get
		End Property

		Public ReadOnly Property Descricao_GrPat() As AggregateParameter 
			Get
				If _Descricao_GrPat_W Is Nothing Then
					_Descricao_GrPat_W = TearOff.Descricao_GrPat
				End If
				Return _Descricao_GrPat_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_GrPat() As AggregateParameter 
			Get
				If _DataAlt_GrPat_W Is Nothing Then
					_DataAlt_GrPat_W = TearOff.DataAlt_GrPat
				End If
				Return _DataAlt_GrPat_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_GrPat() As AggregateParameter 
			Get
				If _UsrAlt_GrPat_W Is Nothing Then
					_UsrAlt_GrPat_W = TearOff.UsrAlt_GrPat
				End If
				Return _UsrAlt_GrPat_W
			End Get
		End Property

        ''' <summary>
        ''' Clears the cached aggregates and flushes them from the query, so the next column read
        ''' registers a new one.
        ''' </summary>
        Public Sub AggregateClauseReset()

		_Codigo_GrPat_W = Nothing
		_Descricao_GrPat_W = Nothing
		_DataAlt_GrPat_W = Nothing
		_UsrAlt_GrPat_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _Codigo_GrPat_W As AggregateParameter = Nothing
		Private _Descricao_GrPat_W As AggregateParameter = Nothing
		Private _DataAlt_GrPat_W As AggregateParameter = Nothing
		Private _UsrAlt_GrPat_W As AggregateParameter = Nothing
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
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
	''' Builds a parameterised INSERT over all four columns, with one "?" placeholder per bound
	''' parameter.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
	
        ' A new ADO command object for each call, so each one has its own parameter list.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim sqlFields As StringBuilder = New StringBuilder()
        Dim sqlValues As StringBuilder = New StringBuilder()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        
		' The column list and the placeholders both follow this parameter order, so the "?" marks
		' bind by position.
		CreateParameters(cmd) 
            
		For Each p as UAUADODB.Parameter in cmd.Parameters

			sqlFields.Append("[")
			' The column name is the parameter name with "@" removed, so parameter names must
			' match column names.
			sqlFields.Append(p.Name.Replace("@",""))
			sqlFields.Append("],")

			sqlValues.Append("?,")
        
		Next			
        
        ' Length - 1 trims the trailing comma; example: "[Codigo_GrPat],...,[UsrAlt_GrPat]" with
        ' "?,?,?,?". CreateParameters always appends four, so the builders are never empty here.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sqlFields.ToString(0, sqlFields.Length - 1), sqlValues.ToString(0, sqlValues.Length - 1))

        Return cmd
    End Function

	''' <summary>
	''' Binds all four columns and lets the base class's GetSQLUpdate write the UPDATE text from
	''' that parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        
        
        CreateParameters(cmd)
        
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

	''' <summary>
	''' Binds only the key parameter, matching the single column GetPrimaryKeyFields returns.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim sqlBuilder As StringBuilder = New StringBuilder()
		
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(_GrupoPatrimonio.Parameters.Codigo_GrPat)
        ' The declaration text from CriaDeclaracaoParametros is placed first, and the DELETE is
        ' appended to it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        

        ' The condition comes from GetWherePrimaryKey, the same source LoadByPrimaryKey uses.
        cmd.CommandText = cmd.CommandText +  "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey
        
        Return cmd
    End Function

	''' <summary>
	''' The order set here fixes the column order of INSERT and the parameter order given to
	''' GetSQLUpdate.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		
			cmd.Parameters.Append(Parameters.Codigo_GrPat)
		
			cmd.Parameters.Append(Parameters.Descricao_GrPat)
		
			cmd.Parameters.Append(Parameters.DataAlt_GrPat)
		
			cmd.Parameters.Append(Parameters.UsrAlt_GrPat)
		
    End Sub


	''' <summary>
	''' The table has a single key column, Codigo_GrPat.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"Codigo_GrPat"}
	End Function

	#Region "Query Based Load/Delete/Count"
	
    ''' <summary>
    ''' Moves the recordset cursor to a zero-based row, clamping out-of-range values as the comment
    ''' below shows.
    ''' </summary>
    Public Sub Item( ByVal Index As Integer )

        ' An index at or beyond RowCount moves RowCount - 1 times from the first row, and zero
        ' or a negative index stays on the first row. Example: with 3 rows, Item(1) rewinds and
        ' moves once, to the second row.
        If Index >= RowCount Then
            Rewind
            For i As Integer = 0 To RowCount - 2
                MoveNext
            Next
        ElseIf Index <= 0 Then
            Rewind
        Else
            Rewind
            For i As Integer = 0 To Index - 1
                MoveNext
            Next
        End If
    End Sub


	
	#End Region

	#Region "Joins"

	''' <summary>
	''' Created on first access to Joins and handed to the query at that moment.
	''' </summary>
	Private _joins As JoinsProxy = Nothing

	Public ReadOnly Property Joins() As JoinsProxy
		Get

			If _joins Is Nothing Then
				_joins = new JoinsProxy()
				' Registration happens only once, on creation; later reads return the same proxy.
				MyBase.Query.SetJoins(_joins)			
			End If

			Return _joins
		End Get
	End Property
	
	''' <summary>
	''' Wraps one JoinParameter, giving typed access to this table's columns as join conditions.
	''' </summary>
	<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
	Public class JoinClause
		Public Sub New(ByVal JParameter as JoinParameter)
			Me._joinparameter = JParameter
		End Sub
	
		''' <summary>
		''' Created once per JoinClause instance.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If
		
				Return _tearOff
			End Get
		End Property

		#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffJoinParameter

			Public Sub New(ByVal clause as JoinParameter)
				Me._clause = clause
			End Sub
		
		
			''' <summary>
			''' Join conditions are keyed by column name: an existing one is returned, otherwise a
			''' new equality condition tagged with "GrupoPatrimonio" is created and added, so no
			''' column is added twice.
			''' </summary>
			Public ReadOnly Property Codigo_GrPat() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Codigo_GrPat) Then
						where = new JoinCondition(ColumnNames.Codigo_GrPat, Parameters.Codigo_GrPat, "", WhereParameter.Operand.Equal, false, Nothing, "GrupoPatrimonio")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions(ColumnNames.Codigo_GrPat)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Descricao_GrPat() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Descricao_GrPat) Then
						where = new JoinCondition(ColumnNames.Descricao_GrPat, Parameters.Descricao_GrPat, "", WhereParameter.Operand.Equal, false, Nothing, "GrupoPatrimonio")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions(ColumnNames.Descricao_GrPat)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_GrPat() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_GrPat) Then
						where = new JoinCondition(ColumnNames.DataAlt_GrPat, Parameters.DataAlt_GrPat, "", WhereParameter.Operand.Equal, false, Nothing, "GrupoPatrimonio")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions(ColumnNames.DataAlt_GrPat)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_GrPat() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_GrPat) Then
						where = new JoinCondition(ColumnNames.UsrAlt_GrPat, Parameters.UsrAlt_GrPat, "", WhereParameter.Operand.Equal, false, Nothing, "GrupoPatrimonio")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions(ColumnNames.UsrAlt_GrPat)
					End If

					Return where
				End Get
			End Property


			Private _clause as JoinParameter
		End Class
		#End Region	

		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		
		''' <summary>
		''' Clears both the JoinParameter's conditions and this wrapper's cached ones, so later
		''' reads create fresh conditions.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Codigo_GrPat_J = Nothing
			Me._Descricao_GrPat_J = Nothing
			Me._DataAlt_GrPat_J = Nothing
			Me._UsrAlt_GrPat_J = Nothing
		End Sub		
		
		''' <summary>
		''' Adds or reuses a join condition whose left side is a column named by ColumnParameter,
		''' qualified by another join's alias when FromJoinClause is given.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim where As JoinCondition

            Dim myFromColumnName As String
            ' Without a source clause the bare column name is used; example: "@Codigo_GrPat" gives
            ' "Codigo_GrPat".
            If FromJoinClause Is Nothing Then
                myFromColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause whose alias is "G", the same parameter gives
                ' "[G].[Codigo_GrPat]".
                myFromColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' The built name is the dictionary key, so asking again for the same alias and column
            ' returns the existing condition with its original operand.
            If Me._joinparameter.JoinConditions.ContainsKey(myFromColumnName) Then
                where = Me._joinparameter.JoinConditions(myFromColumnName)
            Else
                where = New JoinCondition(myFromColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(where)
            End If

            Return where
        End Function
		
		''' <summary>
		''' Caches the tear-off result in this wrapper; JoinsProxy makes a new wrapper on each
		''' lookup, and the key check in the tear-off is what keeps one condition per column across
		''' wrappers.
		''' </summary>
		Public ReadOnly Property Codigo_GrPat() As JoinCondition 
			Get
				If _Codigo_GrPat_J Is Nothing Then
					_Codigo_GrPat_J = TearOff.Codigo_GrPat
				End If
				Return _Codigo_GrPat_J
			End Get
		End Property

		Public ReadOnly Property Descricao_GrPat() As JoinCondition 
			Get
				If _Descricao_GrPat_J Is Nothing Then
					_Descricao_GrPat_J = TearOff.Descricao_GrPat
				End If
				Return _Descricao_GrPat_J
			End Get
		End Property

		Public ReadOnly Property DataAlt_GrPat() As JoinCondition 
			Get
				If _DataAlt_GrPat_J Is Nothing Then
					_DataAlt_GrPat_J = TearOff.DataAlt_GrPat
				End If
				Return _DataAlt_GrPat_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_GrPat() As JoinCondition 
			Get
				If _UsrAlt_GrPat_J Is Nothing Then
					_UsrAlt_GrPat_J = TearOff.UsrAlt_GrPat
				End If
				Return _UsrAlt_GrPat_J
			End Get
		End Property

	
		Private _Codigo_GrPat_J As JoinCondition = Nothing
		Private _Descricao_GrPat_J As JoinCondition = Nothing
		Private _DataAlt_GrPat_J As JoinCondition = Nothing
		Private _UsrAlt_GrPat_J As JoinCondition = Nothing
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter	
	End Class

	''' <summary>
	''' A list of join parameters indexed by alias, returning typed JoinClause wrappers.
	''' </summary>
	<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
	Public class JoinsProxy
		Inherits ListJoinsParameter
		
    	Default Public ReadOnly Property Joins(ByVal JoinedAlias As String) As JoinClause
        	Get
        		' An unknown alias returns Nothing, so callers must check before using the result.
        		If Me.Contains(JoinedAlias) Then
        			' A new wrapper each time, so its cached conditions last only as long as the
        			' caller holds it.
        			Return new JoinClause( DirectCast(Me, ListJoinsParameter)(JoinedAlias) )
        		End If
        		
        		Return Nothing
        	End Get
    	End Property
	End Class
	
	#End Region

	''' <summary>
	''' Validation step shared by AddNew, Insert and Alter; any exception from the check is rethrown
	''' as is.
	''' </summary>
	Private Sub ValidaDados(ByVal objGrupoPatrimonioInfo As GrupoPatrimonioInfo)
		Try
			ValidaDadosNotNull(objGrupoPatrimonioInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	Private Sub ValidaDELETE(ByVal Codigo_GrPat as Integer)
	End Sub
	
	''' <summary>
	''' Gathers every missing required field before throwing, so one exception names all of them.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objGrupoPatrimonioInfo As GrupoPatrimonioInfo)
		' Example: with no description and no user the list becomes
		' "Descricao_GrPat,UsrAlt_GrPat,", trailing comma included.
		Dim strNotNullField As String = ""
		Try
				If objGrupoPatrimonioInfo.Descricao_GrPat Is Nothing Then
					strNotNullField = strNotNullField + "Descricao_GrPat,"
				End If

				' A DataAlt_GrPat equal to the value CDate gives for this literal is counted as
				' missing; Codigo_GrPat is an Integer and is not checked.
				If objGrupoPatrimonioInfo.DataAlt_GrPat = CDate("#12:00:00 AM#") Then
					strNotNullField = strNotNullField + "DataAlt_GrPat,"
				End If

				If objGrupoPatrimonioInfo.UsrAlt_GrPat Is Nothing Then
					strNotNullField = strNotNullField + "UsrAlt_GrPat,"
				End If
	
			' An empty list means every checked field is set, and nothing is thrown.
			If Not strNotNullField = "" Then
				Throw New ExceptionValoresInvalidos("", strNotNullField)
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

    ''' <summary>
    ''' Validates, then writes the Info values to the row with the same key if one is loaded, or to
    ''' a new row otherwise.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objGrupoPatrimonioInfo as GrupoPatrimonioInfo )
		Try
			ValidaDados(objGrupoPatrimonioInfo)
			' With no rows loaded there is nothing to search, so a new row is added at once.
			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objGrupoPatrimonioInfo)
				' EOF after the key search means no loaded row has this key; otherwise the cursor
				' rests on the match, which is then overwritten.
				If DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			
			' These writes go to whichever row is current, either the found row or the new one.
			Me.Codigo_GrPat = objGrupoPatrimonioInfo.Codigo_GrPat
			Me.Descricao_GrPat = objGrupoPatrimonioInfo.Descricao_GrPat
			Me.DataAlt_GrPat = objGrupoPatrimonioInfo.DataAlt_GrPat
			Me.UsrAlt_GrPat = objGrupoPatrimonioInfo.UsrAlt_GrPat
				

		Catch ex As Exception
			Throw
		End Try
	End Sub
	''' <summary>
	''' Validates first, so invalid data never reaches the base Insert.
	''' </summary>
	Public Sub Insert(ByVal objGrupoPatrimonioInfo As GrupoPatrimonioInfo)
		Try
			ValidaDados(objGrupoPatrimonioInfo)
			MyBase.Insert(objGrupoPatrimonioInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates first, so invalid data never reaches the base Alter.
	''' </summary>
	Public Sub Alter(ByVal objGrupoPatrimonioInfo As GrupoPatrimonioInfo)
		Try
			ValidaDados(objGrupoPatrimonioInfo)
			MyBase.Alter(objGrupoPatrimonioInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an Info holding only the key and passes it to the Info overload.
	''' </summary>
	Public Sub Delete(ByVal Codigo_GrPat as Integer)
		Try
			ValidaDELETE(Codigo_GrPat)
			Dim objGrupoPatrimonioInfo As new GrupoPatrimonioInfo
			objGrupoPatrimonioInfo.Codigo_GrPat = Codigo_GrPat

			Delete(objGrupoPatrimonioInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base class, then removes the same row from the loaded rows if it is
	''' there.
	''' </summary>
	Public Sub Delete(ByVal objGrupoPatrimonioInfo As GrupoPatrimonioInfo)
		Dim objGrupoPatrimonio As New GrupoPatrimonio ( )
		Dim objGrupoPatrimonioInfoTemp as GrupoPatrimonioInfo
		Try
			ValidaDELETE(objGrupoPatrimonioInfo.Codigo_GrPat)
        	
			' The base delete runs first; if it throws, the loaded rows are left untouched.
			MyBase.Delete(objGrupoPatrimonioInfo)
            ' The local cleanup runs only when rows are loaded.
            If Me.RowCount <> 0 Then
				Me.ArmazenarPosicaoEFiltro()
				objGrupoPatrimonioInfoTemp = New GrupoPatrimonioInfo
				objGrupoPatrimonioInfoTemp.Codigo_GrPat = objGrupoPatrimonioInfo.Codigo_GrPat
				
		    	' The search uses an Info that holds only the key, so the match depends on
		    	' Codigo_GrPat alone.
		    	Me.FindByPrimaryKey(objGrupoPatrimonioInfoTemp)
        		If Me.DefaultView.EOF = False Then
					' The row is removed from the view and the change accepted at once, so it does
					' not stay as a pending change.
					Me.DefaultView.delete( UAUADODB.AffectEnum.adAffectCurrent)				
			        Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
				' Paired with ArmazenarPosicaoEFiltro above; both calls must stay around the
				' search and delete.
				Me.RestaurarPosicaoFiltro()
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	Public Function GetInfoData ( ) As GrupoPatrimonioInfo
	
		Dim objGrupoPatrimonioInfo As New GrupoPatrimonioInfo
	
		' The fields are copied unless the view is at BOF or EOF, where there is no current row.
		' Then the returned object keeps its default values.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			
			objGrupoPatrimonioInfo.Codigo_GrPat = Me.Codigo_GrPat
			objGrupoPatrimonioInfo.Descricao_GrPat = Me.Descricao_GrPat
			objGrupoPatrimonioInfo.DataAlt_GrPat = Me.DataAlt_GrPat
			objGrupoPatrimonioInfo.UsrAlt_GrPat = Me.UsrAlt_GrPat
			
		End If

		Return objGrupoPatrimonioInfo
	
	End Function	
	
    #Region "Properties"

		''' <summary>
		''' Reads and writes the current row's column through the field reference kept in MyFields.
		''' </summary>
		Public Overridable Property Codigo_GrPat() As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(Me.fields.Codigo_GrPat, "Codigo_GrPat"))
			End Get
			Set
				MyBase.SetInteger(MyBase.GetField(Me.fields.Codigo_GrPat, "Codigo_GrPat"), value)
			End Set
		End Property		
      
        ''' <summary>
        ''' String form of the key: a null column reads as an empty string, and assigning an empty
        ''' string sets the column to null.
        ''' </summary>
        Public Overridable Property s_Codigo_GrPat() As String
            Get
                If MyBase.IsColumnNull(ColumnNames.Codigo_GrPat) Then
                    Return String.Empty
                Else
                    Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Codigo_GrPat, "Codigo_GrPat"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    MyBase.SetColumnNull(ColumnNames.Codigo_GrPat)
                Else
                    ' Any other text is converted by SetIntegerAsString and stored through the
                    ' typed property.
                    Me.Codigo_GrPat = MyBase.SetIntegerAsString(value)
                End If
            End Set
        End Property
		Public Overridable Property Descricao_GrPat() As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.Descricao_GrPat, "Descricao_GrPat"))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(Me.fields.Descricao_GrPat, "Descricao_GrPat"), value)
			End Set
		End Property		
      
        ''' <summary>
        ''' Same empty-string and null mapping as s_Codigo_GrPat, for the description.
        ''' </summary>
        Public Overridable Property s_Descricao_GrPat() As String
            Get
                If MyBase.IsColumnNull(ColumnNames.Descricao_GrPat) Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Descricao_GrPat, "Descricao_GrPat"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    MyBase.SetColumnNull(ColumnNames.Descricao_GrPat)
                Else
                    Me.Descricao_GrPat = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property
		''' <summary>
		''' DataAlt_GrPat is read and written as a DateTime through its field reference.
		''' </summary>
		Public Overridable Property DataAlt_GrPat() As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAlt_GrPat, "DataAlt_GrPat"))
			End Get
			Set
				MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAlt_GrPat, "DataAlt_GrPat"), value)
			End Set
		End Property		
      
        ''' <summary>
        ''' An empty string sets the column to null; other text is converted by SetDateTimeAsString
        ''' before storing.
        ''' </summary>
        Public Overridable Property s_DataAlt_GrPat() As String
            Get
                If MyBase.IsColumnNull(ColumnNames.DataAlt_GrPat) Then
                    Return String.Empty
                Else
                    Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataAlt_GrPat, "DataAlt_GrPat"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    MyBase.SetColumnNull(ColumnNames.DataAlt_GrPat)
                Else
                    Me.DataAlt_GrPat = MyBase.SetDateTimeAsString(value)
                End If
            End Set
        End Property
		Public Overridable Property UsrAlt_GrPat() As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.UsrAlt_GrPat, "UsrAlt_GrPat"))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(Me.fields.UsrAlt_GrPat, "UsrAlt_GrPat"), value)
			End Set
		End Property		
      
        ''' <summary>
        ''' Same empty-string and null mapping, for the user column.
        ''' </summary>
        Public Overridable Property s_UsrAlt_GrPat() As String
            Get
                If MyBase.IsColumnNull(ColumnNames.UsrAlt_GrPat) Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrAlt_GrPat, "UsrAlt_GrPat"))
                End If
            End Get
            Set
                If String.Empty = value Then
                    MyBase.SetColumnNull(ColumnNames.UsrAlt_GrPat)
                Else
                    Me.UsrAlt_GrPat = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property
		
    #End Region  	

End Class
