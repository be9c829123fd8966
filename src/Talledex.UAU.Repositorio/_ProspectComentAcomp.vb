' Maps the nine columns of the ProspectComentAcomp source onto a SqlClientEntity subclass, so
' callers can read, write, filter and aggregate the current row's values by column. Typed
' properties and their s_ string twins read and write fields of the current row through base-class
' accessors, using the slots held in the private MyFields instance. Insert, update and delete
' commands are all built from the same nine parameters that the nested Parameters class produces,
' in one fixed order. AddNew(info), Insert and Alter first check the required text fields through
' ValidaDados and then position, create or pass on the row. Where and Aggregate are created
' lazily; each caches per-column parameters that are registered once on the entity's Query until
' the matching reset clears them.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports System
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB
Public MustInherit Class _ProspectComentAcomp
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one UAUADODB.Field slot per column. Each typed and string property passes its slot,
	''' together with the column name, to MyBase.GetField, so all of them share this single
	''' instance.
	''' </summary>
	Private fields As New MyFields
		
	Public Sub New() 
		' QuerySource is the table name used by LoadAll, by the INSERT and DELETE texts below and
		' by every where parameter registered through TearOffWhereParameter.
		Me.QuerySource = "ProspectComentAcomp"
	End Sub

	''' <summary>
	''' Only delegates to the base. The overload taking an info object calls MyBase.AddNew directly,
	''' so overriding this method does not change that path.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
	
		' No parameters are needed because the text below has no placeholders.
		Dim parameters As ListDictionary = Nothing
		' Loads every row and every column of QuerySource as plain command text and returns the
		' base result.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters,UAUADODB.CommandTypeEnum.adCmdText)
		
	End Function

	''' <summary>
	''' Cached after the first call to ColumnNamesCOM, so every later call returns the same
	''' ProspectComentAcompColumnNames instance.
	''' </summary>
	Dim amk As ProspectComentAcompColumnNames
	Public Function ColumnNamesCOM() As ProspectComentAcompColumnNames
		If amk Is Nothing Then
			amk = new ProspectComentAcompColumnNames()
		End If
			Return amk
	End Function
	
	''' <summary>
	''' Each typed property reads or writes the named column of the current row through the Field
	''' slot for that column in fields. Use the s_ variant when a null value must be read or set.
	''' </summary>
	Public Overridable Property NumProsp_ppa As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumProsp_ppa, "NumProsp_ppa"))
		End Get
		Set(Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumProsp_ppa, "NumProsp_ppa"), Value)
		End Set
	End Property
	Public Overridable Property NumGrlc_pca As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumGrlc_pca, "NumGrlc_pca"))
		End Get
		Set(Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumGrlc_pca, "NumGrlc_pca"), Value)
		End Set
	End Property
	Public Overridable Property NumPgr_pca As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumPgr_pca, "NumPgr_pca"))
		End Get
		Set(Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumPgr_pca, "NumPgr_pca"), Value)
		End Set
	End Property
	Public Overridable Property NumRlc_pca As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumRlc_pca, "NumRlc_pca"))
		End Get
		Set(Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumRlc_pca, "NumRlc_pca"), Value)
		End Set
	End Property
	Public Overridable Property NumPpa_pca As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumPpa_pca, "NumPpa_pca"))
		End Get
		Set(Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumPpa_pca, "NumPpa_pca"), Value)
		End Set
	End Property
	Public Overridable Property Num_pca As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_pca, "Num_pca"))
		End Get
		Set(Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Num_pca, "Num_pca"), Value)
		End Set
	End Property
	Public Overridable Property UsrCad_pca As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_pca, "UsrCad_pca"))
		End Get
		Set(Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrCad_pca, "UsrCad_pca"), Value)
		End Set
	End Property
	Public Overridable Property Comentario_pca As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Comentario_pca, "Comentario_pca"))
		End Get
		Set(Value As String)
			MyBase.SetString(MyBase.GetField(fields.Comentario_pca, "Comentario_pca"), Value)
		End Set
	End Property
	''' <summary>
	''' Stored and read as a DateTime. The s_DataCad_pca twin turns a null column into an empty
	''' string.
	''' </summary>
	Public Overridable Property DataCad_pca As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_pca, "DataCad_pca"))
		End Get
		Set(Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_pca, "DataCad_pca"), Value)
		End Set
	End Property


	''' <summary>
	''' The s_ properties map null to text. The getter returns String.Empty for a null column and
	''' otherwise the base string form of the value. In the setter, the VB = operator treats Nothing
	''' like "", so both clear the column to null. Any other text is converted by SetIntegerAsString
	''' and stored through the typed property. Example: s_NumProsp_ppa = "" makes the column null,
	''' and s_NumProsp_ppa = "15" assigns the converted value through NumProsp_ppa.
	''' </summary>
	Public Overridable Property s_NumProsp_ppa As String
		Get
			If MyBase.IsColumnNull("NumProsp_ppa") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProsp_ppa, "NumProsp_ppa"))
			End If
		End Get
		Set(Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumProsp_ppa")
			Else
				Me.NumProsp_ppa = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_NumGrlc_pca As String
		Get
			If MyBase.IsColumnNull("NumGrlc_pca") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumGrlc_pca, "NumGrlc_pca"))
			End If
		End Get
		Set(Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumGrlc_pca")
			Else
				Me.NumGrlc_pca = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_NumPgr_pca As String
		Get
			If MyBase.IsColumnNull("NumPgr_pca") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPgr_pca, "NumPgr_pca"))
			End If
		End Get
		Set(Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumPgr_pca")
			Else
				Me.NumPgr_pca = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_NumRlc_pca As String
		Get
			If MyBase.IsColumnNull("NumRlc_pca") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumRlc_pca, "NumRlc_pca"))
			End If
		End Get
		Set(Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumRlc_pca")
			Else
				Me.NumRlc_pca = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_NumPpa_pca As String
		Get
			If MyBase.IsColumnNull("NumPpa_pca") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPpa_pca, "NumPpa_pca"))
			End If
		End Get
		Set(Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumPpa_pca")
			Else
				Me.NumPpa_pca = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_Num_pca As String
		Get
			If MyBase.IsColumnNull("Num_pca") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_pca, "Num_pca"))
			End If
		End Get
		Set(Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Num_pca")
			Else
				Me.Num_pca = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
	''' <summary>
	''' The text columns take the same route through GetStringAsString and SetStringAsString.
	''' Because of the empty-string test, an empty comment or user value can only be stored as null
	''' through this property, never as "".
	''' </summary>
	Public Overridable Property s_UsrCad_pca As String
		Get
			If MyBase.IsColumnNull("UsrCad_pca") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_pca, "UsrCad_pca"))
			End If
		End Get
		Set(Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("UsrCad_pca")
			Else
				Me.UsrCad_pca = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_Comentario_pca As String
		Get
			If MyBase.IsColumnNull("Comentario_pca") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Comentario_pca, "Comentario_pca"))
			End If
		End Get
		Set(Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Comentario_pca")
			Else
				Me.Comentario_pca = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	''' <summary>
	''' Date text is converted by SetDateTimeAsString, and "" or Nothing stores null as in the other
	''' s_ setters.
	''' </summary>
	Public Overridable Property s_DataCad_pca As String
		Get
			If MyBase.IsColumnNull("DataCad_pca") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_pca, "DataCad_pca"))
			End If
		End Get
		Set(Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("DataCad_pca")
			Else
				Me.DataCad_pca = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property


	''' <summary>
	''' Created on first read of Where and then reused, so parameters it has cached stay registered
	''' on the Query until WhereClauseReset is called.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Public ReadOnly Property Where As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = new WhereClause(Me)
			End If
	
			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Created lazily in the same way as the where clause, and kept until AggregateClauseReset
	''' clears its cached parameters.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	Public ReadOnly Property Aggregate As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
	
			Return _aggregateClause
		End Get
	End Property

	''' <summary>
	''' Builds a positional INSERT from the parameters that CreateParameters appends. Each parameter
	''' name, with "@" removed, becomes a bracketed column, and each one adds a "?" placeholder.
	''' </summary>
	Protected Overrides Function GetInsertCommand() as UAUADODB.Command
		Dim cmd as UAUADODB.Command = New UAUADODB.Command
		Dim cols As new System.Text.StringBuilder
		Dim params As System.Text.StringBuilder = new System.Text.StringBuilder

		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		
		' Column order and placeholder order both follow the order of the parameter collection,
		' which is what ties each "?" to its value.
		For each parameter as UAUADODB.Parameter in cmd.Parameters
				
			cols.Append("[")
			cols.Append(parameter.Name.Replace("@",""))
			cols.Append("],")
			params.Append("?,")
		Next
		
		
		' ToString(0, Length - 1) drops the trailing comma from each list. Example: with the nine
		' fixed parameters the columns read "[NumProsp_ppa],[NumGrlc_pca],...,[DataCad_pca]" and
		' the values read nine "?" separated by commas.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
			Me.QuerySource, cols.ToString(0, cols.Length-1), _
			params.ToString(0, params.Length-1))
		         
		Return cmd
		
	End Function

	''' <summary>
	''' Appends the same nine parameters and lets the base GetSQLUpdate build the statement text
	''' from that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() as UAUADODB.Command
		Dim cmd as UAUADODB.Command = New UAUADODB.Command
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		CreateParameters(cmd)

		cmd.CommandText = GetSQLUpdate(cmd.Parameters)
		
		Return cmd
		
	End Function

	''' <summary>
	''' The text starts with whatever CriaDeclaracaoParametros returns for this command, which has
	''' no parameters appended at that point. The primary-key condition from the base is then added.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() as UAUADODB.Command
		Dim sb As new System.Text.StringBuilder
		
		Dim cmd as UAUADODB.Command = New UAUADODB.Command
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd) 
		' Only the rows matching GetWherePrimaryKey are targeted. The table name is bracketed like
		' in the INSERT.
		cmd.CommandText = cmd.CommandText + "DELETE FROM [" + Me.QuerySource + "] WHERE " +  Me.GetWherePrimaryKey()

		Return cmd
	End Function	

	''' <summary>
	''' The append order here fixes the column and placeholder order of the INSERT, so reordering
	''' these lines changes which value lands in which column.
	''' </summary>
	Private Sub CreateParameters(cmd As UAUADODB.Command)
		
		cmd.Parameters.Append(Parameters.NumProsp_ppa)
		cmd.Parameters.Append(Parameters.NumGrlc_pca)
		cmd.Parameters.Append(Parameters.NumPgr_pca)
		cmd.Parameters.Append(Parameters.NumRlc_pca)
		cmd.Parameters.Append(Parameters.NumPpa_pca)
		cmd.Parameters.Append(Parameters.Num_pca)
		cmd.Parameters.Append(Parameters.UsrCad_pca)
		cmd.Parameters.Append(Parameters.Comentario_pca)
		cmd.Parameters.Append(Parameters.DataCad_pca)

	End Sub	

	''' <summary>
	''' Moves the cursor by counting MoveNext calls from the first row. Index is clamped: 0 or less
	''' stays on the first row. RowCount or more makes RowCount - 1 moves, which goes to the last
	''' row. Example: with 3 rows, Item(2) makes 2 moves and ends on the third row, while Item(5)
	''' makes 2 moves.
	''' </summary>
	Public Sub Item(ByVal [Index] As Integer)
		Dim i As Integer
		If Index >= Me.RowCount Then
			MyBase.Rewind()
            For i = 0 To Me.RowCount - 2 Step 1
                MyBase.MoveNext()
            Next i
		ElseIf Index <= 0 Then
			MyBase.Rewind()
		Else
			MyBase.Rewind()
            For i = 0 To Index - 1 Step 1
                MyBase.MoveNext()
            Next i
		End If
	End Sub	

	'Verifica se todos os campos com "not null" foram preenchidos
	Private Sub ValidaDados(objProspectComentAcompInfo as ProspectComentAcompInfo)
		' Catching and rethrowing with a bare Throw lets the exception go on unchanged with its
		' stack. The other methods below use the same pattern.
		Try
			ValidaDadosNotNull(objProspectComentAcompInfo)
		Catch generatedExceptionName As Exception
			Throw
		End Try
	End Sub
	
	'Verifica se foram preenchidos todos os campos obrigatórios
	Private Sub ValidaDadosNotNull(objProspectComentAcompInfo as ProspectComentAcompInfo)
		' Collects the names of missing required columns as a comma-terminated list. Only Nothing
		' counts as missing for the two text fields, so an empty string passes.
		Dim colunasInvalidas as String = ""
		Try
			If Not (objProspectComentAcompInfo.UsrCad_pca IsNot Nothing) Then
				colunasInvalidas = colunasInvalidas + "UsrCad_pca,"
			End If

			If Not (objProspectComentAcompInfo.Comentario_pca IsNot Nothing) Then
				colunasInvalidas = colunasInvalidas + "Comentario_pca,"
			End If

			If objProspectComentAcompInfo.DataCad_pca = "#12:00:00 AM#" Then
				colunasInvalidas = colunasInvalidas + "DataCad_pca,"
			End If

			' Example: if UsrCad_pca and Comentario_pca are both Nothing, the list is
			' "UsrCad_pca,Comentario_pca," and a single ExceptionValoresInvalidos carries it, so
			' all missing columns are reported together.
			If colunasInvalidas <> "" Then
				Throw New ExceptionValoresInvalidos("",colunasInvalidas)
			End If
		Catch generatedExceptionName As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Chooses between editing an existing loaded row and adding a new one. When rows are loaded,
	''' FindByPrimaryKey positions the cursor. If that lands on EOF no match exists and a new row is
	''' added. Otherwise the matched row stays current and the assignments below overwrite it. With
	''' no loaded rows, a new row is always added.
	''' </summary>
	Public Overloads Sub AddNew(objProspectComentAcompInfo as ProspectComentAcompInfo)
		
		Try
			'Verifica se os dados obrigatórios estão preenchidos
			ValidaDados(objProspectComentAcompInfo)
			
			'Verifica se o objetivo vai ser inserido como novo registro ou em um já existente
			If Not (Me.RowCount = 0) Then
				'Procura o objetivo para verificar se é novo
				Me.FindByPrimaryKey(objProspectComentAcompInfo)
				
				'Se não encontrar ninguém cria um novo
				If (Me.DefaultView.EOF) Then
					MyBase.AddNew()
				End If
				
			Else
				'Cria um novo
				MyBase.AddNew()
			End If

			' These assignments must follow the row choice above because they write to whichever
			' row is current. Validation has already run, so an info object missing its required
			' text fields never reaches here.
			Me.NumProsp_ppa = objProspectComentAcompInfo.NumProsp_ppa
			Me.NumGrlc_pca = objProspectComentAcompInfo.NumGrlc_pca
			Me.NumPgr_pca = objProspectComentAcompInfo.NumPgr_pca
			Me.NumRlc_pca = objProspectComentAcompInfo.NumRlc_pca
			Me.NumPpa_pca = objProspectComentAcompInfo.NumPpa_pca
			Me.Num_pca = objProspectComentAcompInfo.Num_pca
			Me.UsrCad_pca = objProspectComentAcompInfo.UsrCad_pca
			Me.Comentario_pca = objProspectComentAcompInfo.Comentario_pca
			Me.DataCad_pca = objProspectComentAcompInfo.DataCad_pca
		Catch generatedExceptionName As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates first, then passes the info object to the base Insert. The loaded rows are not
	''' changed by this method.
	''' </summary>
	Public Sub Insert(objProspectComentAcompInfo as ProspectComentAcompInfo)

		Try
			'Verifica se os dados obrigatórios estão preenchidos
			ValidaDados(objProspectComentAcompInfo)
			
			'Insere um novo objetivo
			MyBase.Insert(objProspectComentAcompInfo)
		Catch generatedExceptionName As Exception
            Throw
        End Try
	End Sub	

	''' <summary>
	''' Same order as Insert: validation, then the base Alter with the whole info object.
	''' </summary>
	Public Sub Alter(objProspectComentAcompInfo as ProspectComentAcompInfo)

		Try
			'Verifica se os dados obrigatórios estão preenchidos
			ValidaDados(objProspectComentAcompInfo)

			'Atualiza os dados do objetivo
			MyBase.Alter(objProspectComentAcompInfo)
		Catch generatedExceptionName As Exception
            Throw
        End Try
	End Sub

	''' <summary>
	''' Copies the current row through GetInfoData and deletes by that copy. If there is no current
	''' row, the copy has no values set and is still passed on.
	''' </summary>
	Public Sub Delete()
		Try
			Dim objProspectComentAcompInfo as ProspectComentAcompInfo = GetInfoData()
			'Exclui o registro corrente
			Delete(objProspectComentAcompInfo)
		Catch generatedExceptionName As Exception
            Throw
        End Try
	End Sub	

	''' <summary>
	''' The base Delete runs first. The matching row in the loaded set is then removed as well, so
	''' the in-memory rows match the delete.
	''' </summary>
	Public Sub Delete(objProspectComentAcompInfo as ProspectComentAcompInfo)
       
       Dim objProspectComentAcomp as new ProspectComentAcomp
       
        Try
			'Exclui o registro recebido como parâmetro
		    MyBase.Delete(objProspectComentAcompInfo)
	        
	        ' With no loaded rows there is nothing to remove or reposition, so the save and
	        ' restore steps are skipped as well.
	        If Not (Me.RowCount = 0) Then

				' The position and filter are saved before FindByPrimaryKey moves the cursor.
				' RestaurarPosicaoFiltro below runs whether or not a match is found.
				Me.ArmazenarPosicaoEFiltro()
			        
		        'Exclui o objetivo
                Dim objProspectComentAcompInfoDelete as ProspectComentAcompInfo = objProspectComentAcompInfo
				Me.FindByPrimaryKey(objProspectComentAcompInfoDelete)
				
				If Not (Me.DefaultView.EOF) Then
					' Both calls are limited to the current row, so only the row found by key is
					' deleted and accepted. If the key is not found (EOF), the loaded rows are
					' left as they were.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
           		End If
           		
           		Me.RestaurarPosicaoFiltro()
			End If
        Catch generatedExceptionName As Exception
            Throw
        End Try
    End Sub
    
    ''' <summary>
    ''' Copies the current row into a new info object. When EOF or BOF is true, meaning there is
    ''' no current row, the object is returned without any values set.
    ''' </summary>
    Public Function GetInfoData() As ProspectComentAcompInfo
		Dim objProspectComentAcompInfo as new ProspectComentAcompInfo		
		If Not ((Me.DefaultView.EOF) OrElse (Me.DefaultView.BOF)) Then

				objProspectComentAcompInfo.NumProsp_ppa = NumProsp_ppa
				objProspectComentAcompInfo.NumGrlc_pca = NumGrlc_pca
				objProspectComentAcompInfo.NumPgr_pca = NumPgr_pca
				objProspectComentAcompInfo.NumRlc_pca = NumRlc_pca
				objProspectComentAcompInfo.NumPpa_pca = NumPpa_pca
				objProspectComentAcompInfo.Num_pca = Num_pca
				objProspectComentAcompInfo.UsrCad_pca = UsrCad_pca
				objProspectComentAcompInfo.Comentario_pca = Comentario_pca
				objProspectComentAcompInfo.DataCad_pca = DataCad_pca
		End If
		Return objProspectComentAcompInfo
	End Function	


	''' <summary>
	''' Plain holders for the Field objects handed to GetField, with one property per column and no
	''' logic of their own.
	''' </summary>
	Private Class MyFields
	
		Private _NumProsp_ppa as UAUADODB.Field
		Public Property NumProsp_ppa As UAUADODB.Field
			Get
				Return _NumProsp_ppa
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumProsp_ppa = value
			End Set
		End Property
		Private _NumGrlc_pca as UAUADODB.Field
		Public Property NumGrlc_pca As UAUADODB.Field
			Get
				Return _NumGrlc_pca
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumGrlc_pca = value
			End Set
		End Property
		Private _NumPgr_pca as UAUADODB.Field
		Public Property NumPgr_pca As UAUADODB.Field
			Get
				Return _NumPgr_pca
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumPgr_pca = value
			End Set
		End Property
		Private _NumRlc_pca as UAUADODB.Field
		Public Property NumRlc_pca As UAUADODB.Field
			Get
				Return _NumRlc_pca
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumRlc_pca = value
			End Set
		End Property
		Private _NumPpa_pca as UAUADODB.Field
		Public Property NumPpa_pca As UAUADODB.Field
			Get
				Return _NumPpa_pca
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumPpa_pca = value
			End Set
		End Property
		Private _Num_pca as UAUADODB.Field
		Public Property Num_pca As UAUADODB.Field
			Get
				Return _Num_pca
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Num_pca = value
			End Set
		End Property
		Private _UsrCad_pca as UAUADODB.Field
		Public Property UsrCad_pca As UAUADODB.Field
			Get
				Return _UsrCad_pca
			End Get
			Set(ByVal value As UAUADODB.Field)
				_UsrCad_pca = value
			End Set
		End Property
		Private _Comentario_pca as UAUADODB.Field
		Public Property Comentario_pca As UAUADODB.Field
			Get
				Return _Comentario_pca
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Comentario_pca = value
			End Set
		End Property
		Private _DataCad_pca as UAUADODB.Field
		Public Property DataCad_pca As UAUADODB.Field
			Get
				Return _DataCad_pca
			End Get
			Set(ByVal value As UAUADODB.Field)
				_DataCad_pca = value
			End Set
		End Property

    End Class

	''' <summary>
	''' Every read makes a fresh call to CriaADODBAParameter, so each command gets its own parameter
	''' objects. The names carry "@", which GetInsertCommand strips. The sizes are 8 and 500 for the
	''' two VarChar columns and 0 for the Int and DateTime columns.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)>	
	Public class Parameters 
	
		Public Shared ReadOnly Property NumProsp_ppa As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumProsp_ppa", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property NumGrlc_pca As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumGrlc_pca", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property NumPgr_pca As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumPgr_pca", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property NumRlc_pca As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumRlc_pca", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property NumPpa_pca As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumPpa_pca", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Num_pca As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_pca", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property UsrCad_pca As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_pca", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property
		Public Shared ReadOnly Property Comentario_pca As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Comentario_pca", System.Data.SqlDbType.VarChar, 500)
			End Get
		End Property
		Public Shared ReadOnly Property DataCad_pca As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_pca", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
	End Class	

	''' <summary>
	''' COM-exposed instance properties that return the column names. ColumnNamesCOM hands out one
	''' cached instance of this class.
	''' </summary>
	<ComClass()>
	Public Class ProspectComentAcompColumnNames
		
		Public ReadOnly Property NumProsp_ppa As String
			Get
				Return "NumProsp_ppa"
			End Get
		End Property
		Public ReadOnly Property NumGrlc_pca As String
			Get
				Return "NumGrlc_pca"
			End Get
		End Property
		Public ReadOnly Property NumPgr_pca As String
			Get
				Return "NumPgr_pca"
			End Get
		End Property
		Public ReadOnly Property NumRlc_pca As String
			Get
				Return "NumRlc_pca"
			End Get
		End Property
		Public ReadOnly Property NumPpa_pca As String
			Get
				Return "NumPpa_pca"
			End Get
		End Property
		Public ReadOnly Property Num_pca As String
			Get
				Return "Num_pca"
			End Get
		End Property
		Public ReadOnly Property UsrCad_pca As String
			Get
				Return "UsrCad_pca"
			End Get
		End Property
		Public ReadOnly Property Comentario_pca As String
			Get
				Return "Comentario_pca"
			End Get
		End Property
		Public ReadOnly Property DataCad_pca As String
			Get
				Return "DataCad_pca"
			End Get
		End Property
	End Class

    ''' <summary>
    ''' Holds the same names as constants for .NET callers. The where and aggregate parameters below
    ''' take their column names from here.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)>
	Public Class ColumnNames
	
		Public Const NumProsp_ppa As String = "NumProsp_ppa"
		Public Const NumGrlc_pca As String = "NumGrlc_pca"
		Public Const NumPgr_pca As String = "NumPgr_pca"
		Public Const NumRlc_pca As String = "NumRlc_pca"
		Public Const NumPpa_pca As String = "NumPpa_pca"
		Public Const Num_pca As String = "Num_pca"
		Public Const UsrCad_pca As String = "UsrCad_pca"
		Public Const Comentario_pca As String = "Comentario_pca"
		Public Const DataCad_pca As String = "DataCad_pca"

	End Class	

	''' <summary>
	''' Wraps the entity so that each column property yields an equality WhereParameter registered
	''' on the entity's Query, and caches it.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)>
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Created on first use and kept for the life of the clause.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If
	
				Return _tearOff
			End Get
		End Property

		<System.Runtime.InteropServices.ComVisible(false)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property NumProsp_ppa() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProsp_ppa, Parameters.NumProsp_ppa, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumGrlc_pca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumGrlc_pca, Parameters.NumGrlc_pca, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPgr_pca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPgr_pca, Parameters.NumPgr_pca, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumRlc_pca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumRlc_pca, Parameters.NumRlc_pca, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPpa_pca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPpa_pca, Parameters.NumPpa_pca, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_pca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_pca, Parameters.Num_pca, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_pca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_pca, Parameters.UsrCad_pca, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Comentario_pca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Comentario_pca, Parameters.Comentario_pca, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_pca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_pca, Parameters.DataCad_pca, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Nested classes can reach the private _entity of the clause, which is how these
			''' properties get at the Query.
			''' </summary>
			Private _clause as WhereClause
		End Class		
	
		''' <summary>
		''' The first read registers the parameter through TearOff. Later reads return the same
		''' object without registering again, until WhereClauseReset sets the cache back to Nothing.
		''' </summary>
		Public ReadOnly Property NumProsp_ppa() As WhereParameter 
			Get
				If _NumProsp_ppa_W Is Nothing Then
					_NumProsp_ppa_W = TearOff.NumProsp_ppa
				End If
				Return _NumProsp_ppa_W
			End Get
		End Property

		Public ReadOnly Property NumGrlc_pca() As WhereParameter 
			Get
				If _NumGrlc_pca_W Is Nothing Then
					_NumGrlc_pca_W = TearOff.NumGrlc_pca
				End If
				Return _NumGrlc_pca_W
			End Get
		End Property

		Public ReadOnly Property NumPgr_pca() As WhereParameter 
			Get
				If _NumPgr_pca_W Is Nothing Then
					_NumPgr_pca_W = TearOff.NumPgr_pca
				End If
				Return _NumPgr_pca_W
			End Get
		End Property

		Public ReadOnly Property NumRlc_pca() As WhereParameter 
			Get
				If _NumRlc_pca_W Is Nothing Then
					_NumRlc_pca_W = TearOff.NumRlc_pca
				End If
				Return _NumRlc_pca_W
			End Get
		End Property

		Public ReadOnly Property NumPpa_pca() As WhereParameter 
			Get
				If _NumPpa_pca_W Is Nothing Then
					_NumPpa_pca_W = TearOff.NumPpa_pca
				End If
				Return _NumPpa_pca_W
			End Get
		End Property

		Public ReadOnly Property Num_pca() As WhereParameter 
			Get
				If _Num_pca_W Is Nothing Then
					_Num_pca_W = TearOff.Num_pca
				End If
				Return _Num_pca_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_pca() As WhereParameter 
			Get
				If _UsrCad_pca_W Is Nothing Then
					_UsrCad_pca_W = TearOff.UsrCad_pca
				End If
				Return _UsrCad_pca_W
			End Get
		End Property

		Public ReadOnly Property Comentario_pca() As WhereParameter 
			Get
				If _Comentario_pca_W Is Nothing Then
					_Comentario_pca_W = TearOff.Comentario_pca
				End If
				Return _Comentario_pca_W
			End Get
		End Property

		Public ReadOnly Property DataCad_pca() As WhereParameter 
			Get
				If _DataCad_pca_W Is Nothing Then
					_DataCad_pca_W = TearOff.DataCad_pca
				End If
				Return _DataCad_pca_W
			End Get
		End Property

		''' <summary>
		''' One cache slot per column. Nothing means the column's parameter has not been registered
		''' since the last reset.
		''' </summary>
		Private _NumProsp_ppa_W As WhereParameter = Nothing
		Private _NumGrlc_pca_W As WhereParameter = Nothing
		Private _NumPgr_pca_W As WhereParameter = Nothing
		Private _NumRlc_pca_W As WhereParameter = Nothing
		Private _NumPpa_pca_W As WhereParameter = Nothing
		Private _Num_pca_W As WhereParameter = Nothing
		Private _UsrCad_pca_W As WhereParameter = Nothing
		Private _Comentario_pca_W As WhereParameter = Nothing
		Private _DataCad_pca_W As WhereParameter = Nothing

		''' <summary>
		''' Clears every cached parameter and then flushes the Query's where parameters, so the
		''' cache and the Query stay in step and the next read registers anew.
		''' </summary>
		Public Sub WhereClauseReset()

		_NumProsp_ppa_W = Nothing
		_NumGrlc_pca_W = Nothing
		_NumPgr_pca_W = Nothing
		_NumRlc_pca_W = Nothing
		_NumPpa_pca_W = Nothing
		_Num_pca_W = Nothing
		_UsrCad_pca_W = Nothing
		_Comentario_pca_W = Nothing
		_DataCad_pca_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The entity whose Query receives the parameters. It is set once in the constructor.
		''' </summary>
		Private _entity As BusinessEntity
	End Class	

	''' <summary>
	''' Mirrors WhereClause for aggregates. The parameters are added with AddAggregateParameter,
	''' with no table name and no operand.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)>
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub	
		
		Private _tearOff As TearOffAggregateParameter
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		Public ReadOnly Property NumProsp_ppa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProsp_ppa, Parameters.NumProsp_ppa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumGrlc_pca() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumGrlc_pca, Parameters.NumGrlc_pca)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumPgr_pca() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPgr_pca, Parameters.NumPgr_pca)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumRlc_pca() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumRlc_pca, Parameters.NumRlc_pca)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumPpa_pca() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPpa_pca, Parameters.NumPpa_pca)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Num_pca() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_pca, Parameters.Num_pca)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_pca() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_pca, Parameters.UsrCad_pca)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Comentario_pca() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Comentario_pca, Parameters.Comentario_pca)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_pca() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_pca, Parameters.DataCad_pca)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			''' <summary>
			''' The clause whose entity Query receives each new aggregate parameter.
			''' </summary>
			Private _clause as AggregateClause
		End Class		
	
	
		''' <summary>
		''' The parameter is registered on first read and the same object is returned afterwards,
		''' until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property NumProsp_ppa() As AggregateParameter 
			Get
				If _NumProsp_ppa_W Is Nothing Then
					_NumProsp_ppa_W = TearOff.NumProsp_ppa
				End If
				Return _NumProsp_ppa_W
			End Get
		End Property

		Public ReadOnly Property NumGrlc_pca() As AggregateParameter 
			Get
				If _NumGrlc_pca_W Is Nothing Then
					_NumGrlc_pca_W = TearOff.NumGrlc_pca
				End If
				Return _NumGrlc_pca_W
			End Get
		End Property

		Public ReadOnly Property NumPgr_pca() As AggregateParameter 
			Get
				If _NumPgr_pca_W Is Nothing Then
					_NumPgr_pca_W = TearOff.NumPgr_pca
				End If
				Return _NumPgr_pca_W
			End Get
		End Property

		Public ReadOnly Property NumRlc_pca() As AggregateParameter 
			Get
				If _NumRlc_pca_W Is Nothing Then
					_NumRlc_pca_W = TearOff.NumRlc_pca
				End If
				Return _NumRlc_pca_W
			End Get
		End Property

		Public ReadOnly Property NumPpa_pca() As AggregateParameter 
			Get
				If _NumPpa_pca_W Is Nothing Then
					_NumPpa_pca_W = TearOff.NumPpa_pca
				End If
				Return _NumPpa_pca_W
			End Get
		End Property

		Public ReadOnly Property Num_pca() As AggregateParameter 
			Get
				If _Num_pca_W Is Nothing Then
					_Num_pca_W = TearOff.Num_pca
				End If
				Return _Num_pca_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_pca() As AggregateParameter 
			Get
				If _UsrCad_pca_W Is Nothing Then
					_UsrCad_pca_W = TearOff.UsrCad_pca
				End If
				Return _UsrCad_pca_W
			End Get
		End Property

		Public ReadOnly Property Comentario_pca() As AggregateParameter 
			Get
				If _Comentario_pca_W Is Nothing Then
					_Comentario_pca_W = TearOff.Comentario_pca
				End If
				Return _Comentario_pca_W
			End Get
		End Property

		Public ReadOnly Property DataCad_pca() As AggregateParameter 
			Get
				If _DataCad_pca_W Is Nothing Then
					_DataCad_pca_W = TearOff.DataCad_pca
				End If
				Return _DataCad_pca_W
			End Get
		End Property

		''' <summary>
		''' Per-column cache for the aggregate parameters. Nothing means the column has not been
		''' registered since the last reset.
		''' </summary>
		Private _NumProsp_ppa_W As AggregateParameter = Nothing
		Private _NumGrlc_pca_W As AggregateParameter = Nothing
		Private _NumPgr_pca_W As AggregateParameter = Nothing
		Private _NumRlc_pca_W As AggregateParameter = Nothing
		Private _NumPpa_pca_W As AggregateParameter = Nothing
		Private _Num_pca_W As AggregateParameter = Nothing
		Private _UsrCad_pca_W As AggregateParameter = Nothing
		Private _Comentario_pca_W As AggregateParameter = Nothing
		Private _DataCad_pca_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cache and flushes the Query's aggregate parameters together, so that a later
		''' read registers a fresh parameter instead of returning a flushed one.
		''' </summary>
		Public Sub AggregateClauseReset()

		_NumProsp_ppa_W = Nothing
		_NumGrlc_pca_W = Nothing
		_NumPgr_pca_W = Nothing
		_NumRlc_pca_W = Nothing
		_NumPpa_pca_W = Nothing
		_Num_pca_W = Nothing
		_UsrCad_pca_W = Nothing
		_Comentario_pca_W = Nothing
		_DataCad_pca_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' The entity whose Query holds the aggregate parameters. It is set in the constructor.
		''' </summary>
		Private _entity as BusinessEntity
	End Class	


End Class
