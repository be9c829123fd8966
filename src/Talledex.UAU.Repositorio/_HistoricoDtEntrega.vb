' Maps rows of the HistoricoDtEntrega table onto an entity backed by an ADO recordset. Typed
' properties and string properties read and write the current row, and the load, insert, update
' and delete commands are built as parameterized SQL text against QuerySource. A five-column
' composite key (Empresa_HDt, Obra_HDt, NumOC_HDt, NumProc_HDt, Num_HDt) drives LoadByPrimaryKey,
' GetDeleteCommand, the FindByPrimaryKey lookups and the info-based Delete. The info-based AddNew,
' Insert, Alter, Delete and GetInfoData move values between this entity and a
' HistoricoDtEntregaInfo, carrying null columns across as nulls. The nested Where, Aggregate and
' Join classes add per-column conditions to the entity's Query, and each caches what it registered
' until its reset clears the cache and the query's list together.
Imports System.Collections.Specialized
Imports System.Text

Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
'''	Abstract base class for HistoricoDtEntrega table from UAU database
'''	A clase pública equivalente é a classe HistoricoDtEntrega.
''' </summary>
Public MustInherit Class _HistoricoDtEntrega
    Inherits SqlClientEntity

    ''' <summary>
    ''' One Field slot per column. Each typed property passes its slot together with the matching
    ''' ColumnNames constant to GetField, so a new column needs both a MyFields slot and a constant,
    ''' and the two must name the same column.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Created on first access to Where and reused for the life of the entity. Conditions added
    ''' through it accumulate in the Query until WhereClauseReset is called.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Created on first access to Aggregate and reused for the life of the entity. Aggregate
    ''' parameters accumulate until AggregateClauseReset is called.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Created on first access to Joins, which is also when it is handed to Query.SetJoins. Later
    ''' accesses return the same proxy without calling SetJoins again.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    Public Sub New()
        ' QuerySource names the table in every SQL string built below (SELECT, INSERT, DELETE) and
        ' in the WHERE registrations made by the tear-offs. A derived class that changes it
        ' redirects all of them at once.
        Me.QuerySource = "HistoricoDtEntrega"
    End Sub

    ''' <summary>
    ''' Forwards to the base AddNew. It is redeclared with Overloads so this parameterless form sits
    ''' beside the AddNew overload that takes an info.
    ''' </summary>
    Public Overloads Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean

        ' No parameters are needed to read the whole table, so Nothing is passed in place of a
        ' parameter dictionary.
        Dim parms As ListDictionary = Nothing

        ' Plain text command over the whole table. The Boolean result is whatever LoadFromSql
        ' reports.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Loads the row whose five key values match the arguments and returns the LoadFromSql result.
    ''' The SQL is assembled in three pieces: the parameter declaration text from
    ''' CriaDeclaracaoParametros, then the SELECT up to WHERE, then the key predicate from
    ''' GetWherePrimaryKey, appended in the return statement.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(Empresa_HDt As Short, NumOC_HDt As Integer, NumProc_HDt As Integer, Num_HDt As Integer, Obra_HDt As String) As Boolean

        ' Parameter dictionary keyed by Parameter objects from the Parameters class. Each read of
        ' a Parameters property creates a new object, so every key here is distinct.
        Dim parms As ListDictionary = New ListDictionary()
        Dim whereSql As String = ""

        ' Parameters go in as Empresa, Obra, NumOC, NumProc, Num, and that is the order
        ' CriaDeclaracaoParametros sees them. The values come from the method arguments, not from
        ' the current row.
        parms.Add(_HistoricoDtEntrega.Parameters.Empresa_HDt, Empresa_HDt)
        parms.Add(_HistoricoDtEntrega.Parameters.Obra_HDt, Obra_HDt)
        parms.Add(_HistoricoDtEntrega.Parameters.NumOC_HDt, NumOC_HDt)
        parms.Add(_HistoricoDtEntrega.Parameters.NumProc_HDt, NumProc_HDt)
        parms.Add(_HistoricoDtEntrega.Parameters.Num_HDt, Num_HDt)
        ' The declaration text is produced first and becomes the start of the SQL string, so
        ' everything after it is appended with &.
        Dim Sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)

        ' whereSql is still empty at this point, so the string ends at "WHERE ". The predicate is
        ' added by the concatenation in the return statement.
        Sql = Sql & "SELECT * FROM [" + Me.QuerySource + "] WHERE " + whereSql

        ' The key predicate is fetched only after the SELECT prefix is built. The return below
        ' appends it after "WHERE ".
        whereSql = Me.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(Sql + whereSql, parms, CommandTypeEnum.adCmdText)

    End Function

    Public Function ColumnNamesCOM() As HistoricoDtEntregaColumnNames
        ' A Static local in an instance method keeps one value per entity instance. After the
        ' first call, every call on the same entity returns the same HistoricoDtEntregaColumnNames
        ' object.
        Static objColumnNames As HistoricoDtEntregaColumnNames
        If objColumnNames Is Nothing Then
            objColumnNames = New HistoricoDtEntregaColumnNames()
        End If
        Return objColumnNames
    End Function

    ''' <summary>
    ''' Typed accessors for the current row. Each one pairs the column's MyFields slot with its
    ''' ColumnNames constant and converts through the base class's typed Get and Set helpers.
    ''' Empresa_HDt is a Short, matching the SmallInt parameter declared for it in Parameters.
    ''' </summary>
    Public Overridable Property Empresa_HDt As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_HDt, _HistoricoDtEntrega.ColumnNames.Empresa_HDt))
        End Get

        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_HDt, _HistoricoDtEntrega.ColumnNames.Empresa_HDt), Value)
        End Set
    End Property

    ''' <summary>
    ''' Obra_HDt is the only String member of the key. That is why ValidaDadosNotNull checks it for
    ''' Nothing. Its parameter is VarChar with size 5.
    ''' </summary>
    Public Overridable Property Obra_HDt As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_HDt, _HistoricoDtEntrega.ColumnNames.Obra_HDt))
        End Get

        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Obra_HDt, _HistoricoDtEntrega.ColumnNames.Obra_HDt), Value)
        End Set
    End Property

    ''' <summary>
    ''' Integer key column. It is sent as an Int parameter and copied without a null check in AddNew
    ''' and GetInfoData.
    ''' </summary>
    Public Overridable Property NumOC_HDt As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumOC_HDt, _HistoricoDtEntrega.ColumnNames.NumOC_HDt))
        End Get

        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumOC_HDt, _HistoricoDtEntrega.ColumnNames.NumOC_HDt), Value)
        End Set
    End Property

    ''' <summary>
    ''' Integer key column with the same handling as NumOC_HDt. It appears in the key predicate, the
    ''' delete parameters and the FindByPrimaryKey infos.
    ''' </summary>
    Public Overridable Property NumProc_HDt As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumProc_HDt, _HistoricoDtEntrega.ColumnNames.NumProc_HDt))
        End Get

        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumProc_HDt, _HistoricoDtEntrega.ColumnNames.NumProc_HDt), Value)
        End Set
    End Property

    ''' <summary>
    ''' Non-key DateTime column. AddNew and GetInfoData test it with IsColumnNull before copying,
    ''' which they do not do for the key columns.
    ''' </summary>
    Public Overridable Property DataEntrega_HDt As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataEntrega_HDt, _HistoricoDtEntrega.ColumnNames.DataEntrega_HDt))
        End Get

        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataEntrega_HDt, _HistoricoDtEntrega.ColumnNames.DataEntrega_HDt), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte maps to the TinyInt parameter, so stored values run from 0 to 255.
    ''' </summary>
    Public Overridable Property Anexos_HDt As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Anexos_HDt, _HistoricoDtEntrega.ColumnNames.Anexos_HDt))
        End Get

        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Anexos_HDt, _HistoricoDtEntrega.ColumnNames.Anexos_HDt), Value)
        End Set
    End Property

    ''' <summary>
    ''' String column paired with a VarChar parameter of size 8.
    ''' </summary>
    Public Overridable Property UsrAlt_HDt As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_HDt, _HistoricoDtEntrega.ColumnNames.UsrAlt_HDt))
        End Get

        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrAlt_HDt, _HistoricoDtEntrega.ColumnNames.UsrAlt_HDt), Value)
        End Set
    End Property

    ''' <summary>
    ''' Non-key DateTime column. Null state is carried across by AddNew and GetInfoData through
    ''' IsColumnNull.
    ''' </summary>
    Public Overridable Property DataAlt_HDt As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_HDt, _HistoricoDtEntrega.ColumnNames.DataAlt_HDt))
        End Get

        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_HDt, _HistoricoDtEntrega.ColumnNames.DataAlt_HDt), Value)
        End Set
    End Property

    ''' <summary>
    ''' Non-key DateTime column with the same null handling as the other dates.
    ''' </summary>
    Public Overridable Property DataRealEnt_HDt As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataRealEnt_HDt, _HistoricoDtEntrega.ColumnNames.DataRealEnt_HDt))
        End Get

        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataRealEnt_HDt, _HistoricoDtEntrega.ColumnNames.DataRealEnt_HDt), Value)
        End Set
    End Property

    ''' <summary>
    ''' UsrRealEnt_HDT ends in an upper-case T. The property, the ColumnNames constant, the COM
    ''' column name and the parameter name all use this spelling and must stay in step.
    ''' </summary>
    Public Overridable Property UsrRealEnt_HDT As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrRealEnt_HDT, _HistoricoDtEntrega.ColumnNames.UsrRealEnt_HDT))
        End Get

        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrRealEnt_HDT, _HistoricoDtEntrega.ColumnNames.UsrRealEnt_HDT), Value)
        End Set
    End Property

    ''' <summary>
    ''' Num_HDt is the fifth key column. Like the other key members, it is copied unconditionally in
    ''' AddNew, GetInfoData and both Delete paths.
    ''' </summary>
    Public Overridable Property Num_HDt As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_HDt, _HistoricoDtEntrega.ColumnNames.Num_HDt))
        End Get

        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Num_HDt, _HistoricoDtEntrega.ColumnNames.Num_HDt), Value)
        End Set
    End Property

    ''' <summary>
    ''' DataConf_HDT also ends in an upper-case T, matching its constant and its parameter name.
    ''' </summary>
    Public Overridable Property DataConf_HDT As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataConf_HDT, _HistoricoDtEntrega.ColumnNames.DataConf_HDT))
        End Get

        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataConf_HDT, _HistoricoDtEntrega.ColumnNames.DataConf_HDT), Value)
        End Set
    End Property


    ''' <summary>
    ''' String views of the columns. The getter returns String.Empty for a null column instead of
    ''' calling the converter. The setter treats String.Empty as a request to null the column, and
    ''' otherwise parses the text with SetShortAsString and assigns the result through the typed
    ''' property. In VB, comparing Nothing with String.Empty gives True, so assigning Nothing also
    ''' nulls the column.
    ''' </summary>
    Public Overridable Property s_Empresa_HDt As String
        Get
            If Me.IsColumnNull(_HistoricoDtEntrega.ColumnNames.Empresa_HDt) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_HDt, _HistoricoDtEntrega.ColumnNames.Empresa_HDt))
            End If

        End Get
        Set(ByVal Value As String)

            ' Example: s_Empresa_HDt = "" nulls Empresa_HDt, and reading s_Empresa_HDt afterwards
            ' returns "". s_Empresa_HDt = "3" stores 3 through Empresa_HDt.
            If String.Empty = Value Then
                Me.SetColumnNull(_HistoricoDtEntrega.ColumnNames.Empresa_HDt)
            Else
                Empresa_HDt = MyBase.SetShortAsString(Value)
            End If

        End Set

    End Property

    ''' <summary>
    ''' Same pattern for Obra_HDt. Because an empty string nulls the column, an empty Obra code
    ''' cannot be stored through this property, only through Obra_HDt itself.
    ''' </summary>
    Public Overridable Property s_Obra_HDt As String
        Get
            If Me.IsColumnNull(_HistoricoDtEntrega.ColumnNames.Obra_HDt) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_HDt, _HistoricoDtEntrega.ColumnNames.Obra_HDt))
            End If

        End Get
        Set(ByVal Value As String)

            If String.Empty = Value Then
                Me.SetColumnNull(_HistoricoDtEntrega.ColumnNames.Obra_HDt)
            Else
                Obra_HDt = MyBase.SetStringAsString(Value)
            End If

        End Set

    End Property

    ''' <summary>
    ''' Integer text is parsed by SetIntegerAsString before the assignment. How non-numeric text is
    ''' handled is left to that base helper.
    ''' </summary>
    Public Overridable Property s_NumOC_HDt As String
        Get
            If Me.IsColumnNull(_HistoricoDtEntrega.ColumnNames.NumOC_HDt) Then
                Return String.Empty
            Else
                ' The null test runs before this call, so GetIntegerAsString is reached only for a
                ' column that holds a value.
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumOC_HDt, _HistoricoDtEntrega.ColumnNames.NumOC_HDt))
            End If

        End Get
        Set(ByVal Value As String)

            If String.Empty = Value Then
                Me.SetColumnNull(_HistoricoDtEntrega.ColumnNames.NumOC_HDt)
            Else
                NumOC_HDt = MyBase.SetIntegerAsString(Value)
            End If

        End Set

    End Property

    ''' <summary>
    ''' Same Integer pattern as s_NumOC_HDt, applied to the NumProc_HDt key column.
    ''' </summary>
    Public Overridable Property s_NumProc_HDt As String
        Get
            If Me.IsColumnNull(_HistoricoDtEntrega.ColumnNames.NumProc_HDt) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProc_HDt, _HistoricoDtEntrega.ColumnNames.NumProc_HDt))
            End If

        End Get
        Set(ByVal Value As String)

            If String.Empty = Value Then
                Me.SetColumnNull(_HistoricoDtEntrega.ColumnNames.NumProc_HDt)
            Else
                NumProc_HDt = MyBase.SetIntegerAsString(Value)
            End If

        End Set

    End Property

    ''' <summary>
    ''' Date text is parsed by SetDateTimeAsString and formatted back by GetDateTimeAsString. The
    ''' text format is decided by those base helpers, not here.
    ''' </summary>
    Public Overridable Property s_DataEntrega_HDt As String
        Get
            If Me.IsColumnNull(_HistoricoDtEntrega.ColumnNames.DataEntrega_HDt) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataEntrega_HDt, _HistoricoDtEntrega.ColumnNames.DataEntrega_HDt))
            End If

        End Get
        Set(ByVal Value As String)

            If String.Empty = Value Then
                Me.SetColumnNull(_HistoricoDtEntrega.ColumnNames.DataEntrega_HDt)
            Else
                DataEntrega_HDt = MyBase.SetDateTimeAsString(Value)
            End If

        End Set

    End Property

    ''' <summary>
    ''' The parsed result is a Byte, so only values that fit in 0 to 255 reach Anexos_HDt through
    ''' this setter.
    ''' </summary>
    Public Overridable Property s_Anexos_HDt As String
        Get
            If Me.IsColumnNull(_HistoricoDtEntrega.ColumnNames.Anexos_HDt) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_HDt, _HistoricoDtEntrega.ColumnNames.Anexos_HDt))
            End If

        End Get
        Set(ByVal Value As String)

            If String.Empty = Value Then
                Me.SetColumnNull(_HistoricoDtEntrega.ColumnNames.Anexos_HDt)
            Else
                Anexos_HDt = MyBase.SetByteAsString(Value)
            End If

        End Set

    End Property

    ''' <summary>
    ''' String column. A non-empty value passes through SetStringAsString before it is stored.
    ''' </summary>
    Public Overridable Property s_UsrAlt_HDt As String
        Get
            If Me.IsColumnNull(_HistoricoDtEntrega.ColumnNames.UsrAlt_HDt) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_HDt, _HistoricoDtEntrega.ColumnNames.UsrAlt_HDt))
            End If

        End Get
        Set(ByVal Value As String)

            If String.Empty = Value Then
                Me.SetColumnNull(_HistoricoDtEntrega.ColumnNames.UsrAlt_HDt)
            Else
                UsrAlt_HDt = MyBase.SetStringAsString(Value)
            End If

        End Set

    End Property

    ''' <summary>
    ''' Date pattern as for s_DataEntrega_HDt: empty text means null and any other text is parsed as
    ''' a date.
    ''' </summary>
    Public Overridable Property s_DataAlt_HDt As String
        Get
            If Me.IsColumnNull(_HistoricoDtEntrega.ColumnNames.DataAlt_HDt) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_HDt, _HistoricoDtEntrega.ColumnNames.DataAlt_HDt))
            End If

        End Get
        Set(ByVal Value As String)

            If String.Empty = Value Then
                Me.SetColumnNull(_HistoricoDtEntrega.ColumnNames.DataAlt_HDt)
            Else
                DataAlt_HDt = MyBase.SetDateTimeAsString(Value)
            End If

        End Set

    End Property

    ''' <summary>
    ''' Same date pattern, applied to DataRealEnt_HDt.
    ''' </summary>
    Public Overridable Property s_DataRealEnt_HDt As String
        Get
            If Me.IsColumnNull(_HistoricoDtEntrega.ColumnNames.DataRealEnt_HDt) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataRealEnt_HDt, _HistoricoDtEntrega.ColumnNames.DataRealEnt_HDt))
            End If

        End Get
        Set(ByVal Value As String)

            If String.Empty = Value Then
                Me.SetColumnNull(_HistoricoDtEntrega.ColumnNames.DataRealEnt_HDt)
            Else
                DataRealEnt_HDt = MyBase.SetDateTimeAsString(Value)
            End If

        End Set

    End Property

    ''' <summary>
    ''' String pattern. The upper-case T in the name matches UsrRealEnt_HDT.
    ''' </summary>
    Public Overridable Property s_UsrRealEnt_HDT As String
        Get
            If Me.IsColumnNull(_HistoricoDtEntrega.ColumnNames.UsrRealEnt_HDT) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrRealEnt_HDT, _HistoricoDtEntrega.ColumnNames.UsrRealEnt_HDT))
            End If

        End Get
        Set(ByVal Value As String)

            If String.Empty = Value Then
                Me.SetColumnNull(_HistoricoDtEntrega.ColumnNames.UsrRealEnt_HDT)
            Else
                UsrRealEnt_HDT = MyBase.SetStringAsString(Value)
            End If

        End Set

    End Property

    ''' <summary>
    ''' Integer pattern on the last key column. Writing "" here nulls a key column of the current
    ''' row.
    ''' </summary>
    Public Overridable Property s_Num_HDt As String
        Get
            If Me.IsColumnNull(_HistoricoDtEntrega.ColumnNames.Num_HDt) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_HDt, _HistoricoDtEntrega.ColumnNames.Num_HDt))
            End If

        End Get
        Set(ByVal Value As String)

            If String.Empty = Value Then
                Me.SetColumnNull(_HistoricoDtEntrega.ColumnNames.Num_HDt)
            Else
                Num_HDt = MyBase.SetIntegerAsString(Value)
            End If

        End Set

    End Property

    ''' <summary>
    ''' Date pattern on DataConf_HDT. Empty text nulls it, as with the other dates.
    ''' </summary>
    Public Overridable Property s_DataConf_HDT As String
        Get
            If Me.IsColumnNull(_HistoricoDtEntrega.ColumnNames.DataConf_HDT) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataConf_HDT, _HistoricoDtEntrega.ColumnNames.DataConf_HDT))
            End If

        End Get
        Set(ByVal Value As String)

            If String.Empty = Value Then
                Me.SetColumnNull(_HistoricoDtEntrega.ColumnNames.DataConf_HDT)
            Else
                DataConf_HDT = MyBase.SetDateTimeAsString(Value)
            End If

        End Set

    End Property

    ''' <summary>
    ''' Lazily creates one WhereClause bound to this entity. Callers add conditions through its
    ''' column properties and remove them with WhereClauseReset.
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
    ''' Lazily creates one AggregateClause bound to this entity. Registered aggregate parameters
    ''' stay in the Query until AggregateClauseReset.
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
    ''' Builds an INSERT whose column list and '?' placeholders both come from the parameters that
    ''' CreateParameters appends. The two lists therefore have the same length and order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As Command = New CommandClass()
        Dim Columns As StringBuilder = New StringBuilder()
        Dim Values As StringBuilder = New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)
        ' Each column name is the parameter name with every '@' removed, wrapped in brackets:
        ' @Empresa_HDt yields "[Empresa_HDt],". Each parameter also adds one '?', so the
        ' placeholders line up by position with the columns.
        For Each parm As UAUADODB.Parameter In cmd.Parameters
            Columns.Append("[")
            Columns.Append(parm.Name.Replace("@", ""))
            Columns.Append("],")
            Values.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma. With the twelve parameters this gives
        ' "[Empresa_HDt],[Obra_HDt],...,[DataConf_HDT]" and twelve '?' marks. Neither builder is
        ' empty here, because CreateParameters always appends twelve parameters.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, Columns.ToString(0, Columns.Length - 1), Values.ToString(0, Values.Length - 1))

        Return cmd

    End Function


    ''' <summary>
    ''' Uses the same twelve parameters as the insert. The statement text is produced by the base
    ''' GetSQLUpdate from that parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd

    End Function


    ''' <summary>
    ''' Only the five key parameters are appended, in the order Empresa, Obra, NumOC, NumProc, Num.
    ''' The command text is their declaration text followed by the DELETE and the key predicate from
    ''' GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim losColumns As StringBuilder = New StringBuilder()

        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.Empresa_HDt)
        cmd.Parameters.Append(Parameters.Obra_HDt)
        cmd.Parameters.Append(Parameters.NumOC_HDt)
        cmd.Parameters.Append(Parameters.NumProc_HDt)
        cmd.Parameters.Append(Parameters.Num_HDt)

        ' CommandText is assigned here and then extended with &=, so the declaration text has to
        ' be set first.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

        Return cmd

    End Function


    ''' <summary>
    ''' Appends all twelve column parameters. Each read of a Parameters property creates a new
    ''' Parameter, so every command gets its own objects. The append order sets the INSERT column
    ''' order, so a new column has to be added here as well as in Parameters, ColumnNames, MyFields
    ''' and the typed properties.
    ''' </summary>
    Private Sub CreateParameters(cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.Empresa_HDt)
        cmd.Parameters.Append(Parameters.Obra_HDt)
        cmd.Parameters.Append(Parameters.NumOC_HDt)
        cmd.Parameters.Append(Parameters.NumProc_HDt)
        cmd.Parameters.Append(Parameters.DataEntrega_HDt)
        cmd.Parameters.Append(Parameters.Anexos_HDt)
        cmd.Parameters.Append(Parameters.UsrAlt_HDt)
        cmd.Parameters.Append(Parameters.DataAlt_HDt)
        cmd.Parameters.Append(Parameters.DataRealEnt_HDt)
        cmd.Parameters.Append(Parameters.UsrRealEnt_HDT)
        cmd.Parameters.Append(Parameters.Num_HDt)
        cmd.Parameters.Append(Parameters.DataConf_HDT)
    End Sub


    ''' <summary>
    ''' Key column names returned to the base class, in the order Empresa, NumOC, NumProc, Num,
    ''' Obra. This is the same five-column key used by LoadByPrimaryKey and GetDeleteCommand.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Empresa_HDt", "NumOC_HDt", "NumProc_HDt", "Num_HDt", "Obra_HDt"}
    End Function

    ''' <summary>
    ''' Positions the cursor by zero-based index, counting from the first row. An Index of 0 or
    ''' less rewinds to the first row. An Index of 2 steps twice and lands on the third row. An
    ''' Index at or above RowCount steps RowCount - 1 times; with 3 rows, an Index of 7 calls
    ''' MoveNext twice and ends on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer

        ' This branch also runs when RowCount is 0 and Index is 0. The loop then goes from 0 To
        ' -2, so it never executes and only Rewind happens.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' Negative indexes are treated like 0: the cursor simply rewinds to the first row.
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            For i = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' The proxy is registered with Query through SetJoins only when it is created, so the query
    ''' and this property refer to the same JoinsProxy afterwards.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

#Region "Validação e manutenção"
    ''' <summary>
    ''' Checks run before AddNew, Insert and Alter. The Try/Catch rethrows with a bare Throw, which
    ''' keeps the original stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objHistoricoDtEntregaInfo As HistoricoDtEntregaInfo)
        Try
            ValidaDadosNotNull(objHistoricoDtEntregaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Empresa_HDt As Short, ByVal NumOC_HDt As Integer, ByVal NumProc_HDt As Integer, ByVal Num_HDt As Integer, ByVal Obra_HDt As String)
    End Sub

    ''' <summary>
    ''' Collects the names of required members that are Nothing into a comma-terminated list and
    ''' throws ExceptionValoresInvalidos with it. Only Obra_HDt can be Nothing, because the other
    ''' key members are Short or Integer value types. For an info whose Obra_HDt is Nothing, the
    ''' list passed is "Obra_HDt,".
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objHistoricoDtEntregaInfo As HistoricoDtEntregaInfo)
        Dim strCampos As String = ""
        Try
            If objHistoricoDtEntregaInfo.Obra_HDt Is Nothing Then
                strCampos &= "Obra_HDt,"
            End If
            ' A non-empty list means at least one required member was missing. An empty list means
            ' the method returns without throwing.
            If strCampos <> "" Then
                Throw New ExceptionValoresInvalidos("", strCampos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Writes an info's values into the entity. When rows are loaded, it first looks for a row with
    ''' the same key. If one is found, the cursor stays on it and its values are overwritten;
    ''' otherwise a new row is added. Calling it twice with the same key therefore changes one
    ''' loaded row instead of adding a second.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objHistoricoDtEntregaInfo As HistoricoDtEntregaInfo)
        Try
            ValidaDados(objHistoricoDtEntregaInfo)
            ' With no rows loaded there is nothing to search, so a new row is added directly.
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objHistoricoDtEntregaInfo)
                ' EOF after FindByPrimaryKey means no loaded row has this key, so a new row is
                ' needed.
                If CType(Me.DefaultView, RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Key members are copied unconditionally. The remaining columns follow the info's null
            ' flags, so a column that is null in the info is set null here instead of receiving
            ' the info's member value.
            Empresa_HDt = objHistoricoDtEntregaInfo.Empresa_HDt
            Obra_HDt = objHistoricoDtEntregaInfo.Obra_HDt
            NumOC_HDt = objHistoricoDtEntregaInfo.NumOC_HDt
            NumProc_HDt = objHistoricoDtEntregaInfo.NumProc_HDt
            ' Example: if the info reports DataEntrega_HDt as null, SetColumnNull clears it on the
            ' current row. An earlier value on an overwritten row is not kept.
            If objHistoricoDtEntregaInfo.IsColumnNull(objHistoricoDtEntregaInfo.ColumnNames().DataEntrega_HDt) Then
                MyBase.SetColumnNull(objHistoricoDtEntregaInfo.ColumnNames().DataEntrega_HDt)
            Else
                DataEntrega_HDt = objHistoricoDtEntregaInfo.DataEntrega_HDt
            End If
            If objHistoricoDtEntregaInfo.IsColumnNull(objHistoricoDtEntregaInfo.ColumnNames().Anexos_HDt) Then
                MyBase.SetColumnNull(objHistoricoDtEntregaInfo.ColumnNames().Anexos_HDt)
            Else
                Anexos_HDt = objHistoricoDtEntregaInfo.Anexos_HDt
            End If
            If objHistoricoDtEntregaInfo.IsColumnNull(objHistoricoDtEntregaInfo.ColumnNames().UsrAlt_HDt) Then
                MyBase.SetColumnNull(objHistoricoDtEntregaInfo.ColumnNames().UsrAlt_HDt)
            Else
                UsrAlt_HDt = objHistoricoDtEntregaInfo.UsrAlt_HDt
            End If
            If objHistoricoDtEntregaInfo.IsColumnNull(objHistoricoDtEntregaInfo.ColumnNames().DataAlt_HDt) Then
                MyBase.SetColumnNull(objHistoricoDtEntregaInfo.ColumnNames().DataAlt_HDt)
            Else
                DataAlt_HDt = objHistoricoDtEntregaInfo.DataAlt_HDt
            End If
            If objHistoricoDtEntregaInfo.IsColumnNull(objHistoricoDtEntregaInfo.ColumnNames().DataRealEnt_HDt) Then
                MyBase.SetColumnNull(objHistoricoDtEntregaInfo.ColumnNames().DataRealEnt_HDt)
            Else
                DataRealEnt_HDt = objHistoricoDtEntregaInfo.DataRealEnt_HDt
            End If
            If objHistoricoDtEntregaInfo.IsColumnNull(objHistoricoDtEntregaInfo.ColumnNames().UsrRealEnt_HDT) Then
                MyBase.SetColumnNull(objHistoricoDtEntregaInfo.ColumnNames().UsrRealEnt_HDT)
            Else
                UsrRealEnt_HDT = objHistoricoDtEntregaInfo.UsrRealEnt_HDT
            End If
            ' Num_HDt is copied without a null check, like the other four key members above.
            Num_HDt = objHistoricoDtEntregaInfo.Num_HDt
            If objHistoricoDtEntregaInfo.IsColumnNull(objHistoricoDtEntregaInfo.ColumnNames().DataConf_HDT) Then
                MyBase.SetColumnNull(objHistoricoDtEntregaInfo.ColumnNames().DataConf_HDT)
            Else
                DataConf_HDT = objHistoricoDtEntregaInfo.DataConf_HDT
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates the info, then hands it to the base Insert. Nothing reaches the base call when
    ''' ValidaDados throws.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objHistoricoDtEntregaInfo As HistoricoDtEntregaInfo)
        Try
            ValidaDados(objHistoricoDtEntregaInfo)
            MyBase.Insert(objHistoricoDtEntregaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates the info, then hands it to the base Alter. The same ExceptionValoresInvalidos is
    ''' raised for a Nothing Obra_HDt as on insert.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objHistoricoDtEntregaInfo As HistoricoDtEntregaInfo)
        Try
            ValidaDados(objHistoricoDtEntregaInfo)
            MyBase.Alter(objHistoricoDtEntregaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info holding only the five key values and delegates to the info overload, so both
    ''' Delete forms follow one path.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Empresa_HDt As Short, ByVal NumOC_HDt As Integer, ByVal NumProc_HDt As Integer, ByVal Num_HDt As Integer, ByVal Obra_HDt As String)
        Try
            ValidaDELETE(Empresa_HDt, NumOC_HDt, NumProc_HDt, Num_HDt, Obra_HDt)
            Dim objInfo As HistoricoDtEntregaInfo = New HistoricoDtEntregaInfo()
            objInfo.Empresa_HDt = Empresa_HDt
            objInfo.Obra_HDt = Obra_HDt
            objInfo.NumOC_HDt = NumOC_HDt
            objInfo.NumProc_HDt = NumProc_HDt
            objInfo.Num_HDt = Num_HDt
            Delete(objInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the row with the info's key through the base Delete. It then also removes any
    ''' matching row from the loaded recordset, so the in-memory data stops showing it.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objHistoricoDtEntregaInfo As HistoricoDtEntregaInfo)
        Dim objHistoricoDtEntrega As HistoricoDtEntrega = New HistoricoDtEntrega()
        Try
            ValidaDELETE(objHistoricoDtEntregaInfo.Empresa_HDt, objHistoricoDtEntregaInfo.NumOC_HDt, objHistoricoDtEntregaInfo.NumProc_HDt, objHistoricoDtEntregaInfo.Num_HDt, objHistoricoDtEntregaInfo.Obra_HDt)
            MyBase.Delete(objHistoricoDtEntregaInfo)
            ' Skipped when no rows are loaded, since there is nothing to remove locally.
            If MyBase.RowCount <> 0 Then
                ' ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro bracket the lookup and the
                ' removal. FindByPrimaryKey moves the cursor, so this pair must stay around both
                ' steps.
                MyBase.ArmazenarPosicaoEFiltro()
                ' A fresh info holding only the key values is used for the lookup, so the caller's
                ' info is not passed to FindByPrimaryKey.
                Dim objInfo As HistoricoDtEntregaInfo = New HistoricoDtEntregaInfo()
                objInfo.Empresa_HDt = objHistoricoDtEntregaInfo.Empresa_HDt
                objInfo.Obra_HDt = objHistoricoDtEntregaInfo.Obra_HDt
                objInfo.NumOC_HDt = objHistoricoDtEntregaInfo.NumOC_HDt
                objInfo.NumProc_HDt = objHistoricoDtEntregaInfo.NumProc_HDt
                objInfo.Num_HDt = objHistoricoDtEntregaInfo.Num_HDt
                MyBase.FindByPrimaryKey(objInfo)
                ' Delete with adAffectCurrent removes only the current row of the ADO recordset.
                ' AcceptChanges for that same row follows immediately.
                If Not CType(Me.DefaultView, RecordsetClass).EOF Then
                    CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info. The copy is skipped when the view is at EOF
    ''' or BOF, which for an ADO recordset means it has no current row. In that case the info
    ''' comes back with nothing set.
    ''' </summary>
    Public Function GetInfoData() As HistoricoDtEntregaInfo
        Dim objInfo As HistoricoDtEntregaInfo = New HistoricoDtEntregaInfo()
        If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
            ' Key members are copied without a null check. Other columns are copied only when not
            ' null, so a null column leaves the info's member untouched.
            objInfo.Empresa_HDt = Empresa_HDt
            objInfo.Obra_HDt = Obra_HDt
            objInfo.NumOC_HDt = NumOC_HDt
            objInfo.NumProc_HDt = NumProc_HDt
            If Not MyBase.IsColumnNull(_HistoricoDtEntrega.ColumnNames.DataEntrega_HDt) Then
                objInfo.DataEntrega_HDt = DataEntrega_HDt
            End If
            If Not MyBase.IsColumnNull(_HistoricoDtEntrega.ColumnNames.Anexos_HDt) Then
                objInfo.Anexos_HDt = Anexos_HDt
            End If
            If Not MyBase.IsColumnNull(_HistoricoDtEntrega.ColumnNames.UsrAlt_HDt) Then
                objInfo.UsrAlt_HDt = UsrAlt_HDt
            End If
            If Not MyBase.IsColumnNull(_HistoricoDtEntrega.ColumnNames.DataAlt_HDt) Then
                objInfo.DataAlt_HDt = DataAlt_HDt
            End If
            If Not MyBase.IsColumnNull(_HistoricoDtEntrega.ColumnNames.DataRealEnt_HDt) Then
                objInfo.DataRealEnt_HDt = DataRealEnt_HDt
            End If
            If Not MyBase.IsColumnNull(_HistoricoDtEntrega.ColumnNames.UsrRealEnt_HDT) Then
                objInfo.UsrRealEnt_HDT = UsrRealEnt_HDT
            End If
            ' Num_HDt is copied unconditionally, like the other key members.
            objInfo.Num_HDt = Num_HDt
            If Not MyBase.IsColumnNull(_HistoricoDtEntrega.ColumnNames.DataConf_HDT) Then
                objInfo.DataConf_HDT = DataConf_HDT
            End If
        End If
        Return objInfo
    End Function
#End Region

#Region "Parameters"
    ''' <summary>
    ''' Factory properties for the column parameters. Each read calls CriaADODBAParameter again, so
    ''' two reads return two separate Parameter objects. The names carry the '@' prefix that
    ''' GetInsertCommand and AddJoinCondition strip to get column names.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Class Parameters

        Public Shared ReadOnly Property Empresa_HDt As UAUADODB.Parameter
            Get
                ' SmallInt matches the Short property. Size 0 is passed for the fixed-size types.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_HDt", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_HDt As UAUADODB.Parameter
            Get
                ' VarChar of size 5. The three string columns are the only parameters given a
                ' nonzero size.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_HDt", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property NumOC_HDt As UAUADODB.Parameter
            Get
                ' Int parameter for the Integer key column NumOC_HDt.
                Return UAUADODBUtil.CriaADODBAParameter("@NumOC_HDt", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumProc_HDt As UAUADODB.Parameter
            Get
                ' Int parameter for the Integer key column NumProc_HDt.
                Return UAUADODBUtil.CriaADODBAParameter("@NumProc_HDt", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataEntrega_HDt As UAUADODB.Parameter
            Get
                ' DateTime parameter with size 0, as for every date column here.
                Return UAUADODBUtil.CriaADODBAParameter("@DataEntrega_HDt", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_HDt As UAUADODB.Parameter
            Get
                ' TinyInt matches the Byte property Anexos_HDt.
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_HDt", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_HDt As UAUADODB.Parameter
            Get
                ' VarChar of size 8, the same as UsrRealEnt_HDT.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_HDt", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_HDt As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_HDt", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataRealEnt_HDt As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataRealEnt_HDt", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrRealEnt_HDT As UAUADODB.Parameter
            Get
                ' Name spelled with an upper-case T. Stripping '@' must give the same text as
                ' ColumnNames.UsrRealEnt_HDT, or INSERT would name a different column.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrRealEnt_HDT", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property Num_HDt As UAUADODB.Parameter
            Get
                ' Int parameter for the fifth key column. It is one of the five appended in
                ' GetDeleteCommand.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_HDt", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataConf_HDT As UAUADODB.Parameter
            Get
                ' DateTime parameter spelled with an upper-case T, matching
                ' ColumnNames.DataConf_HDT.
                Return UAUADODBUtil.CriaADODBAParameter("@DataConf_HDT", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

    End Class

#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' COM-visible counterpart of ColumnNames. It offers the same names as instance properties,
    ''' because ComClass exposes instance members. ColumnNamesCOM hands out one instance per entity.
    ''' </summary>
    <ComClass()>
    Public Class HistoricoDtEntregaColumnNames

        ''' <summary>
        ''' A ComClass needs a public parameterless constructor to be creatable from COM.
        ''' </summary>
        Public Sub New()
        End Sub

        Public ReadOnly Property Empresa_HDt As String
            Get
                Return "Empresa_HDt"
            End Get
        End Property

        Public ReadOnly Property Obra_HDt As String
            Get
                Return "Obra_HDt"
            End Get
        End Property

        Public ReadOnly Property NumOC_HDt As String
            Get
                Return "NumOC_HDt"
            End Get
        End Property

        Public ReadOnly Property NumProc_HDt As String
            Get
                Return "NumProc_HDt"
            End Get
        End Property

        Public ReadOnly Property DataEntrega_HDt As String
            Get
                Return "DataEntrega_HDt"
            End Get
        End Property

        Public ReadOnly Property Anexos_HDt As String
            Get
                Return "Anexos_HDt"
            End Get
        End Property

        Public ReadOnly Property UsrAlt_HDt As String
            Get
                Return "UsrAlt_HDt"
            End Get
        End Property

        Public ReadOnly Property DataAlt_HDt As String
            Get
                Return "DataAlt_HDt"
            End Get
        End Property

        Public ReadOnly Property DataRealEnt_HDt As String
            Get
                Return "DataRealEnt_HDt"
            End Get
        End Property

        Public ReadOnly Property UsrRealEnt_HDT As String
            Get
                Return "UsrRealEnt_HDT"
            End Get
        End Property

        Public ReadOnly Property Num_HDt As String
            Get
                Return "Num_HDt"
            End Get
        End Property

        Public ReadOnly Property DataConf_HDT As String
            Get
                Return "DataConf_HDT"
            End Get
        End Property

    End Class  ' End Class Column Names.

    ''' <summary>
    ''' Compile-time constants used by the typed properties, the IsColumnNull checks and the Where,
    ''' Aggregate and Join tear-offs. Each value must equal the parameter name without '@', because
    ''' INSERT derives its column names from the parameters.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Class ColumnNames

        Public Const Empresa_HDt As String = "Empresa_HDt"
        Public Const Obra_HDt As String = "Obra_HDt"
        Public Const NumOC_HDt As String = "NumOC_HDt"
        Public Const NumProc_HDt As String = "NumProc_HDt"
        Public Const DataEntrega_HDt As String = "DataEntrega_HDt"
        Public Const Anexos_HDt As String = "Anexos_HDt"
        Public Const UsrAlt_HDt As String = "UsrAlt_HDt"
        Public Const DataAlt_HDt As String = "DataAlt_HDt"
        Public Const DataRealEnt_HDt As String = "DataRealEnt_HDt"
        Public Const UsrRealEnt_HDT As String = "UsrRealEnt_HDT"
        Public Const Num_HDt As String = "Num_HDt"
        Public Const DataConf_HDT As String = "DataConf_HDT"

    End Class  ' End Class Column Names.

