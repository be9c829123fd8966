' Maps the rows of one table onto an entity backed by an ADODB recordset. Typed properties read
' and write the current row through GetField, and the s_ properties wrap them with text
' conversion, treating NULL as String.Empty. The info-object methods check an
' AcordoCorporativoInfo with ValidaDados. AddNew then copies it into the loaded set, while Insert,
' Alter and Delete pass it to the base class, which receives its commands through the
' GetInsertCommand, GetUpdateCommand and GetDeleteCommand overrides. Those commands take their
' columns and positional placeholders from CreateParameters, so insert and update share one column
' order. Where, Aggregate and Joins are created once per entity and add conditions to the shared
' Query until reset, while Item, FindByPrimaryKey and Delete move the cursor that GetInfoData and
' the typed properties read from.
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports UAUADODB
Imports UAUADODBUtil = Talledex.UAU.DAL.UAUADODBUtil

''' <summary>
''' Base entity for the AcordoCorporativo table. It provides typed, string and info-object access to
''' the columns, plus builders for filter, aggregate and join queries.
''' </summary>
Public MustInherit Class _AcordoCorporativo
    Inherits SqlClientEntity

    ''' <summary>
    ''' Runs before any load, command builder or clause can be used, so every statement built later
    ''' finds QuerySource already set. Where, Aggregate and the tear-offs also read QuerySource
    ''' through the entity, so a derived class that assigned a different value after MyBase.New
    ''' would change the table in all of them at once.
    ''' </summary>
    Public Sub New()
        ' QuerySource is the table name placed in every statement this class builds.
        Me.QuerySource = "AcordoCorporativo"
    End Sub

    ''' <summary>
    ''' Only forwards to the base class, so it adds a blank row without any of the checks in the
    ''' info overload below. Code that calls this and then sets properties one by one skips
    ''' ValidaDados entirely. The info overload calls MyBase.AddNew directly, so changing this
    ''' override does not change how AddNew(info) creates its row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' The Boolean comes straight from LoadFromSql. Unlike LoadByPrimaryKey, the table name is used
    ''' here without square brackets and no parameter declarations are placed before the SELECT,
    ''' because the statement has no placeholders to bind and params is passed as Nothing.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim params As ListDictionary = Nothing
        ' Loads every row of the table, with no parameters.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, params, CommandTypeEnum.adCmdText)
    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Num_ac As Integer) As Boolean
        Dim params As New ListDictionary
        Dim sWhere As String = ""
        ' The dictionary key is the Parameter object itself and the value is the key to look up.
        ' CriaDeclaracaoParametros reads this dictionary on the next line to write the
        ' declarations that open sSQL, so the entry must be added before that call.
        params.Add(Parameters.Num_ac, Num_ac)
        Dim sSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(params)
        ' sWhere is still empty at this point, so sSQL ends in "WHERE ". The primary-key condition
        ' from GetWherePrimaryKey is appended only in the LoadFromSql call. The statement starts
        ' with the declarations CriaDeclaracaoParametros builds from params.
        sSQL = sSQL & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sWhere
        sWhere = GetWherePrimaryKey()
        ' The same params dictionary that produced the declarations is passed again here, so the
        ' declaration text and the bound value come from one entry and cannot drift apart.
        Return MyBase.LoadFromSql(sSQL & sWhere, params, CommandTypeEnum.adCmdText)
    End Function

#Region "Where Clause"
    ''' <summary>
    ''' One MyFields instance per entity. Every typed property passes its entry in this object to
    ''' GetField, so the object lives as long as the entity and is shared by all rows the cursor
    ''' visits.
    ''' </summary>
    Private fields As New MyFields
    Private _whereClause As WhereClause = Nothing

    ''' <summary>
    ''' Created once per entity and kept. Conditions added through it stay in Query until
    ''' WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property
#End Region

#Region "Aggregate Clause"
    Private _aggregateClause As AggregateClause = Nothing

    ''' <summary>
    ''' Created once per entity and kept. Aggregates added through it stay in Query until
    ''' AggregateClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property
#End Region

#Region "Query Logic"
    ''' <summary>
    ''' Builds the INSERT from the parameter list that CreateParameters appends, so column order,
    ''' placeholders and bound values line up by position. Example with only two non-key columns,
    ''' CodForn_ac and DataInicio_ac: sb becomes "[CodForn_ac],[DataInicio_ac]," and sbParam becomes
    ''' "?,?,". After trimming, the text reads "INSERT INTO [AcordoCorporativo]
    ''' ([CodForn_ac],[DataInicio_ac]) VALUES (?,?) SELECT ? = SCOPE_IDENTITY()".
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmdResult As UAUADODB.Command = New UAUADODB.Command()
        Dim sb As New StringBuilder
        Dim sbParam As New StringBuilder

        ' With a text command, ADO sends the statement as written. The "?" marks are ADO
        ' positional placeholders, filled from cmdResult.Parameters in collection order, not SQL
        ' Server named parameters.
        cmdResult.CommandType = CommandTypeEnum.adCmdText

        ' The CType converts to the type the variable already has, so CreateParameters receives
        ' cmdResult itself and appends all 21 parameters directly into the collection that the
        ' loop below walks.
        CreateParameters(CType(cmdResult, UAUADODB.Command))

        ' The loop sees the parameters in append order. The Num_ac skip is the only difference
        ' between the generated column list and the full parameter collection, so every other
        ' parameter becomes one column and one "?".
        For Each parameter As UAUADODB.Parameter In cmdResult.Parameters
            ' Num_ac is the identity column, so it is left out of the column list and VALUES. It
            ' is matched by name, not by object, because every read of Parameters.Num_ac calls
            ' CriaADODBAParameter again.
            If parameter.Name = Parameters.Num_ac.Name Then
                Continue For
            End If

            sb.Append("[")
            ' Column names are the parameter names without the "@" prefix, so "@CodForn_ac"
            ' becomes "[CodForn_ac],". Every parameter name must therefore be the column name with
            ' "@" in front.
            sb.Append(parameter.Name.Replace("@", ""))
            sb.Append("],")

            ' Both lists end with a comma that is cut off when the command text is built. This
            ' needs at least one non-key parameter: with an empty list, Length - 1 is -1 and
            ' ToString throws ArgumentOutOfRangeException.
            sbParam.Append("?,")
        Next

        Dim param As New UAUADODB.Parameter

        ' Marking Num_ac as output lets the value assigned by "SELECT ? = SCOPE_IDENTITY()" flow
        ' back after the insert. SCOPE_IDENTITY returns the identity produced in the same scope,
        ' so identities created by triggers on other tables do not come back here.
        cmdResult.Parameters(Parameters.Num_ac.Name).Direction = ParameterDirectionEnum.adParamOutput

        ' Placeholders are bound by position. VALUES gets one "?" per non-key parameter in
        ' CreateParameters order, and the last "?", in the SELECT, binds to Num_ac. That is why
        ' Num_ac must stay the last parameter appended. With the 21 parameters here, that makes 20
        ' "?" in VALUES and a 21st that receives SCOPE_IDENTITY().
        cmdResult.CommandText = _
            String.Format(("INSERT INTO [{0}] ({1}) VALUES ({2}) " & " SELECT {3} = SCOPE_IDENTITY()  "), _
            New Object(3) {Me.QuerySource, sb.ToString(0, (sb.Length - 1)), sbParam.ToString(0, (sbParam.Length - 1)), "?"})

        Return cmdResult
    End Function

    ''' <summary>
    ''' Uses the same CreateParameters call as the insert, so the collection handed to GetSQLUpdate
    ''' holds all 21 parameters in the same order, Num_ac included as the last one. Any change to
    ''' CreateParameters order therefore affects the insert and the update text at the same time.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmdResult As UAUADODB.Command = New UAUADODB.Command()
        cmdResult.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(CType(cmdResult, UAUADODB.Command))

        ' Nothing here changes a parameter's direction, so Num_ac keeps the direction
        ' CriaADODBAParameter gave it. Only GetInsertCommand turns it into an output parameter.
        cmdResult.CommandText = GetSQLUpdate(cmdResult.Parameters)

        Return cmdResult
    End Function

    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim sb As New StringBuilder
        Dim cmdResult As UAUADODB.Command = New UAUADODB.Command()
        cmdResult.CommandType = CommandTypeEnum.adCmdText

        ' Delete binds only Num_ac. The statement is the parameter declarations followed by DELETE
        ' with the primary-key condition.
        cmdResult.Parameters.Append(Parameters.Num_ac)

        ' CriaDeclaracaoParametros reads cmdResult, so it is called after the Append above. The
        ' declarations it returns become the start of the command text, and the DELETE is appended
        ' to them on the next line.
        cmdResult.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmdResult)

        ' The table name is bracketed and the condition comes from GetWherePrimaryKey, as in
        ' LoadByPrimaryKey, so load and delete select rows with the same key condition.
        cmdResult.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()

        Return cmdResult
    End Function

    ''' <summary>
    ''' Appends one parameter per column in a fixed order. ADODB binds "?" placeholders by position,
    ''' so this order is the column order of the generated INSERT and of GetSQLUpdate. A new column
    ''' has to be added here as well as in Parameters, ColumnNames and MyFields.
    ''' </summary>
    Private Sub CreateParameters(cmd As UAUADODB.Command)

        ' CodForn_ac is appended first, so it becomes the first column in the INSERT column list
        ' and takes the first "?" in VALUES.
        cmd.Parameters.Append(Parameters.CodForn_ac)

        cmd.Parameters.Append(Parameters.DataInicio_ac)

        cmd.Parameters.Append(Parameters.DataTermino_ac)

        cmd.Parameters.Append(Parameters.UFEntrega_ac)

        cmd.Parameters.Append(Parameters.ValorMinPedCIF_ac)

        cmd.Parameters.Append(Parameters.DiasPagamento_ac)

        cmd.Parameters.Append(Parameters.RegraDiasPgto_ac)

        cmd.Parameters.Append(Parameters.Contato_ac)

        cmd.Parameters.Append(Parameters.Email_ac)

        cmd.Parameters.Append(Parameters.AtInat_ac)

        cmd.Parameters.Append(Parameters.UsrCad_ac)

        cmd.Parameters.Append(Parameters.DataCad_ac)

        cmd.Parameters.Append(Parameters.Confirmado_ac)

        cmd.Parameters.Append(Parameters.CodServFrete_ac)

        cmd.Parameters.Append(Parameters.Anexos_ac)

        cmd.Parameters.Append(Parameters.ControlaEst_ac)

        cmd.Parameters.Append(Parameters.AcompEntrega_ac)

        cmd.Parameters.Append(Parameters.ValorMinPedFOB_ac)

        cmd.Parameters.Append(Parameters.Objeto_ac)

        ' TipoAcordo_ac is the last non-key column, so in the generated INSERT it takes the 20th
        ' "?", just before the "?" that receives SCOPE_IDENTITY().
        cmd.Parameters.Append(Parameters.TipoAcordo_ac)

        ' Num_ac must stay last. The insert statement binds its final "?" to it, and the update
        ' text is built from this same parameter list.
        cmd.Parameters.Append(Parameters.Num_ac)

    End Sub

    ''' <summary>
    ''' Num_ac is both the only key field and the identity field. The insert leaves it out and reads
    ''' it back, while loads and deletes filter on it.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' A new array is returned on every call, so a caller that changes the returned array does
        ' not affect later calls. The string equals ColumnNames.Num_ac but is written out as a
        ' literal, so renaming the column means changing it here too.
        Return New String() {"Num_ac"}
    End Function

    Protected Overrides Function GetIdentityField() As String
        ' Naming Num_ac as the identity field ties this entity to a database-generated key.
        ' GetInsertCommand leaves this column out of the INSERT and reads it back through
        ' SCOPE_IDENTITY(), so the two must name the same column.
        Return "Num_ac"
    End Function

    ''' <summary>
    ''' Positions the cursor by rewinding and stepping forward, so the cost grows with Index and
    ''' every call starts again from the first row. Every typed property and GetInfoData read from
    ''' the row this leaves current.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' Index is zero-based and clamped. Index <= 0 goes to the first row. Index >= RowCount
        ' makes RowCount - 1 moves, to the last row. Example: with 3 rows,
        ' Item(1) moves once to the second row, and Item(7) moves twice to the third row.
        If Index >= Me.RowCount Then
            Me.Rewind()
            ' With RowCount 0, any Index of 0 or more takes this branch, and the loop runs from 0
            ' to -2, which is zero times, so only the Rewind happens. With RowCount 1, the loop
            ' also runs zero times and the single row stays current.
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            Me.Rewind()
        Else
            Me.Rewind()
            ' The loop runs from 0 to Index - 1, which is Index moves. This branch only receives
            ' values from 1 to RowCount - 1, so it never steps past the last row.
            For i = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub
#End Region

