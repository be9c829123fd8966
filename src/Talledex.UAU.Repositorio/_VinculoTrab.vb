' Maps the VinculoTrab table, with its two string columns Codigo_VincT and Descricao_VincT, onto a
' SqlClientEntity and builds the SQL text and ADODB commands used to load, insert, update and
' delete its rows. Nested Where, Aggregate and Join clause objects register parameters on the
' entity's shared Query object, so filters, aggregates and joins add up there until they are
' reset. Parameters supplies the ADODB parameters, CreateParameters fixes their order, and the
' INSERT, UPDATE and DELETE builders read the columns from that order. The Info-based AddNew,
' Insert, Alter and Delete methods validate input first and then hand off to the base class.
Imports Talledex.UAU.DAL
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports _WhereClause = Talledex.UAU.Repositorio._VinculoTrab.WhereClause
Imports _AggregateClause = Talledex.UAU.Repositorio._VinculoTrab.AggregateClause
Imports UAUADODB

Public MustInherit Class _VinculoTrab
	Inherits SqlClientEntity

#Region "Constructor"

    Public Sub New()
		' Every SQL statement and every where parameter in this class takes its table name from
		' QuerySource, so it must be set before any load or command build.
		MyBase.QuerySource = "VinculoTrab"
    End Sub

#End Region

