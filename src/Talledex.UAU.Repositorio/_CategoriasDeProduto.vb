' Maps the CategoriasDeProduto table onto the SqlClientEntity base class. It loads rows with SQL
' text built here, gives typed and string-form access to four columns of the current row, and
' builds the insert, update and delete commands the base class overrides ask for. The Parameters
' class sets the ADO name, SQL type and size of every column, and the command builders, the
' primary-key load and the where, aggregate and join helpers all use it. Where, Aggregate and
' Joins are created on first read and register what they build with the base Query. The AddNew,
' Insert and Alter overloads that take an info object first require the key and description to be
' set, Delete also drops the matching in-memory row, and GetInfoData copies the current row back
' into an info object.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text
Imports UAUADODB

Imports Talledex.UAU
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Public MustInherit Class _CategoriasDeProduto
	Inherits SqlClientEntity

	#Region "Where Clause"
    Public Sub New() 

        ' QuerySource is the table name used by every statement built in this class and passed
        ' with every where parameter. LoadAll uses it without brackets and the other statements
        ' use it in brackets, so changing it changes the table for all of them.
        Me.QuerySource = "CategoriasDeProduto"
        
    End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()

	End Sub
	
	Public Function LoadAll() As Boolean
		Dim parametros As ListDictionary = Nothing

		' The statement has no placeholders, so Nothing is passed as the parameter list, and the
		' Boolean from LoadFromSql is returned unchanged.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, CommandTypeEnum.adCmdText)

	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal Codigo_cger As String) As Boolean

		Dim parametros As ListDictionary = New ListDictionary()
		Dim clausulaWhere As String = ""

		' The key value is bound under the parameter from Parameters.Codigo_cger (VarChar, 30), so
		' it is passed as a parameter value rather than written into the SQL text.
		parametros.Add(_CategoriasDeProduto.Parameters.Codigo_cger, Codigo_cger)
		
		' The text that CriaDeclaracaoParametros builds from this parameter list comes before the
		' SELECT, so the list must hold the parameter that the key condition appended below refers
		' to.
		Dim sqlAdo As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		sqlAdo = sqlAdo + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + clausulaWhere
		clausulaWhere = MyBase.GetWherePrimaryKey
		' The finished statement is the parameter text, then SELECT ... WHERE, then the
		' primary-key condition from MyBase.GetWherePrimaryKey appended here; GetPrimaryKeyFields
		' names Codigo_cger as the only key column.
		Return MyBase.LoadFromSql(sqlAdo + clausulaWhere, parametros, CommandTypeEnum.adCmdText)
	End Function
	#End Region
	
	#Region "Properties"
	#Region "Colunas de Tabela"
	''' <summary>
	''' Holds one Field per column. Each starts as Nothing and is passed with its column name to
	''' MyBase.GetField by the typed accessors below.
	''' </summary>
	Private fields As New MyFields()
	
	#Region "ColumnNames"

	Public Function ColumnNamesCOM() As CategoriasDeProdutoColumnNames
		' A Static local in an instance method lives once per entity instance, so the first call
		' creates the names object and later calls on the same entity return that same object.
		Static objColumnNames As CategoriasDeProdutoColumnNames
		If objColumnNames Is Nothing Then
			objColumnNames = New CategoriasDeProdutoColumnNames()
		End If
		Return objColumnNames
	End Function
	
	''' <summary>
	''' Carries the same four column names as ColumnNames, but as read-only properties on a COM
	''' class, because COM clients cannot read .NET constants.
	''' </summary>
	<ComClass()>
	Public Class CategoriasDeProdutoColumnNames

		Public ReadOnly Property Codigo_cger() As String
			Get
				Return "Codigo_cger"
			End Get
		End Property

		Public ReadOnly Property Desc_cger() As String
			Get
				Return "Desc_cger"
			End Get
		End Property

		Public ReadOnly Property Anexos_Cger() As String
			Get
				Return "Anexos_Cger"
			End Get
		End Property

		Public ReadOnly Property AtInat_cger() As String
			Get
				Return "AtInat_cger"
			End Get
		End Property
		
	End Class
	
	''' <summary>
	''' These constants must equal the Parameters names without the @ prefix, because the insert
	''' column list is built from parameter names while the accessors and where helpers use these
	''' strings.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class ColumnNames	
		
        Public Const Codigo_cger As String = "Codigo_cger"
        Public Const Desc_cger As String = "Desc_cger"
        Public Const Anexos_Cger As String = "Anexos_Cger"
        Public Const AtInat_cger As String = "AtInat_cger"

	End Class
	#End Region	

	#Region "MyFields"
    Private Class MyFields
        Public Property Codigo_cger() As Field
        Public Property Desc_cger() As Field
        Public Property Anexos_Cger() As Field
        Public Property AtInat_cger() As Field
    End Class	
	#End Region	

	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As Command = New Command
		Dim rsColuna As New StringBuilder
		Dim rsValues As New StringBuilder


		cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

		' Each parameter adds a bracketed column and a positional ? placeholder, so values bind in
		' the order CreateParameters appends them. With the four parameters the text is INSERT
		' INTO [CategoriasDeProduto] ([Codigo_cger],[Desc_cger],[Anexos_Cger],[AtInat_cger])
		' VALUES (?,?,?,?).
		For Each p As Parameter In cmd.parameters
			rsColuna.Append("[")
			rsColuna.Append(p.Name.Replace("@", ""))
			rsColuna.Append("],")

			rsValues.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma from each list. This needs at least one
		' parameter, and CreateParameters always supplies four.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, rsColuna.ToString(0, rsColuna.Length - 1), rsValues.ToString(0, rsValues.Length - 1))


		Return cmd

	End Function

	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As Command = New Command

		cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

		' The update text is built by MyBase.GetSQLUpdate from the same four parameters, so the
		' key column is among the parameters it receives.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.parameters)
		Return cmd

	End Function

	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim whereSQL As New Text.StringBuilder
		Dim cmd As Command = New Command

		cmd.CommandType = CommandTypeEnum.adCmdText

        ' Only the key parameter is appended, so a delete matches rows on Codigo_cger alone.
        cmd.parameters.Append(_CategoriasDeProduto.Parameters.Codigo_cger)

		' The command text starts with what CriaDeclaracaoParametros builds from the command, and
		' the DELETE statement is appended to it below, so this assignment must come before the
		' +=.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		With cmd
			.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey
		End With
		Return cmd

	End Function

    ''' <summary>
    ''' This order is the binding order of the ? placeholders in the insert command. Adding a column
    ''' means adding it here, in Parameters and in both column-name classes.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(_CategoriasDeProduto.Parameters.Codigo_cger)
        cmd.Parameters.Append(_CategoriasDeProduto.Parameters.Desc_cger)
        cmd.Parameters.Append(_CategoriasDeProduto.Parameters.Anexos_Cger)
        cmd.Parameters.Append(_CategoriasDeProduto.Parameters.AtInat_cger)
    End Sub
	#End Region	

    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' The key has a single column. Any base-class lookup driven by this list compares
        ' Codigo_cger only.
        Return New String() {ColumnNames.Codigo_cger}
    End Function	
		
		''' <summary>
		''' Moves the cursor to a zero-based row by rewinding and stepping forward. Index 3 rewinds
		''' and calls MoveNext three times, which lands on the fourth row. Any Index at or past
		''' RowCount steps RowCount - 1 times, which leaves the cursor on the last row. Index 0 or
		''' below stays on the first row.
		''' </summary>
		Public Sub Item(ByVal Index As Int32)
			' On an empty recordset RowCount - 2 is -2, so the loop body never runs and only the
			' Rewind takes effect.
			If(Index >= MyBase.RowCount) Then
				 
					 MyBase.Rewind()
					For i As Integer = 0 To MyBase.RowCount - 2
						MyBase.MoveNext()
					Next

				Exit Sub
			End If
			If(Index <= 0) Then
				MyBase.Rewind()
				Exit Sub
			End If

			MyBase.Rewind()
			For i As Integer = 0 To Index - 1
				MyBase.MoveNext()
			Next
		End Sub
	#End Region	

	#Region "String Properties"

#Region "Codigo_cger"
	Public Overridable Property Codigo_cger As String
		Get
			' Reads the current row's value through MyBase.GetField, which is given the cached
			' Field and the column name, and then through MyBase.GetString.
			Return MyBase.GetString(MyBase.GetField(fields.Codigo_cger, ColumnNames.Codigo_cger))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Codigo_cger, ColumnNames.Codigo_cger), value)
		End Set
	End Property

	''' <summary>
	''' The s_ form maps a null column to String.Empty on read, and maps an empty value back to null
	''' on write.
	''' </summary>
	Public Overridable Property s_Codigo_cger As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Codigo_cger) Then 
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Codigo_cger, ColumnNames.Codigo_cger))
			End If			
		End Get
		Set(ByVal Value As System.String)
			' The VB = operator treats Nothing as equal to String.Empty, so both Nothing and ""
			' make the column null. Any other text is converted by SetStringAsString and stored
			' through the typed property.
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Codigo_cger)
			Else
				Me.Codigo_cger = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
#End Region

#Region "Desc_cger"
	Public Overridable Property Desc_cger As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Desc_cger, ColumnNames.Desc_cger))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Desc_cger, ColumnNames.Desc_cger), value)
		End Set
	End Property

	''' <summary>
	''' Follows the same null and empty mapping as s_Codigo_cger, applied to the 50-character
	''' description column.
	''' </summary>
	Public Overridable Property s_Desc_cger As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Desc_cger) Then 
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Desc_cger, ColumnNames.Desc_cger))
			End If			
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Desc_cger)
			Else
				Me.Desc_cger = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
#End Region

#Region "Anexos_Cger"
	''' <summary>
	''' Stored as a Byte to match its TinyInt parameter, so values outside 0 to 255 cannot be
	''' assigned through this property.
	''' </summary>
	Public Overridable Property Anexos_Cger As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Anexos_Cger, ColumnNames.Anexos_Cger))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Anexos_Cger, ColumnNames.Anexos_Cger), value)
		End Set
	End Property

	''' <summary>
	''' Text is converted to a Byte with SetByteAsString. Empty text or Nothing marks the column
	''' null instead of storing 0.
	''' </summary>
	Public Overridable Property s_Anexos_Cger As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Anexos_Cger) Then 
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_Cger, ColumnNames.Anexos_Cger))
			End If			
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Anexos_Cger)
			Else
				Me.Anexos_Cger = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property
#End Region

#Region "AtInat_cger"
	''' <summary>
	''' Stored as a Byte, matching its TinyInt parameter, just as Anexos_Cger is.
	''' </summary>
	Public Overridable Property AtInat_cger As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.AtInat_cger, ColumnNames.AtInat_cger))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.AtInat_cger, ColumnNames.AtInat_cger), value)
		End Set
	End Property

	''' <summary>
	''' Follows the same rules as s_Anexos_Cger: a null column reads as String.Empty, and empty text
	''' or Nothing writes null.
	''' </summary>
	Public Overridable Property s_AtInat_cger As String
		Get
			If MyBase.IsColumnNull(ColumnNames.AtInat_cger) Then 
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.AtInat_cger, ColumnNames.AtInat_cger))
			End If			
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.AtInat_cger)
			Else
				Me.AtInat_cger = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property
