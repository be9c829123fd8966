' Maps the DashboardParametro table onto typed properties through the SqlClientEntity base class.
' It builds ADODB insert, update and delete commands from the nested Parameters definitions, and
' offers fluent Where, Aggregate and Joins builders that register conditions on the base Query.
' The business methods check an Info object for null Parametro and ValorDef values before handing
' it to the base Insert, Alter or Delete. AddNew and Delete also find the matching row in the
' loaded recordset by the four-column key (IntExtCons, NumCons, NumDash, Parametro), so the local
' rows stay in step. Every column accessor resolves its value by passing a handle from the private
' MyFields holder, with the column name, to GetField.
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Declared MustInherit, so it is only used through a derived class; Delete(Info) itself constructs
''' a DashboardParametro.
''' </summary>
Public MustInherit Class _DashboardParametro
	Inherits SqlClientEntity

		Public Sub New() 
			' QuerySource is the table name spliced into every SQL string built here. The join
			' conditions further down hard-code the literal "DashboardParametro" instead of
			' reading this value, so renaming the table means changing both places.
			Me.QuerySource = "DashboardParametro"
		End Sub

	''' <summary>
	''' Only forwards to the base. The overload taking a DashboardParametroInfo adds validation and
	''' reuse of an existing row with the same key.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean

		' No parameters are passed because the statement below has no placeholders.
		Dim parameters As ListDictionary = Nothing
		
		' Loads every row of the table, with no filter or ordering.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters)
		
	End Function

	''' <summary>
	''' The signature lists the key as IntExtCons, NumCons, NumDash, Parametro. The dictionary below
	''' is filled in NumDash, NumCons, Parametro, IntExtCons order, the same order CreateParameters
	''' and GetDeleteCommand use.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(IntExtCons_dashp As Byte, NumCons_dashp As Int32, NumDash_dashp As Int32, Parametro_dashp As String) As Boolean

		' The dictionary is passed twice: to CriaDeclaracaoParametros to produce the declaration
		' text, and to LoadFromSql with the values.
		Dim parameters As ListDictionary = New ListDictionary()
		Dim wherePrimaryKey As String = ""
		
		parameters.Add(_DashboardParametro.Parameters.NumDash_dashp, NumDash_dashp)
		parameters.Add(_DashboardParametro.Parameters.NumCons_dashp, NumCons_dashp)
		parameters.Add(_DashboardParametro.Parameters.Parametro_dashp, Parametro_dashp)
		parameters.Add(_DashboardParametro.Parameters.IntExtCons_dashp, IntExtCons_dashp)
		'Create the parameter list.
		Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

		' wherePrimaryKey is still the empty string here, so this line ends in "WHERE ". The key
		' condition is appended at the LoadFromSql call, after GetWherePrimaryKey has filled the
		' variable.
		strSQL = strSQL + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
		
		wherePrimaryKey = Me.GetWherePrimaryKey()

		' Final text is the parameter declarations, then SELECT * FROM [DashboardParametro] WHERE,
		' then the condition returned by GetWherePrimaryKey.
		Return MyBase.LoadFromSql(strSQL + wherePrimaryKey, parameters)

	End Function

	''' <summary>
	''' Created on first use by ColumnNamesCOM and reused after that.
	''' </summary>
	Private _ColumnNamesCOM As DashboardParametroColumnNames
	''' <summary>
	''' Exposes the column names as properties of a ComClass wrapper. The nested ColumnNames class
	''' holds them as constants and is marked ComVisible(False), so COM clients reach them through
	''' this object.
	''' </summary>
	Public Function [ColumnNamesCOM]() As DashboardParametroColumnNames
		If _ColumnNamesCOM Is Nothing Then
			_ColumnNamesCOM = New DashboardParametroColumnNames()
		End If
		Return _ColumnNamesCOM
	End Function


	''' <summary>
	''' Typed accessors: the get and set pass the MyFields handle and the column name to GetField,
	''' then convert with the base Get/Set helper for the column type. No range or null check is
	''' done here.
	''' </summary>
	Public Overridable Property  NumDash_dashp As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumDash_dashp, ColumnNames.NumDash_dashp))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumDash_dashp, ColumnNames.NumDash_dashp), Value)
		End Set
	End Property

	Public Overridable Property  NumCons_dashp As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCons_dashp, ColumnNames.NumCons_dashp))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumCons_dashp, ColumnNames.NumCons_dashp), Value)
		End Set
	End Property

	Public Overridable Property  Parametro_dashp As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Parametro_dashp, ColumnNames.Parametro_dashp))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.Parametro_dashp, ColumnNames.Parametro_dashp), Value)
		End Set
	End Property

	Public Overridable Property  IntExtCons_dashp As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.IntExtCons_dashp, ColumnNames.IntExtCons_dashp))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(Me.fields.IntExtCons_dashp, ColumnNames.IntExtCons_dashp), Value)
		End Set
	End Property

	''' <summary>
	''' ValorDef_dashp is the only column that is not part of the primary key, so it is the one the
	''' delete command leaves out.
	''' </summary>
	Public Overridable Property  ValorDef_dashp As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.ValorDef_dashp, ColumnNames.ValorDef_dashp))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.ValorDef_dashp, ColumnNames.ValorDef_dashp), Value)
		End Set
	End Property


	''' <summary>
	''' String accessors map database NULL to String.Empty on read, and String.Empty to NULL on
	''' write. Setting "42" goes through SetIntegerAsString and then through the typed NumDash_dashp
	''' setter above.
	''' </summary>
	Public Overridable Property  s_NumDash_dashp As String
		Get
			If Me.IsColumnNull(ColumnNames.NumDash_dashp) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumDash_dashp, ColumnNames.NumDash_dashp))
			End If
		End Get
		Set
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumDash_dashp)
			Else
				Me.NumDash_dashp = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property  s_NumCons_dashp As String
		Get
			If Me.IsColumnNull(ColumnNames.NumCons_dashp) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCons_dashp, ColumnNames.NumCons_dashp))
			End If
		End Get
		Set
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumCons_dashp)
			Else
				Me.NumCons_dashp = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Because "" is turned into NULL, an empty string can never be stored in Parametro_dashp
	''' through this property; it reads back as "" only because NULL also reads as "".
	''' </summary>
	Public Overridable Property  s_Parametro_dashp As String
		Get
			If Me.IsColumnNull(ColumnNames.Parametro_dashp) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Parametro_dashp, ColumnNames.Parametro_dashp))
			End If
		End Get
		Set
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Parametro_dashp)
			Else
				Me.Parametro_dashp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same NULL/empty mapping as the other s_ accessors. A non-empty value is converted by
	''' SetByteAsString before reaching the Byte setter.
	''' </summary>
	Public Overridable Property  s_IntExtCons_dashp As String
		Get
			If Me.IsColumnNull(ColumnNames.IntExtCons_dashp) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.IntExtCons_dashp, ColumnNames.IntExtCons_dashp))
			End If
		End Get
		Set
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.IntExtCons_dashp)
			Else
				Me.IntExtCons_dashp = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Setting "" here stores NULL in ValorDef_dashp. That NULL would fail the ValidaDadosNotNull
	''' check, which only sees an Info object whose ValorDef_dashp is Nothing.
	''' </summary>
	Public Overridable Property  s_ValorDef_dashp As String
		Get
			If Me.IsColumnNull(ColumnNames.ValorDef_dashp) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ValorDef_dashp, ColumnNames.ValorDef_dashp))
			End If
		End Get
		Set
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.ValorDef_dashp)
			Else
				Me.ValorDef_dashp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property


	''' <summary>
	''' Created once per entity, so conditions cached by the WhereClause persist until
	''' WhereClauseReset is called.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
	
			Return _whereClause
		End Get
	End Property
	
	''' <summary>
	''' Cached once per entity in the same way as Where; AggregateClauseReset clears its state.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
		
			Return _aggregateClause
		End Get
	End Property

	''' <summary>
	''' Builds the column list from the parameter names with "@" removed, which only works while
	''' every parameter name matches its column name. The placeholders are positional "?", so the
	''' order in CreateParameters decides which value binds to which column.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command

		Dim cmd As Command = New Command()
		Dim ColunsParameters As New Text.StringBuilder()
		Dim ValuesParameters As New Text.StringBuilder()
		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		For Each p As Parameter In cmd.Parameters
			ColunsParameters.Append("[")
			ColunsParameters.Append(p.Name.Replace("@", ""))
			ColunsParameters.Append("],")
			ValuesParameters.Append("?,")
		Next

		' With the five parameters this gives INSERT INTO [DashboardParametro]
		' ([NumDash_dashp],[NumCons_dashp],[Parametro_dashp],[IntExtCons_dashp],[ValorDef_dashp])
		' VALUES (?,?,?,?,?). ToString(0, Length - 1) trims the trailing comma, which relies on
		' CreateParameters always adding at least one parameter.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, ColunsParameters.ToString(0, ColunsParameters.Length - 1), ValuesParameters.ToString(0, ValuesParameters.Length - 1))


		Return cmd

	End Function

	''' <summary>
	''' Appends all five parameters and lets the base GetSQLUpdate build the text from that
	''' collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command

		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	''' <summary>
	''' Only the four key parameters are appended, because the DELETE filters on the key alone and
	''' never reads ValorDef_dashp.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command

		Dim wherePrimaryKey As New Text.StringBuilder()
		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.NumDash_dashp)
		cmd.Parameters.Append(Parameters.NumCons_dashp)
		cmd.Parameters.Append(Parameters.Parametro_dashp)
		cmd.Parameters.Append(Parameters.IntExtCons_dashp)
		
		' CommandText starts as the declaration text produced from the command's parameters; the
		' DELETE statement is then appended to it with +=.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

		Return cmd

	End Function

	''' <summary>
	''' Append order matters: GetInsertCommand derives both the column list and the positional
	''' placeholders from this sequence.
	''' </summary>
	Private Sub CreateParameters(cmd As Command)

		cmd.Parameters.Append(Parameters.NumDash_dashp)
		cmd.Parameters.Append(Parameters.NumCons_dashp)
		cmd.Parameters.Append(Parameters.Parametro_dashp)
		cmd.Parameters.Append(Parameters.IntExtCons_dashp)
		cmd.Parameters.Append(Parameters.ValorDef_dashp)
	
	End Sub

	''' <summary>
	''' Lists the four key columns in a different order from the one used to append parameters.
	''' ValorDef_dashp is left out because it is not part of the key.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
	
		Return New String() {ColumnNames.IntExtCons_dashp, ColumnNames.NumCons_dashp, ColumnNames.NumDash_dashp, ColumnNames.Parametro_dashp}

	End Function

	''' <summary>
	''' Positions the recordset by zero-based row index. For example, Index 2 rewinds and moves
	''' twice, landing on the third row. Index 0 or below goes to the first row. An index at or past
	''' RowCount moves to the last row.
	''' </summary>
	Public Sub Item(Index As Integer)
		' Index and index are the same variable, since Visual Basic is case-insensitive. On an
		' empty recordset any Index of 0 or more lands here: Rewind runs and the loop To -2 makes
		' no moves.
		If (index >= Me.RowCount) Then
			Me.Rewind()
			' Runs RowCount - 1 times. For example, RowCount 5 with Index 9 makes 4 moves and ends
			' on the fifth row.
			For i As Integer = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
		ElseIf Index <= 0 Then
			Me.Rewind()
		Else

			Me.Rewind()
			' Moves exactly Index times from the first row, so Index 3 stops on the fourth row.
			For i As Integer = 0 To Index - 1
				Me.MoveNext()
			Next
		End If

	End Sub

