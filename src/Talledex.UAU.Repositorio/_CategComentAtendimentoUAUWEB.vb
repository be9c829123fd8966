' Maps one database table, whose name the constructor stores in QuerySource, onto an entity
' derived from SqlClientEntity with two key columns: an integer and a string. Loads run
' LoadFromSql on SQL text built from QuerySource, and inserts, updates and deletes are built on
' each call by the Get*Command overrides from the ADODB parameters in the Parameters class. Where,
' Aggregate and Joins are created the first time they are read, one of each per entity, and push
' conditions into the base Query object as their properties are read. The methods that take an
' Info object first run ValidaDados, which rejects a null string key, and then hand off to the
' base class.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

Public MustInherit Class _CategComentAtendimentoUAUWEB
	Inherits SqlClientEntity

		''' <summary>
		''' QuerySource must be set before any load or command builder runs, because every SQL
		''' string in this class is built from it.
		''' </summary>
		Public Sub New() 
			Me.QuerySource = "CategComentAtendimentoUAUWEB"
		End Sub

	
		Public Overrides Sub AddNew()
			MyBase.AddNew()
		End Sub
				
		''' <summary>
		''' The statement has no placeholders, so no parameter dictionary is passed. The table name
		''' is not bracketed here, unlike the other statements.
		''' </summary>
		Public Function LoadAll() As Boolean
	
			Dim sqlParameters As ListDictionary = Nothing
	
			
			Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, sqlParameters, UAUADODB.CommandTypeEnum.adCmdText)
		End Function

		''' <summary>
		''' The declaration prefix comes from the parameter dictionary, and the condition text comes
		''' from the base GetWherePrimaryKey. Because sqlAppend stays empty, WHERE is followed
		''' directly by that condition.
		''' </summary>
		Public Overridable Function LoadByPrimaryKey(ByVal CodComentario_CatAtdWeb As String, ByVal NumCfgAtdWeb_CatAtdWeb As Integer) As Boolean

			Dim sqlParameters As ListDictionary = New ListDictionary()
			Dim sqlAppend As String = ""
			' ListDictionary keeps insertion order, so the integer key is declared before the
			' string key. The dictionary keys are Parameter objects built on this read of the
			' Parameters class.
			sqlParameters.Add(_CategComentAtendimentoUAUWEB.Parameters.NumCfgAtdWeb_CatAtdWeb, NumCfgAtdWeb_CatAtdWeb)
			sqlParameters.Add(_CategComentAtendimentoUAUWEB.Parameters.CodComentario_CatAtdWeb, CodComentario_CatAtdWeb)

            Dim strSQL As String = _
                UAUADODBUtil.CriaDeclaracaoParametros(sqlParameters) & "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlAppend

			strSQL = strSQL + GetWherePrimaryKey()

			Return MyBase.LoadFromSql(strSQL, sqlParameters, UAUADODB.CommandTypeEnum.adCmdText)

		End Function

		''' <summary>
		''' Gives COM callers the column names through an instance, because ColumnNames is hidden
		''' from COM and holds only constants. The instance is created on the first call and reused
		''' after that.
		''' </summary>
		Public Function ColumnNamesCOM() As CategComentAtendimentoUAUWEBColumnNames
			If _columnNamesCOM Is Nothing Then
				_columnNamesCOM = New CategComentAtendimentoUAUWEBColumnNames()
			End If
			Return _columnNamesCOM
		End Function

		Private _columnNamesCOM As CategComentAtendimentoUAUWEBColumnNames


		#Region "ColumnNames"
		''' <summary>
		''' Represents the column names for the table.
		''' </summary>
		<ComVisible(False)> _
		Public Class ColumnNames
		
				''' <summary>
				''' These strings must match the names passed to GetField, IsColumnNull and
				''' SetColumnNull, and the names used in the join tear-offs.
				''' </summary>
				Public Const NumCfgAtdWeb_CatAtdWeb As String = "NumCfgAtdWeb_CatAtdWeb"
				Public Const CodComentario_CatAtdWeb As String = "CodComentario_CatAtdWeb"

		End Class

        <ComClass()> _
		Public Class CategComentAtendimentoUAUWEBColumnNames

            Public ReadOnly Property NumCfgAtdWeb_CatAtdWeb() As String
            Get
                Return "NumCfgAtdWeb_CatAtdWeb"
            End Get
            End Property

            Public ReadOnly Property CodComentario_CatAtdWeb() As String
            Get
                Return "CodComentario_CatAtdWeb"
            End Get
            End Property

	End Class
        
		#End Region	

		#Region "Fields"
		''' <summary>
		''' Holds one Field slot per column. Each property access passes that slot, together with
		''' the column name, to the base GetField.
		''' </summary>
		Private Class MyFields

			Private _NumCfgAtdWeb_CatAtdWeb As UAUADODB.Field
			Private _CodComentario_CatAtdWeb As UAUADODB.Field

			Public Property NumCfgAtdWeb_CatAtdWeb As UAUADODB.Field
				Get
					Return _NumCfgAtdWeb_CatAtdWeb
				End Get
				Set(ByVal Value As UAUADODB.Field)
					_NumCfgAtdWeb_CatAtdWeb = Value
				End Set
			End Property

			Public Property CodComentario_CatAtdWeb As UAUADODB.Field
				Get
					Return _CodComentario_CatAtdWeb
				End Get
				Set(ByVal Value As UAUADODB.Field)
					_CodComentario_CatAtdWeb = Value
				End Set
			End Property

		End Class

		Private fields As MyFields = New MyFields()
		#End Region

		#Region "Properties" 
		''' <summary>
		''' Typed access to the integer key of the current row. Both the getter and the setter go
		''' through GetField with the matching slot in fields.
		''' </summary>
		Public Overridable Property NumCfgAtdWeb_CatAtdWeb As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.NumCfgAtdWeb_CatAtdWeb, "NumCfgAtdWeb_CatAtdWeb"))
			End Get
			Set(ByVal Value As Integer)
				MyBase.SetInteger(MyBase.GetField(fields.NumCfgAtdWeb_CatAtdWeb, "NumCfgAtdWeb_CatAtdWeb"), Value)
			End Set
		End Property
		
		Public Overridable Property CodComentario_CatAtdWeb As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.CodComentario_CatAtdWeb, "CodComentario_CatAtdWeb"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.CodComentario_CatAtdWeb, "CodComentario_CatAtdWeb"), Value)
			End Set
		End Property	

		''' <summary>
		''' Maps to CategComentAtendimentoUAUWEB.NumCfgAtdWeb_CatAtdWeb
		''' </summary>
		Public Overridable Property s_NumCfgAtdWeb_CatAtdWeb As String
			Get
				' A null column reads as an empty string, so callers of the s_ properties never
				' receive a null.
				If Me.IsColumnNull("NumCfgAtdWeb_CatAtdWeb") Then
					Return String.Empty
                Else

                    Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCfgAtdWeb_CatAtdWeb, "NumCfgAtdWeb_CatAtdWeb"))
                End If
			End Get
			Set(ByVal Value As String)
				' This mirrors the getter: an empty string stores a database null, which then
				' reads back as an empty string. Any other text is converted by SetIntegerAsString
				' and stored through the typed property.
				If String.Empty = Value Then
                    SetColumnNull("NumCfgAtdWeb_CatAtdWeb")
                Else
                    Me.NumCfgAtdWeb_CatAtdWeb = MyBase.SetIntegerAsString(Value)
                End If
			End Set
		End Property

		''' <summary>
		''' Maps to CategComentAtendimentoUAUWEB.CodComentario_CatAtdWeb
		''' </summary>
		Public Overridable Property s_CodComentario_CatAtdWeb As String
			Get
				If Me.IsColumnNull("CodComentario_CatAtdWeb") Then
					Return String.Empty
                Else

                    Return MyBase.GetStringAsString(MyBase.GetField(fields.CodComentario_CatAtdWeb, "CodComentario_CatAtdWeb"))
                End If
			End Get
			Set(ByVal Value As String)
				' Because an empty string always becomes a null, this property can never store an
				' empty string as a value. It reads back as empty either way.
				If String.Empty = Value Then
                    SetColumnNull("CodComentario_CatAtdWeb")
                Else
                    Me.CodComentario_CatAtdWeb = MyBase.SetStringAsString(Value)
                End If
			End Set
        End Property
		#End Region	

		#Region "Where Clause"
		''' <summary>
		''' Every read of a TearOff property adds a new equality WhereParameter to the entity's
		''' Query under QuerySource. The same-named properties on WhereClause cache the first one,
		''' so repeated reads through them add the condition only once.
		''' </summary>
		<ComVisible(False)> _
		Public Class WhereClause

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

			#Region "TearOff's"
			<ComVisible(False)> _
			Public class TearOffWhereParameter

				Public Sub New(ByVal clause As WhereClause)
					Me._clause = clause
				End Sub
		
				''' <summary>
				''' Each read builds another condition and registers it, so reading this twice adds
				''' two conditions on the same column.
				''' </summary>
				Public ReadOnly Property NumCfgAtdWeb_CatAtdWeb() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCfgAtdWeb_CatAtdWeb, Parameters.NumCfgAtdWeb_CatAtdWeb, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CodComentario_CatAtdWeb() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.CodComentario_CatAtdWeb, Parameters.CodComentario_CatAtdWeb, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property


				Private _clause as WhereClause
			End Class
			#End Region	

			''' <summary>
			''' Caches the first tear-off result. Setting a value on the returned parameter
			''' therefore changes the condition already registered in the query.
			''' </summary>
			Public ReadOnly Property NumCfgAtdWeb_CatAtdWeb() As WhereParameter 
				Get
					If _NumCfgAtdWeb_CatAtdWeb_W Is Nothing Then
						_NumCfgAtdWeb_CatAtdWeb_W = TearOff.NumCfgAtdWeb_CatAtdWeb
					End If
					Return _NumCfgAtdWeb_CatAtdWeb_W
				End Get
			End Property

			Public ReadOnly Property CodComentario_CatAtdWeb() As WhereParameter 
				Get
					If _CodComentario_CatAtdWeb_W Is Nothing Then
						_CodComentario_CatAtdWeb_W = TearOff.CodComentario_CatAtdWeb
					End If
					Return _CodComentario_CatAtdWeb_W
				End Get
			End Property

			Private _NumCfgAtdWeb_CatAtdWeb_W As WhereParameter = Nothing
			Private _CodComentario_CatAtdWeb_W As WhereParameter = Nothing

			''' <summary>
			''' Both the local caches and the query's where list must be cleared together. If only
			''' the query were flushed, the cached properties would return parameters that are no
			''' longer part of the query.
			''' </summary>
			Public Sub WhereClauseReset()

				_NumCfgAtdWeb_CatAtdWeb_W = Nothing
				_CodComentario_CatAtdWeb_W = Nothing
					Me._entity.Query.FlushWhereParameters()

			End Sub
	
			Private _entity As BusinessEntity
			Private _tearOff As TearOffWhereParameter
		End Class

		''' <summary>
		''' Created lazily, one per entity, and bound to this entity's Query.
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
		''' Works like WhereClause, except that the parameters go into the Query's aggregate list,
		''' and the tear-off reads register them there.
		''' </summary>
		<ComVisible(False)> _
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
			<ComVisible(False)> _
			Public class TearOffAggregateParameter

				Public Sub New(ByVal clause As AggregateClause)
					Me._clause = clause
				End Sub
		
				''' <summary>
				''' Each read appends another AggregateParameter for the column. The cached
				''' properties below keep this to one addition per column.
				''' </summary>
				Public ReadOnly Property NumCfgAtdWeb_CatAtdWeb() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCfgAtdWeb_CatAtdWeb, Parameters.NumCfgAtdWeb_CatAtdWeb)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CodComentario_CatAtdWeb() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodComentario_CatAtdWeb, Parameters.CodComentario_CatAtdWeb)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property


				Private _clause as AggregateClause
			End Class
			#End Region	

			Public ReadOnly Property NumCfgAtdWeb_CatAtdWeb() As AggregateParameter 
				Get
					If _NumCfgAtdWeb_CatAtdWeb_W Is Nothing Then
						_NumCfgAtdWeb_CatAtdWeb_W = TearOff.NumCfgAtdWeb_CatAtdWeb
					End If
					Return _NumCfgAtdWeb_CatAtdWeb_W
				End Get
			End Property

			Public ReadOnly Property CodComentario_CatAtdWeb() As AggregateParameter 
				Get
					If _CodComentario_CatAtdWeb_W Is Nothing Then
						_CodComentario_CatAtdWeb_W = TearOff.CodComentario_CatAtdWeb
					End If
					Return _CodComentario_CatAtdWeb_W
				End Get
			End Property

			Private _NumCfgAtdWeb_CatAtdWeb_W As AggregateParameter = Nothing
			Private _CodComentario_CatAtdWeb_W As AggregateParameter = Nothing

			''' <summary>
			''' Clears the cached aggregates and flushes the query's aggregate list, so the next
			''' read registers fresh parameters.
			''' </summary>
			Public Sub AggregateClauseReset()

			_NumCfgAtdWeb_CatAtdWeb_W = Nothing
			_CodComentario_CatAtdWeb_W = Nothing
					Me._entity.Query.FlushAggregateParameters()

			End Sub
	
			Private _entity As BusinessEntity
			Private _tearOff As TearOffAggregateParameter
		End Class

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
		''' Builds the column list from the parameter names with "@" removed, and adds one
		''' positional "?" per parameter. The trailing comma is cut with ToString(0, Length - 1).
		''' With the two parameters from CreateParameters, this gives INSERT INTO [table]
		''' ([NumCfgAtdWeb_CatAtdWeb],[CodComentario_CatAtdWeb]) VALUES (?,?). Because the
		''' placeholders are positional, the order of the parameters decides which value fills which
		''' column.
		''' </summary>
		Protected Overrides Function GetInsertCommand() As UAUADODB.Command

			Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
			Dim strInsert As System.Text.StringBuilder = New System.Text.StringBuilder
			Dim strValues As System.Text.StringBuilder = New System.Text.StringBuilder

			cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
			CreateParameters(cmd)

            Dim p As UAUADODB.Parameter
			For Each p In cmd.Parameters
				strInsert.Append("[")
                strInsert.Append(p.Name.Replace("@", ""))
				strInsert.Append("],")
				strValues.Append("?,")
			Next

			cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strInsert.ToString(0,strInsert.Length -1), strValues.ToString(0, strValues.Length -1))
			
			Return cmd
		End Function
		
		''' <summary>
		''' The base GetSQLUpdate builds the statement text from the same parameter collection that
		''' is attached to the command.
		''' </summary>
		Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

			Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
			cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
			CreateParameters(cmd)
			cmd.CommandText = GetSQLUpdate(cmd.Parameters)
			Return cmd

		End Function

		''' <summary>
		''' The text is a parameter-declaration prefix produced from the command's own parameters,
		''' followed by a DELETE filtered by the base key condition.
		''' </summary>
		Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
            Dim SQLParams As New System.Text.StringBuilder
			Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
			cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
	

			cmd.Parameters.Append(Parameters.NumCfgAtdWeb_CatAtdWeb)
			cmd.Parameters.Append(Parameters.CodComentario_CatAtdWeb)

            cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
            cmd.CommandText = cmd.CommandText & _
                "DELETE FROM [" + Me.QuerySource + "] WHERE " + GetWherePrimaryKey()
			Return cmd
	
		End Function

		''' <summary>
		''' Shared by the insert and update builders, so the parameter order here is the column
		''' order of both statements.
		''' </summary>
		Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
            cmd.Parameters.Append(Parameters.NumCfgAtdWeb_CatAtdWeb)
            cmd.Parameters.Append(Parameters.CodComentario_CatAtdWeb)

		End Sub
	
		#Region "Parameters"
		''' <summary>
		''' Each property read calls CriaADODBAParameter again rather than returning a stored
		''' object. The integer is declared with size 0 and the string as VarChar of size 30.
		''' </summary>
		<ComVisible(False)> _
		Public Class Parameters
		
                Public Shared ReadOnly Property NumCfgAtdWeb_CatAtdWeb As UAUADODB.Parameter
                    Get
                        Return UAUADODBUtil.CriaADODBAParameter("@NumCfgAtdWeb_CatAtdWeb", System.Data.SqlDbType.Int, 0)
                    End Get
                End Property

                Public Shared ReadOnly Property CodComentario_CatAtdWeb As UAUADODB.Parameter
                Get
                    Return UAUADODBUtil.CriaADODBAParameter("@CodComentario_CatAtdWeb", System.Data.SqlDbType.VarChar, 30)
                End Get
                End Property

		End Class
		#End Region	

		Protected Overrides Function GetPrimaryKeyFields() As String()
			' Names the two key columns, with the string key first.
			Return New String() { "CodComentario_CatAtdWeb","NumCfgAtdWeb_CatAtdWeb"}
		End Function

		''' <summary>
		''' Moves the cursor by rewinding and stepping forward, so each call costs Index steps.
		''' Index 2 gives Rewind plus two MoveNext, which lands on the third row. Index &lt;= 0
		''' lands on the first row. Index &gt;= RowCount steps RowCount - 1 times and ends on the
		''' last row.
		''' </summary>
		Public Sub Item(ByVal Index As Integer)
			If Index >= Me.RowCount Then
				Me.Rewind()
				' This loop runs RowCount - 1 times. When RowCount is 0, any Index of 0 or more
				' takes this branch and the loop body never runs, leaving only the Rewind.
				For i As Integer = 0 To Me.RowCount - 2
					Me.MoveNext()
				Next
			ElseIf Index <= 0 Then
				Me.Rewind()
			Else
				Me.Rewind()

				For i As Integer = 0 To Index - 1
					Me.MoveNext()
				Next

			End If


		End Sub


		#Region "JoinClause"
		''' <summary>
		''' Wraps a JoinParameter that belongs to JoinsProxy. JoinsProxy builds a new wrapper on
		''' every lookup, so the caches and tear-off here last only as long as one wrapper.
		''' </summary>
		<ComVisible(False)> _
		Public Class JoinClause

			Public Sub New(ByVal JParameter As JoinParameter)
				_joinparameter = JParameter
			End Sub
				
			Public ReadOnly Property TearOff As TearOffJoinParameter
				Get
					' Creates the tear-off once per JoinClause instance.
					If Not _tearOff IsNot Nothing Then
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
			''' Clears the join conditions on the shared parameter and the cached properties
			''' together, so the next property read creates and registers a new condition.
			''' </summary>
			Protected Sub ClearJoinConditions()
				_joinparameter.JoinConditions.Clear()
				_NumCfgAtdWeb_CatAtdWeb_J = Nothing
				_CodComentario_CatAtdWeb_J = Nothing
			End Sub

            Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, _
              Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

				Dim ColumnName As String
				If FromJoinClause Is Nothing then
					ColumnName = ColumnParameter.Name.Replace("@","")
				Else

					ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"
				End If

				Dim newJoinCondition As JoinCondition
				If _joinparameter.JoinConditions.ContainsKey(ColumnName) then
					newJoinCondition  = _joinparameter.JoinConditions.Item(ColumnName)
				Else
					newJoinCondition = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
					_joinparameter.AddJoinCondition(newJoinCondition)
				End If

				Return newJoinCondition
			End Function

        <ComVisible(False)> _
        Public class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
        
                ''' <summary>
                ''' Looks the condition up by the bare column name and creates and registers it only
                ''' when it is missing. Repeated reads therefore return the same condition.
                ''' </summary>
                Public ReadOnly Property NumCfgAtdWeb_CatAtdWeb() As JoinCondition
                Get
                    Dim where As JoinCondition 
					If Me._clause.JoinConditions.ContainsKey("NumCfgAtdWeb_CatAtdWeb") Then
						where  = Me._clause.JoinConditions("NumCfgAtdWeb_CatAtdWeb")
					Else
						where  = New JoinCondition("NumCfgAtdWeb_CatAtdWeb", Parameters.NumCfgAtdWeb_CatAtdWeb, "", WhereParameter.Operand.Equal, False, Nothing, "CategComentAtendimentoUAUWEB")
                        Me._clause.AddJoinCondition(where)
					End If
                        
                    Return where
                End Get
                End Property

                Public ReadOnly Property CodComentario_CatAtdWeb() As JoinCondition
                Get
                    Dim where As JoinCondition 
					If Me._clause.JoinConditions.ContainsKey("CodComentario_CatAtdWeb") Then
						where  = Me._clause.JoinConditions("CodComentario_CatAtdWeb")
					Else
						where  = New JoinCondition("CodComentario_CatAtdWeb", Parameters.CodComentario_CatAtdWeb, "", WhereParameter.Operand.Equal, False, Nothing, "CategComentAtendimentoUAUWEB")
                        Me._clause.AddJoinCondition(where)
					End If
                        
                    Return where
                End Get
                End Property

            Private _clause As JoinParameter
        End Class

				''' <summary>
				''' Caches the tear-off result on this wrapper. A new wrapper from JoinsProxy still
				''' finds the same condition through the dictionary lookup.
				''' </summary>
				Public ReadOnly Property NumCfgAtdWeb_CatAtdWeb() As JoinCondition 
					Get
						If _NumCfgAtdWeb_CatAtdWeb_J Is Nothing Then
							_NumCfgAtdWeb_CatAtdWeb_J = TearOff.NumCfgAtdWeb_CatAtdWeb
						End If
						Return _NumCfgAtdWeb_CatAtdWeb_J
					End Get
				End Property

				Public ReadOnly Property CodComentario_CatAtdWeb() As JoinCondition 
					Get
						If _CodComentario_CatAtdWeb_J Is Nothing Then
							_CodComentario_CatAtdWeb_J = TearOff.CodComentario_CatAtdWeb
						End If
						Return _CodComentario_CatAtdWeb_J
					End Get
				End Property

			Private _NumCfgAtdWeb_CatAtdWeb_J As JoinCondition = Nothing
			Private _CodComentario_CatAtdWeb_J As JoinCondition = Nothing


			Private _joinparameter As JoinParameter
			Private _tearOff As TearOffJoinParameter
		End Class
		#End Region	

		''' <summary>
		''' On the first read, creates the proxy and registers it with Query.SetJoins. Later reads
		''' return the same proxy without registering it again.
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
	
		
		<ComVisible(False)> _
		Public Class JoinsProxy
			Inherits ListJoinsParameter


			''' <summary>
			''' Returns Nothing for an unknown alias. Otherwise it returns a new JoinClause around
			''' the stored JoinParameter on every call.
			''' </summary>
			Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
				Get
					If MyBase.Contains(JoinedAlias) Then
						Item = New JoinClause(MyBase.Item(JoinedAlias))
					Else
						Item = Nothing
					End If
				End Get
			End Property
	
		End Class
		
	    Private _joins As JoinsProxy = Nothing

	#Region "Validacoes"
	
	''' <summary>
	''' Currently the only check performed is the not-null check below. Rethrowing with Throw keeps
	''' the original stack trace.
	''' </summary>
	Private Sub ValidaDados(ByVal objCategComentAtendimentoUAUWEBInfo as CategComentAtendimentoUAUWEBInfo )

		Try

	
			ValidaDadosNotNull(objCategComentAtendimentoUAUWEBInfo)

		Catch Excptn As Exception
		    Throw
		End Try
	End Sub

    Private Sub ValidaDELETE(ByVal CodComentario_CatAtdWeb as String, ByVal NumCfgAtdWeb_CatAtdWeb as Integer )
    End Sub


	''' <summary>
	''' Collects the names of the null fields into a comma-separated list. Only the string key is
	''' checked, because the integer key is a value type and cannot be Nothing. A null key raises
	''' ExceptionValoresInvalidos with "CodComentario_CatAtdWeb,".
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objCategComentAtendimentoUAUWEBInfo as CategComentAtendimentoUAUWEBInfo)

		Dim campos As String = "" ' Campos de Nulo

		Try
		  	If objCategComentAtendimentoUAUWEBInfo.CodComentario_CatAtdWeb Is Nothing Then
				campos += "CodComentario_CatAtdWeb,"
			End If
	
			If Not campos = ""  Then
				Throw New ExceptionValoresInvalidos("", campos)
			End If

		Catch Excptn As Exception
		 	Throw 
		End Try
	End Sub

    ''' <summary>
    ''' When rows are already loaded, it first searches for a row with the same key and adds a new
    ''' row only if that search ends at EOF. If a match is found, the values are written into that
    ''' existing row instead. When no rows are loaded, it adds a row directly.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objCategComentAtendimentoUAUWEBInfo as CategComentAtendimentoUAUWEBInfo)
		Try
			ValidaDados(objCategComentAtendimentoUAUWEBInfo)

            If Not Me.RowCount = 0 Then
                Me.FindByPrimaryKey(objCategComentAtendimentoUAUWEBInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
			End If
	
			' The assignments go to whatever row is current after the find or AddNew above.
			Me.NumCfgAtdWeb_CatAtdWeb = objCategComentAtendimentoUAUWEBInfo.NumCfgAtdWeb_CatAtdWeb
			Me.CodComentario_CatAtdWeb = objCategComentAtendimentoUAUWEBInfo.CodComentario_CatAtdWeb
			
		Catch Excptn As Exception
		 	Throw 
		End Try
	End Sub
	
    ''' <summary>
    ''' Validation runs before the base insert, so a null string key never reaches the database
    ''' command.
    ''' </summary>
    Public Sub Insert(ByVal objCategComentAtendimentoUAUWEBInfo as CategComentAtendimentoUAUWEBInfo)
		Try
			ValidaDados(objCategComentAtendimentoUAUWEBInfo)
			MyBase.Insert(objCategComentAtendimentoUAUWEBInfo)
		Catch Excptn As Exception
		 	Throw 
		End Try
	End Sub

    ''' <summary>
    ''' Validates the same way as Insert before the base class applies the change.
    ''' </summary>
    Public Sub Alter(ByVal objCategComentAtendimentoUAUWEBInfo as CategComentAtendimentoUAUWEBInfo)
		Try
			ValidaDados(objCategComentAtendimentoUAUWEBInfo)
			MyBase.Alter(objCategComentAtendimentoUAUWEBInfo)

	    Catch Excptn As Exception
		    Throw 
		End Try

	End Sub

    ''' <summary>
    ''' Packs the two keys into an Info object and delegates to the Info overload, which does the
    ''' actual work.
    ''' </summary>
    Public Sub Delete(ByVal CodComentario_CatAtdWeb as String, ByVal NumCfgAtdWeb_CatAtdWeb as Integer)
		Try
			ValidaDELETE(CodComentario_CatAtdWeb, NumCfgAtdWeb_CatAtdWeb)

            Dim objInfo As New CategComentAtendimentoUAUWEBInfo()
			
			objInfo.NumCfgAtdWeb_CatAtdWeb = NumCfgAtdWeb_CatAtdWeb
			objInfo.CodComentario_CatAtdWeb = CodComentario_CatAtdWeb
				
			Me.Delete(objInfo)

        Catch Excptn As Exception
			Throw 
		End Try
    End Sub

    ''' <summary>
    ''' Deletes the row in the database through the base class first. If rows are loaded locally, it
    ''' then removes the matching in-memory row as well, so the loaded set matches the table.
    ''' </summary>
    Public Sub Delete(ByVal objCategComentAtendimentoUAUWEBInfo as CategComentAtendimentoUAUWEBInfo)
        Dim objDAL As New CategComentAtendimentoUAUWEB
		Try
			ValidaDELETE(objCategComentAtendimentoUAUWEBInfo.CodComentario_CatAtdWeb,objCategComentAtendimentoUAUWEBInfo.NumCfgAtdWeb_CatAtdWeb)

            MyBase.Delete(objCategComentAtendimentoUAUWEBInfo)
			If Not Me.RowCount = 0 Then
				' The position and filter are saved before FindByPrimaryKey moves the cursor, and
				' restored after the local delete.
				Me.ArmazenarPosicaoEFiltro()

                Dim objInfo As New CategComentAtendimentoUAUWEBInfo()
				objInfo.NumCfgAtdWeb_CatAtdWeb = objCategComentAtendimentoUAUWEBInfo.NumCfgAtdWeb_CatAtdWeb
				objInfo.CodComentario_CatAtdWeb = objCategComentAtendimentoUAUWEBInfo.CodComentario_CatAtdWeb
				Me.FindByPrimaryKey(objInfo)
				If not Me.DefaultView.EOF Then
					' The local row is removed only when the find stops on a matching row.
					' AcceptChanges is applied to just that current row.
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				Me.RestaurarPosicaoFiltro()
			End If
			
		Catch Excptn As Exception
		    Throw 
		End Try
    End Sub

	Public Function GetInfoData() As CategComentAtendimentoUAUWEBInfo
        ' Copies the two key values of the current row into a new Info object.
        Dim objInfo As New CategComentAtendimentoUAUWEBInfo()

		' The condition fails when EOF or BOF is set, that is, when there is no current row. In
		' that case the returned object keeps its freshly constructed values.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
                objInfo.NumCfgAtdWeb_CatAtdWeb = NumCfgAtdWeb_CatAtdWeb
                objInfo.CodComentario_CatAtdWeb = CodComentario_CatAtdWeb
        End If
		Return objInfo	
	End Function

#End Region
End Class
