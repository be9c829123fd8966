' Maps the DistribuicaoLucroComposicaoObra table onto an ADO-backed SqlClientEntity so that rows
' can be loaded, read, edited and written through typed and string properties. The table's key is
' the three columns Empresa_dlco, Iddlc_dlco and Obra_dlco. Query building goes through helpers
' that are created on first use: Where and Aggregate cache one parameter per column and push it
' into the base Query object, and Joins registers a proxy with that same Query once. Insert,
' update and delete commands are built here from the shared Parameters factory, while the base
' class supplies the key predicate and runs them. The Info-based overloads validate first and then
' call the base class, and the Delete overload also removes the matching row from the loaded set.
Option Strict Off


Imports System.Data.SqlClient
Imports System.Text
Imports Microsoft.VisualBasic
Imports System
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices


Imports Talledex.UAU.DAL
Imports UAUADODB


''' <summary>
''' Represents the _DistribuicaoLucroComposicaoObra class.
''' </summary>
Public MustInherit Class _DistribuicaoLucroComposicaoObra
	Inherits SqlClientEntity

	Public Sub New()
		' Every statement built in this class takes its table name from QuerySource, so this
		' constructor fixes the table for loads, inserts, updates and deletes alike.
		Me.QuerySource = "DistribuicaoLucroComposicaoObra"
	End Sub

	#Region "Where Clause"
	''' <summary>
	''' Stays Nothing until Where is first read, so an entity that never filters allocates no
	''' clause.
	''' </summary>
	Private _whereClause As WhereClause = Nothing

	Public ReadOnly Property Where() As WhereClause
		Get
			' The clause is created only once, so parameters cached inside it survive between
			' reads until WhereClauseReset is called.
			If Me._whereClause Is Nothing Then
				Me._whereClause = New WhereClause(Me)
			End If

			Return Me._whereClause
		End Get
	End Property

	Private _aggregateClause As AggregateClause = Nothing

	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			' Built on first read, like Where, so the cached aggregate parameters live as long as
			' this entity.
			If Me._aggregateClause Is Nothing Then
				Me._aggregateClause = New AggregateClause(Me)
			End If

			Return Me._aggregateClause
		End Get
	End Property
	#End Region

	''' <summary>
	''' Each Field slot is passed to GetField together with its column name by the typed and string
	''' properties below. The slots start as Nothing because MyFields sets no initial values.
	''' </summary>
	Private fields As MyFields = New MyFields
       ''' <summary>
       ''' Stays Nothing until the Joins property builds the proxy and hands it to Query.
       ''' </summary>
       Private _joins As JoinsProxy = Nothing

	Public Overloads Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
		Dim paramList As ListDictionary = Nothing
		' No parameters and no brackets around the table name; paramList is Nothing because the
		' statement is plain text with nothing to bind.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, paramList, CommandTypeEnum.adCmdText)
	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal Empresa_dlco As Short, ByVal Iddlc_dlco As Integer, ByVal Obra_dlco As String) As Boolean
		Dim paramList As ListDictionary = New ListDictionary()
		Dim whereText As String = ""
		' The list order here is Iddlc, Empresa, Obra, which differs from the argument order and
		' from GetPrimaryKeyFields.
		paramList.Add(Parameters.Iddlc_dlco, Iddlc_dlco)
		paramList.Add(Parameters.Empresa_dlco, Empresa_dlco)
		paramList.Add(Parameters.Obra_dlco, Obra_dlco)
		' The parameter declarations come first, and the SELECT text is appended after them.
		Dim query As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)
		' whereText is still empty at this point, so the query ends in "WHERE " and the key
		' predicate is joined on only in the LoadFromSql call below.
		query = query & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whereText
		whereText = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(query & whereText, paramList, CommandTypeEnum.adCmdText)
	End Function

	Public Function ColumnNamesCOM() As _DistribuicaoLucroComposicaoObra.DistribuicaoLucroComposicaoObraColumnNames
		' Created on first call and then reused, so COM callers always get the same column-name
		' object from one entity.
		If pg Is Nothing Then
			pg = New _DistribuicaoLucroComposicaoObra.DistribuicaoLucroComposicaoObraColumnNames()
		End If
		Return pg
	End Function

   #Region "AggregateParameter TearOff's"
