' Maps the TrechoDePara table onto an abstract entity built on SqlClientEntity, with typed and
' string-valued properties for its four columns, three of which form the primary key. Reads go
' through LoadFromSql with SQL text that starts with a parameter declaration block from
' UAUADODBUtil. Writes go through the insert, update and delete commands the base class asks for,
' and all of them are built from the same Parameters factory so column names and placeholders stay
' in step. The AddNew, Insert, Alter and Delete overloads take a TrechoDeParaInfo and validate it,
' and Delete also removes the matching loaded row. Nested WhereClause, AggregateClause and
' JoinClause types support chained query building: column accesses register parameters or join
' conditions on the entity's Query, and reset methods clear both the cached objects and the
' query's lists.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Text

'  Classe responsável pela tabela TrechoDePara.
Public MustInherit Class _TrechoDePara
	Inherits SqlClientEntity
	
	' Construtor padrão.
	Public Sub New() 
		' Every SQL string and command below reads QuerySource, so the table name is set here
		' once. LoadByPrimaryKey, GetInsertCommand and GetDeleteCommand wrap it in brackets, while
		' LoadAll uses it bare.
		Me.QuerySource = "TrechoDePara"
	End Sub
	
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub 
	
	''' <summary>
	''' Loads every row of the table. A Nothing parameter list is passed because the statement has
	''' no placeholders, and the result is whatever LoadFromSql reports.
	''' </summary>
	Public Function LoadAll() As Boolean
		
		Dim parms As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms)
		
	End Function

	' Carrega a estrutura a partir da Chave Primária
	Public Overridable Function LoadByPrimaryKey(ByVal NumEmpB_tredp As Short, ByVal NumTrecExterno_tredp as String, ByVal NumTrec_tredp As Int32) As Boolean

		' The SQL starts with the declaration block that CriaDeclaracaoParametros builds from
		' parms, so all three keys must be in parms before that call. They are added in the order
		' NumTrec, NumEmpB, NumTrecExterno whatever the argument order, the same order
		' GetDeleteCommand appends them.
		Dim parms As ListDictionary = New ListDictionary()
		Dim DelaracaoParametros As String = ""
		
		parms.Add(_TrechoDePara.Parameters.NumTrec_tredp,NumTrec_tredp)
		parms.Add(_TrechoDePara.Parameters.NumEmpB_tredp,NumEmpB_tredp)
		parms.Add(_TrechoDePara.Parameters.NumTrecExterno_tredp,NumTrecExterno_tredp)
		DelaracaoParametros = UAUADODBUtil.CriaDeclaracaoParametros(parms)
		DelaracaoParametros += "SELECT * FROM [" + Me.QuerySource + "] WHERE " 
		
		' GetWherePrimaryKey supplies the key condition for the columns listed by
		' GetPrimaryKeyFields.
		DelaracaoParametros += MyBase.GetWherePrimaryKey
		
		Return MyBase.LoadFromSql(DelaracaoParametros, parms)

	End Function
	
	#Region "Propriedades para acesso aos COM"

	''' <summary>
	''' The Static local keeps one TrechoDeParaColumnNames per entity instance. It is created on the
	''' first call and returned on every later call.
	''' </summary>
	Public Function ColumnNamesCOM() As TrechoDeParaColumnNames
		Static objColumnNames As TrechoDeParaColumnNames
		If objColumnNames Is Nothing Then
			objColumnNames = New TrechoDeParaColumnNames()
		End If
		Return objColumnNames
	End Function

	' Propriedade de Parameters
	<ComVisible(False)>Public Class Parameters
		
		''' <summary>
		''' Each property calls CriaADODBAParameter again on every access rather than caching a
		''' result. Size 0 is passed for the integer columns.
		''' </summary>
		Public Shared ReadOnly Property NumTrec_tredp As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumTrec_tredp", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumEmpB_tredp As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumEmpB_tredp", SqlDbType.SmallInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumTrecExterno_tredp As Parameter
			Get
				' NumTrecExterno_tredp is the only text column, and its parameter carries size 18
				' as the VarChar length.
				Return UAUADODBUtil.CriaADODBAParameter("@NumTrecExterno_tredp", SqlDbType.VarChar, 18)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumCid_tredp As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCid_tredp", SqlDbType.Int, 0)
			End Get
		End Property
		
	End Class
	
	''' <summary>
	''' Exposes the same four column names as ColumnNames, but as instance properties on a COM
	''' class, which is what ColumnNamesCOM hands out.
	''' </summary>
	<ComClass()>
	Public Class TrechoDeParaColumnNames
		Public ReadOnly Property NumTrec_tredp As String 
			get 
				Return "NumTrec_tredp"
			End Get
		End Property
		
		Public ReadOnly Property NumEmpB_tredp As String 
			get 
				Return "NumEmpB_tredp"
			End Get
		End Property
		
		Public ReadOnly Property NumTrecExterno_tredp As String 
			get 
				Return "NumTrecExterno_tredp"
			End Get
		End Property
		
		Public ReadOnly Property NumCid_tredp As String 
			get 
				Return "NumCid_tredp"
			End Get
		End Property
		
	End Class
	
	#End Region

	#Region "Propriedades Públicas de Acesso aos campos da Tabela"
	
	' Propriedades de acesso ao campos da tabela TrechoDePara
	<ComVisible(False)>Public Class ColumnNames
		
		''' <summary>
		''' Constants for .NET callers. WhereClause, AggregateClause and the join tear-offs use them
		''' to name columns.
		''' </summary>
		Public Const NumTrec_tredp As String = "NumTrec_tredp" 
		
		Public Const NumEmpB_tredp As String = "NumEmpB_tredp" 
		
		Public Const NumTrecExterno_tredp As String = "NumTrecExterno_tredp" 
		
		Public Const NumCid_tredp As String = "NumCid_tredp" 
		
	End Class

	''' <summary>
	''' The typed properties read and write the current row. Each one passes its slot in fields
	''' together with the column name to GetField, and the base Get/Set helpers do the type
	''' handling.
	''' </summary>
	Public Overridable Property NumTrec_tredp() As Integer 
		Get 
			Return MyBase.GetInteger(MyBase.GetField(fields.NumTrec_tredp, "NumTrec_tredp"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumTrec_tredp, "NumTrec_tredp"), Value)
		End Set
	End Property
	
	Public Overridable Property NumEmpB_tredp() As Short 
		Get 
			Return MyBase.GetShort(MyBase.GetField(fields.NumEmpB_tredp, "NumEmpB_tredp"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.NumEmpB_tredp, "NumEmpB_tredp"), Value)
		End Set
	End Property
	
	Public Overridable Property NumTrecExterno_tredp() As String 
		Get 
			Return MyBase.GetString(MyBase.GetField(fields.NumTrecExterno_tredp, "NumTrecExterno_tredp"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.NumTrecExterno_tredp, "NumTrecExterno_tredp"), Value)
		End Set
	End Property
	
	Public Overridable Property NumCid_tredp() As Integer 
		Get 
			Return MyBase.GetInteger(MyBase.GetField(fields.NumCid_tredp, "NumCid_tredp"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumCid_tredp, "NumCid_tredp"), Value)
		End Set
	End Property
	#End Region

	#Region "Propriedades Use para Acesso ao valores dos Campos como String"

	''' <summary>
	''' String views of the columns. A null column reads as String.Empty, and assigning String.Empty
	''' (or Nothing, which VB string equality treats as empty) sets the column to null instead of
	''' storing a value.
	''' </summary>
	Public Overridable Property s_NumTrec_tredp() As String
		Get 
			If MyBase.IsColumnNull("NumTrec_tredp") Then
			  Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumTrec_tredp, "NumTrec_tredp"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumTrec_tredp")
			Else
				' Non-empty text is converted by SetIntegerAsString and then assigned through the
				' typed setter, so it follows the same field path as NumTrec_tredp.
				Me.NumTrec_tredp = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property		
	
	Public Overridable Property s_NumEmpB_tredp() As String
		Get 
			If MyBase.IsColumnNull("NumEmpB_tredp") Then
			  Return String.Empty
			End If
			Return MyBase.GetShortAsString(MyBase.GetField(fields.NumEmpB_tredp, "NumEmpB_tredp"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumEmpB_tredp")
			Else
				Me.NumEmpB_tredp = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property		
	
	''' <summary>
	''' Because an empty string means null here, an empty text value cannot be stored through this
	''' property; only the typed NumTrecExterno_tredp setter can do that.
	''' </summary>
	Public Overridable Property s_NumTrecExterno_tredp() As String
		Get 
			If MyBase.IsColumnNull("NumTrecExterno_tredp") Then
			  Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.NumTrecExterno_tredp, "NumTrecExterno_tredp"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumTrecExterno_tredp")
			Else
				Me.NumTrecExterno_tredp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property		
	
	Public Overridable Property s_NumCid_tredp() As String
		Get 
			If MyBase.IsColumnNull("NumCid_tredp") Then
			  Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCid_tredp, "NumCid_tredp"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumCid_tredp")
			Else
				Me.NumCid_tredp = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property		
	
	#End Region

	#Region "Propriedades Where que retorna a propria classe através de Method Chaining"
	''' <summary>
	''' Created on first access and cached in _whereClause, so chained calls such as
	''' Where.NumTrec_tredp all share one clause and its cached parameters.
	''' </summary>
	ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property
	
	''' <summary>
	''' Uses the same lazy pattern as Where, cached in _aggregateClause.
	''' </summary>
	ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property

	#End Region

	#Region "Métodos com Informações Necessárias ao Manager"

	' Retorna o comando utilizado em Insert
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		
		' The insert SQL is assembled from the command's own parameters, so the column list and
		' the placeholders cannot drift apart. With the four parameters from CreateParameters, the
		' text becomes INSERT INTO [TrechoDePara]
		' ([NumTrec_tredp],[NumEmpB_tredp],[NumTrecExterno_tredp],[NumCid_tredp]) VALUES
		' (?,?,?,?).
		Dim insertCmd As UAUADODB.Command = New UAUADODB.Command()
		Dim newParams As StringBuilder = new StringBuilder()
		Dim values As StringBuilder = new StringBuilder()
		insertCmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(insertCmd)
		For Each SQLParam As UAUADODB.Parameter In insertCmd.Parameters
			newParams.Append("[")
			' Column names are taken from parameter names minus the leading @, so each parameter
			' name must match its column exactly.
			newParams.Append(SQLParam.Name.Replace("@",""))
			newParams.Append("],")
			values.Append("?,")
		Next
		' ToString(0, Length - 1) drops the trailing comma from each list. This relies on there
		' being at least one parameter, and CreateParameters always appends four.
		insertCmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", QuerySource, newParams.ToString(0,newParams.Length-1), values.ToString(0,values.Length-1))
		Return insertCmd
		
	End Function


	' Retorna o comando utilizado em Update
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim updateCmd As UAUADODB.Command = New UAUADODB.Command()
		updateCmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(updateCmd)
		' The parameter collection from CreateParameters is handed to GetSQLUpdate, which builds
		' the statement text from it.
		updateCmd.CommandText = MyBase.GetSQLUpdate(updateCmd.Parameters)
		Return updateCmd

	End Function


	' Retorna o comando utilizado em Delete
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim where As StringBuilder = new StringBuilder()
		Dim deleteCmd As UAUADODB.Command = New UAUADODB.Command()
		deleteCmd.CommandType = CommandTypeEnum.adCmdText
		' Only the three key parameters are appended; NumCid_tredp takes no part in the delete.
		deleteCmd.Parameters.Append(_TrechoDePara.Parameters.NumTrec_tredp)
		deleteCmd.Parameters.Append(_TrechoDePara.Parameters.NumEmpB_tredp)
		deleteCmd.Parameters.Append(_TrechoDePara.Parameters.NumTrecExterno_tredp)

		' The command text begins with the declaration block built from these three parameters,
		' followed by the DELETE with the base-class key condition, mirroring LoadByPrimaryKey.
		deleteCmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(deleteCmd)

		deleteCmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey

		Return deleteCmd

	End Function
	
	''' <summary>
	''' Appends all four column parameters in a fixed order. The insert placeholders are positional,
	''' so this order decides which value lands in which column.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(_TrechoDePara.Parameters.NumTrec_tredp)
		cmd.Parameters.Append(_TrechoDePara.Parameters.NumEmpB_tredp)
		cmd.Parameters.Append(_TrechoDePara.Parameters.NumTrecExterno_tredp)
		cmd.Parameters.Append(_TrechoDePara.Parameters.NumCid_tredp)
		
	End Sub

	''' <summary>
	''' Key columns for the base class, in the order NumEmpB_tredp, NumTrecExterno_tredp,
	''' NumTrec_tredp. NumCid_tredp is not part of the key.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		' Retorna as chaves primárias
		Return New String() {"NumEmpB_tredp", "NumTrecExterno_tredp", "NumTrec_tredp"}
	End Function

	''' <summary>
	''' Moves the current row instead of returning it. Callers read the values afterwards through
	''' the typed properties or GetInfoData.
	''' </summary>
	Public Sub Item(ByVal Index As Int32)
		
		' Index beyond the last row rewinds and then moves RowCount - 1 times, which leaves
		' the cursor on the last row. Index zero or negative stops at the first row.
		' Otherwise the cursor moves Index times from the first row, so with 5 rows, Index 2
		' lands on the third row.
		If (Index >= Me.RowCount) Then
			Me.Rewind()
			For i As Integer = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
		ElseIf (Index <= 0) then
			Me.Rewind()
		Else 
			Me.Rewind()
			For i As Integer = 0 To Index - 1
				Me.MoveNext()
			Next			
		End If
	End Sub
	
	#End Region
	
	Private _whereClause As WhereClause = Nothing
	
	Private _aggregateClause As AggregateClause = Nothing
	
	Private _joins As JoinsProxy = Nothing
	
	''' <summary>
	''' The first access creates the proxy and registers it with Query.SetJoins. Later accesses
	''' return the same proxy without registering it again.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = new JoinsProxy()
				Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property
	
	''' <summary>
	''' One MyFields per entity, holding the Field slot that each typed property passes to GetField.
	''' </summary>
	Private fields As New MyFields()
	
	''' <summary>
	''' Validation reduces to the not-null checks. The Catch only rethrows, so the original
	''' exception and stack trace reach the caller.
	''' </summary>
	Private Sub ValidaDados(ByVal objTrechoDeParaInfo As TrechoDeParaInfo)
	
	Try
		ValidaDadosNotNull(objTrechoDeParaInfo)
	Catch ex As Exception
		Throw
	End Try
	
	End Sub
	
	Private Sub ValidaDELETE(ByVal NumEmpB_tredp As Short, ByVal NumTrecExterno_tredp As String, ByVal NumTrec_tredp As Int32)
	
	End Sub
	
	Private Sub ValidaDadosNotNull(ByVal objTrechoDeParaInfo As TrechoDeParaInfo)
	
	Dim Msg As String = ""
	
	Try
		' NumTrecExterno_tredp is the only column checked here; the other key fields on the Info
		' are numeric.
		If (objTrechoDeParaInfo.NumTrecExterno_tredp Is Nothing) Then
			Msg += "NumTrecExterno_tredp,"
		End If
		
		If (Msg <> "") Then
			' Msg lists each failing column followed by a comma, for example
			' "NumTrecExterno_tredp," when the external key is missing. The exception is raised
			' only if at least one check failed.
			Throw New ExceptionValoresInvalidos("", Msg)		
		End If
		
	Catch ex As Exception
		Throw
	End Try
	
	End Sub

	''' <summary>
	''' Adds or reuses an in-memory row, then copies the Info values into it. With no rows loaded, a
	''' new row is always added. Otherwise the row is first looked up by primary key and a new one
	''' is added only when the lookup ends at EOF, so an existing matching row is overwritten in
	''' place.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objTrechoDeParaInfo As TrechoDeParaInfo)
	Try
		'Faz a validacao dos dados antes do Insert.
		ValidaDados(objTrechoDeParaInfo)
		If (Me.RowCount <> 0) Then
			' Chama o Carrega por chave Primaria.
			Me.FindByPrimaryKey(objTrechoDeParaInfo)
			If (Me.DefaultView.EOF) Then
				' Chama o AddNew da classe pai
				MyBase.AddNew()
			End If
		Else
			' Chama o AddNew da classe pai
			MyBase.AddNew()
		End If
		Me.NumTrec_tredp = objTrechoDeParaInfo.NumTrec_tredp
		Me.NumEmpB_tredp = objTrechoDeParaInfo.NumEmpB_tredp
		Me.NumTrecExterno_tredp = objTrechoDeParaInfo.NumTrecExterno_tredp
		' A null NumCid_tredp on the Info is carried over as a null column rather than as the
		' Integer default.
		If (objTrechoDeParaInfo.IsColumnNull(objTrechoDeParaInfo.ColumnNames.NumCid_tredp)) Then
			Me.SetColumnNull(objTrechoDeParaInfo.ColumnNames.NumCid_tredp)
		Else
		Me.NumCid_tredp = objTrechoDeParaInfo.NumCid_tredp
		End If
	Catch ex As Exception
		Throw
	End Try
	End Sub

	Public Overloads Sub Insert(ByVal objTrechoDeParaInfo As TrechoDeParaInfo)
	Try
		'Faz a validacao dos dados antes do Insert.
		ValidaDados(objTrechoDeParaInfo)
		' Validation runs first, so an Info missing NumTrecExterno_tredp never reaches the base
		' insert. Alter follows the same order for updates.
		MyBase.Insert(objTrechoDeParaInfo)
	Catch ex As Exception
		Throw
	End Try
	End Sub

	Public Overloads Sub Alter(ByVal objTrechoDeParaInfo As TrechoDeParaInfo)
	Try
		'Faz a validacao dos dados antes do Update.
		ValidaDados(objTrechoDeParaInfo)
		MyBase.Alter(objTrechoDeParaInfo)
	Catch ex As Exception
		Throw
	End Try
	End Sub

	''' <summary>
	''' Builds an Info carrying only the three key values and hands it to the Info overload, so both
	''' delete paths share the same logic.
	''' </summary>
	Public Overloads Sub Delete(ByVal NumEmpB_tredp As Short, ByVal NumTrecExterno_tredp As String, ByVal NumTrec_tredp As Int32)
	Try
		ValidaDELETE(NumEmpB_tredp, NumTrecExterno_tredp, NumTrec_tredp)
		Dim objTrechoDeParaInfo As New TrechoDeParaInfo()
		objTrechoDeParaInfo.NumTrec_tredp = NumTrec_tredp
		objTrechoDeParaInfo.NumEmpB_tredp = NumEmpB_tredp
		objTrechoDeParaInfo.NumTrecExterno_tredp = NumTrecExterno_tredp
		Delete(objTrechoDeParaInfo)
	Catch ex As Exception
		Throw
	End Try
	End Sub

	Public Overloads Sub Delete(ByVal objTrechoDeParaInfo As TrechoDeParaInfo)
	Dim objTrechoDePara As New TrechoDePara()
	Try
		ValidaDELETE(objTrechoDeParaInfo.NumEmpB_tredp, objTrechoDeParaInfo.NumTrecExterno_tredp, objTrechoDeParaInfo.NumTrec_tredp)
		' The base delete runs first, and the local row cleanup below only happens if it does not
		' throw.
		MyBase.Delete(objTrechoDeParaInfo)
		' With rows loaded, the deleted record is also removed from the in-memory view. The
		' position and filter are stored, the row is found by key through a fresh Info holding
		' only the keys, and if found it is deleted and accepted. The stored position and filter
		' are then restored.
		If (Me.RowCount <> 0) Then
			' Se existirem linhas na lista atual, armazena a linha antiga como filtro para a nova so caso ela exista.		
			Me.ArmazenarPosicaoEFiltro()
			Dim objTrechoDeParaAux As New TrechoDeParaInfo()
			objTrechoDeParaAux.NumTrec_tredp = objTrechoDeParaInfo.NumTrec_tredp
			objTrechoDeParaAux.NumEmpB_tredp = objTrechoDeParaInfo.NumEmpB_tredp
			objTrechoDeParaAux.NumTrecExterno_tredp = objTrechoDeParaInfo.NumTrecExterno_tredp
			Me.FindByPrimaryKey(objTrechoDeParaAux)
			' EOF after the lookup means the row was not among the loaded rows, so nothing is
			' removed from the view.
			If (Not(Me.DefaultView.EOF)) Then
				Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
				Me.AcceptChanges(AffectEnum.adAffectCurrent)
			End If
			Me.RestaurarPosicaoFiltro()
		End If
	Catch ex As Exception
		Throw
	End Try
	End Sub

	Public Function GetInfoData() As TrechoDeParaInfo
		Dim objTrechoDeParaInfo As New TrechoDeParaInfo()
		' The fields are filled only when the view is at neither BOF nor EOF, meaning it
		' has a current row. Otherwise the info comes back with default values.
		If (MyBase.DefaultView.EOF = False) AndAlso (MyBase.DefaultView.BOF = False) Then
			objTrechoDeParaInfo.NumTrec_tredp = Me.NumTrec_tredp 
			objTrechoDeParaInfo.NumEmpB_tredp = Me.NumEmpB_tredp 
			objTrechoDeParaInfo.NumTrecExterno_tredp = Me.NumTrecExterno_tredp 
			' NumCid_tredp is copied only when it is not null, so a null column leaves the Info
			' field at its default.
			If Not IsColumnNull("NumCid_tredp") Then
				objTrechoDeParaInfo.NumCid_tredp = Me.NumCid_tredp 
			End If
		End If
		Return objTrechoDeParaInfo
	End Function

	''' <summary>
	''' Holds one Field reference per column, and the entity reads these through GetField.
	''' </summary>
	Private Class MyFields

		Private _NumTrec_tredp As Field
		Private _NumEmpB_tredp As Field
		Private _NumTrecExterno_tredp As Field
		Private _NumCid_tredp As Field

		Public Property NumTrec_tredp() As Field
			Get
				Return _NumTrec_tredp
			End Get
			Set(ByVal Value As Field)
				_NumTrec_tredp = Value
			End Set
		End Property

		Public Property NumEmpB_tredp() As Field
			Get
				Return _NumEmpB_tredp
			End Get
			Set(ByVal Value As Field)
				_NumEmpB_tredp = Value
			End Set
		End Property

		Public Property NumTrecExterno_tredp() As Field
			Get
				Return _NumTrecExterno_tredp
			End Get
			Set(ByVal Value As Field)
				_NumTrecExterno_tredp = Value
			End Set
		End Property

		Public Property NumCid_tredp() As Field
			Get
				Return _NumCid_tredp
			End Get
			Set(ByVal Value As Field)
				_NumCid_tredp = Value
			End Set
		End Property

	End Class


#Region "WhereClause"
''' <summary>
''' Entry point for chained filters. Each column property asks TearOff once and caches the result,
''' so repeated access adds the condition to the query only once until WhereClauseReset is called.
''' </summary>
<ComVisible(False)>Public Class WhereClause
   
       Public Overridable ReadOnly Property NumTrec_tredp() As WhereParameter
           Get
                 If _NumTrec_tredp_W Is Nothing Then
                     _NumTrec_tredp_W = TearOff.NumTrec_tredp
                 End If
                 Return _NumTrec_tredp_W
           End Get
       End Property
       
       Public Overridable ReadOnly Property NumEmpB_tredp() As WhereParameter
           Get
                 If _NumEmpB_tredp_W Is Nothing Then
                     _NumEmpB_tredp_W = TearOff.NumEmpB_tredp
                 End If
                 Return _NumEmpB_tredp_W
           End Get
       End Property
       
       Public Overridable ReadOnly Property NumTrecExterno_tredp() As WhereParameter
           Get
                 If _NumTrecExterno_tredp_W Is Nothing Then
                     _NumTrecExterno_tredp_W = TearOff.NumTrecExterno_tredp
                 End If
                 Return _NumTrecExterno_tredp_W
           End Get
       End Property
       
       Public Overridable ReadOnly Property NumCid_tredp() As WhereParameter
           Get
                 If _NumCid_tredp_W Is Nothing Then
                     _NumCid_tredp_W = TearOff.NumCid_tredp
                 End If
                 Return _NumCid_tredp_W
           End Get
       End Property
       
	Private _NumTrec_tredp_W As WhereParameter = Nothing
	Private _NumEmpB_tredp_W As WhereParameter = Nothing
	Private _NumTrecExterno_tredp_W As WhereParameter = Nothing
	Private _NumCid_tredp_W As WhereParameter = Nothing

	''' <summary>
	''' Clears both the cached parameters and the query's where list. Clearing the cache alone would
	''' let the next property access add a second condition while the old one stayed in the query.
	''' </summary>
	Public Sub WhereClauseReset()

		_NumTrec_tredp_W = Nothing
		_NumEmpB_tredp_W = Nothing
		_NumTrecExterno_tredp_W = Nothing
		_NumCid_tredp_W = Nothing
			Me._entity.Query.FlushWhereParameters()

	End Sub

	Private _entity As BusinessEntity
	Public Sub New(ByVal entity As BusinessEntity)
		Me._entity = entity
	End Sub
	
	Private _tearOff As TearOffWhereParameter = Nothing
	''' <summary>
	''' Created on first use. Unlike the cached column properties above, TearOff builds and
	''' registers a new WhereParameter on every access.
	''' </summary>
	Public ReadOnly Property TearOff As TearOffWhereParameter
	Get
		If _tearOff Is Nothing Then
			_tearOff = new TearOffWhereParameter(Me)
		End If
		Return _tearOff
	End Get
	End Property

	<ComVisible(False)>Public Class TearOffWhereParameter

		Public Sub New(ByVal clause As WhereClause)
			Me._clause = clause
		End Sub
	

		Public ReadOnly Property NumTrec_tredp() As WhereParameter
			Get
				' Each access creates an Equal condition for the column and adds it to the
				' entity's query under its QuerySource. The condition is then returned so the
				' caller can set it up further.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumTrec_tredp, Parameters.NumTrec_tredp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumEmpB_tredp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumEmpB_tredp, Parameters.NumEmpB_tredp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumTrecExterno_tredp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumTrecExterno_tredp, Parameters.NumTrecExterno_tredp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumCid_tredp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCid_tredp, Parameters.NumCid_tredp, WhereParameter.Operand.Equal)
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
''' Mirrors WhereClause for aggregates. Column properties cache the AggregateParameter returned by
''' TearOff, which registers each new one with AddAggregateParameter.
''' </summary>
<ComVisible(False)>Public Class AggregateClause

	Public Sub New(ByVal entity As BusinessEntity)
		Me._entity = entity
	End Sub
	
	Private _tearOff As TearOffAggregateParameter = Nothing
	Public ReadOnly Property TearOff As TearOffAggregateParameter
	Get
		If _tearOff Is Nothing Then
			_tearOff = new TearOffAggregateParameter(Me)
		End If
		Return _tearOff
	End Get
	End Property
		
       Public Overridable ReadOnly Property NumTrec_tredp() As AggregateParameter
           Get
                 If _NumTrec_tredp_W Is Nothing Then
                     _NumTrec_tredp_W = TearOff.NumTrec_tredp
                 End If
                 Return _NumTrec_tredp_W
           End Get
       End Property
       
       Public Overridable ReadOnly Property NumEmpB_tredp() As AggregateParameter
           Get
                 If _NumEmpB_tredp_W Is Nothing Then
                     _NumEmpB_tredp_W = TearOff.NumEmpB_tredp
                 End If
                 Return _NumEmpB_tredp_W
           End Get
       End Property
       
       Public Overridable ReadOnly Property NumTrecExterno_tredp() As AggregateParameter
           Get
                 If _NumTrecExterno_tredp_W Is Nothing Then
                     _NumTrecExterno_tredp_W = TearOff.NumTrecExterno_tredp
                 End If
                 Return _NumTrecExterno_tredp_W
           End Get
       End Property
       
       Public Overridable ReadOnly Property NumCid_tredp() As AggregateParameter
           Get
                 If _NumCid_tredp_W Is Nothing Then
                     _NumCid_tredp_W = TearOff.NumCid_tredp
                 End If
                 Return _NumCid_tredp_W
           End Get
       End Property
       
	Private _NumTrec_tredp_W As AggregateParameter = Nothing
	Private _NumEmpB_tredp_W As AggregateParameter = Nothing
	Private _NumTrecExterno_tredp_W As AggregateParameter = Nothing
	Private _NumCid_tredp_W As AggregateParameter = Nothing

	''' <summary>
	''' Resets the cached parameters and flushes the query's aggregate list together, as
	''' WhereClauseReset does for filters.
	''' </summary>
	Public Sub AggregateClauseReset()

	_NumTrec_tredp_W = Nothing
	_NumEmpB_tredp_W = Nothing
	_NumTrecExterno_tredp_W = Nothing
	_NumCid_tredp_W = Nothing
		Me._entity.Query.FlushAggregateParameters()

	End Sub

	Private _entity As BusinessEntity
	
	<ComVisible(False)>Public Class TearOffAggregateParameter
	
		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub
	

	Public ReadOnly Property NumTrec_tredp() As AggregateParameter
		Get
			' Unlike the where tear-off, no QuerySource is passed; only the column name and its
			' parameter go to the query.
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumTrec_tredp, Parameters.NumTrec_tredp)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property NumEmpB_tredp() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumEmpB_tredp, Parameters.NumEmpB_tredp)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property NumTrecExterno_tredp() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumTrecExterno_tredp, Parameters.NumTrecExterno_tredp)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property NumCid_tredp() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCid_tredp, Parameters.NumCid_tredp)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	
		Private _clause as AggregateClause
	End Class
