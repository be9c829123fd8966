' Maps the UsrLot table onto an ADODB-backed entity: it loads rows with SQL text, exposes the five
' columns through typed and string accessors, and builds the insert, update and delete commands
' the base entity runs. Where, Aggregate and Joins are helper objects created on first read;
' reading their column properties registers parameters on the entity's shared Query, so property
' access is what builds up a dynamic query. The matching Reset and Clear methods undo that
' registration. The Parameters class supplies the column parameters built here, and their names,
' with the '@' stripped, also serve as column names in the generated SQL. The UsrLotInfo-based
' methods check the two key columns and then hand off to the base class. AddNew edits only the
' loaded rows, while Delete calls the base Delete and then also drops the matching loaded row.
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Text
Imports System.Runtime.InteropServices

Partial Public MustInherit Class _UsrLot
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' QuerySource is set before anything else runs, since LoadAll, LoadByPrimaryKey, the command
	''' builders and the where-parameter registration all read it to name the table.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "UsrLot"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Loads every row with no filter; the parameter dictionary is passed as Nothing because this
	''' SQL text has no placeholders.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim parametros As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' The arguments come as Depto_ul then User_ul, matching GetPrimaryKeyFields, but they go into
	''' the dictionary User_ul first, the same order GetDeleteCommand appends its parameters. The
	''' SQL is the declaration prefix from CriaDeclaracaoParametros, then SELECT ... WHERE, then the
	''' key predicate from GetWherePrimaryKey, and the Boolean returned is whatever LoadFromSql
	''' reports for that text.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Depto_ul As String, ByVal User_ul As String) As Boolean
		Dim parametros As ListDictionary = New ListDictionary()
		Dim sqlWhere As String = ""

		parametros.Add(Parameters.User_ul, User_ul)
		parametros.Add(Parameters.Depto_ul, Depto_ul)

		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		' sqlWhere is still empty here, so this text ends at 'WHERE '; the key predicate is
		' fetched on the next line and appended only inside the LoadFromSql call, and dropping
		' that final concatenation would send an incomplete WHERE.
		sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlWhere
		sqlWhere = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(sql & sqlWhere, parametros, CommandTypeEnum.adCmdText)
	End Function