<System.Runtime.InteropServices.ComVisible(false)> _
	Public class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' One tear-off per clause, created lazily. Each read of its column properties still adds a
		''' new parameter to Query.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If Me._tearOff Is Nothing Then
					Me._tearOff = new TearOffAggregateParameter(Me)
				End If

				Return Me._tearOff
			End Get
		End Property

		#Region "AggregateParameter TearOff's"
<System.Runtime.InteropServices.ComVisible(false)> _
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Iddlc_dlco() As AggregateParameter
				Get
					' A new AggregateParameter is created and registered with Query on every read
					' of this property. The cached properties on AggregateClause stop repeat reads
					' from adding duplicates.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Iddlc_dlco, Parameters.Iddlc_dlco)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_dlco() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_dlco, Parameters.Empresa_dlco)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_dlco() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_dlco, Parameters.Obra_dlco)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		Public ReadOnly Property Iddlc_dlco() As AggregateParameter 
			Get
				' After the first read, this column's parameter is not added to Query again until
				' AggregateClauseReset clears the cache.
				If _Iddlc_dlco_W Is Nothing Then
					_Iddlc_dlco_W = TearOff.Iddlc_dlco
				End If
				Return _Iddlc_dlco_W
			End Get
		End Property

		Public ReadOnly Property Empresa_dlco() As AggregateParameter 
			Get
				If _Empresa_dlco_W Is Nothing Then
					_Empresa_dlco_W = TearOff.Empresa_dlco
				End If
				Return _Empresa_dlco_W
			End Get
		End Property

		Public ReadOnly Property Obra_dlco() As AggregateParameter 
			Get
				If _Obra_dlco_W Is Nothing Then
					_Obra_dlco_W = TearOff.Obra_dlco
				End If
				Return _Obra_dlco_W
			End Get
		End Property

		Private _Iddlc_dlco_W As AggregateParameter = Nothing
		Private _Empresa_dlco_W As AggregateParameter = Nothing
		Private _Obra_dlco_W As AggregateParameter = Nothing

		''' <summary>
		''' The three cached fields are cleared together with the Query's aggregate list. Clearing
		''' only one side would leave cached objects that Query no longer holds, or the reverse.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Iddlc_dlco_W = Nothing
		_Empresa_dlco_W = Nothing
		_Obra_dlco_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class
	#End Region	

	#Region "DistribuicaoLucroComposicaoObraColumnNames"
	''' <summary>
	''' Exposed to COM so that late-bound callers, which cannot reach the shared ColumnNames
	''' constants, can read the column names as properties.
	''' </summary>
	<ComClass()> _
	Public Class DistribuicaoLucroComposicaoObraColumnNames

		Public Sub New()
		End Sub

		Public ReadOnly Property Iddlc_dlco() As String 
			Get
				Return "Iddlc_dlco"
			End Get
		End Property

		Public ReadOnly Property Empresa_dlco() As String 
			Get
				Return "Empresa_dlco"
			End Get
		End Property

		Public ReadOnly Property Obra_dlco() As String 
			Get
				Return "Obra_dlco"
			End Get
		End Property

	End Class
	#End Region

	''' <summary>
	''' Backing field for ColumnNamesCOM. It is filled on first call.
	''' </summary>
	Private pg As _DistribuicaoLucroComposicaoObra.DistribuicaoLucroComposicaoObraColumnNames

#Region "WhereClause"
   <System.Runtime.InteropServices.ComVisible(false)> _
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
	
		''' <summary>
		''' Same lazy pattern as the aggregate tear-off. Reads through TearOff directly add a fresh
		''' condition every time.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If Me._tearOff Is Nothing Then
					Me._tearOff = new TearOffWhereParameter(Me)
				End If

				Return Me._tearOff
			End Get
		End Property

		#Region "TearOff's"