End Class
#End Region	

#Region "JoinClause"
''' <summary>
''' Wraps a JoinParameter taken from JoinsProxy. Join conditions live in that parameter's
''' JoinConditions dictionary keyed by column text, so repeated requests for a key return the
''' existing condition.
''' </summary>
<ComVisible(False)>Public Class JoinClause
	
	Public Sub New(ByVal JParameter As JoinParameter)
		Me._joinparameter = JParameter
	End Sub

	Private _joinparameter As JoinParameter

	Private _tearOff As TearOffJoinParameter = Nothing

	Public ReadOnly Property TearOff As TearOffJoinParameter
	Get
		If _tearOff Is Nothing Then
			_tearOff = new TearOffJoinParameter(Me._joinparameter)
		End If
		Return _tearOff
	End Get
	End Property

	Public Sub AddResultColumn(ByVal ColumnName As String)
		Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
	End Sub
	
	Public Sub ClearResultColumn()
		Me._joinparameter.ClearResultColumnFromJoinedTable()
	
	End Sub
	
	''' <summary>
	''' Clears the dictionary and the cached column conditions together, so the properties below
	''' rebuild them on next access.
	''' </summary>
	Protected Sub ClearJoinConditions()
		Me._joinparameter.JoinConditions.Clear()
		Me._NumTrec_tredp_J = Nothing
		Me._NumEmpB_tredp_J = Nothing
		Me._NumTrecExterno_tredp_J = Nothing
		Me._NumCid_tredp_J = Nothing
	End Sub
	
	Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
		Dim jc As JoinCondition
		
		Dim key As String
		If FromJoinClause Is Nothing Then
				key = ColumnParameter.Name.Replace("@","")
		Else
				key = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"
		End If
		If (Me._joinparameter.JoinConditions.ContainsKey(key)) Then
			jc = CType(Me._joinparameter.JoinConditions(key),JoinCondition)
		Else
			jc = new JoinCondition(key, ColumnParameter,"",Operand,False, Nothing, Nothing)
			Me._joinparameter.AddJoinCondition(jc)
		End If
		Return jc
	End Function
			
       ''' <summary>
       ''' Cached after the first call, and TearOffJoinParameter also guards against duplicates
       ''' through the dictionary.
       ''' </summary>
       Public Overridable ReadOnly Property NumTrec_tredp() As JoinCondition
           Get
                 If _NumTrec_tredp_J Is Nothing Then
                     _NumTrec_tredp_J = TearOff.NumTrec_tredp
                 End If
                 Return _NumTrec_tredp_J
           End Get
       End Property
       
       Public Overridable ReadOnly Property NumEmpB_tredp() As JoinCondition
           Get
                 If _NumEmpB_tredp_J Is Nothing Then
                     _NumEmpB_tredp_J = TearOff.NumEmpB_tredp
                 End If
                 Return _NumEmpB_tredp_J
           End Get
       End Property
       
       Public Overridable ReadOnly Property NumTrecExterno_tredp() As JoinCondition
           Get
                 If _NumTrecExterno_tredp_J Is Nothing Then
                     _NumTrecExterno_tredp_J = TearOff.NumTrecExterno_tredp
                 End If
                 Return _NumTrecExterno_tredp_J
           End Get
       End Property
       
       Public Overridable ReadOnly Property NumCid_tredp() As JoinCondition
           Get
                 If _NumCid_tredp_J Is Nothing Then
                     _NumCid_tredp_J = TearOff.NumCid_tredp
                 End If
                 Return _NumCid_tredp_J
           End Get
       End Property
       
	Private _NumTrec_tredp_J As JoinCondition = Nothing
	Private _NumEmpB_tredp_J As JoinCondition = Nothing
	Private _NumTrecExterno_tredp_J As JoinCondition = Nothing
	Private _NumCid_tredp_J As JoinCondition = Nothing

	<ComVisible(False)>Public Class TearOffJoinParameter

		Public Sub New(ByVal clause As JoinParameter)
			Me._clause = clause
		End Sub
	
	
	''' <summary>
	''' Looks up the bare column name first, so repeated access returns the same condition instead
	''' of adding a duplicate. A new condition is created with Equal and the string TrechoDePara.
	''' </summary>
	Public ReadOnly Property NumTrec_tredp() As JoinCondition
		Get
			Dim where As JoinCondition
			If Me._clause.JoinConditions.ContainsKey("NumTrec_tredp") Then
				where = CType(Me._clause.JoinConditions("NumTrec_tredp"),JoinCondition)
			Else
				where = new JoinCondition("NumTrec_tredp", Parameters.NumTrec_tredp, "", WhereParameter.Operand.Equal, False, Nothing, "TrechoDePara")
                   Me._clause.AddJoinCondition(where)
			End If
			Return where
		End Get
	End Property

	Public ReadOnly Property NumEmpB_tredp() As JoinCondition
		Get
			Dim where As JoinCondition
			If Me._clause.JoinConditions.ContainsKey("NumEmpB_tredp") Then
				where = CType(Me._clause.JoinConditions("NumEmpB_tredp"),JoinCondition)
			Else
				where = new JoinCondition("NumEmpB_tredp", Parameters.NumEmpB_tredp, "", WhereParameter.Operand.Equal, False, Nothing, "TrechoDePara")
                   Me._clause.AddJoinCondition(where)
			End If
			Return where
		End Get
	End Property

	Public ReadOnly Property NumTrecExterno_tredp() As JoinCondition
		Get
			Dim where As JoinCondition
			If Me._clause.JoinConditions.ContainsKey("NumTrecExterno_tredp") Then
				where = CType(Me._clause.JoinConditions("NumTrecExterno_tredp"),JoinCondition)
			Else
				where = new JoinCondition("NumTrecExterno_tredp", Parameters.NumTrecExterno_tredp, "", WhereParameter.Operand.Equal, False, Nothing, "TrechoDePara")
                   Me._clause.AddJoinCondition(where)
			End If
			Return where
		End Get
	End Property

	Public ReadOnly Property NumCid_tredp() As JoinCondition
		Get
			Dim where As JoinCondition
			If Me._clause.JoinConditions.ContainsKey("NumCid_tredp") Then
				where = CType(Me._clause.JoinConditions("NumCid_tredp"),JoinCondition)
			Else
				where = new JoinCondition("NumCid_tredp", Parameters.NumCid_tredp, "", WhereParameter.Operand.Equal, False, Nothing, "TrechoDePara")
                   Me._clause.AddJoinCondition(where)
			End If
			Return where
		End Get
	End Property

	
		Private _clause as JoinParameter
	End Class
End Class
 
<ComVisible(False)>Public Class JoinsProxy
	Inherits ListJoinsParameter
	
	''' <summary>
	''' Returns a new JoinClause around the stored parameter on each call, or Nothing for an unknown
	''' alias. Conditions persist in the JoinParameter, but a JoinClause's per-column cache does not
	''' carry over between calls.
	''' </summary>
	Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
	Get
		If Me.Contains(JoinedAlias) Then
			Return New JoinClause(MyBase.Item(JoinedAlias))
		Else 
			Return Nothing
		End If
	End Get
	End Property
End Class
#End Region

End Class
  