#Region "Class Property Declarations"
    ''' <summary>
    ''' Each typed getter passes the MyFields entry and the column name to GetField, then converts
    ''' the result with the type-specific Get method. The value always comes from the current row,
    ''' so position the cursor with Item, FindByPrimaryKey or a load before reading.
    ''' </summary>
    Public Overridable Property Num_ac() As Integer
        Get
            Return Me.GetInteger(Me.GetField(fields.Num_ac, ColumnNames.Num_ac))
        End Get
        Set(ByVal Value As Integer)
            ' Writes through SetInteger into the same field the getter reads. Num_ac is the
            ' identity column, so on a row already in the database a new value here changes the
            ' key that later loads, updates and deletes work with.
            Me.SetInteger(Me.GetField(fields.Num_ac, ColumnNames.Num_ac), value)
        End Set
    End Property

    Public Overridable Property CodForn_ac() As Integer
        Get
            Return Me.GetInteger(Me.GetField(fields.CodForn_ac, ColumnNames.CodForn_ac))
        End Get
        Set(ByVal Value As Integer)
            Me.SetInteger(Me.GetField(fields.CodForn_ac, ColumnNames.CodForn_ac), value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime columns pair with SqlDbType.DateTime parameters. DataInicio_ac is one of the three
    ''' dates that ValidaDadosNotNull checks on the info object before AddNew, Insert or Alter run.
    ''' </summary>
    Public Overridable Property DataInicio_ac() As DateTime
        Get
            Return Me.GetDateTime(Me.GetField(fields.DataInicio_ac, ColumnNames.DataInicio_ac))
        End Get
        Set(ByVal Value As DateTime)
            Me.SetDateTime(Me.GetField(fields.DataInicio_ac, ColumnNames.DataInicio_ac), value)
        End Set
    End Property

    Public Overridable Property DataTermino_ac() As DateTime
        Get
            Return Me.GetDateTime(Me.GetField(fields.DataTermino_ac, ColumnNames.DataTermino_ac))
        End Get
        Set(ByVal Value As DateTime)
            Me.SetDateTime(Me.GetField(fields.DataTermino_ac, ColumnNames.DataTermino_ac), value)
        End Set
    End Property

    ''' <summary>
    ''' The property type places no limit on length, while the matching parameter is VarChar with
    ''' size 5. UFEntrega_ac is required: ValidaDadosNotNull rejects an info object whose value is
    ''' Nothing.
    ''' </summary>
    Public Overridable Property UFEntrega_ac() As String
        Get
            Return Me.GetString(Me.GetField(fields.UFEntrega_ac, ColumnNames.UFEntrega_ac))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.UFEntrega_ac, ColumnNames.UFEntrega_ac), value)
        End Set
    End Property

    ''' <summary>
    ''' AddNew and GetInfoData both test IsColumnNull before touching this property, so NULL
    ''' handling for this column happens in those methods and not in the getter. Code that reads the
    ''' property directly on a NULL row gets whatever GetDouble returns.
    ''' </summary>
    Public Overridable Property ValorMinPedCIF_ac() As Double
        Get
            Return Me.GetDouble(Me.GetField(fields.ValorMinPedCIF_ac, ColumnNames.ValorMinPedCIF_ac))
        End Get
        Set(ByVal Value As Double)
            Me.SetDouble(Me.GetField(fields.ValorMinPedCIF_ac, ColumnNames.ValorMinPedCIF_ac), value)
        End Set
    End Property

    ''' <summary>
    ''' The Short type matches the SmallInt parameter, so values outside -32768 to 32767 cannot be
    ''' assigned through this property.
    ''' </summary>
    Public Overridable Property DiasPagamento_ac() As Short
        Get
            Return Me.GetShort(Me.GetField(fields.DiasPagamento_ac, ColumnNames.DiasPagamento_ac))
        End Get
        Set(ByVal Value As Short)
            Me.SetShort(Me.GetField(fields.DiasPagamento_ac, ColumnNames.DiasPagamento_ac), value)
        End Set
    End Property

    ''' <summary>
    ''' The Byte type matches the TinyInt parameter, so only 0 to 255 can be assigned.
    ''' RegraDiasPgto_ac, AtInat_ac, Confirmado_ac and TipoAcordo_ac are the Byte columns that
    ''' AddNew copies without a NULL test.
    ''' </summary>
    Public Overridable Property RegraDiasPgto_ac() As Byte
        Get
            Return Me.GetByte(Me.GetField(fields.RegraDiasPgto_ac, ColumnNames.RegraDiasPgto_ac))
        End Get
        Set(ByVal Value As Byte)
            Me.SetByte(Me.GetField(fields.RegraDiasPgto_ac, ColumnNames.RegraDiasPgto_ac), value)
        End Set
    End Property

    Public Overridable Property Contato_ac() As String
        Get
            Return Me.GetString(Me.GetField(fields.Contato_ac, ColumnNames.Contato_ac))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.Contato_ac, ColumnNames.Contato_ac), value)
        End Set
    End Property

    ''' <summary>
    ''' The matching parameter is VarChar with size 400, the widest text column here. Email_ac is
    ''' nullable on copy: AddNew and GetInfoData carry NULL across through IsColumnNull.
    ''' </summary>
    Public Overridable Property Email_ac() As String
        Get
            Return Me.GetString(Me.GetField(fields.Email_ac, ColumnNames.Email_ac))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.Email_ac, ColumnNames.Email_ac), value)
        End Set
    End Property

    Public Overridable Property AtInat_ac() As Byte
        Get
            Return Me.GetByte(Me.GetField(fields.AtInat_ac, ColumnNames.AtInat_ac))
        End Get
        Set(ByVal Value As Byte)
            Me.SetByte(Me.GetField(fields.AtInat_ac, ColumnNames.AtInat_ac), value)
        End Set
    End Property

    ''' <summary>
    ''' The matching parameter is VarChar with size 8. UsrCad_ac is required on the info object, but
    ''' only Nothing is rejected, so an empty string passes validation.
    ''' </summary>
    Public Overridable Property UsrCad_ac() As String
        Get
            Return Me.GetString(Me.GetField(fields.UsrCad_ac, ColumnNames.UsrCad_ac))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.UsrCad_ac, ColumnNames.UsrCad_ac), value)
        End Set
    End Property

    ''' <summary>
    ''' DataCad_ac is the third required date checked by ValidaDadosNotNull, alongside DataInicio_ac
    ''' and DataTermino_ac.
    ''' </summary>
    Public Overridable Property DataCad_ac() As DateTime
        Get
            Return Me.GetDateTime(Me.GetField(fields.DataCad_ac, ColumnNames.DataCad_ac))
        End Get
        Set(ByVal Value As DateTime)
            Me.SetDateTime(Me.GetField(fields.DataCad_ac, ColumnNames.DataCad_ac), value)
        End Set
    End Property

    Public Overridable Property Confirmado_ac() As Byte
        Get
            Return Me.GetByte(Me.GetField(fields.Confirmado_ac, ColumnNames.Confirmado_ac))
        End Get
        Set(ByVal Value As Byte)
            Me.SetByte(Me.GetField(fields.Confirmado_ac, ColumnNames.Confirmado_ac), value)
        End Set
    End Property

    Public Overridable Property CodServFrete_ac() As String
        Get
            Return Me.GetString(Me.GetField(fields.CodServFrete_ac, ColumnNames.CodServFrete_ac))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.CodServFrete_ac, ColumnNames.CodServFrete_ac), value)
        End Set
    End Property

    Public Overridable Property Anexos_ac() As Byte
        Get
            Return Me.GetByte(Me.GetField(fields.Anexos_ac, ColumnNames.Anexos_ac))
        End Get
        Set(ByVal Value As Byte)
            Me.SetByte(Me.GetField(fields.Anexos_ac, ColumnNames.Anexos_ac), value)
        End Set
    End Property

    Public Overridable Property ControlaEst_ac() As Byte
        Get
            Return Me.GetByte(Me.GetField(fields.ControlaEst_ac, ColumnNames.ControlaEst_ac))
        End Get
        Set(ByVal Value As Byte)
            Me.SetByte(Me.GetField(fields.ControlaEst_ac, ColumnNames.ControlaEst_ac), value)
        End Set
    End Property

    Public Overridable Property AcompEntrega_ac() As Byte
        Get
            Return Me.GetByte(Me.GetField(fields.AcompEntrega_ac, ColumnNames.AcompEntrega_ac))
        End Get
        Set(ByVal Value As Byte)
            Me.SetByte(Me.GetField(fields.AcompEntrega_ac, ColumnNames.AcompEntrega_ac), value)
        End Set
    End Property

    Public Overridable Property ValorMinPedFOB_ac() As Double
        Get
            Return Me.GetDouble(Me.GetField(fields.ValorMinPedFOB_ac, ColumnNames.ValorMinPedFOB_ac))
        End Get
        Set(ByVal Value As Double)
            Me.SetDouble(Me.GetField(fields.ValorMinPedFOB_ac, ColumnNames.ValorMinPedFOB_ac), value)
        End Set
    End Property

    ''' <summary>
    ''' The matching parameter is VarChar with size 150. Objeto_ac is one of the columns whose NULL
    ''' state AddNew and GetInfoData carry across.
    ''' </summary>
    Public Overridable Property Objeto_ac() As String
        Get
            Return Me.GetString(Me.GetField(fields.Objeto_ac, ColumnNames.Objeto_ac))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.Objeto_ac, ColumnNames.Objeto_ac), value)
        End Set
    End Property

    Public Overridable Property TipoAcordo_ac() As Byte
        Get
            Return Me.GetByte(Me.GetField(fields.TipoAcordo_ac, ColumnNames.TipoAcordo_ac))
        End Get
        Set(ByVal Value As Byte)
            Me.SetByte(Me.GetField(fields.TipoAcordo_ac, ColumnNames.TipoAcordo_ac), value)
        End Set
    End Property

#End Region