#Region "Where Clause"
    ''' <summary>
    ''' Builds filter conditions for the owning entity's Query. Each column property goes through
    ''' TearOff once and then returns the cached WhereParameter, so reading Where.User_ul twice
    ''' registers one condition, not two.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' Created on first read and kept, so every cached column property of this clause uses the
		''' same tear-off, which holds this clause to reach its entity.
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
		''' <summary>
		''' Every property read here creates a new WhereParameter with the Equal operand and
		''' registers it with the entity's Query under QuerySource, with no caching; reading
		''' TearOff.User_ul twice adds two conditions on the same column, which lets a caller put
		''' two conditions on one column.
		''' </summary>
		<ComVisible(False)>Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property User_ul() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.User_ul, Parameters.User_ul, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Depto_ul() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Depto_ul, Parameters.Depto_ul, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cargo_ul() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Cargo_ul, Parameters.Cargo_ul, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_Ul() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.UsrAlt_Ul, Parameters.UsrAlt_Ul, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_Ul() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DataAlt_Ul, Parameters.DataAlt_Ul, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Private _clause as WhereClause
		End Class
		#End Region	

    	''' <summary>
    	''' The first read registers a condition through TearOff and stores it; later reads return
    	''' that same object without registering again.
    	''' </summary>
    	Public ReadOnly Property User_ul() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _User_ul_W Is Nothing Then
					_User_ul_W = TearOff.User_ul
				End If
				Return _User_ul_W
			End Get
		End Property

    	Public ReadOnly Property Depto_ul() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Depto_ul_W Is Nothing Then
					_Depto_ul_W = TearOff.Depto_ul
				End If
				Return _Depto_ul_W
			End Get
		End Property

    	Public ReadOnly Property Cargo_ul() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Cargo_ul_W Is Nothing Then
					_Cargo_ul_W = TearOff.Cargo_ul
				End If
				Return _Cargo_ul_W
			End Get
		End Property

    	Public ReadOnly Property UsrAlt_Ul() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _UsrAlt_Ul_W Is Nothing Then
					_UsrAlt_Ul_W = TearOff.UsrAlt_Ul
				End If
				Return _UsrAlt_Ul_W
			End Get
		End Property

    	Public ReadOnly Property DataAlt_Ul() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _DataAlt_Ul_W Is Nothing Then
					_DataAlt_Ul_W = TearOff.DataAlt_Ul
				End If
				Return _DataAlt_Ul_W
			End Get
		End Property

		''' <summary>
		''' One cache slot per column, filled by the properties above and cleared only by
		''' WhereClauseReset.
		''' </summary>
		Private _User_ul_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Depto_ul_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Cargo_ul_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _UsrAlt_Ul_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _DataAlt_Ul_W As Talledex.UAU.DAL.WhereParameter = Nothing

			''' <summary>
			''' Clears the cached parameters and flushes the Query's where list together; clearing
			''' only the cache would let the next read register another condition next to the old
			''' one, while flushing only the Query would leave these properties returning the old
			''' objects without registering new ones.
			''' </summary>
			Public Sub WhereClauseReset()

			_User_ul_W = Nothing
			_Depto_ul_W = Nothing
			_Cargo_ul_W = Nothing
			_UsrAlt_Ul_W = Nothing
			_DataAlt_Ul_W = Nothing
				Me._entity.Query.FlushWhereParameters()

			End Sub
	
		Private _entity As Talledex.UAU.DAL.BusinessEntity
		Private _tearOff As TearOffWhereParameter	
    End Class	

	''' <summary>
	''' Created once and kept for the entity's life, so the conditions cached inside WhereClause
	''' persist across reads of Where.
	''' </summary>
	Public ReadOnly Property Where As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = new WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property
	
	Private _whereClause as WhereClause = Nothing	
#End Region	

#Region "Aggregate Clause"
	''' <summary>
	''' Same pattern as WhereClause for aggregates: the properties cache the AggregateParameter the
	''' tear-off registers, and AggregateClauseReset clears both. Unlike the where parameters, these
	''' are registered with AddAggregateParameter without the QuerySource argument.
	''' </summary>
	<ComVisible(False)>
	Public Class AggregateClause

        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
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
		<ComVisible(False)> Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
		''' <summary>
		''' Each read builds a new AggregateParameter from the column name and the matching
		''' Parameters entry and registers it, with no caching at this level.
		''' </summary>
		Public ReadOnly Property User_ul() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.User_ul, Parameters.User_ul)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Depto_ul() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Depto_ul, Parameters.Depto_ul)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Cargo_ul() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Cargo_ul, Parameters.Cargo_ul)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Ul() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.UsrAlt_Ul, Parameters.UsrAlt_Ul)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataAlt_Ul() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DataAlt_Ul, Parameters.DataAlt_Ul)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' The first read registers through TearOff and stores the result; later reads return that
		''' object without registering again.
		''' </summary>
		Public ReadOnly Property User_ul() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _User_ul_W Is Nothing Then
					_User_ul_W = TearOff.User_ul
				End If
				Return _User_ul_W
			End Get
		End Property

		Public ReadOnly Property Depto_ul() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _Depto_ul_W Is Nothing Then
					_Depto_ul_W = TearOff.Depto_ul
				End If
				Return _Depto_ul_W
			End Get
		End Property

		Public ReadOnly Property Cargo_ul() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _Cargo_ul_W Is Nothing Then
					_Cargo_ul_W = TearOff.Cargo_ul
				End If
				Return _Cargo_ul_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Ul() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _UsrAlt_Ul_W Is Nothing Then
					_UsrAlt_Ul_W = TearOff.UsrAlt_Ul
				End If
				Return _UsrAlt_Ul_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_Ul() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _DataAlt_Ul_W Is Nothing Then
					_DataAlt_Ul_W = TearOff.DataAlt_Ul
				End If
				Return _DataAlt_Ul_W
			End Get
		End Property

		Private _User_ul_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Depto_ul_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Cargo_ul_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _UsrAlt_Ul_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _DataAlt_Ul_W As Talledex.UAU.DAL.AggregateParameter = Nothing

		''' <summary>
		''' Clears the five cached aggregates and flushes the Query's aggregate list in one step,
		''' for the same reason as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		_User_ul_W = Nothing
		_Depto_ul_W = Nothing
		_Cargo_ul_W = Nothing
		_UsrAlt_Ul_W = Nothing
		_DataAlt_Ul_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As Talledex.UAU.DAL.BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class	

	''' <summary>
	''' Created on first read and kept, so cached aggregates persist across reads of Aggregate.
	''' </summary>
	Public ReadOnly Property Aggregate As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = new AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property
	
	Private _aggregateClause as AggregateClause = Nothing	
