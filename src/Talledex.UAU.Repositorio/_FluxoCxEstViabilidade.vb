' Keeps one table's rows in an ADO-backed entity built on SqlClientEntity, with typed properties
' that read and write the current row and SQL commands built from the ADO parameters of the nested
' Parameters class. Info objects come in through AddNew, Insert, Alter and Delete, which run the
' not-null checks first, and go out through GetInfoData. Where, Aggregate and Joins create helper
' objects on first use that register filter, aggregate and join terms on the inherited Query, and
' those terms stay registered until a reset. The key is CodCatViab_FcViab, Item_FcViab and
' NumLayout_FcViab, and each s_ property maps an empty string to a database null.
Imports System.Collections.Specialized
Imports UAUADODB
Imports Talledex.UAU.Repositorio.ExceptionValoresInvalidos
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.DAL

''' <summary>
''' Declared MustInherit, so it is only used through a subclass; the Delete overload that takes an
''' Info creates a FluxoCxEstViabilidade, which is one such class.
''' </summary>
Public MustInherit Class _FluxoCxEstViabilidade
	Inherits SqlClientEntity

	Public Sub New() 
		' QuerySource is the table name used by every SQL string built here and by every where
		' term registered through WhereClause, so it has to be set before any load, command or
		' filter runs.
		Me.QuerySource = "FluxoCxEstViabilidade"
	End Sub

	Public Overrides Sub AddNew()
		' Only calls the base. Validation and the copying of field values happen in the overload
		' that takes an Info object.
		MyBase.AddNew()
			
	End Sub

	
		
	' LoadAll
	Public Function LoadAll() As Boolean
	
		' The statement has no placeholders, so there are no parameters to declare or bind.
		Dim parameters As ListDictionary = Nothing
				
		' Loads every row of the table. The Boolean is simply what LoadFromSql returns.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
		
	End Function

	' LoadByPrimaryKey
	Public Overridable Function LoadByPrimaryKey(CodCatViab_FcViab As String, Item_FcViab As String, NumLayout_FcViab As Integer) As Boolean

		' Each entry uses a newly built ADO parameter as its key and the value to bind as its
		' value. The same dictionary goes to CriaDeclaracaoParametros, which writes the
		' declaration text, and to LoadFromSql.
		Dim parameters As ListDictionary = New ListDictionary()
		Dim wheres As String = ""
		parameters.Add(_FluxoCxEstViabilidade.Parameters.NumLayout_FcViab,NumLayout_FcViab)
		parameters.Add(_FluxoCxEstViabilidade.Parameters.Item_FcViab,Item_FcViab)
		parameters.Add(_FluxoCxEstViabilidade.Parameters.CodCatViab_FcViab,CodCatViab_FcViab)

		Dim strDeclaracaoParametros As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

		' At this point wheres is still empty, so the text stops at "WHERE ". The key predicate
		' from GetWherePrimaryKey is assigned next and appended in the LoadFromSql call. The full
		' text is the declarations, then "SELECT * FROM [FluxoCxEstViabilidade] WHERE ", then that
		' predicate.
		strDeclaracaoParametros &="SELECT * FROM [" + Me.QuerySource + "] WHERE " + wheres
		wheres=MyBase.GetWherePrimaryKey()		

		Return MyBase.LoadFromSql(strDeclaracaoParametros + wheres, parameters, CommandTypeEnum.adCmdText)

	End Function

	
	''' <summary>
	''' Holds the names object for COM callers, because the ColumnNames constants sit in a class
	''' marked ComVisible(False).
	''' </summary>
	Private tj As FluxoCxEstViabilidadeColumnNames
	Public Function ColumnNamesCOM() As FluxoCxEstViabilidadeColumnNames
		' Created on the first call and reused after that, so all callers on one entity share one
		' names object.
		If tj is Nothing Then
			tj = New FluxoCxEstViabilidadeColumnNames()
		End If
		Return tj
	End Function


	''' <summary>
	''' Holds one ADO Field slot per column. Each property accessor passes its slot, together with
	''' the column name, to getField.
	''' </summary>
	Private fields As New MyFields()

	''' <summary>
	''' The typed properties act on the row the cursor is on. The base GetX and SetX helpers convert
	''' between the Field and the .NET type.
	''' </summary>
	Public Overridable Property NumLayout_FcViab() As Integer
		Get
			Return MyBase.GetInteger(MyBase.getField(fields.NumLayout_FcViab, "NumLayout_FcViab"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.getField(fields.NumLayout_FcViab, "NumLayout_FcViab"), Value)
		End Set
	End Property

	Public Overridable Property Item_FcViab() As String
		Get
			Return MyBase.GetString(MyBase.getField(fields.Item_FcViab, "Item_FcViab"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.getField(fields.Item_FcViab, "Item_FcViab"), Value)
		End Set
	End Property

	Public Overridable Property CodCatViab_FcViab() As String
		Get
			Return MyBase.GetString(MyBase.getField(fields.CodCatViab_FcViab, "CodCatViab_FcViab"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.getField(fields.CodCatViab_FcViab, "CodCatViab_FcViab"), Value)
		End Set
	End Property

	Public Overridable Property DataCad_FcViab() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.getField(fields.DataCad_FcViab, "DataCad_FcViab"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.getField(fields.DataCad_FcViab, "DataCad_FcViab"), Value)
		End Set
	End Property

	Public Overridable Property Login_FcViab() As String
		Get
			Return MyBase.GetString(MyBase.getField(fields.Login_FcViab, "Login_FcViab"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.getField(fields.Login_FcViab, "Login_FcViab"), Value)
		End Set
	End Property

	Public Overridable Property Ordem_FcViab() As Integer
		Get
			Return MyBase.GetInteger(MyBase.getField(fields.Ordem_FcViab, "Ordem_FcViab"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.getField(fields.Ordem_FcViab, "Ordem_FcViab"), Value)
		End Set
	End Property

	''' <summary>
	''' String form of NumLayout_FcViab for binding. A database null reads as an empty string, and
	''' assigning an empty string writes a null instead of parsing. Any other text is converted by
	''' SetIntegerAsString and then stored through the typed setter. For example, "7" ends up in
	''' NumLayout_FcViab through the typed property, and "" calls SetColumnNull.
	''' </summary>
	Public Overridable Property s_NumLayout_FcViab() As String
		Get
			If MyBase.IsColumnNull("NumLayout_FcViab") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.getField(fields.NumLayout_FcViab, "NumLayout_FcViab"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumLayout_FcViab")
			Else
				Me.NumLayout_FcViab = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' An empty string here always means null, so an empty but non-null Item_FcViab can only be
	''' written through the typed Item_FcViab property.
	''' </summary>
	Public Overridable Property s_Item_FcViab() As String
		Get
			If MyBase.IsColumnNull("Item_FcViab") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.getField(fields.Item_FcViab, "Item_FcViab"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Item_FcViab")
			Else
				Me.Item_FcViab = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Works like s_Item_FcViab. An empty string clears CodCatViab_FcViab to null, and other text
	''' goes through SetStringAsString and the typed setter.
	''' </summary>
	Public Overridable Property s_CodCatViab_FcViab() As String
		Get
			If MyBase.IsColumnNull("CodCatViab_FcViab") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.getField(fields.CodCatViab_FcViab, "CodCatViab_FcViab"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("CodCatViab_FcViab")
			Else
				Me.CodCatViab_FcViab = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Date text is parsed by SetDateTimeAsString, so the formats it accepts are set by the base
	''' class. An empty string stores null.
	''' </summary>
	Public Overridable Property s_DataCad_FcViab() As String
		Get
			If MyBase.IsColumnNull("DataCad_FcViab") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.getField(fields.DataCad_FcViab, "DataCad_FcViab"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("DataCad_FcViab")
			Else
				Me.DataCad_FcViab = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' An empty string stores null in Login_FcViab, so this property can never write an empty
	''' login.
	''' </summary>
	Public Overridable Property s_Login_FcViab() As String
		Get
			If MyBase.IsColumnNull("Login_FcViab") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.getField(fields.Login_FcViab, "Login_FcViab"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Login_FcViab")
			Else
				Me.Login_FcViab = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Integer text goes through SetIntegerAsString. An empty string nulls Ordem_FcViab instead of
	''' storing zero.
	''' </summary>
	Public Overridable Property s_Ordem_FcViab() As String
		Get
			If MyBase.IsColumnNull("Ordem_FcViab") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.getField(fields.Ordem_FcViab, "Ordem_FcViab"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Ordem_FcViab")
			Else
				Me.Ordem_FcViab = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property


	''' <summary>
	''' Created on first read and reused. The WhereParameters it caches stay registered on Query
	''' until WhereClauseReset is called.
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

	''' <summary>
	''' Created on first read and reused, in the same way as Where. Its terms stay on Query until
	''' AggregateClauseReset is called.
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

	''' <summary>
	''' Builds the column list and the placeholder list from the same parameter collection, so they
	''' always line up. With the six parameters from CreateParameters the result is
	''' "[NumLayout_FcViab],[Item_FcViab],...,[Ordem_FcViab]" and "?,?,?,?,?,?". Each list's
	''' trailing comma is cut off with ToString(0, Length - 1). The collection always holds six
	''' entries, so Length - 1 is never negative.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command

		Dim cmdReturn As New Command()
		dim sbColumnsSql as New System.Text.StringBuilder()
		dim sbValuesSql as New System.Text.StringBuilder()

		cmdReturn.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmdReturn)

		For Each p as Parameter In cmdReturn.Parameters
			sbColumnsSql.Append( "[" )
			' The column name is the parameter name without its "@" prefix, so "@Item_FcViab"
			' becomes "Item_FcViab".
			sbColumnsSql.Append( p.Name.Replace( "@", "" ) )
			sbColumnsSql.Append( "]," )
			' Placeholders are positional, so values bind in the order CreateParameters appends
			' the parameters.
			sbValuesSql.Append( "?," )
		Next

		cmdReturn.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sbColumnsSql.ToString( 0, sbColumnsSql.Length - 1 ), sbValuesSql.ToString( 0, sbValuesSql.Length - 1 ))
		Return cmdReturn

	End Function

	''' <summary>
	''' Uses the same six parameters as the insert command. The base GetSQLUpdate writes the
	''' statement text from that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command

		Dim cmdReturn As New Command
		
		cmdReturn.CommandType = CommandTypeEnum.adCmdText

		''adiciona os parametros
		Me.CreateParameters(cmdReturn)
		cmdReturn.CommandText = MyBase.GetSQLUpdate(cmdReturn.Parameters)

		Return cmdReturn

	End Function

	''' <summary>
	''' Only the three key parameters are added, because the DELETE statement needs nothing but the
	''' key predicate. The command text is the generated declarations followed by the statement.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim str as New System.Text.StringBuilder()
		Dim cmdReturn As Command = New Command()
		cmdReturn.CommandType = CommandTypeEnum.adCmdText
		
		'adiciona os parametros
		cmdReturn.Parameters.Append( _FluxoCxEstViabilidade.Parameters.NumLayout_FcViab)
		cmdReturn.Parameters.Append( _FluxoCxEstViabilidade.Parameters.Item_FcViab)
		cmdReturn.Parameters.Append( _FluxoCxEstViabilidade.Parameters.CodCatViab_FcViab)
		
		''cria a declaração dos parametros	
		cmdReturn.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmdReturn)
		
		' Depois, acrescenta ao texto no comando do delete
		cmdReturn.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

		Return cmdReturn

	End Function

	''' <summary>
	''' The order here sets both the column order and the placeholder order of the insert command,
	''' and the update command uses the same list. A new column needs an entry here as well as in
	''' Parameters.
	''' </summary>
	Private Sub CreateParameters(cmd as Command)
		cmd.Parameters.Append( _FluxoCxEstViabilidade.Parameters.NumLayout_FcViab)
		cmd.Parameters.Append( _FluxoCxEstViabilidade.Parameters.Item_FcViab)
		cmd.Parameters.Append( _FluxoCxEstViabilidade.Parameters.CodCatViab_FcViab)
		cmd.Parameters.Append( _FluxoCxEstViabilidade.Parameters.DataCad_FcViab)
		cmd.Parameters.Append( _FluxoCxEstViabilidade.Parameters.Login_FcViab)
		cmd.Parameters.Append( _FluxoCxEstViabilidade.Parameters.Ordem_FcViab)
	End Sub

	''' <summary>
	''' dim fieldsPK(2) creates three elements, indexes 0 to 2. They hold the three key columns,
	''' which the base uses when it builds the key predicate.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		dim fieldsPK(2) as string
		fieldsPK(0) = "CodCatViab_FcViab"
		fieldsPK(1) = "Item_FcViab"
		fieldsPK(2) = "NumLayout_FcViab"
		return fieldsPK
	End Function

	''' <summary>
	''' Positions the cursor by rewinding and stepping forward, so each call costs Index moves from
	''' the first row. Index 2 makes two MoveNext calls and lands on the third row. Zero or a
	''' negative Index leaves the cursor on the first row. An Index at or beyond RowCount makes
	''' RowCount - 1 moves, which carries the cursor to the last row.
	''' </summary>
	Public Sub Item(Index As Integer)
		' With an empty set, RowCount is 0, so any Index of 0 or more takes this branch. The loop
		' runs from 0 To -2, which means zero times, so only Rewind happens.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			For i As Integer = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		ElseIf Index <= 0 Then
			' A negative Index with an empty set also ends here, so every path calls Rewind
			' exactly once.
			MyBase.Rewind()
		Else
			MyBase.Rewind()
			For i As Integer = 0 To Index - 1
				MyBase.MoveNext()
			Next
		End If
	End Sub

	''' <summary>
	''' Created and passed to Query.SetJoins only on the first read. Later reads return the same
	''' proxy, so joins added through it belong to the object the query already holds.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property


	''' <summary>
	''' Currently runs only the not-null check. The bare Throw rethrows the same exception with its
	''' stack trace unchanged.
	''' </summary>
	Private Sub ValidaDados(objFluxoCxEstViabilidadeInfo As FluxoCxEstViabilidadeInfo)

		Try
			Me.ValidaDadosNotNull(objFluxoCxEstViabilidadeInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	Private Sub ValidaDELETE(CodCatViab_FcViab As String, Item_FcViab As String, NumLayout_FcViab As Integer)
	End Sub

	''' <summary>
	''' Collects the name of each missing required field into one comma-separated text and then
	''' throws a single ExceptionValoresInvalidos. For example, if Item_FcViab and Login_FcViab are
	''' Nothing, the list is "Item_FcViab,Login_FcViab,".
	''' </summary>
	Private Sub ValidaDadosNotNull(objFluxoCxEstViabilidadeInfo As FluxoCxEstViabilidadeInfo)

		Dim strMensagem As string = ""
		Try


			' Only Nothing counts as missing, so an empty string passes. NumLayout_FcViab and
			' Ordem_FcViab are Integers and are not checked here.
			If objFluxoCxEstViabilidadeInfo.Item_FcViab Is Nothing Then
				strMensagem += "Item_FcViab,"
			End If
			If objFluxoCxEstViabilidadeInfo.CodCatViab_FcViab Is Nothing Then
				strMensagem += "CodCatViab_FcViab,"
			End If
			' DataCad_FcViab is a DateTime and can never be Nothing, so it counts as missing when
			' it equals the value CDate returns for the midnight literal.
			If objFluxoCxEstViabilidadeInfo.DataCad_FcViab = CDate("#12:00:00 AM#") Then
				strMensagem += "DataCad_FcViab,"
			End If
			If objFluxoCxEstViabilidadeInfo.Login_FcViab Is Nothing Then
				strMensagem += "Login_FcViab,"
			End If
			If strMensagem <> "" Then
				Throw New ExceptionValoresInvalidos("", strMensagem)
			End If

		Catch ex As Exception
			
			Throw
		End Try

	End Sub

	''' <summary>
	''' Works as an upsert on the loaded rows. If there are rows, FindByPrimaryKey looks for the
	''' same key, and a new row is added only when the view ends at EOF. Otherwise the assignments
	''' below overwrite the row that is current after the search. With no rows loaded, a row is
	''' always added. Validation runs first, so a rejected Info never adds or changes a row.
	''' </summary>
	Public Overloads Sub AddNew(objFluxoCxEstViabilidadeInfo As FluxoCxEstViabilidadeInfo)

		Try

			Me.ValidaDados(objFluxoCxEstViabilidadeInfo)

			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objFluxoCxEstViabilidadeInfo)
				If Me.DefaultView.EOF Then 
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			' All six fields are copied, including the key. When an existing row matched, the key
			' values written are the ones it already has.
			Me.NumLayout_FcViab = objFluxoCxEstViabilidadeInfo.NumLayout_FcViab

			Me.Item_FcViab = objFluxoCxEstViabilidadeInfo.Item_FcViab

			Me.CodCatViab_FcViab = objFluxoCxEstViabilidadeInfo.CodCatViab_FcViab

			Me.DataCad_FcViab = objFluxoCxEstViabilidadeInfo.DataCad_FcViab

			Me.Login_FcViab = objFluxoCxEstViabilidadeInfo.Login_FcViab

			Me.Ordem_FcViab = objFluxoCxEstViabilidadeInfo.Ordem_FcViab


		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Validates first. If validation throws, the base Insert is never called.
	''' </summary>
	Public Sub Insert(objFluxoCxEstViabilidadeInfo As FluxoCxEstViabilidadeInfo)

		Try

			Me.ValidaDados(objFluxoCxEstViabilidadeInfo)

			MyBase.Insert(objFluxoCxEstViabilidadeInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Validates first, in the same way as Insert, before the base Alter receives the Info.
	''' </summary>
	Public Sub Alter(objFluxoCxEstViabilidadeInfo As FluxoCxEstViabilidadeInfo)

		Try

			Me.ValidaDados(objFluxoCxEstViabilidadeInfo)

			MyBase.Alter(objFluxoCxEstViabilidadeInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Builds an Info that holds only the three key values, with every other field left at its
	''' default. It then passes it to the Info overload, so both Delete paths share one removal
	''' routine.
	''' </summary>
	Public Sub Delete(CodCatViab_FcViab As String, Item_FcViab As String, NumLayout_FcViab As Integer)

		Try

			Me.ValidaDELETE(CodCatViab_FcViab, Item_FcViab, NumLayout_FcViab)

			Dim objFluxoCxEstViabilidadeInfo As FluxoCxEstViabilidadeInfo
			objFluxoCxEstViabilidadeInfo = new FluxoCxEstViabilidadeInfo()
			objFluxoCxEstViabilidadeInfo.NumLayout_FcViab = NumLayout_FcViab
			objFluxoCxEstViabilidadeInfo.Item_FcViab = Item_FcViab
			objFluxoCxEstViabilidadeInfo.CodCatViab_FcViab = CodCatViab_FcViab
			
			Me.Delete(objFluxoCxEstViabilidadeInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Calls the base Delete first. Then, if rows are loaded, it removes the matching row from the
	''' local view as well, so the view and the base delete agree.
	''' </summary>
	Public Sub Delete(objFluxoCxEstViabilidadeInfo As FluxoCxEstViabilidadeInfo)
		Dim objFluxoCxEstViabilidade As New FluxoCxEstViabilidade()

		Try

			Me.ValidaDELETE(objFluxoCxEstViabilidadeInfo.CodCatViab_FcViab, objFluxoCxEstViabilidadeInfo.Item_FcViab, objFluxoCxEstViabilidadeInfo.NumLayout_FcViab)

			MyBase.Delete(objFluxoCxEstViabilidadeInfo)

			If Me.RowCount <> 0 then
				
				' Saves the cursor position and filter before the key search moves the cursor.
				' RestaurarPosicaoFiltro puts them back afterwards, so the caller's view looks as
				' it did before, minus the deleted row.
				Me.ArmazenarPosicaoEFiltro()

				' Builds a separate Info that carries only the key, for the search. The caller's
				' object is left as it is.
				Dim objFluxoCxEstViabilidadeInfotmp As FluxoCxEstViabilidadeInfo
				objFluxoCxEstViabilidadeInfotmp = new FluxoCxEstViabilidadeInfo()
				objFluxoCxEstViabilidadeInfotmp.NumLayout_FcViab = objFluxoCxEstViabilidadeInfo.NumLayout_FcViab
				objFluxoCxEstViabilidadeInfotmp.Item_FcViab = objFluxoCxEstViabilidadeInfo.Item_FcViab
				objFluxoCxEstViabilidadeInfotmp.CodCatViab_FcViab = objFluxoCxEstViabilidadeInfo.CodCatViab_FcViab
				
				Me.FindByPrimaryKey(objFluxoCxEstViabilidadeInfotmp)
				If Not Me.DefaultView.EOF Then
					' adAffectCurrent limits the delete and AcceptChanges to the single matched
					' row. AcceptChanges makes the removal final in the local set, so it is not
					' left pending as a change.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				Me.RestaurarPosicaoFiltro()

			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Copies the six typed properties of the current row into a new Info. Changing that object
	''' later does not change the row.
	''' </summary>
	Public Function GetInfoData() As FluxoCxEstViabilidadeInfo
		Dim objFluxoCxEstViabilidadeInfo As new FluxoCxEstViabilidadeInfo()

		' The fields are copied unless the view is at BOF or EOF, which ADO reports when there is
		' no current row. In that case the returned object keeps its default values.
		If ( not Me.DefaultView.EOF AndAlso not Me.DefaultView.BOF) Then

			objFluxoCxEstViabilidadeInfo.NumLayout_FcViab = Me.NumLayout_FcViab

			objFluxoCxEstViabilidadeInfo.Item_FcViab = Me.Item_FcViab

			objFluxoCxEstViabilidadeInfo.CodCatViab_FcViab = Me.CodCatViab_FcViab

			objFluxoCxEstViabilidadeInfo.DataCad_FcViab = Me.DataCad_FcViab

			objFluxoCxEstViabilidadeInfo.Login_FcViab = Me.Login_FcViab

			objFluxoCxEstViabilidadeInfo.Ordem_FcViab = Me.Ordem_FcViab
		End If

		Return objFluxoCxEstViabilidadeInfo
	End Function


	''' <summary>
	''' Each property builds a new ADO Parameter on every read, with nothing cached. Every command
	''' and every where, aggregate or join term therefore gets its own instance. The VarChar sizes
	''' are 40 for Item_FcViab, 30 for CodCatViab_FcViab and 8 for Login_FcViab. The Int and
	''' DateTime parameters pass size 0.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class Parameters 

		Public Shared ReadOnly Property NumLayout_FcViab As UAUADODB.Parameter 
			Get
				' Because this getter is Shared and builds a new object each time, a caller can
				' set a value on the returned parameter without affecting any other command.
				Return UAUADODBUtil.CriaADODBAParameter("@NumLayout_FcViab", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Item_FcViab As UAUADODB.Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Item_FcViab", System.Data.SqlDbType.VarChar, 40)
			End Get
		End Property

		Public Shared ReadOnly Property CodCatViab_FcViab As UAUADODB.Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodCatViab_FcViab", System.Data.SqlDbType.VarChar, 30)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_FcViab As UAUADODB.Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_FcViab", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Login_FcViab As UAUADODB.Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Login_FcViab", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property Ordem_FcViab As UAUADODB.Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Ordem_FcViab", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

	End Class

	''' <summary>
	''' Marked ComClass so COM clients can read column names. Each property returns the same text as
	''' the matching ColumnNames constant, and the two must change together.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()>
	Public class FluxoCxEstViabilidadeColumnNames

		Public ReadOnly Property NumLayout_FcViab() As String
			Get
				Return "NumLayout_FcViab"
			End Get
		End Property
		Public ReadOnly Property Item_FcViab() As String
			Get
				Return "Item_FcViab"
			End Get
		End Property
		Public ReadOnly Property CodCatViab_FcViab() As String
			Get
				Return "CodCatViab_FcViab"
			End Get
		End Property
		Public ReadOnly Property DataCad_FcViab() As String
			Get
				Return "DataCad_FcViab"
			End Get
		End Property
		Public ReadOnly Property Login_FcViab() As String
			Get
				Return "Login_FcViab"
			End Get
		End Property
		Public ReadOnly Property Ordem_FcViab() As String
			Get
				Return "Ordem_FcViab"
			End Get
		End Property
	End Class

	''' <summary>
	''' These constants identify columns for the where, aggregate and join helpers. As Const values
	''' they are built into callers at compile time.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class ColumnNames
		public Const NumLayout_FcViab as string = "NumLayout_FcViab"
		public Const Item_FcViab as string = "Item_FcViab"
		public Const CodCatViab_FcViab as string = "CodCatViab_FcViab"
		public Const DataCad_FcViab as string = "DataCad_FcViab"
		public Const Login_FcViab as string = "Login_FcViab"
		public Const Ordem_FcViab as string = "Ordem_FcViab"
	End Class

	''' <summary>
	''' Plain holder objects with one Field per column. The main class keeps one instance of it, the
	''' fields member.
	''' </summary>
	Private Class MyFields

		Private _NumLayout_FcViab As UAUADODB.Field
		Public Property NumLayout_FcViab() As UAUADODB.Field
			Get
				Return Me._NumLayout_FcViab
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._NumLayout_FcViab = Value
			End Set
		End Property

		Private _Item_FcViab As UAUADODB.Field
		Public Property Item_FcViab() As UAUADODB.Field
			Get
				Return Me._Item_FcViab
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._Item_FcViab = Value
			End Set
		End Property

		Private _CodCatViab_FcViab As UAUADODB.Field
		Public Property CodCatViab_FcViab() As UAUADODB.Field
			Get
				Return Me._CodCatViab_FcViab
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._CodCatViab_FcViab = Value
			End Set
		End Property

		Private _DataCad_FcViab As UAUADODB.Field
		Public Property DataCad_FcViab() As UAUADODB.Field
			Get
				Return Me._DataCad_FcViab
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._DataCad_FcViab = Value
			End Set
		End Property

		Private _Login_FcViab As UAUADODB.Field
		Public Property Login_FcViab() As UAUADODB.Field
			Get
				Return Me._Login_FcViab
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._Login_FcViab = Value
			End Set
		End Property

		Private _Ordem_FcViab As UAUADODB.Field
		Public Property Ordem_FcViab() As UAUADODB.Field
			Get
				Return Me._Ordem_FcViab
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._Ordem_FcViab = Value
			End Set
		End Property

	End Class

	''' <summary>
	''' Each column property creates its WhereParameter through TearOff on first read and then
	''' caches it. TearOff creates and registers a new term on every read. Reading Where.Item_FcViab
	''' twice adds one term, while reading Where.TearOff.Item_FcViab twice adds two, for example for
	''' a lower and an upper bound on the same column.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class WhereClause

		Public sub New( entity as BusinessEntity) 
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

		Private _tearOff As TearOffWhereParameter = Nothing
		Private _entity As BusinessEntity

		''' <summary>
		''' Clears both the cached parameters and the query's where terms. Clearing only the cache
		''' would leave old terms in the query. Flushing only the query would leave cached
		''' parameters that are no longer registered, and reading those properties would return
		''' terms the query ignores.
		''' </summary>
		Public Sub WhereClauseReset()

			_NumLayout_FcViab_W = Nothing
			_Item_FcViab_W = Nothing
			_CodCatViab_FcViab_W = Nothing
			_DataCad_FcViab_W = Nothing
			_Login_FcViab_W = Nothing
			_Ordem_FcViab_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _NumLayout_FcViab_W As WhereParameter = Nothing
		Public ReadOnly Property NumLayout_FcViab() As WhereParameter
			Get
				If _NumLayout_FcViab_W Is Nothing Then
					_NumLayout_FcViab_W = TearOff.NumLayout_FcViab
				End If
				Return _NumLayout_FcViab_W
			End Get
		End Property

		Private _Item_FcViab_W As WhereParameter = Nothing
		Public ReadOnly Property Item_FcViab() As WhereParameter
			Get
				If _Item_FcViab_W Is Nothing Then
					_Item_FcViab_W = TearOff.Item_FcViab
				End If
				Return _Item_FcViab_W
			End Get
		End Property

		Private _CodCatViab_FcViab_W As WhereParameter = Nothing
		Public ReadOnly Property CodCatViab_FcViab() As WhereParameter
			Get
				If _CodCatViab_FcViab_W Is Nothing Then
					_CodCatViab_FcViab_W = TearOff.CodCatViab_FcViab
				End If
				Return _CodCatViab_FcViab_W
			End Get
		End Property

		Private _DataCad_FcViab_W As WhereParameter = Nothing
		Public ReadOnly Property DataCad_FcViab() As WhereParameter
			Get
				If _DataCad_FcViab_W Is Nothing Then
					_DataCad_FcViab_W = TearOff.DataCad_FcViab
				End If
				Return _DataCad_FcViab_W
			End Get
		End Property

		Private _Login_FcViab_W As WhereParameter = Nothing
		Public ReadOnly Property Login_FcViab() As WhereParameter
			Get
				If _Login_FcViab_W Is Nothing Then
					_Login_FcViab_W = TearOff.Login_FcViab
				End If
				Return _Login_FcViab_W
			End Get
		End Property

		Private _Ordem_FcViab_W As WhereParameter = Nothing
		Public ReadOnly Property Ordem_FcViab() As WhereParameter
			Get
				If _Ordem_FcViab_W Is Nothing Then
					_Ordem_FcViab_W = TearOff.Ordem_FcViab
				End If
				Return _Ordem_FcViab_W
			End Get
		End Property

		''' <summary>
		''' Every property builds an Equal term on its column and registers it on the entity's Query
		''' under QuerySource before returning it, so the caller can still change the term after it
		''' has been added.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public class TearOffWhereParameter

			Public Sub New(clause as WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property NumLayout_FcViab() As WhereParameter
				Get
					' The column text comes from ColumnNames and the parameter from Parameters, so
					' the name and the ADO type always match the column.
					Dim param As WhereParameter = New WhereParameter(ColumnNames.NumLayout_FcViab, Parameters.NumLayout_FcViab, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property Item_FcViab() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.Item_FcViab, Parameters.Item_FcViab, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property CodCatViab_FcViab() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.CodCatViab_FcViab, Parameters.CodCatViab_FcViab, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property DataCad_FcViab() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.DataCad_FcViab, Parameters.DataCad_FcViab, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property Login_FcViab() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.Login_FcViab, Parameters.Login_FcViab, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property Ordem_FcViab() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.Ordem_FcViab, Parameters.Ordem_FcViab, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property


			Private _clause as WhereClause
		End Class
	End Class

	''' <summary>
	''' Follows the same pattern as WhereClause. The column properties cache one term each, TearOff
	''' adds a new term on every read, and the reset clears both the cache and the query.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class AggregateClause

		Public Sub New(entity As BusinessEntity) 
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

		Private _tearOff As TearOffAggregateParameter = Nothing
		Private _entity As BusinessEntity

		''' <summary>
		''' Clears the cached parameters and flushes the query's aggregate terms, for the same
		''' reason as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		_NumLayout_FcViab_W = Nothing
		_Item_FcViab_W = Nothing
		_CodCatViab_FcViab_W = Nothing
		_DataCad_FcViab_W = Nothing
		_Login_FcViab_W = Nothing
		_Ordem_FcViab_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _NumLayout_FcViab_W As AggregateParameter = Nothing
		Public ReadOnly Property NumLayout_FcViab() As AggregateParameter
			Get
				If _NumLayout_FcViab_W Is Nothing Then
					_NumLayout_FcViab_W = TearOff.NumLayout_FcViab
				End If
				Return _NumLayout_FcViab_W
			End Get
		End Property

		Private _Item_FcViab_W As AggregateParameter = Nothing
		Public ReadOnly Property Item_FcViab() As AggregateParameter
			Get
				If _Item_FcViab_W Is Nothing Then
					_Item_FcViab_W = TearOff.Item_FcViab
				End If
				Return _Item_FcViab_W
			End Get
		End Property

		Private _CodCatViab_FcViab_W As AggregateParameter = Nothing
		Public ReadOnly Property CodCatViab_FcViab() As AggregateParameter
			Get
				If _CodCatViab_FcViab_W Is Nothing Then
					_CodCatViab_FcViab_W = TearOff.CodCatViab_FcViab
				End If
				Return _CodCatViab_FcViab_W
			End Get
		End Property

		Private _DataCad_FcViab_W As AggregateParameter = Nothing
		Public ReadOnly Property DataCad_FcViab() As AggregateParameter
			Get
				If _DataCad_FcViab_W Is Nothing Then
					_DataCad_FcViab_W = TearOff.DataCad_FcViab
				End If
				Return _DataCad_FcViab_W
			End Get
		End Property

		Private _Login_FcViab_W As AggregateParameter = Nothing
		Public ReadOnly Property Login_FcViab() As AggregateParameter
			Get
				If _Login_FcViab_W Is Nothing Then
					_Login_FcViab_W = TearOff.Login_FcViab
				End If
				Return _Login_FcViab_W
			End Get
		End Property

		Private _Ordem_FcViab_W As AggregateParameter = Nothing
		Public ReadOnly Property Ordem_FcViab() As AggregateParameter
			Get
				If _Ordem_FcViab_W Is Nothing Then
					_Ordem_FcViab_W = TearOff.Ordem_FcViab
				End If
				Return _Ordem_FcViab_W
			End Get
		End Property

		''' <summary>
		''' Every read builds a new AggregateParameter and adds it to the query. Unlike the where
		''' terms, it is registered without the table name.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public class TearOffAggregateParameter

			Public Sub New(clause as AggregateClause)
				Me._clause = clause
			End Sub
		
		Public ReadOnly Property NumLayout_FcViab() As AggregateParameter
			Get
				Dim param As AggregateParameter = New AggregateParameter(ColumnNames.NumLayout_FcViab, Parameters.NumLayout_FcViab)
				Me._clause._entity.Query.AddAggregateParameter(param)
				Return param
			End Get
		End Property

		Public ReadOnly Property Item_FcViab() As AggregateParameter
			Get
				Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Item_FcViab, Parameters.Item_FcViab)
				Me._clause._entity.Query.AddAggregateParameter(param)
				Return param
			End Get
		End Property

		Public ReadOnly Property CodCatViab_FcViab() As AggregateParameter
			Get
				Dim param As AggregateParameter = New AggregateParameter(ColumnNames.CodCatViab_FcViab, Parameters.CodCatViab_FcViab)
				Me._clause._entity.Query.AddAggregateParameter(param)
				Return param
			End Get
		End Property

		Public ReadOnly Property DataCad_FcViab() As AggregateParameter
			Get
				Dim param As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_FcViab, Parameters.DataCad_FcViab)
				Me._clause._entity.Query.AddAggregateParameter(param)
				Return param
			End Get
		End Property

		Public ReadOnly Property Login_FcViab() As AggregateParameter
			Get
				Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Login_FcViab, Parameters.Login_FcViab)
				Me._clause._entity.Query.AddAggregateParameter(param)
				Return param
			End Get
		End Property

		Public ReadOnly Property Ordem_FcViab() As AggregateParameter
			Get
				Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Ordem_FcViab, Parameters.Ordem_FcViab)
				Me._clause._entity.Query.AddAggregateParameter(param)
				Return param
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
	End Class

	''' <summary>
	''' Wraps one JoinParameter owned by the proxy. The proxy's indexer creates a new JoinClause
	''' each time, so the cached properties and TearOff last only as long as this object. The
	''' conditions themselves live in JoinParameter.JoinConditions, so a later JoinClause still
	''' finds them by key.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinClause

		Public sub New(JParameter As JoinParameter) 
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

		Private _tearOff As TearOffJoinParameter = Nothing
		Private _joinparameter As JoinParameter

		''' <summary>
		''' Result columns are added to the JoinParameter itself, so they stay even after this
		''' JoinClause object is dropped.
		''' </summary>
		Public Sub AddResultColumn(ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Limpa todas os parametros de condicao que forem adicionados
		''' </summary>
		protected sub ClearJoinConditions()
			' The cached conditions are cleared along with the dictionary, so the next read of a
			' column property creates and registers a new condition instead of returning a removed
			' one.
			Me._joinparameter.JoinConditions.Clear()
			Me._NumLayout_FcViab_J = Nothing
			Me._Item_FcViab_J = Nothing
			Me._CodCatViab_FcViab_J = Nothing
			Me._DataCad_FcViab_J = Nothing
			Me._Login_FcViab_J = Nothing
			Me._Ordem_FcViab_J = Nothing
		End sub

		''' <summary>
		''' The key depends on FromJoinClause. With Nothing and Parameters.Item_FcViab the key is
		''' "Item_FcViab". With a clause whose alias is A, the key is "[A].[Item_FcViab]". An
		''' existing key returns the stored condition, and the Operand of the later call is then
		''' ignored.
		''' </summary>
		Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			
			Dim condition As JoinCondition
			Dim aliasJoin As String
			If FromJoinClause Is Nothing Then
				' Without a source clause the key is the bare column name, the same text as the
				' ColumnNames constant. The TearOff properties therefore find a condition added
				' here, and this method finds one they added.
				aliasJoin = ColumnParameter.Name.Replace("@", "")
			Else
				aliasJoin = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			If _joinparameter.JoinConditions.ContainsKey(aliasJoin) Then 
				condition = _joinparameter.JoinConditions(aliasJoin)
			Else
				condition = new JoinCondition(aliasJoin, ColumnParameter, "", Operand, false, Nothing, Nothing)
				_joinparameter.AddJoinCondition(condition)
			End If

			return condition

		End Function
	
		''' <summary>
		''' Cached per JoinClause. It is filled through TearOff, which itself reuses any condition
		''' with the same key already stored in the JoinParameter.
		''' </summary>
		Private _NumLayout_FcViab_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Public ReadOnly Property NumLayout_FcViab() As Talledex.UAU.DAL.JoinCondition
			Get
				If _NumLayout_FcViab_J Is Nothing Then
					_NumLayout_FcViab_J = TearOff.NumLayout_FcViab
				End If
				Return _NumLayout_FcViab_J
			End Get
		End Property

		Private _Item_FcViab_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Public ReadOnly Property Item_FcViab() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Item_FcViab_J Is Nothing Then
					_Item_FcViab_J = TearOff.Item_FcViab
				End If
				Return _Item_FcViab_J
			End Get
		End Property

		Private _CodCatViab_FcViab_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Public ReadOnly Property CodCatViab_FcViab() As Talledex.UAU.DAL.JoinCondition
			Get
				If _CodCatViab_FcViab_J Is Nothing Then
					_CodCatViab_FcViab_J = TearOff.CodCatViab_FcViab
				End If
				Return _CodCatViab_FcViab_J
			End Get
		End Property

		Private _DataCad_FcViab_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Public ReadOnly Property DataCad_FcViab() As Talledex.UAU.DAL.JoinCondition
			Get
				If _DataCad_FcViab_J Is Nothing Then
					_DataCad_FcViab_J = TearOff.DataCad_FcViab
				End If
				Return _DataCad_FcViab_J
			End Get
		End Property

		Private _Login_FcViab_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Public ReadOnly Property Login_FcViab() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Login_FcViab_J Is Nothing Then
					_Login_FcViab_J = TearOff.Login_FcViab
				End If
				Return _Login_FcViab_J
			End Get
		End Property

		Private _Ordem_FcViab_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Public ReadOnly Property Ordem_FcViab() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Ordem_FcViab_J Is Nothing Then
					_Ordem_FcViab_J = TearOff.Ordem_FcViab
				End If
				Return _Ordem_FcViab_J
			End Get
		End Property

		''' <summary> Tear-offPadrão para serem utilizadas nos joins fluentes.</summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public class TearOffJoinParameter

			''' <summary>
			''' Keeps the shared JoinParameter, not the JoinClause, so conditions created here are
			''' stored where every JoinClause for that alias can see them.
			''' </summary>
			Public Sub New(clause as JoinParameter)
				Me._clause = clause
			End Sub
		
	
		''' <summary>
		''' Unlike the where tear-off, repeated reads never add a second condition. A stored
		''' condition under the column name is returned, and otherwise an Equal condition naming the
		''' FluxoCxEstViabilidade table is created and added once.
		''' </summary>
		Public ReadOnly Property NumLayout_FcViab() As JoinCondition
			Get
				Dim condition As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumLayout_FcViab) Then 
					condition = Me._clause.JoinConditions(ColumnNames.NumLayout_FcViab)
				Else
					condition = new JoinCondition(ColumnNames.NumLayout_FcViab, Parameters.NumLayout_FcViab, "", WhereParameter.Operand.Equal, false, Nothing, "FluxoCxEstViabilidade")
					Me._clause.AddJoinCondition(condition)
				End If
				return condition
			End Get
		End Property

		''' <summary>
		''' Looks up and creates conditions under ColumnNames.Item_FcViab, the same rule
		''' NumLayout_FcViab uses. Any Operand set on the stored condition stays in place for later
		''' reads.
		''' </summary>
		Public ReadOnly Property Item_FcViab() As JoinCondition
			Get
				Dim condition As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Item_FcViab) Then 
					condition = Me._clause.JoinConditions(ColumnNames.Item_FcViab)
				Else
					condition = new JoinCondition(ColumnNames.Item_FcViab, Parameters.Item_FcViab, "", WhereParameter.Operand.Equal, false, Nothing, "FluxoCxEstViabilidade")
					Me._clause.AddJoinCondition(condition)
				End If
				return condition
			End Get
		End Property

		Public ReadOnly Property CodCatViab_FcViab() As JoinCondition
			Get
				Dim condition As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodCatViab_FcViab) Then 
					condition = Me._clause.JoinConditions(ColumnNames.CodCatViab_FcViab)
				Else
					condition = new JoinCondition(ColumnNames.CodCatViab_FcViab, Parameters.CodCatViab_FcViab, "", WhereParameter.Operand.Equal, false, Nothing, "FluxoCxEstViabilidade")
					Me._clause.AddJoinCondition(condition)
				End If
				return condition
			End Get
		End Property

		Public ReadOnly Property DataCad_FcViab() As JoinCondition
			Get
				Dim condition As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_FcViab) Then 
					condition = Me._clause.JoinConditions(ColumnNames.DataCad_FcViab)
				Else
					condition = new JoinCondition(ColumnNames.DataCad_FcViab, Parameters.DataCad_FcViab, "", WhereParameter.Operand.Equal, false, Nothing, "FluxoCxEstViabilidade")
					Me._clause.AddJoinCondition(condition)
				End If
				return condition
			End Get
		End Property

		Public ReadOnly Property Login_FcViab() As JoinCondition
			Get
				Dim condition As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Login_FcViab) Then 
					condition = Me._clause.JoinConditions(ColumnNames.Login_FcViab)
				Else
					condition = new JoinCondition(ColumnNames.Login_FcViab, Parameters.Login_FcViab, "", WhereParameter.Operand.Equal, false, Nothing, "FluxoCxEstViabilidade")
					Me._clause.AddJoinCondition(condition)
				End If
				return condition
			End Get
		End Property

		Public ReadOnly Property Ordem_FcViab() As JoinCondition
			Get
				Dim condition As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Ordem_FcViab) Then 
					condition = Me._clause.JoinConditions(ColumnNames.Ordem_FcViab)
				Else
					condition = new JoinCondition(ColumnNames.Ordem_FcViab, Parameters.Ordem_FcViab, "", WhereParameter.Operand.Equal, false, Nothing, "FluxoCxEstViabilidade")
					Me._clause.AddJoinCondition(condition)
				End If
				return condition
			End Get
		End Property


			Private _clause as JoinParameter
		End Class
	End Class

	''' <summary>
	''' Holds the joins list passed to Query.SetJoins. Its indexer is the fluent way to reach a join
	''' by its alias.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinsProxy
		Inherits ListJoinsParameter
		
		''' <summary> Tear-off para serem utilizadas nos joins fluentes.</summary>
		Default Public ReadOnly Property JoinBehavior(JoinedAlias As String) As JoinClause
			Get
				' An alias that has not been added returns Nothing, so callers have to test the
				' result before reading columns from it. A known alias gives a new JoinClause each
				' time, wrapping the same JoinParameter.
				if Me.Contains(JoinedAlias) then
					return new JoinClause(MyBase.Item(JoinedAlias))
				end if
				return nothing
			End Get
		End Property

	End Class

End Class