<System.Runtime.InteropServices.ComVisible(false)> _
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

	
			Public ReadOnly Property Iddlc_dlco() As WhereParameter
				Get
					' Every condition built here uses the Equal operand and is registered under
					' this entity's QuerySource. Reading the property therefore adds one more
					' equality filter to Query.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Iddlc_dlco, Parameters.Iddlc_dlco, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_dlco() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_dlco, Parameters.Empresa_dlco, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_dlco() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_dlco, Parameters.Obra_dlco, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		Public ReadOnly Property Iddlc_dlco() As WhereParameter 
			Get
				' Caching here means repeated reads of Where.Iddlc_dlco add a single condition.
				' Use TearOff.Iddlc_dlco when a second condition on the same column is wanted.
				If _Iddlc_dlco_W Is Nothing Then
					_Iddlc_dlco_W = TearOff.Iddlc_dlco
				End If
				Return _Iddlc_dlco_W
			End Get
		End Property

		Public ReadOnly Property Empresa_dlco() As WhereParameter 
			Get
				If _Empresa_dlco_W Is Nothing Then
					_Empresa_dlco_W = TearOff.Empresa_dlco
				End If
				Return _Empresa_dlco_W
			End Get
		End Property

		Public ReadOnly Property Obra_dlco() As WhereParameter 
			Get
				If _Obra_dlco_W Is Nothing Then
					_Obra_dlco_W = TearOff.Obra_dlco
				End If
				Return _Obra_dlco_W
			End Get
		End Property

		Private _Iddlc_dlco_W As WhereParameter = Nothing
		Private _Empresa_dlco_W As WhereParameter = Nothing
		Private _Obra_dlco_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the three cached conditions and flushes the Query's where list, so the next read
		''' of a column property starts a new condition.
		''' </summary>
		Public Sub WhereClauseReset()

		_Iddlc_dlco_W = Nothing
		_Empresa_dlco_W = Nothing
		_Obra_dlco_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class
	#End Region	

	#Region "Properties" 
	Public Overridable Property Iddlc_dlco As Integer
		Get
			' The value is read through the Field slot and column name pair. The setter below
			' writes through the same pair, so both sides always name the same column.
			Return MyBase.GetInteger( MyBase.GetField(fields.Iddlc_dlco, "Iddlc_dlco") )
		End Get
		Set ( ByVal Value As Integer )
			MyBase.SetInteger( MyBase.GetField(fields.Iddlc_dlco, "Iddlc_dlco"), Value)
		End Set
	End Property

	Public Overridable Property Empresa_dlco As Short
		Get
			Return MyBase.GetShort( MyBase.GetField(fields.Empresa_dlco, "Empresa_dlco") )
		End Get
		Set ( ByVal Value As Short )
			MyBase.SetShort( MyBase.GetField(fields.Empresa_dlco, "Empresa_dlco"), Value)
		End Set
	End Property

	Public Overridable Property Obra_dlco As String
		Get
			Return MyBase.GetString( MyBase.GetField(fields.Obra_dlco, "Obra_dlco") )
		End Get
		Set ( ByVal Value As String )
			MyBase.SetString( MyBase.GetField(fields.Obra_dlco, "Obra_dlco"), Value)
		End Set
	End Property


	#End Region  

	#Region "String Properties" 

	Public Overridable Property s_Iddlc_dlco As String
		Get
			' A database null is reported as an empty string instead of going through
			' GetIntegerAsString.
			If MyBase.IsColumnNull(ColumnNames.Iddlc_dlco) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Iddlc_dlco, "Iddlc_dlco"))
			End If
		End Get
		Set
			' In Visual Basic a Nothing string compares equal to String.Empty, so assigning either
			' "" or Nothing sets the column to null. Any other text is converted by
			' SetIntegerAsString and stored through the typed property.
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Iddlc_dlco)
			Else
				Me.Iddlc_dlco = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Empresa_dlco As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Empresa_dlco) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_dlco, "Empresa_dlco"))
			End If
		End Get
		Set
			' Same null rule as s_Iddlc_dlco: "" or Nothing sets the column to null, and other
			' text goes through SetShortAsString into the Short property.
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Empresa_dlco)
			Else
				Me.Empresa_dlco = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Obra_dlco As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Obra_dlco) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_dlco, "Obra_dlco"))
			End If
		End Get
		Set
			' Same null rule. A non-empty value is passed through SetStringAsString before it is
			' stored.
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Obra_dlco)
			Else
				Me.Obra_dlco = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property


	#End Region  

	#Region "EntityInfo"
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New CommandClass()
		Dim sb As StringBuilder = New StringBuilder()
		Dim sbParams As StringBuilder = New StringBuilder()

		cmd.CommandType = CommandTypeEnum.adCmdText
		' CreateParameters always appends exactly three parameters, so both builders below hold at
		' least one item, and their trailing comma can be trimmed with Length - 1.
		Me.CreateParameters( cmd )

		For Each p As Parameter In cmd.Parameters
			sb.Append("[")
			' The column list is taken from the parameter names with the "@" removed. For example,
			' "@Obra_dlco" becomes "[Obra_dlco],".
			sb.Append(p.Name.Replace("@",""))
			sb.Append("],")
			sbParams.Append("?,")
		Next
		' With the three parameters this produces INSERT INTO [DistribuicaoLucroComposicaoObra]
		' ([Iddlc_dlco],[Empresa_dlco],[Obra_dlco]) VALUES (?,?,?). The placeholders are
		' positional, so they bind in the order the parameters were appended.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sb.ToString(0, sb.Length - 1), sbParams.ToString(0, sbParams.Length -1))
       
		Return cmd
	End Function

	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd) 
		' The base class builds the UPDATE text from the same three parameters in the same order
		' used for inserts.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
       
		Return cmd
	End Function

	Protected Overrides Function GetDeleteCommand() As Command

		Dim where As StringBuilder = New StringBuilder()
		Dim cmd As Command = New CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText
		' The parameters are appended before CriaDeclaracaoParametros reads cmd. The declarations
		' it returns become the start of CommandText, and the DELETE statement is added after
		' them.
		cmd.Parameters.Append(Parameters.Iddlc_dlco)
		cmd.Parameters.Append(Parameters.Empresa_dlco)
		cmd.Parameters.Append(Parameters.Obra_dlco)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		
		' The key predicate comes from the base class, which works from the key columns given by
		' GetPrimaryKeyFields.
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " + MyBase.GetWherePrimaryKey()
       
		Return cmd
	End Function

	''' <summary>
	''' Shared by the insert and update builders, so the column order Iddlc, Empresa, Obra is the
	''' same in both statements.
	''' </summary>
	Private Sub CreateParameters( ByVal cmd As Command )

		cmd.Parameters.Append(Parameters.Iddlc_dlco)
		cmd.Parameters.Append(Parameters.Empresa_dlco)
		cmd.Parameters.Append(Parameters.Obra_dlco)
	End Sub

    #End Region	
   
	Protected Overrides Function GetPrimaryKeyFields() As String()
	' Lists all three key columns. Any key lookup or key predicate built by the base class depends
	' on this list.
	Return New String() {"Empresa_dlco", "Iddlc_dlco", "Obra_dlco"}
	End Function
