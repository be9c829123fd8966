' Maps the FechaFiscalBancoConta table onto an ADO-based entity and adds a fluent query layer on
' top of it. A loaded recordset exposes one typed property and one string property per column.
' Insert, update and delete commands are built from the shared Parameters factory. Validated Info
' objects drive AddNew, Insert, Alter and Delete, with Delete also removing the matching row from
' the local recordset. The nested Where, Aggregate and Join clause classes cache parameter objects
' that register themselves with the entity's Query when first read, and the Reset methods clear
' both the caches and the Query.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Data
Imports UAUADODB
Imports System.Collections.Specialized
Imports System.Text
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports System.Runtime.InteropServices

''' <summary>
''' Abstract base that carries the six columns of FechaFiscalBancoConta, all of which are listed as
''' primary key fields, so every row is identified by the full combination of Empresa, TipoFef,
''' Data, ContabilSocietario, NumBanco and Conta.
''' </summary>
Public MustInherit Class _FechaFiscalBancoConta 
	Inherits SqlClientEntity 
		
	Public Sub New() 
		' QuerySource is the table name used by every SQL string built in this class and by each
		' where-parameter registration, so it must be set before any load or command is built.
		Me.QuerySource = "FechaFiscalBancoConta"
	End Sub
	
	Public Overrides Sub AddNew() 
		MyBase.AddNew()
	End Sub
	
	
	''' <summary>
	''' Loads every row of the table with no filter, passing a Nothing parameter list to
	''' LoadFromSql; returns the Boolean that LoadFromSql returns.
	''' </summary>
	Public Function LoadAll() As Boolean
	
		Dim parameters As ListDictionary = Nothing
		
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters)
		
	End Function

	''' <summary>
	''' <p>Loads a single record from the FechaFiscalBancoConta table whose primary key matches the passed parameters.</p>
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal ContabilSocietario_ffbc As Byte, ByVal Conta_ffbc As String, ByVal Data_ffbc As DateTime, ByVal Empresa_ffbc As Short, ByVal NumBanco_ffbc As Short, ByVal TipoFef_ffbc As Byte) As Boolean
	
		Dim parameters As ListDictionary = New ListDictionary()
		Dim WherePrimaryKey As String = ""
		
		' Parameters are added in column order (Empresa, TipoFef, Data, ContabilSocietario,
		' NumBanco, Conta), not in argument order, and keyed by freshly built Parameter objects
		' from the nested Parameters class.
		parameters.Add(_FechaFiscalBancoConta.Parameters.Empresa_ffbc, Empresa_ffbc)
		parameters.Add(_FechaFiscalBancoConta.Parameters.TipoFef_ffbc, TipoFef_ffbc)
		parameters.Add(_FechaFiscalBancoConta.Parameters.Data_ffbc, Data_ffbc)
		parameters.Add(_FechaFiscalBancoConta.Parameters.ContabilSocietario_ffbc, ContabilSocietario_ffbc)
		parameters.Add(_FechaFiscalBancoConta.Parameters.NumBanco_ffbc, NumBanco_ffbc)
		parameters.Add(_FechaFiscalBancoConta.Parameters.Conta_ffbc, Conta_ffbc)
		
		' The command starts with the text UAUADODBUtil.CriaDeclaracaoParametros builds from the
		' parameter list, and the SELECT is appended after it in the same batch.
		Dim stringCmd As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
			
		' WherePrimaryKey is still empty here, so this line leaves the command ending in "WHERE ";
		' the real predicate is only appended in the return statement, so these steps must stay in
		' this order.
		stringCmd += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & WherePrimaryKey
		
		WherePrimaryKey = GetWherePrimaryKey()
		
		' With the predicate from GetWherePrimaryKey the full text becomes the declaration prefix,
		' then "SELECT * FROM [FechaFiscalBancoConta] WHERE " followed by that predicate.
		Return MyBase.LoadFromSql(stringCmd + WherePrimaryKey, parameters)
		
	End Function

	''' <summary>
	''' Cached instance handed out by ColumnNamesCOM; created on the first call and reused
	''' afterwards.
	''' </summary>
	Private sw As _FechaFiscalBancoConta.FechaFiscalBancoContaColumnNames
	''' <summary>
	''' Returns the COM-visible column-name wrapper, building it lazily so repeated calls give the
	''' same object.
	''' </summary>
	Public Function ColumnNamesCOM() As _FechaFiscalBancoConta.FechaFiscalBancoContaColumnNames
		If Not (sw IsNot Nothing) Then
			sw = New _FechaFiscalBancoConta.FechaFiscalBancoContaColumnNames()
		End If
		Return sw
	End Function
	''' <summary>
	''' Each typed property reads or writes through GetField, passing both the matching slot in the
	''' private fields object and the column-name constant, so slot and constant must always refer
	''' to the same column.
	''' </summary>
	Public Overridable Property Empresa_ffbc() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_ffbc, ColumnNames.Empresa_ffbc))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_ffbc, ColumnNames.Empresa_ffbc), Value)
		End Set
	End Property
	
	Public Overridable Property TipoFef_ffbc() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.TipoFef_ffbc, ColumnNames.TipoFef_ffbc))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.TipoFef_ffbc, ColumnNames.TipoFef_ffbc), Value)
		End Set
	End Property
	
	Public Overridable Property Data_ffbc() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.Data_ffbc, ColumnNames.Data_ffbc))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.Data_ffbc, ColumnNames.Data_ffbc), Value)
		End Set
	End Property
	
	Public Overridable Property ContabilSocietario_ffbc() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.ContabilSocietario_ffbc, ColumnNames.ContabilSocietario_ffbc))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.ContabilSocietario_ffbc, ColumnNames.ContabilSocietario_ffbc), Value)
		End Set
	End Property
	
	Public Overridable Property NumBanco_ffbc() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.NumBanco_ffbc, ColumnNames.NumBanco_ffbc))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.NumBanco_ffbc, ColumnNames.NumBanco_ffbc), Value)
		End Set
	End Property
	
	''' <summary>
	''' Conta_ffbc is the only string column; its parameter is declared as VarChar with size 20.
	''' </summary>
	Public Overridable Property Conta_ffbc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Conta_ffbc, ColumnNames.Conta_ffbc))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Conta_ffbc, ColumnNames.Conta_ffbc), Value)
		End Set
	End Property
	
	''' <summary>
	''' The s_ properties map a NULL column to the empty string and back; they are hidden from
	''' property browsers by BrowsableAttribute(False).
	''' </summary>
	<BrowsableAttribute(False)> _
	Public Overridable Property s_Empresa_ffbc() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Empresa_ffbc) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_ffbc, ColumnNames.Empresa_ffbc))
			End If
		End Get
		Set(ByVal Value As String)
			' An empty string clears the column to NULL instead of parsing it, so "" can never be
			' stored as a value here.
			If String.Empty = value Then
				 MyBase.SetColumnNull(ColumnNames.Empresa_ffbc)
			Else
				 ' A non-empty string is converted by SetShortAsString and then written through
				 ' the typed property, so for example "12" stores Empresa_ffbc = 12.
				 Me.Empresa_ffbc = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property
	
	<BrowsableAttribute(False)> _
	Public Overridable Property s_TipoFef_ffbc() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.TipoFef_ffbc) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoFef_ffbc, ColumnNames.TipoFef_ffbc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				 MyBase.SetColumnNull(ColumnNames.TipoFef_ffbc)
			Else
				 Me.TipoFef_ffbc = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property
	
	<BrowsableAttribute(False)> _
	Public Overridable Property s_Data_ffbc() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Data_ffbc) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Data_ffbc, ColumnNames.Data_ffbc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				 MyBase.SetColumnNull(ColumnNames.Data_ffbc)
			Else
				 Me.Data_ffbc = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property
	
	<BrowsableAttribute(False)> _
	Public Overridable Property s_ContabilSocietario_ffbc() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.ContabilSocietario_ffbc) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.ContabilSocietario_ffbc, ColumnNames.ContabilSocietario_ffbc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				 MyBase.SetColumnNull(ColumnNames.ContabilSocietario_ffbc)
			Else
				 Me.ContabilSocietario_ffbc = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property
	
	<BrowsableAttribute(False)> _
	Public Overridable Property s_NumBanco_ffbc() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumBanco_ffbc) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.NumBanco_ffbc, ColumnNames.NumBanco_ffbc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				 MyBase.SetColumnNull(ColumnNames.NumBanco_ffbc)
			Else
				 Me.NumBanco_ffbc = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property
	
	<BrowsableAttribute(False)> _
	Public Overridable Property s_Conta_ffbc() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Conta_ffbc) Then
				Return String.Empty
			Else
				' Conta_ffbc is already a string, yet the read still goes through
				' GetStringAsString to match the other s_ properties.
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Conta_ffbc, ColumnNames.Conta_ffbc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				 MyBase.SetColumnNull(ColumnNames.Conta_ffbc)
			Else
				 Me.Conta_ffbc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	

	
	''' <summary>
	''' Backing field for the lazily created WhereClause; one instance per entity, so parameters
	''' cached inside it persist until WhereClauseReset.
	''' </summary>
	Private _whereClause As _FechaFiscalBancoConta.WhereClause = Nothing
	Public ReadOnly Property Where() As _FechaFiscalBancoConta.WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New _FechaFiscalBancoConta.WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property
	
	''' <summary>
	''' Backing field for the lazily created AggregateClause, kept for the life of the entity in the
	''' same way as the where clause.
	''' </summary>
	Private _aggregateClause As _FechaFiscalBancoConta.AggregateClause = Nothing
	Public ReadOnly Property Aggregate() As _FechaFiscalBancoConta.AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New _FechaFiscalBancoConta.AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property
	
    ''' <summary>
    ''' Builds an INSERT over every parameter CreateParameters appends, using positional "?"
    ''' placeholders, so column order and parameter order always match.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim Cmd As Command = New CommandClass

        Dim sql As New StringBuilder, ParameterNames As New StringBuilder

        Cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(Cmd)

        ' Column names come from the parameter names with "@" removed, for example "@Conta_ffbc"
        ' becomes "[Conta_ffbc]," in the column list.
        For Each param As Parameter In Cmd.Parameters
            sql.Append("[")
            sql.Append(param.Name.Replace("@", ""))
            sql.Append("],")

            ParameterNames.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from both lists; with six parameters
        ' this gives six bracketed columns and "?,?,?,?,?,?". The lists cannot be empty because
        ' CreateParameters always appends six.
        Cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", QuerySource, sql.ToString(0, sql.Length - 1), ParameterNames.ToString(0, ParameterNames.Length - 1))

        Return Cmd
    End Function

    ''' <summary>
    ''' The update text is produced by GetSQLUpdate from the same six parameters that
    ''' CreateParameters appends for inserts.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim Cmd As Command = New CommandClass

        Cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(Cmd)

        Cmd.CommandText = Me.GetSQLUpdate(Cmd.Parameters)
        Return Cmd
    End Function

    ''' <summary>
    ''' Builds a parameterised DELETE restricted to the primary key predicate, with the same
    ''' declaration prefix used by LoadByPrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

        Dim Sql As StringBuilder = New StringBuilder

        Dim Cmd As Command = New CommandClass, WherePrimaryKey As String

        Cmd.CommandType = CommandTypeEnum.adCmdText

        ' The same six parameters as CreateParameters, appended in the same order, so the key
        ' predicate sees the same parameter layout on insert, update and delete.
        Cmd.Parameters.Append(Parameters.Empresa_ffbc)
        Cmd.Parameters.Append(Parameters.TipoFef_ffbc)
        Cmd.Parameters.Append(Parameters.Data_ffbc)
        Cmd.Parameters.Append(Parameters.ContabilSocietario_ffbc)
        Cmd.Parameters.Append(Parameters.NumBanco_ffbc)
        Cmd.Parameters.Append(Parameters.Conta_ffbc)
        ' CommandText is first set to the declaration text, then the DELETE is appended with &=,
        ' so the prefix is always placed before the statement.
        Cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(Cmd)

        WherePrimaryKey = Me.GetWherePrimaryKey()
        Cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & WherePrimaryKey

        Return Cmd
    End Function

    ''' <summary>
    ''' Single place that fixes the parameter order for insert and update; adding a column means
    ''' adding it here, in GetDeleteCommand, in LoadByPrimaryKey and in GetPrimaryKeyFields.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(Parameters.Empresa_ffbc)
        cmd.Parameters.Append(Parameters.TipoFef_ffbc)
        cmd.Parameters.Append(Parameters.Data_ffbc)
        cmd.Parameters.Append(Parameters.ContabilSocietario_ffbc)
        cmd.Parameters.Append(Parameters.NumBanco_ffbc)
        cmd.Parameters.Append(Parameters.Conta_ffbc)
    End Sub

    ''' <summary>
    ''' Lists the key columns alphabetically, which differs from the parameter order used in the
    ''' commands, so the two lists have to be kept in step by name.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"ContabilSocietario_ffbc", "Conta_ffbc", "Data_ffbc", "Empresa_ffbc", "NumBanco_ffbc", "TipoFef_ffbc"}
    End Function
	
	''' <summary>
	''' The index is zero-based. Anything at or past RowCount leaves the cursor on the last row, and
	''' anything at or below zero goes to the first row. For example, Index 3 rewinds and moves
	''' forward three times, landing on the fourth row.
	''' </summary>
	Public   Sub Item(ByVal Index As Integer) 
	
		' If Index is >= RowCount then move to end of recordset.
		If Index >= Me.RowCount Then
		
			Dim i As Integer
			Rewind()
			' RowCount - 1 moves from the start reach the last row, so the cursor ends on the
			' last record.
			For i = 0 To (Me.RowCount - 2)
				MoveNext()
			Next i
			
		ElseIf Index <= 0 Then	' If Index is <= 0 then move to first record.
		
			Rewind()
		Else			' Otherwise, move to the record at Index.
		
			Dim i As Integer
			Rewind()
			For i = 0 To (Index - 1)
				MoveNext()
			Next i
			
		End If
		
	End Sub
	
	''' <summary>
	''' Proxy for named joins; created on the first read of Joins and registered with Query only
	''' once.
	''' </summary>
	Private _joins As _FechaFiscalBancoConta.JoinsProxy = Nothing
	
	Public ReadOnly Property Joins() As _FechaFiscalBancoConta.JoinsProxy	
		Get
			' SetJoins is called only when the proxy is created, so later reads return the same
			' registered instance.
			If _joins Is Nothing Then
				_joins = new _FechaFiscalBancoConta.JoinsProxy()
				Query.SetJoins(_joins)
			End If			
			Return _joins
			
		End Get	
	End Property
	
	''' <summary>
	''' Runs the not-null checks and passes any exception on unchanged to the caller.
	''' </summary>
	Private Sub ValidaDados(ByVal objFechaFiscalBancoContaInfo As FechaFiscalBancoContaInfo)
		Try
			ValidaDadosNotNull(objFechaFiscalBancoContaInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub	
	Private Sub ValidaDELETE(ByVal ContabilSocietario_ffbc As Byte, ByVal Conta_ffbc As String, ByVal Data_ffbc As DateTime, ByVal Empresa_ffbc As Short, ByVal NumBanco_ffbc As Short, ByVal TipoFef_ffbc As Byte)
	End Sub	
	
	''' <summary>
	''' Collects the name of each missing required field into a comma-separated list and throws
	''' ExceptionValoresInvalidos once with all of them, so a caller sees both Data_ffbc and
	''' Conta_ffbc at once when both are missing.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objFechaFiscalBancoContaInfo As FechaFiscalBancoContaInfo)
		Dim stringCampos As String = ""
		Try

			' A Data_ffbc equal to the midnight value produced by this CDate call is reported as
			' missing.
			If objFechaFiscalBancoContaInfo.Data_ffbc = CDate("#12:00:00 AM#") Then
				stringCampos += "Data_ffbc,"
			End If

			' Only Nothing counts as missing for Conta_ffbc; an empty string passes this check.
			If objFechaFiscalBancoContaInfo.Conta_ffbc Is Nothing Then
				stringCampos += "Conta_ffbc,"
			End If
	
			' For example, with both fields missing the list is "Data_ffbc,Conta_ffbc," and that
			' string is passed to the exception.
			If Not stringCampos = "" Then
				Throw New ExceptionValoresInvalidos("", stringCampos)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Adds a row to the local recordset, or overwrites an existing one when a row with the same
	''' key is already loaded, then copies all six fields from the Info object into the current row.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objFechaFiscalBancoContaInfo As FechaFiscalBancoContaInfo)
		Try
			ValidaDados(objFechaFiscalBancoContaInfo)
			'Valida se existe algum registro no Recordset
			If Me.RowCount <> 0 Then
				' Positions the recordset on the row matching the key; EOF afterwards means no
				' match was found.
				Me.FindByPrimaryKey(objFechaFiscalBancoContaInfo)
				' When a match was found no row is added, and the assignments below overwrite the
				' matched row.
				If CType(Me.DefaultView, RecordsetClass).EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			
			' These assignments always run, whether the current row is new or was found by key.
			Me.Empresa_ffbc = objFechaFiscalBancoContaInfo.Empresa_ffbc
			Me.TipoFef_ffbc = objFechaFiscalBancoContaInfo.TipoFef_ffbc
			Me.Data_ffbc = objFechaFiscalBancoContaInfo.Data_ffbc
			Me.ContabilSocietario_ffbc = objFechaFiscalBancoContaInfo.ContabilSocietario_ffbc
			Me.NumBanco_ffbc = objFechaFiscalBancoContaInfo.NumBanco_ffbc
			Me.Conta_ffbc = objFechaFiscalBancoContaInfo.Conta_ffbc
			
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates required fields and then hands the Info object to the base Insert.
	''' </summary>
	Public Sub Insert(ByVal objFechaFiscalBancoContaInfo As FechaFiscalBancoContaInfo)
		Try
			ValidaDados(objFechaFiscalBancoContaInfo)
			MyBase.Insert(objFechaFiscalBancoContaInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates required fields and then hands the Info object to the base Alter.
	''' </summary>
	Public Sub Alter(ByVal objFechaFiscalBancoContaInfo As FechaFiscalBancoContaInfo)
		Try
			ValidaDados(objFechaFiscalBancoContaInfo)
			MyBase.Alter(objFechaFiscalBancoContaInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an Info object from the six key values and delegates to the Info overload of Delete.
	''' </summary>
	Public Sub Delete (ByVal ContabilSocietario_ffbc As Byte, ByVal Conta_ffbc As String, ByVal Data_ffbc As DateTime, ByVal Empresa_ffbc As Short, ByVal NumBanco_ffbc As Short, ByVal TipoFef_ffbc As Byte)
		Try
			ValidaDELETE(ContabilSocietario_ffbc, Conta_ffbc, Data_ffbc, Empresa_ffbc, NumBanco_ffbc, TipoFef_ffbc)
			Dim objFechaFiscalBancoContaInfo As New FechaFiscalBancoContaInfo
			objFechaFiscalBancoContaInfo.Empresa_ffbc = Empresa_ffbc
			objFechaFiscalBancoContaInfo.TipoFef_ffbc = TipoFef_ffbc
			objFechaFiscalBancoContaInfo.Data_ffbc = Data_ffbc
			objFechaFiscalBancoContaInfo.ContabilSocietario_ffbc = ContabilSocietario_ffbc
			objFechaFiscalBancoContaInfo.NumBanco_ffbc = NumBanco_ffbc
			objFechaFiscalBancoContaInfo.Conta_ffbc = Conta_ffbc
			Delete(objFechaFiscalBancoContaInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub	
	
	''' <summary>
	''' Deletes the record through the base class and then also removes it from the local recordset
	''' if it is loaded there, keeping the in-memory rows in line with the table.
	''' </summary>
	Public Sub Delete(ByVal objFechaFiscalBancoContaInfo As FechaFiscalBancoContaInfo)
		Dim tmp As New FechaFiscalBancoConta
		
		Try
			ValidaDelete(objFechaFiscalBancoContaInfo.ContabilSocietario_ffbc, objFechaFiscalBancoContaInfo.Conta_ffbc, objFechaFiscalBancoContaInfo.Data_ffbc, objFechaFiscalBancoContaInfo.Empresa_ffbc, objFechaFiscalBancoContaInfo.NumBanco_ffbc, objFechaFiscalBancoContaInfo.TipoFef_ffbc)
			' The base delete runs first; if it throws, the local recordset is left unchanged.
			MyBase.Delete(objFechaFiscalBancoContaInfo)
			' With no rows loaded there is nothing to remove locally, so the search and the
			' position save are skipped.
			If Me.RowCount <> 0 Then
				' Saves the current position and filter because FindByPrimaryKey moves the cursor;
				' RestaurarPosicaoFiltro puts both back afterwards.
				Me.ArmazenarPosicaoEFiltro()
				Dim FechaFiscalBancoContaInfo As New FechaFiscalBancoContaInfo
				FechaFiscalBancoContaInfo.Empresa_ffbc = objFechaFiscalBancoContaInfo.Empresa_ffbc
				FechaFiscalBancoContaInfo.TipoFef_ffbc = objFechaFiscalBancoContaInfo.TipoFef_ffbc
				FechaFiscalBancoContaInfo.Data_ffbc = objFechaFiscalBancoContaInfo.Data_ffbc
				FechaFiscalBancoContaInfo.ContabilSocietario_ffbc = objFechaFiscalBancoContaInfo.ContabilSocietario_ffbc
				FechaFiscalBancoContaInfo.NumBanco_ffbc = objFechaFiscalBancoContaInfo.NumBanco_ffbc
				FechaFiscalBancoContaInfo.Conta_ffbc = objFechaFiscalBancoContaInfo.Conta_ffbc
				' Searches with a new Info object carrying the same six key values.
				MyBase.FindByPrimaryKey(FechaFiscalBancoContaInfo)				
				If Not CType(Me.DefaultView, RecordsetClass).EOF Then					
					' ADO deletes only the current record (adAffectCurrent), and AcceptChanges on
					' that record follows so the row is taken out of the local set.
					CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				
				End If
				' Runs whether or not a matching row was found, so the caller's position and
				' filter are restored in both cases.
				Me.RestaurarPosicaoFiltro()
				
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub
  
	''' <summary>
	''' Copies the six columns of the current row into a new Info object, the inverse of the
	''' assignments in AddNew.
	''' </summary>
	Public Function GetInfoData() As FechaFiscalBancoContaInfo
		Dim objFechaFiscalBancoContaInfo As FechaFiscalBancoContaInfo = New FechaFiscalBancoContaInfo()
		' A default-filled object is returned when EOF or BOF is set, which is the case when
		' there is no current row.
		If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
			With objFechaFiscalBancoContaInfo
				.Empresa_ffbc = Me.Empresa_ffbc
				.TipoFef_ffbc = Me.TipoFef_ffbc
				.Data_ffbc = Me.Data_ffbc
				.ContabilSocietario_ffbc = Me.ContabilSocietario_ffbc
				.NumBanco_ffbc = Me.NumBanco_ffbc
				.Conta_ffbc = Me.Conta_ffbc
			End With
		End If
		Return objFechaFiscalBancoContaInfo
	End Function
	''' <summary>
	''' Factory for the ADO parameters of each column; each read calls
	''' UAUADODBUtil.CriaADODBAParameter again with the name, SQL type and size.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters 
	
		Public Shared ReadOnly Property Empresa_ffbc() As Parameter
			Get
				' Short columns map to SmallInt and Byte columns to TinyInt; size 0 is passed for
				' the fixed-size types.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_ffbc", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TipoFef_ffbc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoFef_ffbc", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Data_ffbc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Data_ffbc", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ContabilSocietario_ffbc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ContabilSocietario_ffbc", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumBanco_ffbc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumBanco_ffbc", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Conta_ffbc() As Parameter
			Get
				' VarChar with size 20 for the account column.
				Return UAUADODBUtil.CriaADODBAParameter("@Conta_ffbc", System.Data.SqlDbType.VarChar, 20)
			End Get
		End Property


	End Class
	
	''' <summary>
	''' Instance form of the column-name constants, exposed through ColumnNamesCOM, that returns the
	''' same strings as the ColumnNames class.
	''' </summary>
	<ComClass()> _
			Public Class FechaFiscalBancoContaColumnNames 


				Public ReadOnly Property Empresa_ffbc() As String
					Get
						Return ColumnNames.Empresa_ffbc
					End Get
				End Property


				Public ReadOnly Property TipoFef_ffbc() As String
					Get
						Return ColumnNames.TipoFef_ffbc
					End Get
				End Property


				Public ReadOnly Property Data_ffbc() As String
					Get
						Return ColumnNames.Data_ffbc
					End Get
				End Property


				Public ReadOnly Property ContabilSocietario_ffbc() As String
					Get
						Return ColumnNames.ContabilSocietario_ffbc
					End Get
				End Property


				Public ReadOnly Property NumBanco_ffbc() As String
					Get
						Return ColumnNames.NumBanco_ffbc
					End Get
				End Property


				Public ReadOnly Property Conta_ffbc() As String
					Get
						Return ColumnNames.Conta_ffbc
					End Get
				End Property

		End Class
	''' <summary>
	''' Column-name constants shared by the typed properties, the s_ properties and the where,
	''' aggregate and join helpers.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames
	
		Public Const Empresa_ffbc As String = "Empresa_ffbc"
		Public Const TipoFef_ffbc As String = "TipoFef_ffbc"
		Public Const Data_ffbc As String = "Data_ffbc"
		Public Const ContabilSocietario_ffbc As String = "ContabilSocietario_ffbc"
		Public Const NumBanco_ffbc As String = "NumBanco_ffbc"
		Public Const Conta_ffbc As String = "Conta_ffbc"
	End Class

    ''' <summary>
    ''' One Field slot per column, handed to GetField together with the column name; the slots start
    ''' as Nothing.
    ''' </summary>
    Private Class MyFields
        Public Property Empresa_ffbc As Field
        Public Property TipoFef_ffbc As Field
        Public Property Data_ffbc As Field
        Public Property ContabilSocietario_ffbc As Field
        Public Property NumBanco_ffbc As Field
        Public Property Conta_ffbc As Field
    End Class

	''' <summary>
	''' Single instance used by all typed and s_ property accessors of this entity.
	''' </summary>
	Private fields As New MyFields

	''' <summary>
	''' Fluent filter builder in which each column property yields a WhereParameter that is already
	''' registered with the entity's Query.
	''' </summary>
	<ComVisible(False)> _
	Public Class WhereClause
		Private _Empresa_ffbc_W As WhereParameter = Nothing
		Private _TipoFef_ffbc_W As WhereParameter = Nothing
		Private _Data_ffbc_W As WhereParameter = Nothing
		Private _ContabilSocietario_ffbc_W As WhereParameter = Nothing
		Private _NumBanco_ffbc_W As WhereParameter = Nothing
		Private _Conta_ffbc_W As WhereParameter = Nothing
		Private _entity As BusinessEntity
		''' <summary>
		''' Holds the owning entity so tear-off parameters can reach its Query and QuerySource.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		''' <summary>
		''' Created once per clause; its properties register a new parameter every time they are
		''' read.
		''' </summary>
		Private _tearOff As TearOffWhereParameter = Nothing
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If
	 
				Return _tearOff
			End Get
		End Property
		''' <summary>
		''' Caches the first tear-off result, so repeated reads of this property register the
		''' parameter only once; reading TearOff.Empresa_ffbc directly adds another one on every
		''' read.
		''' </summary>
		Public ReadOnly Property Empresa_ffbc() As WhereParameter 
			Get
				If _Empresa_ffbc_W Is Nothing Then
					_Empresa_ffbc_W = TearOff.Empresa_ffbc
				End If
				Return _Empresa_ffbc_W
			End Get
		End Property
		Public ReadOnly Property TipoFef_ffbc() As WhereParameter 
			Get
				If _TipoFef_ffbc_W Is Nothing Then
					_TipoFef_ffbc_W = TearOff.TipoFef_ffbc
				End If
				Return _TipoFef_ffbc_W
			End Get
		End Property
		Public ReadOnly Property Data_ffbc() As WhereParameter 
			Get
				If _Data_ffbc_W Is Nothing Then
					_Data_ffbc_W = TearOff.Data_ffbc
				End If
				Return _Data_ffbc_W
			End Get
		End Property
		Public ReadOnly Property ContabilSocietario_ffbc() As WhereParameter 
			Get
				If _ContabilSocietario_ffbc_W Is Nothing Then
					_ContabilSocietario_ffbc_W = TearOff.ContabilSocietario_ffbc
				End If
				Return _ContabilSocietario_ffbc_W
			End Get
		End Property
		Public ReadOnly Property NumBanco_ffbc() As WhereParameter 
			Get
				If _NumBanco_ffbc_W Is Nothing Then
					_NumBanco_ffbc_W = TearOff.NumBanco_ffbc
				End If
				Return _NumBanco_ffbc_W
			End Get
		End Property
		Public ReadOnly Property Conta_ffbc() As WhereParameter 
			Get
				If _Conta_ffbc_W Is Nothing Then
					_Conta_ffbc_W = TearOff.Conta_ffbc
				End If
				Return _Conta_ffbc_W
			End Get
		End Property

		''' <summary>
		''' Drops the cached parameters and flushes the Query's where list together; clearing only
		''' one of the two would leave the cache and the Query out of step.
		''' </summary>
		Public Sub WhereClauseReset()

			_Empresa_ffbc_W = Nothing
			_TipoFef_ffbc_W = Nothing
			_Data_ffbc_W = Nothing
			_ContabilSocietario_ffbc_W = Nothing
			_NumBanco_ffbc_W = Nothing
			_Conta_ffbc_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' Creates equality WhereParameters on demand; the nested class reaches the clause's
		''' private _entity because it is declared inside WhereClause.
		''' </summary>
		<ComVisible(False)> _
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Empresa_ffbc() As WhereParameter
				Get
					' The operand is always Equal when the parameter is created.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_ffbc, Parameters.Empresa_ffbc, DAL.WhereParameter.Operand.Equal)
					' Registration is keyed by the entity's QuerySource, so the parameter is tied
					' to this table within the query.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoFef_ffbc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoFef_ffbc, Parameters.TipoFef_ffbc, DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Data_ffbc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Data_ffbc, Parameters.Data_ffbc, DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContabilSocietario_ffbc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ContabilSocietario_ffbc, Parameters.ContabilSocietario_ffbc, DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumBanco_ffbc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumBanco_ffbc, Parameters.NumBanco_ffbc, DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Conta_ffbc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Conta_ffbc, Parameters.Conta_ffbc, DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
	End Class
	
	''' <summary>
	''' Aggregate counterpart of WhereClause, using the same cache-then-register pattern but calling
	''' AddAggregateParameter.
	''' </summary>
	<ComVisible(False)> _
	Public Class AggregateClause
		Private _Empresa_ffbc_W As AggregateParameter = Nothing
		Private _TipoFef_ffbc_W As AggregateParameter = Nothing
		Private _Data_ffbc_W As AggregateParameter = Nothing
		Private _ContabilSocietario_ffbc_W As AggregateParameter = Nothing
		Private _NumBanco_ffbc_W As AggregateParameter = Nothing
		Private _Conta_ffbc_W As AggregateParameter = Nothing
		Private _entity As BusinessEntity
		
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
				
		''' <summary>
		''' Created once per clause; each property read on it adds a new aggregate parameter to the
		''' Query.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter = Nothing
		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

	
		Public ReadOnly Property Empresa_ffbc() As AggregateParameter 
			Get
				If _Empresa_ffbc_W Is Nothing Then
					_Empresa_ffbc_W = TearOff.Empresa_ffbc
				End If
				Return _Empresa_ffbc_W
			End Get
		End Property

		Public ReadOnly Property TipoFef_ffbc() As AggregateParameter 
			Get
				If _TipoFef_ffbc_W Is Nothing Then
					_TipoFef_ffbc_W = TearOff.TipoFef_ffbc
				End If
				Return _TipoFef_ffbc_W
			End Get
		End Property

		Public ReadOnly Property Data_ffbc() As AggregateParameter 
			Get
				If _Data_ffbc_W Is Nothing Then
					_Data_ffbc_W = TearOff.Data_ffbc
				End If
				Return _Data_ffbc_W
			End Get
		End Property

		Public ReadOnly Property ContabilSocietario_ffbc() As AggregateParameter 
			Get
				If _ContabilSocietario_ffbc_W Is Nothing Then
					_ContabilSocietario_ffbc_W = TearOff.ContabilSocietario_ffbc
				End If
				Return _ContabilSocietario_ffbc_W
			End Get
		End Property

		Public ReadOnly Property NumBanco_ffbc() As AggregateParameter 
			Get
				If _NumBanco_ffbc_W Is Nothing Then
					_NumBanco_ffbc_W = TearOff.NumBanco_ffbc
				End If
				Return _NumBanco_ffbc_W
			End Get
		End Property

		Public ReadOnly Property Conta_ffbc() As AggregateParameter 
			Get
				If _Conta_ffbc_W Is Nothing Then
					_Conta_ffbc_W = TearOff.Conta_ffbc
				End If
				Return _Conta_ffbc_W
			End Get
		End Property


		''' <summary>
		''' Clears the cached aggregate parameters and flushes them from the Query in one step.
		''' </summary>
		Public Sub AggregateClauseReset()
			_Empresa_ffbc_W = Nothing
			_TipoFef_ffbc_W = Nothing
			_Data_ffbc_W = Nothing
			_ContabilSocietario_ffbc_W = Nothing
			_NumBanco_ffbc_W = Nothing
			_Conta_ffbc_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

		End Sub

	
		''' <summary>
		''' Builds AggregateParameters from the column name and the matching Parameters entry and
		''' adds each to the Query's aggregate list.
		''' </summary>
		<ComVisible(False)> _
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

		
			Public ReadOnly Property Empresa_ffbc() As AggregateParameter
				Get
					' Unlike where parameters, aggregate parameters are added without the
					' QuerySource.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_ffbc, Parameters.Empresa_ffbc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoFef_ffbc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoFef_ffbc, Parameters.TipoFef_ffbc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Data_ffbc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Data_ffbc, Parameters.Data_ffbc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContabilSocietario_ffbc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ContabilSocietario_ffbc, Parameters.ContabilSocietario_ffbc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumBanco_ffbc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumBanco_ffbc, Parameters.NumBanco_ffbc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Conta_ffbc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Conta_ffbc, Parameters.Conta_ffbc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
	End Class
	
	''' <summary>
	''' Wraps one JoinParameter taken from JoinsProxy and exposes its join conditions per column,
	''' plus the result-column list of the joined table.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause
		Private _Empresa_ffbc_J As JoinCondition = Nothing
		Private _TipoFef_ffbc_J As JoinCondition = Nothing
		Private _Data_ffbc_J As JoinCondition = Nothing
		Private _ContabilSocietario_ffbc_J As JoinCondition = Nothing
		Private _NumBanco_ffbc_J As JoinCondition = Nothing
		Private _Conta_ffbc_J As JoinCondition = Nothing
		Private _joinparameter As JoinParameter
		
		''' <summary>
		''' The wrapped JoinParameter holds the real conditions; the cached fields in this class
		''' only avoid repeated lookups.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
				
		Private _tearOff As TearOffJoinParameter = Nothing
		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

	
		''' <summary>
		''' Adds a column of the joined table to the result through the wrapped JoinParameter.
		''' </summary>
		Public Sub AddResultColumn (ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
	
		Public Sub ClearResultColumn ()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
			
		''' <summary>
		''' Clears the stored conditions and all six cached references together, so later property
		''' reads rebuild and re-add their conditions.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Empresa_ffbc_J = Nothing
			Me._TipoFef_ffbc_J = Nothing
			Me._Data_ffbc_J = Nothing
			Me._ContabilSocietario_ffbc_J = Nothing
			Me._NumBanco_ffbc_J = Nothing
			Me._Conta_ffbc_J = Nothing
		End Sub

		Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As DAL.WhereParameter.Operand = DAL.WhereParameter.Operand.Equal) As DAL.JoinCondition	
		
			Dim ColumnName as String

			If (FromJoinClause Is Nothing) Then
			  ColumnName = ColumnParameter.Name.Replace("@", "")
			Else
			  ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "]." + "[" & ColumnParameter.Name.Replace("@", "") & "]"
			End IF
		
			Dim Condition As DAL.JoinCondition
			' An existing condition under the same name is returned as it is, so a second call
			' with another Operand does not change it.
			If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
				Condition = Me._joinparameter.JoinConditions(ColumnName)
			Else
				' New conditions get an empty third argument and Nothing for the last two, unlike
				' the tear-off conditions, which pass the table name.
				Condition = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				
				Me._joinparameter.AddJoinCondition(Condition)
			End If

			Return Condition
		End Function

	
		Public ReadOnly Property Empresa_ffbc() As JoinCondition
			Get
				If _Empresa_ffbc_J Is Nothing Then
					_Empresa_ffbc_J = TearOff.Empresa_ffbc
				End If
				Return _Empresa_ffbc_J
			End Get
		End Property

		Public ReadOnly Property TipoFef_ffbc() As JoinCondition
			Get
				If _TipoFef_ffbc_J Is Nothing Then
					_TipoFef_ffbc_J = TearOff.TipoFef_ffbc
				End If
				Return _TipoFef_ffbc_J
			End Get
		End Property

		Public ReadOnly Property Data_ffbc() As JoinCondition
			Get
				If _Data_ffbc_J Is Nothing Then
					_Data_ffbc_J = TearOff.Data_ffbc
				End If
				Return _Data_ffbc_J
			End Get
		End Property

		Public ReadOnly Property ContabilSocietario_ffbc() As JoinCondition
			Get
				If _ContabilSocietario_ffbc_J Is Nothing Then
					_ContabilSocietario_ffbc_J = TearOff.ContabilSocietario_ffbc
				End If
				Return _ContabilSocietario_ffbc_J
			End Get
		End Property

		Public ReadOnly Property NumBanco_ffbc() As JoinCondition
			Get
				If _NumBanco_ffbc_J Is Nothing Then
					_NumBanco_ffbc_J = TearOff.NumBanco_ffbc
				End If
				Return _NumBanco_ffbc_J
			End Get
		End Property

		Public ReadOnly Property Conta_ffbc() As JoinCondition
			Get
				If _Conta_ffbc_J Is Nothing Then
					_Conta_ffbc_J = TearOff.Conta_ffbc
				End If
				Return _Conta_ffbc_J
			End Get
		End Property


		''' <summary>
		''' Looks up or creates the join condition for each column, keyed by the plain column name
		''' in the wrapped JoinParameter.
		''' </summary>
		<ComVisible(False)> _
		Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property Empresa_ffbc() As JoinCondition
				Get
					Dim where As JoinCondition
					' Because the lookup is done in the shared JoinConditions, a new JoinClause
					' wrapper for the same alias finds the existing condition instead of adding a
					' duplicate.
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_ffbc) Then
						where = _clause.JoinConditions(ColumnNames.Empresa_ffbc)
					Else
						' New conditions use equality and carry "FechaFiscalBancoConta" as their
						' last argument.
						where = New JoinCondition(ColumnNames.Empresa_ffbc, _FechaFiscalBancoConta.Parameters.Empresa_ffbc, "", DAL.WhereParameter.Operand.Equal,false, Nothing, "FechaFiscalBancoConta")
						Me._clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoFef_ffbc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoFef_ffbc) Then
						where = _clause.JoinConditions(ColumnNames.TipoFef_ffbc)
					Else
						where = New JoinCondition(ColumnNames.TipoFef_ffbc, _FechaFiscalBancoConta.Parameters.TipoFef_ffbc, "", DAL.WhereParameter.Operand.Equal,false, Nothing, "FechaFiscalBancoConta")
						Me._clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property Data_ffbc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Data_ffbc) Then
						where = _clause.JoinConditions(ColumnNames.Data_ffbc)
					Else
						where = New JoinCondition(ColumnNames.Data_ffbc, _FechaFiscalBancoConta.Parameters.Data_ffbc, "", DAL.WhereParameter.Operand.Equal,false, Nothing, "FechaFiscalBancoConta")
						Me._clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property ContabilSocietario_ffbc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ContabilSocietario_ffbc) Then
						where = _clause.JoinConditions(ColumnNames.ContabilSocietario_ffbc)
					Else
						where = New JoinCondition(ColumnNames.ContabilSocietario_ffbc, _FechaFiscalBancoConta.Parameters.ContabilSocietario_ffbc, "", DAL.WhereParameter.Operand.Equal,false, Nothing, "FechaFiscalBancoConta")
						Me._clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property NumBanco_ffbc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumBanco_ffbc) Then
						where = _clause.JoinConditions(ColumnNames.NumBanco_ffbc)
					Else
						where = New JoinCondition(ColumnNames.NumBanco_ffbc, _FechaFiscalBancoConta.Parameters.NumBanco_ffbc, "", DAL.WhereParameter.Operand.Equal,false, Nothing, "FechaFiscalBancoConta")
						Me._clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property Conta_ffbc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Conta_ffbc) Then
						where = _clause.JoinConditions(ColumnNames.Conta_ffbc)
					Else
						where = New JoinCondition(ColumnNames.Conta_ffbc, _FechaFiscalBancoConta.Parameters.Conta_ffbc, "", DAL.WhereParameter.Operand.Equal,false, Nothing, "FechaFiscalBancoConta")
						Me._clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property


			Private _clause as JoinParameter
		End Class
	End Class	
	''' <summary>
	''' Join list attached to the entity's Query, with a string indexer that wraps a named join in a
	''' JoinClause.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter
		
		''' <summary>
		''' Returns Nothing for an alias that is not in the list, so callers must check the result
		''' before using it.
		''' </summary>
		Public Overloads Default ReadOnly Property Item(ByVal JoinedAlias As String) as JoinClause
			Get	
				If Me.Contains(JoinedAlias) Then			
					' A new JoinClause is built on each read, so its cached condition fields last
					' only as long as the caller keeps that wrapper; the conditions themselves
					' stay in the JoinParameter.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get	

		End Property
	End Class	
End Class