#Region "String Property Declarations"
    ''' <summary>
    ''' The s_ properties map database NULL to String.Empty and back. Any other text goes through
    ''' the matching Get...AsString/Set...AsString pair. The same pattern repeats for every column
    ''' below.
    ''' </summary>
    Public Overridable Property s_Num_ac() As String
        Get
            If Me.IsColumnNull(ColumnNames.Num_ac) Then
                Return String.Empty
            Else
                ' Reached only when the column holds a value, so GetIntegerAsString never sees
                ' NULL from this property. The resulting text is what s_Num_ac returns for a
                ' loaded row.
                Return Me.GetIntegerAsString(Me.GetField(fields.Num_ac, ColumnNames.Num_ac))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
            ' also stores NULL. Non-empty text goes through the typed setter, so that setter's
            ' conversion rules apply.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Num_ac)
            Else
                ' Setting s_Num_ac writes the identity column of the current row.
                Num_ac = Me.SetIntegerAsString(value)
            End If
        End Set

    End Property

    Public Overridable Property s_CodForn_ac() As String
        Get
            If Me.IsColumnNull(ColumnNames.CodForn_ac) Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(fields.CodForn_ac, ColumnNames.CodForn_ac))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CodForn_ac)
            Else
                ' The text is converted by SetIntegerAsString and then assigned through the typed
                ' CodForn_ac property, so the write takes the same path as a direct assignment of
                ' an Integer.
                CodForn_ac = Me.SetIntegerAsString(value)
            End If
        End Set

    End Property

    Public Overridable Property s_DataInicio_ac() As String
        Get
            If Me.IsColumnNull(ColumnNames.DataInicio_ac) Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(Me.GetField(fields.DataInicio_ac, ColumnNames.DataInicio_ac))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DataInicio_ac)
            Else
                ' Date text is converted by SetDateTimeAsString on the way in and by
                ' GetDateTimeAsString on the way out. Text written here therefore reads back in
                ' that formatter's layout, which can differ from the text that was assigned.
                DataInicio_ac = Me.SetDateTimeAsString(value)
            End If
        End Set

    End Property

    Public Overridable Property s_DataTermino_ac() As String
        Get
            If Me.IsColumnNull(ColumnNames.DataTermino_ac) Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(Me.GetField(fields.DataTermino_ac, ColumnNames.DataTermino_ac))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DataTermino_ac)
            Else
                DataTermino_ac = Me.SetDateTimeAsString(value)
            End If
        End Set

    End Property

    Public Overridable Property s_UFEntrega_ac() As String
        Get
            If Me.IsColumnNull(ColumnNames.UFEntrega_ac) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.UFEntrega_ac, ColumnNames.UFEntrega_ac))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.UFEntrega_ac)
            Else
                ' For string columns the AsString pair still runs. Because "" is caught by the
                ' NULL test above, s_UFEntrega_ac can never store an empty string, and assigning
                ' "" writes NULL instead.
                UFEntrega_ac = Me.SetStringAsString(value)
            End If
        End Set

    End Property

    Public Overridable Property s_ValorMinPedCIF_ac() As String
        Get
            If Me.IsColumnNull(ColumnNames.ValorMinPedCIF_ac) Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(fields.ValorMinPedCIF_ac, ColumnNames.ValorMinPedCIF_ac))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.ValorMinPedCIF_ac)
            Else
                ' Number text is converted by SetDoubleAsString, so whatever decimal separator
                ' rules that method applies decide how "12,5" or "12.5" is read.
                ValorMinPedCIF_ac = Me.SetDoubleAsString(value)
            End If
        End Set

    End Property

    Public Overridable Property s_DiasPagamento_ac() As String
        Get
            If Me.IsColumnNull(ColumnNames.DiasPagamento_ac) Then
                Return String.Empty
            Else
                Return Me.GetShortAsString(Me.GetField(fields.DiasPagamento_ac, ColumnNames.DiasPagamento_ac))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DiasPagamento_ac)
            Else
                ' The converted value is assigned to the Short property, so text for a number
                ' outside the SmallInt range cannot end up stored in DiasPagamento_ac.
                DiasPagamento_ac = Me.SetShortAsString(value)
            End If
        End Set

    End Property

    Public Overridable Property s_RegraDiasPgto_ac() As String
        Get
            If Me.IsColumnNull(ColumnNames.RegraDiasPgto_ac) Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(fields.RegraDiasPgto_ac, ColumnNames.RegraDiasPgto_ac))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.RegraDiasPgto_ac)
            Else
                RegraDiasPgto_ac = Me.SetByteAsString(value)
            End If
        End Set

    End Property

    Public Overridable Property s_Contato_ac() As String
        Get
            If Me.IsColumnNull(ColumnNames.Contato_ac) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.Contato_ac, ColumnNames.Contato_ac))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Contato_ac)
            Else
                Contato_ac = Me.SetStringAsString(value)
            End If
        End Set

    End Property

    Public Overridable Property s_Email_ac() As String
        Get
            If Me.IsColumnNull(ColumnNames.Email_ac) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.Email_ac, ColumnNames.Email_ac))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Email_ac)
            Else
                Email_ac = Me.SetStringAsString(value)
            End If
        End Set

    End Property

    Public Overridable Property s_AtInat_ac() As String
        Get
            If Me.IsColumnNull(ColumnNames.AtInat_ac) Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(fields.AtInat_ac, ColumnNames.AtInat_ac))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.AtInat_ac)
            Else
                AtInat_ac = Me.SetByteAsString(value)
            End If
        End Set

    End Property

    Public Overridable Property s_UsrCad_ac() As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrCad_ac) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.UsrCad_ac, ColumnNames.UsrCad_ac))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.UsrCad_ac)
            Else
                ' Assigning "" here stores NULL in the loaded row. ValidaDadosNotNull never sees
                ' this, because it checks the info object and not this entity's row.
                UsrCad_ac = Me.SetStringAsString(value)
            End If
        End Set

    End Property

    Public Overridable Property s_DataCad_ac() As String
        Get
            If Me.IsColumnNull(ColumnNames.DataCad_ac) Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(Me.GetField(fields.DataCad_ac, ColumnNames.DataCad_ac))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DataCad_ac)
            Else
                DataCad_ac = Me.SetDateTimeAsString(value)
            End If
        End Set

    End Property

    Public Overridable Property s_Confirmado_ac() As String
        Get
            If Me.IsColumnNull(ColumnNames.Confirmado_ac) Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(fields.Confirmado_ac, ColumnNames.Confirmado_ac))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Confirmado_ac)
            Else
                Confirmado_ac = Me.SetByteAsString(value)
            End If
        End Set

    End Property

    Public Overridable Property s_CodServFrete_ac() As String
        Get
            If Me.IsColumnNull(ColumnNames.CodServFrete_ac) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.CodServFrete_ac, ColumnNames.CodServFrete_ac))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CodServFrete_ac)
            Else
                CodServFrete_ac = Me.SetStringAsString(value)
            End If
        End Set

    End Property

    Public Overridable Property s_Anexos_ac() As String
        Get
            If Me.IsColumnNull(ColumnNames.Anexos_ac) Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(fields.Anexos_ac, ColumnNames.Anexos_ac))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Anexos_ac)
            Else
                Anexos_ac = Me.SetByteAsString(value)
            End If
        End Set

    End Property

    Public Overridable Property s_ControlaEst_ac() As String
        Get
            If Me.IsColumnNull(ColumnNames.ControlaEst_ac) Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(fields.ControlaEst_ac, ColumnNames.ControlaEst_ac))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.ControlaEst_ac)
            Else
                ControlaEst_ac = Me.SetByteAsString(value)
            End If
        End Set

    End Property

    Public Overridable Property s_AcompEntrega_ac() As String
        Get
            If Me.IsColumnNull(ColumnNames.AcompEntrega_ac) Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(fields.AcompEntrega_ac, ColumnNames.AcompEntrega_ac))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.AcompEntrega_ac)
            Else
                AcompEntrega_ac = Me.SetByteAsString(value)
            End If
        End Set

    End Property

    Public Overridable Property s_ValorMinPedFOB_ac() As String
        Get
            If Me.IsColumnNull(ColumnNames.ValorMinPedFOB_ac) Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(fields.ValorMinPedFOB_ac, ColumnNames.ValorMinPedFOB_ac))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.ValorMinPedFOB_ac)
            Else
                ValorMinPedFOB_ac = Me.SetDoubleAsString(value)
            End If
        End Set

    End Property

    Public Overridable Property s_Objeto_ac() As String
        Get
            If Me.IsColumnNull(ColumnNames.Objeto_ac) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.Objeto_ac, ColumnNames.Objeto_ac))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Objeto_ac)
            Else
                Objeto_ac = Me.SetStringAsString(value)
            End If
        End Set

    End Property

    Public Overridable Property s_TipoAcordo_ac() As String
        Get
            If Me.IsColumnNull(ColumnNames.TipoAcordo_ac) Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(fields.TipoAcordo_ac, ColumnNames.TipoAcordo_ac))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.TipoAcordo_ac)
            Else
                ' TipoAcordo_ac is the last s_ property and follows the same NULL-to-empty pattern
                ' as the others. A new column needs its own s_ property here as well as the typed
                ' one.
                TipoAcordo_ac = Me.SetByteAsString(value)
            End If
        End Set

    End Property

#End Region

#Region "Validacao"
    ''' <summary>
    ''' Shared check for AddNew, Insert and Alter. It throws ExceptionValoresInvalidos when required
    ''' fields are missing.
    ''' </summary>
    Private Sub ValidaDados(objAcordoCorporativoInfo As AcordoCorporativoInfo)
        ' Only ValidaDadosNotNull runs inside this Try. Any further check added here is picked up
        ' by AddNew, Insert and Alter together, because all three call ValidaDados before touching
        ' data.
        Try
            Me.ValidaDadosNotNull(objAcordoCorporativoInfo)
        Catch ex As Exception
            ' Throw without an argument rethrows the same exception with its original stack trace.
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(Num_ac As Integer)
    End Sub

    ''' <summary>
    ''' Collects every missing required field before throwing, so a single exception lists them all,
    ''' comma-separated with a trailing comma. For example, missing UFEntrega_ac and UsrCad_ac gives
    ''' "UFEntrega_ac,UsrCad_ac,". String fields count as missing only when Nothing, so an empty
    ''' string passes.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objAcordoCorporativoInfo As AcordoCorporativoInfo)
        ' strMsg starts empty. Each failed check appends a field name and a comma, and only a
        ' non-empty result leads to the throw, so an object with every required field present
        ' passes silently.
        Dim strMsg As String
        strMsg = ""

        Try
            ' The three date fields are compared with a literal, while the two string fields are
            ' tested with Is Nothing. The kind of test depends on the field's type, so a new
            ' required field needs the check that suits its type.
            If objAcordoCorporativoInfo.DataInicio_ac = "#12:00:00 AM#" Then
                strMsg += "DataInicio_ac,"
            End If
            If objAcordoCorporativoInfo.DataTermino_ac = "#12:00:00 AM#" Then
                strMsg += "DataTermino_ac,"
            End If
            ' Only Nothing fails this test, so a UF value made of spaces passes validation and
            ' reaches the row as it stands.
            If objAcordoCorporativoInfo.UFEntrega_ac Is Nothing Then
                strMsg += "UFEntrega_ac,"
            End If
            If objAcordoCorporativoInfo.UsrCad_ac Is Nothing Then
                strMsg += "UsrCad_ac,"
            End If
            If objAcordoCorporativoInfo.DataCad_ac = "#12:00:00 AM#" Then
                strMsg += "DataCad_ac,"
            End If
            If strMsg <> "" Then
                ' With only DataCad_ac missing, the second argument is "DataCad_ac,". With all
                ' five missing, it lists them in check order: DataInicio_ac, DataTermino_ac,
                ' UFEntrega_ac, UsrCad_ac, DataCad_ac, each followed by a comma.
                Throw New ExceptionValoresInvalidos("", strMsg)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "INSERT"
    ''' <summary>
    ''' Copies an info object into the loaded set keyed by Num_ac: it overwrites the matching loaded
    ''' row or appends a new one. Example: with rows 5 and 9 loaded, an info object with Num_ac 9
    ''' makes row 9 current and overwrites its columns, while one with Num_ac 12 finds no match and
    ''' adds a row.
    ''' </summary>
    Public Overloads Sub AddNew(objAcordoCorporativoInfo As AcordoCorporativoInfo)
        Try
            ' Validation runs before any row is touched, so invalid data leaves the loaded set
            ' unchanged.
            ValidaDados(objAcordoCorporativoInfo)

            If Me.RowCount <> 0 Then
                ' If rows are loaded and one has the same key, FindByPrimaryKey makes it current
                ' and the assignments below overwrite it. A new row is added only when there is no
                ' match (EOF) or no rows at all.
                Me.FindByPrimaryKey(objAcordoCorporativoInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                ' With nothing loaded there is no row to search, so FindByPrimaryKey is skipped
                ' and a new row is always added.
                MyBase.AddNew()
            End If
            ' Num_ac is never copied here. A new row gets its key from the identity on insert, and
            ' an existing row keeps its own key.
            CodForn_ac = objAcordoCorporativoInfo.CodForn_ac
            ' Required columns are copied without a NULL test. ValidaDados has already rejected
            ' the object if a required date or text field was missing.
            DataInicio_ac = objAcordoCorporativoInfo.DataInicio_ac
            DataTermino_ac = objAcordoCorporativoInfo.DataTermino_ac
            UFEntrega_ac = objAcordoCorporativoInfo.UFEntrega_ac
            ' Nullable columns copy NULL across explicitly. The remaining columns are assigned
            ' directly, so they must carry a value.
            If objAcordoCorporativoInfo.IsColumnNull(objAcordoCorporativoInfo.ColumnNames().ValorMinPedCIF_ac) Then
                ' The column name comes from the info object's ColumnNames(), and SetColumnNull on
                ' this entity uses the same string, so both classes must spell the column the same
                ' way.
                Me.SetColumnNull(objAcordoCorporativoInfo.ColumnNames().ValorMinPedCIF_ac)
            Else
                ValorMinPedCIF_ac = objAcordoCorporativoInfo.ValorMinPedCIF_ac
            End If
            ' DiasPagamento_ac and RegraDiasPgto_ac have no IsColumnNull test, so whatever the
            ' info getter returns is written, and a NULL on the info side is not carried over for
            ' them.
            DiasPagamento_ac = objAcordoCorporativoInfo.DiasPagamento_ac
            RegraDiasPgto_ac = objAcordoCorporativoInfo.RegraDiasPgto_ac
            If objAcordoCorporativoInfo.IsColumnNull(objAcordoCorporativoInfo.ColumnNames().Contato_ac) Then
                Me.SetColumnNull(objAcordoCorporativoInfo.ColumnNames().Contato_ac)
            Else
                Contato_ac = objAcordoCorporativoInfo.Contato_ac
            End If
            If objAcordoCorporativoInfo.IsColumnNull(objAcordoCorporativoInfo.ColumnNames().Email_ac) Then
                Me.SetColumnNull(objAcordoCorporativoInfo.ColumnNames().Email_ac)
            Else
                Email_ac = objAcordoCorporativoInfo.Email_ac
            End If
            ' AtInat_ac, UsrCad_ac, DataCad_ac and Confirmado_ac are copied the same way, without
            ' a NULL test, so the info object must hold real values for them.
            AtInat_ac = objAcordoCorporativoInfo.AtInat_ac
            UsrCad_ac = objAcordoCorporativoInfo.UsrCad_ac
            DataCad_ac = objAcordoCorporativoInfo.DataCad_ac
            Confirmado_ac = objAcordoCorporativoInfo.Confirmado_ac
            If objAcordoCorporativoInfo.IsColumnNull(objAcordoCorporativoInfo.ColumnNames().CodServFrete_ac) Then
                Me.SetColumnNull(objAcordoCorporativoInfo.ColumnNames().CodServFrete_ac)
            Else
                CodServFrete_ac = objAcordoCorporativoInfo.CodServFrete_ac
            End If
            If objAcordoCorporativoInfo.IsColumnNull(objAcordoCorporativoInfo.ColumnNames().Anexos_ac) Then
                Me.SetColumnNull(objAcordoCorporativoInfo.ColumnNames().Anexos_ac)
            Else
                Anexos_ac = objAcordoCorporativoInfo.Anexos_ac
            End If
            If objAcordoCorporativoInfo.IsColumnNull(objAcordoCorporativoInfo.ColumnNames().ControlaEst_ac) Then
                Me.SetColumnNull(objAcordoCorporativoInfo.ColumnNames().ControlaEst_ac)
            Else
                ControlaEst_ac = objAcordoCorporativoInfo.ControlaEst_ac
            End If
            If objAcordoCorporativoInfo.IsColumnNull(objAcordoCorporativoInfo.ColumnNames().AcompEntrega_ac) Then
                Me.SetColumnNull(objAcordoCorporativoInfo.ColumnNames().AcompEntrega_ac)
            Else
                AcompEntrega_ac = objAcordoCorporativoInfo.AcompEntrega_ac
            End If
            If objAcordoCorporativoInfo.IsColumnNull(objAcordoCorporativoInfo.ColumnNames().ValorMinPedFOB_ac) Then
                Me.SetColumnNull(objAcordoCorporativoInfo.ColumnNames().ValorMinPedFOB_ac)
            Else
                ValorMinPedFOB_ac = objAcordoCorporativoInfo.ValorMinPedFOB_ac
            End If
            If objAcordoCorporativoInfo.IsColumnNull(objAcordoCorporativoInfo.ColumnNames().Objeto_ac) Then
                Me.SetColumnNull(objAcordoCorporativoInfo.ColumnNames().Objeto_ac)
            Else
                Objeto_ac = objAcordoCorporativoInfo.Objeto_ac
            End If
            ' TipoAcordo_ac is the last column copied and also has no NULL test. A column added to
            ' CreateParameters needs a matching copy step here, or AddNew leaves it at the new
            ' row's default.
            TipoAcordo_ac = objAcordoCorporativoInfo.TipoAcordo_ac
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns Num_ac as it stands on the info object after MyBase.Insert. The new identity comes
    ''' from the Num_ac output parameter of GetInsertCommand.
    ''' </summary>
    Public Overloads Function Insert(objAcordoCorporativoInfo As AcordoCorporativoInfo) As Integer
        Try
            ' Validation runs first, so an invalid object never reaches MyBase.Insert and no
            ' command is executed. On success, the value returned is read from the info object
            ' after the base insert, not from this entity's current row.
            ValidaDados(objAcordoCorporativoInfo)
            MyBase.Insert(objAcordoCorporativoInfo)
            Return objAcordoCorporativoInfo.Num_ac

        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "UPDATE"
    Public Overloads Sub Alter(objAcordoCorporativoInfo As AcordoCorporativoInfo)
        Try
            ValidaDados(objAcordoCorporativoInfo)
            ' ValidaDados runs before the base update, so a missing required field throws
            ' ExceptionValoresInvalidos and MyBase.Alter is not called.
            MyBase.Alter(objAcordoCorporativoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "DELETE"
    ''' <summary>
    ''' Wraps the key in a fresh info object and calls the info overload, so both Delete overloads
    ''' share the same database step and the same removal from the loaded set.
    ''' </summary>
    Public Overloads Sub Delete(Num_ac As Integer)
        Try
            ValidaDELETE(Num_ac)
            Dim objAcordoCorporativoInfo As New AcordoCorporativoInfo
            ' Only the key is set. The delete command binds nothing but Num_ac.
            objAcordoCorporativoInfo.Num_ac = Num_ac
            Delete(objAcordoCorporativoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes a Acordo Corporativo in the AcordoCorporativo table.
    ''' </summary>
    ''' <param name="objAcordoCorporativoInfo">AcordoCorporativoInfo</param>
    Public Overloads Sub Delete(objAcordoCorporativoInfo As AcordoCorporativoInfo)
        Dim AcordoCorporativoAux As New AcordoCorporativo

        Try
            ValidaDELETE(objAcordoCorporativoInfo.Num_ac)
            ' The database row is deleted first. The matching row is removed from the loaded set
            ' only if that succeeds, so a failed delete leaves both the database and the set
            ' untouched.
            MyBase.Delete(objAcordoCorporativoInfo)

            ' With no rows loaded there is nothing local to remove, so only the database delete
            ' happens and the saved position and filter are not touched.
            If Not (Me.RowCount = 0) Then
                ' FindByPrimaryKey moves the cursor, so the position and filter are saved here and
                ' restored after the local row is removed.
                Me.ArmazenarPosicaoEFiltro()
                ' A separate info object holding only the key is used for the search, so the
                ' caller's object is passed to FindByPrimaryKey only through its Num_ac value.
                Dim objAcordoCorporativoInfoAUX As New AcordoCorporativoInfo
                objAcordoCorporativoInfoAUX.Num_ac = objAcordoCorporativoInfo.Num_ac
                Me.FindByPrimaryKey(objAcordoCorporativoInfoAUX)

                If Not Me.DefaultView.EOF Then
                    ' adAffectCurrent limits the delete to the row that FindByPrimaryKey made
                    ' current, so other loaded rows stay in the set.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    ' Only the current row is affected. Pending changes on other loaded rows are
                    ' left as they are.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' Runs whether or not a matching row was found, because the search may have moved
                ' the cursor either way.
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Copies the current row into a new info object without moving the cursor, so call Item,
    ''' FindByPrimaryKey or a load first to choose the row. Num_ac is copied here, unlike in AddNew,
    ''' so the result carries the key that Delete and the key-based commands work with.
    ''' </summary>
    Public Function GetInfoData() As AcordoCorporativoInfo
        Dim objAcordoCorporativoInfo As New AcordoCorporativoInfo

        ' The info object is filled unless EOF or BOF is true, which means there is no current
        ' row. In that case it comes back holding default values only.
        If Not (Me.DefaultView.EOF) AndAlso Not (Me.DefaultView.BOF) Then
            objAcordoCorporativoInfo.Num_ac = Num_ac
            objAcordoCorporativoInfo.CodForn_ac = CodForn_ac
            objAcordoCorporativoInfo.DataInicio_ac = DataInicio_ac
            objAcordoCorporativoInfo.DataTermino_ac = DataTermino_ac
            objAcordoCorporativoInfo.UFEntrega_ac = UFEntrega_ac
            ' For a NULL column, the info property is left at its default.
            If Not Me.IsColumnNull("ValorMinPedCIF_ac") Then
                objAcordoCorporativoInfo.ValorMinPedCIF_ac = ValorMinPedCIF_ac
            End If
            ' These columns are read without a NULL test, so a NULL in one of them goes through
            ' the typed getter and whatever it returns ends up on the info object.
            objAcordoCorporativoInfo.DiasPagamento_ac = DiasPagamento_ac
            objAcordoCorporativoInfo.RegraDiasPgto_ac = RegraDiasPgto_ac
            If Not Me.IsColumnNull("Contato_ac") Then
                objAcordoCorporativoInfo.Contato_ac = Contato_ac
            End If
            If Not Me.IsColumnNull("Email_ac") Then
                objAcordoCorporativoInfo.Email_ac = Email_ac
            End If
            objAcordoCorporativoInfo.AtInat_ac = AtInat_ac
            objAcordoCorporativoInfo.UsrCad_ac = UsrCad_ac
            objAcordoCorporativoInfo.DataCad_ac = DataCad_ac
            objAcordoCorporativoInfo.Confirmado_ac = Confirmado_ac
            If Not Me.IsColumnNull("CodServFrete_ac") Then
                objAcordoCorporativoInfo.CodServFrete_ac = CodServFrete_ac
            End If
            If Not Me.IsColumnNull("Anexos_ac") Then
                objAcordoCorporativoInfo.Anexos_ac = Anexos_ac
            End If
            If Not Me.IsColumnNull("ControlaEst_ac") Then
                objAcordoCorporativoInfo.ControlaEst_ac = ControlaEst_ac
            End If
            If Not Me.IsColumnNull("AcompEntrega_ac") Then
                objAcordoCorporativoInfo.AcompEntrega_ac = AcompEntrega_ac
            End If
            If Not Me.IsColumnNull("ValorMinPedFOB_ac") Then
                objAcordoCorporativoInfo.ValorMinPedFOB_ac = ValorMinPedFOB_ac
            End If
            If Not Me.IsColumnNull("Objeto_ac") Then
                objAcordoCorporativoInfo.Objeto_ac = Objeto_ac
            End If
            objAcordoCorporativoInfo.TipoAcordo_ac = TipoAcordo_ac
        End If

        Return objAcordoCorporativoInfo
    End Function

#Region "Where Clause"
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' The entity passed in is the one whose Query receives every condition. The nested
        ''' tear-off reaches it through the clause's private _entity field, which a nested class is
        ''' allowed to read.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use and reused. The tear-off keeps no per-column state, so sharing one
        ''' instance changes nothing about how many conditions each read adds.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffWhereParameter = Nothing

        ''' <summary>
        ''' Every property read here creates a new WhereParameter and registers it with the entity's
        ''' Query. Reading the same property twice therefore adds two conditions on that column.
        ''' Each condition starts with the Equal operand.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_ac() As WhereParameter
                Get
                    ' Each read builds a new condition from the column name, a fresh Parameter and
                    ' the Equal operand. QuerySource is passed with it, so the condition is tied
                    ' to this entity's table when Query assembles the statement.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_ac, Parameters.Num_ac, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodForn_ac() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodForn_ac, Parameters.CodForn_ac, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataInicio_ac() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataInicio_ac, Parameters.DataInicio_ac, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataTermino_ac() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataTermino_ac, Parameters.DataTermino_ac, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UFEntrega_ac() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UFEntrega_ac, Parameters.UFEntrega_ac, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorMinPedCIF_ac() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorMinPedCIF_ac, Parameters.ValorMinPedCIF_ac, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DiasPagamento_ac() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DiasPagamento_ac, Parameters.DiasPagamento_ac, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property RegraDiasPgto_ac() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.RegraDiasPgto_ac, Parameters.RegraDiasPgto_ac, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Contato_ac() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Contato_ac, Parameters.Contato_ac, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Email_ac() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Email_ac, Parameters.Email_ac, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_ac() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_ac, Parameters.AtInat_ac, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_ac() As WhereParameter
                Get
                    ' Every tear-off property follows the Num_ac pattern. Only the column name and
                    ' its Parameters entry change, so a new column is added by copying one
                    ' property and changing those two names.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_ac, Parameters.UsrCad_ac, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_ac() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_ac, Parameters.DataCad_ac, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Confirmado_ac() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Confirmado_ac, Parameters.Confirmado_ac, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodServFrete_ac() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodServFrete_ac, Parameters.CodServFrete_ac, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_ac() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_ac, Parameters.Anexos_ac, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ControlaEst_ac() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ControlaEst_ac, Parameters.ControlaEst_ac, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AcompEntrega_ac() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AcompEntrega_ac, Parameters.AcompEntrega_ac, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorMinPedFOB_ac() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorMinPedFOB_ac, Parameters.ValorMinPedFOB_ac, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Objeto_ac() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Objeto_ac, Parameters.Objeto_ac, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoAcordo_ac() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoAcordo_ac, Parameters.TipoAcordo_ac, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' The first read creates and registers the condition through TearOff, and later reads
        ''' return the same object, so this gives one condition per column. Use TearOff directly to
        ''' add a second condition on the same column.
        ''' </summary>
        Public ReadOnly Property Num_ac() As WhereParameter
            Get
                ' _Num_ac_W is Nothing before first use and again after WhereClauseReset, so the
                ' next read after a reset registers a new condition.
                If _Num_ac_W Is Nothing Then
                    _Num_ac_W = TearOff.Num_ac
                End If
                Return _Num_ac_W
            End Get
        End Property

        Public ReadOnly Property CodForn_ac() As WhereParameter
            Get
                If _CodForn_ac_W Is Nothing Then
                    _CodForn_ac_W = TearOff.CodForn_ac
                End If
                Return _CodForn_ac_W
            End Get
        End Property

        Public ReadOnly Property DataInicio_ac() As WhereParameter
            Get
                If _DataInicio_ac_W Is Nothing Then
                    _DataInicio_ac_W = TearOff.DataInicio_ac
                End If
                Return _DataInicio_ac_W
            End Get
        End Property

        Public ReadOnly Property DataTermino_ac() As WhereParameter
            Get
                If _DataTermino_ac_W Is Nothing Then
                    _DataTermino_ac_W = TearOff.DataTermino_ac
                End If
                Return _DataTermino_ac_W
            End Get
        End Property

        Public ReadOnly Property UFEntrega_ac() As WhereParameter
            Get
                If _UFEntrega_ac_W Is Nothing Then
                    _UFEntrega_ac_W = TearOff.UFEntrega_ac
                End If
                Return _UFEntrega_ac_W
            End Get
        End Property

        Public ReadOnly Property ValorMinPedCIF_ac() As WhereParameter
            Get
                If _ValorMinPedCIF_ac_W Is Nothing Then
                    _ValorMinPedCIF_ac_W = TearOff.ValorMinPedCIF_ac
                End If
                Return _ValorMinPedCIF_ac_W
            End Get
        End Property

        Public ReadOnly Property DiasPagamento_ac() As WhereParameter
            Get
                If _DiasPagamento_ac_W Is Nothing Then
                    _DiasPagamento_ac_W = TearOff.DiasPagamento_ac
                End If
                Return _DiasPagamento_ac_W
            End Get
        End Property

        Public ReadOnly Property RegraDiasPgto_ac() As WhereParameter
            Get
                If _RegraDiasPgto_ac_W Is Nothing Then
                    _RegraDiasPgto_ac_W = TearOff.RegraDiasPgto_ac
                End If
                Return _RegraDiasPgto_ac_W
            End Get
        End Property

        Public ReadOnly Property Contato_ac() As WhereParameter
            Get
                If _Contato_ac_W Is Nothing Then
                    _Contato_ac_W = TearOff.Contato_ac
                End If
                Return _Contato_ac_W
            End Get
        End Property

        Public ReadOnly Property Email_ac() As WhereParameter
            Get
                If _Email_ac_W Is Nothing Then
                    _Email_ac_W = TearOff.Email_ac
                End If
                Return _Email_ac_W
            End Get
        End Property

        Public ReadOnly Property AtInat_ac() As WhereParameter
            Get
                If _AtInat_ac_W Is Nothing Then
                    _AtInat_ac_W = TearOff.AtInat_ac
                End If
                Return _AtInat_ac_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_ac() As WhereParameter
            Get
                If _UsrCad_ac_W Is Nothing Then
                    _UsrCad_ac_W = TearOff.UsrCad_ac
                End If
                Return _UsrCad_ac_W
            End Get
        End Property

        Public ReadOnly Property DataCad_ac() As WhereParameter
            Get
                If _DataCad_ac_W Is Nothing Then
                    _DataCad_ac_W = TearOff.DataCad_ac
                End If
                Return _DataCad_ac_W
            End Get
        End Property

        Public ReadOnly Property Confirmado_ac() As WhereParameter
            Get
                If _Confirmado_ac_W Is Nothing Then
                    _Confirmado_ac_W = TearOff.Confirmado_ac
                End If
                Return _Confirmado_ac_W
            End Get
        End Property

        Public ReadOnly Property CodServFrete_ac() As WhereParameter
            Get
                If _CodServFrete_ac_W Is Nothing Then
                    _CodServFrete_ac_W = TearOff.CodServFrete_ac
                End If
                Return _CodServFrete_ac_W
            End Get
        End Property

        Public ReadOnly Property Anexos_ac() As WhereParameter
            Get
                If _Anexos_ac_W Is Nothing Then
                    _Anexos_ac_W = TearOff.Anexos_ac
                End If
                Return _Anexos_ac_W
            End Get
        End Property

        Public ReadOnly Property ControlaEst_ac() As WhereParameter
            Get
                If _ControlaEst_ac_W Is Nothing Then
                    _ControlaEst_ac_W = TearOff.ControlaEst_ac
                End If
                Return _ControlaEst_ac_W
            End Get
        End Property

        Public ReadOnly Property AcompEntrega_ac() As WhereParameter
            Get
                If _AcompEntrega_ac_W Is Nothing Then
                    _AcompEntrega_ac_W = TearOff.AcompEntrega_ac
                End If
                Return _AcompEntrega_ac_W
            End Get
        End Property

        Public ReadOnly Property ValorMinPedFOB_ac() As WhereParameter
            Get
                If _ValorMinPedFOB_ac_W Is Nothing Then
                    _ValorMinPedFOB_ac_W = TearOff.ValorMinPedFOB_ac
                End If
                Return _ValorMinPedFOB_ac_W
            End Get
        End Property

        Public ReadOnly Property Objeto_ac() As WhereParameter
            Get
                If _Objeto_ac_W Is Nothing Then
                    _Objeto_ac_W = TearOff.Objeto_ac
                End If
                Return _Objeto_ac_W
            End Get
        End Property

        Public ReadOnly Property TipoAcordo_ac() As WhereParameter
            Get
                If _TipoAcordo_ac_W Is Nothing Then
                    _TipoAcordo_ac_W = TearOff.TipoAcordo_ac
                End If
                Return _TipoAcordo_ac_W
            End Get
        End Property


        ''' <summary>
        ''' One cache slot per column. WhereClauseReset sets each back to Nothing, so a new column
        ''' needs a slot here and a matching line in the reset.
        ''' </summary>
        Private _Num_ac_W As WhereParameter = Nothing
        Private _CodForn_ac_W As WhereParameter = Nothing
        Private _DataInicio_ac_W As WhereParameter = Nothing
        Private _DataTermino_ac_W As WhereParameter = Nothing
        Private _UFEntrega_ac_W As WhereParameter = Nothing
        Private _ValorMinPedCIF_ac_W As WhereParameter = Nothing
        Private _DiasPagamento_ac_W As WhereParameter = Nothing
        Private _RegraDiasPgto_ac_W As WhereParameter = Nothing
        Private _Contato_ac_W As WhereParameter = Nothing
        Private _Email_ac_W As WhereParameter = Nothing
        Private _AtInat_ac_W As WhereParameter = Nothing
        Private _UsrCad_ac_W As WhereParameter = Nothing
        Private _DataCad_ac_W As WhereParameter = Nothing
        Private _Confirmado_ac_W As WhereParameter = Nothing
        Private _CodServFrete_ac_W As WhereParameter = Nothing
        Private _Anexos_ac_W As WhereParameter = Nothing
        Private _ControlaEst_ac_W As WhereParameter = Nothing
        Private _AcompEntrega_ac_W As WhereParameter = Nothing
        Private _ValorMinPedFOB_ac_W As WhereParameter = Nothing
        Private _Objeto_ac_W As WhereParameter = Nothing
        Private _TipoAcordo_ac_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the cached parameters and flushes them from Query in one step. Clearing only the
        ''' cache would leave the old conditions in the query. Flushing only Query would leave these
        ''' properties returning conditions that are no longer registered.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_ac_W = Nothing
            _CodForn_ac_W = Nothing
            _DataInicio_ac_W = Nothing
            _DataTermino_ac_W = Nothing
            _UFEntrega_ac_W = Nothing
            _ValorMinPedCIF_ac_W = Nothing
            _DiasPagamento_ac_W = Nothing
            _RegraDiasPgto_ac_W = Nothing
            _Contato_ac_W = Nothing
            _Email_ac_W = Nothing
            _AtInat_ac_W = Nothing
            _UsrCad_ac_W = Nothing
            _DataCad_ac_W = Nothing
            _Confirmado_ac_W = Nothing
            _CodServFrete_ac_W = Nothing
            _Anexos_ac_W = Nothing
            _ControlaEst_ac_W = Nothing
            _AcompEntrega_ac_W = Nothing
            _ValorMinPedFOB_ac_W = Nothing
            _Objeto_ac_W = Nothing
            _TipoAcordo_ac_W = Nothing
            ' Runs after the caches are cleared and removes every where parameter from Query,
            ' including ones added through TearOff that were never cached in this clause.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Set once in the constructor and never replaced, so the clause stays bound to the entity
        ''' that created it.
        ''' </summary>
        Private _entity As BusinessEntity
    End Class
#End Region

#Region "Aggregate Clause"
    <ComVisible(False)> _
    Public Class AggregateClause

        ''' <summary>
        ''' Mirrors WhereClause for aggregates: the clause is bound to one entity, its tear-off adds
        ''' on every read, and its named properties add once and then cache.
        ''' </summary>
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

        Private _tearOff As TearOffAggregateParameter = Nothing

        ''' <summary>
        ''' Each read creates and registers a new AggregateParameter, so repeated reads add repeated
        ''' aggregates. Unlike the where tear-off, no QuerySource is passed.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

        Public ReadOnly Property Num_ac() As AggregateParameter
            Get
                ' The local is named where but holds an AggregateParameter. AddAggregateParameter
                ' takes only the parameter, so aggregates are registered without the table name
                ' that where conditions carry.
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_ac, Parameters.Num_ac)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property CodForn_ac() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodForn_ac, Parameters.CodForn_ac)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property DataInicio_ac() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataInicio_ac, Parameters.DataInicio_ac)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property DataTermino_ac() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataTermino_ac, Parameters.DataTermino_ac)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property UFEntrega_ac() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UFEntrega_ac, Parameters.UFEntrega_ac)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ValorMinPedCIF_ac() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorMinPedCIF_ac, Parameters.ValorMinPedCIF_ac)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property DiasPagamento_ac() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DiasPagamento_ac, Parameters.DiasPagamento_ac)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property RegraDiasPgto_ac() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.RegraDiasPgto_ac, Parameters.RegraDiasPgto_ac)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Contato_ac() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contato_ac, Parameters.Contato_ac)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Email_ac() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Email_ac, Parameters.Email_ac)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property AtInat_ac() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_ac, Parameters.AtInat_ac)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property UsrCad_ac() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_ac, Parameters.UsrCad_ac)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property DataCad_ac() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_ac, Parameters.DataCad_ac)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Confirmado_ac() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Confirmado_ac, Parameters.Confirmado_ac)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property CodServFrete_ac() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodServFrete_ac, Parameters.CodServFrete_ac)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Anexos_ac() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_ac, Parameters.Anexos_ac)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ControlaEst_ac() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ControlaEst_ac, Parameters.ControlaEst_ac)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property AcompEntrega_ac() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AcompEntrega_ac, Parameters.AcompEntrega_ac)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ValorMinPedFOB_ac() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorMinPedFOB_ac, Parameters.ValorMinPedFOB_ac)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Objeto_ac() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Objeto_ac, Parameters.Objeto_ac)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property TipoAcordo_ac() As AggregateParameter
            Get
                ' TipoAcordo_ac ends the aggregate tear-offs. Like the others, it adds one
                ' AggregateParameter to Query on every read.
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoAcordo_ac, Parameters.TipoAcordo_ac)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property


            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' The first read registers through TearOff, and later reads return the cached parameter
        ''' until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Num_ac() As AggregateParameter
            Get
                ' The cached slot keeps repeated reads of Aggregate.Num_ac from adding a second
                ' aggregate on the same column until AggregateClauseReset runs.
                If _Num_ac_W Is Nothing Then
                    _Num_ac_W = TearOff.Num_ac
                End If
                Return _Num_ac_W
            End Get
        End Property

        Public ReadOnly Property CodForn_ac() As AggregateParameter
            Get
                If _CodForn_ac_W Is Nothing Then
                    _CodForn_ac_W = TearOff.CodForn_ac
                End If
                Return _CodForn_ac_W
            End Get
        End Property

        Public ReadOnly Property DataInicio_ac() As AggregateParameter
            Get
                If _DataInicio_ac_W Is Nothing Then
                    _DataInicio_ac_W = TearOff.DataInicio_ac
                End If
                Return _DataInicio_ac_W
            End Get
        End Property

        Public ReadOnly Property DataTermino_ac() As AggregateParameter
            Get
                If _DataTermino_ac_W Is Nothing Then
                    _DataTermino_ac_W = TearOff.DataTermino_ac
                End If
                Return _DataTermino_ac_W
            End Get
        End Property

        Public ReadOnly Property UFEntrega_ac() As AggregateParameter
            Get
                If _UFEntrega_ac_W Is Nothing Then
                    _UFEntrega_ac_W = TearOff.UFEntrega_ac
                End If
                Return _UFEntrega_ac_W
            End Get
        End Property

        Public ReadOnly Property ValorMinPedCIF_ac() As AggregateParameter
            Get
                If _ValorMinPedCIF_ac_W Is Nothing Then
                    _ValorMinPedCIF_ac_W = TearOff.ValorMinPedCIF_ac
                End If
                Return _ValorMinPedCIF_ac_W
            End Get
        End Property

        Public ReadOnly Property DiasPagamento_ac() As AggregateParameter
            Get
                If _DiasPagamento_ac_W Is Nothing Then
                    _DiasPagamento_ac_W = TearOff.DiasPagamento_ac
                End If
                Return _DiasPagamento_ac_W
            End Get
        End Property

        Public ReadOnly Property RegraDiasPgto_ac() As AggregateParameter
            Get
                If _RegraDiasPgto_ac_W Is Nothing Then
                    _RegraDiasPgto_ac_W = TearOff.RegraDiasPgto_ac
                End If
                Return _RegraDiasPgto_ac_W
            End Get
        End Property

        Public ReadOnly Property Contato_ac() As AggregateParameter
            Get
                If _Contato_ac_W Is Nothing Then
                    _Contato_ac_W = TearOff.Contato_ac
                End If
                Return _Contato_ac_W
            End Get
        End Property

        Public ReadOnly Property Email_ac() As AggregateParameter
            Get
                If _Email_ac_W Is Nothing Then
                    _Email_ac_W = TearOff.Email_ac
                End If
                Return _Email_ac_W
            End Get
        End Property

        Public ReadOnly Property AtInat_ac() As AggregateParameter
            Get
                If _AtInat_ac_W Is Nothing Then
                    _AtInat_ac_W = TearOff.AtInat_ac
                End If
                Return _AtInat_ac_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_ac() As AggregateParameter
            Get
                If _UsrCad_ac_W Is Nothing Then
                    _UsrCad_ac_W = TearOff.UsrCad_ac
                End If
                Return _UsrCad_ac_W
            End Get
        End Property

        Public ReadOnly Property DataCad_ac() As AggregateParameter
            Get
                If _DataCad_ac_W Is Nothing Then
                    _DataCad_ac_W = TearOff.DataCad_ac
                End If
                Return _DataCad_ac_W
            End Get
        End Property

        Public ReadOnly Property Confirmado_ac() As AggregateParameter
            Get
                If _Confirmado_ac_W Is Nothing Then
                    _Confirmado_ac_W = TearOff.Confirmado_ac
                End If
                Return _Confirmado_ac_W
            End Get
        End Property

        Public ReadOnly Property CodServFrete_ac() As AggregateParameter
            Get
                If _CodServFrete_ac_W Is Nothing Then
                    _CodServFrete_ac_W = TearOff.CodServFrete_ac
                End If
                Return _CodServFrete_ac_W
            End Get
        End Property

        Public ReadOnly Property Anexos_ac() As AggregateParameter
            Get
                If _Anexos_ac_W Is Nothing Then
                    _Anexos_ac_W = TearOff.Anexos_ac
                End If
                Return _Anexos_ac_W
            End Get
        End Property

        Public ReadOnly Property ControlaEst_ac() As AggregateParameter
            Get
                If _ControlaEst_ac_W Is Nothing Then
                    _ControlaEst_ac_W = TearOff.ControlaEst_ac
                End If
                Return _ControlaEst_ac_W
            End Get
        End Property

        Public ReadOnly Property AcompEntrega_ac() As AggregateParameter
            Get
                If _AcompEntrega_ac_W Is Nothing Then
                    _AcompEntrega_ac_W = TearOff.AcompEntrega_ac
                End If
                Return _AcompEntrega_ac_W
            End Get
        End Property

        Public ReadOnly Property ValorMinPedFOB_ac() As AggregateParameter
            Get
                If _ValorMinPedFOB_ac_W Is Nothing Then
                    _ValorMinPedFOB_ac_W = TearOff.ValorMinPedFOB_ac
                End If
                Return _ValorMinPedFOB_ac_W
            End Get
        End Property

        Public ReadOnly Property Objeto_ac() As AggregateParameter
            Get
                If _Objeto_ac_W Is Nothing Then
                    _Objeto_ac_W = TearOff.Objeto_ac
                End If
                Return _Objeto_ac_W
            End Get
        End Property

        Public ReadOnly Property TipoAcordo_ac() As AggregateParameter
            Get
                If _TipoAcordo_ac_W Is Nothing Then
                    _TipoAcordo_ac_W = TearOff.TipoAcordo_ac
                End If
                Return _TipoAcordo_ac_W
            End Get
        End Property


        ''' <summary>
        ''' AggregateClauseReset sets each of these slots back to Nothing, so a new column needs a
        ''' slot here and a line in the reset.
        ''' </summary>
        Private _Num_ac_W As AggregateParameter = Nothing
        Private _CodForn_ac_W As AggregateParameter = Nothing
        Private _DataInicio_ac_W As AggregateParameter = Nothing
        Private _DataTermino_ac_W As AggregateParameter = Nothing
        Private _UFEntrega_ac_W As AggregateParameter = Nothing
        Private _ValorMinPedCIF_ac_W As AggregateParameter = Nothing
        Private _DiasPagamento_ac_W As AggregateParameter = Nothing
        Private _RegraDiasPgto_ac_W As AggregateParameter = Nothing
        Private _Contato_ac_W As AggregateParameter = Nothing
        Private _Email_ac_W As AggregateParameter = Nothing
        Private _AtInat_ac_W As AggregateParameter = Nothing
        Private _UsrCad_ac_W As AggregateParameter = Nothing
        Private _DataCad_ac_W As AggregateParameter = Nothing
        Private _Confirmado_ac_W As AggregateParameter = Nothing
        Private _CodServFrete_ac_W As AggregateParameter = Nothing
        Private _Anexos_ac_W As AggregateParameter = Nothing
        Private _ControlaEst_ac_W As AggregateParameter = Nothing
        Private _AcompEntrega_ac_W As AggregateParameter = Nothing
        Private _ValorMinPedFOB_ac_W As AggregateParameter = Nothing
        Private _Objeto_ac_W As AggregateParameter = Nothing
        Private _TipoAcordo_ac_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Cache and Query are cleared together, for the same reason as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_ac_W = Nothing
            _CodForn_ac_W = Nothing
            _DataInicio_ac_W = Nothing
            _DataTermino_ac_W = Nothing
            _UFEntrega_ac_W = Nothing
            _ValorMinPedCIF_ac_W = Nothing
            _DiasPagamento_ac_W = Nothing
            _RegraDiasPgto_ac_W = Nothing
            _Contato_ac_W = Nothing
            _Email_ac_W = Nothing
            _AtInat_ac_W = Nothing
            _UsrCad_ac_W = Nothing
            _DataCad_ac_W = Nothing
            _Confirmado_ac_W = Nothing
            _CodServFrete_ac_W = Nothing
            _Anexos_ac_W = Nothing
            _ControlaEst_ac_W = Nothing
            _AcompEntrega_ac_W = Nothing
            _ValorMinPedFOB_ac_W = Nothing
            _Objeto_ac_W = Nothing
            _TipoAcordo_ac_W = Nothing
            ' Removes every aggregate from Query, including those added through TearOff that were
            ' never cached here.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
    End Class
#End Region

#Region "String Properties"

    ''' <summary>
    ''' Creates one AcordoCorporativoColumnNames per entity on first call and returns that same
    ''' instance afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As AcordoCorporativoColumnNames
        If af Is Nothing Then
            af = New AcordoCorporativoColumnNames()
        End If
        Return af
    End Function
    ''' <summary>
    ''' Stays Nothing until ColumnNamesCOM is first called, then holds the one instance it returns.
    ''' </summary>
    Private af As AcordoCorporativoColumnNames

#End Region



#Region "Parameters"
''' <summary>
''' Each property builds its parameter on every read. Names carry the "@" prefix that
''' GetInsertCommand and AddJoinCondition strip to get the column name. The third argument is the
''' size: 0 for fixed-width types, and the VarChar width otherwise, for example 5 for UFEntrega_ac.
''' </summary>
<ComVisible(False)> _
Public Class Parameters

    Public Shared ReadOnly Property Num_ac() As UAUADODB.Parameter
        Get
             Return UAUADODBUtil.CriaADODBAParameter("@Num_ac", System.Data.SqlDbType.Int, 0)
        End Get
    End Property

    Public Shared ReadOnly Property CodForn_ac() As UAUADODB.Parameter
        Get
             Return UAUADODBUtil.CriaADODBAParameter("@CodForn_ac", System.Data.SqlDbType.Int, 0)
        End Get
    End Property

    Public Shared ReadOnly Property DataInicio_ac() As UAUADODB.Parameter
        Get
             Return UAUADODBUtil.CriaADODBAParameter("@DataInicio_ac", System.Data.SqlDbType.DateTime, 0)
        End Get
    End Property

    Public Shared ReadOnly Property DataTermino_ac() As UAUADODB.Parameter
        Get
             Return UAUADODBUtil.CriaADODBAParameter("@DataTermino_ac", System.Data.SqlDbType.DateTime, 0)
        End Get
    End Property

    Public Shared ReadOnly Property UFEntrega_ac() As UAUADODB.Parameter
        Get
             ' Size 5 is the VarChar width. The UFEntrega_ac and s_UFEntrega_ac properties place
             ' no limit on length, so longer text is only met by this parameter's declared size.
             Return UAUADODBUtil.CriaADODBAParameter("@UFEntrega_ac", System.Data.SqlDbType.VarChar, 5)
        End Get
    End Property

    Public Shared ReadOnly Property ValorMinPedCIF_ac() As UAUADODB.Parameter
        Get
            ' The two Double columns use the ADO DataTypeEnum overload, which takes two numeric
            ' arguments, instead of a SqlDbType.
            Return UAUADODBUtil.CriaADODBAParameter("@ValorMinPedCIF_ac", DataTypeEnum.adDouble, 18, 6)
        End Get
    End Property

    Public Shared ReadOnly Property DiasPagamento_ac() As UAUADODB.Parameter
        Get
             Return UAUADODBUtil.CriaADODBAParameter("@DiasPagamento_ac", System.Data.SqlDbType.SmallInt, 0)
        End Get
    End Property

    Public Shared ReadOnly Property RegraDiasPgto_ac() As UAUADODB.Parameter
        Get
             Return UAUADODBUtil.CriaADODBAParameter("@RegraDiasPgto_ac", System.Data.SqlDbType.TinyInt, 0)
        End Get
    End Property

    Public Shared ReadOnly Property Contato_ac() As UAUADODB.Parameter
        Get
             ' VarChar width 100. Contato_ac is one of the columns that AddNew and GetInfoData
             ' copy only when not NULL.
             Return UAUADODBUtil.CriaADODBAParameter("@Contato_ac", System.Data.SqlDbType.VarChar, 100)
        End Get
    End Property

    Public Shared ReadOnly Property Email_ac() As UAUADODB.Parameter
        Get
             Return UAUADODBUtil.CriaADODBAParameter("@Email_ac", System.Data.SqlDbType.VarChar, 400)
        End Get
    End Property

    Public Shared ReadOnly Property AtInat_ac() As UAUADODB.Parameter
        Get
             Return UAUADODBUtil.CriaADODBAParameter("@AtInat_ac", System.Data.SqlDbType.TinyInt, 0)
        End Get
    End Property

    Public Shared ReadOnly Property UsrCad_ac() As UAUADODB.Parameter
        Get
             ' VarChar width 8, the narrowest text column besides UFEntrega_ac. UsrCad_ac must not
             ' be Nothing on the info object.
             Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_ac", System.Data.SqlDbType.VarChar, 8)
        End Get
    End Property

    Public Shared ReadOnly Property DataCad_ac() As UAUADODB.Parameter
        Get
             Return UAUADODBUtil.CriaADODBAParameter("@DataCad_ac", System.Data.SqlDbType.DateTime, 0)
        End Get
    End Property

    Public Shared ReadOnly Property Confirmado_ac() As UAUADODB.Parameter
        Get
             Return UAUADODBUtil.CriaADODBAParameter("@Confirmado_ac", System.Data.SqlDbType.TinyInt, 0)
        End Get
    End Property

    Public Shared ReadOnly Property CodServFrete_ac() As UAUADODB.Parameter
        Get
             ' VarChar width 10, for a column whose NULL state AddNew and GetInfoData carry
             ' across.
             Return UAUADODBUtil.CriaADODBAParameter("@CodServFrete_ac", System.Data.SqlDbType.VarChar, 10)
        End Get
    End Property

    Public Shared ReadOnly Property Anexos_ac() As UAUADODB.Parameter
        Get
             Return UAUADODBUtil.CriaADODBAParameter("@Anexos_ac", System.Data.SqlDbType.TinyInt, 0)
        End Get
    End Property

    Public Shared ReadOnly Property ControlaEst_ac() As UAUADODB.Parameter
        Get
             Return UAUADODBUtil.CriaADODBAParameter("@ControlaEst_ac", System.Data.SqlDbType.TinyInt, 0)
        End Get
    End Property

    Public Shared ReadOnly Property AcompEntrega_ac() As UAUADODB.Parameter
        Get
             Return UAUADODBUtil.CriaADODBAParameter("@AcompEntrega_ac", System.Data.SqlDbType.TinyInt, 0)
        End Get
    End Property

    Public Shared ReadOnly Property ValorMinPedFOB_ac() As UAUADODB.Parameter
        Get
            ' Same adDouble overload and arguments as ValorMinPedCIF_ac, so both Double columns
            ' are declared alike.
            Return UAUADODBUtil.CriaADODBAParameter("@ValorMinPedFOB_ac", DataTypeEnum.adDouble, 18, 6)
        End Get
    End Property

    Public Shared ReadOnly Property Objeto_ac() As UAUADODB.Parameter
        Get
             Return UAUADODBUtil.CriaADODBAParameter("@Objeto_ac", System.Data.SqlDbType.VarChar, 150)
        End Get
    End Property

    Public Shared ReadOnly Property TipoAcordo_ac() As UAUADODB.Parameter
        Get
             ' The last Parameters entry. A new column needs an entry here whose name is the
             ' column name with "@", because GetInsertCommand derives column names from these
             ' names.
             Return UAUADODBUtil.CriaADODBAParameter("@TipoAcordo_ac", System.Data.SqlDbType.TinyInt, 0)
        End Get
    End Property


