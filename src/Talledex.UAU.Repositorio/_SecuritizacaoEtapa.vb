' Maps the SecuritizacaoEtapa table onto a recordset-backed entity: typed and string-form
' properties read and write the current row's columns through the base GetField and Get/Set
' helpers, and the Info-object methods copy a whole row between this entity and a
' SecuritizacaoEtapaInfo after ValidaDados checks the required columns. The insert and update
' commands are built from the thirteen parameters that CreateParameters appends, so the append
' order there fixes the column order of the generated SQL. Where and Aggregate hand out per-column
' parameters that register on the base Query the first time each is read, and their Reset methods
' clear both the cached objects and the Query's lists. Item, GetInfoData, AddNew and Delete all
' depend on the recordset cursor exposed by DefaultView, so the row they act on is wherever that
' cursor sits.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' Abstract base for the entity; loading, field access, primary-key search and the final insert,
''' alter and delete all go through SqlClientEntity members such as LoadFromSql, GetField and
''' FindByPrimaryKey.
''' </summary>
Public MustInherit Class _SecuritizacaoEtapa
	Inherits SqlClientEntity

	''' <summary>
	''' One Field slot per column; every accessor passes the matching slot together with the column
	''' name to GetField on each read or write.
	''' </summary>
	Private fields As New MyFields()
	''' <summary>
	''' Created on the first read of Where and kept for the life of the entity, so conditions added
	''' through it stay registered until WhereClauseReset.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Created on the first read of Aggregate and kept until the entity goes away;
	''' AggregateClauseReset clears what it registered.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing

	Public Sub New()
		' QuerySource is the table name reused by LoadAll, the INSERT and DELETE text and every
		' where parameter the tear-off registers on the Query.
		Me.QuerySource = "SecuritizacaoEtapa"
	End Sub

	''' <summary>
	''' Starts a blank row through the base class; the Info overload below reuses an existing row
	''' instead when its key is already loaded.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
		
		' No parameters are bound to this query, so Nothing is passed as the list.
		Dim listaParametros As ListDictionary = Nothing
		
		' Reads every column of every row as plain text SQL; the Boolean result is whatever
		' LoadFromSql reports, and the cursor position afterwards is left to the base class.
		Return Me.LoadFromSql("SELECT * FROM " + Me.QuerySource, listaParametros, CommandTypeEnum.adCmdText)
		
	End Function

   ''' <summary>
   ''' Creates the COM-visible names object on the first call and returns that same instance on
   ''' every later call.
   ''' </summary>
   Public Function ColumnNamesCOM() As SecuritizacaoEtapaColumnNames
      If ( m_ColumnNames Is Nothing ) Then
         m_ColumnNames = New SecuritizacaoEtapaColumnNames()
      End If
      Return m_ColumnNames
   End Function
   Private m_ColumnNames As SecuritizacaoEtapaColumnNames 
   
	''' <summary>
	''' Typed accessors like this one act on the current row only, so callers must position the
	''' cursor first, for example with Item or FindByPrimaryKey.
	''' </summary>
	Public Overridable Property NumBloco_SecEt As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumBloco_SecEt, "NumBloco_SecEt"))
		End Get
		Set(ByVal Value As Integer)
			' The setter writes into the current row through the same Field slot the getter reads,
			' so a read right after a write on the same row returns the new value.
			MyBase.SetInteger(MyBase.GetField(fields.NumBloco_SecEt, "NumBloco_SecEt"), Value)
		End Set
	End Property

	Public Overridable Property NumCat_SecEt As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumCat_SecEt, "NumCat_SecEt"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumCat_SecEt, "NumCat_SecEt"), Value)
		End Set
	End Property

	Public Overridable Property NumCatTAC_SecEt As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumCatTAC_SecEt, "NumCatTAC_SecEt"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumCatTAC_SecEt, "NumCatTAC_SecEt"), Value)
		End Set
	End Property

	''' <summary>
	''' Double columns use GetDouble and SetDouble; the value is passed through without rounding at
	''' this level.
	''' </summary>
	Public Overridable Property TxBanco_SecEt As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.TxBanco_SecEt, "TxBanco_SecEt"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.TxBanco_SecEt, "TxBanco_SecEt"), Value)
		End Set
	End Property

	Public Overridable Property PorcTAC_SecEt As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PorcTAC_SecEt, "PorcTAC_SecEt"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.PorcTAC_SecEt, "PorcTAC_SecEt"), Value)
		End Set
	End Property

	Public Overridable Property ValorTAC_SecEt As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorTAC_SecEt, "ValorTAC_SecEt"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorTAC_SecEt, "ValorTAC_SecEt"), Value)
		End Set
	End Property

	''' <summary>
	''' Date columns go through GetDateTime and SetDateTime with the same slot-and-name pair as the
	''' other accessors.
	''' </summary>
	Public Overridable Property DataDesconto_SecEt As System.DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataDesconto_SecEt, "DataDesconto_SecEt"))
		End Get
		Set(ByVal Value As System.DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataDesconto_SecEt, "DataDesconto_SecEt"), Value)
		End Set
	End Property

	Public Overridable Property VPLCarteira_SecEt As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.VPLCarteira_SecEt, "VPLCarteira_SecEt"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.VPLCarteira_SecEt, "VPLCarteira_SecEt"), Value)
		End Set
	End Property

	Public Overridable Property PorcRecebivel_SecEt As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PorcRecebivel_SecEt, "PorcRecebivel_SecEt"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.PorcRecebivel_SecEt, "PorcRecebivel_SecEt"), Value)
		End Set
	End Property

	''' <summary>
	''' String columns read and write through GetString and SetString; empty-string handling lives
	''' only in the s_ form below.
	''' </summary>
	Public Overridable Property UsrCad_SecEt As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_SecEt, "UsrCad_SecEt"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrCad_SecEt, "UsrCad_SecEt"), Value)
		End Set
	End Property

	Public Overridable Property DataCad_SecEt As System.DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_SecEt, "DataCad_SecEt"))
		End Get
		Set(ByVal Value As System.DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_SecEt, "DataCad_SecEt"), Value)
		End Set
	End Property

	Public Overridable Property UsrAlt_SecEt As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_SecEt, "UsrAlt_SecEt"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrAlt_SecEt, "UsrAlt_SecEt"), Value)
		End Set
	End Property

	Public Overridable Property DataAlt_SecET As System.DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_SecET, "DataAlt_SecET"))
		End Get
		Set(ByVal Value As System.DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_SecET, "DataAlt_SecET"), Value)
		End Set
	End Property


	''' <summary>
	''' The s_ properties map an empty string to a database null in both directions: reading a null
	''' column gives String.Empty, and assigning String.Empty, or Nothing since VB string equality
	''' treats Nothing as empty, calls SetColumnNull instead of writing a value.
	''' </summary>
	Public Overridable Property s_NumBloco_SecEt As String
		Get
			If Me.IsColumnNull("NumBloco_SecEt") Then
				Return String.Empty
			Else
				' The null check runs first, so GetIntegerAsString is only reached for a column
				' that holds a value.
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumBloco_SecEt, "NumBloco_SecEt"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("NumBloco_SecEt")
			Else
				' Any non-empty text is converted by SetIntegerAsString and then stored through
				' the typed setter, so text that does not convert fails inside that base call.
				Me.NumBloco_SecEt = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumCat_SecEt As String
		Get
			If Me.IsColumnNull("NumCat_SecEt") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCat_SecEt, "NumCat_SecEt"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("NumCat_SecEt")
			Else
				Me.NumCat_SecEt = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumCatTAC_SecEt As String
		Get
			If Me.IsColumnNull("NumCatTAC_SecEt") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCatTAC_SecEt, "NumCatTAC_SecEt"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("NumCatTAC_SecEt")
			Else
				Me.NumCatTAC_SecEt = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Double columns follow the same empty-means-null rule, with the text parsed by
	''' SetDoubleAsString and formatted back by GetDoubleAsString.
	''' </summary>
	Public Overridable Property s_TxBanco_SecEt As String
		Get
			If Me.IsColumnNull("TxBanco_SecEt") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.TxBanco_SecEt, "TxBanco_SecEt"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("TxBanco_SecEt")
			Else
				Me.TxBanco_SecEt = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_PorcTAC_SecEt As String
		Get
			If Me.IsColumnNull("PorcTAC_SecEt") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcTAC_SecEt, "PorcTAC_SecEt"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("PorcTAC_SecEt")
			Else
				Me.PorcTAC_SecEt = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValorTAC_SecEt As String
		Get
			If Me.IsColumnNull("ValorTAC_SecEt") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorTAC_SecEt, "ValorTAC_SecEt"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("ValorTAC_SecEt")
			Else
				Me.ValorTAC_SecEt = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Date columns use the same rule; a non-empty string is turned into a DateTime by
	''' SetDateTimeAsString before the typed setter stores it.
	''' </summary>
	Public Overridable Property s_DataDesconto_SecEt As String
		Get
			If Me.IsColumnNull("DataDesconto_SecEt") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataDesconto_SecEt, "DataDesconto_SecEt"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("DataDesconto_SecEt")
			Else
				Me.DataDesconto_SecEt = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_VPLCarteira_SecEt As String
		Get
			If Me.IsColumnNull("VPLCarteira_SecEt") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.VPLCarteira_SecEt, "VPLCarteira_SecEt"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("VPLCarteira_SecEt")
			Else
				Me.VPLCarteira_SecEt = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_PorcRecebivel_SecEt As String
		Get
			If Me.IsColumnNull("PorcRecebivel_SecEt") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcRecebivel_SecEt, "PorcRecebivel_SecEt"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("PorcRecebivel_SecEt")
			Else
				Me.PorcRecebivel_SecEt = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' For string columns the rule means an empty string can never be stored through this property;
	''' it becomes a null instead.
	''' </summary>
	Public Overridable Property s_UsrCad_SecEt As String
		Get
			If Me.IsColumnNull("UsrCad_SecEt") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_SecEt, "UsrCad_SecEt"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("UsrCad_SecEt")
			Else
				Me.UsrCad_SecEt = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataCad_SecEt As String
		Get
			If Me.IsColumnNull("DataCad_SecEt") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_SecEt, "DataCad_SecEt"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("DataCad_SecEt")
			Else
				Me.DataCad_SecEt = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrAlt_SecEt As String
		Get
			If Me.IsColumnNull("UsrAlt_SecEt") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_SecEt, "UsrAlt_SecEt"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("UsrAlt_SecEt")
			Else
				Me.UsrAlt_SecEt = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataAlt_SecET As String
		Get
			If Me.IsColumnNull("DataAlt_SecET") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_SecET, "DataAlt_SecET"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("DataAlt_SecET")
			Else
				Me.DataAlt_SecET = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' Lazily built and cached; the WhereClause receives this entity so its parameters land on this
	''' entity's Query under this entity's QuerySource.
	''' </summary>
	Public ReadOnly Property Where As WhereClause
		Get
			If ( _whereClause Is Nothing ) Then
				_whereClause = New WhereClause(Me)
			End If
					Return _whereClause
		End Get
	End Property
	
	''' <summary>
	''' Lazily built and cached in the same way as Where, giving aggregate parameters access to this
	''' entity's Query.
	''' </summary>
	Public ReadOnly Property Aggregate As AggregateClause
		Get
			If ( _aggregateClause Is Nothing ) Then
				_aggregateClause = New AggregateClause(Me)
			End If
					Return _aggregateClause
		End Get
	End Property
	
	''' <summary>
	''' Builds a positional INSERT whose column list and placeholder list both come from the
	''' parameters CreateParameters appends, so the nth bracketed column always lines up with the
	''' nth question mark and the nth parameter.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
	
		Dim cmd As Command = New Command()
		Dim names As New System.Text.StringBuilder
		Dim values As New System.Text.StringBuilder

		' Text command type, because the SQL is assembled here rather than named as a stored
		' procedure.
		cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
		For Each p As Parameter In cmd.Parameters
			names.Append("[")
        		' Parameter names carry a leading @; removing it yields the column name, so
        		' @TxBanco_SecEt becomes [TxBanco_SecEt].
        		names.Append(p.Name.Replace("@",""))
			names.Append("],")
  			' One question mark per parameter, each followed by a comma that is trimmed after the
  			' loop.
  			values.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma from each list; with the thirteen
		' appended parameters this gives thirteen bracketed names and thirteen question marks. The
		' trim relies on at least one parameter being present.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, names.ToString(0, names.Length - 1), values.ToString(0, values.Length - 1))
		Return cmd

	End Function	
	
	
	''' <summary>
	''' Uses the same thirteen parameters as the insert and leaves the SQL text to the base
	''' GetSQLUpdate, which receives that parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
	
		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		CreateParameters(cmd)
		
		' The update text is produced only after the parameters exist, since GetSQLUpdate builds
		' it from cmd.Parameters.
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)
		Return cmd
	
	End Function
	
	''' <summary>
	''' The command text starts with whatever declaration text CriaDeclaracaoParametros returns for
	''' this command, then the DELETE is appended with the filter produced by the base
	''' GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() as Command		
		Dim sbParametros As New System.Text.StringBuilder()
		
		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		
		' The table name is bracketed as in the INSERT; the WHERE part is not built here, so the
		' key columns it uses come from the base class.
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
		
		Return cmd
	End Function	
	
	
	''' <summary>
	''' Append order here defines the column order of the INSERT and of the parameters handed to
	''' GetSQLUpdate; each Parameters property calls CriaADODBAParameter anew on every read, so each
	''' command gets its own parameter objects.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd as Command)
		
			cmd.Parameters.Append(_SecuritizacaoEtapa.Parameters.NumBloco_SecEt)
			cmd.Parameters.Append(_SecuritizacaoEtapa.Parameters.NumCat_SecEt)
			cmd.Parameters.Append(_SecuritizacaoEtapa.Parameters.NumCatTAC_SecEt)
			cmd.Parameters.Append(_SecuritizacaoEtapa.Parameters.TxBanco_SecEt)
			cmd.Parameters.Append(_SecuritizacaoEtapa.Parameters.PorcTAC_SecEt)
			cmd.Parameters.Append(_SecuritizacaoEtapa.Parameters.ValorTAC_SecEt)
			cmd.Parameters.Append(_SecuritizacaoEtapa.Parameters.DataDesconto_SecEt)
			cmd.Parameters.Append(_SecuritizacaoEtapa.Parameters.VPLCarteira_SecEt)
			cmd.Parameters.Append(_SecuritizacaoEtapa.Parameters.PorcRecebivel_SecEt)
			cmd.Parameters.Append(_SecuritizacaoEtapa.Parameters.UsrCad_SecEt)
			cmd.Parameters.Append(_SecuritizacaoEtapa.Parameters.DataCad_SecEt)
			cmd.Parameters.Append(_SecuritizacaoEtapa.Parameters.UsrAlt_SecEt)
			cmd.Parameters.Append(_SecuritizacaoEtapa.Parameters.DataAlt_SecET)		
	End Sub
	
		
	''' <summary>
	''' Zero-based cursor positioning that always walks forward from the first row. For example,
	''' Index 2 on five rows rewinds and calls MoveNext twice, landing on the third row. Zero or a
	''' negative index only rewinds. An index of RowCount or more moves RowCount - 1 times. Each
	''' call starts over from the first row, so its cost grows with the index.
	''' </summary>
	Public Sub Item(Index as Integer)
		' With an empty recordset an index of 0 lands here too: Rewind runs and the loop bound of
		' -2 makes no MoveNext call.
		If Index >= RowCount Then 
			Rewind
			For _i As Integer = 0 To RowCount -2
				MoveNext
			Next
		ElseIf Index <= 0 Then  		
			Rewind
		Else
			Rewind
			For _i As Integer = 0 To Index-1
				MoveNext
			Next
		End If
	End Sub

	''' <summary>
	''' Single validation entry point used by AddNew, Insert and Alter; the Catch only rethrows, so
	''' the original exception reaches the caller unchanged.
	''' </summary>
	Private Sub ValidaDados(byval objSecuritizacaoEtapaInfo as SecuritizacaoEtapaInfo)
		Try
			ValidaDadosNotNull(objSecuritizacaoEtapaInfo)
		Catch
			Throw
		End Try
	End Sub
	
	Private sub ValidaDadosNotNull(byval objSecuritizacaoEtapaInfo as SecuritizacaoEtapaInfo)
		' Collects the names of missing required columns, each followed by a comma, so one
		' exception reports every missing column at once.
		Dim campos as String = ""
		Try
	
			' A date equal to the value CDate produces from this midnight literal counts as not
			' filled in.
			If objSecuritizacaoEtapaInfo.DataDesconto_SecEt = CDate("#12:00:00 AM#") Then
				campos &= "DataDesconto_SecEt,"
			End If		
			' Only Nothing fails this check; an empty string passes.
			If objSecuritizacaoEtapaInfo.UsrCad_SecEt Is Nothing Then
				campos &= "UsrCad_SecEt,"
			End If		
			If objSecuritizacaoEtapaInfo.DataCad_SecEt = CDate("#12:00:00 AM#") Then
				campos &= "DataCad_SecEt,"
			End If		
	
			' Example: with both dates unset but UsrCad_SecEt given, campos is
			' DataDesconto_SecEt,DataCad_SecEt, with a trailing comma, and that text is the second
			' argument of ExceptionValoresInvalidos, whose first argument is empty.
			if (campos <> "") then
				Throw New ExceptionValoresInvalidos("", campos)
			end if
				
		Catch
			Throw 
		End Try
	End Sub

	''' <summary>
	''' Validates, then picks the row to fill: when rows are loaded it searches by the Info object's
	''' primary key and overwrites a match in place; otherwise, or when nothing is loaded, it adds a
	''' new row and fills that one.
	''' </summary>
	Public Overloads Sub AddNew(byval objSecuritizacaoEtapaInfo As SecuritizacaoEtapaInfo)
		Try
			ValidaDados(objSecuritizacaoEtapaInfo)
			
			If RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objSecuritizacaoEtapaInfo)
				' EOF after FindByPrimaryKey means no loaded row has that key, so a new row is
				' added; a match leaves the cursor on the existing row, which the assignments
				' below then overwrite.
				If CType(Me.DefaultView, RecordsetClass).EOF Then
					MyBase.AddNew()
				End If
			else
				' With no rows loaded there is nothing to search, so a new row is always added.
				MyBase.AddNew()
			End If	
				' The key and non-nullable columns are copied as they are, whatever value the Info
				' object holds.
				Me.NumBloco_SecEt = objSecuritizacaoEtapaInfo.NumBloco_SecEt
				Me.NumCat_SecEt = objSecuritizacaoEtapaInfo.NumCat_SecEt
				' Nullable columns are checked on the Info object first, so a null there stays
				' null here instead of being written as the typed default; the column name comes
				' from the Info object's own ColumnNames.
				if objSecuritizacaoEtapaInfo.IsColumnNull(objSecuritizacaoEtapaInfo.ColumnNames().NumCatTAC_SecEt) then
					MyBase.SetColumnNull(objSecuritizacaoEtapaInfo.ColumnNames().NumCatTAC_SecEt)
				else
				Me.NumCatTAC_SecEt = objSecuritizacaoEtapaInfo.NumCatTAC_SecEt
				end if
				
				' These double columns are copied without a null check, so whatever the Info
				' object returns for them is stored.
				Me.TxBanco_SecEt = objSecuritizacaoEtapaInfo.TxBanco_SecEt
				Me.PorcTAC_SecEt = objSecuritizacaoEtapaInfo.PorcTAC_SecEt
				Me.ValorTAC_SecEt = objSecuritizacaoEtapaInfo.ValorTAC_SecEt
				Me.DataDesconto_SecEt = objSecuritizacaoEtapaInfo.DataDesconto_SecEt
				Me.VPLCarteira_SecEt = objSecuritizacaoEtapaInfo.VPLCarteira_SecEt
				Me.PorcRecebivel_SecEt = objSecuritizacaoEtapaInfo.PorcRecebivel_SecEt
				Me.UsrCad_SecEt = objSecuritizacaoEtapaInfo.UsrCad_SecEt
				Me.DataCad_SecEt = objSecuritizacaoEtapaInfo.DataCad_SecEt
				' Same null-preserving copy as for NumCatTAC_SecEt, applied to the alteration
				' user.
				if objSecuritizacaoEtapaInfo.IsColumnNull(objSecuritizacaoEtapaInfo.ColumnNames().UsrAlt_SecEt) then
					MyBase.SetColumnNull(objSecuritizacaoEtapaInfo.ColumnNames().UsrAlt_SecEt)
				else
				Me.UsrAlt_SecEt = objSecuritizacaoEtapaInfo.UsrAlt_SecEt
				end if
				
				' Same null-preserving copy, applied to the alteration date.
				if objSecuritizacaoEtapaInfo.IsColumnNull(objSecuritizacaoEtapaInfo.ColumnNames().DataAlt_SecET) then
					MyBase.SetColumnNull(objSecuritizacaoEtapaInfo.ColumnNames().DataAlt_SecET)
				else
				Me.DataAlt_SecET = objSecuritizacaoEtapaInfo.DataAlt_SecET
				end if
				
		Catch
			Throw
		End Try
	End Sub
		
	''' <summary>
	''' Validation runs before the base Insert, so an Info object missing a required column raises
	''' ExceptionValoresInvalidos and the base call is never made.
	''' </summary>
	Public Sub Insert(byval objSecuritizacaoEtapaInfo As SecuritizacaoEtapaInfo)
		Try
			ValidaDados(objSecuritizacaoEtapaInfo)
			MyBase.Insert(objSecuritizacaoEtapaInfo)
		Catch
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Validation runs before the base Alter, with the same required columns as Insert.
	''' </summary>
	Public Sub Alter(byval objSecuritizacaoEtapaInfo As SecuritizacaoEtapaInfo)
		Try
			ValidaDados(objSecuritizacaoEtapaInfo)
			MyBase.Alter(objSecuritizacaoEtapaInfo)
		Catch
			Throw
		End Try
	End Sub

	''' <summary>
	''' Delegates with a SecuritizacaoEtapaInfo read from the current row by GetInfoData.
	''' </summary>
	Public Sub Delete()
		Try
			' Without a current row GetInfoData returns an unfilled object, and that object is
			' passed on as it is.
			Dim objSecuritizacaoEtapaInfo As SecuritizacaoEtapaInfo = GetInfoData()
			Delete(objSecuritizacaoEtapaInfo)
		Catch
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Deletes through the base first, then mirrors the removal in the loaded recordset so the
	''' in-memory rows match.
	''' </summary>
	Public Sub Delete(byval objSecuritizacaoEtapaInfo As SecuritizacaoEtapaInfo)
		Dim obj As new SecuritizacaoEtapa()

		Try
			MyBase.Delete(objSecuritizacaoEtapaInfo)
			' With no rows loaded there is nothing to mirror, so only the base delete happens.
			If RowCount <> 0 Then
				' Position and filter are saved before FindByPrimaryKey because the search moves
				' the cursor; RestaurarPosicaoFiltro puts them back whether or not a row was
				' found.
				MyBase.ArmazenarPosicaoEFiltro()
				Dim objLocal As SecuritizacaoEtapaInfo = objSecuritizacaoEtapaInfo
				MyBase.FindByPrimaryKey(objLocal)
				' EOF here means the key is not among the loaded rows, so nothing local is
				' removed.
				If Not CType(Me.DefaultView, RecordsetClass).EOF Then
					' Only the current row is deleted and only its change is accepted, so other
					' pending edits in the recordset are left as they are.
					CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
					AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch
			Throw
		End Try
	End Sub
	
	
	''' <summary>
	''' Reverse of the Info overload of AddNew: the current row's columns are copied into a new Info
	''' object.
	''' </summary>
	Public Function GetInfoData() As SecuritizacaoEtapaInfo
		Dim obj As New SecuritizacaoEtapaInfo()
		
		' The block is skipped when the view is at BOF or EOF, which means it has no current row.
		' In that case an unfilled SecuritizacaoEtapaInfo is returned.
		If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
			obj.NumBloco_SecEt = Me.NumBloco_SecEt
			obj.NumCat_SecEt = Me.NumCat_SecEt
			' For each of the three nullable columns a null is left unassigned on the Info object
			' instead of being read through the typed getter.
			If Not Me.IsColumnNull("NumCatTAC_SecEt") Then
				obj.NumCatTAC_SecEt = Me.NumCatTAC_SecEt
			End If
			obj.TxBanco_SecEt = Me.TxBanco_SecEt
			obj.PorcTAC_SecEt = Me.PorcTAC_SecEt
			obj.ValorTAC_SecEt = Me.ValorTAC_SecEt
			obj.DataDesconto_SecEt = Me.DataDesconto_SecEt
			obj.VPLCarteira_SecEt = Me.VPLCarteira_SecEt
			obj.PorcRecebivel_SecEt = Me.PorcRecebivel_SecEt
			obj.UsrCad_SecEt = Me.UsrCad_SecEt
			obj.DataCad_SecEt = Me.DataCad_SecEt
			If Not Me.IsColumnNull("UsrAlt_SecEt") Then
				obj.UsrAlt_SecEt = Me.UsrAlt_SecEt
			End If
			If Not Me.IsColumnNull("DataAlt_SecET") Then
				obj.DataAlt_SecET = Me.DataAlt_SecET
			End If
			
		End If
		' The object is returned in both cases, so callers cannot tell an empty result from an
		' unfilled one by a Nothing check.
		Return obj
	End Function
	
	
	
#Region "Parameters"
	''' <summary>
	''' Each property builds its parameter on every read by calling CriaADODBAParameter; the name
	''' carries the @ that GetInsertCommand strips to get the column name. Integer, date and varchar
	''' columns pass a SqlDbType, while double columns pass a DataTypeEnum with extra numeric
	''' arguments.
	''' </summary>
	<ComVisibleAttribute(False)> _
	Public class Parameters 
		

		''' <summary>
		''' Read by CreateParameters, by the where tear-off and by the aggregate tear-off, each
		''' getting its own instance.
		''' </summary>
		Public Shared ReadOnly Property NumBloco_SecEt As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumBloco_SecEt", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumCat_SecEt As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCat_SecEt", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumCatTAC_SecEt As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCatTAC_SecEt", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TxBanco_SecEt As UAUADODB.Parameter
			Get
				' Double columns use the DataTypeEnum overload, with the numeric arguments passed
				' as they stand.
				Return UAUADODBUtil.CriaADODBAParameter("@TxBanco_SecEt", DataTypeEnum.adDouble, 8, 5)
			End Get
		End Property

		Public Shared ReadOnly Property PorcTAC_SecEt As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PorcTAC_SecEt", DataTypeEnum.adDouble, 8, 5)
			End Get
		End Property

		Public Shared ReadOnly Property ValorTAC_SecEt As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValorTAC_SecEt", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property DataDesconto_SecEt As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataDesconto_SecEt", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property VPLCarteira_SecEt As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@VPLCarteira_SecEt", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property PorcRecebivel_SecEt As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PorcRecebivel_SecEt", DataTypeEnum.adDouble, 8, 5)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_SecEt As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_SecEt", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_SecEt As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_SecEt", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrAlt_SecEt As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_SecEt", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataAlt_SecET As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_SecET", SqlDbType.DateTime, 0)
			End Get
		End Property

	End Class
#End Region	

	''' <summary>
	''' COM-visible counterpart of ColumnNames: the same strings exposed as instance properties,
	''' reached through ColumnNamesCOM.
	''' </summary>
	<ComClass()> _
	Public Class SecuritizacaoEtapaColumnNames

		Public ReadOnly Property NumBloco_SecEt As String
			Get
				' Each value matches the text the accessors pass to GetField and IsColumnNull for
				' the same column.
				Return "NumBloco_SecEt"
			End Get
		End Property

		Public ReadOnly Property NumCat_SecEt As String
			Get
				Return "NumCat_SecEt"
			End Get
		End Property

		Public ReadOnly Property NumCatTAC_SecEt As String
			Get
				Return "NumCatTAC_SecEt"
			End Get
		End Property

		Public ReadOnly Property TxBanco_SecEt As String
			Get
				Return "TxBanco_SecEt"
			End Get
		End Property

		Public ReadOnly Property PorcTAC_SecEt As String
			Get
				Return "PorcTAC_SecEt"
			End Get
		End Property

		Public ReadOnly Property ValorTAC_SecEt As String
			Get
				Return "ValorTAC_SecEt"
			End Get
		End Property

		Public ReadOnly Property DataDesconto_SecEt As String
			Get
				Return "DataDesconto_SecEt"
			End Get
		End Property

		Public ReadOnly Property VPLCarteira_SecEt As String
			Get
				Return "VPLCarteira_SecEt"
			End Get
		End Property

		Public ReadOnly Property PorcRecebivel_SecEt As String
			Get
				Return "PorcRecebivel_SecEt"
			End Get
		End Property

		Public ReadOnly Property UsrCad_SecEt As String
			Get
				Return "UsrCad_SecEt"
			End Get
		End Property

		Public ReadOnly Property DataCad_SecEt As String
			Get
				Return "DataCad_SecEt"
			End Get
		End Property

		Public ReadOnly Property UsrAlt_SecEt As String
			Get
				Return "UsrAlt_SecEt"
			End Get
		End Property

		Public ReadOnly Property DataAlt_SecET As String
			Get
				Return "DataAlt_SecET"
			End Get
		End Property

	End Class
	
	''' <summary>
	''' Compile-time constants used by the where and aggregate tear-offs; each value matches the
	''' column text used in the accessors, including the capital T in DataAlt_SecET.
	''' </summary>
	<ComVisibleAttribute(False)> _
	Public class ColumnNames

		Public const NumBloco_SecEt As String = "NumBloco_SecEt"
		Public const NumCat_SecEt As String = "NumCat_SecEt"
		Public const NumCatTAC_SecEt As String = "NumCatTAC_SecEt"
		Public const TxBanco_SecEt As String = "TxBanco_SecEt"
		Public const PorcTAC_SecEt As String = "PorcTAC_SecEt"
		Public const ValorTAC_SecEt As String = "ValorTAC_SecEt"
		Public const DataDesconto_SecEt As String = "DataDesconto_SecEt"
		Public const VPLCarteira_SecEt As String = "VPLCarteira_SecEt"
		Public const PorcRecebivel_SecEt As String = "PorcRecebivel_SecEt"
		Public const UsrCad_SecEt As String = "UsrCad_SecEt"
		Public const DataCad_SecEt As String = "DataCad_SecEt"
		Public const UsrAlt_SecEt As String = "UsrAlt_SecEt"
		Public const DataAlt_SecET As String = "DataAlt_SecET"

	End Class
	
#Region "MyFields"	
	''' <summary>
	''' Private holder for the Field slots; its properties start as Nothing and are only passed to
	''' GetField, never read directly in this class.
	''' </summary>
	Private class MyFields	
			
		Public Property NumBloco_SecEt As UAUADODB.Field
		Public Property NumCat_SecEt As UAUADODB.Field
		Public Property NumCatTAC_SecEt As UAUADODB.Field
		Public Property TxBanco_SecEt As UAUADODB.Field
		Public Property PorcTAC_SecEt As UAUADODB.Field
		Public Property ValorTAC_SecEt As UAUADODB.Field
		Public Property DataDesconto_SecEt As UAUADODB.Field
		Public Property VPLCarteira_SecEt As UAUADODB.Field
		Public Property PorcRecebivel_SecEt As UAUADODB.Field
		Public Property UsrCad_SecEt As UAUADODB.Field
		Public Property DataCad_SecEt As UAUADODB.Field
		Public Property UsrAlt_SecEt As UAUADODB.Field
		Public Property DataAlt_SecET As UAUADODB.Field
	End Class
#End Region	

#Region "WhereClause"
    ''' <summary>
    ''' Per-entity filter builder: each column property returns one cached equality parameter and
    ''' registers it on the entity's Query the first time it is read.
    ''' </summary>
    <ComVisibleAttribute(False)> _
	Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Created once per clause; reading its properties directly skips the cache and registers a
		''' new parameter on every read.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Example: reading Where.NumBloco_SecEt twice adds one where parameter and returns the
		''' same object both times; after WhereClauseReset the next read adds a fresh one.
		''' </summary>
		Public ReadOnly Property NumBloco_SecEt() As WhereParameter
			Get
				If _NumBloco_SecEt_W Is Nothing Then
					_NumBloco_SecEt_W = TearOff.NumBloco_SecEt
				End If
				Return _NumBloco_SecEt_W
			End Get
		End Property

		Public ReadOnly Property NumCat_SecEt() As WhereParameter
			Get
				If _NumCat_SecEt_W Is Nothing Then
					_NumCat_SecEt_W = TearOff.NumCat_SecEt
				End If
				Return _NumCat_SecEt_W
			End Get
		End Property

		Public ReadOnly Property NumCatTAC_SecEt() As WhereParameter
			Get
				If _NumCatTAC_SecEt_W Is Nothing Then
					_NumCatTAC_SecEt_W = TearOff.NumCatTAC_SecEt
				End If
				Return _NumCatTAC_SecEt_W
			End Get
		End Property

		Public ReadOnly Property TxBanco_SecEt() As WhereParameter
			Get
				If _TxBanco_SecEt_W Is Nothing Then
					_TxBanco_SecEt_W = TearOff.TxBanco_SecEt
				End If
				Return _TxBanco_SecEt_W
			End Get
		End Property

		Public ReadOnly Property PorcTAC_SecEt() As WhereParameter
			Get
				If _PorcTAC_SecEt_W Is Nothing Then
					_PorcTAC_SecEt_W = TearOff.PorcTAC_SecEt
				End If
				Return _PorcTAC_SecEt_W
			End Get
		End Property

		Public ReadOnly Property ValorTAC_SecEt() As WhereParameter
			Get
				If _ValorTAC_SecEt_W Is Nothing Then
					_ValorTAC_SecEt_W = TearOff.ValorTAC_SecEt
				End If
				Return _ValorTAC_SecEt_W
			End Get
		End Property

		Public ReadOnly Property DataDesconto_SecEt() As WhereParameter
			Get
				If _DataDesconto_SecEt_W Is Nothing Then
					_DataDesconto_SecEt_W = TearOff.DataDesconto_SecEt
				End If
				Return _DataDesconto_SecEt_W
			End Get
		End Property

		Public ReadOnly Property VPLCarteira_SecEt() As WhereParameter
			Get
				If _VPLCarteira_SecEt_W Is Nothing Then
					_VPLCarteira_SecEt_W = TearOff.VPLCarteira_SecEt
				End If
				Return _VPLCarteira_SecEt_W
			End Get
		End Property

		Public ReadOnly Property PorcRecebivel_SecEt() As WhereParameter
			Get
				If _PorcRecebivel_SecEt_W Is Nothing Then
					_PorcRecebivel_SecEt_W = TearOff.PorcRecebivel_SecEt
				End If
				Return _PorcRecebivel_SecEt_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_SecEt() As WhereParameter
			Get
				If _UsrCad_SecEt_W Is Nothing Then
					_UsrCad_SecEt_W = TearOff.UsrCad_SecEt
				End If
				Return _UsrCad_SecEt_W
			End Get
		End Property

		Public ReadOnly Property DataCad_SecEt() As WhereParameter
			Get
				If _DataCad_SecEt_W Is Nothing Then
					_DataCad_SecEt_W = TearOff.DataCad_SecEt
				End If
				Return _DataCad_SecEt_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_SecEt() As WhereParameter
			Get
				If _UsrAlt_SecEt_W Is Nothing Then
					_UsrAlt_SecEt_W = TearOff.UsrAlt_SecEt
				End If
				Return _UsrAlt_SecEt_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_SecET() As WhereParameter
			Get
				If _DataAlt_SecET_W Is Nothing Then
					_DataAlt_SecET_W = TearOff.DataAlt_SecET
				End If
				Return _DataAlt_SecET_W
			End Get
		End Property

		''' <summary>
		''' Cached parameters, Nothing until the first read and again after WhereClauseReset.
		''' </summary>
		Private _NumBloco_SecEt_W As WhereParameter = Nothing
		Private _NumCat_SecEt_W As WhereParameter = Nothing
		Private _NumCatTAC_SecEt_W As WhereParameter = Nothing
		Private _TxBanco_SecEt_W As WhereParameter = Nothing
		Private _PorcTAC_SecEt_W As WhereParameter = Nothing
		Private _ValorTAC_SecEt_W As WhereParameter = Nothing
		Private _DataDesconto_SecEt_W As WhereParameter = Nothing
		Private _VPLCarteira_SecEt_W As WhereParameter = Nothing
		Private _PorcRecebivel_SecEt_W As WhereParameter = Nothing
		Private _UsrCad_SecEt_W As WhereParameter = Nothing
		Private _DataCad_SecEt_W As WhereParameter = Nothing
		Private _UsrAlt_SecEt_W As WhereParameter = Nothing
		Private _DataAlt_SecET_W As WhereParameter = Nothing
		
		''' <summary>
		''' Clears every cached parameter and then the Query's where list, so old conditions neither
		''' stay on the Query nor come back from the cache.
		''' </summary>
		Public Sub WhereClauseReset()

			_NumBloco_SecEt_W = Nothing
			_NumCat_SecEt_W = Nothing
			_NumCatTAC_SecEt_W = Nothing
			_TxBanco_SecEt_W = Nothing
			_PorcTAC_SecEt_W = Nothing
			_ValorTAC_SecEt_W = Nothing
			_DataDesconto_SecEt_W = Nothing
			_VPLCarteira_SecEt_W = Nothing
			_PorcRecebivel_SecEt_W = Nothing
			_UsrCad_SecEt_W = Nothing
			_DataCad_SecEt_W = Nothing
			_UsrAlt_SecEt_W = Nothing
			_DataAlt_SecET_W = Nothing
				' Flushing the Query as well as the cache matters: clearing only the fields would
				' leave the earlier parameters applied to the next query.
				Me._entity.Query.FlushWhereParameters()
		
		End Sub
	
		''' <summary>
		''' Entity whose Query and QuerySource the tear-off registers against.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	
		''' <summary>
		''' Builds and registers parameters; it reads the enclosing clause's private _entity, which
		''' a nested class may do.
		''' </summary>
		<ComVisibleAttribute(False)> _
		Public Class TearOffWhereParameter


			''' <summary>
			''' Keeps the owning clause so each new parameter reaches that clause's entity.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property NumBloco_SecEt() As WhereParameter
				Get
					' Every tear-off parameter uses the Equal operand and is registered under this
					' entity's QuerySource before being returned.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumBloco_SecEt, Parameters.NumBloco_SecEt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCat_SecEt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCat_SecEt, Parameters.NumCat_SecEt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCatTAC_SecEt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCatTAC_SecEt, Parameters.NumCatTAC_SecEt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TxBanco_SecEt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TxBanco_SecEt, Parameters.TxBanco_SecEt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcTAC_SecEt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcTAC_SecEt, Parameters.PorcTAC_SecEt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorTAC_SecEt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorTAC_SecEt, Parameters.ValorTAC_SecEt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataDesconto_SecEt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataDesconto_SecEt, Parameters.DataDesconto_SecEt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VPLCarteira_SecEt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.VPLCarteira_SecEt, Parameters.VPLCarteira_SecEt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcRecebivel_SecEt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcRecebivel_SecEt, Parameters.PorcRecebivel_SecEt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_SecEt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_SecEt, Parameters.UsrCad_SecEt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_SecEt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_SecEt, Parameters.DataCad_SecEt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_SecEt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_SecEt, Parameters.UsrAlt_SecEt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_SecET() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_SecET, Parameters.DataAlt_SecET, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Back-reference to the owning WhereClause.
			''' </summary>
			Private _clause as WhereClause
		End Class
	End Class
