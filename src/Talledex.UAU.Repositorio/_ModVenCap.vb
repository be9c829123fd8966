' Maps the ModVenCap table onto the SqlClientEntity base, which holds the loaded rows and a
' cursor. The table has three key columns, NumMven_mvc, TipoCap_mvc and TipoParcelamento_mvc, and
' Cap_mvc is its only other column. Typed properties read and write the current row, and their
' string twins treat an empty string as a database null. Where, Aggregate and Joins lazily build
' helper objects that add conditions to the entity's Query and cache one per column until reset.
' Insert, update and delete commands are assembled from the Parameters factory, and the Info-based
' methods validate, call the base persistence and then keep the loaded rows in step.
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB


''' <summary>
''' The class is MustInherit, so only a derived class can be instantiated, and its Overridable
''' members can change loading and column access.
''' </summary>
Public MustInherit Class _ModVenCap
	Inherits SqlClientEntity

		Public Sub New() 
			' The SELECT, INSERT and DELETE text and every where parameter take the table name
			' from QuerySource, so it is set before anything else can run.
			Me.QuerySource = "ModVenCap"
		End Sub

	#Region "AddNew Method"

		''' <summary>
		''' This only defers to the base. The Info overload of AddNew below decides whether to call
		''' it or to reuse a row it has found.
		''' </summary>
		Public Overloads Overrides Sub AddNew()
			MyBase.AddNew()
					End Sub
					
		Public Function LoadAll() As Boolean
	
			' Loads every row of the table with no parameters, and the Boolean comes straight from
			' LoadFromSql.
			Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, Nothing, CommandTypeEnum.adCmdText)
	
		End Function

		''' <summary>
		''' The three key values go into a ListDictionary keyed by their Parameter objects.
		''' CriaDeclaracaoParametros turns that dictionary into a declaration prefix, the SELECT is
		''' appended, and the key predicate joins the text only in the final call.
		''' </summary>
		Public Overridable Function LoadByPrimaryKey(ByVal NumMven_mvc As Integer, ByVal TipoCap_mvc As Byte, ByVal TipoParcelamento_mvc As Byte) As Boolean
	
            Dim parametros As ListDictionary = New ListDictionary
            Dim pkWhere As String = ""
                         parametros.Add(_ModVenCap.Parameters.NumMven_mvc, NumMven_mvc)
					parametros.Add(_ModVenCap.Parameters.TipoCap_mvc, TipoCap_mvc)
					parametros.Add(_ModVenCap.Parameters.TipoParcelamento_mvc, TipoParcelamento_mvc)

			Dim sqlAccess As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
			
			' pkWhere is still empty at this point, so the text ends at "WHERE ". The predicate
			' from GetWherePrimaryKey is concatenated in the return statement, which is why it
			' must be fetched before that line.
			sqlAccess += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + pkWhere

			pkWhere = MyBase.GetWherePrimaryKey()

            Return MyBase.LoadFromSql(sqlAccess + pkWhere, parametros, CommandTypeEnum.adCmdText)

		End Function

		#End Region


		#Region "Properties"

		''' <summary>
		''' A Static local in an instance method keeps one ModVenCapColumnNames per entity instance.
		''' It is created on the first call and returned on every later call.
		''' </summary>
		Public Function ColumnNamesCOM() As _ModVenCap.ModVenCapColumnNames
			Static nomesColunas As _ModVenCap.ModVenCapColumnNames
			If nomesColunas Is Nothing Then
				nomesColunas = New _ModVenCap.ModVenCapColumnNames
			End If
			Return nomesColunas
		End Function
		#End Region


		#Region "Update, Column Properties"

		
	''' <summary>
	''' Each typed property works on the current row through the base accessors. It passes this
	''' column's slot from fields, together with the column name, to GetField.
	''' </summary>
	Public Overridable Property NumMven_mvc As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumMven_mvc, "NumMven_mvc"))
		End Get
		Set(Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumMven_mvc, "NumMven_mvc"), Value)
		End Set
	End Property

	Public Overridable Property TipoCap_mvc As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.TipoCap_mvc, "TipoCap_mvc"))
		End Get
		Set(Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.TipoCap_mvc, "TipoCap_mvc"), Value)
		End Set
	End Property

	Public Overridable Property TipoParcelamento_mvc As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.TipoParcelamento_mvc, "TipoParcelamento_mvc"))
		End Get
		Set(Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.TipoParcelamento_mvc, "TipoParcelamento_mvc"), Value)
		End Set
	End Property

	Public Overridable Property Cap_mvc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Cap_mvc, "Cap_mvc"))
		End Get
		Set(Value As String)
			MyBase.SetString(MyBase.GetField(fields.Cap_mvc, "Cap_mvc"), Value)
		End Set
	End Property


		#End Region

		#Region "String Properties"

		
		''' <summary>
		''' A null column reads as an empty string, and assigning an empty string stores a null. Any
		''' other text is converted by SetIntegerAsString and written through the typed NumMven_mvc
		''' setter. For example, "" nulls the column, while "42" is converted and then assigned.
		''' </summary>
		Public Overridable Property s_NumMven_mvc As String
			Get
				If Me.IsColumnNull("NumMven_mvc") Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumMven_mvc, "NumMven_mvc"))
				End If
			End Get
			Set(Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("NumMven_mvc")
				Else
					Me.NumMven_mvc = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' This works the same way as s_NumMven_mvc, but SetByteAsString does the conversion before
		''' the typed TipoCap_mvc setter runs.
		''' </summary>
		Public Overridable Property s_TipoCap_mvc As String
			Get
				If Me.IsColumnNull("TipoCap_mvc") Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoCap_mvc, "TipoCap_mvc"))
				End If
			End Get
			Set(Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("TipoCap_mvc")
				Else
					Me.TipoCap_mvc = MyBase.SetByteAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_TipoParcelamento_mvc As String
			Get
				If Me.IsColumnNull("TipoParcelamento_mvc") Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoParcelamento_mvc, "TipoParcelamento_mvc"))
				End If
			End Get
			Set(Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("TipoParcelamento_mvc")
				Else
					Me.TipoParcelamento_mvc = MyBase.SetByteAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' Because the empty string is the null marker, Cap_mvc can never hold an empty string
		''' through this property. Assigning "" always stores a null.
		''' </summary>
		Public Overridable Property s_Cap_mvc As String
			Get
				If Me.IsColumnNull("Cap_mvc") Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.Cap_mvc, "Cap_mvc"))
				End If
			End Get
			Set(Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("Cap_mvc")
				Else
					Me.Cap_mvc = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property


		#End Region	

		#Region "Where Clause"
		''' <summary>
		''' Builds equality where parameters on the owning entity's Query. The outer properties
		''' cache one parameter per column, so repeated reads do not add the same column again.
		''' </summary>
		<ComVisible(False)>
		Public Class WhereClause

			#Region "TearOff's"
			''' <summary>
			''' Every property get in this class creates a new WhereParameter and adds it to the
			''' Query. Reading TearOff.NumMven_mvc twice therefore yields two conditions on the same
			''' column.
			''' </summary>
			<ComVisible(False)>
			Public class TearOffWhereParameter

				Public Sub New(ByVal clause As WhereClause)
					Me._clause = clause
				End Sub
			
	
				Public ReadOnly Property NumMven_mvc() As WhereParameter
					Get
						' The new parameter starts with the Equal operand and is registered under
						' the entity's QuerySource.
						Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMven_mvc, Parameters.NumMven_mvc, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property TipoCap_mvc() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoCap_mvc, Parameters.TipoCap_mvc, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property TipoParcelamento_mvc() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoParcelamento_mvc, Parameters.TipoParcelamento_mvc, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Cap_mvc() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Cap_mvc, Parameters.Cap_mvc, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property


				Private _clause as WhereClause
			End Class
	
			''' <summary>
			''' One tear-off is created per WhereClause on first use and then reused.
			''' </summary>
			Public ReadOnly Property TearOff As TearOffWhereParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffWhereParameter(Me)
					End If

					Return _tearOff
				End Get
			End Property
		
			Dim _tearOff As TearOffWhereParameter
			#End Region	

			Public Sub New(ByVal entity As BusinessEntity)
				Me._entity = entity
			End Sub
			
	
			''' <summary>
			''' The first read takes a parameter from the tear-off, which adds it to the Query.
			''' Later reads return that cached parameter until WhereClauseReset clears it.
			''' </summary>
			Public ReadOnly Property NumMven_mvc() As WhereParameter 
				Get
					If _NumMven_mvc_W Is Nothing Then
						_NumMven_mvc_W = TearOff.NumMven_mvc
					End If
					Return _NumMven_mvc_W
				End Get
			End Property

			Public ReadOnly Property TipoCap_mvc() As WhereParameter 
				Get
					If _TipoCap_mvc_W Is Nothing Then
						_TipoCap_mvc_W = TearOff.TipoCap_mvc
					End If
					Return _TipoCap_mvc_W
				End Get
			End Property

			Public ReadOnly Property TipoParcelamento_mvc() As WhereParameter 
				Get
					If _TipoParcelamento_mvc_W Is Nothing Then
						_TipoParcelamento_mvc_W = TearOff.TipoParcelamento_mvc
					End If
					Return _TipoParcelamento_mvc_W
				End Get
			End Property

			Public ReadOnly Property Cap_mvc() As WhereParameter 
				Get
					If _Cap_mvc_W Is Nothing Then
						_Cap_mvc_W = TearOff.Cap_mvc
					End If
					Return _Cap_mvc_W
				End Get
			End Property


				Private _NumMven_mvc_W As WhereParameter = Nothing
			Private _TipoCap_mvc_W As WhereParameter = Nothing
			Private _TipoParcelamento_mvc_W As WhereParameter = Nothing
			Private _Cap_mvc_W As WhereParameter = Nothing
	
			''' <summary>
			''' The four cached parameters and the Query's where parameters are cleared together.
			''' Clearing only one side would leave the cache pointing at conditions the query no
			''' longer holds, or leave conditions in the query that the cache cannot reach.
			''' </summary>
			Public Sub WhereClauseReset()

				_NumMven_mvc_W = Nothing
				_TipoCap_mvc_W = Nothing
				_TipoParcelamento_mvc_W = Nothing
				_Cap_mvc_W = Nothing
					Me._entity.Query.FlushWhereParameters()
	
			End Sub
		
			Private _entity As BusinessEntity
		End Class

		''' <summary>
		''' One WhereClause is created per entity, so its per-column cache lasts as long as the
		''' entity does.
		''' </summary>
		Public ReadOnly Property Where As WhereClause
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
		''' This follows the same pattern as WhereClause for aggregates. Parameters go through
		''' AddAggregateParameter, which is not given a query source.
		''' </summary>
		<ComVisible(False)>
		Public Class AggregateClause

			#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Every property get here adds a new AggregateParameter to the Query. Repeated reads
		''' through the tear-off therefore stack aggregates on the same column.
		''' </summary>
		<ComVisible(False)>
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
		Public ReadOnly Property NumMven_mvc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumMven_mvc, Parameters.NumMven_mvc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoCap_mvc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoCap_mvc, Parameters.TipoCap_mvc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoParcelamento_mvc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoParcelamento_mvc, Parameters.TipoParcelamento_mvc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Cap_mvc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cap_mvc, Parameters.Cap_mvc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
	
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property
		
		Dim _tearOff As TearOffAggregateParameter
		#End Region	

			Public Sub New(ByVal entity As BusinessEntity)
				Me._entity = entity
			End Sub
			

		
			''' <summary>
			''' The first read adds an aggregate through the tear-off, and later reads return the
			''' cached one until AggregateClauseReset runs.
			''' </summary>
			Public ReadOnly Property NumMven_mvc() As AggregateParameter 
				Get
					If _NumMven_mvc_W Is Nothing Then
						_NumMven_mvc_W = TearOff.NumMven_mvc
					End If
					Return _NumMven_mvc_W
				End Get
			End Property

			Public ReadOnly Property TipoCap_mvc() As AggregateParameter 
				Get
					If _TipoCap_mvc_W Is Nothing Then
						_TipoCap_mvc_W = TearOff.TipoCap_mvc
					End If
					Return _TipoCap_mvc_W
				End Get
			End Property

			Public ReadOnly Property TipoParcelamento_mvc() As AggregateParameter 
				Get
					If _TipoParcelamento_mvc_W Is Nothing Then
						_TipoParcelamento_mvc_W = TearOff.TipoParcelamento_mvc
					End If
					Return _TipoParcelamento_mvc_W
				End Get
			End Property

			Public ReadOnly Property Cap_mvc() As AggregateParameter 
				Get
					If _Cap_mvc_W Is Nothing Then
						_Cap_mvc_W = TearOff.Cap_mvc
					End If
					Return _Cap_mvc_W
				End Get
			End Property


				Private _NumMven_mvc_W As AggregateParameter = Nothing
			Private _TipoCap_mvc_W As AggregateParameter = Nothing
			Private _TipoParcelamento_mvc_W As AggregateParameter = Nothing
			Private _Cap_mvc_W As AggregateParameter = Nothing

			''' <summary>
			''' The cached aggregates and the Query's aggregate list are cleared together, so the
			''' next read adds a fresh aggregate.
			''' </summary>
			Public Sub AggregateClauseReset()

			_NumMven_mvc_W = Nothing
				_TipoCap_mvc_W = Nothing
				_TipoParcelamento_mvc_W = Nothing
				_Cap_mvc_W = Nothing
				Me._entity.Query.FlushAggregateParameters()
	
			End Sub
		
			Private _entity As BusinessEntity
		End Class		

		''' <summary>
		''' One AggregateClause is created per entity and reused on every later access.
		''' </summary>
		Public ReadOnly Property Aggregate As AggregateClause
			Get
				If _aggregateClause Is Nothing Then
					_aggregateClause = New AggregateClause(Me)
				End If
				Return _aggregateClause
			End Get
		End Property

		Private _aggregateClause As AggregateClause = Nothing
		#End Region	

#Region "Fields Collection"

		''' <summary>
		''' Holds one Field slot per column, and each typed property hands its slot to GetField.
		''' </summary>
		Dim fields as new MyFields()

		Private class MyFields

		Public Property NumMven_mvc() as Field
			Get
				Return _NumMven_mvc
			End Get
			Set(Value as Field)
				_NumMven_mvc = Value
			End Set
		End Property
		Private _NumMven_mvc as Field

		Public Property TipoCap_mvc() as Field
			Get
				Return _TipoCap_mvc
			End Get
			Set(Value as Field)
				_TipoCap_mvc = Value
			End Set
		End Property
		Private _TipoCap_mvc as Field

		Public Property TipoParcelamento_mvc() as Field
			Get
				Return _TipoParcelamento_mvc
			End Get
			Set(Value as Field)
				_TipoParcelamento_mvc = Value
			End Set
		End Property
		Private _TipoParcelamento_mvc as Field

		Public Property Cap_mvc() as Field
			Get
				Return _Cap_mvc
			End Get
			Set(Value as Field)
				_Cap_mvc = Value
			End Set
		End Property
		Private _Cap_mvc as Field


		End Class
#End Region	

#Region "SqlParameter Collection"

    ''' <summary>
    ''' On every access, each property calls CriaADODBAParameter with the column name prefixed by @,
    ''' the SQL type and a size. The size is 0 for the Int and TinyInt columns and 30 for the
    ''' VarChar column Cap_mvc.
    ''' </summary>
    <ComVisible(false)>
	Public Class Parameters		
		
		Public Shared ReadOnly Property NumMven_mvc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumMven_mvc", SqlDbType.Int, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property TipoCap_mvc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoCap_mvc", SqlDbType.TinyInt, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property TipoParcelamento_mvc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoParcelamento_mvc", SqlDbType.TinyInt, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property Cap_mvc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Cap_mvc", SqlDbType.VarChar, 30)
			End Get
		End Property
	
	End Class	
#End Region	

#Region "Column Names COM"
	''' <summary>
	''' ComClass exposes these column names to COM as instance properties. ColumnNames further down
	''' offers the same strings as constants that are hidden from COM.
	''' </summary>
	<ComClass()>
	Public Class ModVenCapColumnNames

		Public ReadOnly Property NumMven_mvc() As String
			Get
				Return "NumMven_mvc"
			End Get
		End Property

		Public ReadOnly Property TipoCap_mvc() As String
			Get
				Return "TipoCap_mvc"
			End Get
		End Property

		Public ReadOnly Property TipoParcelamento_mvc() As String
			Get
				Return "TipoParcelamento_mvc"
			End Get
		End Property

		Public ReadOnly Property Cap_mvc() As String
			Get
				Return "Cap_mvc"
			End Get
		End Property

	End Class
#End Region

#Region "Column Names Constants"
    <ComVisible(false)>
	Public Class ColumnNames
		
		Public Const NumMven_mvc As String = "NumMven_mvc"
		Public Const TipoCap_mvc As String = "TipoCap_mvc"
		Public Const TipoParcelamento_mvc As String = "TipoParcelamento_mvc"
		Public Const Cap_mvc As String = "Cap_mvc"

	End Class
#End Region	

#Region "Class Insert By Object"
	''' <summary>
	''' The INSERT column list and its placeholders are derived from the parameters that
	''' CreateParameters appends, with each name stripped of "@" and wrapped in brackets.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command

		Dim cmd as Command = New Command()
		Dim sqlText as StringBuilder = New StringBuilder()
		Dim sqlParam as StringBuilder = New StringBuilder()
		cmd.CommandType = CommandTypeEnum.adCmdText
		me.CreateParameters(  cmd )
		For Each  p As Parameter In  cmd.Parameters
			sqlText.Append( "["  )
			sqlText.Append( p.Name.Replace("@",""))
			sqlText.Append( "],")
			sqlParam.Append( "?,"  )
		Next
		
		' ToString(0, Length - 1) drops the trailing comma left by the loop. With the four
		' parameters and QuerySource ModVenCap this gives INSERT INTO [ModVenCap]
		' ([NumMven_mvc],[TipoCap_mvc],[TipoParcelamento_mvc],[Cap_mvc]) VALUES (?,?,?,?).
		cmd.CommandText =String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  " ,
			Me.QuerySource, sqlText.ToString(0, sqlText.Length -1)  ,sqlParam.ToString(0, sqlParam.Length -1))
		return   cmd
	End Function