End Class
#End Region

#Region "Column Names"
''' <summary>
''' These strings must equal the table's column names and the Parameters names without "@". The join
''' tear-offs also use them as dictionary keys.
''' </summary>
<ComVisible(False)> _
Public Class ColumnNames

    ''' <summary>
    ''' Num_ac also appears as a literal in GetPrimaryKeyFields and GetIdentityField, so renaming
    ''' the column means changing all three places.
    ''' </summary>
    Public Const Num_ac As String = "Num_ac"
    Public Const CodForn_ac As String = "CodForn_ac"
    Public Const DataInicio_ac As String = "DataInicio_ac"
    Public Const DataTermino_ac As String = "DataTermino_ac"
    Public Const UFEntrega_ac As String = "UFEntrega_ac"
    Public Const ValorMinPedCIF_ac As String = "ValorMinPedCIF_ac"
    Public Const DiasPagamento_ac As String = "DiasPagamento_ac"
    Public Const RegraDiasPgto_ac As String = "RegraDiasPgto_ac"
    Public Const Contato_ac As String = "Contato_ac"
    Public Const Email_ac As String = "Email_ac"
    Public Const AtInat_ac As String = "AtInat_ac"
    Public Const UsrCad_ac As String = "UsrCad_ac"
    Public Const DataCad_ac As String = "DataCad_ac"
    Public Const Confirmado_ac As String = "Confirmado_ac"
    Public Const CodServFrete_ac As String = "CodServFrete_ac"
    Public Const Anexos_ac As String = "Anexos_ac"
    Public Const ControlaEst_ac As String = "ControlaEst_ac"
    Public Const AcompEntrega_ac As String = "AcompEntrega_ac"
    Public Const ValorMinPedFOB_ac As String = "ValorMinPedFOB_ac"
    Public Const Objeto_ac As String = "Objeto_ac"
    ''' <summary>
    ''' Twenty-one constants, one per column, matching the 21 parameters that CreateParameters
    ''' appends and the 21 slots in MyFields.
    ''' </summary>
    Public Const TipoAcordo_ac As String = "TipoAcordo_ac"

