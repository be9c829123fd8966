' Maps rows of the EntSaiEmpAplicLink source onto a SqlClientEntity base, with typed and
' string-form properties that read and write its eleven columns by name. GetInsertCommand,
' GetUpdateCommand and GetDeleteCommand build text commands from the same eleven parameters,
' always appended in one fixed order. The Info-based methods (AddNew, Insert, Alter, Delete,
' GetInfoData) copy values between the current row and an EntSaiEmpAplicLinkInfo object, and the
' Info-based AddNew, Insert and Alter first require ContaLink_esl and Conta_esl to be non-Nothing.
' Where and Aggregate each lazily create one clause object per entity; reading a column on them
' registers a parameter with the entity's Query, and their Reset methods clear both the cached
' parameters and that list. The nested Parameters and ColumnNames classes supply the parameter
' definitions and column-name strings that the rest of the class builds on.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL

Imports UAUADODB

''' <summary>
''' Declared MustInherit, so only a derived type can be created; everything here works against
''' whatever row the base currently has selected, and QuerySource is the single source name used by
''' every SQL text and where registration below.
''' </summary>
Public MustInherit Class _EntSaiEmpAplicLink
    Inherits SqlClientEntity

    ''' <summary>
    ''' QuerySource must be set before any load or command is built, because LoadAll, the INSERT and
    ''' DELETE texts and every where parameter read it; setting it here guarantees that for every
    ''' instance.
    ''' </summary>
    Public Sub New() 
        Me.QuerySource = "EntSaiEmpAplicLink"
    End Sub


	''' <summary>
	''' Only passes through to the base, which creates the new empty row; unlike the Info overload
	''' further down, it runs no validation and copies no values.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	
	''' <summary>
	''' Loads every row and column of QuerySource with a plain text command and returns the base's
	''' Boolean result unchanged; no filter from Where is applied on this path.
	''' </summary>
	Public Function LoadAll() As Boolean
	
    	' Nothing is passed because the SELECT text has no placeholders to bind.
    	Dim parameters As ListDictionary = Nothing
    	Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
		
	End Function

    ''' <summary>
    ''' Created on first call to ColumnNamesCOM and then reused, so every caller of that method gets
    ''' the same instance.
    ''' </summary>
    Private qr As EntSaiEmpAplicLinkColumnNames
    ''' <summary>
    ''' Returns the shared EntSaiEmpAplicLinkColumnNames instance, which exposes the same column
    ''' names as the ColumnNames constants through instance properties.
    ''' </summary>
    Public Overloads Function ColumnNamesCOM() As EntSaiEmpAplicLinkColumnNames
        If qr Is Nothing Then
            qr = New EntSaiEmpAplicLinkColumnNames()
        End If
        Return qr
    End Function

    ''' <summary>
    ''' Each typed property reads or writes one column through the base accessor matching its .NET
    ''' type, keyed by the ColumnNames constant; Short here pairs with the SmallInt parameter of the
    ''' same name, so a value written here is what the insert and update commands later send.
    ''' </summary>
    Public Overridable Property [EmpresaLink_esl] As Short
        Get
            Return MyBase.GetShort(ColumnNames.EmpresaLink_esl)
        End Get
        Set
            MyBase.SetShort(ColumnNames.EmpresaLink_esl, Value)
        End Set
    End Property

    Public Overridable Property [BancoLink_esl] As Short
        Get
            Return MyBase.GetShort(ColumnNames.BancoLink_esl)
        End Get
        Set
            MyBase.SetShort(ColumnNames.BancoLink_esl, Value)
        End Set
    End Property

    Public Overridable Property [ContaLink_esl] As String
        Get
            Return MyBase.GetString(ColumnNames.ContaLink_esl)
        End Get
        Set
            MyBase.SetString(ColumnNames.ContaLink_esl, Value)
        End Set
    End Property

    Public Overridable Property [NumLink_esl] As Integer
        Get
            Return MyBase.GetInteger(ColumnNames.NumLink_esl)
        End Get
        Set
            MyBase.SetInteger(ColumnNames.NumLink_esl, Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte pairs with the TinyInt parameter for this column, so the property accepts 0 to 255, the
    ''' same range the parameter carries.
    ''' </summary>
    Public Overridable Property [EntSaiLink_esl] As Byte
        Get
            Return MyBase.GetByte(ColumnNames.EntSaiLink_esl)
        End Get
        Set
            MyBase.SetByte(ColumnNames.EntSaiLink_esl, Value)
        End Set
    End Property

    Public Overridable Property [Banco_esl] As Short
        Get
            Return MyBase.GetShort(ColumnNames.Banco_esl)
        End Get
        Set
            MyBase.SetShort(ColumnNames.Banco_esl, Value)
        End Set
    End Property

    Public Overridable Property [Conta_esl] As String
        Get
            Return MyBase.GetString(ColumnNames.Conta_esl)
        End Get
        Set
            MyBase.SetString(ColumnNames.Conta_esl, Value)
        End Set
    End Property

    Public Overridable Property [Num_esl] As Integer
        Get
            Return MyBase.GetInteger(ColumnNames.Num_esl)
        End Get
        Set
            MyBase.SetInteger(ColumnNames.Num_esl, Value)
        End Set
    End Property

    Public Overridable Property [EntSai_esl] As Byte
        Get
            Return MyBase.GetByte(ColumnNames.EntSai_esl)
        End Get
        Set
            MyBase.SetByte(ColumnNames.EntSai_esl, Value)
        End Set
    End Property

    Public Overridable Property [UsrCad_esl] As String
        Get
            Return MyBase.GetString(ColumnNames.UsrCad_esl)
        End Get
        Set
            MyBase.SetString(ColumnNames.UsrCad_esl, Value)
        End Set
    End Property

    ''' <summary>
    ''' Read and written through the base DateTime accessors; a null column has to be tested with
    ''' IsColumnNull or s_DataCad_esl, as AddNew and GetInfoData do before touching this property.
    ''' </summary>
    Public Overridable Property [DataCad_esl] As DateTime
        Get
            Return MyBase.GetDateTime(ColumnNames.DataCad_esl)
        End Get
        Set
            MyBase.SetDateTime(ColumnNames.DataCad_esl, Value)
        End Set
    End Property



    ''' <summary>
    ''' The s_ properties give a string view of each column in which the empty string stands for
    ''' null: the getter returns "" for a null column, and the setter turns "" into SetColumnNull
    ''' and anything else into a typed value. For example, s_EmpresaLink_esl = "15" goes through
    ''' SetShortAsString and then the Short setter, while s_EmpresaLink_esl = "" leaves the column
    ''' null.
    ''' </summary>
    Public Overridable Property s_EmpresaLink_esl As String
        Get
            If IsColumnNull(ColumnNames.EmpresaLink_esl) Then
                Return String.Empty
            Else
                Return Me.GetShortAsString(ColumnNames.EmpresaLink_esl)
            End If
        End Get
        Set
            ' The test compares against String.Empty only, so a value of spaces is not treated as
            ' null and is passed to the conversion helper instead.
            If String.Empty = value Then
                SetColumnNull(ColumnNames.EmpresaLink_esl)
            Else
                Me.EmpresaLink_esl = Me.SetShortAsString(value)
            End If
        End Set
    End Property
    
    Public Overridable Property s_BancoLink_esl As String
        Get
            If IsColumnNull(ColumnNames.BancoLink_esl) Then
                Return String.Empty
            Else
                Return Me.GetShortAsString(ColumnNames.BancoLink_esl)
            End If
        End Get
        Set
            If String.Empty = value Then
                SetColumnNull(ColumnNames.BancoLink_esl)
            Else
                Me.BancoLink_esl = Me.SetShortAsString(value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' For this string column an empty string cannot be stored through the s_ setter, because ""
    ''' always becomes null; the typed ContaLink_esl property must be used to write an actual empty
    ''' value.
    ''' </summary>
    Public Overridable Property s_ContaLink_esl As String
        Get
            If IsColumnNull(ColumnNames.ContaLink_esl) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(ColumnNames.ContaLink_esl)
            End If
        End Get
        Set
            If String.Empty = value Then
                SetColumnNull(ColumnNames.ContaLink_esl)
            Else
                Me.ContaLink_esl = Me.SetStringAsString(value)
            End If
        End Set
    End Property
    
    Public Overridable Property s_NumLink_esl As String
        Get
            If IsColumnNull(ColumnNames.NumLink_esl) Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(ColumnNames.NumLink_esl)
            End If
        End Get
        Set
            If String.Empty = value Then
                SetColumnNull(ColumnNames.NumLink_esl)
            Else
                Me.NumLink_esl = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property
    
    Public Overridable Property s_EntSaiLink_esl As String
        Get
            If IsColumnNull(ColumnNames.EntSaiLink_esl) Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(ColumnNames.EntSaiLink_esl)
            End If
        End Get
        Set
            If String.Empty = value Then
                SetColumnNull(ColumnNames.EntSaiLink_esl)
            Else
                Me.EntSaiLink_esl = Me.SetByteAsString(value)
            End If
        End Set
    End Property
    
    Public Overridable Property s_Banco_esl As String
        Get
            If IsColumnNull(ColumnNames.Banco_esl) Then
                Return String.Empty
            Else
                Return Me.GetShortAsString(ColumnNames.Banco_esl)
            End If
        End Get
        Set
            If String.Empty = value Then
                SetColumnNull(ColumnNames.Banco_esl)
            Else
                Me.Banco_esl = Me.SetShortAsString(value)
            End If
        End Set
    End Property
    
    Public Overridable Property s_Conta_esl As String
        Get
            If IsColumnNull(ColumnNames.Conta_esl) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(ColumnNames.Conta_esl)
            End If
        End Get
        Set
            If String.Empty = value Then
                SetColumnNull(ColumnNames.Conta_esl)
            Else
                Me.Conta_esl = Me.SetStringAsString(value)
            End If
        End Set
    End Property
    
    Public Overridable Property s_Num_esl As String
        Get
            If IsColumnNull(ColumnNames.Num_esl) Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(ColumnNames.Num_esl)
            End If
        End Get
        Set
            If String.Empty = value Then
                SetColumnNull(ColumnNames.Num_esl)
            Else
                Me.Num_esl = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property
    
    Public Overridable Property s_EntSai_esl As String
        Get
            If IsColumnNull(ColumnNames.EntSai_esl) Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(ColumnNames.EntSai_esl)
            End If
        End Get
        Set
            If String.Empty = value Then
                SetColumnNull(ColumnNames.EntSai_esl)
            Else
                Me.EntSai_esl = Me.SetByteAsString(value)
            End If
        End Set
    End Property
    
    Public Overridable Property s_UsrCad_esl As String
        Get
            If IsColumnNull(ColumnNames.UsrCad_esl) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(ColumnNames.UsrCad_esl)
            End If
        End Get
        Set
            If String.Empty = value Then
                SetColumnNull(ColumnNames.UsrCad_esl)
            Else
                Me.UsrCad_esl = Me.SetStringAsString(value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' The text returned or accepted here is whatever GetDateTimeAsString and SetDateTimeAsString
    ''' produce or parse; an empty string still means null, as for every other s_ property.
    ''' </summary>
    Public Overridable Property s_DataCad_esl As String
        Get
            If IsColumnNull(ColumnNames.DataCad_esl) Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(ColumnNames.DataCad_esl)
            End If
        End Get
        Set
            If String.Empty = value Then
                SetColumnNull(ColumnNames.DataCad_esl)
            Else
                Me.DataCad_esl = Me.SetDateTimeAsString(value)
            End If
        End Set
    End Property
    

    ''' <summary>
    ''' Holds the single WhereClause for this entity, created on the first read of Where.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Lazily builds one WhereClause bound to this entity, so parameters added through it
    ''' accumulate on this entity's Query until WhereClauseReset runs.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause

        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get

    End Property

    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Same lazy pattern as Where: one AggregateClause per entity, whose parameters go to this
    ''' entity's Query until AggregateClauseReset runs.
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
    ''' Created together with each entity and holds one Field slot per column through MyFields.
    ''' </summary>
    Private fields As New MyFields()
    ''' <summary>
    ''' Builds a positional INSERT from the eleven parameters. Column names come from each parameter
    ''' name without "@", and one "?" is written per parameter, so the text and the parameter
    ''' collection always have matching counts and order. With the current set the text reads INSERT
    ''' INTO [EntSaiEmpAplicLink] ([EmpresaLink_esl],[BancoLink_esl],...,[DataCad_esl]) VALUES
    ''' (?,?,...,?) with eleven placeholders.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New CommandClass()
        Dim fieldss As New Text.StringBuilder()
        Dim values As New Text.StringBuilder()
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Parameters must be appended before the loop, since the loop reads cmd.Parameters to
        ' build both lists.
        CreateParameters(cmd)

        ' Each pass adds a trailing comma to both builders; the final comma is dropped when the
        ' text is formatted below.
        For Each p As Parameter In cmd.Parameters
            fieldss.Append("[")
            fieldss.Append(p.Name.Replace("@", ""))
            fieldss.Append("],")
            values.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the last comma; this works because CreateParameters always
        ' appends eleven parameters, so neither builder is empty when it is cut.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, fieldss.ToString(0, fieldss.Length - 1), values.ToString(0, values.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same eleven parameters as the insert, and leaves building the SQL text to the
    ''' base's GetSQLUpdate, which receives the already populated collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        ' Must run after CreateParameters, because GetSQLUpdate builds its text from
        ' cmd.Parameters.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Builds the delete text by putting the helper's declaration text first and appending a DELETE
    ''' whose WHERE comes from the base's primary-key predicate; no column parameters are appended
    ''' in this method.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim sqlWhere As New Text.StringBuilder()
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText


        ' Assigned before the DELETE is concatenated, so the helper's output always begins the
        ' command text.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)


        ' Only the key predicate from GetWherePrimaryKey limits the delete; the eleven column
        ' parameters used by insert and update play no part here.
        cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " & Me.GetWherePrimaryKey()

        Return cmd
    End Function


    ''' <summary>
    ''' Appends the parameters in a fixed column order. GetInsertCommand's positional "?" list
    ''' follows this order, so adding, removing or reordering a line here also changes which value
    ''' binds to which column.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(Parameters.EmpresaLink_esl)
        cmd.Parameters.Append(Parameters.BancoLink_esl)
        cmd.Parameters.Append(Parameters.ContaLink_esl)
        cmd.Parameters.Append(Parameters.NumLink_esl)
        cmd.Parameters.Append(Parameters.EntSaiLink_esl)
        cmd.Parameters.Append(Parameters.Banco_esl)
        cmd.Parameters.Append(Parameters.Conta_esl)
        cmd.Parameters.Append(Parameters.Num_esl)
        cmd.Parameters.Append(Parameters.EntSai_esl)
        cmd.Parameters.Append(Parameters.UsrCad_esl)
        cmd.Parameters.Append(Parameters.DataCad_esl)
        
    End Sub


#Region "My functions"

	''' <summary>
	''' Moves the current row to a zero-based index by rewinding and then stepping forward, so each
	''' call costs Index moves. An index at or beyond RowCount steps RowCount - 1 times and leaves
	''' the cursor on the last row. Zero or a negative index leaves it on the first row. With 3
	''' rows, Item(2) makes 2 moves and lands on the third row, and Item(5) makes 2 moves and ends
	''' on the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		
		Dim IndexClient As Integer
		Dim i As Integer
		
		' With no rows loaded, RowCount is 0, so every index comes here. The loop then runs from 0
		' to -2, which means only Rewind happens.
		If Index >= MyBase.RowCount Then
			
			MyBase.Rewind()
			
			For IndexClient = 0 To (MyBase.RowCount - 2)
				
				MyBase.MoveNext()
				
			Next
			
		Else
			
			If Index <= 0 Then
			
				MyBase.Rewind()
				
			Else
			
				MyBase.Rewind()
				
				' Index 1 runs the loop once (i = 0) and lands on the second row; Index n makes n
				' moves from the first row.
				For i = 0 To (Index - 1)
					
					MyBase.MoveNext()
					
				Next
				
			End If
			
		End If
		
	End Sub	

        ''' <summary>
        ''' Single entry point for the checks run by AddNew, Insert and Alter before they touch the
        ''' row or the database; exceptions from ValidaDadosNotNull are rethrown with Throw, which
        ''' keeps the original stack trace.
        ''' </summary>
        Private Sub ValidaDados(ByVal objEntSaiEmpAplicLinkInfo As EntSaiEmpAplicLinkInfo)

            Try

                ValidaDadosNotNull(objEntSaiEmpAplicLinkInfo)

            Catch ex As Exception

                Throw

            End Try

        End Sub

        ''' <summary>
        ''' Checks only the two string columns ContaLink_esl and Conta_esl; the other columns are
        ''' value types or are not checked here, so an Info with default numbers still passes.
        ''' </summary>
        Private Sub ValidaDadosNotNull(ByVal objEntSaiEmpAplicLinkInfo As EntSaiEmpAplicLinkInfo)

            Dim ColunasNulas As String = ""

            Try

                ' Names are joined with a trailing comma: if both are Nothing the list is
                ' "ContaLink_esl,Conta_esl,", if only Conta_esl is Nothing it is "Conta_esl,". An
                ' empty string counts as present, because only Is Nothing is tested.
                If objEntSaiEmpAplicLinkInfo.ContaLink_esl Is Nothing Then ColunasNulas = ColunasNulas & "ContaLink_esl,"
                            If objEntSaiEmpAplicLinkInfo.Conta_esl Is Nothing Then ColunasNulas = ColunasNulas & "Conta_esl,"

                If ColunasNulas <> "" Then

                    ' Raised only after both columns are checked, so one exception reports every
                    ' missing name at once, with an empty first argument and the list as the
                    ' second.
                    Throw New ExceptionValoresInvalidos("", ColunasNulas)

                End If

            Catch ex As Exception

                Throw

            End Try

        End Sub

        ''' <summary>
        ''' Puts the Info's values either into a new row or into the loaded row with the same
        ''' primary key. When rows are loaded, FindByPrimaryKey positions the view; EOF means no
        ''' match, so a row is added, otherwise the matching row is overwritten in place. With no
        ''' rows loaded the search is skipped and a row is always added.
        ''' </summary>
        Public Overloads Sub AddNew(ByVal objEntSaiEmpAplicLinkInfo As EntSaiEmpAplicLinkInfo)
            Try

                ValidaDados(objEntSaiEmpAplicLinkInfo)

                ' Skipping FindByPrimaryKey when RowCount is 0 means an empty set never runs a
                ' search and goes straight to a new row.
                If MyBase.RowCount <> 0 Then
                    MyBase.FindByPrimaryKey(objEntSaiEmpAplicLinkInfo)
                    If Me.DefaultView.EOF Then
                        MyBase.AddNew()
                    End If
                Else
                    MyBase.AddNew()
                End If
                    ' The nine columns set here are assigned directly whatever their value, so a
                    ' missing value in the Info reaches the row as that type's default.
                    Me.EmpresaLink_esl = objEntSaiEmpAplicLinkInfo.EmpresaLink_esl
                    Me.BancoLink_esl = objEntSaiEmpAplicLinkInfo.BancoLink_esl
                    Me.ContaLink_esl = objEntSaiEmpAplicLinkInfo.ContaLink_esl
                    Me.NumLink_esl = objEntSaiEmpAplicLinkInfo.NumLink_esl
                    Me.EntSaiLink_esl = objEntSaiEmpAplicLinkInfo.EntSaiLink_esl
                    Me.Banco_esl = objEntSaiEmpAplicLinkInfo.Banco_esl
                    Me.Conta_esl = objEntSaiEmpAplicLinkInfo.Conta_esl
                    Me.Num_esl = objEntSaiEmpAplicLinkInfo.Num_esl
                    Me.EntSai_esl = objEntSaiEmpAplicLinkInfo.EntSai_esl
                ' UsrCad_esl and DataCad_esl keep the Info's null state: a null there makes the
                ' row's column null instead of copying a default, and this also clears a value
                ' left in a matched row.
                If objEntSaiEmpAplicLinkInfo.IsColumnNull(objEntSaiEmpAplicLinkInfo.ColumnNames.UsrCad_esl) Then
                    MyBase.SetColumnNull(objEntSaiEmpAplicLinkInfo.ColumnNames.UsrCad_esl)
                Else
                    Me.UsrCad_esl = objEntSaiEmpAplicLinkInfo.UsrCad_esl
                End If

                If objEntSaiEmpAplicLinkInfo.IsColumnNull(objEntSaiEmpAplicLinkInfo.ColumnNames.DataCad_esl) Then
                    MyBase.SetColumnNull(objEntSaiEmpAplicLinkInfo.ColumnNames.DataCad_esl)
                Else
                    Me.DataCad_esl = objEntSaiEmpAplicLinkInfo.DataCad_esl
                End If


            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Validation runs first, so an Info missing ContaLink_esl or Conta_esl raises
        ''' ExceptionValoresInvalidos and base Insert is never reached.
        ''' </summary>
        Public Sub Insert(ByVal objEntSaiEmpAplicLinkInfo As EntSaiEmpAplicLinkInfo)

            Try

                ValidaDados(objEntSaiEmpAplicLinkInfo)

                MyBase.Insert(objEntSaiEmpAplicLinkInfo)

            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Same order as Insert: the not-Nothing check on the two string columns must pass before
        ''' base Alter receives the Info.
        ''' </summary>
        Public Sub Alter(ByVal objEntSaiEmpAplicLinkInfo As EntSaiEmpAplicLinkInfo)

            Try

                ValidaDados(objEntSaiEmpAplicLinkInfo)

                MyBase.Alter(objEntSaiEmpAplicLinkInfo)

            Catch ex As Exception
                Throw
            End Try

        End Sub

	''' <summary>
	''' Passes a snapshot of the current row (GetInfoData) to Delete.
	''' </summary>
	Public Sub Delete()

		Try

			Dim objEntSaiEmpAplicLinkInfo As EntSaiEmpAplicLinkInfo = GetInfoData()
			' When no row is current, GetInfoData returns an Info with nothing copied, and that is
			' the object handed to Delete.
			Delete(objEntSaiEmpAplicLinkInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

        ''' <summary>
        ''' Deletes through the base first, then removes the same key from the loaded rows so the
        ''' local set matches. The local removal is done only when rows are loaded, and only if
        ''' FindByPrimaryKey finds the key; otherwise the loaded rows are left as they were.
        ''' </summary>
        Public Sub Delete(ByVal objEntSaiEmpAplicLinkInfo As EntSaiEmpAplicLinkInfo)
            Dim ObjEntSaiEmpAplicLink As New EntSaiEmpAplicLink
            Try

                ' Runs before any local change, so if the base delete throws, the loaded rows and
                ' the cursor stay untouched and the exception is rethrown.
                MyBase.Delete(objEntSaiEmpAplicLinkInfo)

                If MyBase.RowCount <> 0 Then

                    ' FindByPrimaryKey below moves the view, so ArmazenarPosicaoEFiltro and
                    ' RestaurarPosicaoFiltro bracket that search and the caller's position and
                    ' filter are handled around it.
                    MyBase.ArmazenarPosicaoEFiltro()

                    Dim objEntSaiEmpAplicLinkInfoFilter As EntSaiEmpAplicLinkInfo = objEntSaiEmpAplicLinkInfo
                    Call MyBase.FindByPrimaryKey(objEntSaiEmpAplicLinkInfoFilter)

                    ' EOF after the search means the key is not among the loaded rows; then
                    ' nothing is removed locally and only the restore runs.
                    If Not Me.DefaultView.EOF Then
                        ' Deletes only the current row in DefaultView and then accepts that change
                        ' for the current row alone, so other pending edits in the set are not
                        ' affected.
                        Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                        Me.AcceptChanges(AffectEnum.adAffectCurrent)
                    End If

                    MyBase.RestaurarPosicaoFiltro()

                End If

            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Copies the nine always-assigned columns directly and the two nullable ones only when not
        ''' null, so a null UsrCad_esl or DataCad_esl leaves the Info's own value for that column as
        ''' it was created.
        ''' </summary>
        Public Function GetInfoData() As EntSaiEmpAplicLinkInfo

            Dim objEntSaiEmpAplicLinkInfo As New EntSaiEmpAplicLinkInfo()

            ' The check uses OrElse, so any position with no current row (EOF or BOF true) skips
            ' the copy. In that case an Info object with no values copied is returned.
            If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
                    objEntSaiEmpAplicLinkInfo.EmpresaLink_esl = Me.EmpresaLink_esl
                    objEntSaiEmpAplicLinkInfo.BancoLink_esl = Me.BancoLink_esl
                    objEntSaiEmpAplicLinkInfo.ContaLink_esl = Me.ContaLink_esl
                    objEntSaiEmpAplicLinkInfo.NumLink_esl = Me.NumLink_esl
                    objEntSaiEmpAplicLinkInfo.EntSaiLink_esl = Me.EntSaiLink_esl
                    objEntSaiEmpAplicLinkInfo.Banco_esl = Me.Banco_esl
                    objEntSaiEmpAplicLinkInfo.Conta_esl = Me.Conta_esl
                    objEntSaiEmpAplicLinkInfo.Num_esl = Me.Num_esl
                    objEntSaiEmpAplicLinkInfo.EntSai_esl = Me.EntSai_esl
                ' IsColumnNull is checked first so a null column is never read through the typed
                ' getter; AddNew reads the same null state back from the Info, keeping the two
                ' methods symmetric.
                If Not Me.IsColumnNull(ColumnNames.UsrCad_esl) Then
                    objEntSaiEmpAplicLinkInfo.UsrCad_esl = Me.UsrCad_esl
                End If
                If Not Me.IsColumnNull(ColumnNames.DataCad_esl) Then
                    objEntSaiEmpAplicLinkInfo.DataCad_esl = Me.DataCad_esl
                End If
            End If

            Return objEntSaiEmpAplicLinkInfo

        End Function
#End Region

#Region "Parameters"
    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every read, so this class keeps no Parameter
    ''' objects; the name carries the "@" that GetInsertCommand strips to get the column name.
    ''' </summary>
    <ComVisible(False)> Public class Parameters
        
        Public Shared ReadOnly Property EmpresaLink_esl() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaLink_esl", SqlDbType.SmallInt, 0) 
            End Get
        End Property
        
        Public Shared ReadOnly Property BancoLink_esl() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@BancoLink_esl", SqlDbType.SmallInt, 0) 
            End Get
        End Property
        
        Public Shared ReadOnly Property ContaLink_esl() As Parameter
            Get
                ' VarChar with size 20, the same definition used for Conta_esl; fixed-width types
                ' in this class pass 0 as the size.
                Return UAUADODBUtil.CriaADODBAParameter("@ContaLink_esl", SqlDbType.VarChar, 20) 
            End Get
        End Property
        
        Public Shared ReadOnly Property NumLink_esl() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumLink_esl", SqlDbType.Int, 0) 
            End Get
        End Property
        
        Public Shared ReadOnly Property EntSaiLink_esl() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EntSaiLink_esl", SqlDbType.TinyInt, 0) 
            End Get
        End Property
        
        Public Shared ReadOnly Property Banco_esl() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Banco_esl", SqlDbType.SmallInt, 0) 
            End Get
        End Property
        
        Public Shared ReadOnly Property Conta_esl() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Conta_esl", SqlDbType.VarChar, 20) 
            End Get
        End Property
        
        Public Shared ReadOnly Property Num_esl() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_esl", SqlDbType.Int, 0) 
            End Get
        End Property
        
        Public Shared ReadOnly Property EntSai_esl() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EntSai_esl", SqlDbType.TinyInt, 0) 
            End Get
        End Property
        
        Public Shared ReadOnly Property UsrCad_esl() As Parameter
            Get
                ' UsrCad_esl is the only column declared with size 8; every other VarChar column
                ' uses 20.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_esl", SqlDbType.VarChar, 8) 
            End Get
        End Property
        
        Public Shared ReadOnly Property DataCad_esl() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_esl", SqlDbType.DateTime, 0) 
            End Get
        End Property
        

    End Class
#End Region	

#Region "ColumnNames"

    ''' <summary>
    ''' Compile-time constants equal to the column names, used as keys by every accessor, null check
    ''' and where or aggregate parameter in this class; marked not COM-visible.
    ''' </summary>
    <ComVisible(False)> Public class ColumnNames
        
        Public Const [EmpresaLink_esl] As String = "EmpresaLink_esl"
        Public Const [BancoLink_esl] As String = "BancoLink_esl"
        Public Const [ContaLink_esl] As String = "ContaLink_esl"
        Public Const [NumLink_esl] As String = "NumLink_esl"
        Public Const [EntSaiLink_esl] As String = "EntSaiLink_esl"
        Public Const [Banco_esl] As String = "Banco_esl"
        Public Const [Conta_esl] As String = "Conta_esl"
        Public Const [Num_esl] As String = "Num_esl"
        Public Const [EntSai_esl] As String = "EntSai_esl"
        Public Const [UsrCad_esl] As String = "UsrCad_esl"
        Public Const [DataCad_esl] As String = "DataCad_esl"

    End Class

    
    ''' <summary>
    ''' Marked ComClass and returning the same literal names as ColumnNames through read-only
    ''' instance properties; a column rename must be changed here and in ColumnNames together.
    ''' </summary>
    <ComClass()> Public Class EntSaiEmpAplicLinkColumnNames
        
        Public Readonly Property EmpresaLink_esl() As String 
            Get
                Return "EmpresaLink_esl"
            End Get
        End Property
        
        Public Readonly Property BancoLink_esl() As String 
            Get
                Return "BancoLink_esl"
            End Get
        End Property
        
        Public Readonly Property ContaLink_esl() As String 
            Get
                Return "ContaLink_esl"
            End Get
        End Property
        
        Public Readonly Property NumLink_esl() As String 
            Get
                Return "NumLink_esl"
            End Get
        End Property
        
        Public Readonly Property EntSaiLink_esl() As String 
            Get
                Return "EntSaiLink_esl"
            End Get
        End Property
        
        Public Readonly Property Banco_esl() As String 
            Get
                Return "Banco_esl"
            End Get
        End Property
        
        Public Readonly Property Conta_esl() As String 
            Get
                Return "Conta_esl"
            End Get
        End Property
        
        Public Readonly Property Num_esl() As String 
            Get
                Return "Num_esl"
            End Get
        End Property
        
        Public Readonly Property EntSai_esl() As String 
            Get
                Return "EntSai_esl"
            End Get
        End Property
        
        Public Readonly Property UsrCad_esl() As String 
            Get
                Return "UsrCad_esl"
            End Get
        End Property
        
        Public Readonly Property DataCad_esl() As String 
            Get
                Return "DataCad_esl"
            End Get
        End Property
        
    End Class

#End Region	

#Region "MyFields"

    ''' <summary>
    ''' Holds one Field slot per column behind plain get/set properties with no logic of their own.
    ''' </summary>
    Private Class MyFields

        Private _EmpresaLink_esl As Field
        Private _BancoLink_esl As Field
        Private _ContaLink_esl As Field
        Private _NumLink_esl As Field
        Private _EntSaiLink_esl As Field
        Private _Banco_esl As Field
        Private _Conta_esl As Field
        Private _Num_esl As Field
        Private _EntSai_esl As Field
        Private _UsrCad_esl As Field
        Private _DataCad_esl As Field

        Public Property EmpresaLink_esl() As Field
            Get
                Return _EmpresaLink_esl
            End Get
            Set(ByVal value As Field)
                _EmpresaLink_esl = value
            End Set
        End Property

        Public Property BancoLink_esl() As Field
            Get
                Return _BancoLink_esl
            End Get
            Set(ByVal value As Field)
                _BancoLink_esl = value
            End Set
        End Property

        Public Property ContaLink_esl() As Field
            Get
                Return _ContaLink_esl
            End Get
            Set(ByVal value As Field)
                _ContaLink_esl = value
            End Set
        End Property

        Public Property NumLink_esl() As Field
            Get
                Return _NumLink_esl
            End Get
            Set(ByVal value As Field)
                _NumLink_esl = value
            End Set
        End Property

        Public Property EntSaiLink_esl() As Field
            Get
                Return _EntSaiLink_esl
            End Get
            Set(ByVal value As Field)
                _EntSaiLink_esl = value
            End Set
        End Property

        Public Property Banco_esl() As Field
            Get
                Return _Banco_esl
            End Get
            Set(ByVal value As Field)
                _Banco_esl = value
            End Set
        End Property

        Public Property Conta_esl() As Field
            Get
                Return _Conta_esl
            End Get
            Set(ByVal value As Field)
                _Conta_esl = value
            End Set
        End Property

        Public Property Num_esl() As Field
            Get
                Return _Num_esl
            End Get
            Set(ByVal value As Field)
                _Num_esl = value
            End Set
        End Property

        Public Property EntSai_esl() As Field
            Get
                Return _EntSai_esl
            End Get
            Set(ByVal value As Field)
                _EntSai_esl = value
            End Set
        End Property

        Public Property UsrCad_esl() As Field
            Get
                Return _UsrCad_esl
            End Get
            Set(ByVal value As Field)
                _UsrCad_esl = value
            End Set
        End Property

        Public Property DataCad_esl() As Field
            Get
                Return _DataCad_esl
            End Get
            Set(ByVal value As Field)
                _DataCad_esl = value
            End Set
        End Property

    End Class

#End Region	

#Region "Where Clause"
    ''' <summary>
    ''' Builds filter conditions on the owning entity's Query. Each column property registers its
    ''' WhereParameter only once and caches it; TearOff creates a fresh one on every read, which
    ''' allows several conditions on one column.
    ''' </summary>
    <ComVisible(False)> Public class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
        ''' <summary>
        ''' Created once per WhereClause and reused; the tear-off object keeps a reference back to
        ''' this clause to reach _entity.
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
        ''' Every property read here builds a new WhereParameter with the Equal operand and
        ''' registers it immediately, so reading the same property twice adds two conditions to the
        ''' Query.
        ''' </summary>
        <ComVisible(False)> Public class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
		
        
            Public ReadOnly Property EmpresaLink_esl() As WhereParameter
                Get
                    ' The condition is registered under QuerySource, the same source name used by
                    ' the commands above, and the same object is returned so the caller can set
                    ' its value or change the operand.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaLink_esl, Parameters.EmpresaLink_esl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property BancoLink_esl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.BancoLink_esl, Parameters.BancoLink_esl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ContaLink_esl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ContaLink_esl, Parameters.ContaLink_esl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumLink_esl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumLink_esl, Parameters.NumLink_esl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EntSaiLink_esl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EntSaiLink_esl, Parameters.EntSaiLink_esl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Banco_esl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Banco_esl, Parameters.Banco_esl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Conta_esl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Conta_esl, Parameters.Conta_esl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_esl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_esl, Parameters.Num_esl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EntSai_esl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EntSai_esl, Parameters.EntSai_esl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_esl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_esl, Parameters.UsrCad_esl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_esl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_esl, Parameters.DataCad_esl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class

        ''' <summary>
        ''' The first read registers a parameter through TearOff and caches it; later reads return
        ''' the cached one without registering again, until WhereClauseReset clears the cache.
        ''' </summary>
        Public ReadOnly Property EmpresaLink_esl() As WhereParameter 
            Get
                If _EmpresaLink_esl_W Is Nothing Then
                    _EmpresaLink_esl_W = TearOff.EmpresaLink_esl
                End If
                Return _EmpresaLink_esl_W
            End Get
        End Property

        Public ReadOnly Property BancoLink_esl() As WhereParameter 
            Get
                If _BancoLink_esl_W Is Nothing Then
                    _BancoLink_esl_W = TearOff.BancoLink_esl
                End If
                Return _BancoLink_esl_W
            End Get
        End Property

        Public ReadOnly Property ContaLink_esl() As WhereParameter 
            Get
                If _ContaLink_esl_W Is Nothing Then
                    _ContaLink_esl_W = TearOff.ContaLink_esl
                End If
                Return _ContaLink_esl_W
            End Get
        End Property

        Public ReadOnly Property NumLink_esl() As WhereParameter 
            Get
                If _NumLink_esl_W Is Nothing Then
                    _NumLink_esl_W = TearOff.NumLink_esl
                End If
                Return _NumLink_esl_W
            End Get
        End Property

        Public ReadOnly Property EntSaiLink_esl() As WhereParameter 
            Get
                If _EntSaiLink_esl_W Is Nothing Then
                    _EntSaiLink_esl_W = TearOff.EntSaiLink_esl
                End If
                Return _EntSaiLink_esl_W
            End Get
        End Property

        Public ReadOnly Property Banco_esl() As WhereParameter 
            Get
                If _Banco_esl_W Is Nothing Then
                    _Banco_esl_W = TearOff.Banco_esl
                End If
                Return _Banco_esl_W
            End Get
        End Property

        Public ReadOnly Property Conta_esl() As WhereParameter 
            Get
                If _Conta_esl_W Is Nothing Then
                    _Conta_esl_W = TearOff.Conta_esl
                End If
                Return _Conta_esl_W
            End Get
        End Property

        Public ReadOnly Property Num_esl() As WhereParameter 
            Get
                If _Num_esl_W Is Nothing Then
                    _Num_esl_W = TearOff.Num_esl
                End If
                Return _Num_esl_W
            End Get
        End Property

        Public ReadOnly Property EntSai_esl() As WhereParameter 
            Get
                If _EntSai_esl_W Is Nothing Then
                    _EntSai_esl_W = TearOff.EntSai_esl
                End If
                Return _EntSai_esl_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_esl() As WhereParameter 
            Get
                If _UsrCad_esl_W Is Nothing Then
                    _UsrCad_esl_W = TearOff.UsrCad_esl
                End If
                Return _UsrCad_esl_W
            End Get
        End Property

        Public ReadOnly Property DataCad_esl() As WhereParameter 
            Get
                If _DataCad_esl_W Is Nothing Then
                    _DataCad_esl_W = TearOff.DataCad_esl
                End If
                Return _DataCad_esl_W
            End Get
        End Property

        ''' <summary>
        ''' Cache slots for the per-column where parameters; Nothing means that column has no
        ''' registered condition from the cached properties.
        ''' </summary>
        Private _EmpresaLink_esl_W As WhereParameter = Nothing
        Private _BancoLink_esl_W As WhereParameter = Nothing
        Private _ContaLink_esl_W As WhereParameter = Nothing
        Private _NumLink_esl_W As WhereParameter = Nothing
        Private _EntSaiLink_esl_W As WhereParameter = Nothing
        Private _Banco_esl_W As WhereParameter = Nothing
        Private _Conta_esl_W As WhereParameter = Nothing
        Private _Num_esl_W As WhereParameter = Nothing
        Private _EntSai_esl_W As WhereParameter = Nothing
        Private _UsrCad_esl_W As WhereParameter = Nothing
        Private _DataCad_esl_W As WhereParameter = Nothing


		''' <summary>
		''' Clears every cached column parameter and flushes the where parameters from the Query, so
		''' the next column read registers a new condition. Clearing only the fields would leave the
		''' old conditions in the Query.
		''' </summary>
		Public Sub WhereClauseReset()

		_EmpresaLink_esl_W = Nothing
		_BancoLink_esl_W = Nothing
		_ContaLink_esl_W = Nothing
		_NumLink_esl_W = Nothing
		_EntSaiLink_esl_W = Nothing
		_Banco_esl_W = Nothing
		_Conta_esl_W = Nothing
		_Num_esl_W = Nothing
		_EntSai_esl_W = Nothing
		_UsrCad_esl_W = Nothing
		_DataCad_esl_W = Nothing
			' Flushes the whole where list on the Query, including conditions added through
			' TearOff, which are never cached in this class.
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Same structure as WhereClause, but each column read registers an AggregateParameter with the
    ''' Query and no operand or source name is passed.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause
               

        Public Sub New(ByVal entity As BusinessEntity)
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

        ''' <summary>
        ''' Each property read creates and registers a new AggregateParameter, so repeated reads add
        ''' repeated aggregates to the Query.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
		
        
        Public ReadOnly Property EmpresaLink_esl() As AggregateParameter
            Get
                ' Built from the column name and that column's parameter definition, then
                ' registered before it is returned so the caller can configure it.
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaLink_esl, Parameters.EmpresaLink_esl)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property BancoLink_esl() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.BancoLink_esl, Parameters.BancoLink_esl)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ContaLink_esl() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ContaLink_esl, Parameters.ContaLink_esl)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumLink_esl() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumLink_esl, Parameters.NumLink_esl)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property EntSaiLink_esl() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EntSaiLink_esl, Parameters.EntSaiLink_esl)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Banco_esl() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Banco_esl, Parameters.Banco_esl)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Conta_esl() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Conta_esl, Parameters.Conta_esl)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Num_esl() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_esl, Parameters.Num_esl)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property EntSai_esl() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EntSai_esl, Parameters.EntSai_esl)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property UsrCad_esl() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_esl, Parameters.UsrCad_esl)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property DataCad_esl() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_esl, Parameters.DataCad_esl)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property


            Private _clause as AggregateClause
        End Class

        ''' <summary>
        ''' Registers the aggregate through TearOff on first read and caches it; later reads return
        ''' the same object until AggregateClauseReset runs.
        ''' </summary>
        Public ReadOnly Property EmpresaLink_esl() As AggregateParameter 
            Get
                If _EmpresaLink_esl_W Is Nothing Then
                    _EmpresaLink_esl_W = TearOff.EmpresaLink_esl
                End If
                Return _EmpresaLink_esl_W
            End Get
        End Property

        Public ReadOnly Property BancoLink_esl() As AggregateParameter 
            Get
                If _BancoLink_esl_W Is Nothing Then
                    _BancoLink_esl_W = TearOff.BancoLink_esl
                End If
                Return _BancoLink_esl_W
            End Get
        End Property

        Public ReadOnly Property ContaLink_esl() As AggregateParameter 
            Get
                If _ContaLink_esl_W Is Nothing Then
                    _ContaLink_esl_W = TearOff.ContaLink_esl
                End If
                Return _ContaLink_esl_W
            End Get
        End Property

        Public ReadOnly Property NumLink_esl() As AggregateParameter 
            Get
                If _NumLink_esl_W Is Nothing Then
                    _NumLink_esl_W = TearOff.NumLink_esl
                End If
                Return _NumLink_esl_W
            End Get
        End Property

        Public ReadOnly Property EntSaiLink_esl() As AggregateParameter 
            Get
                If _EntSaiLink_esl_W Is Nothing Then
                    _EntSaiLink_esl_W = TearOff.EntSaiLink_esl
                End If
                Return _EntSaiLink_esl_W
            End Get
        End Property

        Public ReadOnly Property Banco_esl() As AggregateParameter 
            Get
                If _Banco_esl_W Is Nothing Then
                    _Banco_esl_W = TearOff.Banco_esl
                End If
                Return _Banco_esl_W
            End Get
        End Property

        Public ReadOnly Property Conta_esl() As AggregateParameter 
            Get
                If _Conta_esl_W Is Nothing Then
                    _Conta_esl_W = TearOff.Conta_esl
                End If
                Return _Conta_esl_W
            End Get
        End Property

        Public ReadOnly Property Num_esl() As AggregateParameter 
            Get
                If _Num_esl_W Is Nothing Then
                    _Num_esl_W = TearOff.Num_esl
                End If
                Return _Num_esl_W
            End Get
        End Property

        Public ReadOnly Property EntSai_esl() As AggregateParameter 
            Get
                If _EntSai_esl_W Is Nothing Then
                    _EntSai_esl_W = TearOff.EntSai_esl
                End If
                Return _EntSai_esl_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_esl() As AggregateParameter 
            Get
                If _UsrCad_esl_W Is Nothing Then
                    _UsrCad_esl_W = TearOff.UsrCad_esl
                End If
                Return _UsrCad_esl_W
            End Get
        End Property

        Public ReadOnly Property DataCad_esl() As AggregateParameter 
            Get
                If _DataCad_esl_W Is Nothing Then
                    _DataCad_esl_W = TearOff.DataCad_esl
                End If
                Return _DataCad_esl_W
            End Get
        End Property

        Private _EmpresaLink_esl_W As AggregateParameter = Nothing
        Private _BancoLink_esl_W As AggregateParameter = Nothing
        Private _ContaLink_esl_W As AggregateParameter = Nothing
        Private _NumLink_esl_W As AggregateParameter = Nothing
        Private _EntSaiLink_esl_W As AggregateParameter = Nothing
        Private _Banco_esl_W As AggregateParameter = Nothing
        Private _Conta_esl_W As AggregateParameter = Nothing
        Private _Num_esl_W As AggregateParameter = Nothing
        Private _EntSai_esl_W As AggregateParameter = Nothing
        Private _UsrCad_esl_W As AggregateParameter = Nothing
        Private _DataCad_esl_W As AggregateParameter = Nothing


        ''' <summary>
        ''' Clears the eleven cached aggregate parameters and then flushes the Query's aggregate
        ''' list; both steps are needed so that the cache and the Query stay in step.
        ''' </summary>
        Public Sub AggregateClauseReset()

		_EmpresaLink_esl_W = Nothing
		_BancoLink_esl_W = Nothing
		_ContaLink_esl_W = Nothing
		_NumLink_esl_W = Nothing
		_EntSaiLink_esl_W = Nothing
		_Banco_esl_W = Nothing
		_Conta_esl_W = Nothing
		_Num_esl_W = Nothing
		_EntSai_esl_W = Nothing
		_UsrCad_esl_W = Nothing
		_DataCad_esl_W = Nothing
            ' Also removes aggregates that were added through TearOff directly, since those are
            ' never stored in the cache fields.
            Me._entity.Query.FlushAggregateParameters()

        End Sub
	
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class
#End Region	

End Class