#End Region

#Region "MyFields class"
    ''' <summary>
    ''' Holds one Field per column for GetField. Each entity owns its own instance through the
    ''' fields member, so entities do not share slots.
    ''' </summary>
    Private Class MyFields
        Public Property Empresa_HDt As Field
            Get
                Return Me._Empresa_HDt
            End Get
            Set(ByVal Value As Field)
                Me._Empresa_HDt = Value
            End Set
        End Property
        Public Property Obra_HDt As Field
            Get
                Return Me._Obra_HDt
            End Get
            Set(ByVal Value As Field)
                Me._Obra_HDt = Value
            End Set
        End Property
        Public Property NumOC_HDt As Field
            Get
                Return Me._NumOC_HDt
            End Get
            Set(ByVal Value As Field)
                Me._NumOC_HDt = Value
            End Set
        End Property
        Public Property NumProc_HDt As Field
            Get
                Return Me._NumProc_HDt
            End Get
            Set(ByVal Value As Field)
                Me._NumProc_HDt = Value
            End Set
        End Property
        Public Property DataEntrega_HDt As Field
            Get
                Return Me._DataEntrega_HDt
            End Get
            Set(ByVal Value As Field)
                Me._DataEntrega_HDt = Value
            End Set
        End Property
        Public Property Anexos_HDt As Field
            Get
                Return Me._Anexos_HDt
            End Get
            Set(ByVal Value As Field)
                Me._Anexos_HDt = Value
            End Set
        End Property
        Public Property UsrAlt_HDt As Field
            Get
                Return Me._UsrAlt_HDt
            End Get
            Set(ByVal Value As Field)
                Me._UsrAlt_HDt = Value
            End Set
        End Property
        Public Property DataAlt_HDt As Field
            Get
                Return Me._DataAlt_HDt
            End Get
            Set(ByVal Value As Field)
                Me._DataAlt_HDt = Value
            End Set
        End Property
        Public Property DataRealEnt_HDt As Field
            Get
                Return Me._DataRealEnt_HDt
            End Get
            Set(ByVal Value As Field)
                Me._DataRealEnt_HDt = Value
            End Set
        End Property
        Public Property UsrRealEnt_HDT As Field
            Get
                Return Me._UsrRealEnt_HDT
            End Get
            Set(ByVal Value As Field)
                Me._UsrRealEnt_HDT = Value
            End Set
        End Property
        Public Property Num_HDt As Field
            Get
                Return Me._Num_HDt
            End Get
            Set(ByVal Value As Field)
                Me._Num_HDt = Value
            End Set
        End Property
        Public Property DataConf_HDT As Field
            Get
                Return Me._DataConf_HDT
            End Get
            Set(ByVal Value As Field)
                Me._DataConf_HDT = Value
            End Set
        End Property


        ''' <summary>
        ''' Backing fields start as Nothing. They are set only through the properties above.
        ''' </summary>
        Private _Empresa_HDt As Field
        Private _Obra_HDt As Field
        Private _NumOC_HDt As Field
        Private _NumProc_HDt As Field
        Private _DataEntrega_HDt As Field
        Private _Anexos_HDt As Field
        Private _UsrAlt_HDt As Field
        Private _DataAlt_HDt As Field
        Private _DataRealEnt_HDt As Field
        Private _UsrRealEnt_HDT As Field
        Private _Num_HDt As Field
        Private _DataConf_HDT As Field

    End Class
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Per-entity builder of equality conditions. The tear-off adds a new WhereParameter to the
    ''' entity's Query on every read. The properties of this class cache the first one per column,
    ''' so reading Where.Obra_HDt twice registers a single condition.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Class WhereClause

        ''' <summary>
        ''' The entity is kept so that the tear-off can reach its Query and QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' One tear-off per clause, created on first use.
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
        ''' Each property builds a WhereParameter with Operand.Equal and adds it under the entity's
        ''' QuerySource before returning it. Because it does not consult the cache, reading it
        ''' directly is how a second condition on the same column gets added.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisibleAttribute(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Example: two reads of TearOff.Empresa_HDt add two separate Empresa_HDt conditions to
            ''' the query.
            ''' </summary>
            Public ReadOnly Property Empresa_HDt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_HDt, Parameters.Empresa_HDt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same as Empresa_HDt, using the VarChar(5) Obra_HDt parameter.
            ''' </summary>
            Public ReadOnly Property Obra_HDt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_HDt, Parameters.Obra_HDt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumOC_HDt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumOC_HDt, Parameters.NumOC_HDt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc_HDt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc_HDt, Parameters.NumProc_HDt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equal comparison on a DateTime column. The value to compare is set on the returned
            ''' WhereParameter by the caller.
            ''' </summary>
            Public ReadOnly Property DataEntrega_HDt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataEntrega_HDt, Parameters.DataEntrega_HDt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_HDt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_HDt, Parameters.Anexos_HDt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_HDt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_HDt, Parameters.UsrAlt_HDt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_HDt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_HDt, Parameters.DataAlt_HDt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataRealEnt_HDt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataRealEnt_HDt, Parameters.DataRealEnt_HDt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrRealEnt_HDT() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrRealEnt_HDT, Parameters.UsrRealEnt_HDT, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_HDt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_HDt, Parameters.Num_HDt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Last of the twelve tear-off properties. Each new column needs a matching one here
            ''' and a cached property below.
            ''' </summary>
            Public ReadOnly Property DataConf_HDT() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataConf_HDT, Parameters.DataConf_HDT, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The clause whose entity receives every registered condition.
            ''' </summary>
            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' The first read registers a condition through TearOff. Later reads return the cached one
        ''' until WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property Empresa_HDt() As WhereParameter
            Get
                If _Empresa_HDt_W Is Nothing Then
                    _Empresa_HDt_W = TearOff.Empresa_HDt
                End If
                Return _Empresa_HDt_W
            End Get
        End Property

        ''' <summary>
        ''' Cached read of the Obra_HDt condition, following the same first-read registration as
        ''' Empresa_HDt.
        ''' </summary>
        Public ReadOnly Property Obra_HDt() As WhereParameter
            Get
                If _Obra_HDt_W Is Nothing Then
                    _Obra_HDt_W = TearOff.Obra_HDt
                End If
                Return _Obra_HDt_W
            End Get
        End Property

        Public ReadOnly Property NumOC_HDt() As WhereParameter
            Get
                If _NumOC_HDt_W Is Nothing Then
                    _NumOC_HDt_W = TearOff.NumOC_HDt
                End If
                Return _NumOC_HDt_W
            End Get
        End Property

        Public ReadOnly Property NumProc_HDt() As WhereParameter
            Get
                If _NumProc_HDt_W Is Nothing Then
                    _NumProc_HDt_W = TearOff.NumProc_HDt
                End If
                Return _NumProc_HDt_W
            End Get
        End Property

        Public ReadOnly Property DataEntrega_HDt() As WhereParameter
            Get
                If _DataEntrega_HDt_W Is Nothing Then
                    _DataEntrega_HDt_W = TearOff.DataEntrega_HDt
                End If
                Return _DataEntrega_HDt_W
            End Get
        End Property

        Public ReadOnly Property Anexos_HDt() As WhereParameter
            Get
                If _Anexos_HDt_W Is Nothing Then
                    _Anexos_HDt_W = TearOff.Anexos_HDt
                End If
                Return _Anexos_HDt_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_HDt() As WhereParameter
            Get
                If _UsrAlt_HDt_W Is Nothing Then
                    _UsrAlt_HDt_W = TearOff.UsrAlt_HDt
                End If
                Return _UsrAlt_HDt_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_HDt() As WhereParameter
            Get
                If _DataAlt_HDt_W Is Nothing Then
                    _DataAlt_HDt_W = TearOff.DataAlt_HDt
                End If
                Return _DataAlt_HDt_W
            End Get
        End Property

        Public ReadOnly Property DataRealEnt_HDt() As WhereParameter
            Get
                If _DataRealEnt_HDt_W Is Nothing Then
                    _DataRealEnt_HDt_W = TearOff.DataRealEnt_HDt
                End If
                Return _DataRealEnt_HDt_W
            End Get
        End Property

        Public ReadOnly Property UsrRealEnt_HDT() As WhereParameter
            Get
                If _UsrRealEnt_HDT_W Is Nothing Then
                    _UsrRealEnt_HDT_W = TearOff.UsrRealEnt_HDT
                End If
                Return _UsrRealEnt_HDT_W
            End Get
        End Property

        Public ReadOnly Property Num_HDt() As WhereParameter
            Get
                If _Num_HDt_W Is Nothing Then
                    _Num_HDt_W = TearOff.Num_HDt
                End If
                Return _Num_HDt_W
            End Get
        End Property

        ''' <summary>
        ''' Cached like the others. After WhereClauseReset, the next read registers a fresh
        ''' condition.
        ''' </summary>
        Public ReadOnly Property DataConf_HDT() As WhereParameter
            Get
                If _DataConf_HDT_W Is Nothing Then
                    _DataConf_HDT_W = TearOff.DataConf_HDT
                End If
                Return _DataConf_HDT_W
            End Get
        End Property


        ''' <summary>
        ''' Cached conditions, one per column. Nothing means no condition is cached for that column
        ''' yet.
        ''' </summary>
        Private _Empresa_HDt_W As WhereParameter = Nothing
        Private _Obra_HDt_W As WhereParameter = Nothing
        Private _NumOC_HDt_W As WhereParameter = Nothing
        Private _NumProc_HDt_W As WhereParameter = Nothing
        Private _DataEntrega_HDt_W As WhereParameter = Nothing
        Private _Anexos_HDt_W As WhereParameter = Nothing
        Private _UsrAlt_HDt_W As WhereParameter = Nothing
        Private _DataAlt_HDt_W As WhereParameter = Nothing
        Private _DataRealEnt_HDt_W As WhereParameter = Nothing
        Private _UsrRealEnt_HDT_W As WhereParameter = Nothing
        Private _Num_HDt_W As WhereParameter = Nothing
        Private _DataConf_HDT_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears every cached condition and flushes the query's where parameters. Both halves are
        ''' needed: flushing alone would leave cached objects that later reads return without
        ''' re-registering, and clearing alone would leave the old conditions in the query.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Empresa_HDt_W = Nothing
            _Obra_HDt_W = Nothing
            _NumOC_HDt_W = Nothing
            _NumProc_HDt_W = Nothing
            _DataEntrega_HDt_W = Nothing
            _Anexos_HDt_W = Nothing
            _UsrAlt_HDt_W = Nothing
            _DataAlt_HDt_W = Nothing
            _DataRealEnt_HDt_W = Nothing
            _UsrRealEnt_HDT_W = Nothing
            _Num_HDt_W = Nothing
            _DataConf_HDT_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' The entity whose Query receives the registered conditions.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

#End Region

#Region "Aggregate Parameter TearOff"

    ''' <summary>
    ''' Mirrors WhereClause for aggregate columns. The tear-off properties create and register a new
    ''' AggregateParameter on every read, and the clause's own properties cache the first one per
    ''' column.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)>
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

        <System.Runtime.InteropServices.ComVisibleAttribute(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Unlike the where tear-off, no operand or QuerySource is passed. The parameter is
            ''' added with AddAggregateParameter alone.
            ''' </summary>
            Public ReadOnly Property Empresa_HDt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_HDt, Parameters.Empresa_HDt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_HDt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_HDt, Parameters.Obra_HDt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumOC_HDt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumOC_HDt, Parameters.NumOC_HDt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc_HDt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_HDt, Parameters.NumProc_HDt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataEntrega_HDt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataEntrega_HDt, Parameters.DataEntrega_HDt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_HDt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_HDt, Parameters.Anexos_HDt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_HDt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_HDt, Parameters.UsrAlt_HDt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_HDt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_HDt, Parameters.DataAlt_HDt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataRealEnt_HDt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataRealEnt_HDt, Parameters.DataRealEnt_HDt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrRealEnt_HDT() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrRealEnt_HDT, Parameters.UsrRealEnt_HDT)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_HDt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_HDt, Parameters.Num_HDt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Last aggregate tear-off. Repeated reads add repeated aggregate parameters.
            ''' </summary>
            Public ReadOnly Property DataConf_HDT() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataConf_HDT, Parameters.DataConf_HDT)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' Cached per column until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Empresa_HDt() As AggregateParameter
            Get
                If _Empresa_HDt_W Is Nothing Then
                    _Empresa_HDt_W = TearOff.Empresa_HDt
                End If
                Return _Empresa_HDt_W
            End Get
        End Property

        Public ReadOnly Property Obra_HDt() As AggregateParameter
            Get
                If _Obra_HDt_W Is Nothing Then
                    _Obra_HDt_W = TearOff.Obra_HDt
                End If
                Return _Obra_HDt_W
            End Get
        End Property

        Public ReadOnly Property NumOC_HDt() As AggregateParameter
            Get
                If _NumOC_HDt_W Is Nothing Then
                    _NumOC_HDt_W = TearOff.NumOC_HDt
                End If
                Return _NumOC_HDt_W
            End Get
        End Property

        Public ReadOnly Property NumProc_HDt() As AggregateParameter
            Get
                If _NumProc_HDt_W Is Nothing Then
                    _NumProc_HDt_W = TearOff.NumProc_HDt
                End If
                Return _NumProc_HDt_W
            End Get
        End Property

        Public ReadOnly Property DataEntrega_HDt() As AggregateParameter
            Get
                If _DataEntrega_HDt_W Is Nothing Then
                    _DataEntrega_HDt_W = TearOff.DataEntrega_HDt
                End If
                Return _DataEntrega_HDt_W
            End Get
        End Property

        Public ReadOnly Property Anexos_HDt() As AggregateParameter
            Get
                If _Anexos_HDt_W Is Nothing Then
                    _Anexos_HDt_W = TearOff.Anexos_HDt
                End If
                Return _Anexos_HDt_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_HDt() As AggregateParameter
            Get
                If _UsrAlt_HDt_W Is Nothing Then
                    _UsrAlt_HDt_W = TearOff.UsrAlt_HDt
                End If
                Return _UsrAlt_HDt_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_HDt() As AggregateParameter
            Get
                If _DataAlt_HDt_W Is Nothing Then
                    _DataAlt_HDt_W = TearOff.DataAlt_HDt
                End If
                Return _DataAlt_HDt_W
            End Get
        End Property

        Public ReadOnly Property DataRealEnt_HDt() As AggregateParameter
            Get
                If _DataRealEnt_HDt_W Is Nothing Then
                    _DataRealEnt_HDt_W = TearOff.DataRealEnt_HDt
                End If
                Return _DataRealEnt_HDt_W
            End Get
        End Property

        Public ReadOnly Property UsrRealEnt_HDT() As AggregateParameter
            Get
                If _UsrRealEnt_HDT_W Is Nothing Then
                    _UsrRealEnt_HDT_W = TearOff.UsrRealEnt_HDT
                End If
                Return _UsrRealEnt_HDT_W
            End Get
        End Property

        Public ReadOnly Property Num_HDt() As AggregateParameter
            Get
                If _Num_HDt_W Is Nothing Then
                    _Num_HDt_W = TearOff.Num_HDt
                End If
                Return _Num_HDt_W
            End Get
        End Property

        Public ReadOnly Property DataConf_HDT() As AggregateParameter
            Get
                If _DataConf_HDT_W Is Nothing Then
                    _DataConf_HDT_W = TearOff.DataConf_HDT
                End If
                Return _DataConf_HDT_W
            End Get
        End Property


        ''' <summary>
        ''' Cached aggregate parameters. Nothing means no parameter is cached for that column yet.
        ''' </summary>
        Private _Empresa_HDt_W As AggregateParameter = Nothing
        Private _Obra_HDt_W As AggregateParameter = Nothing
        Private _NumOC_HDt_W As AggregateParameter = Nothing
        Private _NumProc_HDt_W As AggregateParameter = Nothing
        Private _DataEntrega_HDt_W As AggregateParameter = Nothing
        Private _Anexos_HDt_W As AggregateParameter = Nothing
        Private _UsrAlt_HDt_W As AggregateParameter = Nothing
        Private _DataAlt_HDt_W As AggregateParameter = Nothing
        Private _DataRealEnt_HDt_W As AggregateParameter = Nothing
        Private _UsrRealEnt_HDT_W As AggregateParameter = Nothing
        Private _Num_HDt_W As AggregateParameter = Nothing
        Private _DataConf_HDT_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Same pairing as WhereClauseReset: the cache is cleared and the query's aggregate
        ''' parameters are flushed together.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Empresa_HDt_W = Nothing
            _Obra_HDt_W = Nothing
            _NumOC_HDt_W = Nothing
            _NumProc_HDt_W = Nothing
            _DataEntrega_HDt_W = Nothing
            _Anexos_HDt_W = Nothing
            _UsrAlt_HDt_W = Nothing
            _DataAlt_HDt_W = Nothing
            _DataRealEnt_HDt_W = Nothing
            _UsrRealEnt_HDT_W = Nothing
            _Num_HDt_W = Nothing
            _DataConf_HDT_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' The entity whose Query receives the aggregate parameters.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

