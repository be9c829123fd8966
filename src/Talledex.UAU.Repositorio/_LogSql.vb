' Maps one row of the LogSql table onto a SqlClientEntity and builds the SQL, ADO parameters and
' query-builder helpers for that table. Typed properties read and write the current row through
' the base class's Get/Set helpers, and the s_ properties wrap them with text conversion and null
' handling. The insert, update and delete commands all take their parameters from the nested
' Parameters class, and the insert depends on CreateParameters appending Num_LogSQL last so the
' identity value comes back through the final placeholder. Where, Aggregate and Joins lazily build
' helper objects that register conditions on the base Query. AddNew, Insert, Alter, Delete and
' GetInfoData move data between this entity and LogSqlInfo objects.
Imports Talledex.UAU.DAL
Imports UAUADODB

Public MustInherit Class _LogSql
    Inherits SqlClientEntity
    Public Sub New()
        ' QuerySource is the table name used by every statement built in this class (LoadAll,
        ' LoadByPrimaryKey, the insert and delete commands, and the Where tear-offs), so it must
        ' be set before any of them run.
        Me.QuerySource = "LogSql"
    End Sub

    ''' <summary>
    ''' Adds a blank row with no validation or copying; the overload that takes a LogSqlInfo calls
    ''' this only after checking whether the key is already loaded.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads the whole table with no filter or parameters, so the result holds every row of LogSql.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Return MyBase.LoadFromSql("SELECT * FROM " + QuerySource)
    End Function

    ''' <summary>
    ''' Loads at most the row whose Num_LogSQL matches, using a parameter declaration block followed
    ''' by a SELECT whose WHERE text comes from GetWherePrimaryKey.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_LogSQL As Integer) As Boolean
        Dim _parms As New Collections.Specialized.ListDictionary()
        Dim _sqlWhere = ""

        ' The parameter is keyed by the Parameter object from Parameters.Num_LogSQL, and the
        ' integer argument is its value; the same dictionary is passed to LoadFromSql, so both
        ' calls see the same parameter.
        _parms.Add(_LogSql.Parameters.Num_LogSQL, Num_LogSQL)

        Dim _sqlParams As String = UAUADODBUtil.CriaDeclaracaoParametros(_parms)

        ' _sqlWhere is still empty here, so this line only adds the SELECT and a trailing "WHERE
        ' "; the key condition is appended further down.
        _sqlParams = _sqlParams + "SELECT * FROM [" + QuerySource + "] WHERE " + _sqlWhere

        ' The primary key condition is fetched after the SELECT text is built and joined onto it
        ' in the return statement, so the final text is the declarations, then "SELECT * FROM
        ' [LogSql] WHERE ", then this condition.
        _sqlWhere = GetWherePrimaryKey()

        Return MyBase.LoadFromSql(_sqlParams + _sqlWhere, _parms)
    End Function

    ''' <summary>
    ''' Cached on first call to ColumnNamesCOM, so each entity hands out the same LogSqlColumnNames
    ''' instance every time.
    ''' </summary>
    Private _columnNamesCOM As LogSqlColumnNames
    Public Overloads Function ColumnNamesCOM() As LogSqlColumnNames
        If (_columnNamesCOM Is Nothing) Then
            _columnNamesCOM = New LogSqlColumnNames()
        End If
        Return _columnNamesCOM
    End Function

    ''' <summary>
    ''' Each typed property passes both its slot in fields and its column name to GetField, then
    ''' reads or writes the current row through the base helper for its type; the other typed
    ''' properties below follow the same pattern.
    ''' </summary>
    Public Overridable Property Num_LogSQL As Integer
        Get
            ' Read on the current row; no null check is done here, so null columns are handled
            ' only by the s_ properties further down.
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_LogSQL, ColumnNames.Num_LogSQL))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Num_LogSQL, ColumnNames.Num_LogSQL), Value)
        End Set
    End Property

    Public Overridable Property NumModulo_LogSQL As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.NumModulo_LogSQL, ColumnNames.NumModulo_LogSQL))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.NumModulo_LogSQL, ColumnNames.NumModulo_LogSQL), Value)
        End Set
    End Property

    Public Overridable Property UsuarioUAU_LogSQL As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsuarioUAU_LogSQL, ColumnNames.UsuarioUAU_LogSQL))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.UsuarioUAU_LogSQL, ColumnNames.UsuarioUAU_LogSQL), Value)
        End Set
    End Property

    Public Overridable Property DataHora_LogSQL As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataHora_LogSQL, ColumnNames.DataHora_LogSQL))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataHora_LogSQL, ColumnNames.DataHora_LogSQL), Value)
        End Set
    End Property

    Public Overridable Property ExecutouSucesso_LogSQL As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.ExecutouSucesso_LogSQL, ColumnNames.ExecutouSucesso_LogSQL))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(Me.fields.ExecutouSucesso_LogSQL, ColumnNames.ExecutouSucesso_LogSQL), Value)
        End Set
    End Property

    Public Overridable Property Assincrono_LogSQL As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.Assincrono_LogSQL, ColumnNames.Assincrono_LogSQL))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(Me.fields.Assincrono_LogSQL, ColumnNames.Assincrono_LogSQL), Value)
        End Set
    End Property

    Public Overridable Property Duracao_LogSQL As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.Duracao_LogSQL, ColumnNames.Duracao_LogSQL))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.Duracao_LogSQL, ColumnNames.Duracao_LogSQL), Value)
        End Set
    End Property

    Public Overridable Property SQL_LogSQL As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.SQL_LogSQL, ColumnNames.SQL_LogSQL))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.SQL_LogSQL, ColumnNames.SQL_LogSQL), Value)
        End Set
    End Property

    Public Overridable Property Origem_LogSQL As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Origem_LogSQL, ColumnNames.Origem_LogSQL))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Origem_LogSQL, ColumnNames.Origem_LogSQL), Value)
        End Set
    End Property

    ''' <summary>
    ''' The s_ properties give a text view of each column: the getter returns String.Empty for a
    ''' database null, and the setter turns an empty string into a null column, otherwise it
    ''' converts the text and assigns it through the typed property.
    ''' </summary>
    Public Overridable Property s_Num_LogSQL As String
        Get
            ' The null check runs before GetField, so a null column never reaches the typed
            ' conversion helper.
            If Me.IsColumnNull(ColumnNames.Num_LogSQL) Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_LogSQL, ColumnNames.Num_LogSQL))
        End Get
        Set(ByVal Value As String)
            ' In Visual Basic, String.Empty = Nothing is True, so assigning Nothing also nulls the
            ' column, the same as assigning "".
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Num_LogSQL)
            Else
                ' Non-empty text is converted by SetIntegerAsString and then assigned through
                ' Num_LogSQL, so it goes through the same write path as the typed setter.
                Me.Num_LogSQL = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumModulo_LogSQL As String
        Get
            If Me.IsColumnNull(ColumnNames.NumModulo_LogSQL) Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.NumModulo_LogSQL, ColumnNames.NumModulo_LogSQL))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumModulo_LogSQL)
            Else
                Me.NumModulo_LogSQL = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsuarioUAU_LogSQL As String
        Get
            If Me.IsColumnNull(ColumnNames.UsuarioUAU_LogSQL) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsuarioUAU_LogSQL, ColumnNames.UsuarioUAU_LogSQL))
        End Get
        Set(ByVal Value As String)
            ' An empty user name cannot be stored as an empty string through this property: "" and
            ' Nothing both become a database null, and s_SQL_LogSQL and s_Origem_LogSQL follow the
            ' same rule.
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.UsuarioUAU_LogSQL)
            Else
                Me.UsuarioUAU_LogSQL = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataHora_LogSQL As String
        Get
            If Me.IsColumnNull(ColumnNames.DataHora_LogSQL) Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataHora_LogSQL, ColumnNames.DataHora_LogSQL))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.DataHora_LogSQL)
            Else
                Me.DataHora_LogSQL = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ExecutouSucesso_LogSQL As String
        Get
            If Me.IsColumnNull(ColumnNames.ExecutouSucesso_LogSQL) Then
                Return String.Empty
            End If
            Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.ExecutouSucesso_LogSQL, ColumnNames.ExecutouSucesso_LogSQL))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.ExecutouSucesso_LogSQL)
            Else
                Me.ExecutouSucesso_LogSQL = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Assincrono_LogSQL As String
        Get
            If Me.IsColumnNull(ColumnNames.Assincrono_LogSQL) Then
                Return String.Empty
            End If
            Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.Assincrono_LogSQL, ColumnNames.Assincrono_LogSQL))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Assincrono_LogSQL)
            Else
                Me.Assincrono_LogSQL = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Duracao_LogSQL As String
        Get
            If Me.IsColumnNull(ColumnNames.Duracao_LogSQL) Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Duracao_LogSQL, ColumnNames.Duracao_LogSQL))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Duracao_LogSQL)
            Else
                Me.Duracao_LogSQL = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_SQL_LogSQL As String
        Get
            If Me.IsColumnNull(ColumnNames.SQL_LogSQL) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.SQL_LogSQL, ColumnNames.SQL_LogSQL))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.SQL_LogSQL)
            Else
                Me.SQL_LogSQL = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Origem_LogSQL As String
        Get
            If Me.IsColumnNull(ColumnNames.Origem_LogSQL) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Origem_LogSQL, ColumnNames.Origem_LogSQL))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Origem_LogSQL)
            Else
                Me.Origem_LogSQL = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Holds one Field slot for each of the nine columns; every typed property passes its own slot
    ''' to GetField along with the column name.
    ''' </summary>
    Private fields As New MyFields
    Private Class MyFields
        Public Property Num_LogSQL As Field
        Public Property NumModulo_LogSQL As Field
        Public Property UsuarioUAU_LogSQL As Field
        Public Property DataHora_LogSQL As Field
        Public Property ExecutouSucesso_LogSQL As Field
        Public Property Assincrono_LogSQL As Field
        Public Property Duracao_LogSQL As Field
        Public Property SQL_LogSQL As Field
        Public Property Origem_LogSQL As Field
    End Class

    ''' <summary>
    ''' Created on first access to Where and kept for the life of the entity, so conditions added
    ''' through it build up on the same object.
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

    Private _aggregateClause As AggregateClause = Nothing

    ''' <summary>
    ''' Lazily created like Where, wrapping this entity so aggregate parameters are registered on
    ''' its Query.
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
    ''' Builds an INSERT of every column except Num_LogSQL, followed by SELECT ? = SCOPE_IDENTITY()
    ''' so the generated key comes back in the Num_LogSQL output parameter.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As UAUADODB.Command = New CommandClass
        Dim strParam As New System.Text.StringBuilder
        Dim strVal As New System.Text.StringBuilder

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Appends the nine parameters with Num_LogSQL last; ADO binds "?" placeholders by
        ' position, so the trailing "?" in the text lines up with that last parameter.
        CreateParameters(cmd)

        ' Num_LogSQL is skipped because it is the identity column; the eight other parameters each
        ' add "[Name]," to the column list and "?," to the values list, so both lists have eight
        ' entries.
        For Each objPar As Parameter In cmd.Parameters
            If objPar.Name <> _LogSql.Parameters.Num_LogSQL.Name Then
                strParam.Append("[")
                ' Parameter names carry an "@" prefix (for example "@Origem_LogSQL"), which is
                ' removed to get the bracketed column name "[Origem_LogSQL]".
                strParam.Append(objPar.Name.Replace("@", ""))
                strParam.Append("],")
                strVal.Append("?,")
            End If
        Next

        Dim objParInsrt As Parameter = New ParameterClass()
        ' Making the key an output parameter lets the SCOPE_IDENTITY value be read back after the
        ' command runs instead of being sent as input.
        cmd.Parameters.Item(_LogSql.Parameters.Num_LogSQL.Name).Direction = ParameterDirectionEnum.adParamOutput
        ' ToString(0, Length - 1) drops the trailing comma from both lists; with eight columns the
        ' values list "?,?,?,?,?,?,?,?," becomes "?,?,?,?,?,?,?,?", and the fourth format argument
        ' puts a ninth "?" after SCOPE_IDENTITY.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
                             Me.QuerySource, strParam.ToString(0, strParam.Length - 1), strVal.ToString(0, strVal.Length - 1), "?")

        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same nine parameters as the insert, with Num_LogSQL last, and leaves the statement
    ''' text to GetSQLUpdate in the base class.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Only the key parameter is appended, so the delete statement can refer to Num_LogSQL alone.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim strParam As New System.Text.StringBuilder
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        cmd.Parameters.Append(_LogSql.Parameters.Num_LogSQL)

        ' The parameter declaration text built from the command comes first, and the DELETE is
        ' added after it on the next line.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' The order here matters to GetInsertCommand: Num_LogSQL has to stay the last parameter so
    ''' that it matches the final "?" of the insert text.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(_LogSql.Parameters.NumModulo_LogSQL)
        cmd.Parameters.Append(_LogSql.Parameters.UsuarioUAU_LogSQL)
        cmd.Parameters.Append(_LogSql.Parameters.DataHora_LogSQL)
        cmd.Parameters.Append(_LogSql.Parameters.ExecutouSucesso_LogSQL)
        cmd.Parameters.Append(_LogSql.Parameters.Assincrono_LogSQL)
        cmd.Parameters.Append(_LogSql.Parameters.Duracao_LogSQL)
        cmd.Parameters.Append(_LogSql.Parameters.SQL_LogSQL)
        cmd.Parameters.Append(_LogSql.Parameters.Origem_LogSQL)
        cmd.Parameters.Append(_LogSql.Parameters.Num_LogSQL)
    End Sub

    ''' <summary>
    ''' Names the key column for the base class, which uses it when locating or filtering rows by
    ''' primary key.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Num_LogSQL"}
    End Function

    ''' <summary>
    ''' Marks Num_LogSQL as the column the database generates, matching the output parameter set up
    ''' in GetInsertCommand.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return "Num_LogSQL"
    End Function

    ''' <summary>
    ''' Moves the cursor to row Index, counting from zero. Index &lt;= 0 goes to the first row.
    ''' Index &gt;= RowCount makes RowCount - 1 moves from the first row, to the last row.
    ''' Example: with 5 rows, Index 3 makes three MoveNext calls and lands on the fourth row,
    ''' and Index 7 makes four calls.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' With zero rows, any Index of 0 or more lands here; the loop runs from 0 to -2, so no
        ' MoveNext is made and only Rewind happens.
        If Index >= Me.RowCount Then
            Me.Rewind()
            For i = 0 To RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            Me.Rewind()
        Else
            ' For 0 < Index < RowCount the loop makes exactly Index moves; for example, Index 1
            ' gives one MoveNext and lands on the second row.
            Me.Rewind()
            For i = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Each property calls CriaADODBAParameter again on every access, so no Parameter instance is
    ''' cached in this class; the name, type and size given here are what the commands, where
    ''' clauses and joins use.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters
        Public Shared ReadOnly Property Num_LogSQL As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_LogSQL", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumModulo_LogSQL As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumModulo_LogSQL", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsuarioUAU_LogSQL As Parameter
            Get
                ' Size 8 is the VarChar length passed for the user column, and Origem_LogSQL below
                ' gets 100.
                Return UAUADODBUtil.CriaADODBAParameter("@UsuarioUAU_LogSQL", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataHora_LogSQL As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataHora_LogSQL", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ExecutouSucesso_LogSQL As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ExecutouSucesso_LogSQL", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Assincrono_LogSQL As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Assincrono_LogSQL", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Duracao_LogSQL As Parameter
            Get
                ' Unlike the others, this column uses the ADO DataTypeEnum.adDouble type, with 18
                ' and 2 as the size arguments, rather than a SqlDbType.
                Return UAUADODBUtil.CriaADODBAParameter("@Duracao_LogSQL", DataTypeEnum.adDouble, 18, 2)
            End Get
        End Property

        Public Shared ReadOnly Property SQL_LogSQL As Parameter
            Get
                ' NText with size 1073741823 lets the logged statement text be very long.
                Return UAUADODBUtil.CriaADODBAParameter("@SQL_LogSQL", System.Data.SqlDbType.NText, 1073741823)
            End Get
        End Property

        Public Shared ReadOnly Property Origem_LogSQL As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Origem_LogSQL", System.Data.SqlDbType.VarChar, 100)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Gives one cached WhereParameter per column: the first read of a column property goes through
    ''' TearOff, which registers an equality condition on the entity's Query, and later reads return
    ''' the same object so it is not added again.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _tearOff As TearOffWhereParameter = Nothing

        ''' <summary>
        ''' TearOff is created once per WhereClause; reading its properties directly always adds a
        ''' new condition, which lets the same column be filtered more than once.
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
        ''' The first read creates and registers the condition; set its value or operand on the
        ''' returned object, and every later read of this property gives back that same object.
        ''' </summary>
        Public ReadOnly Property Num_LogSQL() As WhereParameter
            Get
                If _Num_LogSQL_W Is Nothing Then
                    _Num_LogSQL_W = TearOff.Num_LogSQL
                End If
                Return _Num_LogSQL_W
            End Get
        End Property

        Private _Num_LogSQL_W As WhereParameter = Nothing
        Public ReadOnly Property NumModulo_LogSQL() As WhereParameter
            Get
                If _NumModulo_LogSQL_W Is Nothing Then
                    _NumModulo_LogSQL_W = TearOff.NumModulo_LogSQL
                End If
                Return _NumModulo_LogSQL_W
            End Get
        End Property

        Private _NumModulo_LogSQL_W As WhereParameter = Nothing
        Public ReadOnly Property UsuarioUAU_LogSQL() As WhereParameter
            Get
                If _UsuarioUAU_LogSQL_W Is Nothing Then
                    _UsuarioUAU_LogSQL_W = TearOff.UsuarioUAU_LogSQL
                End If
                Return _UsuarioUAU_LogSQL_W
            End Get
        End Property

        Private _UsuarioUAU_LogSQL_W As WhereParameter = Nothing
        Public ReadOnly Property DataHora_LogSQL() As WhereParameter
            Get
                If _DataHora_LogSQL_W Is Nothing Then
                    _DataHora_LogSQL_W = TearOff.DataHora_LogSQL
                End If
                Return _DataHora_LogSQL_W
            End Get
        End Property

        Private _DataHora_LogSQL_W As WhereParameter = Nothing
        Public ReadOnly Property ExecutouSucesso_LogSQL() As WhereParameter
            Get
                If _ExecutouSucesso_LogSQL_W Is Nothing Then
                    _ExecutouSucesso_LogSQL_W = TearOff.ExecutouSucesso_LogSQL
                End If
                Return _ExecutouSucesso_LogSQL_W
            End Get
        End Property

        Private _ExecutouSucesso_LogSQL_W As WhereParameter = Nothing
        Public ReadOnly Property Assincrono_LogSQL() As WhereParameter
            Get
                If _Assincrono_LogSQL_W Is Nothing Then
                    _Assincrono_LogSQL_W = TearOff.Assincrono_LogSQL
                End If
                Return _Assincrono_LogSQL_W
            End Get
        End Property

        Private _Assincrono_LogSQL_W As WhereParameter = Nothing
        Public ReadOnly Property Duracao_LogSQL() As WhereParameter
            Get
                If _Duracao_LogSQL_W Is Nothing Then
                    _Duracao_LogSQL_W = TearOff.Duracao_LogSQL
                End If
                Return _Duracao_LogSQL_W
            End Get
        End Property

        Private _Duracao_LogSQL_W As WhereParameter = Nothing
        Public ReadOnly Property SQL_LogSQL() As WhereParameter
            Get
                If _SQL_LogSQL_W Is Nothing Then
                    _SQL_LogSQL_W = TearOff.SQL_LogSQL
                End If
                Return _SQL_LogSQL_W
            End Get
        End Property

        Private _SQL_LogSQL_W As WhereParameter = Nothing
        Public ReadOnly Property Origem_LogSQL() As WhereParameter
            Get
                If _Origem_LogSQL_W Is Nothing Then
                    _Origem_LogSQL_W = TearOff.Origem_LogSQL
                End If
                Return _Origem_LogSQL_W
            End Get
        End Property

        Private _Origem_LogSQL_W As WhereParameter = Nothing
        ''' <summary>
        ''' Clears every cached condition and flushes the Query's where parameters, so the next
        ''' property read registers a fresh condition rather than returning one that has been
        ''' flushed.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_LogSQL_W = Nothing
            _NumModulo_LogSQL_W = Nothing
            _UsuarioUAU_LogSQL_W = Nothing
            _DataHora_LogSQL_W = Nothing
            _ExecutouSucesso_LogSQL_W = Nothing
            _Assincrono_LogSQL_W = Nothing
            _Duracao_LogSQL_W = Nothing
            _SQL_LogSQL_W = Nothing
            _Origem_LogSQL_W = Nothing
            ' The flush runs after the fields are cleared, so both the cache and the Query start
            ' empty and stay in step.
            _entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_LogSQL() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_LogSQL, Parameters.Num_LogSQL, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, so merely reading the property adds
                    ' a condition to the query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumModulo_LogSQL() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumModulo_LogSQL, Parameters.NumModulo_LogSQL, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsuarioUAU_LogSQL() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsuarioUAU_LogSQL, Parameters.UsuarioUAU_LogSQL, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataHora_LogSQL() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataHora_LogSQL, Parameters.DataHora_LogSQL, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ExecutouSucesso_LogSQL() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ExecutouSucesso_LogSQL, Parameters.ExecutouSucesso_LogSQL, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Assincrono_LogSQL() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Assincrono_LogSQL, Parameters.Assincrono_LogSQL, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Duracao_LogSQL() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Duracao_LogSQL, Parameters.Duracao_LogSQL, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property SQL_LogSQL() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.SQL_LogSQL, Parameters.SQL_LogSQL, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Origem_LogSQL() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Origem_LogSQL, Parameters.Origem_LogSQL, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class

    End Class

    ''' <summary>
    ''' Works like WhereClause but for aggregates: the first read of a column registers an
    ''' AggregateParameter on the Query and caches it, and AggregateClauseReset clears the cache and
    ''' flushes the Query's aggregate list.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _tearOff As TearOffAggregateParameter = Nothing

        ''' <summary>
        ''' Built once per AggregateClause; its properties add a new AggregateParameter on each
        ''' read, with no caching.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Public ReadOnly Property Num_LogSQL() As AggregateParameter
            Get
                If _Num_LogSQL_W Is Nothing Then
                    _Num_LogSQL_W = TearOff.Num_LogSQL
                End If
                Return _Num_LogSQL_W
            End Get
        End Property

        Private _Num_LogSQL_W As AggregateParameter = Nothing
        Public ReadOnly Property NumModulo_LogSQL() As AggregateParameter
            Get
                If _NumModulo_LogSQL_W Is Nothing Then
                    _NumModulo_LogSQL_W = TearOff.NumModulo_LogSQL
                End If
                Return _NumModulo_LogSQL_W
            End Get
        End Property

        Private _NumModulo_LogSQL_W As AggregateParameter = Nothing
        Public ReadOnly Property UsuarioUAU_LogSQL() As AggregateParameter
            Get
                If _UsuarioUAU_LogSQL_W Is Nothing Then
                    _UsuarioUAU_LogSQL_W = TearOff.UsuarioUAU_LogSQL
                End If
                Return _UsuarioUAU_LogSQL_W
            End Get
        End Property

        Private _UsuarioUAU_LogSQL_W As AggregateParameter = Nothing
        Public ReadOnly Property DataHora_LogSQL() As AggregateParameter
            Get
                If _DataHora_LogSQL_W Is Nothing Then
                    _DataHora_LogSQL_W = TearOff.DataHora_LogSQL
                End If
                Return _DataHora_LogSQL_W
            End Get
        End Property

        Private _DataHora_LogSQL_W As AggregateParameter = Nothing
        Public ReadOnly Property ExecutouSucesso_LogSQL() As AggregateParameter
            Get
                If _ExecutouSucesso_LogSQL_W Is Nothing Then
                    _ExecutouSucesso_LogSQL_W = TearOff.ExecutouSucesso_LogSQL
                End If
                Return _ExecutouSucesso_LogSQL_W
            End Get
        End Property

        Private _ExecutouSucesso_LogSQL_W As AggregateParameter = Nothing
        Public ReadOnly Property Assincrono_LogSQL() As AggregateParameter
            Get
                If _Assincrono_LogSQL_W Is Nothing Then
                    _Assincrono_LogSQL_W = TearOff.Assincrono_LogSQL
                End If
                Return _Assincrono_LogSQL_W
            End Get
        End Property

        Private _Assincrono_LogSQL_W As AggregateParameter = Nothing
        Public ReadOnly Property Duracao_LogSQL() As AggregateParameter
            Get
                If _Duracao_LogSQL_W Is Nothing Then
                    _Duracao_LogSQL_W = TearOff.Duracao_LogSQL
                End If
                Return _Duracao_LogSQL_W
            End Get
        End Property

        Private _Duracao_LogSQL_W As AggregateParameter = Nothing
        Public ReadOnly Property SQL_LogSQL() As AggregateParameter
            Get
                If _SQL_LogSQL_W Is Nothing Then
                    _SQL_LogSQL_W = TearOff.SQL_LogSQL
                End If
                Return _SQL_LogSQL_W
            End Get
        End Property

        Private _SQL_LogSQL_W As AggregateParameter = Nothing
        Public ReadOnly Property Origem_LogSQL() As AggregateParameter
            Get
                If _Origem_LogSQL_W Is Nothing Then
                    _Origem_LogSQL_W = TearOff.Origem_LogSQL
                End If
                Return _Origem_LogSQL_W
            End Get
        End Property

        Private _Origem_LogSQL_W As AggregateParameter = Nothing
        ''' <summary>
        ''' Clearing the fields first and then flushing keeps the cached parameters and the Query's
        ''' aggregate list from falling out of step.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_LogSQL_W = Nothing
            _NumModulo_LogSQL_W = Nothing
            _UsuarioUAU_LogSQL_W = Nothing
            _DataHora_LogSQL_W = Nothing
            _ExecutouSucesso_LogSQL_W = Nothing
            _Assincrono_LogSQL_W = Nothing
            _Duracao_LogSQL_W = Nothing
            _SQL_LogSQL_W = Nothing
            _Origem_LogSQL_W = Nothing
            _entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_LogSQL() As AggregateParameter
                Get
                    ' The name is given as a string literal rather than through ColumnNames, so
                    ' renaming a column means changing it here as well.
                    Dim where As AggregateParameter = New AggregateParameter("Num_LogSQL", Parameters.Num_LogSQL)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumModulo_LogSQL() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumModulo_LogSQL", Parameters.NumModulo_LogSQL)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsuarioUAU_LogSQL() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("UsuarioUAU_LogSQL", Parameters.UsuarioUAU_LogSQL)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataHora_LogSQL() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataHora_LogSQL", Parameters.DataHora_LogSQL)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ExecutouSucesso_LogSQL() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ExecutouSucesso_LogSQL", Parameters.ExecutouSucesso_LogSQL)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Assincrono_LogSQL() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Assincrono_LogSQL", Parameters.Assincrono_LogSQL)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Duracao_LogSQL() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Duracao_LogSQL", Parameters.Duracao_LogSQL)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property SQL_LogSQL() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("SQL_LogSQL", Parameters.SQL_LogSQL)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Origem_LogSQL() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Origem_LogSQL", Parameters.Origem_LogSQL)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause
        End Class

    End Class

    ''' <summary>
    ''' Wraps one JoinParameter and exposes the LogSql columns as join conditions, caching each
    ''' condition on first read; the conditions themselves live in the JoinParameter's
    ''' JoinConditions dictionary.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause

        ''' <summary>
        ''' The JoinParameter is shared with the Query through JoinsProxy, so changes made here
        ''' affect the join the query will use.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Private _tearOff As TearOffJoinParameter = Nothing


        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off receives the JoinParameter directly, not this JoinClause, so it
                    ' reads and writes the same JoinConditions dictionary.
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If
                Return _tearOff
            End Get
        End Property
        ''' <summary>
        ''' Adds a column from the joined table to the result set, and ClearResultColumn below
        ''' empties that list again.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
        ''' <summary>
        ''' Empties the condition dictionary and the cached fields together; if only the dictionary
        ''' were cleared, the property getters would keep returning conditions that are no longer
        ''' part of the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_LogSQL_J = Nothing
            Me._NumModulo_LogSQL_J = Nothing
            Me._UsuarioUAU_LogSQL_J = Nothing
            Me._DataHora_LogSQL_J = Nothing
            Me._ExecutouSucesso_LogSQL_J = Nothing
            Me._Assincrono_LogSQL_J = Nothing
            Me._Duracao_LogSQL_J = Nothing
            Me._SQL_LogSQL_J = Nothing
            Me._Origem_LogSQL_J = Nothing
        End Sub

        ''' <summary>
        ''' Finds or creates a condition keyed by the source column text; an existing key is
        ''' returned as it is, and the Operand argument is then ignored.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim fromCol As String
            Dim jp As JoinCondition
            ' With no source clause, the key is the bare column name: parameter "@Num_LogSQL"
            ' gives "Num_LogSQL"; with a source clause whose alias is L it gives
            ' "[L].[Num_LogSQL]".
            If FromJoinClause Is Nothing Then
                fromCol = ColumnParameter.Name.Replace("@", "")
            Else
                fromCol = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            ' Looking up the key first means a second call for the same column does not add a
            ' duplicate condition.
            If Me._joinparameter.JoinConditions.ContainsKey(fromCol) = True Then
                jp = Me._joinparameter.JoinConditions.Item(fromCol)
            Else
                ' New conditions get an empty third argument, the chosen operand, False, and
                ' Nothing for the last two arguments, unlike the tear-off ones, which pass
                ' "LogSql" as the last argument.
                jp = New JoinCondition(fromCol, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(jp)
            End If

            Return jp
        End Function

        ''' <summary>
        ''' Cached on the JoinClause instance; since JoinsProxy makes a new JoinClause on every
        ''' indexer read, this cache lasts only as long as the caller keeps that instance.
        ''' </summary>
        Private _Num_LogSQL_J As JoinCondition = Nothing
        Public ReadOnly Property Num_LogSQL() As JoinCondition
            Get
                If _Num_LogSQL_J Is Nothing Then
                    _Num_LogSQL_J = TearOff.Num_LogSQL
                End If
                Return _Num_LogSQL_J
            End Get
        End Property

        Private _NumModulo_LogSQL_J As JoinCondition = Nothing
        Public ReadOnly Property NumModulo_LogSQL() As JoinCondition
            Get
                If _NumModulo_LogSQL_J Is Nothing Then
                    _NumModulo_LogSQL_J = TearOff.NumModulo_LogSQL
                End If
                Return _NumModulo_LogSQL_J
            End Get
        End Property

        Private _UsuarioUAU_LogSQL_J As JoinCondition = Nothing
        Public ReadOnly Property UsuarioUAU_LogSQL() As JoinCondition
            Get
                If _UsuarioUAU_LogSQL_J Is Nothing Then
                    _UsuarioUAU_LogSQL_J = TearOff.UsuarioUAU_LogSQL
                End If
                Return _UsuarioUAU_LogSQL_J
            End Get
        End Property

        Private _DataHora_LogSQL_J As JoinCondition = Nothing
        Public ReadOnly Property DataHora_LogSQL() As JoinCondition
            Get
                If _DataHora_LogSQL_J Is Nothing Then
                    _DataHora_LogSQL_J = TearOff.DataHora_LogSQL
                End If
                Return _DataHora_LogSQL_J
            End Get
        End Property

        Private _ExecutouSucesso_LogSQL_J As JoinCondition = Nothing
        Public ReadOnly Property ExecutouSucesso_LogSQL() As JoinCondition
            Get
                If _ExecutouSucesso_LogSQL_J Is Nothing Then
                    _ExecutouSucesso_LogSQL_J = TearOff.ExecutouSucesso_LogSQL
                End If
                Return _ExecutouSucesso_LogSQL_J
            End Get
        End Property

        Private _Assincrono_LogSQL_J As JoinCondition = Nothing
        Public ReadOnly Property Assincrono_LogSQL() As JoinCondition
            Get
                If _Assincrono_LogSQL_J Is Nothing Then
                    _Assincrono_LogSQL_J = TearOff.Assincrono_LogSQL
                End If
                Return _Assincrono_LogSQL_J
            End Get
        End Property

        Private _Duracao_LogSQL_J As JoinCondition = Nothing
        Public ReadOnly Property Duracao_LogSQL() As JoinCondition
            Get
                If _Duracao_LogSQL_J Is Nothing Then
                    _Duracao_LogSQL_J = TearOff.Duracao_LogSQL
                End If
                Return _Duracao_LogSQL_J
            End Get
        End Property

        Private _SQL_LogSQL_J As JoinCondition = Nothing
        Public ReadOnly Property SQL_LogSQL() As JoinCondition
            Get
                If _SQL_LogSQL_J Is Nothing Then
                    _SQL_LogSQL_J = TearOff.SQL_LogSQL
                End If
                Return _SQL_LogSQL_J
            End Get
        End Property

        Private _Origem_LogSQL_J As JoinCondition = Nothing
        Public ReadOnly Property Origem_LogSQL() As JoinCondition
            Get
                If _Origem_LogSQL_J Is Nothing Then
                    _Origem_LogSQL_J = TearOff.Origem_LogSQL
                End If
                Return _Origem_LogSQL_J
            End Get
        End Property


        Private _joinparameter As JoinParameter
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_LogSQL() As JoinCondition
                Get
                    Dim jp As JoinCondition
                    ' The dictionary key is the plain column name, the same form AddJoinCondition
                    ' uses when no source clause is given, so both paths can return the same
                    ' condition.
                    If Me._clause.JoinConditions.ContainsKey(_LogSql.ColumnNames.Num_LogSQL) = True Then
                        jp = Me._clause.JoinConditions.Item(_LogSql.ColumnNames.Num_LogSQL)
                    Else
                        jp = New JoinCondition(_LogSql.ColumnNames.Num_LogSQL, _LogSql.Parameters.Num_LogSQL, "", WhereParameter.Operand.Equal, False, Nothing, "LogSql")
                        Me._clause.AddJoinCondition(jp)
                    End If
                    Return jp
                End Get
            End Property
            Public ReadOnly Property NumModulo_LogSQL() As JoinCondition
                Get
                    Dim jp As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(_LogSql.ColumnNames.NumModulo_LogSQL) = True Then
                        jp = Me._clause.JoinConditions.Item(_LogSql.ColumnNames.NumModulo_LogSQL)
                    Else
                        jp = New JoinCondition(_LogSql.ColumnNames.NumModulo_LogSQL, _LogSql.Parameters.NumModulo_LogSQL, "", WhereParameter.Operand.Equal, False, Nothing, "LogSql")
                        Me._clause.AddJoinCondition(jp)
                    End If
                    Return jp
                End Get
            End Property
            Public ReadOnly Property UsuarioUAU_LogSQL() As JoinCondition
                Get
                    Dim jp As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(_LogSql.ColumnNames.UsuarioUAU_LogSQL) = True Then
                        jp = Me._clause.JoinConditions.Item(_LogSql.ColumnNames.UsuarioUAU_LogSQL)
                    Else
                        jp = New JoinCondition(_LogSql.ColumnNames.UsuarioUAU_LogSQL, _LogSql.Parameters.UsuarioUAU_LogSQL, "", WhereParameter.Operand.Equal, False, Nothing, "LogSql")
                        Me._clause.AddJoinCondition(jp)
                    End If
                    Return jp
                End Get
            End Property
            Public ReadOnly Property DataHora_LogSQL() As JoinCondition
                Get
                    Dim jp As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(_LogSql.ColumnNames.DataHora_LogSQL) = True Then
                        jp = Me._clause.JoinConditions.Item(_LogSql.ColumnNames.DataHora_LogSQL)
                    Else
                        jp = New JoinCondition(_LogSql.ColumnNames.DataHora_LogSQL, _LogSql.Parameters.DataHora_LogSQL, "", WhereParameter.Operand.Equal, False, Nothing, "LogSql")
                        Me._clause.AddJoinCondition(jp)
                    End If
                    Return jp
                End Get
            End Property
            Public ReadOnly Property ExecutouSucesso_LogSQL() As JoinCondition
                Get
                    Dim jp As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(_LogSql.ColumnNames.ExecutouSucesso_LogSQL) = True Then
                        jp = Me._clause.JoinConditions.Item(_LogSql.ColumnNames.ExecutouSucesso_LogSQL)
                    Else
                        jp = New JoinCondition(_LogSql.ColumnNames.ExecutouSucesso_LogSQL, _LogSql.Parameters.ExecutouSucesso_LogSQL, "", WhereParameter.Operand.Equal, False, Nothing, "LogSql")
                        Me._clause.AddJoinCondition(jp)
                    End If
                    Return jp
                End Get
            End Property
            Public ReadOnly Property Assincrono_LogSQL() As JoinCondition
                Get
                    Dim jp As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(_LogSql.ColumnNames.Assincrono_LogSQL) = True Then
                        jp = Me._clause.JoinConditions.Item(_LogSql.ColumnNames.Assincrono_LogSQL)
                    Else
                        jp = New JoinCondition(_LogSql.ColumnNames.Assincrono_LogSQL, _LogSql.Parameters.Assincrono_LogSQL, "", WhereParameter.Operand.Equal, False, Nothing, "LogSql")
                        Me._clause.AddJoinCondition(jp)
                    End If
                    Return jp
                End Get
            End Property
            Public ReadOnly Property Duracao_LogSQL() As JoinCondition
                Get
                    Dim jp As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(_LogSql.ColumnNames.Duracao_LogSQL) = True Then
                        jp = Me._clause.JoinConditions.Item(_LogSql.ColumnNames.Duracao_LogSQL)
                    Else
                        jp = New JoinCondition(_LogSql.ColumnNames.Duracao_LogSQL, _LogSql.Parameters.Duracao_LogSQL, "", WhereParameter.Operand.Equal, False, Nothing, "LogSql")
                        Me._clause.AddJoinCondition(jp)
                    End If
                    Return jp
                End Get
            End Property
            Public ReadOnly Property SQL_LogSQL() As JoinCondition
                Get
                    Dim jp As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(_LogSql.ColumnNames.SQL_LogSQL) = True Then
                        jp = Me._clause.JoinConditions.Item(_LogSql.ColumnNames.SQL_LogSQL)
                    Else
                        jp = New JoinCondition(_LogSql.ColumnNames.SQL_LogSQL, _LogSql.Parameters.SQL_LogSQL, "", WhereParameter.Operand.Equal, False, Nothing, "LogSql")
                        Me._clause.AddJoinCondition(jp)
                    End If
                    Return jp
                End Get
            End Property
            Public ReadOnly Property Origem_LogSQL() As JoinCondition
                Get
                    Dim jp As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(_LogSql.ColumnNames.Origem_LogSQL) = True Then
                        jp = Me._clause.JoinConditions.Item(_LogSql.ColumnNames.Origem_LogSQL)
                    Else
                        jp = New JoinCondition(_LogSql.ColumnNames.Origem_LogSQL, _LogSql.Parameters.Origem_LogSQL, "", WhereParameter.Operand.Equal, False, Nothing, "LogSql")
                        Me._clause.AddJoinCondition(jp)
                    End If
                    Return jp
                End Get
            End Property
            Private _clause As JoinParameter
        End Class
    End Class

    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' The proxy is created and handed to the Query once, on first access; later reads return the
    ''' same instance, so joins added through it stay attached to this entity's query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                MyBase.Query.SetJoins(_joins)
            End If
            Return (_joins)
        End Get
    End Property

    ''' <summary>
    ''' Adds a string indexer that wraps the stored JoinParameter for an alias in a JoinClause.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
        ''' <summary>
        ''' An unknown alias returns Nothing instead of throwing, and a known alias gets a new
        ''' JoinClause on every read, sharing the underlying JoinParameter.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Contém os nomes de colunas da tabela LogSql.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames
        Public Const Num_LogSQL As String = "Num_LogSQL"
        Public Const NumModulo_LogSQL As String = "NumModulo_LogSQL"
        Public Const UsuarioUAU_LogSQL As String = "UsuarioUAU_LogSQL"
        Public Const DataHora_LogSQL As String = "DataHora_LogSQL"
        Public Const ExecutouSucesso_LogSQL As String = "ExecutouSucesso_LogSQL"
        Public Const Assincrono_LogSQL As String = "Assincrono_LogSQL"
        Public Const Duracao_LogSQL As String = "Duracao_LogSQL"
        Public Const SQL_LogSQL As String = "SQL_LogSQL"
        Public Const Origem_LogSQL As String = "Origem_LogSQL"
    End Class

    ''' <summary>
    ''' Contém os nomes de colunas da tabela LogSql.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> _
    Public Class LogSqlColumnNames

        ''' <summary>
        ''' The COM-visible class only forwards to the ColumnNames constants, so both classes always
        ''' give the same column names.
        ''' </summary>
        Public ReadOnly Property Num_LogSQL() As String
            Get
                Return ColumnNames.Num_LogSQL
            End Get
        End Property

        Public ReadOnly Property NumModulo_LogSQL() As String
            Get
                Return ColumnNames.NumModulo_LogSQL
            End Get
        End Property

        Public ReadOnly Property UsuarioUAU_LogSQL() As String
            Get
                Return ColumnNames.UsuarioUAU_LogSQL
            End Get
        End Property

        Public ReadOnly Property DataHora_LogSQL() As String
            Get
                Return ColumnNames.DataHora_LogSQL
            End Get
        End Property

        Public ReadOnly Property ExecutouSucesso_LogSQL() As String
            Get
                Return ColumnNames.ExecutouSucesso_LogSQL
            End Get
        End Property

        Public ReadOnly Property Assincrono_LogSQL() As String
            Get
                Return ColumnNames.Assincrono_LogSQL
            End Get
        End Property

        Public ReadOnly Property Duracao_LogSQL() As String
            Get
                Return ColumnNames.Duracao_LogSQL
            End Get
        End Property

        Public ReadOnly Property SQL_LogSQL() As String
            Get
                Return ColumnNames.SQL_LogSQL
            End Get
        End Property

        Public ReadOnly Property Origem_LogSQL() As String
            Get
                Return ColumnNames.Origem_LogSQL
            End Get
        End Property

    End Class

    ''' <summary>
    ''' The only check run here is the not-null one; the Try/Catch rethrows the exception unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objLogSqlInfo As LogSqlInfo)
        Try
            ValidaDadosNotNull(objLogSqlInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_LogSQL As Integer)

    End Sub

    ''' <summary>
    ''' Collects the name of each required field that is missing into one message and raises a
    ''' single ExceptionValoresInvalidos for all of them, rather than stopping at the first.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objLogSqlInfo As LogSqlInfo)

        Dim strMensagem As String = ""

        Try
            ' DataHora_LogSQL is reported when it equals the value CDate gives for the midnight
            ' literal, and SQL_LogSQL when it is Nothing; other columns are not checked.
            If objLogSqlInfo.DataHora_LogSQL = CDate("#12:00:00 AM#") Then strMensagem += "DataHora_LogSQL,"
            If objLogSqlInfo.SQL_LogSQL Is Nothing Then strMensagem += "SQL_LogSQL,"

            ' With both fields missing, the message is "DataHora_LogSQL,SQL_LogSQL," with its
            ' trailing comma, and the first constructor argument is an empty string.
            If strMensagem <> "" Then
                Throw New ExceptionValoresInvalidos("", strMensagem)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Validates, then either reuses the loaded row with the same key or adds a new row, and copies
    ''' every field except Num_LogSQL from the info object into the current row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objLogSqlInfo As LogSqlInfo)
        Try
            ValidaDados(objLogSqlInfo)

            ' When rows are already loaded, the cursor is first moved to the row matching the key,
            ' so a second AddNew for a key already present overwrites that row instead of adding a
            ' duplicate.
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objLogSqlInfo)

                ' EOF after the search means no loaded row matched, so a new row is added;
                ' otherwise the found row stays current and receives the values.
                If Me.DefaultView.EOF Then MyBase.AddNew()
            Else
                MyBase.AddNew()
            End If

            ' Num_LogSQL is never copied, so a reused row keeps its key and a new row gets its key
            ' from the identity column on insert.
            Me.NumModulo_LogSQL = objLogSqlInfo.NumModulo_LogSQL
            ' The two nullable text columns copy a null as a null; the other columns are copied as
            ' values, so their defaults in the info object are written as they are.
            If objLogSqlInfo.IsColumnNull(objLogSqlInfo.ColumnNames.UsuarioUAU_LogSQL) Then Me.SetColumnNull(objLogSqlInfo.ColumnNames.UsuarioUAU_LogSQL) Else Me.UsuarioUAU_LogSQL = objLogSqlInfo.UsuarioUAU_LogSQL
            Me.DataHora_LogSQL = objLogSqlInfo.DataHora_LogSQL
            Me.ExecutouSucesso_LogSQL = objLogSqlInfo.ExecutouSucesso_LogSQL
            Me.Assincrono_LogSQL = objLogSqlInfo.Assincrono_LogSQL
            Me.Duracao_LogSQL = objLogSqlInfo.Duracao_LogSQL
            Me.SQL_LogSQL = objLogSqlInfo.SQL_LogSQL
            If objLogSqlInfo.IsColumnNull(objLogSqlInfo.ColumnNames.Origem_LogSQL) Then Me.SetColumnNull(objLogSqlInfo.ColumnNames.Origem_LogSQL) Else Me.Origem_LogSQL = objLogSqlInfo.Origem_LogSQL

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, inserts through the base class and returns the Num_LogSQL the info object holds
    ''' after MyBase.Insert runs.
    ''' </summary>
    Public Function Insert(ByVal objLogSqlInfo As LogSqlInfo) As Integer
        Try
            ValidaDados(objLogSqlInfo)

            MyBase.Insert(objLogSqlInfo)
            ' The key is read from objLogSqlInfo rather than from this entity, so the caller gets
            ' whatever value the base insert left on that object.
            Return objLogSqlInfo.Num_LogSQL

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs the same validation as Insert before the base update, so an update also fails if
    ''' DataHora_LogSQL or SQL_LogSQL is missing.
    ''' </summary>
    Public Sub Alter(ByVal objLogSqlInfo As LogSqlInfo)
        Try
            ValidaDados(objLogSqlInfo)

            MyBase.Alter(objLogSqlInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object holding only the key and hands it to the other Delete overload, which
    ''' does not run ValidaDados, so the default values of the other fields do not matter.
    ''' </summary>
    Public Sub Delete(ByVal Num_LogSQL As Integer)
        Try
            ValidaDELETE(Num_LogSQL)

            Dim objLogSqlInfo As New LogSqlInfo

            objLogSqlInfo.Num_LogSQL = Num_LogSQL

            Delete(objLogSqlInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class first and then, if rows are loaded, also removes the matching
    ''' row from the loaded data, keeping the current position and filter.
    ''' </summary>
    Public Sub Delete(ByVal objLogSqlInfo As LogSqlInfo)

        Dim objLogSql As New LogSQL

        Try
            ValidaDELETE(objLogSqlInfo.Num_LogSQL)

            MyBase.Delete(objLogSqlInfo)

            ' With nothing loaded there is no local copy to remove, so only the base delete
            ' happens.
            If Me.RowCount <> 0 Then

                'INÍCIO - Armazena o filtro atual
                Me.ArmazenarPosicaoEFiltro()

                Dim objLogSqlInfoAux As New LogSqlInfo

                objLogSqlInfoAux.Num_LogSQL = objLogSqlInfo.Num_LogSQL

                ' A fresh info object holding only the key is used for the search, so other values
                ' in the caller's object cannot affect which row is found.
                Me.FindByPrimaryKey(objLogSqlInfoAux)

                ' The local row is removed only when the search found it, and AcceptChanges on the
                ' current row records that removal as settled in the loaded data.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                ' Restoring after the removal puts the saved filter and position back, so the
                ' caller's view is the same as before apart from the deleted row.
                Me.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new LogSqlInfo, including Num_LogSQL, so the result can be
    ''' passed back to Alter or Delete.
    ''' </summary>
    Public Function GetInfoData() As LogSqlInfo
        Dim objLogSqlInfo As New LogSqlInfo

        ' EOF or BOF is true when there is no current row. In that case an empty
        ' LogSqlInfo with default values is returned instead of throwing.
        If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then

            objLogSqlInfo.Num_LogSQL = Me.Num_LogSQL
            objLogSqlInfo.NumModulo_LogSQL = Me.NumModulo_LogSQL
            ' The nullable text columns are copied only when not null; otherwise they keep the
            ' defaults of a new LogSqlInfo, while the other columns are read without a null check.
            If Not Me.IsColumnNull("UsuarioUAU_LogSQL") Then objLogSqlInfo.UsuarioUAU_LogSQL = Me.UsuarioUAU_LogSQL
            objLogSqlInfo.DataHora_LogSQL = Me.DataHora_LogSQL
            objLogSqlInfo.ExecutouSucesso_LogSQL = Me.ExecutouSucesso_LogSQL
            objLogSqlInfo.Assincrono_LogSQL = Me.Assincrono_LogSQL
            objLogSqlInfo.Duracao_LogSQL = Me.Duracao_LogSQL
            objLogSqlInfo.SQL_LogSQL = Me.SQL_LogSQL
            If Not Me.IsColumnNull("Origem_LogSQL") Then objLogSqlInfo.Origem_LogSQL = Me.Origem_LogSQL

        End If

        Return objLogSqlInfo
    End Function

End Class