#End Region	

#Region "Class Update By Object"
	''' <summary>
	''' All four columns are appended, and the base's GetSQLUpdate builds the statement text from
	''' that parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd as Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		cmd.CommandText =  MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function	
#End Region	

#Region "Class Delete"
	Protected Overrides Function GetDeleteCommand() As Command
		Dim sqlText as StringBuilder = New StringBuilder()
		Dim cmd As Command = New Command
 		cmd.CommandType = CommandTypeEnum.adCmdText
		' Only the three key parameters are appended, in the same order that GetPrimaryKeyFields
		' lists them.
		cmd.Parameters.Append(Parameters.NumMven_mvc)
		cmd.Parameters.Append(Parameters.TipoCap_mvc)
		cmd.Parameters.Append(Parameters.TipoParcelamento_mvc)
		' The declaration prefix comes first and the DELETE with the key predicate follows it,
		' which is the same layout LoadByPrimaryKey uses.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText +=("DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey() )
		Return   cmd
	End Function	
#End Region	

#Region "Where Clause Load All By Parameters"
	''' <summary>
	''' Appends all four columns in table order. Both the insert and the update commands use this
	''' list, and the insert's column list and placeholders follow its order exactly.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd as Command)
		cmd.Parameters.Append(Parameters.NumMven_mvc)
		cmd.Parameters.Append(Parameters.TipoCap_mvc)
		cmd.Parameters.Append(Parameters.TipoParcelamento_mvc)
		cmd.Parameters.Append(Parameters.Cap_mvc)
	End Sub
