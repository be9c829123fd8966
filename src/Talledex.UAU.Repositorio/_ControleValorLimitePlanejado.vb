' Maps one database table, named by QuerySource, onto a recordset-backed entity. Typed properties
' and their "s_" string twins read and write columns of the current row. The Info-based AddNew,
' Insert, Alter and Delete methods check required fields and then hand off to the SqlClientEntity
' base. The Parameters nested class builds the ADO parameters that the insert, update and delete
' command builders append, so the column list and placeholders in each statement come from one
' place. Where, Aggregate and Joins are created on first read and push column conditions into the
' base Query object, which the base later turns into SQL when it loads.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL

Imports UAUADODB

''' <summary>
''' Marked MustInherit, so it is only used through a subclass; Delete below creates the concrete
''' ControleValorLimitePlanejado type.
''' </summary>
Public MustInherit Class _ControleValorLimitePlanejado
    Inherits SqlClientEntity

    Public Sub New()
        ' Every statement built in this class uses this table name, including LoadAll,
        ' LoadByPrimaryKey, the insert and delete commands, and the where parameters registered by
        ' the TearOff classes. Changing it retargets all of them at once.
        Me.QuerySource = "ControleValorLimitePlanejado"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table as a plain text command with no parameters. Any conditions
    ''' added through Where are not used by this path.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parameters As ListDictionary = Nothing

        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads at most the row matching the composite key. The three values are bound as named
    ''' parameters rather than pasted into the SQL text.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey( _
        ByVal Empresa_cvlp As Int16, _
        ByVal Num_cvlp As Int32, _
        ByVal Obra_cvlp As String _
    ) As Boolean

        Dim parameters As ListDictionary = New ListDictionary()
        Dim wherePrimaryKey As String = ""
        ' The parameter objects come from the shared Parameters factory, and this dictionary maps
        ' each one to its value for LoadFromSql. The insertion order here is Obra, Empresa, Num.
        parameters.Add(_ControleValorLimitePlanejado.Parameters.Obra_cvlp, Obra_cvlp)
        parameters.Add(_ControleValorLimitePlanejado.Parameters.Empresa_cvlp, Empresa_cvlp)
        parameters.Add(_ControleValorLimitePlanejado.Parameters.Num_cvlp, Num_cvlp)
        ' The text produced from the parameters by UAUADODBUtil.CriaDeclaracaoParametros is placed
        ' in front of the SELECT, so the statement sent is that prefix followed by the query.
        Dim sqlCmd As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' wherePrimaryKey is still empty at this point and adds nothing to the text. The real key
        ' condition is fetched on the next line and appended in the Return.
        sqlCmd = sqlCmd + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
        wherePrimaryKey = MyBase.GetWherePrimaryKey()

        ' The final text is the parameter prefix, then "SELECT * FROM [table] WHERE ", then the
        ' key condition from the base. The return value is whatever LoadFromSql reports.
        Return MyBase.LoadFromSql(sqlCmd + wherePrimaryKey, parameters, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Creates one column-name object on first call, keeps it in ms, and hands back that same
    ''' instance on every later call.
    ''' </summary>
    Public Function ColumnNamesCOM() As ControleValorLimitePlanejadoColumnNames
        If ms Is Nothing Then
            ms = New ControleValorLimitePlanejadoColumnNames()
        End If

        Return ms
    End Function

    ''' <summary>
    ''' Each typed property reads or writes the named column of the current row through the base
    ''' Get/Set helpers. GetField receives the cached Field slot from MyFields together with the
    ''' column name.
    ''' </summary>
    Public Overridable Property Obra_cvlp() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_cvlp, "Obra_cvlp"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Obra_cvlp, "Obra_cvlp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Empresa_cvlp is read and written as a 16-bit integer. This matches the SmallInt parameter
    ''' declared for it in Parameters.
    ''' </summary>
    Public Overridable Property Empresa_cvlp() As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_cvlp, "Empresa_cvlp"))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_cvlp, "Empresa_cvlp"), Value)
        End Set
    End Property

    Public Overridable Property Num_cvlp() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_cvlp, "Num_cvlp"))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.Num_cvlp, "Num_cvlp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' ValorLimite_cvlp is the only floating-point column. Its parameter is built through a
    ''' different CriaADODBAParameter overload, one that takes DataTypeEnum.adDouble instead of a
    ''' SqlDbType.
    ''' </summary>
    Public Overridable Property ValorLimite_cvlp() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorLimite_cvlp, "ValorLimite_cvlp"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorLimite_cvlp, "ValorLimite_cvlp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' TipoControle_cvlp and Status_cvlp are both single bytes, so they hold 0 through 255. Their
    ''' parameters are declared TinyInt to match.
    ''' </summary>
    Public Overridable Property TipoControle_cvlp() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoControle_cvlp, "TipoControle_cvlp"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.TipoControle_cvlp, "TipoControle_cvlp"), Value)
        End Set
    End Property

    Public Overridable Property Status_cvlp() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Status_cvlp, "Status_cvlp"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Status_cvlp, "Status_cvlp"), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_cvlp() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_cvlp, "UsrCad_cvlp"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_cvlp, "UsrCad_cvlp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Uses the base DateTime helpers. ValidaDadosNotNull runs a separate check on this value
    ''' before AddNew, Insert and Alter proceed.
    ''' </summary>
    Public Overridable Property DataCad_cvlp() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_cvlp, "DataCad_cvlp"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_cvlp, "DataCad_cvlp"), Value)
        End Set
    End Property


    ''' <summary>
    ''' The s_ properties map database NULL to String.Empty and back. A NULL column reads as "", and
    ''' assigning "" stores NULL instead of an empty value.
    ''' </summary>
    Public Overridable Property s_Obra_cvlp() As String
        Get
            If MyBase.IsColumnNull("Obra_cvlp") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_cvlp, "Obra_cvlp"))
        End Get
        Set(ByVal Value As String)
            ' Only an exactly empty string clears the column. Any other text, including spaces,
            ' goes through the base string conversion and is then assigned through the typed
            ' property.
            If String.Empty = Value Then
                MyBase.SetColumnNull("Obra_cvlp")
            Else
                ' The assignment goes through Me.Obra_cvlp rather than straight to the field. A
                ' subclass override of the typed setter therefore also runs for string input.
                Me.Obra_cvlp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Empresa_cvlp() As String
        Get
            If MyBase.IsColumnNull("Empresa_cvlp") Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_cvlp, "Empresa_cvlp"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Empresa_cvlp")
            Else
                ' Non-empty text is converted by SetShortAsString. For example, "3" becomes 3 and
                ' then goes through the Empresa_cvlp setter. How text that is not a number is
                ' handled is left to that base conversion.
                Me.Empresa_cvlp = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Num_cvlp() As String
        Get
            If MyBase.IsColumnNull("Num_cvlp") Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_cvlp, "Num_cvlp"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Num_cvlp")
            Else
                ' Same pattern for the 32-bit key column. For example, assigning "" to s_Num_cvlp
                ' stores NULL, and reading s_Num_cvlp afterwards returns "".
                Me.Num_cvlp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValorLimite_cvlp() As String
        Get
            If MyBase.IsColumnNull("ValorLimite_cvlp") Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorLimite_cvlp, "ValorLimite_cvlp"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ValorLimite_cvlp")
            Else
                ' Text becomes a Double through SetDoubleAsString. Any locale handling of the
                ' decimal separator is left to that base helper.
                Me.ValorLimite_cvlp = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoControle_cvlp() As String
        Get
            If MyBase.IsColumnNull("TipoControle_cvlp") Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoControle_cvlp, "TipoControle_cvlp"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("TipoControle_cvlp")
            Else
                Me.TipoControle_cvlp = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Status_cvlp() As String
        Get
            If MyBase.IsColumnNull("Status_cvlp") Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(fields.Status_cvlp, "Status_cvlp"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Status_cvlp")
            Else
                Me.Status_cvlp = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_cvlp() As String
        Get
            If MyBase.IsColumnNull("UsrCad_cvlp") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_cvlp, "UsrCad_cvlp"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("UsrCad_cvlp")
            Else
                Me.UsrCad_cvlp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataCad_cvlp() As String
        Get
            If MyBase.IsColumnNull("DataCad_cvlp") Then
                Return String.Empty
            End If
            ' NULL reads as "". Any other date value is formatted to text by GetDateTimeAsString.
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_cvlp, "DataCad_cvlp"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataCad_cvlp")
            Else
                ' Text is parsed into a DateTime by SetDateTimeAsString and then written through
                ' DataCad_cvlp, so the typed setter and any override of it still run.
                Me.DataCad_cvlp = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' The WhereClause is created on first access and kept in _whereClause. Every column condition
    ''' added through it therefore lands in this entity's Query, until WhereClauseReset clears them.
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
    ''' Built lazily in the same way as Where. The AggregateClause it returns adds aggregate
    ''' parameters to the same base Query.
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
    ''' One MyFields instance per entity holds the Field slots that the typed properties pass to
    ''' GetField, one slot per column.
    ''' </summary>
    Private fields As New MyFields()
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing

    ''' <summary>
    ''' Builds an INSERT that names every column appended by CreateParameters, with one "?"
    ''' placeholder per parameter. Values are bound by position in the same order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim string_fields As New System.Text.StringBuilder()
        Dim string_parameters As New System.Text.StringBuilder()
        Dim cmd As Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Appends all eight parameters. The loop below uses their names to build the column list,
        ' so the columns and placeholders always line up.
        Me.CreateParameters(cmd)

        Dim p As Parameter
        For Each p In cmd.Parameters
            string_fields.Append("[")
            ' Removing "@" turns a parameter name such as "@Obra_cvlp" into the column name
            ' "[Obra_cvlp],".
            string_fields.Append(p.Name.Replace("@", ""))
            string_fields.Append("],")
            string_parameters.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma. With the eight parameters this gives
        ' "INSERT INTO [table] ([Obra_cvlp],...,[DataCad_cvlp]) VALUES (?,?,?,?,?,?,?,?)". The
        ' trimming needs at least one parameter, which CreateParameters always supplies.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, string_fields.ToString(0, string_fields.Length - 1), string_parameters.ToString(0, string_parameters.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same eight parameters as the insert, and lets the base build the UPDATE text from
    ''' that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' The delete command binds only the three key parameters, because rows are matched by primary
    ''' key alone.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

        Dim string_parameters As New System.Text.StringBuilder()
        Dim cmd As Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(_ControleValorLimitePlanejado.Parameters.Obra_cvlp)
        cmd.Parameters.Append(_ControleValorLimitePlanejado.Parameters.Empresa_cvlp)
        cmd.Parameters.Append(_ControleValorLimitePlanejado.Parameters.Num_cvlp)

        ' As in LoadByPrimaryKey, the helper's text built from the command's parameters becomes
        ' the start of CommandText. The DELETE is appended after it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' The WHERE condition comes from GetWherePrimaryKey in the base, so it has to refer to the
        ' same three key columns appended just above.
        cmd.CommandText = cmd.CommandText + "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

        Return cmd
    End Function


    ''' <summary>
    ''' Fixes the parameter order used by both insert and update: the three key columns first, then
    ''' value, type, status, user and date. The INSERT placeholders follow this order.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(_ControleValorLimitePlanejado.Parameters.Obra_cvlp)
        cmd.Parameters.Append(_ControleValorLimitePlanejado.Parameters.Empresa_cvlp)
        cmd.Parameters.Append(_ControleValorLimitePlanejado.Parameters.Num_cvlp)
        cmd.Parameters.Append(_ControleValorLimitePlanejado.Parameters.ValorLimite_cvlp)
        cmd.Parameters.Append(_ControleValorLimitePlanejado.Parameters.TipoControle_cvlp)
        cmd.Parameters.Append(_ControleValorLimitePlanejado.Parameters.Status_cvlp)
        cmd.Parameters.Append(_ControleValorLimitePlanejado.Parameters.UsrCad_cvlp)
        cmd.Parameters.Append(_ControleValorLimitePlanejado.Parameters.DataCad_cvlp)

    End Sub

    ''' <summary>
    ''' Reports the composite key to the base. Its order is Empresa, Num, Obra, which differs from
    ''' the order in which the key parameters are appended elsewhere in this class.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Empresa_cvlp", "Num_cvlp", "Obra_cvlp"}
    End Function

    ''' <summary>
    ''' Moves the cursor to a zero-based row by rewinding and stepping forward, so each call
    ''' costs Index MoveNext calls. With RowCount 3, Index 2 lands on the third row, Index 0 or
    ''' any negative value stays on the first row, and Index 5 steps 2 times and ends on the
    ''' last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' With RowCount 0, an Index of 0 takes the first branch, because 0 >= 0. After Rewind the
        ' loop runs from 0 to -2 and so runs zero times.
        Dim i As Integer
        If Index >= MyBase.RowCount Then
            Me.Rewind()
            ' Stepping RowCount - 1 times from the first row leaves the cursor on the last
            ' row, so an index that is too large is clamped to the last row.
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            Me.Rewind()
        Else
            Me.Rewind()
            ' For Index 1 the loop body runs once, moving from the first row to the second.
            For i = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub


    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Created on first read. It is handed to the base Query through SetJoins only at that moment,
    ''' and later reads return the same list that the Query already holds.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(CType(_joins, DynamicQuery.ListJoinsParameter))
            End If

            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' The single entry point for field validation, shared by AddNew, Insert and Alter. It
    ''' currently delegates to the not-null check.
    ''' </summary>
    Private Sub ValidaDados(ByVal objControleValorLimitePlanejadoInfo As ControleValorLimitePlanejadoInfo)
        Try
            ValidaDadosNotNull(objControleValorLimitePlanejadoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Empresa_cvlp As Int16, ByVal Num_cvlp As Int32, ByVal Obra_cvlp As String)
        Try
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Collects the names of all required fields that are missing and throws once, so the caller
    ''' sees every missing field together rather than only the first.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objControleValorLimitePlanejadoInfo As ControleValorLimitePlanejadoInfo)

        Dim strMensagem As String = ""
        Try
            ' Only Nothing counts as missing here. An empty string passes this check.
            If objControleValorLimitePlanejadoInfo.Obra_cvlp Is Nothing Then
                strMensagem += "Obra_cvlp,"
            End If
            If objControleValorLimitePlanejadoInfo.UsrCad_cvlp Is Nothing Then
                strMensagem += "UsrCad_cvlp,"
            End If
            If objControleValorLimitePlanejadoInfo.DataCad_cvlp = "#12:00:00 AM#" Then
                strMensagem += "DataCad_cvlp,"
            End If

            ' The message lists each missing name followed by a comma. For example, with both
            ' strings missing it is "Obra_cvlp,UsrCad_cvlp,", and that text is passed as the
            ' second argument of ExceptionValoresInvalidos.
            If strMensagem <> "" Then
                Throw New ExceptionValoresInvalidos("", strMensagem)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates the Info, positions on an existing row with the same key or adds a new row, then
    ''' copies all eight values into it. No command is built here; the values go into the loaded
    ''' rows only.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objControleValorLimitePlanejadoInfo As ControleValorLimitePlanejadoInfo)
        Try
            ValidaDados(objControleValorLimitePlanejadoInfo)
            ' When no rows are loaded there is nothing to search, so a new row is always added.
            If MyBase.RowCount() <> 0 Then
                MyBase.FindByPrimaryKey(objControleValorLimitePlanejadoInfo)
                ' FindByPrimaryKey leaves the view at EOF when the key is absent, and only then is
                ' a row added. When the key is found, the existing row is overwritten in place
                ' instead of duplicated.
                If (Me.DefaultView.EOF) Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' The copy runs on both paths. The target is whichever row is current, the found one
            ' or the one just added.
            Me.Obra_cvlp = objControleValorLimitePlanejadoInfo.Obra_cvlp
            Me.Empresa_cvlp = objControleValorLimitePlanejadoInfo.Empresa_cvlp
            Me.Num_cvlp = objControleValorLimitePlanejadoInfo.Num_cvlp
            Me.ValorLimite_cvlp = objControleValorLimitePlanejadoInfo.ValorLimite_cvlp
            Me.TipoControle_cvlp = objControleValorLimitePlanejadoInfo.TipoControle_cvlp
            Me.Status_cvlp = objControleValorLimitePlanejadoInfo.Status_cvlp
            Me.UsrCad_cvlp = objControleValorLimitePlanejadoInfo.UsrCad_cvlp
            Me.DataCad_cvlp = objControleValorLimitePlanejadoInfo.DataCad_cvlp
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before the base insert, so a missing required field throws
    ''' ExceptionValoresInvalidos and the base Insert is never called.
    ''' </summary>
    Public Sub Insert(ByVal objControleValorLimitePlanejadoInfo As ControleValorLimitePlanejadoInfo)
        Try
            ValidaDados(objControleValorLimitePlanejadoInfo)
            MyBase.Insert(CType(objControleValorLimitePlanejadoInfo, Info))
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same order as Insert: check the Info first, then pass it to the base Alter as an Info.
    ''' </summary>
    Public Sub Alter(ByVal objControleValorLimitePlanejadoInfo As ControleValorLimitePlanejadoInfo)
        Try
            ValidaDados(objControleValorLimitePlanejadoInfo)
            MyBase.Alter(CType(objControleValorLimitePlanejadoInfo, Info))

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Convenience overload that takes only the key values. It builds an Info carrying just the
    ''' three keys and reuses the Info-based Delete.
    ''' </summary>
    Public Sub Delete(ByVal Empresa_cvlp As Int16, ByVal Num_cvlp As Int32, ByVal Obra_cvlp As String)
        Try
            ValidaDELETE(Empresa_cvlp, Num_cvlp, Obra_cvlp)
            ' Only the key fields are set. The other properties keep the Info's defaults, which is
            ' enough for a delete matched by key.
            Dim objControleValorLimitePlanejadoInfo As New ControleValorLimitePlanejadoInfo()
            objControleValorLimitePlanejadoInfo.Obra_cvlp = Obra_cvlp
            objControleValorLimitePlanejadoInfo.Empresa_cvlp = Empresa_cvlp
            objControleValorLimitePlanejadoInfo.Num_cvlp = Num_cvlp
            Me.Delete(objControleValorLimitePlanejadoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base, then also removes the matching row from the rows already loaded in
    ''' this entity, so the in-memory view stays in step.
    ''' </summary>
    Public Sub Delete(ByVal objControleValorLimitePlanejadoInfo As ControleValorLimitePlanejadoInfo)
        Dim objControleValorLimitePlanejadoAux As New ControleValorLimitePlanejado()
        Try
            ValidaDELETE(objControleValorLimitePlanejadoInfo.Empresa_cvlp, objControleValorLimitePlanejadoInfo.Num_cvlp, objControleValorLimitePlanejadoInfo.Obra_cvlp)
            ' The base delete runs first. The local cleanup below happens only if this call
            ' returns without throwing.
            MyBase.Delete(CType(objControleValorLimitePlanejadoInfo, Info))
            ' With no rows loaded there is no local copy to remove, so the find and the position
            ' save and restore are skipped.
            If MyBase.RowCount <> 0 Then
                ' Saves the cursor position and filter, because FindByPrimaryKey moves the view.
                ' RestaurarPosicaoFiltro after the removal puts it back.
                MyBase.ArmazenarPosicaoEFiltro()
                Dim objFindControleValorLimitePlanejadoInfo As New ControleValorLimitePlanejadoInfo()
                objFindControleValorLimitePlanejadoInfo.Obra_cvlp = objControleValorLimitePlanejadoInfo.Obra_cvlp
                objFindControleValorLimitePlanejadoInfo.Empresa_cvlp = objControleValorLimitePlanejadoInfo.Empresa_cvlp
                objFindControleValorLimitePlanejadoInfo.Num_cvlp = objControleValorLimitePlanejadoInfo.Num_cvlp
                ' A fresh key-only Info is used for the search, so only the key fields take part
                ' in locating the row.
                MyBase.FindByPrimaryKey(CType(objFindControleValorLimitePlanejadoInfo, Info))

                ' If the key is not among the loaded rows, the view stays at EOF and nothing local
                ' is removed.
                If Not Me.DefaultView.EOF Then
                    ' Removes only the current row, the one just found. AcceptChanges on the
                    ' current row then commits that removal to the loaded data.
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
    ''' Produces a detached Info snapshot. Later edits to the entity do not show up in an Info that
    ''' was already returned.
    ''' </summary>
    Public Function GetInfoData() As Repositorio.ControleValorLimitePlanejadoInfo
        Dim objControleValorLimitePlanejadoInfo As New ControleValorLimitePlanejadoInfo()
        ' A recordset with no current row is at BOF or EOF, and only then is a blank Info
        ' with default field values returned. Otherwise the current row's columns are copied.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objControleValorLimitePlanejadoInfo.Obra_cvlp = Obra_cvlp
            objControleValorLimitePlanejadoInfo.Empresa_cvlp = Empresa_cvlp
            objControleValorLimitePlanejadoInfo.Num_cvlp = Num_cvlp
            objControleValorLimitePlanejadoInfo.ValorLimite_cvlp = ValorLimite_cvlp
            objControleValorLimitePlanejadoInfo.TipoControle_cvlp = TipoControle_cvlp
            objControleValorLimitePlanejadoInfo.Status_cvlp = Status_cvlp
            objControleValorLimitePlanejadoInfo.UsrCad_cvlp = UsrCad_cvlp
            objControleValorLimitePlanejadoInfo.DataCad_cvlp = DataCad_cvlp
        End If
        Return objControleValorLimitePlanejadoInfo
    End Function