End Class
#End Region

#Region "Fields"
    ''' <summary>
    ''' Holds one Field reference per column. Each typed property passes its entry to GetField
    ''' together with the column name.
    ''' </summary>
    Private Class MyFields
        ''' <summary>
        ''' Each auto-implemented property starts as Nothing. The typed properties pass it to
        ''' GetField together with the column name on every read and write.
        ''' </summary>
        Public Property Num_ac As UAUADODB.Field
        Public Property CodForn_ac As UAUADODB.Field
        Public Property DataInicio_ac As UAUADODB.Field
        Public Property DataTermino_ac As UAUADODB.Field
        Public Property UFEntrega_ac As UAUADODB.Field
        Public Property ValorMinPedCIF_ac As UAUADODB.Field
        Public Property DiasPagamento_ac As UAUADODB.Field
        Public Property RegraDiasPgto_ac As UAUADODB.Field
        Public Property Contato_ac As UAUADODB.Field
        Public Property Email_ac As UAUADODB.Field
        Public Property AtInat_ac As UAUADODB.Field
        Public Property UsrCad_ac As UAUADODB.Field
        Public Property DataCad_ac As UAUADODB.Field
        Public Property Confirmado_ac As UAUADODB.Field
        Public Property CodServFrete_ac As UAUADODB.Field
        Public Property Anexos_ac As UAUADODB.Field
        Public Property ControlaEst_ac As UAUADODB.Field
        Public Property AcompEntrega_ac As UAUADODB.Field
        Public Property ValorMinPedFOB_ac As UAUADODB.Field
        Public Property Objeto_ac As UAUADODB.Field
        Public Property TipoAcordo_ac As UAUADODB.Field
    End Class
