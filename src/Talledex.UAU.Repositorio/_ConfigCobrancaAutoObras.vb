''' <summary>
''' Base entity for the ConfigCobrancaAutoObras table, keyed by NumCca_ccao plus Empresa_ccao plus Obra_ccao.
''' </summary>
Public MustInherit Class _ConfigCobrancaAutoObras
    Inherits SqlClientEntity

    ''' <summary>
    ''' Per-instance holder for the five column field slots. Each typed property passes its slot,
    ''' together with the column name, to GetField, so every read and write of a column goes through
    ''' the same slot.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Stays Nothing until Where is first read. After that, the same WhereClause serves every later
    ''' filter on this entity.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing

    Public Sub New()
        ' QuerySource names the table. LoadAll, LoadByPrimaryKey, the where parameters and the
        ' insert and delete commands all build their SQL or register their filters under this
        ' value, so it must be set before any of them run.
        Me.QuerySource = "ConfigCobrancaAutoObras"
    End Sub

    ''' <summary>
    ''' Only forwards to the base. The overload that takes a ConfigCobrancaAutoObrasInfo also calls
    ''' the base AddNew and then copies values into the new row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Builds WHERE filters for this table. Each column property registers one equality parameter
    ''' in the owning entity's Query the first time it is read and returns that same parameter
    ''' afterwards. The caller sets the filter value on the returned object.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Each property here creates a fresh WhereParameter and registers it on every read, unlike
        ''' the outer properties. Reading one of these twice adds two filters for that column.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' Keeps the clause so the getters can reach the entity whose Query receives the
            ''' parameters.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumCca_ccao() As WhereParameter
                Get
                    ' The column name, the typed parameter from Parameters and the Equal operand
                    ' together make a filter of the form column = @column.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCca_ccao, Parameters.NumCca_ccao, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter and is keyed by the entity's
                    ' QuerySource, so merely reading the property changes the query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_ccao() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_ccao, Parameters.Empresa_ccao, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_ccao() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_ccao, Parameters.Obra_ccao, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_ccao() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_ccao, Parameters.UsrCad_ccao, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_ccao() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_ccao, Parameters.DataCad_ccao, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Caches the tear-off's parameter. Repeated reads of NumCca_ccao therefore register it
        ''' only once, until WhereClauseReset clears the cache.
        ''' </summary>
        Public ReadOnly Property NumCca_ccao() As WhereParameter
            Get
                If _NumCca_ccao_W Is Nothing Then
                    _NumCca_ccao_W = TearOff.NumCca_ccao
                End If
                Return _NumCca_ccao_W
            End Get
        End Property

        Public ReadOnly Property Empresa_ccao() As WhereParameter
            Get
                If _Empresa_ccao_W Is Nothing Then
                    _Empresa_ccao_W = TearOff.Empresa_ccao
                End If
                Return _Empresa_ccao_W
            End Get
        End Property

        Public ReadOnly Property Obra_ccao() As WhereParameter
            Get
                If _Obra_ccao_W Is Nothing Then
                    _Obra_ccao_W = TearOff.Obra_ccao
                End If
                Return _Obra_ccao_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_ccao() As WhereParameter
            Get
                If _UsrCad_ccao_W Is Nothing Then
                    _UsrCad_ccao_W = TearOff.UsrCad_ccao
                End If
                Return _UsrCad_ccao_W
            End Get
        End Property

        Public ReadOnly Property DataCad_ccao() As WhereParameter
            Get
                If _DataCad_ccao_W Is Nothing Then
                    _DataCad_ccao_W = TearOff.DataCad_ccao
                End If
                Return _DataCad_ccao_W
            End Get
        End Property

        ''' <summary>
        ''' One cache slot per column. Nothing means no filter has yet been registered for that
        ''' column through this clause.
        ''' </summary>
        Private _NumCca_ccao_W As WhereParameter = Nothing
        Private _Empresa_ccao_W As WhereParameter = Nothing
        Private _Obra_ccao_W As WhereParameter = Nothing
        Private _UsrCad_ccao_W As WhereParameter = Nothing
        Private _DataCad_ccao_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both steps are needed. Clearing only the caches would leave the old parameters in the
        ''' query. Flushing only would let the properties hand back parameters the query no longer
        ''' holds. Doing both lets the next read of a column register a new filter.
        ''' </summary>
        Public Sub WhereClauseReset()
            _NumCca_ccao_W = Nothing
            _Empresa_ccao_W = Nothing
            _Obra_ccao_W = Nothing
            _UsrCad_ccao_W = Nothing
            _DataCad_ccao_W = Nothing
            Me._entity.Query.FlushWhereParameters()
        End Sub

        ''' <summary>
        ''' Holds the BusinessEntity whose Query the parameters go into. Where passes the owning
        ''' entity here.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first read and reused afterwards. All five cached properties draw their
        ''' parameters from this one tear-off.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffWhereParameter
        Private _entity As BusinessEntity
    End Class