#Region "Parameters"
    ''' <summary>
    ''' Each property calls the factory on every read instead of caching, and returns the Parameter
    ''' for one column with its SQL type and the size or precision arguments. The command builders,
    ''' LoadByPrimaryKey and the where, aggregate and join conditions all get their parameters from
    ''' here.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Obra_cvlp() As Parameter
            Get
                ' The factory receives "@Obra_cvlp" with VarChar and 5. Stripping the "@" from the
                ' name gives back the column name, which GetInsertCommand and AddJoinCondition
                ' rely on.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_cvlp", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property Empresa_cvlp() As Parameter
            Get
                ' Fixed-size types such as SmallInt, Int, TinyInt and DateTime receive 0 as the
                ' third argument.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_cvlp", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Num_cvlp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_cvlp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValorLimite_cvlp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorLimite_cvlp", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property TipoControle_cvlp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoControle_cvlp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Status_cvlp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Status_cvlp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_cvlp() As Parameter
            Get
                ' Declared VarChar with 8 passed as the size argument, which differs from the 5
                ' used for Obra_cvlp.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_cvlp", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_cvlp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_cvlp", SqlDbType.DateTime, 0)
            End Get
        End Property

    End Class
#End Region

#Region "ControleValorLimitePlanejadoColumnNames"
    ''' <summary>
    ''' String constants for each column, equal to the property names. WhereClause, AggregateClause
    ''' and the join tear-offs use them as column identifiers.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames

        Public Const Obra_cvlp As String = "Obra_cvlp"
        Public Const Empresa_cvlp As String = "Empresa_cvlp"
        Public Const Num_cvlp As String = "Num_cvlp"
        Public Const ValorLimite_cvlp As String = "ValorLimite_cvlp"
        Public Const TipoControle_cvlp As String = "TipoControle_cvlp"
        Public Const Status_cvlp As String = "Status_cvlp"
        Public Const UsrCad_cvlp As String = "UsrCad_cvlp"
        Public Const DataCad_cvlp As String = "DataCad_cvlp"
    End Class

    ''' <summary>
    ''' The ComClass attribute exposes this class to COM clients. It wraps each ColumnNames constant
    ''' as a read-only property, since the Const fields are not reachable that way. ColumnNamesCOM
    ''' hands out an instance of it.
    ''' </summary>
    <ComClass()> _
    Public Class ControleValorLimitePlanejadoColumnNames

        Public ReadOnly Property Obra_cvlp() As String
            Get
                Return ColumnNames.Obra_cvlp
            End Get
        End Property

        Public ReadOnly Property Empresa_cvlp() As String
            Get
                Return ColumnNames.Empresa_cvlp
            End Get
        End Property

        Public ReadOnly Property Num_cvlp() As String
            Get
                Return ColumnNames.Num_cvlp
            End Get
        End Property

        Public ReadOnly Property ValorLimite_cvlp() As String
            Get
                Return ColumnNames.ValorLimite_cvlp
            End Get
        End Property

        Public ReadOnly Property TipoControle_cvlp() As String
            Get
                Return ColumnNames.TipoControle_cvlp
            End Get
        End Property

        Public ReadOnly Property Status_cvlp() As String
            Get
                Return ColumnNames.Status_cvlp
            End Get
        End Property

        Public ReadOnly Property UsrCad_cvlp() As String
            Get
                Return ColumnNames.UsrCad_cvlp
            End Get
        End Property

        Public ReadOnly Property DataCad_cvlp() As String
            Get
                Return ColumnNames.DataCad_cvlp
            End Get
        End Property


    End Class
#End Region


    ''' <summary>
    ''' Backing store for ColumnNamesCOM. It stays Nothing until the first call.
    ''' </summary>
    Private ms As ControleValorLimitePlanejadoColumnNames

    ''' <summary>
    ''' Private container of one Field per column, passed with the column name to the base GetField.
    ''' It is never exposed outside this class.
    ''' </summary>
    Private Class MyFields

        Public Property Obra_cvlp() As Field
            Get
                Return Me._Obra_cvlp
            End Get
            Set(ByVal Value As Field)
                Me._Obra_cvlp = Value
            End Set
        End Property

        Public Property Empresa_cvlp() As Field
            Get
                Return Me._Empresa_cvlp
            End Get
            Set(ByVal Value As Field)
                Me._Empresa_cvlp = Value
            End Set
        End Property

        Public Property Num_cvlp() As Field
            Get
                Return Me._Num_cvlp
            End Get
            Set(ByVal Value As Field)
                Me._Num_cvlp = Value
            End Set
        End Property

        Public Property ValorLimite_cvlp() As Field
            Get
                Return Me._ValorLimite_cvlp
            End Get
            Set(ByVal Value As Field)
                Me._ValorLimite_cvlp = Value
            End Set
        End Property

        Public Property TipoControle_cvlp() As Field
            Get
                Return Me._TipoControle_cvlp
            End Get
            Set(ByVal Value As Field)
                Me._TipoControle_cvlp = Value
            End Set
        End Property

        Public Property Status_cvlp() As Field
            Get
                Return Me._Status_cvlp
            End Get
            Set(ByVal Value As Field)
                Me._Status_cvlp = Value
            End Set
        End Property

        Public Property UsrCad_cvlp() As Field
            Get
                Return Me._UsrCad_cvlp
            End Get
            Set(ByVal Value As Field)
                Me._UsrCad_cvlp = Value
            End Set
        End Property

        Public Property DataCad_cvlp() As Field
            Get
                Return Me._DataCad_cvlp
            End Get
            Set(ByVal Value As Field)
                Me._DataCad_cvlp = Value
            End Set
        End Property

        Private _Obra_cvlp As Field
        Private _Empresa_cvlp As Field
        Private _Num_cvlp As Field
        Private _ValorLimite_cvlp As Field
        Private _TipoControle_cvlp As Field
        Private _Status_cvlp As Field
        Private _UsrCad_cvlp As Field
        Private _DataCad_cvlp As Field
    End Class