#End Region
	
#Region "Primary Key(s)"
	Protected Overloads Overrides Function GetPrimaryKeyFields() As String ()
		' The key is these three columns together, and Cap_mvc is the only column left out of it.
		Return New String() {"NumMven_mvc", "TipoCap_mvc", "TipoParcelamento_mvc"}
	End Function
#End Region	

#Region "Item by Index"
	''' <summary>
	''' Positions the cursor by walking from the first row. An index of RowCount or more moves to
	''' the last row, and zero or a negative index stays on the first row. For example, Index 2
	''' calls MoveNext twice and lands on the third row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		If Index >= me.RowCount then
			me.Rewind()
			' Using RowCount - 2 as the upper bound gives RowCount - 1 moves. With 5 rows, i runs
			' from 0 to 3, so MoveNext is called four times and the cursor ends on the fifth row.
			' With no rows the loop does not run, and only the Rewind happens.
			For i As Integer = 0 To me.RowCount - 2
				Me.MoveNext()
			Next
		ElseIf Index <= 0 Then
			me.Rewind()
		Else
			me.Rewind()
			For i As Integer = 0 To Index - 1
				Me.MoveNext()
			Next	
		End If
	End Sub	
#End Region	

#Region "Joins Proxy"

	''' <summary>
	''' The indexer returns a new JoinClause wrapper for a known alias, or Nothing when the alias
	''' has not been added.
	''' </summary>
	<ComVisible(false)>
	Public Class JoinsProxy
		Inherits ListJoinsParameter


		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If Me.Contains(JoinedAlias) Then
					' A new wrapper is built on every lookup, so the per-column caches on
					' JoinClause do not carry over between two lookups of the same alias. The
					' conditions themselves live on the shared JoinParameter.
					return New JoinClause(MyBase.Item(JoinedAlias))
				Else 
					Return Nothing
				End If	
			End Get
		End Property
	End Class

	<ComVisible(false)>
	Public Class JoinClause

		#Region "JoinParameter TearOffs"
		''' <summary>
		''' Conditions are keyed by bare column name in the JoinParameter's JoinConditions. A second
		''' request for the same column returns the existing condition instead of adding another
		''' one. New conditions start with Equal and the literal ModVenCap.
		''' </summary>
		<ComVisible(False)>
		Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		

		Public ReadOnly Property NumMven_mvc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("NumMven_mvc") Then
					where = Me._clause.JoinConditions("NumMven_mvc") 
				Else	
					where = New JoinCondition("NumMven_mvc", Parameters.NumMven_mvc, "", WhereParameter.Operand.Equal, False, Nothing, "ModVenCap")
					Me._clause.AddJoinCondition(where)
				End If	
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoCap_mvc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("TipoCap_mvc") Then
					where = Me._clause.JoinConditions("TipoCap_mvc") 
				Else	
					where = New JoinCondition("TipoCap_mvc", Parameters.TipoCap_mvc, "", WhereParameter.Operand.Equal, False, Nothing, "ModVenCap")
					Me._clause.AddJoinCondition(where)
				End If	
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoParcelamento_mvc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("TipoParcelamento_mvc") Then
					where = Me._clause.JoinConditions("TipoParcelamento_mvc") 
				Else	
					where = New JoinCondition("TipoParcelamento_mvc", Parameters.TipoParcelamento_mvc, "", WhereParameter.Operand.Equal, False, Nothing, "ModVenCap")
					Me._clause.AddJoinCondition(where)
				End If	
				Return where
			End Get
		End Property

		Public ReadOnly Property Cap_mvc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("Cap_mvc") Then
					where = Me._clause.JoinConditions("Cap_mvc") 
				Else	
					where = New JoinCondition("Cap_mvc", Parameters.Cap_mvc, "", WhereParameter.Operand.Equal, False, Nothing, "ModVenCap")
					Me._clause.AddJoinCondition(where)
				End If	
				Return where
			End Get
		End Property


			Private _clause as JoinParameter
		End Class
	
		''' <summary>
		''' One tear-off is built per wrapper, over the JoinParameter that the wrapper was given.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property
		
		Dim _tearOff As TearOffJoinParameter
		#End Region	

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub			

		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)		
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the shared condition dictionary and the four cached references together. Without
		''' this, later property reads would return conditions that are no longer in the dictionary.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()		
			_NumMven_mvc_J = Nothing
			_TipoCap_mvc_J = Nothing
			_TipoParcelamento_mvc_J = Nothing
			_Cap_mvc_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition		
			Dim column As String
			If FromJoinClause Is Nothing Then
				column = ColumnParameter.Name.Replace("@", "")
			Else
				column = "["+FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			Dim jp As JoinCondition
			If _joinparameter.JoinConditions.ContainsKey(column) Then
				jp = _joinparameter.JoinConditions(column)
			Else	
				jp = New JoinCondition(column, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(jp)
			End If
			Return jp
		End Function
		
		''' <summary>
		''' The condition is cached on this wrapper only, and a new wrapper from JoinsProxy starts
		''' with an empty cache.
		''' </summary>
		Public ReadOnly Property NumMven_mvc() As JoinCondition
			Get
				If Me._NumMven_mvc_J Is Nothing Then
					_NumMven_mvc_J = TearOff.NumMven_mvc
				End If
				Return _NumMven_mvc_J
			End Get
		End Property

		Public ReadOnly Property TipoCap_mvc() As JoinCondition
			Get
				If Me._TipoCap_mvc_J Is Nothing Then
					_TipoCap_mvc_J = TearOff.TipoCap_mvc
				End If
				Return _TipoCap_mvc_J
			End Get
		End Property

		Public ReadOnly Property TipoParcelamento_mvc() As JoinCondition
			Get
				If Me._TipoParcelamento_mvc_J Is Nothing Then
					_TipoParcelamento_mvc_J = TearOff.TipoParcelamento_mvc
				End If
				Return _TipoParcelamento_mvc_J
			End Get
		End Property

		Public ReadOnly Property Cap_mvc() As JoinCondition
			Get
				If Me._Cap_mvc_J Is Nothing Then
					_Cap_mvc_J = TearOff.Cap_mvc
				End If
				Return _Cap_mvc_J
			End Get
		End Property


		Private _NumMven_mvc_J As JoinCondition = Nothing
			Private _TipoCap_mvc_J As JoinCondition = Nothing
			Private _TipoParcelamento_mvc_J As JoinCondition = Nothing
			Private _Cap_mvc_J As JoinCondition = Nothing
		Private _joinparameter as JoinParameter
	End Class		

	Private _joins as JoinsProxy = Nothing
	
	''' <summary>
	''' The proxy is created once and handed to Query.SetJoins on first access. Later accesses
	''' return the same proxy, so the query sees every join added through it.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

#End Region	

	#Region "IPersistenceModVenCap"


    ''' <summary>
    ''' Runs the not-null check. Throw without an argument rethrows the same exception and keeps its
    ''' stack trace.
    ''' </summary>
    Private Sub ValidaDados(objModVenCapInfo As ModVenCapInfo) 
        Try
            ValidaDadosNotNull(objModVenCapInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal NumMven_mvc As Integer, ByVal TipoCap_mvc As Byte, ByVal TipoParcelamento_mvc As Byte) 
    End Sub


    Private Sub ValidaDadosNotNull(objModVenCapInfo As ModVenCapInfo) 
        Dim campos As String = ""
        Try
            If campos <> "" Then
                Throw New ExceptionValoresInvalidos("", campos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' When rows are loaded, the key is searched first. If it is found, the current row is
    ''' overwritten; if not, a new row is added. With nothing loaded, a new row is always added. For
    ''' example, with a loaded row (10, 1, 2), passing an info with key (10, 1, 2) updates that row
    ''' instead of creating a duplicate.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objModVenCapInfo As ModVenCapInfo) 
        Try
            ValidaDados(objModVenCapInfo)
            If Me.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objModVenCapInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            Me.NumMven_mvc = objModVenCapInfo.NumMven_mvc

            Me.TipoCap_mvc = objModVenCapInfo.TipoCap_mvc

            Me.TipoParcelamento_mvc = objModVenCapInfo.TipoParcelamento_mvc

            ' A null Cap_mvc in the info is stored as null. Otherwise the value is copied, so an
            ' old Cap_mvc on a reused row is always replaced.
            If objModVenCapInfo.IsColumnNull(objModVenCapInfo.ColumnNames().Cap_mvc) Then
                Me.SetColumnNull(objModVenCapInfo.ColumnNames().Cap_mvc)
            Else
                Me.Cap_mvc = objModVenCapInfo.Cap_mvc
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Validation runs first, so any failure is thrown before MyBase.Insert is reached.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objModVenCapInfo As ModVenCapInfo) 
        Try
            ValidaDados(objModVenCapInfo)
            MyBase.Insert(objModVenCapInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Validation again runs first, so a failed check stops the call before MyBase.Alter is
    ''' reached.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objModVenCapInfo As ModVenCapInfo) 
        Try
            ValidaDados(objModVenCapInfo)
            MyBase.Alter(objModVenCapInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Wraps the three keys in a fresh ModVenCapInfo and passes it to the Info overload. Both
    ''' delete paths therefore share its cleanup of the loaded rows.
    ''' </summary>
    Public Overloads Sub Delete(ByVal NumMven_mvc As Integer, ByVal TipoCap_mvc As Byte, ByVal TipoParcelamento_mvc As Byte) 
        Try
            ValidaDELETE(NumMven_mvc, TipoCap_mvc, TipoParcelamento_mvc)
            Dim objModVenCapInfo As New ModVenCapInfo
            objModVenCapInfo.NumMven_mvc = NumMven_mvc
            objModVenCapInfo.TipoCap_mvc = TipoCap_mvc
            objModVenCapInfo.TipoParcelamento_mvc = TipoParcelamento_mvc
            Delete(objModVenCapInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    Public Overloads Sub Delete(ByVal objModVenCapInfo As ModVenCapInfo) 
        Dim objModVenCap As ModVenCap = New ModVenCap()
        Try
            ValidaDELETE(objModVenCapInfo.NumMven_mvc, objModVenCapInfo.TipoCap_mvc, objModVenCapInfo.TipoParcelamento_mvc)

            MyBase.Delete(objModVenCapInfo)

            ' After the base delete, any loaded copy of the row is removed as well. The position
            ' and filter are saved, the row is found with a copy of the info that holds only the
            ' keys, and it is deleted and accepted for the current row only. The position and
            ' filter are then restored. If no rows are loaded, this step is skipped.
            If Me.RowCount <> 0 Then
                Me.ArmazenarPosicaoEFiltro()
                Dim objModVenCapInfoTemp As New ModVenCapInfo
                objModVenCapInfoTemp.NumMven_mvc = objModVenCapInfo.NumMven_mvc
                objModVenCapInfoTemp.TipoCap_mvc = objModVenCapInfo.TipoCap_mvc
                objModVenCapInfoTemp.TipoParcelamento_mvc = objModVenCapInfo.TipoParcelamento_mvc

                MyBase.FindByPrimaryKey(objModVenCapInfoTemp)
                ' EOF after the search means the row was not among the loaded rows, so nothing in
                ' memory is touched.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() As ModVenCapInfo
        Dim informacao As New ModVenCapInfo

        ' This is false when BOF or EOF is set, that is, when there is no current row. In that
        ' case an info with no fields copied is returned.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then


            informacao.NumMven_mvc = Me.NumMven_mvc

            informacao.TipoCap_mvc = Me.TipoCap_mvc

            informacao.TipoParcelamento_mvc = Me.TipoParcelamento_mvc

            ' Cap_mvc is copied only when it is not null. Otherwise the info keeps whatever a new
            ' ModVenCapInfo holds for that column.
            If Not Me.IsColumnNull("Cap_mvc") Then
                informacao.Cap_mvc = Me.Cap_mvc
            End If
        End If
        Return informacao
    End Function


	#End Region

End Class