#Region "Dynamic Joins for Columns"
	''' <summary>
	''' Wraps one JoinParameter from the join list and caches the conditions it hands out, so
	''' repeated access through the same wrapper returns the same JoinCondition.
	''' </summary>
	<ComVisible(False)> Public Class JoinClause

	    Private _joinparameter As Talledex.UAU.DAL.JoinParameter
		Private _tearOff As TearOffJoinParameter
		
		Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
			_joinparameter = JParameter
		End Sub
		
		''' <summary>
		''' Created on first use; the TearOff getters add conditions straight to the wrapped
		''' JoinParameter, so they persist even when a fresh JoinClause wraps the same parameter
		''' later.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
			
		End Property

	    Public Sub AddResultColumn(ByVal ColumnName As String)
		    _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
	    End Sub

	    Public Sub ClearResultColumn()
		    _joinparameter.ClearResultColumnFromJoinedTable()
	    End Sub

	    ''' <summary>
	    ''' The cached conditions are cleared along with the dictionary; otherwise the properties
	    ''' would keep returning conditions that are no longer in the join.
	    ''' </summary>
	    Protected Sub ClearJoinConditions()
		    _joinparameter.JoinConditions.Clear()
		    _Codigo_VincT_J = Nothing
		    _Descricao_VincT_J = Nothing
	    End Sub

	    ''' <summary>
	    ''' Conditions are keyed by column text, and an existing key is returned unchanged, so the
	    ''' Operand argument only applies when the condition is first created.
	    ''' </summary>
	    Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
		    Dim JC As Talledex.UAU.DAL.JoinCondition
		    Dim ColumnName As String
		    ' Without a source clause the bare column name is used; with one it is qualified by
		    ' that clause's alias, so alias T and parameter @Codigo_VincT give the key
		    ' [T].[Codigo_VincT].
		    If FromJoinClause Is Nothing Then
			    ColumnName = ColumnParameter.Name.Replace("@", "")
		    Else
			    ColumnName = ("[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]")
		    End If
		    If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
			    JC = _joinparameter.JoinConditions(ColumnName)
		    Else
			    JC = New Talledex.UAU.DAL.JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
			    _joinparameter.AddJoinCondition(JC)
		    End If
		    Return JC
	    End Function

		Public ReadOnly Property Codigo_VincT() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Codigo_VincT_J Is Nothing Then
					_Codigo_VincT_J = TearOff.Codigo_VincT
				End If

				Return _Codigo_VincT_J
			End Get
		End Property 

		Public ReadOnly Property Descricao_VincT() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Descricao_VincT_J Is Nothing Then
					_Descricao_VincT_J = TearOff.Descricao_VincT
				End If

				Return _Descricao_VincT_J
			End Get
		End Property 

		Private _Codigo_VincT_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Descricao_VincT_J As Talledex.UAU.DAL.JoinCondition = Nothing

		<ComVisible(false)> Public Class TearOffJoinParameter

    		Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
				Me._clause = clause
			End Sub
		
		
			''' <summary>
			''' Looks up the key Codigo_VincT and creates an Equal condition with the literal
			''' VinculoTrab as its last argument only if none exists, so repeated calls never add
			''' duplicates.
			''' </summary>
			Public ReadOnly Property Codigo_VincT() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If (_clause.JoinConditions.ContainsKey("Codigo_VincT")) Then
						 where = _clause.JoinConditions.Item("Codigo_VincT")
					Else
						 where = New Talledex.UAU.DAL.JoinCondition("Codigo_VincT", Parameters.Codigo_VincT, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VinculoTrab")
						 _clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Descricao_VincT() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If (_clause.JoinConditions.ContainsKey("Descricao_VincT")) Then
						 where = _clause.JoinConditions.Item("Descricao_VincT")
					Else
						 where = New Talledex.UAU.DAL.JoinCondition("Descricao_VincT", Parameters.Descricao_VincT, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "VinculoTrab")
						 _clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Private _clause as Talledex.UAU.DAL.JoinParameter
		End Class

	End Class

	''' <summary>
	''' The indexer builds a new JoinClause on every lookup and returns Nothing for an unknown
	''' alias, so callers must test the result before using it.
	''' </summary>
	<ComVisible(False)> Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				if MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class

#End Region	'end of join clause	

#Region "LoadAll"

	Public Function LoadAll() As Boolean
		' Loads every row and column of the table with no filter.
		Return MyBase.LoadFromSql("SELECT * FROM " & QuerySource)
	End Function
	
#End Region

#Region "Load By Primary Key"	
	''' <summary>
	''' Builds the parameter declarations, then the SELECT, then appends the primary-key condition;
	''' TextWherePK is still empty when first concatenated, so the condition text enters the SQL
	''' only through the final concatenation.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Codigo_VincT as String) As Boolean
		Dim parametros as ListDictionary = New ListDictionary()
		Dim TextWherePK  as string = ""
		
		parametros.Add(Parameters.Codigo_VincT,Codigo_VincT)
		
		Dim sqlText as String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		sqlText &= "SELECT * FROM [" & QuerySource & "] WHERE " & TextWherePK
		TextWherePK = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sqlText & TextWherePK,parametros)
	End Function
		
#End Region	

#Region "ColumnNamesCOM Property"
	''' <summary>
	''' Lazily creates one column-name object per entity, for callers that read column names through
	''' COM instead of the shared constants.
	''' </summary>
	Public Function ColumnNamesCOM() As VinculoTrabColumnNames
		If VinculoTrabColumnNames_ Is Nothing Then
			VinculoTrabColumnNames_ = New VinculoTrabColumnNames()
		End If
		
		Return VinculoTrabColumnNames_
	End Function

	Private VinculoTrabColumnNames_ as VinculoTrabColumnNames
#End Region

#Region "Column Properties"
	
	''' <summary>
	''' Reads and writes go through the base GetField with this column's MyFields slot and its name,
	''' then through GetString and SetString.
	''' </summary>
	Public Overridable Property Codigo_VincT As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Codigo_VincT, "Codigo_VincT"))
		End Get
		Set(Byval Value As String)
			MyBase.SetString(MyBase.GetField(fields.Codigo_VincT, "Codigo_VincT"), Value)
		End Set
	End Property

	Public Overridable Property Descricao_VincT As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Descricao_VincT, "Descricao_VincT"))
		End Get
		Set(Byval Value As String)
			MyBase.SetString(MyBase.GetField(fields.Descricao_VincT, "Descricao_VincT"), Value)
		End Set
	End Property

#End Region

#Region "String Property Helpers"	
'******************************************************************         
' The string helpers are only valid for string columns and will not
' work on columns of other types.
'******************************************************************		

	Public Overridable Property s_Codigo_VincT As String
		Get
			If IsColumnNull("Codigo_VincT") Then
				Return String.Empty
			End If
			return MyBase.GetStringAsString(MyBase.GetField(fields.Codigo_VincT, "Codigo_VincT"))
		End Get
		Set(Byval Value As String)
			' Empty string and database null stand for each other: setting an empty string nulls
			' the column and reading a null column gives an empty string.
			If String.Empty = Value Then
				 MyBase.SetColumnNull("Codigo_VincT")
			Else 
				 ' Non-empty text passes through SetStringAsString and then through the typed
				 ' property, so it reaches the same field as a direct assignment.
				 Codigo_VincT = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Descricao_VincT As String
		Get
			If IsColumnNull("Descricao_VincT") Then
				Return String.Empty
			End If
			return MyBase.GetStringAsString(MyBase.GetField(fields.Descricao_VincT, "Descricao_VincT"))
		End Get
		Set(Byval Value As String)
			If String.Empty = Value Then
				 MyBase.SetColumnNull("Descricao_VincT")
			Else 
				 Descricao_VincT = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

#End Region	

#Region "Where and Aggregate Properties"
	''' <summary>
	''' Created once per entity and cached, so its cached where parameters stay tied to this
	''' entity's Query.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property

	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property

	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Caches one where parameter per column; a second read of the same property returns that
    ''' parameter and does not add another condition to the query.
    ''' </summary>
    <ComVisible(False)> Public class WhereClause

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


			Public ReadOnly Property Codigo_VincT() As WhereParameter
				Get
					If _Codigo_VincT_W Is Nothing Then
						_Codigo_VincT_W = TearOff.Codigo_VincT
					End If
					Return _Codigo_VincT_W
				End Get
			End Property

			Public ReadOnly Property Descricao_VincT() As WhereParameter
				Get
					If _Descricao_VincT_W Is Nothing Then
						_Descricao_VincT_W = TearOff.Descricao_VincT
					End If
					Return _Descricao_VincT_W
				End Get
			End Property

		Private _Codigo_VincT_W As WhereParameter = Nothing
		Private _Descricao_VincT_W As WhereParameter = Nothing

		''' <summary>
		''' The caches must be cleared together with the flush; otherwise the properties would hand
		''' back parameters that the query no longer holds.
		''' </summary>
		Public Sub WhereClauseReset()

			_Codigo_VincT_W = Nothing
			_Descricao_VincT_W = Nothing
				_entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter

		''' <summary>
		''' Each getter here makes a new Equal where parameter and adds it to the query under
		''' QuerySource, so calling it directly twice adds two conditions; the cached properties
		''' above avoid that.
		''' </summary>
		<ComVisible(false)>Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Codigo_VincT() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Codigo_VincT, Parameters.Codigo_VincT, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descricao_VincT() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_VincT, Parameters.Descricao_VincT, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class

    End Class
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Works like WhereClause but for aggregate parameters; each cached property adds its parameter
    ''' to the query once until AggregateClauseReset runs.
    ''' </summary>
    <ComVisible(False)> Public class AggregateClause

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


			Public ReadOnly Property Codigo_VincT() As AggregateParameter
				Get
					If _Codigo_VincT_W Is Nothing Then
						_Codigo_VincT_W = TearOff.Codigo_VincT
					End If
					Return _Codigo_VincT_W
				End Get
			End Property

			Public ReadOnly Property Descricao_VincT() As AggregateParameter
				Get
					If _Descricao_VincT_W Is Nothing Then
						_Descricao_VincT_W = TearOff.Descricao_VincT
					End If
					Return _Descricao_VincT_W
				End Get
			End Property

		Private _Codigo_VincT_W As AggregateParameter = Nothing
		Private _Descricao_VincT_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached parameters and flushes the query's aggregate list together, so the
		''' next property read registers a fresh parameter.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Codigo_VincT_W = Nothing
		_Descricao_VincT_W = Nothing
			_entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter

		<ComVisible(false)>Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
		''' <summary>
		''' Unlike the where tear-off, the aggregate is added without a table name and with no
		''' operand.
		''' </summary>
		Public ReadOnly Property Codigo_VincT() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Codigo_VincT, Parameters.Codigo_VincT)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Descricao_VincT() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_VincT, Parameters.Descricao_VincT)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class

    End Class