#End Region


''' <summary>
''' COM-visible copy of ColumnNames. Constants are not exposed through a COM class interface, so
''' each name is re-exposed as a read-only property.
''' </summary>
<ComClass()> _
Public Class AcordoCorporativoColumnNames


    ''' <summary>
    ''' Each getter returns the ColumnNames constant, so COM callers and .NET code use the same
    ''' spelling for every column.
    ''' </summary>
    Public ReadOnly Property Num_ac() As String
        Get
           Return ColumnNames.Num_ac
        End Get
    End Property

    Public ReadOnly Property CodForn_ac() As String
        Get
           Return ColumnNames.CodForn_ac
        End Get
    End Property

    Public ReadOnly Property DataInicio_ac() As String
        Get
           Return ColumnNames.DataInicio_ac
        End Get
    End Property

    Public ReadOnly Property DataTermino_ac() As String
        Get
           Return ColumnNames.DataTermino_ac
        End Get
    End Property

    Public ReadOnly Property UFEntrega_ac() As String
        Get
           Return ColumnNames.UFEntrega_ac
        End Get
    End Property

    Public ReadOnly Property ValorMinPedCIF_ac() As String
        Get
           Return ColumnNames.ValorMinPedCIF_ac
        End Get
    End Property

    Public ReadOnly Property DiasPagamento_ac() As String
        Get
           Return ColumnNames.DiasPagamento_ac
        End Get
    End Property

    Public ReadOnly Property RegraDiasPgto_ac() As String
        Get
           Return ColumnNames.RegraDiasPgto_ac
        End Get
    End Property

    Public ReadOnly Property Contato_ac() As String
        Get
           Return ColumnNames.Contato_ac
        End Get
    End Property

    Public ReadOnly Property Email_ac() As String
        Get
           Return ColumnNames.Email_ac
        End Get
    End Property

    Public ReadOnly Property AtInat_ac() As String
        Get
           Return ColumnNames.AtInat_ac
        End Get
    End Property

    Public ReadOnly Property UsrCad_ac() As String
        Get
           Return ColumnNames.UsrCad_ac
        End Get
    End Property

    Public ReadOnly Property DataCad_ac() As String
        Get
           Return ColumnNames.DataCad_ac
        End Get
    End Property

    Public ReadOnly Property Confirmado_ac() As String
        Get
           Return ColumnNames.Confirmado_ac
        End Get
    End Property

    Public ReadOnly Property CodServFrete_ac() As String
        Get
           Return ColumnNames.CodServFrete_ac
        End Get
    End Property

    Public ReadOnly Property Anexos_ac() As String
        Get
           Return ColumnNames.Anexos_ac
        End Get
    End Property

    Public ReadOnly Property ControlaEst_ac() As String
        Get
           Return ColumnNames.ControlaEst_ac
        End Get
    End Property

    Public ReadOnly Property AcompEntrega_ac() As String
        Get
           Return ColumnNames.AcompEntrega_ac
        End Get
    End Property

    Public ReadOnly Property ValorMinPedFOB_ac() As String
        Get
           Return ColumnNames.ValorMinPedFOB_ac
        End Get
    End Property

    Public ReadOnly Property Objeto_ac() As String
        Get
           Return ColumnNames.Objeto_ac
        End Get
    End Property

    Public ReadOnly Property TipoAcordo_ac() As String
        Get
           Return ColumnNames.TipoAcordo_ac
        End Get
    End Property
