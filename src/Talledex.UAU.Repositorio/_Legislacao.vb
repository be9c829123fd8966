''' <summary>
''' Entity for the Legislacao table. It provides typed and text column accessors, where, aggregate
''' and join builders created on first use, and insert, update and delete commands built from one
''' ordered parameter list. It is MustInherit, so it is used through a derived class.
''' </summary>
Public MustInherit Class _Legislacao
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' Runs for every derived instance. QuerySource is set here, before any loader or command
    ''' builder is called, so LoadAll, LoadByPrimaryKey and the three command builders take the
    ''' table name from the entity and not from a literal of their own.
    ''' </summary>
    Public Sub New() 

        ' This is the table name used in every statement built here. LoadAll uses it as is; the
        ' other statements wrap it in brackets.
        Me.QuerySource = "Legislacao"

    End Sub

    ''' <summary>
    ''' Only forwards to the base. The AddNew overload that takes an info calls MyBase.AddNew
    ''' directly, which skips this override, so logic added here runs only for callers of the
    ''' parameterless form.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Reads the whole table with no parameters and no condition, and returns the base loader's
    ''' Boolean unchanged.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function

    ''' <summary>
    ''' Loads the rows whose key equals Codigo_Leg. The value is passed as a VarChar(20) parameter
    ''' alongside the SQL text.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Codigo_Leg As String) As Boolean

        ' parms maps each parameter definition to its value. The same dictionary feeds both the
        ' declaration block and LoadFromSql, which keeps the declared parameters and the supplied
        ' values in step.
        Dim parms As New System.Collections.Specialized.ListDictionary
        Dim whereSql As String = ""
        ' The key is a fresh definition object from Parameters.Codigo_Leg, declared VarChar(20).
        ' The value is the caller's text, added unchanged.
        parms.Add(_Legislacao.Parameters.Codigo_Leg, Codigo_Leg)

        ' The parameter declarations are placed in front of the SELECT, so they are produced from
        ' parms before any query text.
        Dim _SQL As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parms)
        ' whereSql is still empty here. The key condition is appended only in the LoadFromSql call
        ' below, which joins the declaration block, the SELECT and the key condition in that
        ' order.
        _SQL += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + whereSql


        ' The key condition comes from the base class. GetPrimaryKeyFields in this class lists
        ' Codigo_Leg as the only key column, which matches the single entry in parms.
        whereSql = Me.GetWherePrimaryKey()

        ' The text sent is the declaration block, then "SELECT * FROM [Legislacao] WHERE ", then
        ' the key condition. The value itself travels separately in parms.
        Return MyBase.LoadFromSql(_SQL + whereSql, parms)

    End Function

    ''' <summary>
    ''' Created once per entity on first call and reused afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As _Legislacao.LegislacaoColumnNames

        ' The field stays Nothing until the first call. Later calls return that same instance
        ' instead of allocating a new one.
        If _columnNamesCOM Is Nothing Then
            _columnNamesCOM = New _Legislacao.LegislacaoColumnNames()
        End If

        Return _columnNamesCOM

    End Function

    ''' <summary>
    ''' Every typed property follows one path. The cached Field slot from fields and the literal
    ''' column name go to the base GetField, and the base getter or setter converts between that
    ''' field and the .NET type declared here.
    ''' </summary>
    Public Overridable Property Codigo_Leg() As String
        Get
            ' The column name passed with the slot matches the ColumnNames constant for this
            ' property.
            Return MyBase.GetString(MyBase.GetField(fields.Codigo_Leg, "Codigo_Leg"))
        End Get
        Set(ByVal Value As String)
            ' Writes to the current row, so the cursor must be on the intended row before
            ' assigning.
            MyBase.SetString(MyBase.GetField(fields.Codigo_Leg, "Codigo_Leg"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Declared as Byte to match the TinyInt parameter, so values through this property run from 0
    ''' to 255.
    ''' </summary>
    Public Overridable Property TipoLeg_Leg() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoLeg_Leg, "TipoLeg_Leg"))
        End Get
        Set(ByVal Value As Byte)
            ' A Byte cannot hold a NULL. The s_ form of this column is the way to write one.
            MyBase.SetByte(MyBase.GetField(fields.TipoLeg_Leg, "TipoLeg_Leg"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Text column whose parameter is declared VarChar(100).
    ''' </summary>
    Public Overridable Property Descricao_Leg() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Descricao_Leg, "Descricao_Leg"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Descricao_Leg, "Descricao_Leg"), Value)
        End Set
    End Property

    ''' <summary>
    ''' AddNew with an info and GetInfoData both check this column for NULL before touching it, and
    ''' s_Observacao_Leg maps NULL to an empty string.
    ''' </summary>
    Public Overridable Property Observacao_Leg() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Observacao_Leg, "Observacao_Leg"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Observacao_Leg, "Observacao_Leg"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean on this side and Bit on the parameter side.
    ''' </summary>
    Public Overridable Property Obrigatorio_Leg() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.Obrigatorio_Leg, "Obrigatorio_Leg"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.Obrigatorio_Leg, "Obrigatorio_Leg"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Text column whose parameter is declared VarChar(8).
    ''' </summary>
    Public Overridable Property UsrAlt_Leg() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_Leg, "UsrAlt_Leg"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrAlt_Leg, "UsrAlt_Leg"), Value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime on both sides. ValidaDadosNotNull treats the time-only 12:00 AM value as missing
    ''' for this column.
    ''' </summary>
    Public Overridable Property DataAlt_Leg() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_Leg, "DataAlt_Leg"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_Leg, "DataAlt_Leg"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte, like TipoLeg_Leg, matching a TinyInt parameter, so the range is 0 to 255.
    ''' </summary>
    Public Overridable Property AtInat_Leg() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.AtInat_Leg, "AtInat_Leg"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.AtInat_Leg, "AtInat_Leg"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Short matches the SmallInt parameter, so values run from -32768 to 32767.
    ''' </summary>
    Public Overridable Property NumTipoLeg_Leg() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.NumTipoLeg_Leg, "NumTipoLeg_Leg"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.NumTipoLeg_Leg, "NumTipoLeg_Leg"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Integer matches the Int parameter.
    ''' </summary>
    Public Overridable Property CodCadDoc_Leg() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodCadDoc_Leg, "CodCadDoc_Leg"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.CodCadDoc_Leg, "CodCadDoc_Leg"), Value)
        End Set
    End Property


    ''' <summary>
    ''' The s_ properties map each column to text. NULL reads as String.Empty and setting
    ''' String.Empty writes NULL, so through them a stored empty text and NULL look the same, and an
    ''' empty text is never written.
    ''' </summary>
    Public Overridable Property s_Codigo_Leg() As String
        Get
            ' The NULL check runs before the field is read, so the conversion below only ever sees
            ' a non-NULL value.
            If MyBase.IsColumnNull("Codigo_Leg") Then
                Return String.Empty
            End If
            ' The text form of a string column comes from the base GetStringAsString.
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Codigo_Leg, "Codigo_Leg"))
        End Get
        Set(ByVal Value As String)
            ' In VB, Nothing = String.Empty is True, so Nothing also writes NULL. Any other text,
            ' including spaces, goes through the typed setter.
            If String.Empty = Value Then
                ' Writing NULL bypasses both the typed setter and its conversion.
                MyBase.SetColumnNull("Codigo_Leg")
            Else
                ' Non-empty text passes through SetStringAsString and then the typed setter, so it
                ' is stored through the same GetField path as the Codigo_Leg property.
                Me.Codigo_Leg = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Non-empty text is converted by the base class before the typed setter stores it, so text
    ''' that does not convert to a Byte fails here.
    ''' </summary>
    Public Overridable Property s_TipoLeg_Leg() As String
        Get
            ' NULL is tested by column name before the field is converted.
            If MyBase.IsColumnNull("TipoLeg_Leg") Then
                Return String.Empty
            End If
            ' The text form of the Byte comes from the base GetByteAsString.
            Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoLeg_Leg, "TipoLeg_Leg"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("TipoLeg_Leg")
            Else
                Me.TipoLeg_Leg = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Descricao_Leg() As String
        Get
            ' This getter returns an empty string for NULL, the same pattern as s_Codigo_Leg, for
            ' the VarChar(100) description.
            If MyBase.IsColumnNull("Descricao_Leg") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Descricao_Leg, "Descricao_Leg"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                ' An empty string or Nothing clears the column instead of storing an empty text.
                MyBase.SetColumnNull("Descricao_Leg")
            Else
                Me.Descricao_Leg = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Observacao_Leg() As String
        Get
            ' A NULL observation reads as empty here, the same as a stored empty text.
            If MyBase.IsColumnNull("Observacao_Leg") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Observacao_Leg, "Observacao_Leg"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Observacao_Leg")
            Else
                ' Non-empty text goes through the typed Observacao_Leg setter, so it reaches the
                ' same field slot as direct assignments.
                Me.Observacao_Leg = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Obrigatorio_Leg() As String
        Get
            ' Checked before GetBooleanAsString, so a NULL bit never reaches the conversion.
            If MyBase.IsColumnNull("Obrigatorio_Leg") Then
                Return String.Empty
            End If
            ' The text form of the bit comes from the base GetBooleanAsString.
            Return MyBase.GetBooleanAsString(MyBase.GetField(fields.Obrigatorio_Leg, "Obrigatorio_Leg"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Obrigatorio_Leg")
            Else
                ' The text must convert through SetBooleanAsString to a Boolean before the typed
                ' setter stores it. How unconvertible text is handled is up to that base method.
                Me.Obrigatorio_Leg = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrAlt_Leg() As String
        Get
            ' A NULL user column reads as empty here.
            If MyBase.IsColumnNull("UsrAlt_Leg") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_Leg, "UsrAlt_Leg"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("UsrAlt_Leg")
            Else
                ' Text of any length is passed on here. The VarChar(8) size belongs to the
                ' parameter definition, not to this setter.
                Me.UsrAlt_Leg = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataAlt_Leg() As String
        Get
            ' A NULL date reads as empty here, never as a formatted default date.
            If MyBase.IsColumnNull("DataAlt_Leg") Then
                Return String.Empty
            End If
            ' The text form of the date comes from the base GetDateTimeAsString.
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_Leg, "DataAlt_Leg"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataAlt_Leg")
            Else
                ' The text is converted by SetDateTimeAsString before it is stored. How unparsable
                ' text is handled is up to that base method.
                Me.DataAlt_Leg = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_AtInat_Leg() As String
        Get
            ' Same NULL-to-empty mapping as s_TipoLeg_Leg, since both columns are TinyInt.
            If MyBase.IsColumnNull("AtInat_Leg") Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(fields.AtInat_Leg, "AtInat_Leg"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("AtInat_Leg")
            Else
                ' Non-empty text is converted to a Byte by the base, the same as for TipoLeg_Leg.
                Me.AtInat_Leg = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumTipoLeg_Leg() As String
        Get
            ' One of the three columns AddNew copies as NULL, so NULL is a value it can hold.
            If MyBase.IsColumnNull("NumTipoLeg_Leg") Then
                Return String.Empty
            End If
            ' The text form of the Short comes from the base GetShortAsString.
            Return MyBase.GetShortAsString(MyBase.GetField(fields.NumTipoLeg_Leg, "NumTipoLeg_Leg"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumTipoLeg_Leg")
            Else
                ' Text outside the Short range cannot be held by the typed property this setter
                ' writes through.
                Me.NumTipoLeg_Leg = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodCadDoc_Leg() As String
        Get
            ' Also one of the columns AddNew copies as NULL.
            If MyBase.IsColumnNull("CodCadDoc_Leg") Then
                Return String.Empty
            End If
            ' The text form of the Integer comes from the base GetIntegerAsString.
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodCadDoc_Leg, "CodCadDoc_Leg"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CodCadDoc_Leg")
            Else
                ' Non-empty text is converted to an Integer by the base before the typed setter
                ' stores it.
                Me.CodCadDoc_Leg = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' There is one WhereClause per entity, created on first use. Conditions added through it stay
    ''' on the query until WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            ' The clause is built with Me, so the conditions it adds go to this entity's Query
            ' under this entity's QuerySource.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' There is one AggregateClause per entity, created on first use. Entries added through it stay
    ''' on the query until AggregateClauseReset.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' Built with Me, so its entries go to this entity's Query.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        ' A new command is built on every call, and each parameter read creates a new object, so
        ' no parameter object is shared between two commands.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        Dim stbColunas As New System.Text.StringBuilder
        Dim stbParametros As New System.Text.StringBuilder

        With cmd
            ' The command text is plain SQL, not the name of a stored procedure.
            .CommandType = UAUADODB.CommandTypeEnum.adCmdText
            ' Parameters must be appended first, because the loop below reads the column list
            ' straight from them.
            CreateParameters(cmd)
            For Each p As UAUADODB.Parameter In .Parameters
                ' The column name is the parameter name without "@". For example, "@Codigo_Leg"
                ' becomes "[Codigo_Leg]", so every parameter name must equal its column name.
                stbColunas.Append("[" + p.Name.Replace("@", "") + "]" + ",")
                ' One positional mark per parameter, appended in the same pass as its column name.
                stbParametros.Append("?" + ",")
            Next

            ' The column list and the "?" list come from the same loop, and the marks are
            ' positional, so the Nth column receives the Nth appended value. ToString(0, Length -
            ' 1) drops the trailing comma. With the ten parameters from CreateParameters this
            ' gives ten bracketed names and "?,?,?,?,?,?,?,?,?,?". It would throw if no parameter
            ' had been appended.
            .CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
                Me.QuerySource, _
                stbColunas.ToString(0, stbColunas.Length - 1), _
                stbParametros.ToString(0, stbParametros.Length - 1))

        End With

        ' The command carries its ten parameters, but the values are not set here.
        Return cmd

    End Function

    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        ' A fresh command per call, like the insert builder.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass

        With cmd
            ' Text command, so the parameters are bound through the marks and declarations in the
            ' text.
            .CommandType = UAUADODB.CommandTypeEnum.adCmdText
            CreateParameters(cmd)
            ' The update text is built from the same parameter collection, so CreateParameters
            ' must run first.
            .CommandText = Me.GetSQLUpdate(.Parameters)
        End With

        ' Both the parameters and the text come from the same collection, so their order stays the
        ' same.
        Return cmd

    End Function

    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        ' Unlike insert and update, this command is not built through CreateParameters.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass

        With cmd
            .CommandType = UAUADODB.CommandTypeEnum.adCmdText
            Dim _p As UAUADODB.Parameter
            ' A fresh definition object named @Codigo_Leg, declared VarChar(20).
            _p = _Legislacao.Parameters.Codigo_Leg
            .Parameters.Append(_p)
            ' Only the key parameter is appended, so the declaration prefix and the key condition
            ' both refer to @Codigo_Leg alone.
            .CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
            ' The resulting text is the declaration for @Codigo_Leg, then "DELETE FROM
            ' [Legislacao] WHERE ", then the key condition from the base.
            .CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
        End With

        ' The command is returned with just the key parameter, and the key's value is not set
        ' here.
        Return cmd

    End Function

    ''' <summary>
    ''' Appends all ten column parameters in one fixed order that insert and update share.
    ''' Reordering, adding or removing one here changes which value lands in which column for both
    ''' commands.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        ' Each assignment below reads a shared property that builds a new parameter object, so
        ' every command gets its own ten objects.
        Dim p As UAUADODB.Parameter

        ' The key is appended first, so the insert column list starts with [Codigo_Leg] and the
        ' first "?" binds it.
        p = _Legislacao.Parameters.Codigo_Leg
        cmd.Parameters.Append(p)

        ' Second position, the TinyInt type column.
        p = _Legislacao.Parameters.TipoLeg_Leg
        cmd.Parameters.Append(p)

        ' Third position, the VarChar(100) description.
        p = _Legislacao.Parameters.Descricao_Leg
        cmd.Parameters.Append(p)

        ' Fourth position. Observacao_Leg is one of the columns AddNew can leave NULL.
        p = _Legislacao.Parameters.Observacao_Leg
        cmd.Parameters.Append(p)

        ' Fifth position, the Bit column.
        p = _Legislacao.Parameters.Obrigatorio_Leg
        cmd.Parameters.Append(p)

        ' Sixth position. UsrAlt_Leg is one of the fields ValidaDadosNotNull requires.
        p = _Legislacao.Parameters.UsrAlt_Leg
        cmd.Parameters.Append(p)

        ' Seventh position. A 12:00 AM value is rejected by validation before this command is
        ' built.
        p = _Legislacao.Parameters.DataAlt_Leg
        cmd.Parameters.Append(p)

        ' Eighth position, the second TinyInt column.
        p = _Legislacao.Parameters.AtInat_Leg
        cmd.Parameters.Append(p)

        ' Ninth position, the SmallInt column AddNew can leave NULL.
        p = _Legislacao.Parameters.NumTipoLeg_Leg
        cmd.Parameters.Append(p)

        ' Appended last, so it is the tenth column and the tenth "?" in the insert text.
        p = _Legislacao.Parameters.CodCadDoc_Leg
        cmd.Parameters.Append(p)

    End Sub

    ''' <summary>
    ''' A one-element array: Codigo_Leg alone forms the key. It is the same column that
    ''' LoadByPrimaryKey and GetDeleteCommand bind as their only parameter.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Codigo_Leg"}
    End Function

    ''' <summary>
    ''' Moves the cursor to zero-based row Index by rewinding and stepping forward, so each call
    ''' costs up to Index moves. Index 3 lands on the fourth row; zero or a negative value lands on
    ''' the first row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' An Index at or beyond RowCount steps RowCount - 1 times from the first row, which leaves
        ' the cursor on the last row. For example, with 5 rows it moves 4 times.
        If Index >= Me.RowCount Then
            ' Rewinding first means the loop always counts from the first row, whatever the
            ' current position.
            Me.Rewind()
            ' With RowCount 0 or 1 the upper bound is below zero, so the loop never runs and the
            ' cursor stays where Rewind left it.
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' Negative indexes are not rejected. They are handled the same as zero.
            Me.Rewind()
        Else
            Me.Rewind()
            ' For Index 3 the loop runs with i = 0, 1 and 2, which is three moves from the first
            ' row.
            For i As Integer = 0 To Index - 1
                Me.MoveNext()
            Next
        End If

    End Sub

    ''' <summary>
    ''' The proxy is handed to the query once, on first read. From then on the query and this
    ''' property share the same instance, so joins added through it reach the query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' Nothing until the first read. After that the same proxy is returned on every read.
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Runs before any row or database change in AddNew, Insert and Alter, so input that fails here
    ''' leaves both untouched.
    ''' </summary>
    Private Sub ValidaDados(ByVal objLegislacaoInfo As LegislacaoInfo)
        ' Only the not-null checks run. An exception from them leaves this method unchanged.
        Try
            ValidaDadosNotNull(objLegislacaoInfo)
        Catch ex As Exception
            ' Throw without an operand rethrows the same exception with its stack trace intact.
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Codigo_Leg As String)
    End Sub

    Private Sub ValidaDadosNotNull(ByVal objLegislacaoInfo As LegislacaoInfo)
        ' Every missing required field is collected before throwing, so a single exception names
        ' all of them, e.g. "Codigo_Leg,UsrAlt_Leg," with a trailing comma. For the text fields
        ' only Nothing counts as missing; an empty string passes.
        Dim strCampos As String = ""
        Try
            ' A Nothing info fails at this first property read, before any field name is
            ' collected. The Catch below rethrows that exception as well.
            If objLegislacaoInfo.Codigo_Leg Is Nothing Then
                strCampos += "Codigo_Leg,"
            End If
            ' TipoLeg_Leg, Obrigatorio_Leg and AtInat_Leg are value types and are not checked
            ' here. Neither are the three columns AddNew treats as nullable.
            If objLegislacaoInfo.Descricao_Leg Is Nothing Then
                strCampos += "Descricao_Leg,"
            End If
            If objLegislacaoInfo.UsrAlt_Leg Is Nothing Then
                strCampos += "UsrAlt_Leg,"
            End If
            ' The date counts as missing when it equals the time-only value 12:00 AM, which
            ' carries no date part. A DateTime left at its default compares equal to it.
            If objLegislacaoInfo.DataAlt_Leg = CDate("#12:00:00 AM#") Then
                strCampos += "DataAlt_Leg,"
            End If
            ' The check waits until all four fields have been tested, so the message can list
            ' every missing field at once.
            If strCampos <> "" Then
                ' The first constructor argument is passed empty. The comma-separated list of
                ' missing fields is the second.
                Throw New ExceptionValoresInvalidos("", strCampos)
            End If
        Catch ex As Exception
            ' The exception built above passes through unchanged.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the info onto the recordset. When rows are loaded and one has the same key, that row
    ''' is overwritten instead of a second one being added. With no rows loaded, a new row is always
    ''' added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objLegislacaoInfo As LegislacaoInfo)
        Try
            ' Validation throws before the cursor moves or a row is added, so failed input leaves
            ' the recordset as it was.
            ValidaDados(objLegislacaoInfo)
            ' The key lookup runs only when rows are loaded. With none loaded there is nothing to
            ' match against.
            If MyBase.RowCount <> 0 Then
                ' FindByPrimaryKey moves the cursor. When it finds the key, the matched row
                ' becomes current, and the assignments below overwrite it.
                MyBase.FindByPrimaryKey(objLegislacaoInfo)
                ' EOF after the key lookup means no loaded row has this key.
                If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    ' The new row becomes current, so the assignments below fill it.
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' From here on, every assignment writes to the current row, which is either the row
            ' that was found or the row that was added.
            Me.Codigo_Leg = objLegislacaoInfo.Codigo_Leg
            ' TipoLeg_Leg, Descricao_Leg, Obrigatorio_Leg, UsrAlt_Leg, DataAlt_Leg and AtInat_Leg
            ' are copied with no NULL check on the info side.
            Me.TipoLeg_Leg = objLegislacaoInfo.TipoLeg_Leg
            Me.Descricao_Leg = objLegislacaoInfo.Descricao_Leg
            ' Observacao_Leg, NumTipoLeg_Leg and CodCadDoc_Leg are the only columns whose NULL is
            ' carried over as NULL; the other columns are assigned the info's value directly.
            If objLegislacaoInfo.IsColumnNull(objLegislacaoInfo.ColumnNames().Observacao_Leg) Then
                ' The NULL is written through the base by the info's column name, which is the
                ' same string as this entity's column.
                MyBase.SetColumnNull(objLegislacaoInfo.ColumnNames().Observacao_Leg)
            Else
                Me.Observacao_Leg = objLegislacaoInfo.Observacao_Leg
            End If
            ' A Boolean copied as is. The info's value is used even when it was never set.
            Me.Obrigatorio_Leg = objLegislacaoInfo.Obrigatorio_Leg
            Me.UsrAlt_Leg = objLegislacaoInfo.UsrAlt_Leg
            ' This date has already passed validation, so it is not the time-only 12:00 AM value.
            Me.DataAlt_Leg = objLegislacaoInfo.DataAlt_Leg
            Me.AtInat_Leg = objLegislacaoInfo.AtInat_Leg
            If objLegislacaoInfo.IsColumnNull(objLegislacaoInfo.ColumnNames().NumTipoLeg_Leg) Then
                ' A NULL on the info is carried over as NULL, not as a zero.
                MyBase.SetColumnNull(objLegislacaoInfo.ColumnNames().NumTipoLeg_Leg)
            Else
                Me.NumTipoLeg_Leg = objLegislacaoInfo.NumTipoLeg_Leg
            End If
            If objLegislacaoInfo.IsColumnNull(objLegislacaoInfo.ColumnNames().CodCadDoc_Leg) Then
                ' Same NULL handling as NumTipoLeg_Leg.
                MyBase.SetColumnNull(objLegislacaoInfo.ColumnNames().CodCadDoc_Leg)
            Else
                Me.CodCadDoc_Leg = objLegislacaoInfo.CodCadDoc_Leg
            End If
        Catch ex As Exception
            ' All failures, including validation, rethrow the original exception with its stack
            ' trace.
            Throw
        End Try
    End Sub

    Public Overloads Sub Insert(ByVal objLegislacaoInfo As LegislacaoInfo)
        Try
            ' Validation runs before the base insert, so a missing required field stops the insert
            ' before any command is built.
            ValidaDados(objLegislacaoInfo)
            ' The base insert receives the info itself. The GetInsertCommand override above is the
            ' insert builder this class supplies to its base.
            MyBase.Insert(objLegislacaoInfo)
        Catch ex As Exception
            ' Validation and insert errors pass through unchanged.
            Throw
        End Try
    End Sub

    Public Overloads Sub Alter(ByVal objLegislacaoInfo As LegislacaoInfo)
        Try
            ' Validation runs before the base update, with the same required fields as insert.
            ValidaDados(objLegislacaoInfo)
            ' The base update receives the info. The GetUpdateCommand override above builds its
            ' command from the same ten parameters.
            MyBase.Alter(objLegislacaoInfo)
        Catch ex As Exception
            ' Errors pass through unchanged.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info carrying only the key, which is all the overload below reads for the lookup.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Codigo_Leg As String)
        Try
            ' The key is passed to ValidaDELETE before any delete runs, so checks placed there
            ' apply to both Delete overloads.
            ValidaDELETE(Codigo_Leg)
            ' Only Codigo_Leg is set. Every other field of the info keeps its default.
            Dim objInfo As New LegislacaoInfo
            objInfo.Codigo_Leg = Codigo_Leg
            ' This calls the info overload, which passes the key to ValidaDELETE a second time.
            Delete(objInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes in the database first and only then removes the matching row from the loaded
    ''' recordset. If the database delete throws, the local rows stay as they were.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objLegislacaoInfo As LegislacaoInfo)
        Try
            ' The key is read from the info, so an info with other fields set is treated the same
            ' as one that has only the key.
            ValidaDELETE(objLegislacaoInfo.Codigo_Leg)
            ' The base deletes in the database using the info.
            MyBase.Delete(objLegislacaoInfo)
            ' With no rows loaded there is no local copy to remove.
            If MyBase.RowCount <> 0 Then
                ' The key lookup moves the cursor. Saving here and restoring below returns the
                ' caller to the earlier position and filter.
                MyBase.ArmazenarPosicaoEFiltro()
                ' A new info holding only the key is used for the lookup, so the caller's other
                ' fields play no part in finding the local row.
                Dim objInfo As New LegislacaoInfo
                objInfo.Codigo_Leg = objLegislacaoInfo.Codigo_Leg
                MyBase.FindByPrimaryKey(objInfo)
                ' EOF after the lookup means no loaded row has this key, and the local recordset
                ' is left untouched.
                If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    ' Only the current record, the one the lookup found, is deleted and accepted;
                    ' other rows are not affected by these two calls.
                    CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                ' The position and filter are restored whether or not a row was found.
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info. The copy is skipped when EOF or BOF is true, that
    ''' is, when there is no current row, which then yields a fresh info with default values.
    ''' </summary>
    Public Function GetInfoData() As LegislacaoInfo
        ' The info is created before the check, so this method never returns Nothing.
        Dim objInfo As New LegislacaoInfo
        ' Both flags are tested because the cursor can sit before the first row or after the last
        ' one.
        If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then
            ' The key, type, description, flag, user, date and status are read through the typed
            ' getters with no NULL check.
            objInfo.Codigo_Leg = Me.Codigo_Leg
            objInfo.TipoLeg_Leg = Me.TipoLeg_Leg
            objInfo.Descricao_Leg = Me.Descricao_Leg
            ' A NULL column is not copied, so the info keeps its own default for that field.
            If Not MyBase.IsColumnNull("Observacao_Leg") Then
                ' A NULL observation is skipped, so GetInfoData and AddNew together carry that
                ' NULL both ways.
                objInfo.Observacao_Leg = Me.Observacao_Leg
            End If
            objInfo.Obrigatorio_Leg = Me.Obrigatorio_Leg
            objInfo.UsrAlt_Leg = Me.UsrAlt_Leg
            objInfo.DataAlt_Leg = Me.DataAlt_Leg
            objInfo.AtInat_Leg = Me.AtInat_Leg
            If Not MyBase.IsColumnNull("NumTipoLeg_Leg") Then
                ' A NULL short stays unset on the info, not copied as zero.
                objInfo.NumTipoLeg_Leg = Me.NumTipoLeg_Leg
            End If
            If Not MyBase.IsColumnNull("CodCadDoc_Leg") Then
                ' Same handling as NumTipoLeg_Leg, for the Integer column.
                objInfo.CodCadDoc_Leg = Me.CodCadDoc_Leg
            End If
        End If
        ' Changing the returned info does not touch the recordset. Writing it back goes through
        ' AddNew or Alter.
        Return objInfo
    End Function

    ''' <summary>
    ''' Each entity has its own where builder, created by the Where property on first read.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Created by the Aggregate property on first read.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Created by Joins on first read and handed to the query at that moment.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Filled only by ColumnNamesCOM.
    ''' </summary>
    Private _columnNamesCOM As _Legislacao.LegislacaoColumnNames

    ''' <summary>
    ''' One set of Field slots per entity, created with it and passed to GetField by every typed
    ''' property.
    ''' </summary>
    Private fields As New MyFields()

    ''' <summary>
    ''' Parameter definitions shared by the commands and the where, aggregate and join builders.
    ''' There is no stored instance; each read calls the factory again. Declared text lengths are 20
    ''' for the key, 100 for the description, 500 for the observation and 8 for the user. The other
    ''' types pass size 0.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters

        ''' <summary>
        ''' Shared, with no backing field, so two reads return two distinct objects.
        ''' </summary>
        Public Shared ReadOnly Property Codigo_Leg() As UAUADODB.Parameter
            Get
                ' The name without "@" must equal the column, because the insert builder derives
                ' its column list from parameter names.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Codigo_Leg", SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property TipoLeg_Leg() As UAUADODB.Parameter
            Get
                ' TinyInt with size 0, the same as the other fixed-size types in this class.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoLeg_Leg", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Descricao_Leg() As UAUADODB.Parameter
            Get
                ' VarChar with a declared size of 100.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Descricao_Leg", SqlDbType.VarChar, 100)
            End Get
        End Property

        Public Shared ReadOnly Property Observacao_Leg() As UAUADODB.Parameter
            Get
                ' The largest declared text size in this class, 500.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Observacao_Leg", SqlDbType.VarChar, 500)
            End Get
        End Property

        Public Shared ReadOnly Property Obrigatorio_Leg() As UAUADODB.Parameter
            Get
                ' Bit, which matches the Boolean typed property.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Obrigatorio_Leg", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_Leg() As UAUADODB.Parameter
            Get
                ' VarChar with a declared size of 8.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrAlt_Leg", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_Leg() As UAUADODB.Parameter
            Get
                ' DateTime with size 0.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataAlt_Leg", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property AtInat_Leg() As UAUADODB.Parameter
            Get
                ' A second TinyInt definition, which matches the Byte property AtInat_Leg.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@AtInat_Leg", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumTipoLeg_Leg() As UAUADODB.Parameter
            Get
                ' SmallInt, which matches the Short property NumTipoLeg_Leg.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumTipoLeg_Leg", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodCadDoc_Leg() As UAUADODB.Parameter
            Get
                ' Int, which matches the Integer property CodCadDoc_Leg.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodCadDoc_Leg", SqlDbType.Int, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' The same names as ColumnNames, exposed as instance properties on a ComClass because
    ''' ColumnNames is marked not visible to COM.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> _
    Public Class LegislacaoColumnNames

        ''' <summary>
        ''' Instance properties that return literals, so any instance gives the same names.
        ''' </summary>
        Public ReadOnly Property Codigo_Leg() As String
            Get
                Return "Codigo_Leg"
            End Get
        End Property

        ''' <summary>
        ''' Each getter returns the same text as the matching constant in ColumnNames.
        ''' </summary>
        Public ReadOnly Property TipoLeg_Leg() As String
            Get
                Return "TipoLeg_Leg"
            End Get
        End Property

        Public ReadOnly Property Descricao_Leg() As String
            Get
                Return "Descricao_Leg"
            End Get
        End Property

        Public ReadOnly Property Observacao_Leg() As String
            Get
                Return "Observacao_Leg"
            End Get
        End Property

        Public ReadOnly Property Obrigatorio_Leg() As String
            Get
                Return "Obrigatorio_Leg"
            End Get
        End Property

        Public ReadOnly Property UsrAlt_Leg() As String
            Get
                Return "UsrAlt_Leg"
            End Get
        End Property

        ''' <summary>
        ''' The same text as ColumnNames.DataAlt_Leg.
        ''' </summary>
        Public ReadOnly Property DataAlt_Leg() As String
            Get
                Return "DataAlt_Leg"
            End Get
        End Property

        Public ReadOnly Property AtInat_Leg() As String
            Get
                Return "AtInat_Leg"
            End Get
        End Property

        Public ReadOnly Property NumTipoLeg_Leg() As String
            Get
                Return "NumTipoLeg_Leg"
            End Get
        End Property

        Public ReadOnly Property CodCadDoc_Leg() As String
            Get
                ' The last of the ten names, in the same order as CreateParameters.
                Return "CodCadDoc_Leg"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Constants for .NET callers; keep them equal to the strings in LegislacaoColumnNames and to
    ''' the parameter names without "@".
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames
        ''' <summary>
        ''' These are constants, so their values are compiled into the code that uses them. Code
        ''' that reads them must be rebuilt when one changes.
        ''' </summary>
        Public Const Codigo_Leg As String = "Codigo_Leg"
        Public Const TipoLeg_Leg As String = "TipoLeg_Leg"
        Public Const Descricao_Leg As String = "Descricao_Leg"
        Public Const Observacao_Leg As String = "Observacao_Leg"
        Public Const Obrigatorio_Leg As String = "Obrigatorio_Leg"
        Public Const UsrAlt_Leg As String = "UsrAlt_Leg"
        Public Const DataAlt_Leg As String = "DataAlt_Leg"
        Public Const AtInat_Leg As String = "AtInat_Leg"
        Public Const NumTipoLeg_Leg As String = "NumTipoLeg_Leg"
        ''' <summary>
        ''' The ten constants follow the same order as CreateParameters.
        ''' </summary>
        Public Const CodCadDoc_Leg As String = "CodCadDoc_Leg"
    End Class

    ''' <summary>
    ''' Holds one Field slot per column. Each slot is passed to GetField together with the column
    ''' name in every typed getter and setter.
    ''' </summary>
    Private Class MyFields
        ''' <summary>
        ''' Each column has a property and a private Field slot, and every slot starts as Nothing.
        ''' </summary>
        Public Property Codigo_Leg() As UAUADODB.Field
        Get
            Return _Codigo_Leg
        End Get
        Set(ByVal Value As UAUADODB.Field)
            _Codigo_Leg = Value
        End Set
        End Property
        ''' <summary>
        ''' The backing slot handed to GetField by the Codigo_Leg typed property.
        ''' </summary>
        Private _Codigo_Leg As UAUADODB.Field
        Public Property TipoLeg_Leg() As UAUADODB.Field
        Get
            Return _TipoLeg_Leg
        End Get
        Set(ByVal Value As UAUADODB.Field)
            _TipoLeg_Leg = Value
        End Set
        End Property
        Private _TipoLeg_Leg As UAUADODB.Field
        Public Property Descricao_Leg() As UAUADODB.Field
        Get
            Return _Descricao_Leg
        End Get
        Set(ByVal Value As UAUADODB.Field)
            _Descricao_Leg = Value
        End Set
        End Property
        Private _Descricao_Leg As UAUADODB.Field
        Public Property Observacao_Leg() As UAUADODB.Field
        Get
            Return _Observacao_Leg
        End Get
        Set(ByVal Value As UAUADODB.Field)
            _Observacao_Leg = Value
        End Set
        End Property
        Private _Observacao_Leg As UAUADODB.Field
        Public Property Obrigatorio_Leg() As UAUADODB.Field
        Get
            Return _Obrigatorio_Leg
        End Get
        Set(ByVal Value As UAUADODB.Field)
            _Obrigatorio_Leg = Value
        End Set
        End Property
        Private _Obrigatorio_Leg As UAUADODB.Field
        Public Property UsrAlt_Leg() As UAUADODB.Field
        Get
            Return _UsrAlt_Leg
        End Get
        Set(ByVal Value As UAUADODB.Field)
            _UsrAlt_Leg = Value
        End Set
        End Property
        Private _UsrAlt_Leg As UAUADODB.Field
        Public Property DataAlt_Leg() As UAUADODB.Field
        Get
            Return _DataAlt_Leg
        End Get
        Set(ByVal Value As UAUADODB.Field)
            _DataAlt_Leg = Value
        End Set
        End Property
        Private _DataAlt_Leg As UAUADODB.Field
        Public Property AtInat_Leg() As UAUADODB.Field
        Get
            Return _AtInat_Leg
        End Get
        Set(ByVal Value As UAUADODB.Field)
            _AtInat_Leg = Value
        End Set
        End Property
        Private _AtInat_Leg As UAUADODB.Field
        Public Property NumTipoLeg_Leg() As UAUADODB.Field
        Get
            Return _NumTipoLeg_Leg
        End Get
        Set(ByVal Value As UAUADODB.Field)
            _NumTipoLeg_Leg = Value
        End Set
        End Property
        Private _NumTipoLeg_Leg As UAUADODB.Field
        Public Property CodCadDoc_Leg() As UAUADODB.Field
        Get
            Return _CodCadDoc_Leg
        End Get
        Set(ByVal Value As UAUADODB.Field)
            _CodCadDoc_Leg = Value
        End Set
        End Property
        ''' <summary>
        ''' The last of the ten slots, the one used by the CodCadDoc_Leg typed property.
        ''' </summary>
        Private _CodCadDoc_Leg As UAUADODB.Field
    End Class

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Keeps the entity so the tear-off can reach its Query and QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub
        
        ''' <summary>
        ''' One tear-off per clause, created on first read. It holds no cache of its own.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' Nothing until the first read of TearOff or of any cached column property.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' The tear-off only holds the clause and reaches the entity through it.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
        
            ''' <summary>
            ''' Each read builds a new equality condition on the column and adds it to the query, so
            ''' reading twice adds two conditions. Use this when one column needs more than one
            ''' condition.
            ''' </summary>
            Public ReadOnly Property Codigo_Leg() As Talledex.UAU.DAL.WhereParameter
                Get
                ' An equality condition built from the column name in ColumnNames and a fresh
                ' definition from the Parameters class.
                Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Codigo_Leg, Parameters.Codigo_Leg, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    ' Registered under the entity's QuerySource, which is the table name set in
                    ' the constructor.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                ' The object returned is the same one that was passed to the query.
                Return where
                End Get
            End Property

            Public ReadOnly Property TipoLeg_Leg() As Talledex.UAU.DAL.WhereParameter
                Get
                ' Same pattern, with the TinyInt definition for TipoLeg_Leg.
                Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.TipoLeg_Leg, Parameters.TipoLeg_Leg, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_Leg() As Talledex.UAU.DAL.WhereParameter
                Get
                ' Same pattern, with the VarChar(100) definition.
                Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Descricao_Leg, Parameters.Descricao_Leg, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
                End Get
            End Property

            Public ReadOnly Property Observacao_Leg() As Talledex.UAU.DAL.WhereParameter
                Get
                ' Same pattern, with the VarChar(500) definition.
                Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Observacao_Leg, Parameters.Observacao_Leg, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
                End Get
            End Property

            Public ReadOnly Property Obrigatorio_Leg() As Talledex.UAU.DAL.WhereParameter
                Get
                ' Same pattern, with the Bit definition.
                Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Obrigatorio_Leg, Parameters.Obrigatorio_Leg, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_Leg() As Talledex.UAU.DAL.WhereParameter
                Get
                ' Same pattern, with the VarChar(8) definition.
                Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.UsrAlt_Leg, Parameters.UsrAlt_Leg, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_Leg() As Talledex.UAU.DAL.WhereParameter
                Get
                ' Same pattern, with the DateTime definition.
                Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DataAlt_Leg, Parameters.DataAlt_Leg, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_Leg() As Talledex.UAU.DAL.WhereParameter
                Get
                ' Same pattern, with the TinyInt definition for AtInat_Leg.
                Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.AtInat_Leg, Parameters.AtInat_Leg, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
                End Get
            End Property

            Public ReadOnly Property NumTipoLeg_Leg() As Talledex.UAU.DAL.WhereParameter
                Get
                ' Same pattern, with the SmallInt definition.
                Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumTipoLeg_Leg, Parameters.NumTipoLeg_Leg, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
                End Get
            End Property

            Public ReadOnly Property CodCadDoc_Leg() As Talledex.UAU.DAL.WhereParameter
                Get
                ' Same pattern, with the Int definition.
                Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.CodCadDoc_Leg, Parameters.CodCadDoc_Leg, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
                End Get
            End Property


            ''' <summary>
            ''' The owning clause, through which each property reaches the entity.
            ''' </summary>
            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' The first read adds the condition to the query, and later reads return that same object,
        ''' so the condition is added only once per reset.
        ''' </summary>
        Public ReadOnly Property Codigo_Leg() As Talledex.UAU.DAL.WhereParameter 
            Get
                ' TearOff is called only on this first read, so exactly one condition per column
                ' is added to the query until WhereClauseReset.
                If _Codigo_Leg_W Is Nothing Then
                    _Codigo_Leg_W = TearOff.Codigo_Leg
                End If
                Return _Codigo_Leg_W
            End Get
        End Property

        Public ReadOnly Property TipoLeg_Leg() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _TipoLeg_Leg_W Is Nothing Then
                    ' The same caching as Codigo_Leg, for the type column.
                    _TipoLeg_Leg_W = TearOff.TipoLeg_Leg
                End If
                Return _TipoLeg_Leg_W
            End Get
        End Property

        Public ReadOnly Property Descricao_Leg() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _Descricao_Leg_W Is Nothing Then
                    _Descricao_Leg_W = TearOff.Descricao_Leg
                End If
                Return _Descricao_Leg_W
            End Get
        End Property

        Public ReadOnly Property Observacao_Leg() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _Observacao_Leg_W Is Nothing Then
                    ' Once cached, the observation condition is not added again.
                    _Observacao_Leg_W = TearOff.Observacao_Leg
                End If
                Return _Observacao_Leg_W
            End Get
        End Property

        Public ReadOnly Property Obrigatorio_Leg() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _Obrigatorio_Leg_W Is Nothing Then
                    _Obrigatorio_Leg_W = TearOff.Obrigatorio_Leg
                End If
                Return _Obrigatorio_Leg_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_Leg() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _UsrAlt_Leg_W Is Nothing Then
                    _UsrAlt_Leg_W = TearOff.UsrAlt_Leg
                End If
                Return _UsrAlt_Leg_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_Leg() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _DataAlt_Leg_W Is Nothing Then
                    ' For the date column, too, only the first read adds a condition.
                    _DataAlt_Leg_W = TearOff.DataAlt_Leg
                End If
                Return _DataAlt_Leg_W
            End Get
        End Property

        Public ReadOnly Property AtInat_Leg() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _AtInat_Leg_W Is Nothing Then
                    _AtInat_Leg_W = TearOff.AtInat_Leg
                End If
                Return _AtInat_Leg_W
            End Get
        End Property

        Public ReadOnly Property NumTipoLeg_Leg() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _NumTipoLeg_Leg_W Is Nothing Then
                    _NumTipoLeg_Leg_W = TearOff.NumTipoLeg_Leg
                End If
                Return _NumTipoLeg_Leg_W
            End Get
        End Property

        Public ReadOnly Property CodCadDoc_Leg() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _CodCadDoc_Leg_W Is Nothing Then
                    ' The last cached column follows the same first-read rule.
                    _CodCadDoc_Leg_W = TearOff.CodCadDoc_Leg
                End If
                Return _CodCadDoc_Leg_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached conditions together with the query's list. If only the cache were
        ''' cleared, the query would keep conditions no property returns. If only the query were
        ''' flushed, a cached condition would be returned without being re-added.
        ''' </summary>
        Public Sub WhereClauseReset()

        ' Clears the ten cached conditions, so the next read of each property goes back through
        ' the tear-off.
        _Codigo_Leg_W = Nothing
        _TipoLeg_Leg_W = Nothing
        _Descricao_Leg_W = Nothing
        _Observacao_Leg_W = Nothing
        _Obrigatorio_Leg_W = Nothing
        _UsrAlt_Leg_W = Nothing
        _DataAlt_Leg_W = Nothing
        _AtInat_Leg_W = Nothing
        _NumTipoLeg_Leg_W = Nothing
        _CodCadDoc_Leg_W = Nothing
            ' Flushes the query's list after the caches are cleared, and both happen in the same
            ' call.
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        ''' <summary>
        ''' Cached conditions, one per column, filled on the first read of the matching property.
        ''' </summary>
        Private _Codigo_Leg_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _TipoLeg_Leg_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Descricao_Leg_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Observacao_Leg_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Obrigatorio_Leg_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _UsrAlt_Leg_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _DataAlt_Leg_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _AtInat_Leg_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _NumTipoLeg_Leg_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _CodCadDoc_Leg_W As Talledex.UAU.DAL.WhereParameter = Nothing
        ''' <summary>
        ''' The entity whose Query receives every condition from this clause and its tear-off.
        ''' </summary>
        Private _entity As Talledex.UAU.DAL.BusinessEntity
        ''' <summary>
        ''' Created on the first read of TearOff.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
    End Class

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            ' Keeps the entity so the tear-off can reach its Query.
            Me._entity = entity
        End Sub
        
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    ' One tear-off per clause.
                    _tearOff = New TearOffAggregateParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
            ''' <summary>
            ''' Each read adds a new aggregate entry for the column, so reading twice adds it twice.
            ''' </summary>
            Public ReadOnly Property Codigo_Leg() As Talledex.UAU.DAL.AggregateParameter
                Get
                ' Built from the column name and a fresh parameter definition. Unlike the where
                ' tear-off, no operand is given.
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Codigo_Leg, Parameters.Codigo_Leg)
                    ' Added without QuerySource, unlike AddWhereParemeter.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                ' The object returned is the one passed to the query.
                Return where
                End Get
            End Property

            Public ReadOnly Property TipoLeg_Leg() As Talledex.UAU.DAL.AggregateParameter
                Get
                ' Same pattern for TipoLeg_Leg.
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.TipoLeg_Leg, Parameters.TipoLeg_Leg)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_Leg() As Talledex.UAU.DAL.AggregateParameter
                Get
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Descricao_Leg, Parameters.Descricao_Leg)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
                End Get
            End Property

            Public ReadOnly Property Observacao_Leg() As Talledex.UAU.DAL.AggregateParameter
                Get
                ' Same pattern for the observation column.
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Observacao_Leg, Parameters.Observacao_Leg)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
                End Get
            End Property

            Public ReadOnly Property Obrigatorio_Leg() As Talledex.UAU.DAL.AggregateParameter
                Get
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Obrigatorio_Leg, Parameters.Obrigatorio_Leg)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_Leg() As Talledex.UAU.DAL.AggregateParameter
                Get
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.UsrAlt_Leg, Parameters.UsrAlt_Leg)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_Leg() As Talledex.UAU.DAL.AggregateParameter
                Get
                ' Same pattern for the date column.
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DataAlt_Leg, Parameters.DataAlt_Leg)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_Leg() As Talledex.UAU.DAL.AggregateParameter
                Get
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.AtInat_Leg, Parameters.AtInat_Leg)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
                End Get
            End Property

            Public ReadOnly Property NumTipoLeg_Leg() As Talledex.UAU.DAL.AggregateParameter
                Get
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumTipoLeg_Leg, Parameters.NumTipoLeg_Leg)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
                End Get
            End Property

            Public ReadOnly Property CodCadDoc_Leg() As Talledex.UAU.DAL.AggregateParameter
                Get
                ' Same pattern for the last column.
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.CodCadDoc_Leg, Parameters.CodCadDoc_Leg)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
                End Get
            End Property


            ''' <summary>
            ''' The owning clause, through which each property reaches the entity.
            ''' </summary>
            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' The first read adds the entry to the query, and later reads return the same object until
        ''' AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Codigo_Leg() As Talledex.UAU.DAL.AggregateParameter 
            Get
                ' The first read goes through TearOff and adds the entry, and later reads return
                ' the cached entry.
                If _Codigo_Leg_W Is Nothing Then
                    _Codigo_Leg_W = TearOff.Codigo_Leg
                End If
                Return _Codigo_Leg_W
            End Get
        End Property

        Public ReadOnly Property TipoLeg_Leg() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _TipoLeg_Leg_W Is Nothing Then
                    _TipoLeg_Leg_W = TearOff.TipoLeg_Leg
                End If
                Return _TipoLeg_Leg_W
            End Get
        End Property

        Public ReadOnly Property Descricao_Leg() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _Descricao_Leg_W Is Nothing Then
                    ' Same one-time addition for the description.
                    _Descricao_Leg_W = TearOff.Descricao_Leg
                End If
                Return _Descricao_Leg_W
            End Get
        End Property

        Public ReadOnly Property Observacao_Leg() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _Observacao_Leg_W Is Nothing Then
                    _Observacao_Leg_W = TearOff.Observacao_Leg
                End If
                Return _Observacao_Leg_W
            End Get
        End Property

        Public ReadOnly Property Obrigatorio_Leg() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _Obrigatorio_Leg_W Is Nothing Then
                    _Obrigatorio_Leg_W = TearOff.Obrigatorio_Leg
                End If
                Return _Obrigatorio_Leg_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_Leg() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _UsrAlt_Leg_W Is Nothing Then
                    _UsrAlt_Leg_W = TearOff.UsrAlt_Leg
                End If
                Return _UsrAlt_Leg_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_Leg() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _DataAlt_Leg_W Is Nothing Then
                    _DataAlt_Leg_W = TearOff.DataAlt_Leg
                End If
                Return _DataAlt_Leg_W
            End Get
        End Property

        Public ReadOnly Property AtInat_Leg() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _AtInat_Leg_W Is Nothing Then
                    _AtInat_Leg_W = TearOff.AtInat_Leg
                End If
                Return _AtInat_Leg_W
            End Get
        End Property

        Public ReadOnly Property NumTipoLeg_Leg() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _NumTipoLeg_Leg_W Is Nothing Then
                    _NumTipoLeg_Leg_W = TearOff.NumTipoLeg_Leg
                End If
                Return _NumTipoLeg_Leg_W
            End Get
        End Property

        Public ReadOnly Property CodCadDoc_Leg() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _CodCadDoc_Leg_W Is Nothing Then
                    ' Same one-time addition for the last column.
                    _CodCadDoc_Leg_W = TearOff.CodCadDoc_Leg
                End If
                Return _CodCadDoc_Leg_W
            End Get
        End Property

        ''' <summary>
        ''' Cache and query list are cleared together, for the same reason as in WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

        ' Clearing the caches makes the next read of each property add a new entry.
        _Codigo_Leg_W = Nothing
        _TipoLeg_Leg_W = Nothing
        _Descricao_Leg_W = Nothing
        _Observacao_Leg_W = Nothing
        _Obrigatorio_Leg_W = Nothing
        _UsrAlt_Leg_W = Nothing
        _DataAlt_Leg_W = Nothing
        _AtInat_Leg_W = Nothing
        _NumTipoLeg_Leg_W = Nothing
        _CodCadDoc_Leg_W = Nothing
            ' Flushes the query's aggregate list in the same call as the cache reset.
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        ''' <summary>
        ''' Cached entries, one per column.
        ''' </summary>
        Private _Codigo_Leg_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _TipoLeg_Leg_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Descricao_Leg_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Observacao_Leg_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Obrigatorio_Leg_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _UsrAlt_Leg_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _DataAlt_Leg_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _AtInat_Leg_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _NumTipoLeg_Leg_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _CodCadDoc_Leg_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        ''' <summary>
        ''' The entity whose Query receives the entries.
        ''' </summary>
        Private _entity As Talledex.UAU.DAL.BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
            ' Every condition and result column is stored in this JoinParameter, and only the ten
            ' property caches belong to the wrapper.
            _joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off works on the same JoinParameter, so conditions it adds are the
                    ' ones this clause sees.
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' Delegates to the JoinParameter, so the column survives a new JoinClause for the same
            ' alias.
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        
        Public Sub ClearResultColumn() 
            ' Also delegated, so it clears the columns for every wrapper of this JoinParameter.
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
        
        ''' <summary>
        ''' Protected, so only derived classes call it. It clears the registered conditions and the
        ''' ten caches together, so no property returns a condition that is no longer registered.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Codigo_Leg_J = Nothing
            Me._TipoLeg_Leg_J = Nothing
            Me._Descricao_Leg_J = Nothing
            Me._Observacao_Leg_J = Nothing
            Me._Obrigatorio_Leg_J = Nothing
            Me._UsrAlt_Leg_J = Nothing
            Me._DataAlt_Leg_J = Nothing
            Me._AtInat_Leg_J = Nothing
            Me._NumTipoLeg_Leg_J = Nothing
            Me._CodCadDoc_Leg_J = Nothing
        End Sub
        
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition

            Dim _jc As Talledex.UAU.DAL.JoinCondition
            Dim ColumnName As String
            
            ' Without a source clause the key is the bare column name, for example "Codigo_Leg"
            ' for the parameter "@Codigo_Leg".
            If FromJoinClause Is Nothing Then
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause whose alias is "L", the same parameter gives
                ' "[L].[Codigo_Leg]", so one column joined from different aliases gets separate
                ' entries.
                ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If
    
            ' Looking up by name first keeps a second call for the same column from registering a
            ' duplicate condition.
            If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                ' An existing entry is returned as is, and the Operand passed on this call is not
                ' applied to it.
                _jc = DirectCast(Me._joinparameter.JoinConditions(ColumnName), Talledex.UAU.DAL.JoinCondition)
            Else
                ' The new condition takes the chosen Operand, and its last constructor argument is
                ' Nothing.
                _jc = New Talledex.UAU.DAL.JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(_jc)
            End If

            ' The result is either the condition just registered or the one already stored under
            ' that name.
            Return _jc

        End Function
        
        ''' <summary>
        ''' Cached per JoinClause. Because the tear-off also reuses by key, a new JoinClause for the
        ''' same alias still returns the condition already registered.
        ''' </summary>
        Public ReadOnly Property Codigo_Leg() As Talledex.UAU.DAL.JoinCondition
            Get
                ' Cached per JoinClause. The first read goes through TearOff, which reuses any
                ' condition already stored under the bare name.
                If _Codigo_Leg_J Is Nothing Then
                    _Codigo_Leg_J = TearOff.Codigo_Leg
                End If
                Return _Codigo_Leg_J
            End Get
        End Property

        Public ReadOnly Property TipoLeg_Leg() As Talledex.UAU.DAL.JoinCondition
            Get
                ' Same caching for the type column.
                If _TipoLeg_Leg_J Is Nothing Then
                    _TipoLeg_Leg_J = TearOff.TipoLeg_Leg
                End If
                Return _TipoLeg_Leg_J
            End Get
        End Property

        Public ReadOnly Property Descricao_Leg() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Descricao_Leg_J Is Nothing Then
                    _Descricao_Leg_J = TearOff.Descricao_Leg
                End If
                Return _Descricao_Leg_J
            End Get
        End Property

        Public ReadOnly Property Observacao_Leg() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Observacao_Leg_J Is Nothing Then
                    _Observacao_Leg_J = TearOff.Observacao_Leg
                End If
                Return _Observacao_Leg_J
            End Get
        End Property

        Public ReadOnly Property Obrigatorio_Leg() As Talledex.UAU.DAL.JoinCondition
            Get
                ' Same caching for the bit column.
                If _Obrigatorio_Leg_J Is Nothing Then
                    _Obrigatorio_Leg_J = TearOff.Obrigatorio_Leg
                End If
                Return _Obrigatorio_Leg_J
            End Get
        End Property

        Public ReadOnly Property UsrAlt_Leg() As Talledex.UAU.DAL.JoinCondition
            Get
                If _UsrAlt_Leg_J Is Nothing Then
                    _UsrAlt_Leg_J = TearOff.UsrAlt_Leg
                End If
                Return _UsrAlt_Leg_J
            End Get
        End Property

        Public ReadOnly Property DataAlt_Leg() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DataAlt_Leg_J Is Nothing Then
                    _DataAlt_Leg_J = TearOff.DataAlt_Leg
                End If
                Return _DataAlt_Leg_J
            End Get
        End Property

        Public ReadOnly Property AtInat_Leg() As Talledex.UAU.DAL.JoinCondition
            Get
                If _AtInat_Leg_J Is Nothing Then
                    _AtInat_Leg_J = TearOff.AtInat_Leg
                End If
                Return _AtInat_Leg_J
            End Get
        End Property

        Public ReadOnly Property NumTipoLeg_Leg() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumTipoLeg_Leg_J Is Nothing Then
                    _NumTipoLeg_Leg_J = TearOff.NumTipoLeg_Leg
                End If
                Return _NumTipoLeg_Leg_J
            End Get
        End Property

        Public ReadOnly Property CodCadDoc_Leg() As Talledex.UAU.DAL.JoinCondition
            Get
                ' Same caching for the last column.
                If _CodCadDoc_Leg_J Is Nothing Then
                    _CodCadDoc_Leg_J = TearOff.CodCadDoc_Leg
                End If
                Return _CodCadDoc_Leg_J
            End Get
        End Property


        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' Unlike the where and aggregate tear-offs, this one holds the JoinParameter directly,
            ''' not its clause.
            ''' </summary>
            Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
                Me._clause = clause
            End Sub
        
            ''' <summary>
            ''' Reuses the condition already registered under the bare column name. Otherwise it
            ''' creates one tied to the Legislacao table and registers it, so repeated reads never
            ''' add a duplicate.
            ''' </summary>
            Public ReadOnly Property Codigo_Leg() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    ' The lookup uses the bare column name, the same key AddJoinCondition uses
                    ' when FromJoinClause is Nothing, so each of the two can return a condition
                    ' the other registered.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Codigo_Leg) Then
                        where = DirectCast(Me._clause.JoinConditions(ColumnNames.Codigo_Leg), Talledex.UAU.DAL.JoinCondition)
                    Else
                        ' Unlike AddJoinCondition, which passes Nothing, the last argument here is
                        ' the table name "Legislacao". The operand is always Equal.
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Codigo_Leg, Parameters.Codigo_Leg, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Legislacao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoLeg_Leg() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    ' Same lookup and registration pattern, keyed by "TipoLeg_Leg".
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoLeg_Leg) Then
                        where = DirectCast(Me._clause.JoinConditions(ColumnNames.TipoLeg_Leg), Talledex.UAU.DAL.JoinCondition)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.TipoLeg_Leg, Parameters.TipoLeg_Leg, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Legislacao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_Leg() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Descricao_Leg) Then
                        where = DirectCast(Me._clause.JoinConditions(ColumnNames.Descricao_Leg), Talledex.UAU.DAL.JoinCondition)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Descricao_Leg, Parameters.Descricao_Leg, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Legislacao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Observacao_Leg() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    ' Same pattern, keyed by "Observacao_Leg".
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Observacao_Leg) Then
                        where = DirectCast(Me._clause.JoinConditions(ColumnNames.Observacao_Leg), Talledex.UAU.DAL.JoinCondition)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Observacao_Leg, Parameters.Observacao_Leg, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Legislacao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obrigatorio_Leg() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obrigatorio_Leg) Then
                        where = DirectCast(Me._clause.JoinConditions(ColumnNames.Obrigatorio_Leg), Talledex.UAU.DAL.JoinCondition)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Obrigatorio_Leg, Parameters.Obrigatorio_Leg, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Legislacao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_Leg() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_Leg) Then
                        where = DirectCast(Me._clause.JoinConditions(ColumnNames.UsrAlt_Leg), Talledex.UAU.DAL.JoinCondition)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.UsrAlt_Leg, Parameters.UsrAlt_Leg, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Legislacao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_Leg() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    ' Same pattern, keyed by "DataAlt_Leg".
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_Leg) Then
                        where = DirectCast(Me._clause.JoinConditions(ColumnNames.DataAlt_Leg), Talledex.UAU.DAL.JoinCondition)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.DataAlt_Leg, Parameters.DataAlt_Leg, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Legislacao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_Leg() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.AtInat_Leg) Then
                        where = DirectCast(Me._clause.JoinConditions(ColumnNames.AtInat_Leg), Talledex.UAU.DAL.JoinCondition)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.AtInat_Leg, Parameters.AtInat_Leg, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Legislacao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumTipoLeg_Leg() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumTipoLeg_Leg) Then
                        where = DirectCast(Me._clause.JoinConditions(ColumnNames.NumTipoLeg_Leg), Talledex.UAU.DAL.JoinCondition)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumTipoLeg_Leg, Parameters.NumTipoLeg_Leg, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Legislacao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodCadDoc_Leg() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    ' Same pattern, keyed by "CodCadDoc_Leg".
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodCadDoc_Leg) Then
                        where = DirectCast(Me._clause.JoinConditions(ColumnNames.CodCadDoc_Leg), Talledex.UAU.DAL.JoinCondition)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.CodCadDoc_Leg, Parameters.CodCadDoc_Leg, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Legislacao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The JoinParameter that owns every condition this tear-off returns.
            ''' </summary>
            Private _clause As Talledex.UAU.DAL.JoinParameter
        End Class

        ''' <summary>
        ''' Per-wrapper caches. A new JoinClause starts with all ten set to Nothing.
        ''' </summary>
        Private _Codigo_Leg_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _TipoLeg_Leg_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Descricao_Leg_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Observacao_Leg_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Obrigatorio_Leg_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _UsrAlt_Leg_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DataAlt_Leg_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _AtInat_Leg_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumTipoLeg_Leg_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CodCadDoc_Leg_J As Talledex.UAU.DAL.JoinCondition = Nothing
        ''' <summary>
        ''' The JoinParameter from the proxy, shared by every wrapper made for the same alias.
        ''' </summary>
        Private _joinparameter As Talledex.UAU.DAL.JoinParameter
        Private _tearOff As TearOffJoinParameter

    End Class
    
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
        
        ''' <summary>
        ''' Returns Nothing for an unknown alias. A new JoinClause wraps the stored parameter on
        ''' every read, so between reads only state held in the JoinParameter survives, not the
        ''' per-JoinClause caches.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Contains is checked first, so an unknown alias returns Nothing rather than
                ' reaching MyBase.Item.
                If MyBase.Contains(JoinedAlias) Then
                    ' Each read wraps the stored parameter in a new JoinClause, so the condition
                    ' caches from an earlier read are not carried over.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
        
    End Class    

End Class