#End Region	

#Region "Command Parameters"

    ''' <summary>
    ''' Each property runs CriaADODBAParameter on every access, with the @-prefixed column name and
    ''' the column width (VarChar 2 for the key, VarChar 30 for the description).
    ''' </summary>
    <ComVisible(False)>	
	Public class Parameters
	
		Public Shared ReadOnly Property Codigo_VincT As UAUADODB.Parameter        
					Get
							Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Codigo_VincT", SqlDbType.VarChar,2)            
					End Get
		End Property
			
		Public Shared ReadOnly Property Descricao_VincT As UAUADODB.Parameter        
					Get
							Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Descricao_VincT", SqlDbType.VarChar,30)            
					End Get
		End Property
	
	End Class
#End Region	

#Region "ColumnNames"

    <ComVisible(False)>
    Public class ColumnNames
        
        Public Const Codigo_VincT As String = "Codigo_VincT"
        Public Const Descricao_VincT As String = "Descricao_VincT"

    End Class

	
	''' <summary>
	''' COM-visible mirror of ColumnNames; each property returns the matching constant.
	''' </summary>
	<ComClass()> Public Class VinculoTrabColumnNames
		
		Public ReadOnly Property Codigo_VincT  As String
			Get
				 Return ColumnNames.Codigo_VincT
			End Get
		End Property		
		Public ReadOnly Property Descricao_VincT  As String
			Get
				 Return ColumnNames.Descricao_VincT
			End Get
		End Property	
	End Class
#End Region		

#Region "Properties" 

	''' <summary>
	''' Holds one ADODB field slot per column, passed to GetField by the column properties.
	''' </summary>
	Private fields as new MyFields()
	
		

	Private Class MyFields
			Public Property Codigo_VincT() As UAUADODB.Field
							Get
				Return _Codigo_VincT
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Codigo_VincT = value
			End Set
		End Property		
					Dim _Codigo_VincT as UAUADODB.Field		
			Public Property Descricao_VincT() As UAUADODB.Field
							Get
				Return _Descricao_VincT
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Descricao_VincT = value
			End Set
		End Property		
					Dim _Descricao_VincT as UAUADODB.Field		
			
	End Class