#End Region	
	
	
		''' <summary>
		''' Builds a positional INSERT from the parameters CreateParameters appends, so the column
		''' list, the '?' list and the parameter collection share one order. With the five
		''' parameters this gives INSERT INTO [UsrLot]
		''' ([User_ul],[Depto_ul],[Cargo_ul],[UsrAlt_Ul],[DataAlt_Ul]) VALUES (?,?,?,?,?).
		''' </summary>
		Protected Overrides Function GetInsertCommand() As Command

			Dim cmd as Command = new Command()		
			Dim fieldCnt as StringBuilder = new StringBuilder()
			Dim argCnt as StringBuilder = new StringBuilder()
				
			cmd.CommandType = CommandTypeEnum.adCmdText

			CreateParameters(cmd)

			Dim p as Parameter
			For Each p In cmd.Parameters
				fieldCnt.Append("[")
				' Parameter names carry an '@' prefix, as in '@Cargo_ul'; stripping it yields the
				' column name, so a name in Parameters must match its column exactly apart from
				' that prefix.
				fieldCnt.Append(p.Name.Replace("@", ""))
				fieldCnt.Append("],")
				argCnt.Append("?,")			
			Next

			' ToString(0, Length - 1) drops the trailing comma left by the loop; this needs at
			' least one parameter, since an empty builder would give a length of -1, and
			' CreateParameters always appends five.
			cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, fieldCnt.ToString(0, fieldCnt.Length - 1), argCnt.ToString(0, argCnt.Length - 1))

			Return cmd
		End Function 'GetInsertCommand

		''' <summary>
		''' Uses the same five parameters as the insert; the SQL text comes from the base
		''' GetSQLUpdate, which receives that parameter collection.
		''' </summary>
		Protected Overrides Function GetUpdateCommand() As Command
			Dim cmd As Command = New Command()
			cmd.CommandType = CommandTypeEnum.adCmdText
			CreateParameters(cmd)

			cmd.CommandText = GetSQLUpdate(cmd.Parameters)

			Return cmd
		End Function 'GetUpdateCommand

				
		''' <summary>
		''' Only the two key parameters go on the delete command, User_ul then Depto_ul, and the
		''' text is the declaration prefix followed by DELETE ... WHERE and the key predicate from
		''' GetWherePrimaryKey.
		''' </summary>
		Protected Overrides Function GetDeleteCommand() As Command


			Dim field As StringBuilder = New StringBuilder()

			Dim cmd As Command = New Command()
			cmd.CommandType = CommandTypeEnum.adCmdText

			cmd.Parameters.Append(Parameters.User_ul)
			cmd.Parameters.Append(Parameters.Depto_ul)

			' CriaDeclaracaoParametros receives the command after both parameters are appended, so
			' the two Append calls must come first; the DELETE text is added after its result.
			cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
			cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()
		
			Return cmd
		End Function 'GetDeleteCommand
		
		''' <summary>
		''' Appends all five column parameters in a fixed order that GetInsertCommand's column and
		''' '?' lists follow; a new column needs a line here and a matching entry in Parameters.
		''' </summary>
		Private Sub CreateParameters(ByVal cmd As Command)
	
		  cmd.Parameters.Append(Parameters.User_ul)
		  cmd.Parameters.Append(Parameters.Depto_ul)
		  cmd.Parameters.Append(Parameters.Cargo_ul)
		  cmd.Parameters.Append(Parameters.UsrAlt_Ul)
		  cmd.Parameters.Append(Parameters.DataAlt_Ul)
		End Sub

    ''' <summary>
    ''' Key columns in the order Depto_ul, User_ul; LoadByPrimaryKey and Delete(String, String) take
    ''' their arguments in this same order.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Depto_ul", "User_ul"}
    End Function


		''' <summary>
		''' Positions the cursor by stepping from the first row. Index 3 means Rewind and then three
		''' MoveNext calls, so the cursor lands on the fourth row. Zero or a negative index stays on
		''' the first row. An index at or beyond RowCount steps RowCount - 1 times, to the last row.
		''' </summary>
		Public Sub Item(ByVal Index As Integer)  
			Dim i As Integer
			' With an empty recordset any Index of zero or more lands here; the loop runs from 0
			' to -2, so only Rewind happens.
			If Index >= Me.RowCount Then
				Me.Rewind()
				For i = 0 To Me.RowCount - 2
					Me.MoveNext()
				Next
			ElseIf Index <= 0 Then 
				'MoveFirst
				Me.Rewind()
			Else
				Me.Rewind()
				For i = 0 To Index - 1
					Me.MoveNext()
				Next
			End If	
		End Sub

		'********************* START Property Accessors ***********************

        <ComVisible(False)>
        Public Class Parameters
            
			''' <summary>
			''' Each property calls CriaADODBAParameter on every read rather than returning a stored
			''' object. The varchar lengths are 8 for User_ul and UsrAlt_Ul and 5 for Depto_ul and
			''' Cargo_ul, while DataAlt_Ul is a DateTime passed a size of 0.
			''' </summary>
			Public Shared ReadOnly Property User_ul() As Parameter
				Get               
					Return UAUADODBUtil.CriaADODBAParameter("@User_ul", System.Data.SqlDbType.VarChar, 8)

				End Get
			End Property

			Public Shared ReadOnly Property Depto_ul() As Parameter
				Get               
					Return UAUADODBUtil.CriaADODBAParameter("@Depto_ul", System.Data.SqlDbType.VarChar, 5)

				End Get
			End Property

			Public Shared ReadOnly Property Cargo_ul() As Parameter
				Get               
					Return UAUADODBUtil.CriaADODBAParameter("@Cargo_ul", System.Data.SqlDbType.VarChar, 5)

				End Get
			End Property

			Public Shared ReadOnly Property UsrAlt_Ul() As Parameter
				Get               
					Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_Ul", System.Data.SqlDbType.VarChar, 8)

				End Get
			End Property

			Public Shared ReadOnly Property DataAlt_Ul() As Parameter
				Get               
					Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_Ul", System.Data.SqlDbType.DateTime, 0)

				End Get
			End Property

		End Class

        ''' <summary>
        ''' Carries the same five names as ColumnNames, but as instance properties on a COM class,
        ''' whereas ColumnNames holds constants and is marked ComVisible(False).
        ''' </summary>
        <ComClass()>
        Public Class UsrLotColumnNames

            Public ReadOnly Property User_ul As String
                Get
                    Return "User_ul"
                End Get
            End Property
            Public ReadOnly Property Depto_ul As String
                Get
                    Return "Depto_ul"
                End Get
            End Property
            Public ReadOnly Property Cargo_ul As String
                Get
                    Return "Cargo_ul"
                End Get
            End Property
            Public ReadOnly Property UsrAlt_Ul As String
                Get
                    Return "UsrAlt_Ul"
                End Get
            End Property
            Public ReadOnly Property DataAlt_Ul As String
                Get
                    Return "DataAlt_Ul"
                End Get
            End Property


        End Class
        Private aud As UsrLotColumnNames

		''' <summary>
		''' Creates the names object on the first call, stores it in aud, and returns that same
		''' instance afterwards.
		''' </summary>
		Public Function ColumnNamesCOM() As UsrLotColumnNames
			If aud Is Nothing Then
				aud = new UsrLotColumnNames()
			End If
			Return aud
		End Function
        <ComVisible(False)>
        Public Class ColumnNames
            
            Public Const User_ul As String = "User_ul"
            Public Const Depto_ul As String = "Depto_ul"
            Public Const Cargo_ul As String = "Cargo_ul"
            Public Const UsrAlt_Ul As String = "UsrAlt_Ul"
            Public Const DataAlt_Ul As String = "DataAlt_Ul"

		End Class
	
		''' <summary>
		''' The typed accessors read and write the current row through GetField, passed the MyFields
		''' slot and the column name; the s_ variants below are the null-aware string forms.
		''' </summary>
		Public Overridable Property User_ul As String
			Get
				Return Me.GetString(Me.GetField(fields.User_ul, ColumnNames.User_ul))
			End Get
			Set(ByVal Value As String)
				Me.SetString(Me.GetField(fields.User_ul, ColumnNames.User_ul), Value)
			End Set
		End Property
	
		Public Overridable Property Depto_ul As String
			Get
				Return Me.GetString(Me.GetField(fields.Depto_ul, ColumnNames.Depto_ul))
			End Get
			Set(ByVal Value As String)
				Me.SetString(Me.GetField(fields.Depto_ul, ColumnNames.Depto_ul), Value)
			End Set
		End Property
	
		Public Overridable Property Cargo_ul As String
			Get
				Return Me.GetString(Me.GetField(fields.Cargo_ul, ColumnNames.Cargo_ul))
			End Get
			Set(ByVal Value As String)
				Me.SetString(Me.GetField(fields.Cargo_ul, ColumnNames.Cargo_ul), Value)
			End Set
		End Property
	
		Public Overridable Property UsrAlt_Ul As String
			Get
				Return Me.GetString(Me.GetField(fields.UsrAlt_Ul, ColumnNames.UsrAlt_Ul))
			End Get
			Set(ByVal Value As String)
				Me.SetString(Me.GetField(fields.UsrAlt_Ul, ColumnNames.UsrAlt_Ul), Value)
			End Set
		End Property
	
		Public Overridable Property DataAlt_Ul As Datetime
			Get
				Return Me.GetDateTime(Me.GetField(fields.DataAlt_Ul, ColumnNames.DataAlt_Ul))
			End Get
			Set(ByVal Value As Datetime)
				Me.SetDateTime(Me.GetField(fields.DataAlt_Ul, ColumnNames.DataAlt_Ul), Value)
			End Set
		End Property
	
		''' <summary>
		''' A null column reads as String.Empty rather than Nothing; other values come back as text
		''' from GetStringAsString.
		''' </summary>
		Public Overridable Property s_User_ul As String
			Get
				If Me.IsColumnNull(ColumnNames.User_ul) Then
					Return String.Empty
				Else
					Return Me.GetStringAsString(Me.GetField(fields.User_ul, ColumnNames.User_ul))
				End If
			End Get
			Set(ByVal Value As String)
				' VB's = treats Nothing as equal to String.Empty, so both Nothing and "" set the
				' column to null; any other text goes through SetStringAsString and is stored
				' through User_ul.
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.User_ul)			
				Else
					Me.User_ul = Me.SetStringAsString(Value)
				End If
			End Set
		End Property
	
		Public Overridable Property s_Depto_ul As String
			Get
				If Me.IsColumnNull(ColumnNames.Depto_ul) Then
					Return String.Empty
				Else
					Return Me.GetStringAsString(Me.GetField(fields.Depto_ul, ColumnNames.Depto_ul))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Depto_ul)			
				Else
					Me.Depto_ul = Me.SetStringAsString(Value)
				End If
			End Set
		End Property
	
		Public Overridable Property s_Cargo_ul As String
			Get
				If Me.IsColumnNull(ColumnNames.Cargo_ul) Then
					Return String.Empty
				Else
					Return Me.GetStringAsString(Me.GetField(fields.Cargo_ul, ColumnNames.Cargo_ul))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Cargo_ul)			
				Else
					Me.Cargo_ul = Me.SetStringAsString(Value)
				End If
			End Set
		End Property
	
		Public Overridable Property s_UsrAlt_Ul As String
			Get
				If Me.IsColumnNull(ColumnNames.UsrAlt_Ul) Then
					Return String.Empty
				Else
					Return Me.GetStringAsString(Me.GetField(fields.UsrAlt_Ul, ColumnNames.UsrAlt_Ul))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.UsrAlt_Ul)			
				Else
					Me.UsrAlt_Ul = Me.SetStringAsString(Value)
				End If
			End Set
		End Property
	
		''' <summary>
		''' The date column follows the same null rule; non-null values come back formatted by
		''' GetDateTimeAsString.
		''' </summary>
		Public Overridable Property s_DataAlt_Ul As String
			Get
				If Me.IsColumnNull(ColumnNames.DataAlt_Ul) Then
					Return String.Empty
				Else
					Return Me.GetDateTimeAsString(Me.GetField(fields.DataAlt_Ul, ColumnNames.DataAlt_Ul))
				End If
			End Get
			Set(ByVal Value As String)
				' Text other than empty or Nothing is converted by SetDateTimeAsString before
				' DataAlt_Ul stores it, so what happens on text that is not a date depends on that
				' method.
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.DataAlt_Ul)			
				Else
					Me.DataAlt_Ul = Me.SetDateTimeAsString(Value)
				End If
			End Set
		End Property
	
		'********************* END Property Accessors ***********************
		Private fields As MyFields = new MyFields()
	
		''' <summary>
		''' Holds one Field slot per column, passed as the first argument of every GetField call
		''' above.
		''' </summary>
		Private Class MyFields
				Public Property User_ul As Field
				Public Property Depto_ul As Field
				Public Property Cargo_ul As Field
				Public Property UsrAlt_Ul As Field
				Public Property DataAlt_Ul As Field
		End Class