#End Region

    ''' <summary>
    ''' Loads every row of the table without parameters and returns whatever LoadFromSql reports.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal NumCca_ccao As Integer, ByVal Empresa_ccao As Short, ByVal Obra_ccao As String) As Boolean
        ' Keyed by the parameter objects from Parameters. The same dictionary produces the
        ' declaration text and supplies the values to LoadFromSql.
        Dim parameters As ListDictionary = New ListDictionary()
        parameters.Add(_ConfigCobrancaAutoObras.Parameters.NumCca_ccao, NumCca_ccao)
        parameters.Add(_ConfigCobrancaAutoObras.Parameters.Empresa_ccao, Empresa_ccao)
        parameters.Add(_ConfigCobrancaAutoObras.Parameters.Obra_ccao, Obra_ccao)
        ' The declarations come first and the SELECT is appended after them, so both sit in one
        ' command text.
        Dim _sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' The WHERE text comes from the base class, which builds it from the key columns that
        ' GetPrimaryKeyFields returns.
        _sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(_sql, parameters)
    End Function

    Private _columnNamesCOM As ConfigCobrancaAutoObrasColumnNames = Nothing
    ''' <summary>
    ''' Created on the first call and then reused. It exposes the ColumnNames constants to COM
    ''' callers, because ColumnNames itself is marked not visible to COM.
    ''' </summary>
    Public Function ColumnNamesCOM() As ConfigCobrancaAutoObrasColumnNames
        If _columnNamesCOM Is Nothing Then _columnNamesCOM = New ConfigCobrancaAutoObrasColumnNames
        Return _columnNamesCOM
    End Function

    ''' <summary>
    ''' Typed accessor for this column of the current row. The s_ properties below wrap these
    ''' accessors so that nulls travel as empty strings.
    ''' </summary>
    Public Overridable Property NumCca_ccao As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields._NumCca_ccao, ColumnNames.NumCca_ccao))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields._NumCca_ccao, ColumnNames.NumCca_ccao), Value)
        End Set
    End Property

    Public Overridable Property Empresa_ccao As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields._Empresa_ccao, ColumnNames.Empresa_ccao))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields._Empresa_ccao, ColumnNames.Empresa_ccao), Value)
        End Set
    End Property

    Public Overridable Property Obra_ccao As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._Obra_ccao, ColumnNames.Obra_ccao))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._Obra_ccao, ColumnNames.Obra_ccao), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_ccao As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._UsrCad_ccao, ColumnNames.UsrCad_ccao))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._UsrCad_ccao, ColumnNames.UsrCad_ccao), Value)
        End Set
    End Property

    Public Overridable Property DataCad_ccao As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields._DataCad_ccao, ColumnNames.DataCad_ccao))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields._DataCad_ccao, ColumnNames.DataCad_ccao), Value)
        End Set
    End Property

    ''' <summary>
    ''' String form of NumCca_ccao. A null column reads as an empty string, and writing an empty
    ''' string sets the column null. Any other text is converted by SetIntegerAsString and stored
    ''' through the typed setter.
    ''' </summary>
    Public Overridable Property s_NumCca_ccao As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumCca_ccao) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields._NumCca_ccao, ColumnNames.NumCca_ccao))
            End If
        End Get
        Set(ByVal Value As String)
            ' Only exactly String.Empty means null here. Other text, such as spaces, is passed on
            ' to the conversion.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumCca_ccao)
            Else
                Me.NumCca_ccao = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null convention as s_NumCca_ccao, using the short conversion helpers for the
    ''' Empresa_ccao key column.
    ''' </summary>
    Public Overridable Property s_Empresa_ccao As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Empresa_ccao) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields._Empresa_ccao, ColumnNames.Empresa_ccao))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Empresa_ccao)
            Else
                Me.Empresa_ccao = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The string conversion helpers still run for string columns. Because empty means null, an
    ''' empty Obra_ccao cannot be stored through this property.
    ''' </summary>
    Public Overridable Property s_Obra_ccao As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Obra_ccao) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._Obra_ccao, ColumnNames.Obra_ccao))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Obra_ccao)
            Else
                Me.Obra_ccao = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_ccao As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrCad_ccao) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._UsrCad_ccao, ColumnNames.UsrCad_ccao))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UsrCad_ccao)
            Else
                Me.UsrCad_ccao = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date text is parsed by SetDateTimeAsString. An empty string makes the column null.
    ''' </summary>
    Public Overridable Property s_DataCad_ccao As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataCad_ccao) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields._DataCad_ccao, ColumnNames.DataCad_ccao))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataCad_ccao)
            Else
                Me.DataCad_ccao = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Creates one WhereClause bound to this entity on first read and returns it on every later
    ''' read. Its cached parameters therefore persist until WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then _whereClause = New WhereClause(Me)
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Each property builds a new ADODB parameter on every read. The name is the column name with
    ''' an @ prefix, the type is the column's SQL type, and the size passed is 0 in all five cases.
    ''' </summary>
    Public Class Parameters

        Public Shared ReadOnly Property NumCca_ccao As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCca_ccao", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Empresa_ccao As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_ccao", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_ccao As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_ccao", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_ccao As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_ccao", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_ccao As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_ccao", SqlDbType.DateTime, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' COM-visible mirror of ColumnNames. Each property returns the matching constant.
    ''' </summary>
    <ComClass()> _
    Public Class ConfigCobrancaAutoObrasColumnNames

        Public ReadOnly Property NumCca_ccao As String
            Get
                Return ColumnNames.NumCca_ccao
            End Get
        End Property

        Public ReadOnly Property Empresa_ccao As String
            Get
                Return ColumnNames.Empresa_ccao
            End Get
        End Property

        Public ReadOnly Property Obra_ccao As String
            Get
                Return ColumnNames.Obra_ccao
            End Get
        End Property

        Public ReadOnly Property UsrCad_ccao As String
            Get
                Return ColumnNames.UsrCad_ccao
            End Get
        End Property

        Public ReadOnly Property DataCad_ccao As String
            Get
                Return ColumnNames.DataCad_ccao
            End Get
        End Property

    End Class

    ''' <summary>
    ''' The constants equal the database column names. Throughout the class they serve as field
    ''' keys, where-filter columns and null-check keys.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        Public Const NumCca_ccao As String = "NumCca_ccao"
        Public Const Empresa_ccao As String = "Empresa_ccao"
        Public Const Obra_ccao As String = "Obra_ccao"
        Public Const UsrCad_ccao As String = "UsrCad_ccao"
        Public Const DataCad_ccao As String = "DataCad_ccao"
    End Class

    ''' <summary>
    ''' One slot per column, handed to GetField by the typed properties.
    ''' </summary>
    Private Class MyFields
        Public _NumCca_ccao As UAUADODB.Field
        Public _Empresa_ccao As UAUADODB.Field
        Public _Obra_ccao As UAUADODB.Field
        Public _UsrCad_ccao As UAUADODB.Field
        Public _DataCad_ccao As UAUADODB.Field
    End Class

    ''' <summary>
    ''' Builds INSERT INTO [table] ([NumCca_ccao],...) VALUES (?,...) from the parameters that
    ''' CreateParameters appended. Columns and placeholders therefore follow the parameter order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim FieldNames As Text.StringBuilder = New Text.StringBuilder()
        Dim FieldValues As Text.StringBuilder = New Text.StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        For Each p As UAUADODB.Parameter In cmd.Parameters
            ' A parameter name such as @Obra_ccao loses its @ to become the column [Obra_ccao].
            FieldNames.Append("[" + p.Name.Replace("@", "") + "],")
            FieldValues.Append("?,")
        Next
        ' ToString(0, Length - 1) drops the trailing comma from each list. With five parameters
        ' the values list becomes "?,?,?,?,?". CreateParameters always appends five, so neither
        ' list is empty here.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})", Me.QuerySource, FieldNames.ToString(0, FieldNames.Length - 1), FieldValues.ToString(0, FieldValues.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same five parameters as the insert. The SQL text comes from the base GetSQLUpdate,
    ''' given that parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Appends only the three key parameters, matching GetPrimaryKeyFields, because the delete
    ''' filters by key alone.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.NumCca_ccao)
        cmd.Parameters.Append(Parameters.Empresa_ccao)
        cmd.Parameters.Append(Parameters.Obra_ccao)
        ' Declarations first, then the DELETE, the same layout as LoadByPrimaryKey.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' This order sets the column order of the insert and the parameter order passed to
    ''' GetSQLUpdate. GetInsertCommand depends on it.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.NumCca_ccao)
        cmd.Parameters.Append(Parameters.Empresa_ccao)
        cmd.Parameters.Append(Parameters.Obra_ccao)
        cmd.Parameters.Append(Parameters.UsrCad_ccao)
        cmd.Parameters.Append(Parameters.DataCad_ccao)
    End Sub

    ''' <summary>
    ''' Names the three key columns. The base class uses them for GetWherePrimaryKey, and the delete
    ''' command appends parameters for the same three.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"NumCca_ccao", "Empresa_ccao", "Obra_ccao"}
    End Function

    ''' <summary>
    ''' Starts a new row and copies each column from the info object. A null column stays null
    ''' instead of being written as a default value.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objConfigCobrancaAutoObrasInfo As ConfigCobrancaAutoObrasInfo)
        MyBase.AddNew()
        ' Checking IsColumnNull first means a null column in the info object is never read through
        ' its typed property.
        If objConfigCobrancaAutoObrasInfo.IsColumnNull(ColumnNames.NumCca_ccao) Then
            Me.SetColumnNull(ColumnNames.NumCca_ccao)
        Else
            Me.NumCca_ccao = objConfigCobrancaAutoObrasInfo.NumCca_ccao
        End If
        If objConfigCobrancaAutoObrasInfo.IsColumnNull(ColumnNames.Empresa_ccao) Then
            Me.SetColumnNull(ColumnNames.Empresa_ccao)
        Else
            Me.Empresa_ccao = objConfigCobrancaAutoObrasInfo.Empresa_ccao
        End If
        If objConfigCobrancaAutoObrasInfo.IsColumnNull(ColumnNames.Obra_ccao) Then
            Me.SetColumnNull(ColumnNames.Obra_ccao)
        Else
            Me.Obra_ccao = objConfigCobrancaAutoObrasInfo.Obra_ccao
        End If
        If objConfigCobrancaAutoObrasInfo.IsColumnNull(ColumnNames.UsrCad_ccao) Then
            Me.SetColumnNull(ColumnNames.UsrCad_ccao)
        Else
            Me.UsrCad_ccao = objConfigCobrancaAutoObrasInfo.UsrCad_ccao
        End If
        If objConfigCobrancaAutoObrasInfo.IsColumnNull(ColumnNames.DataCad_ccao) Then
            Me.SetColumnNull(ColumnNames.DataCad_ccao)
        Else
            Me.DataCad_ccao = objConfigCobrancaAutoObrasInfo.DataCad_ccao
        End If
    End Sub

    ''' <summary>
    ''' Forwards to the base without any per-table work.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objConfigCobrancaAutoObrasInfo As ConfigCobrancaAutoObrasInfo)
        MyBase.Insert(objConfigCobrancaAutoObrasInfo)
    End Sub

    Public Overloads Sub Alter(ByVal objConfigCobrancaAutoObrasInfo As ConfigCobrancaAutoObrasInfo)
        MyBase.Alter(objConfigCobrancaAutoObrasInfo)
    End Sub

    Public Overloads Sub Delete(ByVal objConfigCobrancaAutoObrasInfo As ConfigCobrancaAutoObrasInfo)
        MyBase.Delete(objConfigCobrancaAutoObrasInfo)
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. When there are no rows, or the cursor is past
    ''' the end, it returns an empty info object rather than Nothing.
    ''' </summary>
    Public Function GetInfoData() As ConfigCobrancaAutoObrasInfo
        Dim objConfigCobrancaAutoObrasInfo As ConfigCobrancaAutoObrasInfo = New ConfigCobrancaAutoObrasInfo
        If Not (Me.RowCount = 0 OrElse Me.EOF) Then
            ' Null columns are skipped, so those members of the info object stay unset.
            If Not Me.IsColumnNull(ColumnNames.NumCca_ccao) Then objConfigCobrancaAutoObrasInfo.NumCca_ccao = Me.NumCca_ccao
            If Not Me.IsColumnNull(ColumnNames.Empresa_ccao) Then objConfigCobrancaAutoObrasInfo.Empresa_ccao = Me.Empresa_ccao
            If Not Me.IsColumnNull(ColumnNames.Obra_ccao) Then objConfigCobrancaAutoObrasInfo.Obra_ccao = Me.Obra_ccao
            If Not Me.IsColumnNull(ColumnNames.UsrCad_ccao) Then objConfigCobrancaAutoObrasInfo.UsrCad_ccao = Me.UsrCad_ccao
            If Not Me.IsColumnNull(ColumnNames.DataCad_ccao) Then objConfigCobrancaAutoObrasInfo.DataCad_ccao = Me.DataCad_ccao
        End If
        Return objConfigCobrancaAutoObrasInfo
    End Function

    ''' <summary>
    ''' Nothing until Joins is first read.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Registered with Query.SetJoins once, when first read.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            ' SetJoins runs only on this first creation. The query therefore keeps the same proxy
            ' that callers add to later.
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns a new JoinClause wrapper on every read, or Nothing when the alias is not in the
        ''' list. Callers must check for Nothing before using the result.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If Me.Contains(JoinedAlias) Then Return New JoinClause(MyBase.Item(JoinedAlias))
                Return Nothing
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Join conditions on this table's columns for one joined alias; a column's condition is
    ''' kept in the join parameter under the column name, so it is added only once.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause
        ''' <summary>
        ''' The wrapped join parameter stores the conditions and the wrapper holds no other state.
        ''' Two wrappers for one alias therefore share the same conditions.
        ''' </summary>
        Private ReadOnly _joinParameter As JoinParameter

        Public Sub New(ByVal JParameter As JoinParameter)
            _joinParameter = JParameter
        End Sub

        ''' <summary>
        ''' Looks up the condition under the column name and creates and adds one only when none
        ''' exists. A new condition uses Equal, this table's name and the typed parameter.
        ''' </summary>
        Private Function Condicao(ByVal coluna As String, ByVal parametro As UAUADODB.Parameter) As JoinCondition
            If _joinParameter.JoinConditions.ContainsKey(coluna) Then Return _joinParameter.JoinConditions(coluna)
            Dim where As New JoinCondition(coluna, parametro, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCobrancaAutoObras")
            _joinParameter.AddJoinCondition(where)
            Return where
        End Function

        ''' <summary>
        ''' Join condition on Empresa_ccao for this alias, created on first read and reused after
        ''' that.
        ''' </summary>
        Public ReadOnly Property Empresa_ccao() As JoinCondition
            Get
                Return Condicao(ColumnNames.Empresa_ccao, Parameters.Empresa_ccao)
            End Get
        End Property

        ''' <summary>
        ''' Join condition on Obra_ccao for this alias, kept under its column name like
        ''' Empresa_ccao.
        ''' </summary>
        Public ReadOnly Property Obra_ccao() As JoinCondition
            Get
                Return Condicao(ColumnNames.Obra_ccao, Parameters.Obra_ccao)
            End Get
        End Property
    End Class

End Class