#Region "WhereClause"
    ''' <summary>
    ''' Holds one cached WhereParameter per column. The first read of a column property registers an
    ''' equality condition on the owning entity's Query; later reads return that same parameter.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The TearOff object is created once. Unlike the cached column properties here, each read
        ''' of one of its properties registers a new condition.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Caching here matters. Reading TearOff.Obra_cvlp twice would add two conditions for the
        ''' same column, while reading Where.Obra_cvlp twice adds one.
        ''' </summary>
        Public ReadOnly Property Obra_cvlp() As WhereParameter
            Get
                If _Obra_cvlp_W Is Nothing Then
                    _Obra_cvlp_W = TearOff.Obra_cvlp
                End If
                Return _Obra_cvlp_W
            End Get
        End Property

        Public ReadOnly Property Empresa_cvlp() As WhereParameter
            Get
                If _Empresa_cvlp_W Is Nothing Then
                    _Empresa_cvlp_W = TearOff.Empresa_cvlp
                End If
                Return _Empresa_cvlp_W
            End Get
        End Property

        Public ReadOnly Property Num_cvlp() As WhereParameter
            Get
                If _Num_cvlp_W Is Nothing Then
                    _Num_cvlp_W = TearOff.Num_cvlp
                End If
                Return _Num_cvlp_W
            End Get
        End Property

        Public ReadOnly Property ValorLimite_cvlp() As WhereParameter
            Get
                If _ValorLimite_cvlp_W Is Nothing Then
                    _ValorLimite_cvlp_W = TearOff.ValorLimite_cvlp
                End If
                Return _ValorLimite_cvlp_W
            End Get
        End Property

        Public ReadOnly Property TipoControle_cvlp() As WhereParameter
            Get
                If _TipoControle_cvlp_W Is Nothing Then
                    _TipoControle_cvlp_W = TearOff.TipoControle_cvlp
                End If
                Return _TipoControle_cvlp_W
            End Get
        End Property

        Public ReadOnly Property Status_cvlp() As WhereParameter
            Get
                If _Status_cvlp_W Is Nothing Then
                    _Status_cvlp_W = TearOff.Status_cvlp
                End If
                Return _Status_cvlp_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_cvlp() As WhereParameter
            Get
                If _UsrCad_cvlp_W Is Nothing Then
                    _UsrCad_cvlp_W = TearOff.UsrCad_cvlp
                End If
                Return _UsrCad_cvlp_W
            End Get
        End Property

        Public ReadOnly Property DataCad_cvlp() As WhereParameter
            Get
                If _DataCad_cvlp_W Is Nothing Then
                    _DataCad_cvlp_W = TearOff.DataCad_cvlp
                End If
                Return _DataCad_cvlp_W
            End Get
        End Property

        ''' <summary>
        ''' Clears every cached per-column parameter and flushes the Query's where list. The next
        ''' read of a column property then registers a fresh condition.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Obra_cvlp_W = Nothing
            _Empresa_cvlp_W = Nothing
            _Num_cvlp_W = Nothing
            _ValorLimite_cvlp_W = Nothing
            _TipoControle_cvlp_W = Nothing
            _Status_cvlp_W = Nothing
            _UsrCad_cvlp_W = Nothing
            _DataCad_cvlp_W = Nothing
            ' Flushing the Query is required in addition to clearing the fields. Otherwise the
            ' conditions already registered would still be part of the next load.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _Obra_cvlp_W As WhereParameter = Nothing
        Private _Empresa_cvlp_W As WhereParameter = Nothing
        Private _Num_cvlp_W As WhereParameter = Nothing
        Private _ValorLimite_cvlp_W As WhereParameter = Nothing
        Private _TipoControle_cvlp_W As WhereParameter = Nothing
        Private _Status_cvlp_W As WhereParameter = Nothing
        Private _UsrCad_cvlp_W As WhereParameter = Nothing
        Private _DataCad_cvlp_W As WhereParameter = Nothing

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
        ''' <summary>
        ''' Each property builds a new equality WhereParameter for its column and registers it under
        ''' the entity's QuerySource, and each read repeats this. Callers that want a single
        ''' condition per column should go through the caching properties of WhereClause.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Obra_cvlp() As WhereParameter
                Get
                    ' The operand starts as Equal, and the caller can adjust the returned object.
                    ' The registration uses the entity's QuerySource, so the condition is tied to
                    ' this table.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_cvlp, Parameters.Obra_cvlp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_cvlp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_cvlp, Parameters.Empresa_cvlp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_cvlp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_cvlp, Parameters.Num_cvlp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorLimite_cvlp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorLimite_cvlp, Parameters.ValorLimite_cvlp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoControle_cvlp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoControle_cvlp, Parameters.TipoControle_cvlp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_cvlp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_cvlp, Parameters.Status_cvlp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_cvlp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_cvlp, Parameters.UsrCad_cvlp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_cvlp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_cvlp, Parameters.DataCad_cvlp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause

        End Class

    End Class
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors WhereClause for aggregates. It caches one AggregateParameter per column and
    ''' registers each one once, on first read.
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

        Public ReadOnly Property Obra_cvlp() As AggregateParameter
            Get
                If _Obra_cvlp_W Is Nothing Then
                    _Obra_cvlp_W = TearOff.Obra_cvlp
                End If
                Return _Obra_cvlp_W
            End Get
        End Property

        Public ReadOnly Property Empresa_cvlp() As AggregateParameter
            Get
                If _Empresa_cvlp_W Is Nothing Then
                    _Empresa_cvlp_W = TearOff.Empresa_cvlp
                End If
                Return _Empresa_cvlp_W
            End Get
        End Property

        Public ReadOnly Property Num_cvlp() As AggregateParameter
            Get
                If _Num_cvlp_W Is Nothing Then
                    _Num_cvlp_W = TearOff.Num_cvlp
                End If
                Return _Num_cvlp_W
            End Get
        End Property

        Public ReadOnly Property ValorLimite_cvlp() As AggregateParameter
            Get
                If _ValorLimite_cvlp_W Is Nothing Then
                    _ValorLimite_cvlp_W = TearOff.ValorLimite_cvlp
                End If
                Return _ValorLimite_cvlp_W
            End Get
        End Property

        Public ReadOnly Property TipoControle_cvlp() As AggregateParameter
            Get
                If _TipoControle_cvlp_W Is Nothing Then
                    _TipoControle_cvlp_W = TearOff.TipoControle_cvlp
                End If
                Return _TipoControle_cvlp_W
            End Get
        End Property

        Public ReadOnly Property Status_cvlp() As AggregateParameter
            Get
                If _Status_cvlp_W Is Nothing Then
                    _Status_cvlp_W = TearOff.Status_cvlp
                End If
                Return _Status_cvlp_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_cvlp() As AggregateParameter
            Get
                If _UsrCad_cvlp_W Is Nothing Then
                    _UsrCad_cvlp_W = TearOff.UsrCad_cvlp
                End If
                Return _UsrCad_cvlp_W
            End Get
        End Property

        Public ReadOnly Property DataCad_cvlp() As AggregateParameter
            Get
                If _DataCad_cvlp_W Is Nothing Then
                    _DataCad_cvlp_W = TearOff.DataCad_cvlp
                End If
                Return _DataCad_cvlp_W
            End Get
        End Property

        ''' <summary>
        ''' Same reset rules as WhereClauseReset. The cached fields are cleared and the Query's
        ''' aggregate list is flushed together.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Obra_cvlp_W = Nothing
            _Empresa_cvlp_W = Nothing
            _Num_cvlp_W = Nothing
            _ValorLimite_cvlp_W = Nothing
            _TipoControle_cvlp_W = Nothing
            _Status_cvlp_W = Nothing
            _UsrCad_cvlp_W = Nothing
            _DataCad_cvlp_W = Nothing
            ' Removes the aggregate parameters registered so far from the entity's Query, so the
            ' next aggregate load starts with none.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _Obra_cvlp_W As AggregateParameter = Nothing
        Private _Empresa_cvlp_W As AggregateParameter = Nothing
        Private _Num_cvlp_W As AggregateParameter = Nothing
        Private _ValorLimite_cvlp_W As AggregateParameter = Nothing
        Private _TipoControle_cvlp_W As AggregateParameter = Nothing
        Private _Status_cvlp_W As AggregateParameter = Nothing
        Private _UsrCad_cvlp_W As AggregateParameter = Nothing
        Private _DataCad_cvlp_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Builds a new aggregate parameter for the column on every read and adds it to the
            ''' entity's Query. Unlike the where tear-off, no QuerySource is passed with it.
            ''' </summary>
            Public ReadOnly Property Obra_cvlp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_cvlp, Parameters.Obra_cvlp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_cvlp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_cvlp, Parameters.Empresa_cvlp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_cvlp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_cvlp, Parameters.Num_cvlp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorLimite_cvlp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorLimite_cvlp, Parameters.ValorLimite_cvlp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoControle_cvlp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoControle_cvlp, Parameters.TipoControle_cvlp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_cvlp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_cvlp, Parameters.Status_cvlp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_cvlp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_cvlp, Parameters.UsrCad_cvlp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_cvlp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_cvlp, Parameters.DataCad_cvlp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause

        End Class

    End Class
#End Region

#Region "JoinClause"
    ''' <summary>
    ''' Wraps one JoinParameter from the Joins list. It adds result columns and join conditions to
    ''' it, and caches one JoinCondition per column of this table.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The tear-off is created on first use and receives the same JoinParameter. Conditions it
        ''' adds therefore go into the same dictionary that AddJoinCondition checks.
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
        ''' Result columns are managed on the joined table's side by the JoinParameter. This wrapper
        ''' only forwards the calls.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the JoinParameter's condition dictionary and the cached per-column conditions
        ''' together. Clearing only one side would leave properties returning conditions that are no
        ''' longer in the dictionary.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Obra_cvlp_J = Nothing
            _Empresa_cvlp_J = Nothing
            _Num_cvlp_J = Nothing
            _ValorLimite_cvlp_J = Nothing
            _TipoControle_cvlp_J = Nothing
            _Status_cvlp_J = Nothing
            _UsrCad_cvlp_J = Nothing
            _DataCad_cvlp_J = Nothing
        End Sub

        ''' <summary>
        ''' Gets or creates a join condition keyed by column name. A repeated call with the same key
        ''' returns the existing condition and ignores the Operand passed.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim ColumnName As String
            ' With no source clause the key is the bare column name. For example, "@Num_cvlp"
            ' becomes "Num_cvlp".
            If FromJoinClause Is Nothing Then
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause whose alias is "c", "@Num_cvlp" becomes "[c].[Num_cvlp]".
                ' The same column joined from different aliases therefore makes different keys.
                ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            Dim jp As JoinCondition
            ' The ContainsKey check prevents a duplicate condition for the same key, so repeated
            ' calls return the same object.
            If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                jp = _joinparameter.JoinConditions(ColumnName)
            Else
                jp = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(jp)
            End If

            Return jp
        End Function

        ''' <summary>
        ''' The column properties use the tear-off, which keys conditions by the bare column name.
        ''' The first read creates the condition if it is absent, and later reads on this wrapper
        ''' return the cached one.
        ''' </summary>
        Public ReadOnly Property Obra_cvlp() As JoinCondition
            Get
                If _Obra_cvlp_J Is Nothing Then
                    _Obra_cvlp_J = TearOff.Obra_cvlp
                End If
                Return _Obra_cvlp_J
            End Get
        End Property

        Public ReadOnly Property Empresa_cvlp() As JoinCondition
            Get
                If _Empresa_cvlp_J Is Nothing Then
                    _Empresa_cvlp_J = TearOff.Empresa_cvlp
                End If
                Return _Empresa_cvlp_J
            End Get
        End Property

        Public ReadOnly Property Num_cvlp() As JoinCondition
            Get
                If _Num_cvlp_J Is Nothing Then
                    _Num_cvlp_J = TearOff.Num_cvlp
                End If
                Return _Num_cvlp_J
            End Get
        End Property

        Public ReadOnly Property ValorLimite_cvlp() As JoinCondition
            Get
                If _ValorLimite_cvlp_J Is Nothing Then
                    _ValorLimite_cvlp_J = TearOff.ValorLimite_cvlp
                End If
                Return _ValorLimite_cvlp_J
            End Get
        End Property

        Public ReadOnly Property TipoControle_cvlp() As JoinCondition
            Get
                If _TipoControle_cvlp_J Is Nothing Then
                    _TipoControle_cvlp_J = TearOff.TipoControle_cvlp
                End If
                Return _TipoControle_cvlp_J
            End Get
        End Property

        Public ReadOnly Property Status_cvlp() As JoinCondition
            Get
                If _Status_cvlp_J Is Nothing Then
                    _Status_cvlp_J = TearOff.Status_cvlp
                End If
                Return _Status_cvlp_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_cvlp() As JoinCondition
            Get
                If _UsrCad_cvlp_J Is Nothing Then
                    _UsrCad_cvlp_J = TearOff.UsrCad_cvlp
                End If
                Return _UsrCad_cvlp_J
            End Get
        End Property

        Public ReadOnly Property DataCad_cvlp() As JoinCondition
            Get
                If _DataCad_cvlp_J Is Nothing Then
                    _DataCad_cvlp_J = TearOff.DataCad_cvlp
                End If
                Return _DataCad_cvlp_J
            End Get
        End Property

        Private _Obra_cvlp_J As JoinCondition = Nothing
        Private _Empresa_cvlp_J As JoinCondition = Nothing
        Private _Num_cvlp_J As JoinCondition = Nothing
        Private _ValorLimite_cvlp_J As JoinCondition = Nothing
        Private _TipoControle_cvlp_J As JoinCondition = Nothing
        Private _Status_cvlp_J As JoinCondition = Nothing
        Private _UsrCad_cvlp_J As JoinCondition = Nothing
        Private _DataCad_cvlp_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
        ''' <summary>
        ''' Each property returns the existing condition for its column from the JoinParameter
        ''' dictionary, or creates and registers an equality condition tagged with this table's
        ''' name.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Obra_cvlp() As JoinCondition
                Get
                    ' The dictionary lookup makes a second read return the same condition. This
                    ' also holds across different JoinClause wrappers over one JoinParameter.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_cvlp) Then
                        Return _clause.JoinConditions(ColumnNames.Obra_cvlp)
                    Else
                        ' The last argument records "ControleValorLimitePlanejado" as the
                        ' condition's table. Conditions made through AddJoinCondition pass Nothing
                        ' in that position instead.
                        Dim jp As JoinCondition = New JoinCondition(ColumnNames.Obra_cvlp, Parameters.Obra_cvlp, "", WhereParameter.Operand.Equal, False, Nothing, "ControleValorLimitePlanejado")
                        _clause.AddJoinCondition(jp)
                        Return jp
                    End If
                End Get
            End Property

            Public ReadOnly Property Empresa_cvlp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_cvlp) Then
                        Return _clause.JoinConditions(ColumnNames.Empresa_cvlp)
                    Else
                        Dim jp As JoinCondition = New JoinCondition(ColumnNames.Empresa_cvlp, Parameters.Empresa_cvlp, "", WhereParameter.Operand.Equal, False, Nothing, "ControleValorLimitePlanejado")
                        _clause.AddJoinCondition(jp)
                        Return jp
                    End If
                End Get
            End Property

            Public ReadOnly Property Num_cvlp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_cvlp) Then
                        Return _clause.JoinConditions(ColumnNames.Num_cvlp)
                    Else
                        Dim jp As JoinCondition = New JoinCondition(ColumnNames.Num_cvlp, Parameters.Num_cvlp, "", WhereParameter.Operand.Equal, False, Nothing, "ControleValorLimitePlanejado")
                        _clause.AddJoinCondition(jp)
                        Return jp
                    End If
                End Get
            End Property

            Public ReadOnly Property ValorLimite_cvlp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ValorLimite_cvlp) Then
                        Return _clause.JoinConditions(ColumnNames.ValorLimite_cvlp)
                    Else
                        Dim jp As JoinCondition = New JoinCondition(ColumnNames.ValorLimite_cvlp, Parameters.ValorLimite_cvlp, "", WhereParameter.Operand.Equal, False, Nothing, "ControleValorLimitePlanejado")
                        _clause.AddJoinCondition(jp)
                        Return jp
                    End If
                End Get
            End Property

            Public ReadOnly Property TipoControle_cvlp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.TipoControle_cvlp) Then
                        Return _clause.JoinConditions(ColumnNames.TipoControle_cvlp)
                    Else
                        Dim jp As JoinCondition = New JoinCondition(ColumnNames.TipoControle_cvlp, Parameters.TipoControle_cvlp, "", WhereParameter.Operand.Equal, False, Nothing, "ControleValorLimitePlanejado")
                        _clause.AddJoinCondition(jp)
                        Return jp
                    End If
                End Get
            End Property

            Public ReadOnly Property Status_cvlp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Status_cvlp) Then
                        Return _clause.JoinConditions(ColumnNames.Status_cvlp)
                    Else
                        Dim jp As JoinCondition = New JoinCondition(ColumnNames.Status_cvlp, Parameters.Status_cvlp, "", WhereParameter.Operand.Equal, False, Nothing, "ControleValorLimitePlanejado")
                        _clause.AddJoinCondition(jp)
                        Return jp
                    End If
                End Get
            End Property

            Public ReadOnly Property UsrCad_cvlp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_cvlp) Then
                        Return _clause.JoinConditions(ColumnNames.UsrCad_cvlp)
                    Else
                        Dim jp As JoinCondition = New JoinCondition(ColumnNames.UsrCad_cvlp, Parameters.UsrCad_cvlp, "", WhereParameter.Operand.Equal, False, Nothing, "ControleValorLimitePlanejado")
                        _clause.AddJoinCondition(jp)
                        Return jp
                    End If
                End Get
            End Property

            Public ReadOnly Property DataCad_cvlp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_cvlp) Then
                        Return _clause.JoinConditions(ColumnNames.DataCad_cvlp)
                    Else
                        Dim jp As JoinCondition = New JoinCondition(ColumnNames.DataCad_cvlp, Parameters.DataCad_cvlp, "", WhereParameter.Operand.Equal, False, Nothing, "ControleValorLimitePlanejado")
                        _clause.AddJoinCondition(jp)
                        Return jp
                    End If
                End Get
            End Property

            Private _clause As JoinParameter

        End Class

    End Class

#End Region

#Region "JoinproxyClass"
    ''' <summary>
    ''' List of join parameters registered with the entity's Query through the Joins property.
    ''' Indexing it by alias gives a typed JoinClause for this table's columns.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' An alias not in the list yields Nothing rather than throwing, so callers must check
        ''' before using the result.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    ' Each read wraps the stored JoinParameter in a new JoinClause, so the
                    ' per-column cache of the previous wrapper is not kept. The conditions still
                    ' persist in the JoinParameter's dictionary, where the tear-off finds them
                    ' again.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class
#End Region

End Class