#End Region	

#Region "Command Parameters"

#Region "INSERT Command"

    ''' <summary>
    ''' Column names come from the parameter names with @ removed, and one ? placeholder is written
    ''' per parameter, so both lists follow CreateParameters order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd as UAUADODB.Command = new UAUADODB.Command()
		Dim str_Campos As New System.Text.StringBuilder
		Dim str_Valores As New System.Text.StringBuilder
		
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Call Generic Create Paramters For Command
        CreateParameters(cmd)
     
		For Each cmdParam As UAUADODB.Parameter In cmd.Parameters
			str_Campos.Append("[")
			str_Campos.Append(cmdParam.Name.Replace("@", ""))
			str_Campos.Append("],")
			str_Valores.Append("?,")
		Next

		' Dropping the last character removes the trailing comma, giving
		' ([Codigo_VincT],[Descricao_VincT]) VALUES (?,?); this needs at least one parameter,
		' which CreateParameters always supplies.
		cmd.CommandText = string.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", QuerySource, str_Campos.ToString(0, str_Campos.Length - 1), str_Valores.ToString(0, str_Valores.Length - 1))
		Return cmd

    End Function
#End Region

#Region "UPDATE Command"

    ''' <summary>
    ''' Passes all column parameters, in CreateParameters order, to the base GetSQLUpdate to form
    ''' the statement text.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd as UAUADODB.Command = new UAUADODB.Command()
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Call Generic Create Paramters For Command
        CreateParameters(cmd)
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function
#End Region