#End Region

#Region "Join Parameter TearOff"
    ''' <summary>
    ''' Wraps one JoinParameter from JoinsProxy and adds conditions and result columns to it. The
    ''' state that lasts lives in the JoinParameter's JoinConditions dictionary. This wrapper's
    ''' cached conditions and tear-off last only as long as the wrapper.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public Sub AddResultColumn(ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' One tear-off per wrapper, built over the same JoinParameter as the wrapper.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Counterpart of AddResultColumn. Both act on the wrapped join, not on this wrapper.
        ''' </summary>
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the wrapped join's condition dictionary and the twelve cached conditions
        ''' together, so no property returns a condition that is no longer in the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_HDt_J = Nothing
            Me._Obra_HDt_J = Nothing
            Me._NumOC_HDt_J = Nothing
            Me._NumProc_HDt_J = Nothing
            Me._DataEntrega_HDt_J = Nothing
            Me._Anexos_HDt_J = Nothing
            Me._UsrAlt_HDt_J = Nothing
            Me._DataAlt_HDt_J = Nothing
            Me._DataRealEnt_HDt_J = Nothing
            Me._UsrRealEnt_HDT_J = Nothing
            Me._Num_HDt_J = Nothing
            Me._DataConf_HDT_J = Nothing
        End Sub

        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim Column As String
            Dim J As JoinCondition

            If FromJoinClause Is Nothing Then
                Column = ColumnParameter.Name.Replace("@", "")
            Else
                Column = "[" & FromJoinClause._joinparameter.JoinedAlias & "]." & "[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' The lookup uses the same Column text that a new condition is built with below, so
            ' repeated calls with the same inputs return one entry.
            If Me._joinparameter.JoinConditions.ContainsKey(Column) Then
                J = Me._joinparameter.JoinConditions(Column)
            Else
                ' New conditions here get an empty string, False and two Nothing arguments. The
                ' tear-off properties instead pass this table's name as the last argument.
                J = New JoinCondition(Column, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(J)
            End If

            Return J

        End Function

        ''' <summary>
        ''' The first read delegates to the tear-off, which reuses an existing dictionary entry for
        ''' the column, so a cache miss never adds a duplicate.
        ''' </summary>
        Public ReadOnly Property Empresa_HDt() As JoinCondition
            Get
                If _Empresa_HDt_J Is Nothing Then
                    _Empresa_HDt_J = TearOff.Empresa_HDt
                End If
                Return _Empresa_HDt_J
            End Get
        End Property

        ''' <summary>
        ''' Cached read of the Obra_HDt join condition, following the same get-or-create path as
        ''' Empresa_HDt.
        ''' </summary>
        Public ReadOnly Property Obra_HDt() As JoinCondition
            Get
                If _Obra_HDt_J Is Nothing Then
                    _Obra_HDt_J = TearOff.Obra_HDt
                End If
                Return _Obra_HDt_J
            End Get
        End Property

        Public ReadOnly Property NumOC_HDt() As JoinCondition
            Get
                If _NumOC_HDt_J Is Nothing Then
                    _NumOC_HDt_J = TearOff.NumOC_HDt
                End If
                Return _NumOC_HDt_J
            End Get
        End Property

        Public ReadOnly Property NumProc_HDt() As JoinCondition
            Get
                If _NumProc_HDt_J Is Nothing Then
                    _NumProc_HDt_J = TearOff.NumProc_HDt
                End If
                Return _NumProc_HDt_J
            End Get
        End Property

        Public ReadOnly Property DataEntrega_HDt() As JoinCondition
            Get
                If _DataEntrega_HDt_J Is Nothing Then
                    _DataEntrega_HDt_J = TearOff.DataEntrega_HDt
                End If
                Return _DataEntrega_HDt_J
            End Get
        End Property

        Public ReadOnly Property Anexos_HDt() As JoinCondition
            Get
                If _Anexos_HDt_J Is Nothing Then
                    _Anexos_HDt_J = TearOff.Anexos_HDt
                End If
                Return _Anexos_HDt_J
            End Get
        End Property

        Public ReadOnly Property UsrAlt_HDt() As JoinCondition
            Get
                If _UsrAlt_HDt_J Is Nothing Then
                    _UsrAlt_HDt_J = TearOff.UsrAlt_HDt
                End If
                Return _UsrAlt_HDt_J
            End Get
        End Property

        Public ReadOnly Property DataAlt_HDt() As JoinCondition
            Get
                If _DataAlt_HDt_J Is Nothing Then
                    _DataAlt_HDt_J = TearOff.DataAlt_HDt
                End If
                Return _DataAlt_HDt_J
            End Get
        End Property

        Public ReadOnly Property DataRealEnt_HDt() As JoinCondition
            Get
                If _DataRealEnt_HDt_J Is Nothing Then
                    _DataRealEnt_HDt_J = TearOff.DataRealEnt_HDt
                End If
                Return _DataRealEnt_HDt_J
            End Get
        End Property

        Public ReadOnly Property UsrRealEnt_HDT() As JoinCondition
            Get
                If _UsrRealEnt_HDT_J Is Nothing Then
                    _UsrRealEnt_HDT_J = TearOff.UsrRealEnt_HDT
                End If
                Return _UsrRealEnt_HDT_J
            End Get
        End Property

        Public ReadOnly Property Num_HDt() As JoinCondition
            Get
                If _Num_HDt_J Is Nothing Then
                    _Num_HDt_J = TearOff.Num_HDt
                End If
                Return _Num_HDt_J
            End Get
        End Property

        ''' <summary>
        ''' Last cached join property. ClearJoinConditions resets it along with the rest.
        ''' </summary>
        Public ReadOnly Property DataConf_HDT() As JoinCondition
            Get
                If _DataConf_HDT_J Is Nothing Then
                    _DataConf_HDT_J = TearOff.DataConf_HDT
                End If
                Return _DataConf_HDT_J
            End Get
        End Property


        ''' <summary>
        ''' Per-wrapper cache. JoinsProxy.Item returns a new JoinClause on each call, so these
        ''' fields start empty every time, while the dictionary they came from persists.
        ''' </summary>
        Private _Empresa_HDt_J As JoinCondition = Nothing
        Private _Obra_HDt_J As JoinCondition = Nothing
        Private _NumOC_HDt_J As JoinCondition = Nothing
        Private _NumProc_HDt_J As JoinCondition = Nothing
        Private _DataEntrega_HDt_J As JoinCondition = Nothing
        Private _Anexos_HDt_J As JoinCondition = Nothing
        Private _UsrAlt_HDt_J As JoinCondition = Nothing
        Private _DataAlt_HDt_J As JoinCondition = Nothing
        Private _DataRealEnt_HDt_J As JoinCondition = Nothing
        Private _UsrRealEnt_HDT_J As JoinCondition = Nothing
        Private _Num_HDt_J As JoinCondition = Nothing
        Private _DataConf_HDT_J As JoinCondition = Nothing

        ''' <summary>
        ''' The wrapped join. Conditions and result columns are stored there, not in this wrapper.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Get-or-create access to the join's conditions by bare column name. Each property looks
        ''' the column up in JoinConditions and adds an Equal condition naming this table only when
        ''' it is absent. Repeated reads, even from different JoinClause wrappers over the same
        ''' join, return one shared condition.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisibleAttribute(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Empresa_HDt() As JoinCondition
                Get
                    Dim where As JoinCondition

                    ' The literal key must equal ColumnNames.Empresa_HDt, used to build the
                    ' condition, for the lookup and the added entry to agree.
                    If Me._clause.JoinConditions.ContainsKey("Empresa_HDt") Then
                        where = Me._clause.JoinConditions("Empresa_HDt")
                    Else
                        ' The last argument names this entity's table, HistoricoDtEntrega.
                        where = New JoinCondition(ColumnNames.Empresa_HDt, Parameters.Empresa_HDt, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoDtEntrega")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_HDt() As JoinCondition
                Get
                    Dim where As JoinCondition

                    ' Keyed by the literal "Obra_HDt", which must match ColumnNames.Obra_HDt in
                    ' the same way.
                    If Me._clause.JoinConditions.ContainsKey("Obra_HDt") Then
                        where = Me._clause.JoinConditions("Obra_HDt")
                    Else
                        where = New JoinCondition(ColumnNames.Obra_HDt, Parameters.Obra_HDt, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoDtEntrega")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumOC_HDt() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("NumOC_HDt") Then
                        where = Me._clause.JoinConditions("NumOC_HDt")
                    Else
                        where = New JoinCondition(ColumnNames.NumOC_HDt, Parameters.NumOC_HDt, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoDtEntrega")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc_HDt() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("NumProc_HDt") Then
                        where = Me._clause.JoinConditions("NumProc_HDt")
                    Else
                        where = New JoinCondition(ColumnNames.NumProc_HDt, Parameters.NumProc_HDt, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoDtEntrega")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataEntrega_HDt() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("DataEntrega_HDt") Then
                        where = Me._clause.JoinConditions("DataEntrega_HDt")
                    Else
                        where = New JoinCondition(ColumnNames.DataEntrega_HDt, Parameters.DataEntrega_HDt, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoDtEntrega")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_HDt() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("Anexos_HDt") Then
                        where = Me._clause.JoinConditions("Anexos_HDt")
                    Else
                        where = New JoinCondition(ColumnNames.Anexos_HDt, Parameters.Anexos_HDt, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoDtEntrega")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_HDt() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("UsrAlt_HDt") Then
                        where = Me._clause.JoinConditions("UsrAlt_HDt")
                    Else
                        where = New JoinCondition(ColumnNames.UsrAlt_HDt, Parameters.UsrAlt_HDt, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoDtEntrega")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_HDt() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("DataAlt_HDt") Then
                        where = Me._clause.JoinConditions("DataAlt_HDt")
                    Else
                        where = New JoinCondition(ColumnNames.DataAlt_HDt, Parameters.DataAlt_HDt, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoDtEntrega")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataRealEnt_HDt() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("DataRealEnt_HDt") Then
                        where = Me._clause.JoinConditions("DataRealEnt_HDt")
                    Else
                        where = New JoinCondition(ColumnNames.DataRealEnt_HDt, Parameters.DataRealEnt_HDt, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoDtEntrega")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrRealEnt_HDT() As JoinCondition
                Get
                    Dim where As JoinCondition

                    ' The literal uses the upper-case T spelling, matching the constant and the
                    ' parameter name.
                    If Me._clause.JoinConditions.ContainsKey("UsrRealEnt_HDT") Then
                        where = Me._clause.JoinConditions("UsrRealEnt_HDT")
                    Else
                        where = New JoinCondition(ColumnNames.UsrRealEnt_HDT, Parameters.UsrRealEnt_HDT, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoDtEntrega")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_HDt() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("Num_HDt") Then
                        where = Me._clause.JoinConditions("Num_HDt")
                    Else
                        where = New JoinCondition(ColumnNames.Num_HDt, Parameters.Num_HDt, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoDtEntrega")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataConf_HDT() As JoinCondition
                Get
                    Dim where As JoinCondition

                    ' Last join tear-off. A new column needs another block with the same
                    ' literal-and-constant pairing.
                    If Me._clause.JoinConditions.ContainsKey("DataConf_HDT") Then
                        where = Me._clause.JoinConditions("DataConf_HDT")
                    Else
                        where = New JoinCondition(ColumnNames.DataConf_HDT, Parameters.DataConf_HDT, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoDtEntrega")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The join whose JoinConditions dictionary every tear-off property reads and extends.
            ''' </summary>
            Private _clause As JoinParameter
        End Class
    End Class
#End Region

    ''' <summary>
    ''' Typed view over the base join list that hands out JoinClause wrappers by alias.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an unknown alias instead of throwing, so callers must check the
        ''' result. A new JoinClause is built on every call, and its conditions persist in the
        ''' underlying JoinParameter, not in the wrapper.
        ''' </summary>
        Public Default Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If

            End Get
        End Property

    End Class

End Class