#Region "Parameters"
<System.Runtime.InteropServices.ComVisible(false)> _
Public Class Parameters
	
	Public Shared ReadOnly Property Iddlc_dlco() As Parameter
		Get
			' Each read calls the factory again and returns a new Parameter, so appending one to
			' several commands does not share a single object.
			Return UAUADODBUtil.CriaADODBAParameter("@Iddlc_dlco", SqlDbType.Int, 0)
		End Get
	End Property

	Public Shared ReadOnly Property Empresa_dlco() As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@Empresa_dlco", SqlDbType.SmallInt, 0)
		End Get
	End Property

	Public Shared ReadOnly Property Obra_dlco() As Parameter
		Get
			' Declared as VarChar with size 5, matching the length given for Obra_dlco here.
			Return UAUADODBUtil.CriaADODBAParameter("@Obra_dlco", SqlDbType.VarChar, 5)
		End Get
	End Property


End Class
#End Region	

#Region "ColumnNames"
<System.Runtime.InteropServices.ComVisible(false)> _
Public Class ColumnNames
	
	''' <summary>
	''' Compile-time constants that match the names returned by
	''' DistribuicaoLucroComposicaoObraColumnNames.
	''' </summary>
	Public Const Iddlc_dlco As String = "Iddlc_dlco"
	Public Const Empresa_dlco As String = "Empresa_dlco"
	Public Const Obra_dlco As String = "Obra_dlco"