#Region "Join Clause"
		''' <summary>
		''' Wraps one JoinParameter taken from Joins; TearOff, the cached column properties and
		''' AddJoinCondition all add conditions to that parameter's JoinConditions dictionary.
		''' </summary>
		<ComVisible(False)>
        Public Class JoinClause

			Public Sub New(ByVal JParameter as JoinParameter)
				Me._joinparameter = JParameter
			End Sub
			
			Public ReadOnly Property TearOff As TearOffJoinParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffJoinParameter(Me._joinparameter)
					End If

					Return _tearOff
				End Get
			End Property

			Public Sub AddResultColumn(ByVal ColumnName as String)
				Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
			End Sub
			
			Public Sub ClearResultColumn()
				Me._joinparameter.ClearResultColumnFromJoinedTable()
			End Sub
			
			''' <summary>
			''' Empties the dictionary and the five cached conditions together, so the next property
			''' read makes a new condition instead of returning one that was removed from the
			''' dictionary.
			''' </summary>
			Protected Sub ClearJoinConditions()
				Me._joinparameter.JoinConditions.Clear()
				Me._User_ul_J = Nothing
				Me._Depto_ul_J = Nothing
				Me._Cargo_ul_J = Nothing
				Me._UsrAlt_Ul_J = Nothing
				Me._DataAlt_Ul_J = Nothing
			End Sub
			
			''' <summary>
			''' Returns the condition already stored under the computed name if there is one, in
			''' which case Operand is ignored; otherwise it creates the condition with Operand and
			''' adds it.
			''' </summary>
			Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
				
				Dim joincondition As JoinCondition
				Dim fullname As String
				
				' With no source clause the key is the bare column, so '@Depto_ul' gives
				' 'Depto_ul', the key the TearOff properties look up. With a source clause whose
				' JoinedAlias is L it becomes '[L].[Depto_ul]', so the same column from two
				' aliases yields two conditions.
				If (FromJoinClause Is Nothing) Then
					fullname = ColumnParameter.Name.Replace("@", "")
				Else
					fullname = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
				End If
				
				If (Me._joinparameter.JoinConditions.ContainsKey(fullname)) Then
					joincondition = Me._joinparameter.JoinConditions(fullname)
				Else
					joincondition = New JoinCondition(fullname, ColumnParameter, "", Operand, False, Nothing, Nothing)
					Me._joinparameter.AddJoinCondition(joincondition)
				End If
				
				Return joincondition
			End Function	

		#Region "TearOff's"
            ''' <summary>
            ''' Each property returns the condition stored under the bare column name, or creates
            ''' one with the Equal operand and the text "UsrLot" and adds it. Unlike the where
            ''' tear-off, repeated reads here do not add duplicates.
            ''' </summary>
            <ComVisible(False)>
            Public Class TearOffJoinParameter


                Public Sub New(ByVal clause As JoinParameter)
                    Me._clause = clause
                End Sub


                Public ReadOnly Property User_ul() As JoinCondition
                    Get
                        Dim where As JoinCondition

                        If (Me._clause.JoinConditions.ContainsKey("User_ul")) Then
                            where = Me._clause.JoinConditions("User_ul")
                        Else
                            where = New JoinCondition(ColumnNames.User_ul, Parameters.User_ul, "", WhereParameter.Operand.Equal, False, Nothing, "UsrLot")
                            Me._clause.AddJoinCondition(where)
                        End If

                        Return where
                    End Get
                End Property

                Public ReadOnly Property Depto_ul() As JoinCondition
                    Get
                        Dim where As JoinCondition

                        If (Me._clause.JoinConditions.ContainsKey("Depto_ul")) Then
                            where = Me._clause.JoinConditions("Depto_ul")
                        Else
                            where = New JoinCondition(ColumnNames.Depto_ul, Parameters.Depto_ul, "", WhereParameter.Operand.Equal, False, Nothing, "UsrLot")
                            Me._clause.AddJoinCondition(where)
                        End If

                        Return where
                    End Get
                End Property

                Public ReadOnly Property Cargo_ul() As JoinCondition
                    Get
                        Dim where As JoinCondition

                        If (Me._clause.JoinConditions.ContainsKey("Cargo_ul")) Then
                            where = Me._clause.JoinConditions("Cargo_ul")
                        Else
                            where = New JoinCondition(ColumnNames.Cargo_ul, Parameters.Cargo_ul, "", WhereParameter.Operand.Equal, False, Nothing, "UsrLot")
                            Me._clause.AddJoinCondition(where)
                        End If

                        Return where
                    End Get
                End Property

                Public ReadOnly Property UsrAlt_Ul() As JoinCondition
                    Get
                        Dim where As JoinCondition

                        If (Me._clause.JoinConditions.ContainsKey("UsrAlt_Ul")) Then
                            where = Me._clause.JoinConditions("UsrAlt_Ul")
                        Else
                            where = New JoinCondition(ColumnNames.UsrAlt_Ul, Parameters.UsrAlt_Ul, "", WhereParameter.Operand.Equal, False, Nothing, "UsrLot")
                            Me._clause.AddJoinCondition(where)
                        End If

                        Return where
                    End Get
                End Property

                Public ReadOnly Property DataAlt_Ul() As JoinCondition
                    Get
                        Dim where As JoinCondition

                        If (Me._clause.JoinConditions.ContainsKey("DataAlt_Ul")) Then
                            where = Me._clause.JoinConditions("DataAlt_Ul")
                        Else
                            where = New JoinCondition(ColumnNames.DataAlt_Ul, Parameters.DataAlt_Ul, "", WhereParameter.Operand.Equal, False, Nothing, "UsrLot")
                            Me._clause.AddJoinCondition(where)
                        End If

                        Return where
                    End Get
                End Property


                Private _clause As JoinParameter
            End Class
		#End Region

            ''' <summary>
            ''' Caches the condition on this JoinClause, but JoinsProxy builds a new JoinClause on
            ''' every lookup, so this cache lasts only while the caller keeps the object; the
            ''' dictionary check in TearOff still stops a duplicate.
            ''' </summary>
            Public ReadOnly Property User_ul() As JoinCondition
                Get
                    If (_User_ul_J Is Nothing) Then
                        _User_ul_J = TearOff.User_ul
                    End If

                    Return _User_ul_J
                End Get
            End Property

            Public ReadOnly Property Depto_ul() As JoinCondition
                Get
                    If (_Depto_ul_J Is Nothing) Then
                        _Depto_ul_J = TearOff.Depto_ul
                    End If

                    Return _Depto_ul_J
                End Get
            End Property

            Public ReadOnly Property Cargo_ul() As JoinCondition
                Get
                    If (_Cargo_ul_J Is Nothing) Then
                        _Cargo_ul_J = TearOff.Cargo_ul
                    End If

                    Return _Cargo_ul_J
                End Get
            End Property

            Public ReadOnly Property UsrAlt_Ul() As JoinCondition
                Get
                    If (_UsrAlt_Ul_J Is Nothing) Then
                        _UsrAlt_Ul_J = TearOff.UsrAlt_Ul
                    End If

                    Return _UsrAlt_Ul_J
                End Get
            End Property

            Public ReadOnly Property DataAlt_Ul() As JoinCondition
                Get
                    If (_DataAlt_Ul_J Is Nothing) Then
                        _DataAlt_Ul_J = TearOff.DataAlt_Ul
                    End If

                    Return _DataAlt_Ul_J
                End Get
            End Property


            Private _User_ul_J As JoinCondition = Nothing
            Private _Depto_ul_J As JoinCondition = Nothing
            Private _Cargo_ul_J As JoinCondition = Nothing
            Private _UsrAlt_Ul_J As JoinCondition = Nothing
            Private _DataAlt_Ul_J As JoinCondition = Nothing
						
		Private _joinparameter as JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class
	
    ''' <summary>
    ''' The indexer returns a new JoinClause wrapper for an alias that Contains finds and Nothing
    ''' for any other alias, so callers must check for Nothing before use.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get

                If Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

	Private _joins as JoinsProxy = Nothing
	
	''' <summary>
	''' SetJoins runs only on the first read, when the proxy is created; later reads return the same
	''' proxy without calling it again.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = new JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If
			
			Return _joins
		End Get
	End Property
	