#End Region


#End Region	
	
	#Region "Clauses Properties"
	#Region "Where Clause Reference"
	''' <summary>
	''' Created on the first read of Where and then reused, so the where parameters cached inside it
	''' stay in place until WhereClauseReset.
	''' </summary>
	Private _whereClause As WhereClause = Nothing 
	
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			
			Return _whereClause
		End Get
	End Property
	#End Region	
	
	#Region "Aggregate Clause Reference"
	''' <summary>
	''' Created on the first read of Aggregate and then reused, so its cached aggregate parameters
	''' stay until AggregateClauseReset.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing 
	
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			
			Return _aggregateClause
		End Get
	End Property
	#End Region	
	
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class WhereClause
        ''' <summary>
        ''' Keeps the entity whose Query receives every where parameter built through TearOff.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Dim _tearOff As TearOffWhereParameter

        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
        
	
		Public ReadOnly Property Codigo_cger() As WhereParameter
			Get
				' Each read builds a new equality WhereParameter and registers it with the
				' entity's Query under QuerySource, so reading it twice adds two conditions. The
				' cached properties on WhereClause avoid this.
				Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Codigo_cger, Parameters.Codigo_cger, WhereParameter.Operand.Igual)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                Return parametro
			End Get
		End Property

		Public ReadOnly Property Desc_cger() As WhereParameter
			Get
				Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Desc_cger, Parameters.Desc_cger, WhereParameter.Operand.Igual)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                Return parametro
			End Get
		End Property

		Public ReadOnly Property Anexos_Cger() As WhereParameter
			Get
				Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Anexos_Cger, Parameters.Anexos_Cger, WhereParameter.Operand.Igual)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                Return parametro
			End Get
		End Property

		Public ReadOnly Property AtInat_cger() As WhereParameter
			Get
				Dim parametro As WhereParameter = New WhereParameter(ColumnNames.AtInat_cger, Parameters.AtInat_cger, WhereParameter.Operand.Igual)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                Return parametro
			End Get
		End Property

            Private _clause as WhereClause
        End Class
		
		''' <summary>
		''' Clears the cached parameters and flushes the Query in one step so the two stay in step.
		''' Without the flush, the next read would register a new parameter beside the old one still
		''' held by the Query.
		''' </summary>
		Public Sub WhereClauseReset()

		_Codigo_cger_W = Nothing
		_Desc_cger_W = Nothing
		_Anexos_Cger_W = Nothing
		_AtInat_cger_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The first read registers a parameter through TearOff and caches it. Later reads return
		''' that same object, so setting a value on it changes the one condition already registered.
		''' </summary>
		Public ReadOnly Property Codigo_cger() As WhereParameter 
			Get
				If _Codigo_cger_W Is Nothing Then
					_Codigo_cger_W = TearOff.Codigo_cger
				End If
				Return _Codigo_cger_W
			End Get
		End Property

		Public ReadOnly Property Desc_cger() As WhereParameter 
			Get
				If _Desc_cger_W Is Nothing Then
					_Desc_cger_W = TearOff.Desc_cger
				End If
				Return _Desc_cger_W
			End Get
		End Property

		Public ReadOnly Property Anexos_Cger() As WhereParameter 
			Get
				If _Anexos_Cger_W Is Nothing Then
					_Anexos_Cger_W = TearOff.Anexos_Cger
				End If
				Return _Anexos_Cger_W
			End Get
		End Property

		Public ReadOnly Property AtInat_cger() As WhereParameter 
			Get
				If _AtInat_cger_W Is Nothing Then
					_AtInat_cger_W = TearOff.AtInat_cger
				End If
				Return _AtInat_cger_W
			End Get
		End Property

		Private _Codigo_cger_W As WhereParameter = Nothing
		Private _Desc_cger_W As WhereParameter = Nothing
		Private _Anexos_Cger_W As WhereParameter = Nothing
		Private _AtInat_cger_W As WhereParameter = Nothing

            Private _entity as BusinessEntity
	End Class
	
	<System.Runtime.InteropServices.ComVisible(False)>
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

        Dim _tearOff As TearOffAggregateParameter

        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
	
		Public ReadOnly Property Codigo_cger() As AggregateParameter
			Get
				' Each read registers a new AggregateParameter with the Query and does not check
				' for an existing one. The cached properties on AggregateClause prevent repeats.
				Dim parametro As AggregateParameter = new AggregateParameter(ColumnNames.Codigo_cger, Parameters.Codigo_cger)
                Me._clause._entity.Query.AddAggregateParameter(parametro)
                Return parametro
			End Get
		End Property

		Public ReadOnly Property Desc_cger() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = new AggregateParameter(ColumnNames.Desc_cger, Parameters.Desc_cger)
                Me._clause._entity.Query.AddAggregateParameter(parametro)
                Return parametro
			End Get
		End Property

		Public ReadOnly Property Anexos_Cger() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = new AggregateParameter(ColumnNames.Anexos_Cger, Parameters.Anexos_Cger)
                Me._clause._entity.Query.AddAggregateParameter(parametro)
                Return parametro
			End Get
		End Property

		Public ReadOnly Property AtInat_cger() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = new AggregateParameter(ColumnNames.AtInat_cger, Parameters.AtInat_cger)
                Me._clause._entity.Query.AddAggregateParameter(parametro)
                Return parametro
			End Get
		End Property

            Private _clause as AggregateClause
        End Class
		
		''' <summary>
		''' Clears the cached aggregate parameters and flushes them from the Query, so the next read
		''' of a column registers a new one.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Codigo_cger_W = Nothing
		_Desc_cger_W = Nothing
		_Anexos_Cger_W = Nothing
		_AtInat_cger_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' Registers through TearOff on the first read only, so repeated reads refer to a single
		''' aggregate parameter.
		''' </summary>
		Public ReadOnly Property Codigo_cger() As AggregateParameter 
			Get
				If _Codigo_cger_W Is Nothing Then
					_Codigo_cger_W = TearOff.Codigo_cger
				End If
				Return _Codigo_cger_W
			End Get
		End Property

		Public ReadOnly Property Desc_cger() As AggregateParameter 
			Get
				If _Desc_cger_W Is Nothing Then
					_Desc_cger_W = TearOff.Desc_cger
				End If
				Return _Desc_cger_W
			End Get
		End Property

		Public ReadOnly Property Anexos_Cger() As AggregateParameter 
			Get
				If _Anexos_Cger_W Is Nothing Then
					_Anexos_Cger_W = TearOff.Anexos_Cger
				End If
				Return _Anexos_Cger_W
			End Get
		End Property

		Public ReadOnly Property AtInat_cger() As AggregateParameter 
			Get
				If _AtInat_cger_W Is Nothing Then
					_AtInat_cger_W = TearOff.AtInat_cger
				End If
				Return _AtInat_cger_W
			End Get
		End Property

		Private _Codigo_cger_W As AggregateParameter = Nothing
		Private _Desc_cger_W As AggregateParameter = Nothing
		Private _Anexos_Cger_W As AggregateParameter = Nothing
		Private _AtInat_cger_W As AggregateParameter = Nothing

            Private _entity as BusinessEntity
	End Class
	
	#End Region	

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause
        
        ''' <summary>
        ''' Wraps one JoinParameter, and every condition and result column set through this wrapper
        ''' is stored on it.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Dim _tearOff As TearOffJoinParameter

        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(columnName)    
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears both the JoinConditions of the JoinParameter and the cached conditions, so
        ''' neither side keeps a condition the other has dropped.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Codigo_cger_J = Nothing
            Me._Desc_cger_J = Nothing
            Me._Anexos_Cger_J = Nothing
            Me._AtInat_cger_J = Nothing
        End Sub

        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter
            Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
                Me._clause = clause
            End Sub
        
	    		
	Public ReadOnly Property Codigo_cger() As JoinCondition
		Get
			' Conditions are keyed by column name in JoinConditions. An existing key returns the
			' stored condition, so repeated reads add only one; a new condition uses equality and
			' the table CategoriasDeProduto.
			If Me._clause.JoinConditions.ContainsKey("Codigo_cger") Then
				Return Me._clause.JoinConditions.Item("Codigo_cger")
			End If
			Dim join As JoinCondition = New JoinCondition("Codigo_cger", Parameters.Codigo_cger, "", WhereParameter.Operand.Igual, False, Nothing, "CategoriasDeProduto")
			Me._clause.AddJoinCondition(join)

			Return join
		End Get
	End Property

	Public ReadOnly Property Desc_cger() As JoinCondition
		Get
			If Me._clause.JoinConditions.ContainsKey("Desc_cger") Then
				Return Me._clause.JoinConditions.Item("Desc_cger")
			End If
			Dim join As JoinCondition = New JoinCondition("Desc_cger", Parameters.Desc_cger, "", WhereParameter.Operand.Igual, False, Nothing, "CategoriasDeProduto")
			Me._clause.AddJoinCondition(join)

			Return join
		End Get
	End Property

	Public ReadOnly Property Anexos_Cger() As JoinCondition
		Get
			If Me._clause.JoinConditions.ContainsKey("Anexos_Cger") Then
				Return Me._clause.JoinConditions.Item("Anexos_Cger")
			End If
			Dim join As JoinCondition = New JoinCondition("Anexos_Cger", Parameters.Anexos_Cger, "", WhereParameter.Operand.Igual, False, Nothing, "CategoriasDeProduto")
			Me._clause.AddJoinCondition(join)

			Return join
		End Get
	End Property

	Public ReadOnly Property AtInat_cger() As JoinCondition
		Get
			If Me._clause.JoinConditions.ContainsKey("AtInat_cger") Then
				Return Me._clause.JoinConditions.Item("AtInat_cger")
			End If
			Dim join As JoinCondition = New JoinCondition("AtInat_cger", Parameters.AtInat_cger, "", WhereParameter.Operand.Igual, False, Nothing, "CategoriasDeProduto")
			Me._clause.AddJoinCondition(join)

			Return join
		End Get
	End Property
        Private _clause as Talledex.UAU.DAL.JoinParameter
        End Class
        
        Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter as UAUADODB.parameter, optional ByVal operand as WhereParameter.Operand = WhereParameter.Operand.Igual) as JoinCondition
			Dim prop as JoinCondition
			Dim NomeColuna as String

			If FromJoinClause Is Nothing Then
				' With no source clause the bare name is used: parameter @Codigo_cger gives the
				' key Codigo_cger.
				NomeColuna = CType(ColumnParameter, UAUADODB._Parameter).Name.Replace("@" , "")
			Else
				' With a source clause whose JoinedAlias is X, parameter @Codigo_cger gives the
				' key [X].[Codigo_cger], so the same column from two different aliases gives two
				' separate conditions.
				NomeColuna = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & CType(ColumnParameter, UAUADODB._Parameter).Name.Replace("@", "") & "]"
			End If

			' When the key is already present the stored condition is returned unchanged, and the
			' operand argument is not applied to it.
			If Me._joinparameter.JoinConditions.ContainsKey( NomeColuna ) Then
				prop = me._joinparameter.JoinConditions.Item(NomeColuna) 
			Else
				prop = new JoinCondition(NomeColuna, ColumnParameter, "", operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(prop)
			End If

		    Return prop
        End Function

		''' <summary>
		''' JoinsProxy.Item builds a new JoinClause on every read, so this cache lasts only as long
		''' as one wrapper. Across wrappers, repeats are prevented by the JoinConditions key check
		''' in TearOff.
		''' </summary>
		Public ReadOnly Property Codigo_cger() As JoinCondition
			Get
				If _Codigo_cger_J Is Nothing Then
					_Codigo_cger_J = TearOff.Codigo_cger
				End If
				Return _Codigo_cger_J
			End Get
		End Property

		Public ReadOnly Property Desc_cger() As JoinCondition
			Get
				If _Desc_cger_J Is Nothing Then
					_Desc_cger_J = TearOff.Desc_cger
				End If
				Return _Desc_cger_J
			End Get
		End Property

		Public ReadOnly Property Anexos_Cger() As JoinCondition
			Get
				If _Anexos_Cger_J Is Nothing Then
					_Anexos_Cger_J = TearOff.Anexos_Cger
				End If
				Return _Anexos_Cger_J
			End Get
		End Property

		Public ReadOnly Property AtInat_cger() As JoinCondition
			Get
				If _AtInat_cger_J Is Nothing Then
					_AtInat_cger_J = TearOff.AtInat_cger
				End If
				Return _AtInat_cger_J
			End Get
		End Property

		Private _Codigo_cger_J As JoinCondition = Nothing
		Private _Desc_cger_J As JoinCondition = Nothing
		Private _Anexos_Cger_J As JoinCondition = Nothing
		Private _AtInat_cger_J As JoinCondition = Nothing

        private _joinparameter as JoinParameter


    End Class

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Default Overloads Public ReadOnly Property Item( JoinedAlias as String ) As JoinClause
            Get
                ' An unknown alias returns Nothing, so callers must check the result. A known
                ' alias gets a new wrapper around the stored JoinParameter.
                If Me.Contains(JoinedAlias) Then
                    return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return nothing
                End If
            End Get

        End Property

    End Class

	Dim _joins As JoinsProxy = Nothing
	Public Overloads ReadOnly Property Joins() As JoinsProxy
		Get
			' The proxy is created on the first read and handed to Query.SetJoins only once, so
			' the Query keeps referring to this same proxy.
			If _joins Is Nothing Then
				_joins = New JoinsProxy
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

    Private Sub ValidaDados(objCategoriasDeProdutoInfo As CategoriasDeProdutoInfo)
        Try
            ' Validation here consists of the not-null check. Catch followed by a bare Throw
            ' rethrows the exception with its stack intact.
            ValidaDadosNotNull(objCategoriasDeProdutoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Codigo_cger As String)
    End Sub

    Private Sub ValidaDadosNotNull(ByVal objCategoriasDeProdutoInfo As CategoriasDeProdutoInfo)
        Dim strError As String = ""
        Try
            ' Only Codigo_cger and Desc_cger are required; the two byte columns may be null.
            If (objCategoriasDeProdutoInfo.Codigo_cger Is Nothing) Then
                strError &= "Codigo_cger,"
            End If

            If (objCategoriasDeProdutoInfo.Desc_cger Is Nothing) Then
                strError &= "Desc_cger,"
            End If

            If strError <> "" Then
                ' Missing names are collected before throwing. If both are missing, the second
                ' argument is "Codigo_cger,Desc_cger," including the trailing comma.
                Throw New ExceptionValoresInvalidos("", strError)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub AddNew(ByVal objCategoriasDeProdutoInfo As CategoriasDeProdutoInfo)

        Try

            ValidaDados(objCategoriasDeProdutoInfo)	

            ' When rows are loaded, a row with the same key is looked up first. If one is found it
            ' stays current and its columns are overwritten, so no duplicate key is added. With no
            ' rows loaded, a new row is always added.
            If MyBase.RowCount <> 0 Then

                MyBase.FindByPrimaryKey(objCategoriasDeProdutoInfo)
                If DefaultView.EOF Then
                    MyBase.AddNew()
                End If

            Else

                MyBase.AddNew()

            End If


            ' Key and description are copied without a null check because ValidaDados has already
            ' ruled out Nothing for both.
            Codigo_cger = objCategoriasDeProdutoInfo.Codigo_cger
            Desc_cger = objCategoriasDeProdutoInfo.Desc_cger

            ' The null state of the info object is copied for each byte column, so a null in the
            ' info object stays null here instead of becoming 0.
            If objCategoriasDeProdutoInfo.IsColumnNull(objCategoriasDeProdutoInfo.ColumnNames.Anexos_Cger) Then

                MyBase.SetColumnNull(objCategoriasDeProdutoInfo.ColumnNames.Anexos_Cger)

            Else

                Anexos_Cger = objCategoriasDeProdutoInfo.Anexos_Cger

            End If

            If objCategoriasDeProdutoInfo.IsColumnNull(objCategoriasDeProdutoInfo.ColumnNames.AtInat_cger) Then

                MyBase.SetColumnNull(objCategoriasDeProdutoInfo.ColumnNames.AtInat_cger)

            Else

                AtInat_cger = objCategoriasDeProdutoInfo.AtInat_cger

            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Sub Insert(ByVal objCategoriasDeProdutoInfo As CategoriasDeProdutoInfo)

        Try

            ValidaDados(objCategoriasDeProdutoInfo)	

            ' Validation runs first, so an info object without a key or description never reaches
            ' MyBase.Insert.
            MyBase.Insert(objCategoriasDeProdutoInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Sub Alter(ByVal objCategoriasDeProdutoInfo As CategoriasDeProdutoInfo)

        Try

            ValidaDados(objCategoriasDeProdutoInfo)	

            ' Validation runs first, so an info object without a key or description never reaches
            ' MyBase.Alter.
            MyBase.Alter(objCategoriasDeProdutoInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Sub Delete(ByVal Codigo_cger as String)

        Try

            ValidaDELETE(Codigo_cger)	

            Dim objCategoriasDeProdutoInfo As New CategoriasDeProdutoInfo()
		
            ' Only the key is set on the info object, because deletes match on Codigo_cger alone.
            objCategoriasDeProdutoInfo.Codigo_cger = Codigo_cger
        
            Delete(objCategoriasDeProdutoInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Sub Delete(ByVal objCategoriasDeProdutoInfo As CategoriasDeProdutoInfo)

        Dim objCategoriasDeProduto As New CategoriasDeProduto
        Try

            ValidaDELETE(objCategoriasDeProdutoInfo.Codigo_cger)	

            ' After MyBase.Delete, the code below removes the same key from the loaded rows when
            ' any are loaded.
            MyBase.Delete(objCategoriasDeProdutoInfo)

            If MyBase.RowCount <> 0 Then

                ' FindByPrimaryKey moves the cursor, so the current position and filter are saved
                ' here and put back by RestaurarPosicaoFiltro.
                MyBase.ArmazenarPosicaoEFiltro()

                Dim objInfo As New CategoriasDeProdutoInfo()

                objInfo.Codigo_cger = objCategoriasDeProdutoInfo.Codigo_cger

                MyBase.FindByPrimaryKey(objInfo)

                If Not DefaultView.EOF Then
                    ' Deletes only the row that FindByPrimaryKey made current, then calls
                    ' AcceptChanges for that row only.
                    DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Function GetInfoData() As CategoriasDeProdutoInfo

        Dim objCategoriasDeProdutoInfo As New CategoriasDeProdutoInfo()

        ' With no current row, at EOF or BOF as on an empty recordset, a fresh object with no
        ' fields set is returned.
        If DefaultView.EOF OrElse DefaultView.BOF Then
            Return objCategoriasDeProdutoInfo
        End If
	
		' Key and description are copied directly. The byte columns are copied only when not null,
		' which leaves the info object's own fields unset for null columns.
		objCategoriasDeProdutoInfo.Codigo_cger = Codigo_cger
			
		objCategoriasDeProdutoInfo.Desc_cger = Desc_cger
			
		If Not MyBase.IsColumnNull("Anexos_Cger") Then

			objCategoriasDeProdutoInfo.Anexos_Cger = Anexos_Cger

		End If
				
		If Not MyBase.IsColumnNull("AtInat_cger") Then

			objCategoriasDeProdutoInfo.AtInat_cger = AtInat_cger

		End If
		

        Return objCategoriasDeProdutoInfo

    End Function


	<System.Runtime.InteropServices.ComVisible(false)>
    Public Class Parameters
        
		Public Shared ReadOnly Property Codigo_cger As UAUADODB.Parameter
			Get
				' Every read calls CriaADODBAParameter again with the name, SQL type and size. The
				' key is VarChar with a size of 30.
				Return UAUADODBUtil.CriaADODBAParameter("@Codigo_cger", SqlDbType.VarChar, 30)
			End Get
		End Property

		Public Shared ReadOnly Property Desc_cger As UAUADODB.Parameter
			Get
				' VarChar with a size of 50. This size applies to both the where and join helpers
				' that use this parameter.
				Return UAUADODBUtil.CriaADODBAParameter("@Desc_cger", SqlDbType.VarChar, 50)
			End Get
		End Property

		Public Shared ReadOnly Property Anexos_Cger As UAUADODB.Parameter
			Get
				' TinyInt with a size of 0, the same as AtInat_cger.
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_Cger", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property AtInat_cger As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@AtInat_cger", SqlDbType.TinyInt, 0)
			End Get
		End Property

    End Class
	
End Class