#End Region	

#Region "AggregateClause"
    ''' <summary>
    ''' Same lazy caching as WhereClause, but for aggregate parameters, which carry no operand and
    ''' are added to the Query without a query source.
    ''' </summary>
    <ComVisibleAttribute(False)> _
	Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				' Created once per clause, so both the cached properties and direct callers share
				' one tear-off.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Example: reading Aggregate.NumBloco_SecEt twice adds one aggregate parameter; after
		''' AggregateClauseReset the next read adds another.
		''' </summary>
		Public ReadOnly Property NumBloco_SecEt() As AggregateParameter
			Get
				If _NumBloco_SecEt_W Is Nothing Then
					_NumBloco_SecEt_W = TearOff.NumBloco_SecEt
				End If
				Return _NumBloco_SecEt_W
			End Get
		End Property

		Public ReadOnly Property NumCat_SecEt() As AggregateParameter
			Get
				If _NumCat_SecEt_W Is Nothing Then
					_NumCat_SecEt_W = TearOff.NumCat_SecEt
				End If
				Return _NumCat_SecEt_W
			End Get
		End Property

		Public ReadOnly Property NumCatTAC_SecEt() As AggregateParameter
			Get
				If _NumCatTAC_SecEt_W Is Nothing Then
					_NumCatTAC_SecEt_W = TearOff.NumCatTAC_SecEt
				End If
				Return _NumCatTAC_SecEt_W
			End Get
		End Property

		Public ReadOnly Property TxBanco_SecEt() As AggregateParameter
			Get
				If _TxBanco_SecEt_W Is Nothing Then
					_TxBanco_SecEt_W = TearOff.TxBanco_SecEt
				End If
				Return _TxBanco_SecEt_W
			End Get
		End Property

		Public ReadOnly Property PorcTAC_SecEt() As AggregateParameter
			Get
				If _PorcTAC_SecEt_W Is Nothing Then
					_PorcTAC_SecEt_W = TearOff.PorcTAC_SecEt
				End If
				Return _PorcTAC_SecEt_W
			End Get
		End Property

		Public ReadOnly Property ValorTAC_SecEt() As AggregateParameter
			Get
				If _ValorTAC_SecEt_W Is Nothing Then
					_ValorTAC_SecEt_W = TearOff.ValorTAC_SecEt
				End If
				Return _ValorTAC_SecEt_W
			End Get
		End Property

		Public ReadOnly Property DataDesconto_SecEt() As AggregateParameter
			Get
				If _DataDesconto_SecEt_W Is Nothing Then
					_DataDesconto_SecEt_W = TearOff.DataDesconto_SecEt
				End If
				Return _DataDesconto_SecEt_W
			End Get
		End Property

		Public ReadOnly Property VPLCarteira_SecEt() As AggregateParameter
			Get
				If _VPLCarteira_SecEt_W Is Nothing Then
					_VPLCarteira_SecEt_W = TearOff.VPLCarteira_SecEt
				End If
				Return _VPLCarteira_SecEt_W
			End Get
		End Property

		Public ReadOnly Property PorcRecebivel_SecEt() As AggregateParameter
			Get
				If _PorcRecebivel_SecEt_W Is Nothing Then
					_PorcRecebivel_SecEt_W = TearOff.PorcRecebivel_SecEt
				End If
				Return _PorcRecebivel_SecEt_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_SecEt() As AggregateParameter
			Get
				If _UsrCad_SecEt_W Is Nothing Then
					_UsrCad_SecEt_W = TearOff.UsrCad_SecEt
				End If
				Return _UsrCad_SecEt_W
			End Get
		End Property

		Public ReadOnly Property DataCad_SecEt() As AggregateParameter
			Get
				If _DataCad_SecEt_W Is Nothing Then
					_DataCad_SecEt_W = TearOff.DataCad_SecEt
				End If
				Return _DataCad_SecEt_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_SecEt() As AggregateParameter
			Get
				If _UsrAlt_SecEt_W Is Nothing Then
					_UsrAlt_SecEt_W = TearOff.UsrAlt_SecEt
				End If
				Return _UsrAlt_SecEt_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_SecET() As AggregateParameter
			Get
				If _DataAlt_SecET_W Is Nothing Then
					_DataAlt_SecET_W = TearOff.DataAlt_SecET
				End If
				Return _DataAlt_SecET_W
			End Get
		End Property

		''' <summary>
		''' Cached aggregate parameters, Nothing until first read and again after
		''' AggregateClauseReset.
		''' </summary>
		Private _NumBloco_SecEt_W As AggregateParameter = Nothing
		Private _NumCat_SecEt_W As AggregateParameter = Nothing
		Private _NumCatTAC_SecEt_W As AggregateParameter = Nothing
		Private _TxBanco_SecEt_W As AggregateParameter = Nothing
		Private _PorcTAC_SecEt_W As AggregateParameter = Nothing
		Private _ValorTAC_SecEt_W As AggregateParameter = Nothing
		Private _DataDesconto_SecEt_W As AggregateParameter = Nothing
		Private _VPLCarteira_SecEt_W As AggregateParameter = Nothing
		Private _PorcRecebivel_SecEt_W As AggregateParameter = Nothing
		Private _UsrCad_SecEt_W As AggregateParameter = Nothing
		Private _DataCad_SecEt_W As AggregateParameter = Nothing
		Private _UsrAlt_SecEt_W As AggregateParameter = Nothing
		Private _DataAlt_SecET_W As AggregateParameter = Nothing
		
		''' <summary>
		''' Mirrors WhereClauseReset for the aggregate cache and the Query's aggregate list.
		''' </summary>
		Public Sub AggregateClauseReset()

		_NumBloco_SecEt_W = Nothing
		_NumCat_SecEt_W = Nothing
		_NumCatTAC_SecEt_W = Nothing
		_TxBanco_SecEt_W = Nothing
		_PorcTAC_SecEt_W = Nothing
		_ValorTAC_SecEt_W = Nothing
		_DataDesconto_SecEt_W = Nothing
		_VPLCarteira_SecEt_W = Nothing
		_PorcRecebivel_SecEt_W = Nothing
		_UsrCad_SecEt_W = Nothing
		_DataCad_SecEt_W = Nothing
		_UsrAlt_SecEt_W = Nothing
		_DataAlt_SecET_W = Nothing
			' The Query's aggregate list is flushed as well, so earlier aggregates do not carry
			' into the next query.
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' Entity whose Query receives the aggregate parameters.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	
		''' <summary>
		''' Each property read creates and registers a new AggregateParameter; only the caching in
		''' AggregateClause stops repeated reads from adding duplicates.
		''' </summary>
		<ComVisibleAttribute(False)> _
		Public Class TearOffAggregateParameter


			''' <summary>
			''' Keeps the owning clause so new parameters reach that clause's entity.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
		Public ReadOnly Property NumBloco_SecEt() As AggregateParameter
			Get
				' Built from the column constant and a freshly read Parameters entry, with no
				' operand, and added to the Query before being returned.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumBloco_SecEt, Parameters.NumBloco_SecEt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumCat_SecEt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCat_SecEt, Parameters.NumCat_SecEt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumCatTAC_SecEt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCatTAC_SecEt, Parameters.NumCatTAC_SecEt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TxBanco_SecEt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TxBanco_SecEt, Parameters.TxBanco_SecEt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcTAC_SecEt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcTAC_SecEt, Parameters.PorcTAC_SecEt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValorTAC_SecEt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorTAC_SecEt, Parameters.ValorTAC_SecEt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataDesconto_SecEt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataDesconto_SecEt, Parameters.DataDesconto_SecEt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property VPLCarteira_SecEt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.VPLCarteira_SecEt, Parameters.VPLCarteira_SecEt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcRecebivel_SecEt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcRecebivel_SecEt, Parameters.PorcRecebivel_SecEt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_SecEt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_SecEt, Parameters.UsrCad_SecEt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_SecEt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_SecEt, Parameters.DataCad_SecEt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrAlt_SecEt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_SecEt, Parameters.UsrAlt_SecEt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataAlt_SecET() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_SecET, Parameters.DataAlt_SecET)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			''' <summary>
			''' Back-reference to the owning AggregateClause.
			''' </summary>
			Private _clause as AggregateClause
		End Class
	End Class
#End Region	

End Class