#Region "DELETE Command"

    ''' <summary>
    ''' Only the key parameter is appended; the declaration text built from it comes before the
    ''' DELETE, whose condition comes from GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim str_Campos As New System.Text.StringBuilder
        Dim cmd as UAUADODB.Command = new UAUADODB.Command()
        cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.Codigo_VincT)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText += "DELETE FROM [" & QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
        Return cmd
	End Function
#End Region	

#Region "Generated Create Paramters For Command"	

    ''' <summary>
    ''' Order here sets both the INSERT column list and the positional ? placeholders, so a new
    ''' column must be added in this one place to keep them aligned.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd as UAUADODB.Command)	
		cmd.Parameters.Append(Parameters.Codigo_VincT)
		cmd.Parameters.Append(Parameters.Descricao_VincT)
    End Sub
#End Region		

#End Region		

#Region "GetPrimaryKeyFields"
	'******************************************************************         
	' GetPrimaryKeyFields: Return a list of Primary Keys
	'******************************************************************		
	Protected Overrides Function GetPrimaryKeyFields() As String()
		' The key is a single column, which is why only Codigo_VincT is used in LoadByPrimaryKey
		' and the DELETE command.
		Return New string() { "Codigo_VincT" }
	End Function
#End Region	

#Region "ItemByPosition"
	Public Sub [Item](ByVal Index As Integer)
		Dim I As Integer
		' An index at or past RowCount walks to the last row. For example, RowCount 5 and Index
		' 7 make four MoveNext calls.
		If Index >= RowCount Then
			Rewind()
			For I = 0 To RowCount - 2 Step 1
				MoveNext()
			Next
			Return
		ElseIf Index <= 0 Then
			Rewind()
			Return
		End If
		' Otherwise Index MoveNext calls from the first row land on the zero-based row Index;
		' Index 2 makes two calls and reaches the third row.
		Rewind()
		For I = 0 To Index - 1 Step 1
		   MoveNext()
		Next
	End Sub
#End Region