End Class
#End Region	

#Region "MyFields"  
Private Class MyFields

	Public Sub New() 
	End Sub

	Public Property Iddlc_dlco As Field

	Public Property Empresa_dlco As Field

	Public Property Obra_dlco As Field

End Class
#End Region  

	
   ''' <summary>
   ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. For example,
   ''' Index 2 takes two MoveNext calls and lands on the third row. Index 0 or below stays on the
   ''' first row. Index at or past RowCount takes RowCount - 1 steps, leaving the cursor on the
   ''' last row.
   ''' </summary>
   Public Sub Item(ByVal Index As Integer)
       ' With no rows loaded, RowCount is 0, so any Index of 0 or more takes this branch. The loop
       ' then runs from 0 To -2, which does nothing, and only Rewind is called.
       If Index >= Me.RowCount Then
           Me.Rewind()
           For i As Integer = 0 To Me.RowCount - 2
               Me.MoveNext()
           Next
           Return
       End If
       If Index <= 0 Then
           Me.Rewind()
           Return
       End If
       Me.Rewind()
       For i As Integer = 0 To Index - 1
           Me.MoveNext()
       Next
   End Sub

   #Region "Joins"
   Public ReadOnly Property Joins() As JoinsProxy
       Get
           ' The proxy is created and registered with Query only once, so every later join lookup
           ' goes through the same list.
           If _joins Is Nothing Then
               _joins = New JoinsProxy()
               Me.Query.SetJoins(_joins)
           End If

           Return _joins
       End Get
   End Property

	<System.Runtime.InteropServices.ComVisible(false)> _
   Public Class JoinClause

	Public Sub New(ByVal JParameter As JoinParameter)
           Me._joinparameter = JParameter
       End Sub

       Public ReadOnly Property TearOff As TearOffJoinParameter
           Get
               If Me._tearOff Is Nothing Then
                   ' The tear-off works directly on the shared JoinParameter, so the conditions it
                   ' adds belong to the join itself and not to this JoinClause object.
                   Me._tearOff = New TearOffJoinParameter(Me._joinparameter)
               End If

               Return Me._tearOff
           End Get
       End Property

       Public Sub AddResultColumn(ByVal ColumnName As String)
           Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
       End Sub

       Public Sub ClearResultColumn()
           Me._joinparameter.ClearResultColumnFromJoinedTable()
       End Sub

       ''' <summary>
       ''' Clears the join's conditions and the three cached references together, so the next column
       ''' read creates a new condition.
       ''' </summary>
       Protected Sub ClearJoinConditions()
           Me._joinparameter.JoinConditions.Clear()
           Me._Iddlc_dlco_J = Nothing
           Me._Empresa_dlco_J = Nothing
           Me._Obra_dlco_J = Nothing
       End Sub

       Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
           Dim jc As JoinCondition
           Dim fromColumnName As String
           If FromJoinClause Is Nothing Then
               ' With no source clause, the bare column name is used. Given clause alias "O" and
               ' parameter "@Obra_dlco", the key becomes "[O].[Obra_dlco]".
               fromColumnName = ColumnParameter.Name.Replace("@", "")
           Else
               fromColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
           End If

           ' Conditions are keyed by that source column name. A second call with the same column
           ' returns the existing condition, and the Operand passed in that call is ignored.
           If Me._joinparameter.JoinConditions.ContainsKey(fromColumnName) Then
               jc = Me._joinparameter.JoinConditions(fromColumnName)
           Else
               jc = New JoinCondition(fromColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
               Me._joinparameter.AddJoinCondition(jc)
           End If

           Return jc
       End Function

       Public ReadOnly Property Iddlc_dlco As JoinCondition
           Get
               ' The cache lasts only for this JoinClause object. Because the Joins indexer
               ' returns a new JoinClause on each access, a repeat lookup relies instead on the
               ' ContainsKey check in the tear-off to avoid duplicates.
               If Me._Iddlc_dlco_J Is Nothing Then
                   Me._Iddlc_dlco_J = TearOff.Iddlc_dlco
               End If
               Return Me._Iddlc_dlco_J
           End Get
       End Property

       Public ReadOnly Property Empresa_dlco As JoinCondition
           Get
               If Me._Empresa_dlco_J Is Nothing Then
                   Me._Empresa_dlco_J = TearOff.Empresa_dlco
               End If
               Return Me._Empresa_dlco_J
           End Get
       End Property

       Public ReadOnly Property Obra_dlco As JoinCondition
           Get
               If Me._Obra_dlco_J Is Nothing Then
                   Me._Obra_dlco_J = TearOff.Obra_dlco
               End If
               Return Me._Obra_dlco_J
           End Get
       End Property

	<System.Runtime.InteropServices.ComVisible(false)> _
       Public Class TearOffJoinParameter

           Public Sub New(ByVal clause As JoinParameter)
               Me._clause = clause
           End Sub

           Public ReadOnly Property Iddlc_dlco As JoinCondition
               Get
                   ' Looks the condition up by the bare column name, so a condition already added
                   ' under that key is reused rather than added twice.
                   If Me._clause.JoinConditions.ContainsKey("Iddlc_dlco") Then
                       Return Me._clause.JoinConditions("Iddlc_dlco")
                   Else
                       ' A new condition uses the Equal operand and carries this table's name as
                       ' its final argument.
                       Dim where As JoinCondition = New JoinCondition("Iddlc_dlco", Parameters.Iddlc_dlco, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroComposicaoObra")
                       Me._clause.AddJoinCondition(where)
                       Return where
                   End If
               End Get
           End Property

           Public ReadOnly Property Empresa_dlco As JoinCondition
               Get
                   If Me._clause.JoinConditions.ContainsKey("Empresa_dlco") Then
                       Return Me._clause.JoinConditions("Empresa_dlco")
                   Else
                       Dim where As JoinCondition = New JoinCondition("Empresa_dlco", Parameters.Empresa_dlco, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroComposicaoObra")
                       Me._clause.AddJoinCondition(where)
                       Return where
                   End If
               End Get
           End Property

           Public ReadOnly Property Obra_dlco As JoinCondition
               Get
                   If Me._clause.JoinConditions.ContainsKey("Obra_dlco") Then
                       Return Me._clause.JoinConditions("Obra_dlco")
                   Else
                       Dim where As JoinCondition = New JoinCondition("Obra_dlco", Parameters.Obra_dlco, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroComposicaoObra")
                       Me._clause.AddJoinCondition(where)
                       Return where
                   End If
               End Get
           End Property

           Private _clause As JoinParameter
       End Class

       Private _tearOff As TearOffJoinParameter
       Private _joinparameter As JoinParameter
       Private _Iddlc_dlco_J As JoinCondition = Nothing
       Private _Empresa_dlco_J As JoinCondition = Nothing
       Private _Obra_dlco_J As JoinCondition = Nothing
   End Class

	<System.Runtime.InteropServices.ComVisible(false)> _
   Public Class JoinsProxy
       Inherits DynamicQuery.ListJoinsParameter
       Public Default ReadOnly Property Join(ByVal JoinedAlias As String) As JoinClause
           Get
               If MyBase.Contains(JoinedAlias) Then
                   ' Each indexer access wraps the stored JoinParameter in a new JoinClause. An
                   ' alias that is not in the list returns Nothing, so callers must check for it
                   ' before use.
                   Return New JoinClause(MyBase.Item(JoinedAlias))
               Else
                   Return Nothing
               End If
           End Get
       End Property
   End Class


   #End Region

	#Region "Validadacao de Dados"
    Private Sub ValidaDados(objDistribuicaoLucroComposicaoObraInfo As DistribuicaoLucroComposicaoObraInfo)
	    Try
		    ' Any exception from the null check is rethrown unchanged to the caller.
		    Me.ValidaDadosNotNull(objDistribuicaoLucroComposicaoObraInfo)
	    Catch ex As Exception
	        Throw
	    End Try

       End Sub

	Private Sub ValidaDELETE(Empresa_dlco As Short, Iddlc_dlco As Integer, Obra_dlco As String)

	End Sub


	Private Sub ValidaDadosNotNull(objDistribuicaoLucroComposicaoObraInfo As DistribuicaoLucroComposicaoObraInfo)

	    Dim msgErro As String = ""
	    
		Try
        
 			' Only Obra_dlco is checked because it is the one reference-typed field. The Short and
 			' Integer key values cannot be Nothing.
 			If objDistribuicaoLucroComposicaoObraInfo.Obra_dlco Is Nothing Then
			msgErro &= "Obra_dlco,"
		End If
        
       	If Not msgErro = "" Then 
			' The message lists each missing field followed by a comma, for example "Obra_dlco,".
			Throw New ExceptionValoresInvalidos("", msgErro)
		End If

	    Catch ex As Exception
	        Throw
	    End Try

	End Sub

	#End Region

	#Region "Sobrescrita dos metodos da classe Base"
	Overloads Sub AddNew(objDistribuicaoLucroComposicaoObraInfo As DistribuicaoLucroComposicaoObraInfo)

		Try
            ValidaDados(objDistribuicaoLucroComposicaoObraInfo)
			' When rows are already loaded, a row with the same key is looked up first. If one is
			' found, no row is added and the assignments below overwrite the row where the cursor
			' stands. With nothing loaded, a new row is always added.
			If(Me.RowCount <> 0) Then
			    Me.FindByPrimaryKey(objDistribuicaoLucroComposicaoObraInfo)
			    If (Me.DefaultView.EOF) Then
			        MyBase.AddNew()
			    End If
			Else
			    MyBase.AddNew()
			End If

			' These assignments write to whichever row is current after the branch above, whether
			' it is a new row or the matched one.
			Me.Iddlc_dlco = objDistribuicaoLucroComposicaoObraInfo.Iddlc_dlco
			Me.Empresa_dlco = objDistribuicaoLucroComposicaoObraInfo.Empresa_dlco
			Me.Obra_dlco = objDistribuicaoLucroComposicaoObraInfo.Obra_dlco
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Overloads Sub Insert(objDistribuicaoLucroComposicaoObraInfo As DistribuicaoLucroComposicaoObraInfo)
		Try
            ValidaDados(objDistribuicaoLucroComposicaoObraInfo)	
        	' The row is written only if validation passed, because ValidaDados throws before this
        	' call otherwise.
        	MyBase.Insert(objDistribuicaoLucroComposicaoObraInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Overloads Sub Alter(objDistribuicaoLucroComposicaoObraInfo As DistribuicaoLucroComposicaoObraInfo)
		Try
            ValidaDados(objDistribuicaoLucroComposicaoObraInfo)
        	MyBase.Alter(objDistribuicaoLucroComposicaoObraInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Overloads Sub Delete(Empresa_dlco as Short, Iddlc_dlco as Integer, Obra_dlco as String)
		Try
		    ValidaDELETE(Empresa_dlco, Iddlc_dlco, Obra_dlco)
		    ' Builds an Info object from the three key values and passes it to the Info-based
		    ' Delete overload, which performs the actual delete.
		    Dim objDistribuicaoLucroComposicaoObraInfo As New DistribuicaoLucroComposicaoObraInfo
			objDistribuicaoLucroComposicaoObraInfo.Iddlc_dlco = Iddlc_dlco
			objDistribuicaoLucroComposicaoObraInfo.Empresa_dlco = Empresa_dlco
			objDistribuicaoLucroComposicaoObraInfo.Obra_dlco = Obra_dlco
			Me.Delete(objDistribuicaoLucroComposicaoObraInfo)
		Catch ex As Exception
		Throw
		End Try
	End Sub


	Overloads Sub Delete(objDistribuicaoLucroComposicaoObraInfo As DistribuicaoLucroComposicaoObraInfo)
		Dim objLista as New DistribuicaoLucroComposicaoObra
		Try
            ValidaDELETE(objDistribuicaoLucroComposicaoObraInfo.Empresa_dlco, objDistribuicaoLucroComposicaoObraInfo.Iddlc_dlco, objDistribuicaoLucroComposicaoObraInfo.Obra_dlco)
  				' The base class deletes the row first. The code below then keeps the loaded rows
  				' in step with that change.
  				MyBase.Delete(objDistribuicaoLucroComposicaoObraInfo)
			If (Me.RowCount <> 0) Then
			    ' The current position and filter are saved before FindByPrimaryKey moves the
			    ' cursor, and they are restored at the end, so a caller browsing the rows keeps
			    ' their place.
			    Me.ArmazenarPosicaoEFiltro()
			    Dim objBuscaInfo As New DistribuicaoLucroComposicaoObraInfo
			    objBuscaInfo.Iddlc_dlco = objDistribuicaoLucroComposicaoObraInfo.Iddlc_dlco
			    objBuscaInfo.Empresa_dlco = objDistribuicaoLucroComposicaoObraInfo.Empresa_dlco
			    objBuscaInfo.Obra_dlco = objDistribuicaoLucroComposicaoObraInfo.Obra_dlco

			    Me.FindByPrimaryKey(objBuscaInfo)
			    If (Not Me.DefaultView.EOF) Then
			        ' The matching row is removed from the loaded view, and only that row's
			        ' changes are accepted. If no loaded row matches the key, the view is left as
			        ' it was.
			        Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
			        Me.AcceptChanges(AffectEnum.adAffectCurrent)
			    End If

			    Me.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Function GetInfoData() As DistribuicaoLucroComposicaoObraInfo
        Dim objDistribuicaoLucroComposicaoObraInfo as New DistribuicaoLucroComposicaoObraInfo()
		' The values are copied unless the view is at EOF or at BOF, that is, with no current
		' row. In that case a blank info object is returned.
		If(Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF) Then
		    objDistribuicaoLucroComposicaoObraInfo.Iddlc_dlco = Me.Iddlc_dlco
		    objDistribuicaoLucroComposicaoObraInfo.Empresa_dlco = Me.Empresa_dlco
		    objDistribuicaoLucroComposicaoObraInfo.Obra_dlco = Me.Obra_dlco
		End If
		Return objDistribuicaoLucroComposicaoObraInfo
	End Function

	#End Region
End Class
