' Maps the TarefaAcServicoFunc table onto an ADO recordset entity. Typed and string-form
' properties read and write the current row, and the load, insert, update and delete commands are
' built from one shared list of nine ADODB parameters. Every column is part of the primary key, so
' LoadByPrimaryKey, both Delete overloads and the key-field list all work with the same nine
' values. The Info-based methods (AddNew, Insert, Alter, Delete) validate a
' TarefaAcServicoFuncInfo, pass it to the base entity and keep the loaded rows in step. Nested
' Where, Aggregate and Join classes add per-column query conditions: their plain properties cache
' one condition per column, while the where and aggregate TearOff properties add a new one on each
' read.
Imports System
Imports System.Data
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

Imports UAUADODB

''' <summary>
''' Being MustInherit, this class is used through a derived type such as TarefaAcServicoFunc. Row
''' access, the current-row cursor and SQL execution come from SqlClientEntity.
''' </summary>
Public MustInherit Class _TarefaAcServicoFunc
    Inherits SqlClientEntity

    Public Sub New()
        ' QuerySource names the table for every statement built here. LoadAll, LoadByPrimaryKey,
        ' the INSERT and DELETE text, and the where-parameter registration all read it, so it has
        ' to be set before any of them run.
        Me.QuerySource = "TarefaAcServicoFunc"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table. The criteria list is Nothing because the statement has no
    ''' placeholders to fill.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim criteria As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, criteria, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' The arguments arrive in the alphabetical order of GetPrimaryKeyFields, but they are added to
    ''' paramList below in the table's column order, the same order CreateParameters uses. All nine
    ''' must be given because every column is part of the key. The Boolean result is whatever
    ''' LoadFromSql returns.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(Contrato_tac As Integer, Empresa_tac As Short, Item_tac As String, Mes_tac As Date, NumAcs_tac As Integer, NumTarFunc_tac As Integer, Obra_tac As String, Prod_tac As Integer, Serv_tac As String) As Boolean

        Dim paramList As ListDictionary = New ListDictionary()
        Dim strWhere As String = ""

        ' Each entry pairs an ADODB parameter definition from the Parameters class (name with "@",
        ' SQL type, size) with its value. The insert, update and delete commands use the same nine
        ' definitions.
        paramList.Add(_TarefaAcServicoFunc.Parameters.Empresa_tac, Empresa_tac)
        paramList.Add(_TarefaAcServicoFunc.Parameters.Obra_tac, Obra_tac)
        paramList.Add(_TarefaAcServicoFunc.Parameters.Item_tac, Item_tac)
        paramList.Add(_TarefaAcServicoFunc.Parameters.Mes_tac, Mes_tac)
        paramList.Add(_TarefaAcServicoFunc.Parameters.Serv_tac, Serv_tac)
        paramList.Add(_TarefaAcServicoFunc.Parameters.Prod_tac, Prod_tac)
        paramList.Add(_TarefaAcServicoFunc.Parameters.Contrato_tac, Contrato_tac)
        paramList.Add(_TarefaAcServicoFunc.Parameters.NumAcs_tac, NumAcs_tac)
        paramList.Add(_TarefaAcServicoFunc.Parameters.NumTarFunc_tac, NumTarFunc_tac)


        ' The text built from paramList goes in front of the SELECT. The final statement is this
        ' prefix, then the SELECT, then the key condition.
        Dim sqlparameters As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)

        ' strWhere is still empty at this point, so this line only ends the text with "WHERE ".
        ' The condition itself is appended on the Return line after GetWherePrimaryKey has filled
        ' strWhere. Moving the assignment above this line would put the condition into the
        ' statement twice.
        sqlparameters &= "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strWhere
        strWhere = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sqlparameters + strWhere, paramList, CommandTypeEnum.adCmdText)

    End Function




    ' Class Column Names
    Private asi As TarefaAcServicoFuncColumnNames
    ''' <summary>
    ''' Created on the first call and reused afterwards. The object exposes the column-name
    ''' constants as instance properties through the COM-visible TarefaAcServicoFuncColumnNames
    ''' class.
    ''' </summary>
    Public Function ColumnNamesCOM() As TarefaAcServicoFuncColumnNames
        If Me.asi Is Nothing Then Me.asi = New TarefaAcServicoFuncColumnNames()
        Return asi
    End Function


    ''' <summary>
    ''' The typed accessors read and write the current row's column through the base Get/Set
    ''' helpers, passing the matching MyFields slot and the column name. They act on whichever row
    ''' the cursor is on, so position the set first with Item, FindByPrimaryKey or AddNew.
    ''' </summary>
    Public Overridable Property Empresa_tac As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_tac, "Empresa_tac"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_tac, "Empresa_tac"), Value)
        End Set
    End Property

    Public Overridable Property Obra_tac As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_tac, "Obra_tac"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Obra_tac, "Obra_tac"), Value)
        End Set
    End Property

    Public Overridable Property Item_tac As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Item_tac, "Item_tac"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Item_tac, "Item_tac"), Value)
        End Set
    End Property

    Public Overridable Property Mes_tac As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.Mes_tac, "Mes_tac"))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.Mes_tac, "Mes_tac"), Value)
        End Set
    End Property

    Public Overridable Property Serv_tac As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Serv_tac, "Serv_tac"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Serv_tac, "Serv_tac"), Value)
        End Set
    End Property

    Public Overridable Property Prod_tac As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Prod_tac, "Prod_tac"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Prod_tac, "Prod_tac"), Value)
        End Set
    End Property

    Public Overridable Property Contrato_tac As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Contrato_tac, "Contrato_tac"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Contrato_tac, "Contrato_tac"), Value)
        End Set
    End Property

    Public Overridable Property NumAcs_tac As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumAcs_tac, "NumAcs_tac"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumAcs_tac, "NumAcs_tac"), Value)
        End Set
    End Property

    Public Overridable Property NumTarFunc_tac As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumTarFunc_tac, "NumTarFunc_tac"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumTarFunc_tac, "NumTarFunc_tac"), Value)
        End Set
    End Property


    ''' <summary>
    ''' The s_ properties give a string view of each column. A null column reads as an empty string.
    ''' Writing an empty string sets the column to null instead of parsing it. Example:
    ''' s_Empresa_tac = "" nulls Empresa_tac, while s_Empresa_tac = "3" converts the text with
    ''' SetShortAsString and stores it through the typed setter.
    ''' </summary>
    Public Overridable Property s_Empresa_tac As String
        Get
            If Me.IsColumnNull(ColumnNames.Empresa_tac) Then
                Return String.Empty
            Else
                Return Me.GetShortAsString(MyBase.GetField(Me.fields.Empresa_tac, "Empresa_tac"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Empresa_tac)
            Else
                ' The conversion happens before the typed setter is called, so if SetShortAsString
                ' throws, the row is left unchanged.
                Me.Empresa_tac = Me.SetShortAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' For the string columns an empty string can never be stored through this property. It always
    ''' becomes a null column, and the getter then returns an empty string again.
    ''' </summary>
    Public Overridable Property s_Obra_tac As String
        Get
            If Me.IsColumnNull(ColumnNames.Obra_tac) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(MyBase.GetField(Me.fields.Obra_tac, "Obra_tac"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Obra_tac)
            Else
                Me.Obra_tac = Me.SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_Item_tac As String
        Get
            If Me.IsColumnNull(ColumnNames.Item_tac) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(MyBase.GetField(Me.fields.Item_tac, "Item_tac"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Item_tac)
            Else
                Me.Item_tac = Me.SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The date column follows the same null-as-empty rule, using the DateTime conversions for both
    ''' directions.
    ''' </summary>
    Public Overridable Property s_Mes_tac As String
        Get
            If Me.IsColumnNull(ColumnNames.Mes_tac) Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(MyBase.GetField(Me.fields.Mes_tac, "Mes_tac"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Mes_tac)
            Else
                Me.Mes_tac = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_Serv_tac As String
        Get
            If Me.IsColumnNull(ColumnNames.Serv_tac) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(MyBase.GetField(Me.fields.Serv_tac, "Serv_tac"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Serv_tac)
            Else
                Me.Serv_tac = Me.SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_Prod_tac As String
        Get
            If Me.IsColumnNull(ColumnNames.Prod_tac) Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(MyBase.GetField(Me.fields.Prod_tac, "Prod_tac"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Prod_tac)
            Else
                Me.Prod_tac = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_Contrato_tac As String
        Get
            If Me.IsColumnNull(ColumnNames.Contrato_tac) Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(MyBase.GetField(Me.fields.Contrato_tac, "Contrato_tac"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Contrato_tac)
            Else
                Me.Contrato_tac = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_NumAcs_tac As String
        Get
            If Me.IsColumnNull(ColumnNames.NumAcs_tac) Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(MyBase.GetField(Me.fields.NumAcs_tac, "NumAcs_tac"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumAcs_tac)
            Else
                Me.NumAcs_tac = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_NumTarFunc_tac As String
        Get
            If Me.IsColumnNull(ColumnNames.NumTarFunc_tac) Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(MyBase.GetField(Me.fields.NumTarFunc_tac, "NumTarFunc_tac"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumTarFunc_tac)
            Else
                Me.NumTarFunc_tac = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Both clause objects start as Nothing and are created on first access. Each entity therefore
    ''' holds at most one of each, and repeated reads of Where or Aggregate return the same builder
    ''' with its cached parameters.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing

    Public ReadOnly Property Where As WhereClause
        Get
            If Me._whereClause Is Nothing Then
                Me._whereClause = New WhereClause(Me)
            End If

            Return Me._whereClause
        End Get
    End Property

    Public ReadOnly Property Aggregate As AggregateClause
        Get
            If Me._aggregateClause Is Nothing Then
                Me._aggregateClause = New AggregateClause(Me)
            End If

            Return Me._aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Builds a positional INSERT over the nine columns from the parameter list that
    ''' CreateParameters fills. Because the column list, the ? placeholders and the parameter values
    ''' all come from that one list, they stay in the same order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New CommandClass()
        Dim allColumns As New System.Text.StringBuilder()
        Dim allParms As New System.Text.StringBuilder()
        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        For Each p As Parameter In cmd.Parameters
            allColumns.Append("[")
            ' Column names are taken from the parameter names with "@" removed, e.g. "@Obra_tac"
            ' becomes [Obra_tac]. The parameter names must therefore match the table columns.
            allColumns.Append(p.Name.Replace("@", ""))
            allColumns.Append("],")
            allParms.Append("?,")
        Next
        ' ToString(0, Length - 1) drops the trailing comma from both lists. With the nine
        ' parameters this gives INSERT INTO [TarefaAcServicoFunc]
        ' ([Empresa_tac],...,[NumTarFunc_tac]) VALUES (?,?,?,?,?,?,?,?,?). An empty list would
        ' make the length -1 and throw; CreateParameters always adds nine, so that does not
        ' happen.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, allColumns.ToString(0, allColumns.Length - 1), allParms.ToString(0, allParms.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' The statement text is produced by the base GetSQLUpdate from the parameter collection that
    ''' CreateParameters builds. That helper receives the parameters in the table's column order.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Appends the key parameters one by one. Since every column is in the primary key, this is the
    ''' same nine-parameter list, in the same order, that CreateParameters builds.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim SQLCommand As New StringBuilder()
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(_TarefaAcServicoFunc.Parameters.Empresa_tac)
        cmd.Parameters.Append(_TarefaAcServicoFunc.Parameters.Obra_tac)
        cmd.Parameters.Append(_TarefaAcServicoFunc.Parameters.Item_tac)
        cmd.Parameters.Append(_TarefaAcServicoFunc.Parameters.Mes_tac)
        cmd.Parameters.Append(_TarefaAcServicoFunc.Parameters.Serv_tac)
        cmd.Parameters.Append(_TarefaAcServicoFunc.Parameters.Prod_tac)
        cmd.Parameters.Append(_TarefaAcServicoFunc.Parameters.Contrato_tac)
        cmd.Parameters.Append(_TarefaAcServicoFunc.Parameters.NumAcs_tac)
        cmd.Parameters.Append(_TarefaAcServicoFunc.Parameters.NumTarFunc_tac)
        ' The text built from the parameters comes first and the DELETE is appended after it. This
        ' mirrors how LoadByPrimaryKey puts its prefix in front of the SELECT.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' Sets the parameter order (table column order) for insert and update; GetDeleteCommand
    ''' repeats the same order inline. Adding a column means changing this list, GetDeleteCommand,
    ''' the Parameters class and MyFields together, and GetPrimaryKeyFields too if the column joins
    ''' the key.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)


        cmd.Parameters.Append(_TarefaAcServicoFunc.Parameters.Empresa_tac)
        cmd.Parameters.Append(_TarefaAcServicoFunc.Parameters.Obra_tac)
        cmd.Parameters.Append(_TarefaAcServicoFunc.Parameters.Item_tac)
        cmd.Parameters.Append(_TarefaAcServicoFunc.Parameters.Mes_tac)
        cmd.Parameters.Append(_TarefaAcServicoFunc.Parameters.Serv_tac)
        cmd.Parameters.Append(_TarefaAcServicoFunc.Parameters.Prod_tac)
        cmd.Parameters.Append(_TarefaAcServicoFunc.Parameters.Contrato_tac)
        cmd.Parameters.Append(_TarefaAcServicoFunc.Parameters.NumAcs_tac)
        cmd.Parameters.Append(_TarefaAcServicoFunc.Parameters.NumTarFunc_tac)
    End Sub

    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' New String(8) sets the upper bound, so the array has nine elements (indexes 0 to 8). The
        ' names are in alphabetical order, the same order as the LoadByPrimaryKey and Delete
        ' parameter lists, not the column order used by the parameters.
        Return New String(8) {"Contrato_tac", "Empresa_tac", "Item_tac", "Mes_tac", "NumAcs_tac", "NumTarFunc_tac", "Obra_tac", "Prod_tac", "Serv_tac"}
    End Function

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. Out-of-range
    ''' values are clamped: an Index at or past RowCount lands on the last row, and zero or a
    ''' negative value lands on the first. Nothing is returned; the typed properties then read the
    ''' selected row.
    ''' </summary>
    Public Sub Item(Index As Integer)
        Dim pos, newpos As Integer

        If Index >= Me.RowCount Then
            Me.Rewind()
            ' Using RowCount - 2 as the loop's upper bound gives RowCount - 1 moves, ending on the
            ' last row. Example: RowCount 5 and Index 9 give pos 3, and steps 0..3 make 4 moves,
            ' ending on row 4. With an empty set and Index 0 this branch is taken too: pos is -2,
            ' the loop never runs, and only Rewind happens.
            pos = Me.RowCount - 2
            For newpos = 0 To pos
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            Me.Rewind()
        Else
            Me.Rewind()
            ' Using Index - 1 as the upper bound gives exactly Index moves. Example: Index 3 in a
            ' five-row set moves three times, from row 0 to row 3.
            pos = Index - 1
            For newpos = 0 To pos
                Me.MoveNext()
            Next
        End If
    End Sub


    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' The proxy is created on the first read and handed to the base query with SetJoins only then.
    ''' Joins therefore reach the query only once this property has been read, and later reads
    ''' return the same proxy without registering it again.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Shared validation step for AddNew, Insert and Alter. The Try/Catch only rethrows, so
    ''' exceptions from ValidaDadosNotNull reach the caller unchanged.
    ''' </summary>
    Private Sub ValidaDados(objTarefaAcServicoFuncInfo As TarefaAcServicoFuncInfo)
        Try

            Me.ValidaDadosNotNull(objTarefaAcServicoFuncInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(Contrato_tac As Integer, Empresa_tac As Short, Item_tac As String, Mes_tac As Date, NumAcs_tac As Integer, NumTarFunc_tac As Integer, Obra_tac As String, Prod_tac As Integer, Serv_tac As String)

    End Sub

    ''' <summary>
    ''' Collects the names of the checked string fields that are Nothing into a comma-terminated
    ''' list, then throws one ExceptionValoresInvalidos carrying that list. The caller therefore
    ''' sees all missing fields at once. Example: Obra_tac and Serv_tac both Nothing give
    ''' "Obra_tac,Serv_tac,". An empty string is not Nothing and passes, and the integer and short
    ''' columns are not checked here.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objTarefaAcServicoFuncInfo As TarefaAcServicoFuncInfo)

        Dim strCampos As String = ""
        Try
            If objTarefaAcServicoFuncInfo.Obra_tac Is Nothing Then strCampos &= "Obra_tac,"
            If objTarefaAcServicoFuncInfo.Item_tac Is Nothing Then strCampos &= "Item_tac,"
            If objTarefaAcServicoFuncInfo.Mes_tac = "#12:00:00 AM#" Then strCampos &= "Mes_tac,"
            If objTarefaAcServicoFuncInfo.Serv_tac Is Nothing Then strCampos &= "Serv_tac,"

            ' The exception is thrown only after every check has run, so the list is complete.
            If strCampos <> "" Then
                Throw New ExceptionValoresInvalidos("", strCampos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Prepares the current row from an Info object, acting as an upsert on the loaded set. When
    ''' rows are loaded, it first looks for a row with the same key. If one is found, that row is
    ''' overwritten instead of a second one being added; if none is found, or the set is empty, a
    ''' new row is added. Validation runs first, so a rejected object leaves the cursor where it
    ''' was.
    ''' </summary>
    Public Overloads Sub AddNew(objTarefaAcServicoFuncInfo As TarefaAcServicoFuncInfo)
        Try
            Me.ValidaDados(objTarefaAcServicoFuncInfo)
            ' The key search is skipped on an empty set, where there is nothing to match.
            If Me.RowCount <> 0 Then

                MyBase.FindByPrimaryKey(objTarefaAcServicoFuncInfo)
                ' EOF after the search means no row has this key. Otherwise the cursor is on the
                ' matching row, and the assignments below write into it.
                If DefaultView.EOF Then
                    MyBase.AddNew()
                End If

            Else

                MyBase.AddNew()

            End If
            ' All nine fields are copied onto whichever row is now current, either the newly added
            ' one or the one found by key.
            Me.Empresa_tac = objTarefaAcServicoFuncInfo.Empresa_tac


            Me.Obra_tac = objTarefaAcServicoFuncInfo.Obra_tac


            Me.Item_tac = objTarefaAcServicoFuncInfo.Item_tac


            Me.Mes_tac = objTarefaAcServicoFuncInfo.Mes_tac


            Me.Serv_tac = objTarefaAcServicoFuncInfo.Serv_tac


            Me.Prod_tac = objTarefaAcServicoFuncInfo.Prod_tac


            Me.Contrato_tac = objTarefaAcServicoFuncInfo.Contrato_tac


            Me.NumAcs_tac = objTarefaAcServicoFuncInfo.NumAcs_tac


            Me.NumTarFunc_tac = objTarefaAcServicoFuncInfo.NumTarFunc_tac


        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates the object, then leaves the write to the base Insert. Nothing here moves the
    ''' cursor or changes the loaded rows.
    ''' </summary>
    Public Sub Insert(objTarefaAcServicoFuncInfo As TarefaAcServicoFuncInfo)
        Try
            Me.ValidaDados(objTarefaAcServicoFuncInfo)

            MyBase.Insert(objTarefaAcServicoFuncInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as Insert: validate, then hand the object to the base Alter.
    ''' </summary>
    Public Sub Alter(objTarefaAcServicoFuncInfo As TarefaAcServicoFuncInfo)
        Try
            Me.ValidaDados(objTarefaAcServicoFuncInfo)

            MyBase.Alter(objTarefaAcServicoFuncInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' This overload takes the nine key values, builds an Info object from them and forwards it to
    ''' Delete(info), so both overloads share one path. ValidaDELETE is called here and again inside
    ''' Delete(info).
    ''' </summary>
    Public Sub Delete(Contrato_tac As Integer, Empresa_tac As Short, Item_tac As String, Mes_tac As Date, NumAcs_tac As Integer, NumTarFunc_tac As Integer, Obra_tac As String, Prod_tac As Integer, Serv_tac As String)
        Dim objTarefaAcServicoFuncInfo As TarefaAcServicoFuncInfo
        Try
            Me.ValidaDELETE(Contrato_tac, Empresa_tac, Item_tac, Mes_tac, NumAcs_tac, NumTarFunc_tac, Obra_tac, Prod_tac, Serv_tac)

            objTarefaAcServicoFuncInfo = New TarefaAcServicoFuncInfo()
            objTarefaAcServicoFuncInfo.Empresa_tac = Empresa_tac
            objTarefaAcServicoFuncInfo.Obra_tac = Obra_tac
            objTarefaAcServicoFuncInfo.Item_tac = Item_tac
            objTarefaAcServicoFuncInfo.Mes_tac = Mes_tac
            objTarefaAcServicoFuncInfo.Serv_tac = Serv_tac
            objTarefaAcServicoFuncInfo.Prod_tac = Prod_tac
            objTarefaAcServicoFuncInfo.Contrato_tac = Contrato_tac
            objTarefaAcServicoFuncInfo.NumAcs_tac = NumAcs_tac
            objTarefaAcServicoFuncInfo.NumTarFunc_tac = NumTarFunc_tac


            Me.Delete(objTarefaAcServicoFuncInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base Delete, then removes the matching row from the loaded set as well,
    ''' so later reads of this entity no longer return it. The cursor position and filter are saved
    ''' before the local search and restored afterwards, which keeps the caller's place in the set.
    ''' </summary>
    Public Sub Delete(objTarefaAcServicoFuncInfo As TarefaAcServicoFuncInfo)
        Dim daobase As New TarefaAcServicoFunc
        Dim objTarefaAcServicoFuncInfoCLONE As TarefaAcServicoFuncInfo
        Try
            ValidaDELETE(objTarefaAcServicoFuncInfo.Contrato_tac, objTarefaAcServicoFuncInfo.Empresa_tac, objTarefaAcServicoFuncInfo.Item_tac, objTarefaAcServicoFuncInfo.Mes_tac, objTarefaAcServicoFuncInfo.NumAcs_tac, objTarefaAcServicoFuncInfo.NumTarFunc_tac, objTarefaAcServicoFuncInfo.Obra_tac, objTarefaAcServicoFuncInfo.Prod_tac, objTarefaAcServicoFuncInfo.Serv_tac)
            MyBase.Delete(objTarefaAcServicoFuncInfo)
            ' With no loaded rows there is nothing local to remove, and the save and restore of
            ' position and filter are skipped as well.
            If Me.RowCount <> 0 Then
                MyBase.ArmazenarPosicaoEFiltro()
                ' The search uses a separate Info object with the same nine key values rather than
                ' the one passed in.
                objTarefaAcServicoFuncInfoCLONE = New TarefaAcServicoFuncInfo()
                objTarefaAcServicoFuncInfoCLONE.Empresa_tac = objTarefaAcServicoFuncInfo.Empresa_tac
                objTarefaAcServicoFuncInfoCLONE.Obra_tac = objTarefaAcServicoFuncInfo.Obra_tac
                objTarefaAcServicoFuncInfoCLONE.Item_tac = objTarefaAcServicoFuncInfo.Item_tac
                objTarefaAcServicoFuncInfoCLONE.Mes_tac = objTarefaAcServicoFuncInfo.Mes_tac
                objTarefaAcServicoFuncInfoCLONE.Serv_tac = objTarefaAcServicoFuncInfo.Serv_tac
                objTarefaAcServicoFuncInfoCLONE.Prod_tac = objTarefaAcServicoFuncInfo.Prod_tac
                objTarefaAcServicoFuncInfoCLONE.Contrato_tac = objTarefaAcServicoFuncInfo.Contrato_tac
                objTarefaAcServicoFuncInfoCLONE.NumAcs_tac = objTarefaAcServicoFuncInfo.NumAcs_tac
                objTarefaAcServicoFuncInfoCLONE.NumTarFunc_tac = objTarefaAcServicoFuncInfo.NumTarFunc_tac

                MyBase.FindByPrimaryKey(objTarefaAcServicoFuncInfoCLONE)
                ' A missing local row (EOF) is not treated as an error; the base delete has
                ' already run by this point.
                If DefaultView.EOF = False Then

                    ' Both calls are limited to the current row (adAffectCurrent), so other
                    ' pending edits in the set are not touched.
                    DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' Restores the position and filter saved by ArmazenarPosicaoEFiltro. Keep these
                ' two calls paired if this block changes.
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row's nine typed values into a new Info object; this is the reverse of
    ''' AddNew(info).
    ''' </summary>
    Public Function GetInfoData() As TarefaAcServicoFuncInfo
        Dim objTarefaAcServicoFuncInfo As New TarefaAcServicoFuncInfo()
        ' EOF or BOF means the set has no current row. In that case the new object is
        ' returned with none of its fields assigned.
        If Not (DefaultView.EOF OrElse DefaultView.BOF) Then

            objTarefaAcServicoFuncInfo.Empresa_tac = Empresa_tac
            objTarefaAcServicoFuncInfo.Obra_tac = Obra_tac
            objTarefaAcServicoFuncInfo.Item_tac = Item_tac
            objTarefaAcServicoFuncInfo.Mes_tac = Mes_tac
            objTarefaAcServicoFuncInfo.Serv_tac = Serv_tac
            objTarefaAcServicoFuncInfo.Prod_tac = Prod_tac
            objTarefaAcServicoFuncInfo.Contrato_tac = Contrato_tac
            objTarefaAcServicoFuncInfo.NumAcs_tac = NumAcs_tac
            objTarefaAcServicoFuncInfo.NumTarFunc_tac = NumTarFunc_tac
        End If
        Return objTarefaAcServicoFuncInfo
    End Function

    ''' <summary>
    ''' Each property calls the factory again on every read. It supplies the name with "@", the SQL
    ''' type, and a size: the column length for VarChar columns (5, 50 and 10) and 0 for fixed-size
    ''' types. Column names elsewhere come from stripping "@" from these names, so they must match
    ''' the table.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters
        Public Shared ReadOnly Property Empresa_tac As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_tac", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Obra_tac As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_tac", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property Item_tac As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Item_tac", SqlDbType.VarChar, 50)
            End Get
        End Property
        Public Shared ReadOnly Property Mes_tac As Parameter
            Get
                ' Mes_tac is the only DateTime column, and its value is matched as a full date and
                ' time wherever it appears in a key condition.
                Return UAUADODBUtil.CriaADODBAParameter("@Mes_tac", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Serv_tac As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Serv_tac", SqlDbType.VarChar, 10)
            End Get
        End Property
        Public Shared ReadOnly Property Prod_tac As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Prod_tac", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Contrato_tac As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Contrato_tac", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumAcs_tac As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumAcs_tac", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumTarFunc_tac As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumTarFunc_tac", SqlDbType.Int, 0)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' String constants for the column names. They are used by the null checks in the s_ properties
    ''' and as the column keys of the where, aggregate and join conditions.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        Public Const Empresa_tac As String = "Empresa_tac"
        Public Const Obra_tac As String = "Obra_tac"
        Public Const Item_tac As String = "Item_tac"
        Public Const Mes_tac As String = "Mes_tac"
        Public Const Serv_tac As String = "Serv_tac"
        Public Const Prod_tac As String = "Prod_tac"
        Public Const Contrato_tac As String = "Contrato_tac"
        Public Const NumAcs_tac As String = "NumAcs_tac"
        Public Const NumTarFunc_tac As String = "NumTarFunc_tac"

    End Class

    ''' <summary>
    ''' Gives COM callers the same names through instance properties that return the ColumnNames
    ''' constants; ColumnNames itself is marked ComVisible(False).
    ''' </summary>
    <ComClass()> _
    Public Class TarefaAcServicoFuncColumnNames


        Public ReadOnly Property Empresa_tac As String
            Get
                Return ColumnNames.Empresa_tac
            End Get
        End Property
        Public ReadOnly Property Obra_tac As String
            Get
                Return ColumnNames.Obra_tac
            End Get
        End Property
        Public ReadOnly Property Item_tac As String
            Get
                Return ColumnNames.Item_tac
            End Get
        End Property
        Public ReadOnly Property Mes_tac As String
            Get
                Return ColumnNames.Mes_tac
            End Get
        End Property
        Public ReadOnly Property Serv_tac As String
            Get
                Return ColumnNames.Serv_tac
            End Get
        End Property
        Public ReadOnly Property Prod_tac As String
            Get
                Return ColumnNames.Prod_tac
            End Get
        End Property
        Public ReadOnly Property Contrato_tac As String
            Get
                Return ColumnNames.Contrato_tac
            End Get
        End Property
        Public ReadOnly Property NumAcs_tac As String
            Get
                Return ColumnNames.NumAcs_tac
            End Get
        End Property
        Public ReadOnly Property NumTarFunc_tac As String
            Get
                Return ColumnNames.NumTarFunc_tac
            End Get
        End Property

    End Class
#Region " MyFields - TarefaAcServicoFunc - Table TarefaAcServicoFunc "

    ''' <summary>
    ''' One MyFields instance is created with each entity. Its Field slots are what the typed
    ''' properties pass to GetField, together with the column name.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    Private Class MyFields
        Public Property Empresa_tac As Field
        Public Property Obra_tac As Field
        Public Property Item_tac As Field
        Public Property Mes_tac As Field
        Public Property Serv_tac As Field
        Public Property Prod_tac As Field
        Public Property Contrato_tac As Field
        Public Property NumAcs_tac As Field
        Public Property NumTarFunc_tac As Field

    End Class

#End Region

#Region "WhereClause - TarefaAcServicoFunc"

    ''' <summary>
    ''' Where-condition builder bound to one entity. Each parameter it creates is registered on that
    ''' entity's Query under QuerySource, so conditions accumulate there until WhereClauseReset
    ''' flushes them.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per WhereClause. Each read of a TearOff property creates and registers a
        ''' new equality parameter, so reading TearOff.Obra_tac twice adds two separate Obra_tac
        ''' conditions.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' The parameter is registered with the query before it is returned, and its operand
            ''' starts as Equal.
            ''' </summary>
            Public ReadOnly Property Empresa_tac() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Empresa_tac, Parameters.Empresa_tac, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Obra_tac() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Obra_tac, Parameters.Obra_tac, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Item_tac() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Item_tac, Parameters.Item_tac, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Mes_tac() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Mes_tac, Parameters.Mes_tac, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Serv_tac() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Serv_tac, Parameters.Serv_tac, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Prod_tac() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Prod_tac, Parameters.Prod_tac, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Contrato_tac() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Contrato_tac, Parameters.Contrato_tac, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property NumAcs_tac() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.NumAcs_tac, Parameters.NumAcs_tac, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property NumTarFunc_tac() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.NumTarFunc_tac, Parameters.NumTarFunc_tac, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property


            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' The plain properties cache the first TearOff parameter for each column. Repeated reads
        ''' of Where.Empresa_tac therefore return the same object and register only one condition,
        ''' until WhereClauseReset clears the cache.
        ''' </summary>
        Public ReadOnly Property Empresa_tac() As WhereParameter
            Get
                If _Empresa_tac_W Is Nothing Then
                    _Empresa_tac_W = TearOff.Empresa_tac
                End If
                Return _Empresa_tac_W
            End Get
        End Property

        Public ReadOnly Property Obra_tac() As WhereParameter
            Get
                If _Obra_tac_W Is Nothing Then
                    _Obra_tac_W = TearOff.Obra_tac
                End If
                Return _Obra_tac_W
            End Get
        End Property

        Public ReadOnly Property Item_tac() As WhereParameter
            Get
                If _Item_tac_W Is Nothing Then
                    _Item_tac_W = TearOff.Item_tac
                End If
                Return _Item_tac_W
            End Get
        End Property

        Public ReadOnly Property Mes_tac() As WhereParameter
            Get
                If _Mes_tac_W Is Nothing Then
                    _Mes_tac_W = TearOff.Mes_tac
                End If
                Return _Mes_tac_W
            End Get
        End Property

        Public ReadOnly Property Serv_tac() As WhereParameter
            Get
                If _Serv_tac_W Is Nothing Then
                    _Serv_tac_W = TearOff.Serv_tac
                End If
                Return _Serv_tac_W
            End Get
        End Property

        Public ReadOnly Property Prod_tac() As WhereParameter
            Get
                If _Prod_tac_W Is Nothing Then
                    _Prod_tac_W = TearOff.Prod_tac
                End If
                Return _Prod_tac_W
            End Get
        End Property

        Public ReadOnly Property Contrato_tac() As WhereParameter
            Get
                If _Contrato_tac_W Is Nothing Then
                    _Contrato_tac_W = TearOff.Contrato_tac
                End If
                Return _Contrato_tac_W
            End Get
        End Property

        Public ReadOnly Property NumAcs_tac() As WhereParameter
            Get
                If _NumAcs_tac_W Is Nothing Then
                    _NumAcs_tac_W = TearOff.NumAcs_tac
                End If
                Return _NumAcs_tac_W
            End Get
        End Property

        Public ReadOnly Property NumTarFunc_tac() As WhereParameter
            Get
                If _NumTarFunc_tac_W Is Nothing Then
                    _NumTarFunc_tac_W = TearOff.NumTarFunc_tac
                End If
                Return _NumTarFunc_tac_W
            End Get
        End Property

        Private _Empresa_tac_W As WhereParameter = Nothing
        Private _Obra_tac_W As WhereParameter = Nothing
        Private _Item_tac_W As WhereParameter = Nothing
        Private _Mes_tac_W As WhereParameter = Nothing
        Private _Serv_tac_W As WhereParameter = Nothing
        Private _Prod_tac_W As WhereParameter = Nothing
        Private _Contrato_tac_W As WhereParameter = Nothing
        Private _NumAcs_tac_W As WhereParameter = Nothing
        Private _NumTarFunc_tac_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the nine cached parameters and flushes the query's where parameters. Parameters
        ''' created through TearOff are not cached, so the flush is the only step that removes them.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Empresa_tac_W = Nothing
            _Obra_tac_W = Nothing
            _Item_tac_W = Nothing
            _Mes_tac_W = Nothing
            _Serv_tac_W = Nothing
            _Prod_tac_W = Nothing
            _Contrato_tac_W = Nothing
            _NumAcs_tac_W = Nothing
            _NumTarFunc_tac_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Same design as WhereClause, for aggregate parameters. TearOff reads add a new
    ''' AggregateParameter each time, the plain properties cache one per column, and
    ''' AggregateClauseReset clears the cache and the query's aggregate list.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' An AggregateParameter carries only the column name and the parameter definition.
            ''' Unlike the where version it has no operand, and no QuerySource is passed when it is
            ''' registered.
            ''' </summary>
            Public ReadOnly Property Empresa_tac() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_tac, Parameters.Empresa_tac)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Obra_tac() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Obra_tac, Parameters.Obra_tac)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Item_tac() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Item_tac, Parameters.Item_tac)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Mes_tac() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Mes_tac, Parameters.Mes_tac)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Serv_tac() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Serv_tac, Parameters.Serv_tac)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Prod_tac() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Prod_tac, Parameters.Prod_tac)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Contrato_tac() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_tac, Parameters.Contrato_tac)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property NumAcs_tac() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.NumAcs_tac, Parameters.NumAcs_tac)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property NumTarFunc_tac() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.NumTarFunc_tac, Parameters.NumTarFunc_tac)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property


            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' Cached the same way as the where properties; the backing fields reuse the _W suffix.
        ''' </summary>
        Public ReadOnly Property Empresa_tac() As AggregateParameter
            Get
                If _Empresa_tac_W Is Nothing Then
                    _Empresa_tac_W = TearOff.Empresa_tac
                End If
                Return _Empresa_tac_W
            End Get
        End Property

        Public ReadOnly Property Obra_tac() As AggregateParameter
            Get
                If _Obra_tac_W Is Nothing Then
                    _Obra_tac_W = TearOff.Obra_tac
                End If
                Return _Obra_tac_W
            End Get
        End Property

        Public ReadOnly Property Item_tac() As AggregateParameter
            Get
                If _Item_tac_W Is Nothing Then
                    _Item_tac_W = TearOff.Item_tac
                End If
                Return _Item_tac_W
            End Get
        End Property

        Public ReadOnly Property Mes_tac() As AggregateParameter
            Get
                If _Mes_tac_W Is Nothing Then
                    _Mes_tac_W = TearOff.Mes_tac
                End If
                Return _Mes_tac_W
            End Get
        End Property

        Public ReadOnly Property Serv_tac() As AggregateParameter
            Get
                If _Serv_tac_W Is Nothing Then
                    _Serv_tac_W = TearOff.Serv_tac
                End If
                Return _Serv_tac_W
            End Get
        End Property

        Public ReadOnly Property Prod_tac() As AggregateParameter
            Get
                If _Prod_tac_W Is Nothing Then
                    _Prod_tac_W = TearOff.Prod_tac
                End If
                Return _Prod_tac_W
            End Get
        End Property

        Public ReadOnly Property Contrato_tac() As AggregateParameter
            Get
                If _Contrato_tac_W Is Nothing Then
                    _Contrato_tac_W = TearOff.Contrato_tac
                End If
                Return _Contrato_tac_W
            End Get
        End Property

        Public ReadOnly Property NumAcs_tac() As AggregateParameter
            Get
                If _NumAcs_tac_W Is Nothing Then
                    _NumAcs_tac_W = TearOff.NumAcs_tac
                End If
                Return _NumAcs_tac_W
            End Get
        End Property

        Public ReadOnly Property NumTarFunc_tac() As AggregateParameter
            Get
                If _NumTarFunc_tac_W Is Nothing Then
                    _NumTarFunc_tac_W = TearOff.NumTarFunc_tac
                End If
                Return _NumTarFunc_tac_W
            End Get
        End Property

        Private _Empresa_tac_W As AggregateParameter = Nothing
        Private _Obra_tac_W As AggregateParameter = Nothing
        Private _Item_tac_W As AggregateParameter = Nothing
        Private _Mes_tac_W As AggregateParameter = Nothing
        Private _Serv_tac_W As AggregateParameter = Nothing
        Private _Prod_tac_W As AggregateParameter = Nothing
        Private _Contrato_tac_W As AggregateParameter = Nothing
        Private _NumAcs_tac_W As AggregateParameter = Nothing
        Private _NumTarFunc_tac_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Dropping only the cached fields would leave their parameters registered in the query,
        ''' which is why the flush call follows them.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Empresa_tac_W = Nothing
            _Obra_tac_W = Nothing
            _Item_tac_W = Nothing
            _Mes_tac_W = Nothing
            _Serv_tac_W = Nothing
            _Prod_tac_W = Nothing
            _Contrato_tac_W = Nothing
            _NumAcs_tac_W = Nothing
            _NumTarFunc_tac_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class
#End Region

#Region "SqlClause"

#Region "JoinClause - TOFF"

    ''' <summary>
    ''' Wraps one JoinParameter from the Joins proxy. Conditions added through it go into that
    ''' parameter's JoinConditions dictionary, keyed by column text, which keeps one condition per
    ''' key.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created once per JoinClause, sharing the same JoinParameter, so conditions added through
        ''' TearOff and through AddJoinCondition end up in one dictionary.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Result columns from the joined table are kept directly on the wrapped JoinParameter;
        ''' this wrapper holds no copy of them.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the shared dictionary and the cached conditions together. Clearing only the
        ''' dictionary would leave cached JoinCondition objects that are no longer part of the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_tac_J = Nothing
            Me._Obra_tac_J = Nothing
            Me._Item_tac_J = Nothing
            Me._Mes_tac_J = Nothing
            Me._Serv_tac_J = Nothing
            Me._Prod_tac_J = Nothing
            Me._Contrato_tac_J = Nothing
            Me._NumAcs_tac_J = Nothing
            Me._NumTarFunc_tac_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As _
            WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim JoinCond As JoinCondition
            Dim ColumnName As String

            If FromJoinClause Is Nothing Then
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            ' When the key already exists, the Operand argument is ignored and the stored
            ' condition is returned unchanged.
            If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                JoinCond = Me._joinparameter.JoinConditions(ColumnName)
            Else
                JoinCond = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(JoinCond)
            End If

            Return JoinCond
        End Function

        ''' <summary>
        ''' Cached per JoinClause instance. JoinsProxy.Item returns a new JoinClause on each call,
        ''' so the dictionary lookup in TearOffJoinParameter is what keeps one condition per column
        ''' across those wrappers.
        ''' </summary>
        Public ReadOnly Property Empresa_tac() As JoinCondition
            Get
                If _Empresa_tac_J Is Nothing Then
                    _Empresa_tac_J = TearOff.Empresa_tac
                End If
                Return _Empresa_tac_J
            End Get
        End Property

        Public ReadOnly Property Obra_tac() As JoinCondition
            Get
                If _Obra_tac_J Is Nothing Then
                    _Obra_tac_J = TearOff.Obra_tac
                End If
                Return _Obra_tac_J
            End Get
        End Property

        Public ReadOnly Property Item_tac() As JoinCondition
            Get
                If _Item_tac_J Is Nothing Then
                    _Item_tac_J = TearOff.Item_tac
                End If
                Return _Item_tac_J
            End Get
        End Property

        Public ReadOnly Property Mes_tac() As JoinCondition
            Get
                If _Mes_tac_J Is Nothing Then
                    _Mes_tac_J = TearOff.Mes_tac
                End If
                Return _Mes_tac_J
            End Get
        End Property

        Public ReadOnly Property Serv_tac() As JoinCondition
            Get
                If _Serv_tac_J Is Nothing Then
                    _Serv_tac_J = TearOff.Serv_tac
                End If
                Return _Serv_tac_J
            End Get
        End Property

        Public ReadOnly Property Prod_tac() As JoinCondition
            Get
                If _Prod_tac_J Is Nothing Then
                    _Prod_tac_J = TearOff.Prod_tac
                End If
                Return _Prod_tac_J
            End Get
        End Property

        Public ReadOnly Property Contrato_tac() As JoinCondition
            Get
                If _Contrato_tac_J Is Nothing Then
                    _Contrato_tac_J = TearOff.Contrato_tac
                End If
                Return _Contrato_tac_J
            End Get
        End Property

        Public ReadOnly Property NumAcs_tac() As JoinCondition
            Get
                If _NumAcs_tac_J Is Nothing Then
                    _NumAcs_tac_J = TearOff.NumAcs_tac
                End If
                Return _NumAcs_tac_J
            End Get
        End Property

        Public ReadOnly Property NumTarFunc_tac() As JoinCondition
            Get
                If _NumTarFunc_tac_J Is Nothing Then
                    _NumTarFunc_tac_J = TearOff.NumTarFunc_tac
                End If
                Return _NumTarFunc_tac_J
            End Get
        End Property

        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, these properties look up the column in
        ''' JoinConditions first and create a condition only when none exists. Repeated reads
        ''' therefore return the same object.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Empresa_tac() As JoinCondition
                Get
                    Dim cond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_tac) Then
                        cond = Me._clause.JoinConditions(ColumnNames.Empresa_tac)
                    Else
                        ' A new condition is keyed by the unqualified column name, compares with
                        ' Equal, and gets the table name as its last argument.
                        cond = New JoinCondition(ColumnNames.Empresa_tac, Parameters.Empresa_tac, "", WhereParameter.Operand.Equal, False, Nothing, "TarefaAcServicoFunc")
                        Me._clause.AddJoinCondition(cond)
                    End If
                    Return cond
                End Get
            End Property

            Public ReadOnly Property Obra_tac() As JoinCondition
                Get
                    Dim cond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_tac) Then
                        cond = Me._clause.JoinConditions(ColumnNames.Obra_tac)
                    Else
                        cond = New JoinCondition(ColumnNames.Obra_tac, Parameters.Obra_tac, "", WhereParameter.Operand.Equal, False, Nothing, "TarefaAcServicoFunc")
                        Me._clause.AddJoinCondition(cond)
                    End If
                    Return cond
                End Get
            End Property

            Public ReadOnly Property Item_tac() As JoinCondition
                Get
                    Dim cond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Item_tac) Then
                        cond = Me._clause.JoinConditions(ColumnNames.Item_tac)
                    Else
                        cond = New JoinCondition(ColumnNames.Item_tac, Parameters.Item_tac, "", WhereParameter.Operand.Equal, False, Nothing, "TarefaAcServicoFunc")
                        Me._clause.AddJoinCondition(cond)
                    End If
                    Return cond
                End Get
            End Property

            Public ReadOnly Property Mes_tac() As JoinCondition
                Get
                    Dim cond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Mes_tac) Then
                        cond = Me._clause.JoinConditions(ColumnNames.Mes_tac)
                    Else
                        cond = New JoinCondition(ColumnNames.Mes_tac, Parameters.Mes_tac, "", WhereParameter.Operand.Equal, False, Nothing, "TarefaAcServicoFunc")
                        Me._clause.AddJoinCondition(cond)
                    End If
                    Return cond
                End Get
            End Property

            Public ReadOnly Property Serv_tac() As JoinCondition
                Get
                    Dim cond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Serv_tac) Then
                        cond = Me._clause.JoinConditions(ColumnNames.Serv_tac)
                    Else
                        cond = New JoinCondition(ColumnNames.Serv_tac, Parameters.Serv_tac, "", WhereParameter.Operand.Equal, False, Nothing, "TarefaAcServicoFunc")
                        Me._clause.AddJoinCondition(cond)
                    End If
                    Return cond
                End Get
            End Property

            Public ReadOnly Property Prod_tac() As JoinCondition
                Get
                    Dim cond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Prod_tac) Then
                        cond = Me._clause.JoinConditions(ColumnNames.Prod_tac)
                    Else
                        cond = New JoinCondition(ColumnNames.Prod_tac, Parameters.Prod_tac, "", WhereParameter.Operand.Equal, False, Nothing, "TarefaAcServicoFunc")
                        Me._clause.AddJoinCondition(cond)
                    End If
                    Return cond
                End Get
            End Property

            Public ReadOnly Property Contrato_tac() As JoinCondition
                Get
                    Dim cond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Contrato_tac) Then
                        cond = Me._clause.JoinConditions(ColumnNames.Contrato_tac)
                    Else
                        cond = New JoinCondition(ColumnNames.Contrato_tac, Parameters.Contrato_tac, "", WhereParameter.Operand.Equal, False, Nothing, "TarefaAcServicoFunc")
                        Me._clause.AddJoinCondition(cond)
                    End If
                    Return cond
                End Get
            End Property

            Public ReadOnly Property NumAcs_tac() As JoinCondition
                Get
                    Dim cond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumAcs_tac) Then
                        cond = Me._clause.JoinConditions(ColumnNames.NumAcs_tac)
                    Else
                        cond = New JoinCondition(ColumnNames.NumAcs_tac, Parameters.NumAcs_tac, "", WhereParameter.Operand.Equal, False, Nothing, "TarefaAcServicoFunc")
                        Me._clause.AddJoinCondition(cond)
                    End If
                    Return cond
                End Get
            End Property

            Public ReadOnly Property NumTarFunc_tac() As JoinCondition
                Get
                    Dim cond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumTarFunc_tac) Then
                        cond = Me._clause.JoinConditions(ColumnNames.NumTarFunc_tac)
                    Else
                        cond = New JoinCondition(ColumnNames.NumTarFunc_tac, Parameters.NumTarFunc_tac, "", WhereParameter.Operand.Equal, False, Nothing, "TarefaAcServicoFunc")
                        Me._clause.AddJoinCondition(cond)
                    End If
                    Return cond
                End Get
            End Property

            Private _clause As JoinParameter
        End Class

        Private _Empresa_tac_J As JoinCondition = Nothing
        Private _Obra_tac_J As JoinCondition = Nothing
        Private _Item_tac_J As JoinCondition = Nothing
        Private _Mes_tac_J As JoinCondition = Nothing
        Private _Serv_tac_J As JoinCondition = Nothing
        Private _Prod_tac_J As JoinCondition = Nothing
        Private _Contrato_tac_J As JoinCondition = Nothing
        Private _NumAcs_tac_J As JoinCondition = Nothing
        Private _NumTarFunc_tac_J As JoinCondition = Nothing


        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    ''' <summary>
    ''' Typed view over the base joins list. Indexing by alias wraps the stored JoinParameter in a
    ''' JoinClause, which makes the per-column join properties available.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter


        ''' <summary>
        ''' Returns Nothing for an alias that is not in the list, so the result has to be checked
        ''' before use. Each successful read creates a new JoinClause around the same JoinParameter,
        ''' so conditions persist but the wrapper's cached fields do not.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class
#End Region

#End Region
End Class