#Region "Joins"
	''' <summary>
	''' The proxy is made and handed to Query.SetJoins only once, so all later alias lookups read
	''' the same join list the query uses.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = new JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

	Private _joins As JoinsProxy = Nothing		
#End Region

#Region "Insert,Alter,Add,Delete Methods" 

#Region "ValidaDados"
	''' <summary>
	''' Rethrowing with Throw keeps the original exception and stack trace for the caller.
	''' </summary>
	Private Sub ValidaDados(objVinculoTrabInfo As VinculoTrabInfo)
		Try
			ValidaDadosNotNull(objVinculoTrabInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
#End Region

#Region "Valida DELETE"
	Private Sub ValidaDELETE(Codigo_VincT As String)

	End Sub

#End Region

#Region "ValidaDadosNotNull"
	''' <summary>
	''' Only Nothing counts as missing; an empty string passes. With both missing, the exception
	''' gets Codigo_VincT,Descricao_VincT, with a trailing comma.
	''' </summary>
	Private Sub ValidaDadosNotNull(objVinculoTrabInfo As VinculoTrabInfo)
		Dim camposNotNull As String = ""
		Try
			If objVinculoTrabInfo.Codigo_VincT Is Nothing Then
				camposNotNull += "Codigo_VincT,"
			End If
			If objVinculoTrabInfo.Descricao_VincT Is Nothing Then
				camposNotNull += "Descricao_VincT,"
			End If
			If camposNotNull <> "" Then
				Throw New ExceptionValoresInvalidos("", camposNotNull)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub
#End Region

#Region "AddNew"
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' When rows are loaded, FindByPrimaryKey positions the cursor; a row is added only if no match
	''' is found, so a matching row gets the new values written over it.
	''' </summary>
	Public Overloads Sub AddNew(objVinculoTrabInfo As VinculoTrabInfo)
		'Se já existe registro na tabela com a mesma Primary Key, não insere
		Try
			ValidaDados(objVinculoTrabInfo)
			If RowCount <> 0 Then
				FindByPrimaryKey(objVinculoTrabInfo)
				If DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			' Values are written to whichever row is now current, either the new one or the one
			' FindByPrimaryKey found.
			Me.Codigo_VincT = objVinculoTrabInfo.Codigo_VincT 
			Me.Descricao_VincT = objVinculoTrabInfo.Descricao_VincT 
		Catch ex As Exception
			Throw
		End Try
	End Sub
#End Region

#Region "Insert"
	Public Sub Insert(objVinculoTrabInfo As VinculoTrabInfo)
	'Se já existe registro na tabela com a mesma Primary Key, provoca uma exceção do banco de dados (rollback)
		Try
			ValidaDados(objVinculoTrabInfo)
			' Validation runs first, so a missing column raises ExceptionValoresInvalidos before
			' any database work in the base Insert.
			MyBase.Insert(objVinculoTrabInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
#End Region

#Region "Alter"
	Public Sub Alter(objVinculoTrabInfo As VinculoTrabInfo)
	'Altera o registro corrente, com a Primary Key passada (Sempre deve-se executar o método GetRow antes de
	'executar o Update, pode ser utilizado o método OpenGetRowSet, para evitar o GetRow)
		Try
			ValidaDados(objVinculoTrabInfo)
			' Same validation as Insert, so both columns must be set even if only one changes.
			MyBase.Alter(objVinculoTrabInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
#End Region


#Region "Delete"
	'Deleta o registro com a Primary Key passada, se o registro não existir, ou se existir outro objeto com Foreign Key,
	'apontando pra ele, provoca uma exceção do banco (rollback)
	Public Sub Delete(Codigo_VincT As String)
		Try
			ValidaDELETE(Codigo_VincT)
			' Only the key is filled in; the description stays Nothing, which is fine because the
			' delete path does not call ValidaDados.
			Dim objVinculoTrabInfo As VinculoTrabInfo
			objVinculoTrabInfo = New VinculoTrabInfo()
			objVinculoTrabInfo.Codigo_VincT = Codigo_VincT 
			Delete(objVinculoTrabInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	'Deleta o registro corrente, se o registro não existir, ou se existir outro objeto com Foreign Key,
	'apontando pra ele, provoca uma exceção do banco (rollback)
	Public Sub Delete(objVinculoTrabInfo As VinculoTrabInfo)
		Dim objVinculoTrab As VinculoTrab
		objVinculoTrab = new VinculoTrab()
		Try
			ValidaDELETE(objVinculoTrabInfo.Codigo_VincT)
			' After the base delete, a loaded row with the same key is also removed from the local
			' view and accepted, so it no longer shows among the loaded rows.
			MyBase.Delete(objVinculoTrabInfo)
			If RowCount <> 0 Then
				' Position and filter are saved before FindByPrimaryKey moves the cursor, and
				' restored afterwards whether or not a row was found.
				ArmazenarPosicaoEFiltro()
				Dim InfoPK As VinculoTrabInfo
				InfoPK = New VinculoTrabInfo()
				InfoPK.Codigo_VincT = objVinculoTrabInfo.Codigo_VincT
				FindByPrimaryKey(InfoPK)
				If Not DefaultView.EOF Then 
					DefaultView.Delete(AffectEnum.adAffectCurrent)
					AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub
#End Region

#End Region


#Region "Get Information Data"
	Public Function GetInfoData() As VinculoTrabInfo
		Dim objVinculoTrabInfo As New VinculoTrabInfo()
		' When EOF or BOF is set, so that there is no current row, the returned info keeps its
		' default values.
		If DefaultView.EOF = false AndAlso DefaultView.BOF = false  Then
			objVinculoTrabInfo.Codigo_VincT = Me.Codigo_VincT
			objVinculoTrabInfo.Descricao_VincT = Me.Descricao_VincT
		End If
		Return objVinculoTrabInfo
	End Function
#End Region

End Class