End Class

#Region "JoinClause"
    ''' <summary>
    ''' Represents the clause that is used to join to other tables.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        ''' <summary>
        ''' Wraps one JoinParameter. Everything the query uses lives in that JoinParameter, while
        ''' this object holds only its tear-off and the _J caches.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub

        Private _joinparameter As JoinParameter

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter = Nothing

        Public Sub AddResultColumn(ByVal ColumnName As String)

            ' Forwards to the JoinParameter, so result columns added here remain after this
            ' wrapper is discarded, and ClearResultColumn removes them from the same place.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)

        End Sub

        Public Sub ClearResultColumn()

            _joinparameter.ClearResultColumnFromJoinedTable()

        End Sub

        ''' <summary>
        ''' Clears the JoinParameter's conditions and sets the _J caches of this instance back to
        ''' Nothing.
        ''' </summary>
        Protected Sub ClearJoinConditions()

            ' The dictionary is cleared first and then the caches. Clearing only the caches would
            ' let the next property read find the old condition by key and return it again.
            _joinparameter.JoinConditions.Clear()
            _Num_ac_J = Nothing
            _CodForn_ac_J = Nothing
            _DataInicio_ac_J = Nothing
            _DataTermino_ac_J = Nothing
            _UFEntrega_ac_J = Nothing
            _ValorMinPedCIF_ac_J = Nothing
            _DiasPagamento_ac_J = Nothing
            _RegraDiasPgto_ac_J = Nothing
            _Contato_ac_J = Nothing
            _Email_ac_J = Nothing
            _AtInat_ac_J = Nothing
            _UsrCad_ac_J = Nothing
            _DataCad_ac_J = Nothing
            _Confirmado_ac_J = Nothing
            _CodServFrete_ac_J = Nothing
            _Anexos_ac_J = Nothing
            _ControlaEst_ac_J = Nothing
            _AcompEntrega_ac_J = Nothing
            _ValorMinPedFOB_ac_J = Nothing
            _Objeto_ac_J = Nothing
            _TipoAcordo_ac_J = Nothing

        End Sub

        ''' <summary>
        ''' Conditions are keyed by column name. Without FromJoinClause, the key is the bare column,
        ''' for example "CodForn_ac". With one, the column is qualified by that clause's alias, so
        ''' alias "F" gives "[F].[CodForn_ac]".
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim ColumnName As String
            ' With no FromJoinClause, the bare name matches the key the tear-off properties use,
            ' so the two paths meet on one dictionary entry.
            If FromJoinClause Is Nothing Then
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' The alias is read from the other clause's JoinParameter, so that clause's
                ' JoinedAlias must be set before this call builds the qualified key.
                ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            Dim join As JoinCondition
            ' An existing key returns the stored condition unchanged, so the Operand passed on a
            ' repeat call has no effect.
            If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                join = _joinparameter.JoinConditions(ColumnName)
            Else
                join = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)

                _joinparameter.AddJoinCondition(join)
            End If

            Return join

        End Function


#Region "TearOff's"
        ''' <summary>
        ''' Each property looks up or adds a condition under the bare column name. It uses the same
        ''' dictionary as AddJoinCondition, so a tear-off and AddJoinCondition(Nothing, ...) on the
        ''' same column share one condition. These pass "AcordoCorporativo" as the last constructor
        ''' argument, where AddJoinCondition passes Nothing.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' Holds the JoinParameter directly, not the JoinClause, so tear-offs from different
            ''' JoinClause wrappers over the same JoinParameter find and share the same conditions.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_ac() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_ac) Then
                        where = _clause.JoinConditions(ColumnNames.Num_ac)
                    Else
                        ' Created only when the key is absent, so reading Num_ac twice, even
                        ' through different wrappers, returns one condition.
                        where = New JoinCondition(ColumnNames.Num_ac, Parameters.Num_ac, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoCorporativo")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
               End Get
            End Property

            Public ReadOnly Property CodForn_ac() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodForn_ac) Then
                        where = _clause.JoinConditions(ColumnNames.CodForn_ac)
                    Else
                        where = New JoinCondition(ColumnNames.CodForn_ac, Parameters.CodForn_ac, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoCorporativo")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
               End Get
            End Property

            Public ReadOnly Property DataInicio_ac() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataInicio_ac) Then
                        where = _clause.JoinConditions(ColumnNames.DataInicio_ac)
                    Else
                        where = New JoinCondition(ColumnNames.DataInicio_ac, Parameters.DataInicio_ac, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoCorporativo")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
               End Get
            End Property

            Public ReadOnly Property DataTermino_ac() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataTermino_ac) Then
                        where = _clause.JoinConditions(ColumnNames.DataTermino_ac)
                    Else
                        where = New JoinCondition(ColumnNames.DataTermino_ac, Parameters.DataTermino_ac, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoCorporativo")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
               End Get
            End Property

            Public ReadOnly Property UFEntrega_ac() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UFEntrega_ac) Then
                        where = _clause.JoinConditions(ColumnNames.UFEntrega_ac)
                    Else
                        where = New JoinCondition(ColumnNames.UFEntrega_ac, Parameters.UFEntrega_ac, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoCorporativo")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
               End Get
            End Property

            Public ReadOnly Property ValorMinPedCIF_ac() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ValorMinPedCIF_ac) Then
                        where = _clause.JoinConditions(ColumnNames.ValorMinPedCIF_ac)
                    Else
                        where = New JoinCondition(ColumnNames.ValorMinPedCIF_ac, Parameters.ValorMinPedCIF_ac, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoCorporativo")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
               End Get
            End Property

            Public ReadOnly Property DiasPagamento_ac() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DiasPagamento_ac) Then
                        where = _clause.JoinConditions(ColumnNames.DiasPagamento_ac)
                    Else
                        where = New JoinCondition(ColumnNames.DiasPagamento_ac, Parameters.DiasPagamento_ac, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoCorporativo")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
               End Get
            End Property

            Public ReadOnly Property RegraDiasPgto_ac() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.RegraDiasPgto_ac) Then
                        where = _clause.JoinConditions(ColumnNames.RegraDiasPgto_ac)
                    Else
                        where = New JoinCondition(ColumnNames.RegraDiasPgto_ac, Parameters.RegraDiasPgto_ac, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoCorporativo")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
               End Get
            End Property

            Public ReadOnly Property Contato_ac() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Contato_ac) Then
                        where = _clause.JoinConditions(ColumnNames.Contato_ac)
                    Else
                        where = New JoinCondition(ColumnNames.Contato_ac, Parameters.Contato_ac, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoCorporativo")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
               End Get
            End Property

            Public ReadOnly Property Email_ac() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Email_ac) Then
                        where = _clause.JoinConditions(ColumnNames.Email_ac)
                    Else
                        where = New JoinCondition(ColumnNames.Email_ac, Parameters.Email_ac, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoCorporativo")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
               End Get
            End Property

            Public ReadOnly Property AtInat_ac() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.AtInat_ac) Then
                        where = _clause.JoinConditions(ColumnNames.AtInat_ac)
                    Else
                        where = New JoinCondition(ColumnNames.AtInat_ac, Parameters.AtInat_ac, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoCorporativo")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
               End Get
            End Property

            Public ReadOnly Property UsrCad_ac() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_ac) Then
                        where = _clause.JoinConditions(ColumnNames.UsrCad_ac)
                    Else
                        where = New JoinCondition(ColumnNames.UsrCad_ac, Parameters.UsrCad_ac, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoCorporativo")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
               End Get
            End Property

            Public ReadOnly Property DataCad_ac() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_ac) Then
                        where = _clause.JoinConditions(ColumnNames.DataCad_ac)
                    Else
                        where = New JoinCondition(ColumnNames.DataCad_ac, Parameters.DataCad_ac, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoCorporativo")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
               End Get
            End Property

            Public ReadOnly Property Confirmado_ac() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Confirmado_ac) Then
                        where = _clause.JoinConditions(ColumnNames.Confirmado_ac)
                    Else
                        where = New JoinCondition(ColumnNames.Confirmado_ac, Parameters.Confirmado_ac, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoCorporativo")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
               End Get
            End Property

            Public ReadOnly Property CodServFrete_ac() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodServFrete_ac) Then
                        where = _clause.JoinConditions(ColumnNames.CodServFrete_ac)
                    Else
                        where = New JoinCondition(ColumnNames.CodServFrete_ac, Parameters.CodServFrete_ac, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoCorporativo")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
               End Get
            End Property

            Public ReadOnly Property Anexos_ac() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Anexos_ac) Then
                        where = _clause.JoinConditions(ColumnNames.Anexos_ac)
                    Else
                        where = New JoinCondition(ColumnNames.Anexos_ac, Parameters.Anexos_ac, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoCorporativo")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
               End Get
            End Property

            Public ReadOnly Property ControlaEst_ac() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ControlaEst_ac) Then
                        where = _clause.JoinConditions(ColumnNames.ControlaEst_ac)
                    Else
                        where = New JoinCondition(ColumnNames.ControlaEst_ac, Parameters.ControlaEst_ac, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoCorporativo")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
               End Get
            End Property

            Public ReadOnly Property AcompEntrega_ac() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.AcompEntrega_ac) Then
                        where = _clause.JoinConditions(ColumnNames.AcompEntrega_ac)
                    Else
                        where = New JoinCondition(ColumnNames.AcompEntrega_ac, Parameters.AcompEntrega_ac, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoCorporativo")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
               End Get
            End Property

            Public ReadOnly Property ValorMinPedFOB_ac() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ValorMinPedFOB_ac) Then
                        where = _clause.JoinConditions(ColumnNames.ValorMinPedFOB_ac)
                    Else
                        where = New JoinCondition(ColumnNames.ValorMinPedFOB_ac, Parameters.ValorMinPedFOB_ac, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoCorporativo")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
               End Get
            End Property

            Public ReadOnly Property Objeto_ac() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Objeto_ac) Then
                        where = _clause.JoinConditions(ColumnNames.Objeto_ac)
                    Else
                        where = New JoinCondition(ColumnNames.Objeto_ac, Parameters.Objeto_ac, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoCorporativo")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
               End Get
            End Property

            Public ReadOnly Property TipoAcordo_ac() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.TipoAcordo_ac) Then
                        where = _clause.JoinConditions(ColumnNames.TipoAcordo_ac)
                    Else
                        ' TipoAcordo_ac ends the join tear-offs. Like the others, it adds its
                        ' condition under the bare column name only when the dictionary lacks it.
                        where = New JoinCondition(ColumnNames.TipoAcordo_ac, Parameters.TipoAcordo_ac, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoCorporativo")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
               End Get
            End Property


            Private _clause As JoinParameter
        End Class
#End Region

            ''' <summary>
            ''' Cached per JoinClause instance. JoinsProxy.Item returns a new JoinClause on every
            ''' lookup, so this cache lasts only as long as that wrapper, while the conditions
            ''' themselves stay in the JoinParameter.
            ''' </summary>
            Public ReadOnly Property Num_ac() As JoinCondition
                Get
                    ' The _J slot skips the dictionary lookup on repeat reads through this
                    ' wrapper. ClearJoinConditions sets it back to Nothing along with the
                    ' dictionary.
                    If _Num_ac_J Is Nothing Then
                        _Num_ac_J = TearOff.Num_ac
                    End If
                    Return _Num_ac_J
                End Get
            End Property

            Public ReadOnly Property CodForn_ac() As JoinCondition
                Get
                    If _CodForn_ac_J Is Nothing Then
                        _CodForn_ac_J = TearOff.CodForn_ac
                    End If
                    Return _CodForn_ac_J
                End Get
            End Property

            Public ReadOnly Property DataInicio_ac() As JoinCondition
                Get
                    If _DataInicio_ac_J Is Nothing Then
                        _DataInicio_ac_J = TearOff.DataInicio_ac
                    End If
                    Return _DataInicio_ac_J
                End Get
            End Property

            Public ReadOnly Property DataTermino_ac() As JoinCondition
                Get
                    If _DataTermino_ac_J Is Nothing Then
                        _DataTermino_ac_J = TearOff.DataTermino_ac
                    End If
                    Return _DataTermino_ac_J
                End Get
            End Property

            Public ReadOnly Property UFEntrega_ac() As JoinCondition
                Get
                    If _UFEntrega_ac_J Is Nothing Then
                        _UFEntrega_ac_J = TearOff.UFEntrega_ac
                    End If
                    Return _UFEntrega_ac_J
                End Get
            End Property

            Public ReadOnly Property ValorMinPedCIF_ac() As JoinCondition
                Get
                    If _ValorMinPedCIF_ac_J Is Nothing Then
                        _ValorMinPedCIF_ac_J = TearOff.ValorMinPedCIF_ac
                    End If
                    Return _ValorMinPedCIF_ac_J
                End Get
            End Property

            Public ReadOnly Property DiasPagamento_ac() As JoinCondition
                Get
                    If _DiasPagamento_ac_J Is Nothing Then
                        _DiasPagamento_ac_J = TearOff.DiasPagamento_ac
                    End If
                    Return _DiasPagamento_ac_J
                End Get
            End Property

            Public ReadOnly Property RegraDiasPgto_ac() As JoinCondition
                Get
                    If _RegraDiasPgto_ac_J Is Nothing Then
                        _RegraDiasPgto_ac_J = TearOff.RegraDiasPgto_ac
                    End If
                    Return _RegraDiasPgto_ac_J
                End Get
            End Property

            Public ReadOnly Property Contato_ac() As JoinCondition
                Get
                    If _Contato_ac_J Is Nothing Then
                        _Contato_ac_J = TearOff.Contato_ac
                    End If
                    Return _Contato_ac_J
                End Get
            End Property

            Public ReadOnly Property Email_ac() As JoinCondition
                Get
                    If _Email_ac_J Is Nothing Then
                        _Email_ac_J = TearOff.Email_ac
                    End If
                    Return _Email_ac_J
                End Get
            End Property

            Public ReadOnly Property AtInat_ac() As JoinCondition
                Get
                    If _AtInat_ac_J Is Nothing Then
                        _AtInat_ac_J = TearOff.AtInat_ac
                    End If
                    Return _AtInat_ac_J
                End Get
            End Property

            Public ReadOnly Property UsrCad_ac() As JoinCondition
                Get
                    If _UsrCad_ac_J Is Nothing Then
                        _UsrCad_ac_J = TearOff.UsrCad_ac
                    End If
                    Return _UsrCad_ac_J
                End Get
            End Property

            Public ReadOnly Property DataCad_ac() As JoinCondition
                Get
                    If _DataCad_ac_J Is Nothing Then
                        _DataCad_ac_J = TearOff.DataCad_ac
                    End If
                    Return _DataCad_ac_J
                End Get
            End Property

            Public ReadOnly Property Confirmado_ac() As JoinCondition
                Get
                    If _Confirmado_ac_J Is Nothing Then
                        _Confirmado_ac_J = TearOff.Confirmado_ac
                    End If
                    Return _Confirmado_ac_J
                End Get
            End Property

            Public ReadOnly Property CodServFrete_ac() As JoinCondition
                Get
                    If _CodServFrete_ac_J Is Nothing Then
                        _CodServFrete_ac_J = TearOff.CodServFrete_ac
                    End If
                    Return _CodServFrete_ac_J
                End Get
            End Property

            Public ReadOnly Property Anexos_ac() As JoinCondition
                Get
                    If _Anexos_ac_J Is Nothing Then
                        _Anexos_ac_J = TearOff.Anexos_ac
                    End If
                    Return _Anexos_ac_J
                End Get
            End Property

            Public ReadOnly Property ControlaEst_ac() As JoinCondition
                Get
                    If _ControlaEst_ac_J Is Nothing Then
                        _ControlaEst_ac_J = TearOff.ControlaEst_ac
                    End If
                    Return _ControlaEst_ac_J
                End Get
            End Property

            Public ReadOnly Property AcompEntrega_ac() As JoinCondition
                Get
                    If _AcompEntrega_ac_J Is Nothing Then
                        _AcompEntrega_ac_J = TearOff.AcompEntrega_ac
                    End If
                    Return _AcompEntrega_ac_J
                End Get
            End Property

            Public ReadOnly Property ValorMinPedFOB_ac() As JoinCondition
                Get
                    If _ValorMinPedFOB_ac_J Is Nothing Then
                        _ValorMinPedFOB_ac_J = TearOff.ValorMinPedFOB_ac
                    End If
                    Return _ValorMinPedFOB_ac_J
                End Get
            End Property

            Public ReadOnly Property Objeto_ac() As JoinCondition
                Get
                    If _Objeto_ac_J Is Nothing Then
                        _Objeto_ac_J = TearOff.Objeto_ac
                    End If
                    Return _Objeto_ac_J
                End Get
            End Property

            Public ReadOnly Property TipoAcordo_ac() As JoinCondition
                Get
                    If _TipoAcordo_ac_J Is Nothing Then
                        _TipoAcordo_ac_J = TearOff.TipoAcordo_ac
                    End If
                    Return _TipoAcordo_ac_J
                End Get
            End Property


            ''' <summary>
            ''' Every slot here is set back to Nothing by ClearJoinConditions, so a new column needs
            ''' a slot here and a line there.
            ''' </summary>
            Private _Num_ac_J As JoinCondition = Nothing
            Private _CodForn_ac_J As JoinCondition = Nothing
            Private _DataInicio_ac_J As JoinCondition = Nothing
            Private _DataTermino_ac_J As JoinCondition = Nothing
            Private _UFEntrega_ac_J As JoinCondition = Nothing
            Private _ValorMinPedCIF_ac_J As JoinCondition = Nothing
            Private _DiasPagamento_ac_J As JoinCondition = Nothing
            Private _RegraDiasPgto_ac_J As JoinCondition = Nothing
            Private _Contato_ac_J As JoinCondition = Nothing
            Private _Email_ac_J As JoinCondition = Nothing
            Private _AtInat_ac_J As JoinCondition = Nothing
            Private _UsrCad_ac_J As JoinCondition = Nothing
            Private _DataCad_ac_J As JoinCondition = Nothing
            Private _Confirmado_ac_J As JoinCondition = Nothing
            Private _CodServFrete_ac_J As JoinCondition = Nothing
            Private _Anexos_ac_J As JoinCondition = Nothing
            Private _ControlaEst_ac_J As JoinCondition = Nothing
            Private _AcompEntrega_ac_J As JoinCondition = Nothing
            Private _ValorMinPedFOB_ac_J As JoinCondition = Nothing
            Private _Objeto_ac_J As JoinCondition = Nothing
            Private _TipoAcordo_ac_J As JoinCondition = Nothing

    End Class
#End Region

#Region "JoinProxy"
    ''' <summary>
    ''' Constains all the joins for a Query.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an alias that was never added, so callers must check before use.
        ''' Each hit wraps the stored JoinParameter in a new JoinClause.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Contains is checked first, so an alias that was never added returns Nothing
                ' instead of reaching MyBase.Item.
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Constains all the joins for a Query.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Gets a reference to a list of the joins that will be performed when the 
    ''' Query is executed.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get

            ' The proxy is created and handed to Query only once. Later calls return the same
            ' list, so joins accumulate on this entity.
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' SetJoins receives the same instance kept in _joins, so joins added through this
                ' property and those Query uses are one list.
                Me.Query.SetJoins(_joins)
            End If

            Return _joins

        End Get
    End Property

#End Region

End Class