#End Region	

	
		''' <summary>
		''' Only the not-null check runs; the Catch rethrows with Throw, so the exception reaches
		''' the caller with its stack unchanged.
		''' </summary>
		Private Sub ValidaDados(ByVal objUsrLotInfo As UsrLotInfo)
			Try
				ValidaDadosNotNull(objUsrLotInfo)
			Catch e As Exception
				Throw
			End Try
		End Sub
		
		Private Sub ValidaDELETE(ByVal Depto_ul As String,ByVal User_ul As String)
		'Apenas chaves estrangeiras
		End Sub
		
		''' <summary>
		''' Only Nothing counts as missing, so empty strings pass. Missing key names are joined with
		''' a trailing comma: with both missing the text is 'User_ul,Depto_ul,' and a single
		''' ExceptionValoresInvalidos carries it.
		''' </summary>
		Private Sub ValidaDadosNotNull(ByVal objUsrLotInfo As UsrLotInfo)
		Dim ColumnasNulas As String = ""
			Try

			If objUsrLotInfo.User_ul Is Nothing Then
				ColumnasNulas = ColumnasNulas & "User_ul,"
			End If
			If objUsrLotInfo.Depto_ul Is Nothing Then
				ColumnasNulas = ColumnasNulas & "Depto_ul,"
			End If

			If ColumnasNulas<>"" Then
				Throw New ExceptionValoresInvalidos("", ColumnasNulas)
			End If

			Catch e As Exception
				Throw
			End Try
		End Sub
		
		'V2.3.8.1
		Public Overloads Sub AddNew(ByVal objUsrLotInfo As UsrLotInfo)
			' Validation runs first, so a Nothing key throws before any row is added or changed.
			' When rows are loaded, FindByPrimaryKey looks for the key and a new row is added only
			' when that leaves the recordset at EOF; on a match the assignments below write over
			' the found row. With no rows loaded a new row is always added.
			Try
				ValidaDados(objUsrLotInfo)
				If Me.RowCount<> 0 Then
					Me.FindByPrimaryKey(objUsrLotInfo)
					If CType(Me.DefaultView, RecordsetClass).EOF Then
						MyBase.AddNew()
					End If
				Else
					MyBase.AddNew()
				End If

				' Keys are copied without a null check because validation has ruled out Nothing;
				' each optional column copies the info object's null state when it is null and its
				' value otherwise.
				Me.User_ul = objUsrLotInfo.User_ul
				Me.Depto_ul = objUsrLotInfo.Depto_ul

				If objUsrLotInfo.IsColumnNull(objUsrLotInfo.ColumnNames.Cargo_ul) Then
				Me.SetColumnNull(objUsrLotInfo.ColumnNames.Cargo_ul)
				Else
					Me.Cargo_ul = objUsrLotInfo.Cargo_ul
				End If

				If objUsrLotInfo.IsColumnNull(objUsrLotInfo.ColumnNames.UsrAlt_Ul) Then
				Me.SetColumnNull(objUsrLotInfo.ColumnNames.UsrAlt_Ul)
				Else
					Me.UsrAlt_Ul = objUsrLotInfo.UsrAlt_Ul
				End If

				If objUsrLotInfo.IsColumnNull(objUsrLotInfo.ColumnNames.DataAlt_Ul) Then
				Me.SetColumnNull(objUsrLotInfo.ColumnNames.DataAlt_Ul)
				Else
					Me.DataAlt_Ul = objUsrLotInfo.DataAlt_Ul
				End If

		
			Catch e As Exception
				Throw
			End Try
		End Sub
		
		''' <summary>
		''' Checks the key columns, then leaves the write to the base Insert with the same info
		''' object.
		''' </summary>
		Public Sub Insert(ByVal objUsrLotInfo As UsrLotInfo)
			Try
				ValidaDados(objUsrLotInfo)
				MyBase.Insert(objUsrLotInfo)
			Catch e As Exception
				Throw
			End Try
		End Sub
	
		''' <summary>
		''' Checks the key columns, then leaves the change to the base Alter with the same info
		''' object.
		''' </summary>
		Public Sub Alter(ByVal objUsrLotInfo As UsrLotInfo)
			Try
						ValidaDados(objUsrLotInfo)
						MyBase.Alter(objUsrLotInfo)
			Catch e As Exception
				Throw
			End Try
		End Sub
		
		''' <summary>
		''' Builds a UsrLotInfo holding only the two keys and passes it to the other Delete
		''' overload, which does the work.
		''' </summary>
		Public Sub Delete(ByVal Depto_ul As String,  ByVal User_ul As String)
			Try
				ValidaDELETE(Depto_ul, User_ul)
				

				Dim objUsrLotInfo As UsrLotInfo = New UsrLotInfo()
				'V2.6.16.0.2. colocando a instanciação da classe UsrLotInfo em item separdo
					objUsrLotInfo.User_ul = User_ul
					objUsrLotInfo.Depto_ul = Depto_ul


				Delete(objUsrLotInfo)

			Catch e As Exception
				Throw
			End Try

		End Sub
			
		Public Sub Delete(ByVal objUsrLotInfo As UsrLotInfo)
			Dim objUsrLot As UsrLot = New UsrLot()
			Try

			' The base Delete runs first; only afterwards, and only when rows are loaded, is the
			' matching loaded row looked up and removed.
			ValidaDELETE(objUsrLotInfo.Depto_ul, objUsrLotInfo.User_ul)
								MyBase.Delete(objUsrLotInfo)

								If Me.RowCount <> 0 Then
					  ' The lookup below moves the cursor, so it sits between
					  ' ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro; a separate info object
					  ' with just the keys is used for it.
					  Me.ArmazenarPosicaoEFiltro()
									Dim objUsrLot_DependenteInfo as UsrLotInfo = New UsrLotInfo()
						'V2.6.16.0.2. colocando a instanciação da classe UsrLotInfo em item separdo
						objUsrLot_DependenteInfo.User_ul = objUsrLotInfo.User_ul
						objUsrLot_DependenteInfo.Depto_ul = objUsrLotInfo.Depto_ul
						Me.FindByPrimaryKey(objUsrLot_DependenteInfo)
						' On a match, the current row of the recordset behind DefaultView is
						' deleted and AcceptChanges is applied to that row alone; with no match
						' the loaded rows are left as they were.
						If CType(Me.DefaultView, RecordsetClass).EOF = False Then
							  Dim realdt as RecordsetClass
                              realdt = CType(Me.DefaultView, RecordsetClass)
                            realdt.Delete(AffectEnum.adAffectCurrent)
                            
                            Me.AcceptChanges(AffectEnum.adAffectCurrent)
                            
						End If
					  Me.RestaurarPosicaoFiltro()
				  End If
			Catch e As Exception
				Throw
			End Try
		End Sub
	
		' V 2.3.7
	Public Function GetInfoData() As UsrLotInfo
		Dim objUsrLotInfo As UsrLotInfo = New UsrLotInfo()
		' When the recordset has no current row, so that BOF or EOF is true, the returned object
		' has no columns set. Null optional columns are left unset on the returned object.
		If  (CType(Me.DefaultView, RecordsetClass).EOF = False AndAlso CType(Me.DefaultView, RecordsetClass).BOF = False) Then
					' Both keys are copied for any current row, without a null check.
					objUsrLotInfo.User_ul = Me.User_ul
					objUsrLotInfo.Depto_ul = Me.Depto_ul

			If Not Me.IsColumnNull(ColumnNames.Cargo_ul) Then
					objUsrLotInfo.Cargo_ul = Me.Cargo_ul
			End If

			If Not Me.IsColumnNull(ColumnNames.UsrAlt_Ul) Then
					objUsrLotInfo.UsrAlt_Ul = Me.UsrAlt_Ul
			End If

			If Not Me.IsColumnNull(ColumnNames.DataAlt_Ul) Then
					objUsrLotInfo.DataAlt_Ul = Me.DataAlt_Ul
			End If

		End If
			Return objUsrLotInfo
	End Function

	End Class
