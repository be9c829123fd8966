' Maps rows of the AprovacaoCaixaObra table onto an entity built over
' Talledex.UAU.DAL.SqlClientEntity, exposing each column both as a typed property and as a string
' property that turns an empty string into a database null. Reads go through LoadAll or
' LoadByPrimaryKey into the base class cursor; the column properties and GetInfoData then read the
' current row. AddNew, Insert, Alter and Delete take an AprovacaoCaixaObraInfo, validate it and
' hand it to the base class, which asks for ADO commands through GetInsertCommand,
' GetUpdateCommand and GetDeleteCommand. Those commands depend on CreateParameters and the
' Parameters class producing parameters in one fixed order. Nested WhereClause, AggregateClause
' and JoinClause objects register filter, aggregate and join conditions on the entity's Query,
' caching one object per column until their reset methods run.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

Public MustInherit Class _AprovacaoCaixaObra
	Inherits Talledex.UAU.DAL.SqlClientEntity

    Public Sub New() 
        ' QuerySource is the table name spliced into the SELECT, INSERT and DELETE texts below and
        ' passed with each registered where parameter, so it is set here before any load or
        ' command can be built.
        Me.QuerySource = "AprovacaoCaixaObra"
    End Sub

   ''' <summary>
   ''' Adds nothing to the base behaviour; the overload that takes an info object calls
   ''' MyBase.AddNew directly rather than going through this override.
   ''' </summary>
   Public Overrides Sub AddNew()
	    MyBase.AddNew()
	End Sub


	Public Function LoadAll() As Boolean
	
		Dim parametros As ListDictionary = Nothing
		' A plain SELECT * over the whole table with no parameter list (parametros stays Nothing),
		' so the cursor is filled with every row; the Boolean result is whatever LoadFromSql
		' reports.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

	''' <summary>
	''' The text is built in pieces: first the parameter declaration returned by
	''' CriaDeclaracaoParametros for the key, then the SELECT with its WHERE keyword, and finally
	''' the key condition from GetWherePrimaryKey, which is appended only in the LoadFromSql call.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_ApCx As Integer) As Boolean

		Dim parametros As ListDictionary = New ListDictionary()
		Dim whereSql As String = ""

		parametros.Add(_AprovacaoCaixaObra.Parameters.Num_ApCx, Num_ApCx)
		Dim sqlcmd As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		
		' whereSql is still empty at this point, so sqlcmd ends in "WHERE " with nothing after it;
		' the key value itself is carried in parametros under @Num_ApCx.
		sqlcmd = sqlcmd + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + whereSql
		
		' Reassigning whereSql does not change sqlcmd; the condition reaches the query only
		' because it is concatenated again in the return statement, so that concatenation must
		' stay.
		whereSql = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(sqlcmd + whereSql, parametros, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' One holder per entity instance for the Field references each typed property passes to
    ''' GetField together with its column name.
    ''' </summary>
    Private fields As New MyFields()
    ''' <summary>
    ''' Both clause fields start as Nothing and are created on first access of Where or Aggregate,
    ''' so each entity has one clause object that accumulates conditions across calls.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing

    Public Function ColumnNamesCOM() As AprovacaoCaixaObraColumnNames
        ' A Static local in an instance method is kept per instance, so each entity creates one
        ' AprovacaoCaixaObraColumnNames on the first call and returns that same object afterwards.
        Static columns As AprovacaoCaixaObraColumnNames
        If columns Is Nothing Then
            columns = New AprovacaoCaixaObraColumnNames()
        End If
        Return columns
    End Function

    ''' <summary>
    ''' The typed properties read and write the current cursor row through the base GetX and SetX
    ''' pair for the column type: Integer for the three number columns, Short for EmpresaProc_ApCx,
    ''' String for ObraProc_ApCx and Usuario_ApCx, Byte for Status_ApCx and DateTime for Data_ApCx,
    ''' matching the SqlDbType of each entry in Parameters.
    ''' </summary>
    Public Overridable Property Num_ApCx() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_ApCx, "Num_ApCx"))
        End Get
        Set(ByVal value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Num_ApCx, "Num_ApCx"), value)
        End Set
    End Property

    Public Overridable Property Num_SolCx() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_SolCx, "Num_SolCx"))
        End Get
        Set(ByVal value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Num_SolCx, "Num_SolCx"), value)
        End Set
    End Property

    Public Overridable Property NumProc_ApCx() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumProc_ApCx, "NumProc_ApCx"))
        End Get
        Set(ByVal value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumProc_ApCx, "NumProc_ApCx"), value)
        End Set
    End Property

    Public Overridable Property EmpresaProc_ApCx() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.EmpresaProc_ApCx, "EmpresaProc_ApCx"))
        End Get
        Set(ByVal value As Short)
            MyBase.SetShort(MyBase.GetField(fields.EmpresaProc_ApCx, "EmpresaProc_ApCx"), value)
        End Set
    End Property

    Public Overridable Property ObraProc_ApCx() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ObraProc_ApCx, "ObraProc_ApCx"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.ObraProc_ApCx, "ObraProc_ApCx"), value)
        End Set
    End Property

    Public Overridable Property Usuario_ApCx() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Usuario_ApCx, "Usuario_ApCx"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.Usuario_ApCx, "Usuario_ApCx"), value)
        End Set
    End Property

    ''' <summary>
    ''' Byte lines up with the TinyInt parameter, so the .NET side holds values from 0 to 255.
    ''' </summary>
    Public Overridable Property Status_ApCx() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Status_ApCx, "Status_ApCx"))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Status_ApCx, "Status_ApCx"), value)
        End Set
    End Property

    Public Overridable Property Data_ApCx() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.Data_ApCx, "Data_ApCx"))
        End Get
        Set(ByVal value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.Data_ApCx, "Data_ApCx"), value)
        End Set
    End Property

    ''' <summary>
    ''' The s_ properties are string forms of the typed ones. The getter checks IsColumnNull first,
    ''' so a null column reads as String.Empty without any conversion; the setter stores null for an
    ''' empty value and otherwise converts the text through the base SetXAsString and routes it
    ''' through the typed setter.
    ''' </summary>
    Public Overridable Property s_Num_ApCx() As String
        Get
            If MyBase.IsColumnNull("Num_ApCx") Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_ApCx, "Num_ApCx"))
        End Get
        Set(ByVal Value As String)
            ' The Visual Basic = operator treats Nothing as equal to String.Empty, so both Nothing
            ' and "" store a null; any other text, including spaces, goes to SetIntegerAsString.
            If String.Empty = Value Then
                MyBase.SetColumnNull("Num_ApCx")
            Else
                Me.Num_ApCx = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Num_SolCx() As String
        Get
            If MyBase.IsColumnNull("Num_SolCx") Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_SolCx, "Num_SolCx"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Num_SolCx")
            Else
                Me.Num_SolCx = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumProc_ApCx() As String
        Get
            If MyBase.IsColumnNull("NumProc_ApCx") Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProc_ApCx, "NumProc_ApCx"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumProc_ApCx")
            Else
                Me.NumProc_ApCx = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_EmpresaProc_ApCx() As String
        Get
            If MyBase.IsColumnNull("EmpresaProc_ApCx") Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaProc_ApCx, "EmpresaProc_ApCx"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("EmpresaProc_ApCx")
            Else
                Me.EmpresaProc_ApCx = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For the text columns this rule means an empty string can never be stored through
    ''' s_ObraProc_ApCx; it always becomes a null column.
    ''' </summary>
    Public Overridable Property s_ObraProc_ApCx() As String
        Get
            If MyBase.IsColumnNull("ObraProc_ApCx") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraProc_ApCx, "ObraProc_ApCx"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ObraProc_ApCx")
            Else
                Me.ObraProc_ApCx = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Usuario_ApCx() As String
        Get
            If MyBase.IsColumnNull("Usuario_ApCx") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Usuario_ApCx, "Usuario_ApCx"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Usuario_ApCx")
            Else
                Me.Usuario_ApCx = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Status_ApCx() As String
        Get
            If MyBase.IsColumnNull("Status_ApCx") Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(fields.Status_ApCx, "Status_ApCx"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Status_ApCx")
            Else
                Me.Status_ApCx = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Example: setting s_Data_ApCx = "" makes IsColumnNull("Data_ApCx") true, and the getter then
    ''' returns "" without calling GetDateTimeAsString.
    ''' </summary>
    Public Overridable Property s_Data_ApCx() As String
        Get
            If MyBase.IsColumnNull("Data_ApCx") Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Data_ApCx, "Data_ApCx"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Data_ApCx")
            Else
                Me.Data_ApCx = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Created once per entity with a back reference to it, so conditions added through it go to
    ''' this entity's Query.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

	''' <summary>
	''' Placeholders are positional, so the INSERT depends on the order set by CreateParameters: the
	''' seven data parameters fill the VALUES list in order, and Num_ApCx, appended last, binds to
	''' the trailing ? of the SELECT, which receives SCOPE_IDENTITY().
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        Dim fldList As New System.Text.StringBuilder()
        Dim wfldList As New System.Text.StringBuilder()
        Dim param As UAUADODB.Parameter

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        For Each param In cmd.Parameters
            ' Saltaremos a coluna de identity
            If param.Name = _AprovacaoCaixaObra.Parameters.Num_ApCx.Name Then
                ' The identity column is left out of the column and value lists because the
                ' database assigns it; its parameter stays in the collection for the output
                ' binding below.
                Continue For
            End If
            ' Parameter names carry an @ prefix, so "@Num_SolCx" becomes "[Num_SolCx]," in the
            ' list.
            fldList.Append("[")
            fldList.Append(param.Name.Replace("@", ""))
            fldList.Append("],")

            ' One ? per listed column; with seven data columns wfldList is "?,?,?,?,?,?,?," before
            ' trimming.
            wfldList.Append("?,")
        Next
        Dim param1 As UAUADODB.Parameter = New UAUADODB.ParameterClass()
        ' Marks the key parameter as output so the value set by SELECT ? = SCOPE_IDENTITY() can be
        ' read back after execution.
        cmd.Parameters.Item(_AprovacaoCaixaObra.Parameters.Num_ApCx.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput
        ' ToString(0, Length - 1) drops the trailing comma of each list, giving INSERT INTO
        ' [AprovacaoCaixaObra] ([Num_SolCx],...,[Data_ApCx]) VALUES (?,?,?,?,?,?,?) followed by
        ' SELECT ? = SCOPE_IDENTITY().
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
              New Object() {Me.QuerySource, fldList.ToString(0, (fldList.Length - 1)), wfldList.ToString(0, (wfldList.Length - 1)), "?"})

        Return cmd
    End Function

	''' <summary>
	''' Uses the same full parameter set as the insert, Num_ApCx included; the statement text comes
	''' from the base GetSQLUpdate working over that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function

    ''' <summary>
    ''' Only the key parameter is appended, and the text is the declaration CriaDeclaracaoParametros
    ''' returns for that command followed by a DELETE restricted by GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim whereSQL As New System.Text.StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		cmd.Parameters.Append(_AprovacaoCaixaObra.Parameters.Num_ApCx)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText = cmd.CommandText & "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
		Return cmd
    End Function

    ''' <summary>
    ''' The append order is fixed: the seven data columns in table order, then Num_ApCx last.
    ''' GetInsertCommand binds values by position and needs the key in last place; moving it would
    ''' shift every value by one column.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(_AprovacaoCaixaObra.Parameters.Num_SolCx)
        cmd.Parameters.Append(_AprovacaoCaixaObra.Parameters.NumProc_ApCx)
        cmd.Parameters.Append(_AprovacaoCaixaObra.Parameters.EmpresaProc_ApCx)
        cmd.Parameters.Append(_AprovacaoCaixaObra.Parameters.ObraProc_ApCx)
        cmd.Parameters.Append(_AprovacaoCaixaObra.Parameters.Usuario_ApCx)
        cmd.Parameters.Append(_AprovacaoCaixaObra.Parameters.Status_ApCx)
        cmd.Parameters.Append(_AprovacaoCaixaObra.Parameters.Data_ApCx)
        cmd.Parameters.Append(_AprovacaoCaixaObra.Parameters.Num_ApCx)
    End Sub

#Region "Designmer Code"

    ''' <summary>
    ''' Num_ApCx is named both as the only primary key column and as the identity column, so the one
    ''' key column is also the one the database fills on insert.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String(){"Num_ApCx"}
	End Function

	Protected Overrides Function GetIdentityField() As String
		Return "Num_ApCx"
	End Function

	''' <summary>
	''' The cursor is positioned by rewinding and stepping forward, so the cost grows with Index.
	''' Index is zero based: 2 gives two MoveNext calls and the third row. An Index at or past
	''' RowCount steps RowCount - 1 times from the first row, which leaves the cursor on the last
	''' row.
	''' Zero or a negative value leaves it on the first row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim cont As Integer
		If Index >= Me.RowCount Then
			Me.Rewind()
			' With no rows loaded every Index from zero up takes this branch, and the range 0 To
			' -2 runs no steps, so only Rewind happens.
			For cont = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
			Exit Sub
		End If

		If Index <= 0 Then
			Me.Rewind()
			Exit Sub
		End If

		Me.Rewind()
		For cont = 0 To Index - 1
			Me.MoveNext()
		Next
	End Sub

	''' <summary>
	''' Created lazily by Joins; later calls return the same proxy, so joins added through it
	''' accumulate.
	''' </summary>
	Private _joins As JoinsProxy = Nothing

	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If (_joins Is Nothing) Then
				_joins = New JoinsProxy()
				' SetJoins runs only when the proxy is first created, so the Query keeps that one
				' proxy for the entity's lifetime.
				Me.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

#End Region	

	''' <summary>
	''' Single validation entry used by AddNew, Insert and Alter; the catch only rethrows, so a
	''' validation exception reaches the caller as raised.
	''' </summary>
	Private Sub ValidaDados(ByVal objAprovacaoCaixaObraInfo As AprovacaoCaixaObraInfo)
		Try
            ValidaDadosNotNull(objAprovacaoCaixaObraInfo)
			
		Catch ex As Exception
			Throw
		End Try

	End Sub

	Private Sub ValidaDELETE(ByVal Num_ApCx As Integer)

	End Sub

	''' <summary>
	''' Only Usuario_ApCx and Data_ApCx are checked; every other column passes with whatever the
	''' info object holds.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objAprovacaoCaixaObraInfo As AprovacaoCaixaObraInfo)

		' Failing column names are appended with a trailing comma, so with both failing msg is
		' "Usuario_ApCx,Data_ApCx,", and an empty msg means the info object passed.
		Dim msg As String = ""
		Try
        
			' Is Nothing catches a missing string; an empty string passes this check.
			If objAprovacaoCaixaObraInfo.Usuario_ApCx Is Nothing Then
				msg = msg  & "Usuario_ApCx,"
			End If			
			' Data_ApCx is flagged when it compares equal to the text "#12:00:00 AM#"; any other
			' date passes.
			If objAprovacaoCaixaObraInfo.Data_ApCx = "#12:00:00 AM#" Then
				msg = msg  & "Data_ApCx,"
			End If			
			If msg <> "" Then
				' Raised inside the Try, so it goes through the rethrowing catch straight to the
				' caller of ValidaDados.
				Throw New ExceptionValoresInvalidos("", msg)
			End If
		Catch ex As Exception
			Throw
        End Try

     End Sub

     ' cria um novo record
     Public Overloads Sub AddNew(ByVal objAprovacaoCaixaObraInfo As AprovacaoCaixaObraInfo)
         ' Validation runs before the cursor moves or a row is added, so rejected input leaves the
         ' loaded rows as they were.
         Try
             ValidaDados(objAprovacaoCaixaObraInfo)

             ' Comparing an Integer with Nothing is comparing with 0, so the key lookup runs only
             ' when rows are loaded; with none loaded a new row is always added.
             If Me.RowCount <> Nothing Then
                 ' Searches for the row whose key matches the info object; when found, the cursor
                 ' stays on it and the assignments below overwrite that row instead of adding one.
                 Me.FindByPrimaryKey(objAprovacaoCaixaObraInfo)
                 ' EOF after the search means no match, so a row is appended. Example: with rows
                 ' keyed 3 and 5 loaded, an info keyed 5 overwrites row 5, while one keyed 8 adds
                 ' a row.
                 If Me.DefaultView.EOF Then
                     MyBase.AddNew()
                 End If
             Else
                 MyBase.AddNew()
             End If
               
                     ' Num_ApCx is not copied, so a new row's key is left to the identity handling
                     ' of the insert command. NumProc_ApCx, EmpresaProc_ApCx and ObraProc_ApCx
                     ' copy the info's null state; the remaining columns are copied as plain
                     ' values.
                     Me.Num_SolCx = objAprovacaoCaixaObraInfo.Num_SolCx
                     
                         If objAprovacaoCaixaObraInfo.IsColumnNull(objAprovacaoCaixaObraInfo.ColumnNames().NumProc_ApCx) Then
                             SetColumnNull(objAprovacaoCaixaObraInfo.ColumnNames().NumProc_ApCx)
                         Else
                             Me.NumProc_ApCx = objAprovacaoCaixaObraInfo.NumProc_ApCx
                         End If
                       
                         If objAprovacaoCaixaObraInfo.IsColumnNull(objAprovacaoCaixaObraInfo.ColumnNames().EmpresaProc_ApCx) Then
                             SetColumnNull(objAprovacaoCaixaObraInfo.ColumnNames().EmpresaProc_ApCx)
                         Else
                             Me.EmpresaProc_ApCx = objAprovacaoCaixaObraInfo.EmpresaProc_ApCx
                         End If
                       
                         If objAprovacaoCaixaObraInfo.IsColumnNull(objAprovacaoCaixaObraInfo.ColumnNames().ObraProc_ApCx) Then
                             SetColumnNull(objAprovacaoCaixaObraInfo.ColumnNames().ObraProc_ApCx)
                         Else
                             Me.ObraProc_ApCx = objAprovacaoCaixaObraInfo.ObraProc_ApCx
                         End If
                       
                     Me.Usuario_ApCx = objAprovacaoCaixaObraInfo.Usuario_ApCx
                     Me.Status_ApCx = objAprovacaoCaixaObraInfo.Status_ApCx
                     Me.Data_ApCx = objAprovacaoCaixaObraInfo.Data_ApCx
                     
         Catch ex As Exception
             Throw
         End Try

     End Sub

     ' Inserts na base de dados e retorna o valor da nova chave, se esta fore identity
     Public Function Insert(ByVal objAprovacaoCaixaObraInfo As AprovacaoCaixaObraInfo) As Integer
         ' Validates, then lets the base Insert persist the info; the returned value is read from
         ' the info object afterwards, so it is the new identity only if the base call writes it
         ' back there.
         Try
             ValidaDados(objAprovacaoCaixaObraInfo)
             MyBase.Insert(objAprovacaoCaixaObraInfo)
             Return objAprovacaoCaixaObraInfo.Num_ApCx
         Catch ex As Exception
             Throw
         End Try

    End Function

    ' altera um registro
    Public Sub Alter(ByVal objAprovacaoCaixaObraInfo As AprovacaoCaixaObraInfo)
        ' Same validation as Insert; the base Alter receives the info object unchanged.
        Try
            ValidaDados(objAprovacaoCaixaObraInfo)
            MyBase.Alter(objAprovacaoCaixaObraInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ' Deleta um registro da tabela AprovacaoCaixaObra
    Public Sub Delete(ByVal Num_ApCx As Integer)        
		' Builds an info object carrying only the key, so the other overload needs nothing but
		' Num_ApCx to find and remove the row.
		Try
			ValidaDELETE(Num_ApCx)
              
			Dim _AprovacaoCaixaObraInfo As AprovacaoCaixaObraInfo = New AprovacaoCaixaObraInfo
             
            
			_AprovacaoCaixaObraInfo.Num_ApCx = Num_ApCx
			Me.Delete(_AprovacaoCaixaObraInfo)                          
		Catch ex As Exception
         Throw
        End Try
    End Sub

    ' Deleta um registro da tabela AprovacaoCaixaObra
    Public Sub Delete(ByVal objAprovacaoCaixaObraInfo As AprovacaoCaixaObraInfo)
        Dim _AprovacaoCaixaObraDAO As _AprovacaoCaixaObra = New AprovacaoCaixaObra
              
        ' Removes the row in the database first through MyBase.Delete, then, when rows are loaded
        ' locally, removes the matching local row too so the cursor no longer shows it. The saved
        ' position and filter are restored afterwards, keeping the caller's place.
        Try
			ValidaDELETE(objAprovacaoCaixaObraInfo.Num_ApCx)
			' efetua deleção
            MyBase.Delete(objAprovacaoCaixaObraInfo)	
			' Caso a tabela possua registros
			If Me.RowCount <> Nothing Then
				' Guarda a posição e filtro atuais
				Me.ArmazenarPosicaoEFiltro()
                ' A fresh info with just the key drives the search, so other values in the
                ' caller's object play no part in locating the local row.
                Dim checkinfo As New AprovacaoCaixaObraInfo                
                checkinfo.Num_ApCx = objAprovacaoCaixaObraInfo.Num_ApCx
                						
				Me.FindByPrimaryKey(checkinfo)
					
				' Not EOF means a loaded row has that key; when none was loaded, nothing local
				' changes.
				If Not Me.DefaultView.EOF Then
                    
					' Deletes only the current row of the view and accepts that single change
					' immediately rather than leaving it pending.
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If 	

				' Retoma a posição e filtro armazenados
				Me.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
         Throw
        End Try
    End Sub

    ' Devolve um objeto AprovacaoCaixaObraInfo baseado no registro corrente
    Public Function GetInfoData() As AprovacaoCaixaObraInfo

        ' Values are read from the current row only. NumProc_ApCx, EmpresaProc_ApCx and
        ' ObraProc_ApCx are skipped when null, so on the returned object they keep whatever a new
        ' AprovacaoCaixaObraInfo starts with.
        Dim objAprovacaoCaixaObraInfo As New AprovacaoCaixaObraInfo()

        ' The condition is false when EOF or BOF is true, which means there is no current row. In
        ' that case a blank info object is returned and no exception is raised.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            
            objAprovacaoCaixaObraInfo.Num_ApCx = Me.Num_ApCx
            objAprovacaoCaixaObraInfo.Num_SolCx = Me.Num_SolCx
            
                If Not Me.IsColumnNull("NumProc_ApCx") Then
                    objAprovacaoCaixaObraInfo.NumProc_ApCx = Me.NumProc_ApCx
                End If
            
                If Not Me.IsColumnNull("EmpresaProc_ApCx") Then
                    objAprovacaoCaixaObraInfo.EmpresaProc_ApCx = Me.EmpresaProc_ApCx
                End If
            
                If Not Me.IsColumnNull("ObraProc_ApCx") Then
                    objAprovacaoCaixaObraInfo.ObraProc_ApCx = Me.ObraProc_ApCx
                End If
            
            ' These three are copied without a null check, so a null in any of them goes through
            ' the base typed getter as it stands.
            objAprovacaoCaixaObraInfo.Usuario_ApCx = Me.Usuario_ApCx
            objAprovacaoCaixaObraInfo.Status_ApCx = Me.Status_ApCx
            objAprovacaoCaixaObraInfo.Data_ApCx = Me.Data_ApCx
            
        End If

        Return objAprovacaoCaixaObraInfo

    End Function

#Region "Parameters"
	''' <summary>
	''' Each property calls CriaADODBAParameter again on every access instead of returning a stored
	''' object, so parameters appended to different commands come from separate calls. The names
	''' carry the @ prefix that GetInsertCommand and JoinClause.AddJoinCondition strip to get column
	''' names.
	''' </summary>
	<ComVisible(False)> Public Class Parameters 
		
		Public Shared ReadOnly Property Num_ApCx As UAUADODB.Parameter
			Get
			    Return UAUADODBUtil.CriaADODBAParameter("@Num_ApCx", SqlDbType.Int, 0) 
			End Get
		End Property
		
		Public Shared ReadOnly Property Num_SolCx As UAUADODB.Parameter
			Get
			    Return UAUADODBUtil.CriaADODBAParameter("@Num_SolCx", SqlDbType.Int, 0) 
			End Get
		End Property
		
		Public Shared ReadOnly Property NumProc_ApCx As UAUADODB.Parameter
			Get
			    Return UAUADODBUtil.CriaADODBAParameter("@NumProc_ApCx", SqlDbType.Int, 0) 
			End Get
		End Property
		
		Public Shared ReadOnly Property EmpresaProc_ApCx As UAUADODB.Parameter
			Get
			    ' Size is 0 for the fixed-size types; only the VarChar columns give a length: 5
			    ' for ObraProc_ApCx and 8 for Usuario_ApCx.
			    Return UAUADODBUtil.CriaADODBAParameter("@EmpresaProc_ApCx", SqlDbType.SmallInt, 0) 
			End Get
		End Property
		
		Public Shared ReadOnly Property ObraProc_ApCx As UAUADODB.Parameter
			Get
			    Return UAUADODBUtil.CriaADODBAParameter("@ObraProc_ApCx", SqlDbType.VarChar, 5) 
			End Get
		End Property
		
		Public Shared ReadOnly Property Usuario_ApCx As UAUADODB.Parameter
			Get
			    Return UAUADODBUtil.CriaADODBAParameter("@Usuario_ApCx", SqlDbType.VarChar, 8) 
			End Get
		End Property
		
		Public Shared ReadOnly Property Status_ApCx As UAUADODB.Parameter
			Get
			    Return UAUADODBUtil.CriaADODBAParameter("@Status_ApCx", SqlDbType.TinyInt, 0) 
			End Get
		End Property
		
		Public Shared ReadOnly Property Data_ApCx As UAUADODB.Parameter
			Get
			    Return UAUADODBUtil.CriaADODBAParameter("@Data_ApCx", SqlDbType.DateTime, 0) 
			End Get
		End Property


	End Class
#End Region	

	''' <summary>
	''' COM-visible set of column names returned by ColumnNamesCOM; the ColumnNames class below
	''' holds the same strings as constants and is hidden from COM.
	''' </summary>
	<ComClass()> _
	Public Class AprovacaoCaixaObraColumnNames
	
		Public ReadOnly Property Num_ApCx() As String 
			Get
				Return "Num_ApCx"
			End Get
		End Property
		
		Public ReadOnly Property Num_SolCx() As String 
			Get
				Return "Num_SolCx"
			End Get
		End Property
		
		Public ReadOnly Property NumProc_ApCx() As String 
			Get
				Return "NumProc_ApCx"
			End Get
		End Property
		
		Public ReadOnly Property EmpresaProc_ApCx() As String 
			Get
				Return "EmpresaProc_ApCx"
			End Get
		End Property
		
		Public ReadOnly Property ObraProc_ApCx() As String 
			Get
				Return "ObraProc_ApCx"
			End Get
		End Property
		
		Public ReadOnly Property Usuario_ApCx() As String 
			Get
				Return "Usuario_ApCx"
			End Get
		End Property
		
		Public ReadOnly Property Status_ApCx() As String 
			Get
				Return "Status_ApCx"
			End Get
		End Property
		
		Public ReadOnly Property Data_ApCx() As String 
			Get
				Return "Data_ApCx"
			End Get
		End Property


	End Class

	''' <summary>
	''' The same eight names as compile-time constants; WhereClause, AggregateClause and JoinClause
	''' use them to name the column of each condition they create.
	''' </summary>
	<ComVisible(False)> Public Class ColumnNames
		
		Public Const Num_ApCx As String = "Num_ApCx"
		Public Const Num_SolCx As String = "Num_SolCx"
		Public Const NumProc_ApCx As String = "NumProc_ApCx"
		Public Const EmpresaProc_ApCx As String = "EmpresaProc_ApCx"
		Public Const ObraProc_ApCx As String = "ObraProc_ApCx"
		Public Const Usuario_ApCx As String = "Usuario_ApCx"
		Public Const Status_ApCx As String = "Status_ApCx"
		Public Const Data_ApCx As String = "Data_ApCx"

	End Class


	''' <summary>
	''' Only a holder; each typed property passes its entry to the base GetField together with the
	''' column name.
	''' </summary>
	Private Class MyFields
		Public Property Num_ApCx As UAUADODB.Field
		Public Property Num_SolCx As UAUADODB.Field
		Public Property NumProc_ApCx As UAUADODB.Field
		Public Property EmpresaProc_ApCx As UAUADODB.Field
		Public Property ObraProc_ApCx As UAUADODB.Field
		Public Property Usuario_ApCx As UAUADODB.Field
		Public Property Status_ApCx As UAUADODB.Field
		Public Property Data_ApCx As UAUADODB.Field
	End Class
#Region "WhereClause"

    ''' <summary>
    ''' Works in two layers: TearOffWhereParameter creates and registers a new equality
    ''' WhereParameter on every property read, while the WhereClause properties of the same name
    ''' call it once and cache the result, so repeated reads of Where.Num_ApCx reuse one registered
    ''' condition.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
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

		''' <summary>
		''' Each property here adds a new parameter to the entity's Query every time it is read,
		''' together with QuerySource; reading one twice registers two conditions on the same
		''' column.
		''' </summary>
		<ComVisible(False)> Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Num_ApCx() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim whereParam As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Num_ApCx, Parameters.Num_ApCx, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					' Goes through the entity held by the clause, so the condition lands on the
					' Query of the entity that created this Where object.
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Num_SolCx() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim whereParam As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Num_SolCx, Parameters.Num_SolCx, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property NumProc_ApCx() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim whereParam As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumProc_ApCx, Parameters.NumProc_ApCx, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property EmpresaProc_ApCx() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim whereParam As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.EmpresaProc_ApCx, Parameters.EmpresaProc_ApCx, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property ObraProc_ApCx() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim whereParam As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.ObraProc_ApCx, Parameters.ObraProc_ApCx, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Usuario_ApCx() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim whereParam As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Usuario_ApCx, Parameters.Usuario_ApCx, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Status_ApCx() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim whereParam As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Status_ApCx, Parameters.Status_ApCx, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Data_ApCx() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim whereParam As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Data_ApCx, Parameters.Data_ApCx, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		
		''' <summary>
		''' Caches the first tear-off parameter; until WhereClauseReset runs, this property returns
		''' the same object that was handed to AddWhereParemeter.
		''' </summary>
		Public ReadOnly Property Num_ApCx() As Talledex.UAU.DAL.WhereParameter 
			Get
				If Me._Num_ApCx_W Is Nothing Then
					Me._Num_ApCx_W = TearOff.Num_ApCx
				End If
				Return Me._Num_ApCx_W
			End Get
		End Property

		Public ReadOnly Property Num_SolCx() As Talledex.UAU.DAL.WhereParameter 
			Get
				If Me._Num_SolCx_W Is Nothing Then
					Me._Num_SolCx_W = TearOff.Num_SolCx
				End If
				Return Me._Num_SolCx_W
			End Get
		End Property

		Public ReadOnly Property NumProc_ApCx() As Talledex.UAU.DAL.WhereParameter 
			Get
				If Me._NumProc_ApCx_W Is Nothing Then
					Me._NumProc_ApCx_W = TearOff.NumProc_ApCx
				End If
				Return Me._NumProc_ApCx_W
			End Get
		End Property

		Public ReadOnly Property EmpresaProc_ApCx() As Talledex.UAU.DAL.WhereParameter 
			Get
				If Me._EmpresaProc_ApCx_W Is Nothing Then
					Me._EmpresaProc_ApCx_W = TearOff.EmpresaProc_ApCx
				End If
				Return Me._EmpresaProc_ApCx_W
			End Get
		End Property

		Public ReadOnly Property ObraProc_ApCx() As Talledex.UAU.DAL.WhereParameter 
			Get
				If Me._ObraProc_ApCx_W Is Nothing Then
					Me._ObraProc_ApCx_W = TearOff.ObraProc_ApCx
				End If
				Return Me._ObraProc_ApCx_W
			End Get
		End Property

		Public ReadOnly Property Usuario_ApCx() As Talledex.UAU.DAL.WhereParameter 
			Get
				If Me._Usuario_ApCx_W Is Nothing Then
					Me._Usuario_ApCx_W = TearOff.Usuario_ApCx
				End If
				Return Me._Usuario_ApCx_W
			End Get
		End Property

		Public ReadOnly Property Status_ApCx() As Talledex.UAU.DAL.WhereParameter 
			Get
				If Me._Status_ApCx_W Is Nothing Then
					Me._Status_ApCx_W = TearOff.Status_ApCx
				End If
				Return Me._Status_ApCx_W
			End Get
		End Property

		Public ReadOnly Property Data_ApCx() As Talledex.UAU.DAL.WhereParameter 
			Get
				If Me._Data_ApCx_W Is Nothing Then
					Me._Data_ApCx_W = TearOff.Data_ApCx
				End If
				Return Me._Data_ApCx_W
			End Get
		End Property

		Private _Num_ApCx_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Num_SolCx_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _NumProc_ApCx_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _EmpresaProc_ApCx_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ObraProc_ApCx_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Usuario_ApCx_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Status_ApCx_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Data_ApCx_W As Talledex.UAU.DAL.WhereParameter = Nothing



		''' <summary>
		''' Clears both sides: the cached parameters here and the Query's where list. Clearing only
		''' the caches would leave old conditions in the query; flushing only the query would leave
		''' these properties returning objects that are no longer registered.
		''' </summary>
		Public Sub WhereClauseReset()

			Me._Num_ApCx_W = Nothing
			Me._Num_SolCx_W = Nothing
			Me._NumProc_ApCx_W = Nothing
			Me._EmpresaProc_ApCx_W = Nothing
			Me._ObraProc_ApCx_W = Nothing
			Me._Usuario_ApCx_W = Nothing
			Me._Status_ApCx_W = Nothing
			Me._Data_ApCx_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As Talledex.UAU.DAL.BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class

	''' <summary>
	''' Mirrors WhereClause for aggregates: tear-off properties create and add an AggregateParameter
	''' on each read, the outer properties cache one per column, and AggregateClauseReset clears
	''' those caches and flushes the Query's aggregate list.
	''' </summary>
	<ComVisible(False)> Public Class AggregateClause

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

		<ComVisible(False)> Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
			''' <summary>
			''' Only the column name and its parameter are passed here, with no operand and no table
			''' name, unlike the where and join conditions.
			''' </summary>
			Public ReadOnly Property Num_ApCx() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim aggParam As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Num_ApCx, Parameters.Num_ApCx)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property Num_SolCx() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim aggParam As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Num_SolCx, Parameters.Num_SolCx)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property NumProc_ApCx() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim aggParam As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumProc_ApCx, Parameters.NumProc_ApCx)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property EmpresaProc_ApCx() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim aggParam As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.EmpresaProc_ApCx, Parameters.EmpresaProc_ApCx)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property ObraProc_ApCx() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim aggParam As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.ObraProc_ApCx, Parameters.ObraProc_ApCx)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property Usuario_ApCx() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim aggParam As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Usuario_ApCx, Parameters.Usuario_ApCx)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property Status_ApCx() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim aggParam As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Status_ApCx, Parameters.Status_ApCx)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property Data_ApCx() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim aggParam As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Data_ApCx, Parameters.Data_ApCx)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		
		
		Public ReadOnly Property Num_ApCx() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If Me._Num_ApCx_W Is Nothing Then
					Me._Num_ApCx_W = TearOff.Num_ApCx
				End If
				Return Me._Num_ApCx_W
			End Get
		End Property

		Public ReadOnly Property Num_SolCx() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If Me._Num_SolCx_W Is Nothing Then
					Me._Num_SolCx_W = TearOff.Num_SolCx
				End If
				Return Me._Num_SolCx_W
			End Get
		End Property

		Public ReadOnly Property NumProc_ApCx() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If Me._NumProc_ApCx_W Is Nothing Then
					Me._NumProc_ApCx_W = TearOff.NumProc_ApCx
				End If
				Return Me._NumProc_ApCx_W
			End Get
		End Property

		Public ReadOnly Property EmpresaProc_ApCx() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If Me._EmpresaProc_ApCx_W Is Nothing Then
					Me._EmpresaProc_ApCx_W = TearOff.EmpresaProc_ApCx
				End If
				Return Me._EmpresaProc_ApCx_W
			End Get
		End Property

		Public ReadOnly Property ObraProc_ApCx() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If Me._ObraProc_ApCx_W Is Nothing Then
					Me._ObraProc_ApCx_W = TearOff.ObraProc_ApCx
				End If
				Return Me._ObraProc_ApCx_W
			End Get
		End Property

		Public ReadOnly Property Usuario_ApCx() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If Me._Usuario_ApCx_W Is Nothing Then
					Me._Usuario_ApCx_W = TearOff.Usuario_ApCx
				End If
				Return Me._Usuario_ApCx_W
			End Get
		End Property

		Public ReadOnly Property Status_ApCx() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If Me._Status_ApCx_W Is Nothing Then
					Me._Status_ApCx_W = TearOff.Status_ApCx
				End If
				Return Me._Status_ApCx_W
			End Get
		End Property

		Public ReadOnly Property Data_ApCx() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If Me._Data_ApCx_W Is Nothing Then
					Me._Data_ApCx_W = TearOff.Data_ApCx
				End If
				Return Me._Data_ApCx_W
			End Get
		End Property


		Private _Num_ApCx_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Num_SolCx_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _NumProc_ApCx_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _EmpresaProc_ApCx_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _ObraProc_ApCx_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Usuario_ApCx_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Status_ApCx_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Data_ApCx_W As Talledex.UAU.DAL.AggregateParameter = Nothing


	
		''' <summary>
		''' Needs the same pairing as WhereClauseReset: the cached fields and the Query's aggregate
		''' list are cleared together so the next read registers a fresh parameter.
		''' </summary>
		Public Sub AggregateClauseReset()

		Me._Num_ApCx_W = Nothing
		Me._Num_SolCx_W = Nothing
		Me._NumProc_ApCx_W = Nothing
		Me._EmpresaProc_ApCx_W = Nothing
		Me._ObraProc_ApCx_W = Nothing
		Me._Usuario_ApCx_W = Nothing
		Me._Status_ApCx_W = Nothing
		Me._Data_ApCx_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As Talledex.UAU.DAL.BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class

	''' <summary>
	''' Wraps one JoinParameter from the join list. Unlike the where and aggregate tear-offs, the
	''' join tear-off checks the JoinConditions dictionary before adding, so one condition per
	''' column name is kept even when several JoinClause wrappers are made for the same join.
	''' </summary>
	<ComVisible(False)> Public Class JoinClause

		Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		

		''' <summary>
		''' One tear-off per JoinClause, working directly on the wrapped JoinParameter rather than
		''' on this wrapper.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property


		<ComVisible(False)> Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
        
				Me._clause = clause

			End Sub
		
		
			Public ReadOnly Property Num_ApCx() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim joinCond As Talledex.UAU.DAL.JoinCondition
					' Looks the plain column name up in JoinConditions and returns an existing
					' condition; otherwise it creates an equality condition with
					' "AprovacaoCaixaObra" as its last argument and adds it.
					If Me._clause.JoinConditions.ContainsKey("Num_ApCx") Then
						joinCond = Me._clause.JoinConditions("Num_ApCx")
					Else
						joinCond = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Num_ApCx, Parameters.Num_ApCx,"",Talledex.UAU.DAL.WhereParameter.Operand.Equal,False, Nothing, "AprovacaoCaixaObra")
						Me._clause.AddJoinCondition(joinCond)
					End If

					Return joinCond
				End Get
			End Property

			Public ReadOnly Property Num_SolCx() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim joinCond As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Num_SolCx") Then
						joinCond = Me._clause.JoinConditions("Num_SolCx")
					Else
						joinCond = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Num_SolCx, Parameters.Num_SolCx,"",Talledex.UAU.DAL.WhereParameter.Operand.Equal,False, Nothing, "AprovacaoCaixaObra")
						Me._clause.AddJoinCondition(joinCond)
					End If

					Return joinCond
				End Get
			End Property

			Public ReadOnly Property NumProc_ApCx() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim joinCond As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumProc_ApCx") Then
						joinCond = Me._clause.JoinConditions("NumProc_ApCx")
					Else
						joinCond = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumProc_ApCx, Parameters.NumProc_ApCx,"",Talledex.UAU.DAL.WhereParameter.Operand.Equal,False, Nothing, "AprovacaoCaixaObra")
						Me._clause.AddJoinCondition(joinCond)
					End If

					Return joinCond
				End Get
			End Property

			Public ReadOnly Property EmpresaProc_ApCx() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim joinCond As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("EmpresaProc_ApCx") Then
						joinCond = Me._clause.JoinConditions("EmpresaProc_ApCx")
					Else
						joinCond = New Talledex.UAU.DAL.JoinCondition(ColumnNames.EmpresaProc_ApCx, Parameters.EmpresaProc_ApCx,"",Talledex.UAU.DAL.WhereParameter.Operand.Equal,False, Nothing, "AprovacaoCaixaObra")
						Me._clause.AddJoinCondition(joinCond)
					End If

					Return joinCond
				End Get
			End Property

			Public ReadOnly Property ObraProc_ApCx() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim joinCond As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("ObraProc_ApCx") Then
						joinCond = Me._clause.JoinConditions("ObraProc_ApCx")
					Else
						joinCond = New Talledex.UAU.DAL.JoinCondition(ColumnNames.ObraProc_ApCx, Parameters.ObraProc_ApCx,"",Talledex.UAU.DAL.WhereParameter.Operand.Equal,False, Nothing, "AprovacaoCaixaObra")
						Me._clause.AddJoinCondition(joinCond)
					End If

					Return joinCond
				End Get
			End Property

			Public ReadOnly Property Usuario_ApCx() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim joinCond As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Usuario_ApCx") Then
						joinCond = Me._clause.JoinConditions("Usuario_ApCx")
					Else
						joinCond = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Usuario_ApCx, Parameters.Usuario_ApCx,"",Talledex.UAU.DAL.WhereParameter.Operand.Equal,False, Nothing, "AprovacaoCaixaObra")
						Me._clause.AddJoinCondition(joinCond)
					End If

					Return joinCond
				End Get
			End Property

			Public ReadOnly Property Status_ApCx() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim joinCond As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Status_ApCx") Then
						joinCond = Me._clause.JoinConditions("Status_ApCx")
					Else
						joinCond = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Status_ApCx, Parameters.Status_ApCx,"",Talledex.UAU.DAL.WhereParameter.Operand.Equal,False, Nothing, "AprovacaoCaixaObra")
						Me._clause.AddJoinCondition(joinCond)
					End If

					Return joinCond
				End Get
			End Property

			Public ReadOnly Property Data_ApCx() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim joinCond As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Data_ApCx") Then
						joinCond = Me._clause.JoinConditions("Data_ApCx")
					Else
						joinCond = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Data_ApCx, Parameters.Data_ApCx,"",Talledex.UAU.DAL.WhereParameter.Operand.Equal,False, Nothing, "AprovacaoCaixaObra")
						Me._clause.AddJoinCondition(joinCond)
					End If

					Return joinCond
				End Get
			End Property


			Private _clause As Talledex.UAU.DAL.JoinParameter
		End Class

		''' <summary>
		''' Marca o coluna  passada para ser trazida na query temporária.
		''' </summary>
		''' <param name="ColumnName">Name of the column.</param>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			' Column names passed here go straight to the JoinParameter's list of result columns
			' from the joined table.
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
	
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		   
		''' <summary>
		''' Protected, so only derived code can call it. The dictionary and the cached conditions
		''' are cleared together; clearing only the dictionary would leave the properties returning
		''' conditions that are no longer part of the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Num_ApCx_J = Nothing
			Me._Num_SolCx_J = Nothing
			Me._NumProc_ApCx_J = Nothing
			Me._EmpresaProc_ApCx_J = Nothing
			Me._ObraProc_ApCx_J = Nothing
			Me._Usuario_ApCx_J = Nothing
			Me._Status_ApCx_J = Nothing
			Me._Data_ApCx_J = Nothing
		End Sub


		Public Function AddJoinCondition(Byval FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition

			Dim join As Talledex.UAU.DAL.JoinCondition

			Dim columnName As String
			If (FromJoinClause Is Nothing) Then 
				columnName = ColumnParameter.Name.Replace("@","")
			else
				columnName = "["& (FromJoinClause._joinparameter.JoinedAlias) &"].[" & ColumnParameter.Name.Replace("@","") & "]"
			End If

			' The qualified key differs from the plain one, so a condition added here for
			' "[A].[Num_SolCx]" and one from the Num_SolCx property are stored under different
			' keys and can coexist.
			If Me._joinparameter.JoinConditions.ContainsKey(columnName) Then
				join = Me._joinparameter.JoinConditions(columnName)
			Else
				join = New Talledex.UAU.DAL.JoinCondition(columnName, ColumnParameter, "", Operand, false, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(join)
			End If

			Return join
		End Function

		''' <summary>
		''' Cached per JoinClause instance; because the JoinsProxy indexer makes a new JoinClause on
		''' each lookup, this cache does not carry across wrappers, but TearOff still finds the
		''' existing condition through JoinConditions.
		''' </summary>
		Public ReadOnly Property Num_ApCx() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._Num_ApCx_J Is Nothing Then
					Me._Num_ApCx_J = TearOff.Num_ApCx
				End If
				Return Me._Num_ApCx_J
			End Get
		End Property

		Public ReadOnly Property Num_SolCx() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._Num_SolCx_J Is Nothing Then
					Me._Num_SolCx_J = TearOff.Num_SolCx
				End If
				Return Me._Num_SolCx_J
			End Get
		End Property

		Public ReadOnly Property NumProc_ApCx() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._NumProc_ApCx_J Is Nothing Then
					Me._NumProc_ApCx_J = TearOff.NumProc_ApCx
				End If
				Return Me._NumProc_ApCx_J
			End Get
		End Property

		Public ReadOnly Property EmpresaProc_ApCx() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._EmpresaProc_ApCx_J Is Nothing Then
					Me._EmpresaProc_ApCx_J = TearOff.EmpresaProc_ApCx
				End If
				Return Me._EmpresaProc_ApCx_J
			End Get
		End Property

		Public ReadOnly Property ObraProc_ApCx() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._ObraProc_ApCx_J Is Nothing Then
					Me._ObraProc_ApCx_J = TearOff.ObraProc_ApCx
				End If
				Return Me._ObraProc_ApCx_J
			End Get
		End Property

		Public ReadOnly Property Usuario_ApCx() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._Usuario_ApCx_J Is Nothing Then
					Me._Usuario_ApCx_J = TearOff.Usuario_ApCx
				End If
				Return Me._Usuario_ApCx_J
			End Get
		End Property

		Public ReadOnly Property Status_ApCx() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._Status_ApCx_J Is Nothing Then
					Me._Status_ApCx_J = TearOff.Status_ApCx
				End If
				Return Me._Status_ApCx_J
			End Get
		End Property

		Public ReadOnly Property Data_ApCx() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._Data_ApCx_J Is Nothing Then
					Me._Data_ApCx_J = TearOff.Data_ApCx
				End If
				Return Me._Data_ApCx_J
			End Get
		End Property

		Private _Num_ApCx_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Num_SolCx_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _NumProc_ApCx_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _EmpresaProc_ApCx_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _ObraProc_ApCx_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Usuario_ApCx_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Status_ApCx_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Data_ApCx_J As Talledex.UAU.DAL.JoinCondition = Nothing

		Private _joinparameter As Talledex.UAU.DAL.JoinParameter
		Private _tearOff As TearOffJoinParameter

	End Class
	''' <summary>
	''' Exposes the entity's join list by alias; this is the object handed to Query.SetJoins by the
	''' Joins property.
	''' </summary>
	<ComVisible(False)> Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		Public Default ReadOnly Property Item(ByVal JoinedAlias as String) As JoinClause 
			Get
				if MyBase.Contains(JoinedAlias) Then
					' A new JoinClause wraps the stored JoinParameter on every lookup; an alias
					' not in the list gives Nothing, so callers must check the result before using
					' it.
					return new JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return nothing
				End If
			End Get
		End Property
	End Class
#End Region	

End Class