#Region "Implementação Joins"
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' On first access the proxy is created and registered once with the base Query through
	''' SetJoins; later accesses return that same proxy.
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
#End Region

#Region "Implementação Business"
	''' <summary>
	''' The Try/Catch rethrows the same exception unchanged. The only rule applied is the null check
	''' in ValidaDadosNotNull.
	''' </summary>
	Private Sub ValidaDados(objDashboardParametroInfo As DashboardParametroInfo)
		Try
			Me.ValidaDadosNotNull(objDashboardParametroInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(IntExtCons_dashp As Byte, NumCons_dashp As Int32, NumDash_dashp As Int32, Parametro_dashp As String)
	End Sub

	''' <summary>
	''' Collects the names of null fields into a comma-terminated list. For example, both fields
	''' Nothing gives "Parametro_dashp,ValorDef_dashp,", which goes into a single
	''' ExceptionValoresInvalidos. Empty strings pass, because only Nothing is tested.
	''' </summary>
	Private Sub ValidaDadosNotNull(objDashboardParametroInfo As DashboardParametroInfo)
		Dim camposNulos As String = ""
		Try
			If objDashboardParametroInfo.Parametro_dashp Is Nothing Then
				camposNulos &= "Parametro_dashp,"
			End If
			If objDashboardParametroInfo.ValorDef_dashp Is Nothing Then
				camposNulos &= "ValorDef_dashp,"
			End If
			If camposNulos <> "" Then
				Throw New ExceptionValoresInvalidos("", camposNulos)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Upsert on the loaded recordset. With rows loaded, FindByPrimaryKey positions on the matching
	''' key and a new row is added only when nothing matched (EOF); otherwise the matched row is
	''' overwritten. With no rows loaded, a row is always added.
	''' </summary>
	Public Overloads Sub AddNew(objDashboardParametroInfo As DashboardParametroInfo)
		Try
			Me.ValidaDados(objDashboardParametroInfo)
			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objDashboardParametroInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' All five fields are written to whichever row is now current: the new row, or the
			' existing row found for the same key.
			Me.NumDash_dashp = objDashboardParametroInfo.NumDash_dashp
			Me.NumCons_dashp = objDashboardParametroInfo.NumCons_dashp
			Me.Parametro_dashp = objDashboardParametroInfo.Parametro_dashp
			Me.IntExtCons_dashp = objDashboardParametroInfo.IntExtCons_dashp
			Me.ValorDef_dashp = objDashboardParametroInfo.ValorDef_dashp
		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Validation runs before the base Insert, so an Info object with a null Parametro or ValorDef
	''' throws ExceptionValoresInvalidos before it reaches the base.
	''' </summary>
	Public Sub Insert(objDashboardParametroInfo As DashboardParametroInfo)
		Try
			Me.ValidaDados(objDashboardParametroInfo)
			MyBase.Insert(objDashboardParametroInfo)
		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Same validation as Insert, then the base Alter receives the Info object unchanged.
	''' </summary>
	Public Sub Alter(objDashboardParametroInfo As DashboardParametroInfo)
		Try
			Me.ValidaDados(objDashboardParametroInfo)
			MyBase.Alter(objDashboardParametroInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Wraps the four key values in a fresh Info object and calls the Info overload. ValorDef_dashp
	''' is never set on it, because only the key fields are copied.
	''' </summary>
	Public Sub Delete(IntExtCons_dashp As Byte, NumCons_dashp As Int32, NumDash_dashp As Int32, Parametro_dashp As String)
	
		Dim objDashboardParametroInfo As DashboardParametroInfo 
		Try
			Me.ValidaDELETE(IntExtCons_dashp, NumCons_dashp, NumDash_dashp, Parametro_dashp)
	
			objDashboardParametroInfo = New DashboardParametroInfo()
			objDashboardParametroInfo.NumDash_dashp = NumDash_dashp
			objDashboardParametroInfo.NumCons_dashp = NumCons_dashp
			objDashboardParametroInfo.Parametro_dashp = Parametro_dashp
			objDashboardParametroInfo.IntExtCons_dashp = IntExtCons_dashp
	
			Delete(objDashboardParametroInfo)
		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' After the base Delete, the matching row is also removed from the loaded recordset so it no
	''' longer appears locally. An empty recordset skips that step.
	''' </summary>
	Public Sub Delete(objDashboardParametroInfo As DashboardParametroInfo)
		Dim objDashboardParametro As DashboardParametro = New DashboardParametro()
		Try
			Me.ValidaDELETE(objDashboardParametroInfo.IntExtCons_dashp, objDashboardParametroInfo.NumCons_dashp, objDashboardParametroInfo.NumDash_dashp, objDashboardParametroInfo.Parametro_dashp)

			MyBase.Delete(objDashboardParametroInfo)
			If Me.RowCount <> 0 Then
	
				' Saves the cursor position and filter first, because FindByPrimaryKey moves the
				' cursor; RestaurarPosicaoFiltro below puts them back.
				Me.ArmazenarPosicaoEFiltro()
				' The search uses a separate Info object that holds only the four key fields
				' copied from the argument.
				Dim objDashboardParametroInfoFind As DashboardParametroInfo = New DashboardParametroInfo()
				objDashboardParametroInfoFind.NumDash_dashp = objDashboardParametroInfo.NumDash_dashp
				objDashboardParametroInfoFind.NumCons_dashp = objDashboardParametroInfo.NumCons_dashp
				objDashboardParametroInfoFind.Parametro_dashp = objDashboardParametroInfo.Parametro_dashp
				objDashboardParametroInfoFind.IntExtCons_dashp = objDashboardParametroInfo.IntExtCons_dashp

				Me.FindByPrimaryKey(objDashboardParametroInfoFind)
				If Me.DefaultView.EOF = False Then
					' Runs only when the key was found. Both the delete and AcceptChanges are
					' limited to the current row by adAffectCurrent.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				Me.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try

	End Sub
#End Region

	''' <summary>
	''' When the recordset has no current row (BOF or EOF), this returns a new Info object
	''' with no fields copied.
	''' </summary>
	Public Function GetInfoData() As DashboardParametroInfo

		Dim objDashboardParametroInfo As DashboardParametroInfo = New DashboardParametroInfo()
		If (Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False) Then
			objDashboardParametroInfo.NumDash_dashp = Me.NumDash_dashp
			objDashboardParametroInfo.NumCons_dashp = Me.NumCons_dashp
			objDashboardParametroInfo.Parametro_dashp = Me.Parametro_dashp
			objDashboardParametroInfo.IntExtCons_dashp = Me.IntExtCons_dashp
			objDashboardParametroInfo.ValorDef_dashp = Me.ValorDef_dashp
		End If
		Return objDashboardParametroInfo
	End Function

	#Region "Parameters"
	''' <summary>
	''' Each property calls CriaADODBAParameter on every access rather than caching a Parameter.
	''' Size 0 is passed for the fixed-size numeric types.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class Parameters
		 
		Public Shared ReadOnly Property NumDash_dashp As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumDash_dashp", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumCons_dashp As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCons_dashp", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Parametro_dashp As Parameter
			Get
				' Parametro_dashp is declared as VarChar with size 130.
				Return UAUADODBUtil.CriaADODBAParameter("@Parametro_dashp", SqlDbType.VarChar, 130)
			End Get
		End Property
		
		Public Shared ReadOnly Property IntExtCons_dashp As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@IntExtCons_dashp", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property ValorDef_dashp As Parameter
			Get
				' NText with size 1073741823, the largest length an NText column can hold.
				Return UAUADODBUtil.CriaADODBAParameter("@ValorDef_dashp", SqlDbType.NText, 1073741823)
			End Get
		End Property
		
	End Class
	#End Region	

	''' <summary>
	''' Constant names that must equal the parameter names with "@" removed, since GetInsertCommand
	''' builds the column list from parameter names.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class ColumnNames
		
		Public Const NumDash_dashp As String = "NumDash_dashp"
		Public Const NumCons_dashp As String = "NumCons_dashp"
		Public Const Parametro_dashp As String = "Parametro_dashp"
		Public Const IntExtCons_dashp As String = "IntExtCons_dashp"
		Public Const ValorDef_dashp As String = "ValorDef_dashp"

	End Class


	''' <summary>
	''' Each property returns the matching ColumnNames constant so COM clients can read it;
	''' instances are handed out by ColumnNamesCOM.
	''' </summary>
	<Microsoft.VisualBasic.ComClass>
	Public Class DashboardParametroColumnNames
		
		Public ReadOnly Property  NumDash_dashp As String
			Get
				Return ColumnNames.NumDash_dashp
			End Get
		End Property

		Public ReadOnly Property  NumCons_dashp As String
			Get
				Return ColumnNames.NumCons_dashp
			End Get
		End Property

		Public ReadOnly Property  Parametro_dashp As String
			Get
				Return ColumnNames.Parametro_dashp
			End Get
		End Property

		Public ReadOnly Property  IntExtCons_dashp As String
			Get
				Return ColumnNames.IntExtCons_dashp
			End Get
		End Property

		Public ReadOnly Property  ValorDef_dashp As String
			Get
				Return ColumnNames.ValorDef_dashp
			End Get
		End Property

	End Class
#Region "WhereClause"
	''' <summary>
	''' Fluent builder over the entity's Query. Each column property caches the condition it first
	''' registers, so repeated reads return that same condition instead of adding new ones.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class WhereClause

		Public Sub New(entity As BusinessEntity)
			Me._entity = entity
		End Sub

		#Region "TearOff's"
		''' <summary>
		''' The TearOff object is created once per clause and shared by all the caching properties
		''' below.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(clause As WhereClause)
				Me._clause = clause
			End Sub
					
			''' <summary>
			''' Every read creates a new Equal condition and adds it to the entity's Query under
			''' QuerySource. Reading it twice adds two conditions, which lets the same column be
			''' filtered more than once.
			''' </summary>
			Public ReadOnly Property  NumDash_dashp() As WhereParameter
			
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumDash_dashp, Parameters.NumDash_dashp, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where) 
					Return where 
				End Get
			End Property
			
			Public ReadOnly Property  NumCons_dashp() As WhereParameter
			
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCons_dashp, Parameters.NumCons_dashp, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where) 
					Return where 
				End Get
			End Property
			
			Public ReadOnly Property  Parametro_dashp() As WhereParameter
			
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Parametro_dashp, Parameters.Parametro_dashp, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where) 
					Return where 
				End Get
			End Property
			
			Public ReadOnly Property  IntExtCons_dashp() As WhereParameter
			
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.IntExtCons_dashp, Parameters.IntExtCons_dashp, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where) 
					Return where 
				End Get
			End Property
			
			Public ReadOnly Property  ValorDef_dashp() As WhereParameter
			
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorDef_dashp, Parameters.ValorDef_dashp, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where) 
					Return where 
				End Get
			End Property
			
			Private _clause As WhereClause
		End Class
		#End Region	

		''' <summary>
		''' The first read registers a condition through TearOff; later reads return the cached one
		''' until WhereClauseReset clears it.
		''' </summary>
		Public ReadOnly Property  NumDash_dashp() As WhereParameter 
			Get
				If _NumDash_dashp_W Is Nothing Then
					_NumDash_dashp_W = TearOff.NumDash_dashp
				End If
				Return _NumDash_dashp_W
			End Get
		End Property

		Public ReadOnly Property  NumCons_dashp() As WhereParameter 
			Get
				If _NumCons_dashp_W Is Nothing Then
					_NumCons_dashp_W = TearOff.NumCons_dashp
				End If
				Return _NumCons_dashp_W
			End Get
		End Property

		Public ReadOnly Property  Parametro_dashp() As WhereParameter 
			Get
				If _Parametro_dashp_W Is Nothing Then
					_Parametro_dashp_W = TearOff.Parametro_dashp
				End If
				Return _Parametro_dashp_W
			End Get
		End Property

		Public ReadOnly Property  IntExtCons_dashp() As WhereParameter 
			Get
				If _IntExtCons_dashp_W Is Nothing Then
					_IntExtCons_dashp_W = TearOff.IntExtCons_dashp
				End If
				Return _IntExtCons_dashp_W
			End Get
		End Property

		Public ReadOnly Property  ValorDef_dashp() As WhereParameter 
			Get
				If _ValorDef_dashp_W Is Nothing Then
					_ValorDef_dashp_W = TearOff.ValorDef_dashp
				End If
				Return _ValorDef_dashp_W
			End Get
		End Property

		Private _NumDash_dashp_W As WhereParameter = Nothing
		Private _NumCons_dashp_W As WhereParameter = Nothing
		Private _Parametro_dashp_W As WhereParameter = Nothing
		Private _IntExtCons_dashp_W As WhereParameter = Nothing
		Private _ValorDef_dashp_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the cached conditions and flushes the Query together. Flushing alone would leave
		''' the properties returning conditions no longer in the query; clearing alone would leave
		''' the old conditions applied.
		''' </summary>
		Public Sub WhereClauseReset()

		_NumDash_dashp_W = Nothing
		_NumCons_dashp_W = Nothing
		_Parametro_dashp_W = Nothing
		_IntExtCons_dashp_W = Nothing
		_ValorDef_dashp_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class	
#End Region	

#Region "Aggregate Clause"
	''' <summary>
	''' Same caching pattern as WhereClause, but conditions are added with AddAggregateParameter,
	''' without the QuerySource argument.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class AggregateClause

		Public Sub New(entity As BusinessEntity)
			Me._entity = entity
		End Sub

		#Region "AggregateParameter TearOff's"
		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(clause As AggregateClause)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Every read adds a new aggregate parameter to the Query; the caching properties
			''' further down prevent duplicates.
			''' </summary>
			Public ReadOnly Property  NumDash_dashp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumDash_dashp, Parameters.NumDash_dashp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property  NumCons_dashp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCons_dashp, Parameters.NumCons_dashp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property  Parametro_dashp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Parametro_dashp, Parameters.Parametro_dashp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property  IntExtCons_dashp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IntExtCons_dashp, Parameters.IntExtCons_dashp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property  ValorDef_dashp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorDef_dashp, Parameters.ValorDef_dashp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Private _clause As AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' The first read registers through TearOff, and later reads return the cached parameter
		''' until AggregateClauseReset is called.
		''' </summary>
		Public ReadOnly Property  NumDash_dashp() As AggregateParameter
			Get 
				If _NumDash_dashp_W Is Nothing Then
					_NumDash_dashp_W = TearOff.NumDash_dashp
				End If
				Return _NumDash_dashp_W
			End Get
		End Property

		Public ReadOnly Property  NumCons_dashp() As AggregateParameter
			Get 
				If _NumCons_dashp_W Is Nothing Then
					_NumCons_dashp_W = TearOff.NumCons_dashp
				End If
				Return _NumCons_dashp_W
			End Get
		End Property

		Public ReadOnly Property  Parametro_dashp() As AggregateParameter
			Get 
				If _Parametro_dashp_W Is Nothing Then
					_Parametro_dashp_W = TearOff.Parametro_dashp
				End If
				Return _Parametro_dashp_W
			End Get
		End Property

		Public ReadOnly Property  IntExtCons_dashp() As AggregateParameter
			Get 
				If _IntExtCons_dashp_W Is Nothing Then
					_IntExtCons_dashp_W = TearOff.IntExtCons_dashp
				End If
				Return _IntExtCons_dashp_W
			End Get
		End Property

		Public ReadOnly Property  ValorDef_dashp() As AggregateParameter
			Get 
				If _ValorDef_dashp_W Is Nothing Then
					_ValorDef_dashp_W = TearOff.ValorDef_dashp
				End If
				Return _ValorDef_dashp_W
			End Get
		End Property

		Private _NumDash_dashp_W As AggregateParameter = Nothing
		Private _NumCons_dashp_W As AggregateParameter = Nothing
		Private _Parametro_dashp_W As AggregateParameter = Nothing
		Private _IntExtCons_dashp_W As AggregateParameter = Nothing
		Private _ValorDef_dashp_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the caches and flushes the Query together, for the same reason as
		''' WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		_NumDash_dashp_W = Nothing
		_NumCons_dashp_W = Nothing
		_Parametro_dashp_W = Nothing
		_IntExtCons_dashp_W = Nothing
		_ValorDef_dashp_W = Nothing
		Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
		End Class

#End Region	

	''' <summary>
	''' Holder for the Field handles that the column accessors pass to GetField together with the
	''' column name.
	''' </summary>
	Private fields As MyFields = New MyFields()
	Private _whereClause As WhereClause  = nothing
	Private _aggregateClause As AggregateClause  = nothing
	Private Class MyFields
		Public Property  NumDash_dashp As Field
		Public Property  NumCons_dashp As Field
		Public Property  Parametro_dashp As Field
		Public Property  IntExtCons_dashp As Field
		Public Property  ValorDef_dashp As Field
	End Class

	#Region "JoinClause"
		''' <summary>
		''' Wraps one JoinParameter. Conditions live in that parameter's JoinConditions dictionary,
		''' keyed by column name, so they outlast any single JoinClause instance.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		public Class JoinClause

		#Region "TearOff's"
		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' The TearOff shares the wrapped JoinParameter, so the conditions it adds go
					' into the same dictionary.
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

		<System.Runtime.InteropServices.ComVisible(False)>
		public class TearOffJoinParameter

		Public Sub New(clause As JoinParameter)
			Me._clause = clause
		End Sub

	public ReadOnly Property  NumDash_dashp() As JoinCondition
		Get
			Dim where As JoinCondition
			' Unlike the Where tear-off, this one finds or creates: a second read returns the
			' condition already stored under "NumDash_dashp" instead of adding another.
			If Me._clause.JoinConditions.ContainsKey("NumDash_dashp") then
				where = Me._clause.JoinConditions("NumDash_dashp")
			Else
				' The table name is the literal "DashboardParametro", not QuerySource, and the
				' operand is fixed to Equal.
				where = new JoinCondition("NumDash_dashp", Parameters.NumDash_dashp, "", WhereParameter.Operand.Equal, false, Nothing, "DashboardParametro")
				Me._clause.AddJoinCondition(where)
			End if
			Return where
		End Get
	End Property

	public ReadOnly Property  NumCons_dashp() As JoinCondition
		Get
			Dim where As JoinCondition
			If Me._clause.JoinConditions.ContainsKey("NumCons_dashp") then
				where = Me._clause.JoinConditions("NumCons_dashp")
			Else
				where = new JoinCondition("NumCons_dashp", Parameters.NumCons_dashp, "", WhereParameter.Operand.Equal, false, Nothing, "DashboardParametro")
				Me._clause.AddJoinCondition(where)
			End if
			Return where
		End Get
	End Property

	public ReadOnly Property  Parametro_dashp() As JoinCondition
		Get
			Dim where As JoinCondition
			If Me._clause.JoinConditions.ContainsKey("Parametro_dashp") then
				where = Me._clause.JoinConditions("Parametro_dashp")
			Else
				where = new JoinCondition("Parametro_dashp", Parameters.Parametro_dashp, "", WhereParameter.Operand.Equal, false, Nothing, "DashboardParametro")
				Me._clause.AddJoinCondition(where)
			End if
			Return where
		End Get
	End Property

	public ReadOnly Property  IntExtCons_dashp() As JoinCondition
		Get
			Dim where As JoinCondition
			If Me._clause.JoinConditions.ContainsKey("IntExtCons_dashp") then
				where = Me._clause.JoinConditions("IntExtCons_dashp")
			Else
				where = new JoinCondition("IntExtCons_dashp", Parameters.IntExtCons_dashp, "", WhereParameter.Operand.Equal, false, Nothing, "DashboardParametro")
				Me._clause.AddJoinCondition(where)
			End if
			Return where
		End Get
	End Property

	public ReadOnly Property  ValorDef_dashp() As JoinCondition
		Get
			Dim where As JoinCondition
			If Me._clause.JoinConditions.ContainsKey("ValorDef_dashp") then
				where = Me._clause.JoinConditions("ValorDef_dashp")
			Else
				where = new JoinCondition("ValorDef_dashp", Parameters.ValorDef_dashp, "", WhereParameter.Operand.Equal, false, Nothing, "DashboardParametro")
				Me._clause.AddJoinCondition(where)
			End if
			Return where
		End Get
	End Property

		Private _clause As JoinParameter
		End Class
		#End Region

	''' <summary>
	''' Caches the condition on this JoinClause instance. A JoinClause returned by a new JoinsProxy
	''' lookup starts with an empty cache, but the dictionary lookup in TearOff returns the same
	''' condition.
	''' </summary>
	Public ReadOnly Property  NumDash_dashp() As JoinCondition
		Get
	If _NumDash_dashp_J Is Nothing Then
		_NumDash_dashp_J = TearOff.NumDash_dashp
	End If
	Return _NumDash_dashp_J
	End Get
	End Property

	Public ReadOnly Property  NumCons_dashp() As JoinCondition
		Get
	If _NumCons_dashp_J Is Nothing Then
		_NumCons_dashp_J = TearOff.NumCons_dashp
	End If
	Return _NumCons_dashp_J
	End Get
	End Property

	Public ReadOnly Property  Parametro_dashp() As JoinCondition
		Get
	If _Parametro_dashp_J Is Nothing Then
		_Parametro_dashp_J = TearOff.Parametro_dashp
	End If
	Return _Parametro_dashp_J
	End Get
	End Property

	Public ReadOnly Property  IntExtCons_dashp() As JoinCondition
		Get
	If _IntExtCons_dashp_J Is Nothing Then
		_IntExtCons_dashp_J = TearOff.IntExtCons_dashp
	End If
	Return _IntExtCons_dashp_J
	End Get
	End Property

	Public ReadOnly Property  ValorDef_dashp() As JoinCondition
		Get
	If _ValorDef_dashp_J Is Nothing Then
		_ValorDef_dashp_J = TearOff.ValorDef_dashp
	End If
	Return _ValorDef_dashp_J
	End Get
	End Property


	Private _NumDash_dashp_J As JoinCondition = Nothing
	Private _NumCons_dashp_J As JoinCondition = Nothing
	Private _Parametro_dashp_J As JoinCondition = Nothing
	Private _IntExtCons_dashp_J As JoinCondition = Nothing
	Private _ValorDef_dashp_J As JoinCondition = Nothing

		''' <summary>
		''' Adds a column from the joined table to the result through the wrapped JoinParameter.
		''' </summary>
		Public Sub AddResultColumn(ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn() 
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the dictionary and the cached fields together; otherwise the cached properties
		''' would keep returning conditions that are no longer in the join.
		''' </summary>
		Protected Sub ClearJoinConditions() 
			Me._joinparameter.JoinConditions.Clear()
			Me._NumDash_dashp_J = Nothing
			Me._NumCons_dashp_J = Nothing
			Me._Parametro_dashp_J = Nothing
			Me._IntExtCons_dashp_J = Nothing
			Me._ValorDef_dashp_J = Nothing
		End Sub

		Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim columnName As String
			If FromJoinClause Is Nothing Then
				columnName = ColumnParameter.Name.Replace("@", "")
			Else
				columnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			Dim where As JoinCondition
			If Me._joinparameter.JoinConditions.ContainsKey(columnName) then
				where = Me._joinparameter.JoinConditions(columnName)
			Else
				' New conditions made here pass Nothing as the table name, where the typed
				' properties pass "DashboardParametro".
				where = New JoinCondition(columnName, ColumnParameter, "", Operand, false, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(where)
			End If
			Return where
		End Function


		Public Sub New(JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class
#End Region	

#Region "JoinsProxy"
	''' <summary>
	''' The Joins list handed to the base Query through SetJoins, with an alias indexer that wraps
	''' each stored join.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinsProxy
		Inherits ListJoinsParameter

#Region "Parameters"
		''' <summary>
		''' Returns a new JoinClause wrapper on each call for an alias that is present, and Nothing
		''' for an unknown alias, so callers must check the result before use.
		''' </summary>
		Default Public Shadows ReadOnly Property Item(JoinedAlias As String) As JoinClause
			Get
				If Me.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property	
#End Region

	End Class
#End Region	

End Class
