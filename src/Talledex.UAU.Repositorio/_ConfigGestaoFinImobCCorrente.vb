' Wraps a four-column table, named by QuerySource, as a data entity whose rows are identified by
' all four columns together. The typed properties read and write the current row, and the s_
' properties give a string view where an empty string means null. The Where, Aggregate and Joins
' builders do not hold conditions themselves: each one registers WhereParameter,
' AggregateParameter or JoinCondition objects in the base Query, and that Query is the state they
' share. The insert, update and delete commands take their column order from CreateParameters and
' the Parameters class. AddNew, Delete and Item act on rows already loaded, so a Load call must
' come first if those rows should be found.
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

''' <summary>
''' Summary of _ConfigGestaoFinImobCCorrente.
''' </summary>
Public MustInherit Class _ConfigGestaoFinImobCCorrente
    Inherits SqlClientEntity

    ''' <summary>
    ''' Sets the table name used by every SQL string built in this class and by the where
    ''' registration. A subclass that changes QuerySource after construction changes all of them.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "ConfigGestaoFinImobCCorrente"
    End Sub

    ''' <summary>
    ''' Passes straight through to the base row creation. The overload AddNew(info) calls this to
    ''' open a fresh row before copying values into it.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table with no parameters. Unlike the other statements here, the table
    ''' name is not wrapped in brackets.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function

    ''' <summary>
    ''' Loads the row that matches all four key columns. Parameters go into the dictionary in the
    ''' order Empresa, Obra, Banco, Conta, which is not the argument order. The same dictionary
    ''' builds the leading text and is also passed to LoadFromSql, so the two uses must stay in
    ''' step.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Banco_cgcc As Int16, ByVal Conta_cgcc As String, ByVal Empresa_cgcc As Int16, ByVal Obra_cgcc As String) As Boolean
        Dim parametros As ListDictionary = New ListDictionary()
        Dim Restricao As String = ""

        parametros.Add(_ConfigGestaoFinImobCCorrente.Parameters.Empresa_cgcc, Empresa_cgcc)
        parametros.Add(_ConfigGestaoFinImobCCorrente.Parameters.Obra_cgcc, Obra_cgcc)


        parametros.Add(_ConfigGestaoFinImobCCorrente.Parameters.Banco_cgcc, Banco_cgcc)
        parametros.Add(_ConfigGestaoFinImobCCorrente.Parameters.Conta_cgcc, Conta_cgcc)

        ' The text built from the dictionary goes in front of the SELECT, so the statement carries
        ' its parameter text first and the query after it.
        Dim Parameters1 As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        ' Restricao is still empty at this point, so sSQL ends with "WHERE ". The key condition is
        ' only appended in the LoadFromSql call below.
        Dim sSQL As String = Parameters1 + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + Restricao

        Restricao = Me.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sSQL + Restricao, parametros)
    End Function

    ''' <summary>
    ''' Cache for ColumnNamesCOM. It is created on the first request and reused after that.
    ''' </summary>
    Dim kc As ConfigGestaoFinImobCCorrenteColumnNames

    ''' <summary>
    ''' Creates the column-name object lazily, once per entity, so COM callers get the same instance
    ''' on every call.
    ''' </summary>
    Public Function ColumnNamesCOM() As ConfigGestaoFinImobCCorrenteColumnNames
        If kc Is Nothing Then
            kc = New ConfigGestaoFinImobCCorrenteColumnNames()
        End If
        Return kc
    End Function

#Region "Properties"
    ''' <summary>
    ''' Each typed accessor reads or writes the current row through the base Get/Set helpers. It
    ''' passes both the Field slot kept in fields and the column name to GetField.
    ''' </summary>
    Public Overridable Property [Empresa_cgcc]() As Int16
        Get
            Return MyBase.GetShort(Me.GetField(Me.fields.Empresa_cgcc, "Empresa_cgcc"))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(Me.GetField(Me.fields.Empresa_cgcc, "Empresa_cgcc"), Value)
        End Set
    End Property

    Public Overridable Property [Obra_cgcc]() As String
        Get
            Return MyBase.GetString(Me.GetField(Me.fields.Obra_cgcc, "Obra_cgcc"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(Me.GetField(Me.fields.Obra_cgcc, "Obra_cgcc"), Value)
        End Set
    End Property

    Public Overridable Property [Banco_cgcc]() As Int16
        Get
            Return MyBase.GetShort(Me.GetField(Me.fields.Banco_cgcc, "Banco_cgcc"))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(Me.GetField(Me.fields.Banco_cgcc, "Banco_cgcc"), Value)
        End Set
    End Property

    Public Overridable Property [Conta_cgcc]() As String
        Get
            Return MyBase.GetString(Me.GetField(Me.fields.Conta_cgcc, "Conta_cgcc"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(Me.GetField(Me.fields.Conta_cgcc, "Conta_cgcc"), Value)
        End Set
    End Property


    ''' <summary>
    ''' String view of Empresa_cgcc. A null column reads as an empty string, and assigning an empty
    ''' string stores null rather than a number. Any other text is converted by SetShortAsString and
    ''' written through the typed property. For example, "" calls SetColumnNull, while "12" assigns
    ''' the converted value to Empresa_cgcc.
    ''' </summary>
    Public Overridable Property s_Empresa_cgcc() As String
        Get
            If Me.IsColumnNull("Empresa_cgcc") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(Me.GetField(Me.fields.Empresa_cgcc, "Empresa_cgcc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Empresa_cgcc")
            Else
                Me.Empresa_cgcc = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the same rule, so an empty Obra_cgcc cannot be stored as text through this property; it
    ''' becomes null instead.
    ''' </summary>
    Public Overridable Property s_Obra_cgcc() As String
        Get
            If Me.IsColumnNull("Obra_cgcc") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(Me.GetField(Me.fields.Obra_cgcc, "Obra_cgcc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Obra_cgcc")
            Else
                Me.Obra_cgcc = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null mapping as s_Empresa_cgcc, converting through SetShortAsString.
    ''' </summary>
    Public Overridable Property s_Banco_cgcc() As String
        Get
            If Me.IsColumnNull("Banco_cgcc") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(Me.GetField(Me.fields.Banco_cgcc, "Banco_cgcc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Banco_cgcc")
            Else
                Me.Banco_cgcc = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null mapping. An empty Conta_cgcc assigned here ends up as null.
    ''' </summary>
    Public Overridable Property s_Conta_cgcc() As String
        Get
            If Me.IsColumnNull("Conta_cgcc") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(Me.GetField(Me.fields.Conta_cgcc, "Conta_cgcc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Conta_cgcc")
            Else
                Me.Conta_cgcc = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property


#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Holds one Field reference per column for the accessors above. A single instance is created
    ''' with the entity in fields, and all its slots start as Nothing.
    ''' </summary>
    Private Class MyFields
        Public Property Empresa_cgcc() As Field
            Get
                Return _Empresa_cgcc
            End Get
            Set(ByVal value As Field)
                _Empresa_cgcc = value
            End Set
        End Property
        Private _Empresa_cgcc As UAUADODB.Field

        Public Property Obra_cgcc() As Field
            Get
                Return _Obra_cgcc
            End Get
            Set(ByVal value As Field)
                _Obra_cgcc = value
            End Set
        End Property
        Private _Obra_cgcc As UAUADODB.Field

        Public Property Banco_cgcc() As Field
            Get
                Return _Banco_cgcc
            End Get
            Set(ByVal value As Field)
                _Banco_cgcc = value
            End Set
        End Property
        Private _Banco_cgcc As UAUADODB.Field

        Public Property Conta_cgcc() As Field
            Get
                Return _Conta_cgcc
            End Get
            Set(ByVal value As Field)
                _Conta_cgcc = value
            End Set
        End Property
        Private _Conta_cgcc As UAUADODB.Field
    End Class

    ''' <summary>
    ''' Builds WHERE conditions on the owning entity's Query. Each property returns a WhereParameter
    ''' that is already registered with Query under the entity's QuerySource, so callers only need
    ''' to set its value or operator.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once and reused. It keeps no per-column cache, so each of its properties
        ''' registers a new condition on every read.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Dim _tearOff As TearOffWhereParameter

        <ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Every read builds a fresh WhereParameter from the column name and a new Parameter,
            ''' then adds it to the query. Reading this property twice adds two conditions on the
            ''' same column.
            ''' </summary>
            Public ReadOnly Property Empresa_cgcc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_cgcc, Parameters.Empresa_cgcc)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_cgcc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_cgcc, Parameters.Obra_cgcc)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Banco_cgcc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Banco_cgcc, Parameters.Banco_cgcc)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Conta_cgcc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Conta_cgcc, Parameters.Conta_cgcc)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Cached version of the tear-off. The first read registers one condition and later reads
        ''' return that same object, so repeated use of Where.Empresa_cgcc adds only one condition.
        ''' The cache lasts until WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property Empresa_cgcc() As WhereParameter
            Get
                If _Empresa_cgcc_W Is Nothing Then
                    _Empresa_cgcc_W = TearOff.Empresa_cgcc
                End If
                Return _Empresa_cgcc_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching as Empresa_cgcc: one registered condition per clause until reset.
        ''' </summary>
        Public ReadOnly Property Obra_cgcc() As WhereParameter
            Get
                If _Obra_cgcc_W Is Nothing Then
                    _Obra_cgcc_W = TearOff.Obra_cgcc
                End If
                Return _Obra_cgcc_W
            End Get
        End Property

        Public ReadOnly Property Banco_cgcc() As WhereParameter
            Get
                If _Banco_cgcc_W Is Nothing Then
                    _Banco_cgcc_W = TearOff.Banco_cgcc
                End If
                Return _Banco_cgcc_W
            End Get
        End Property

        Public ReadOnly Property Conta_cgcc() As WhereParameter
            Get
                If _Conta_cgcc_W Is Nothing Then
                    _Conta_cgcc_W = TearOff.Conta_cgcc
                End If
                Return _Conta_cgcc_W
            End Get
        End Property



        Private _Empresa_cgcc_W As WhereParameter = Nothing
        Private _Obra_cgcc_W As WhereParameter = Nothing
        Private _Banco_cgcc_W As WhereParameter = Nothing
        Private _Conta_cgcc_W As WhereParameter = Nothing


        ''' <summary>
        ''' Clears the four cached parameters and flushes the query's where list together. Clearing
        ''' only one of them would leave either cached objects that are no longer in the query, or
        ''' registered conditions with no cached handle. After a reset, the next read of a cached
        ''' property registers a new condition.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Empresa_cgcc_W = Nothing

            _Obra_cgcc_W = Nothing

            _Banco_cgcc_W = Nothing

            _Conta_cgcc_W = Nothing

            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' Follows the WhereClause pattern for aggregate columns. Tear-off reads add a new
    ''' AggregateParameter each time, while the cached properties add one per column until
    ''' AggregateClauseReset.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause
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

        Private _tearOff As TearOffAggregateParameter

        <ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Adds a new aggregate entry on every read. Unlike the where version, it is added
            ''' without the QuerySource.
            ''' </summary>
            Public ReadOnly Property Empresa_cgcc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_cgcc, Parameters.Empresa_cgcc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_cgcc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_cgcc, Parameters.Obra_cgcc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Banco_cgcc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Banco_cgcc, Parameters.Banco_cgcc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Conta_cgcc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Conta_cgcc, Parameters.Conta_cgcc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' The first read registers the aggregate; later reads reuse the same object until
        ''' AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Empresa_cgcc() As AggregateParameter
            Get
                If _Empresa_cgcc_W Is Nothing Then
                    _Empresa_cgcc_W = TearOff.Empresa_cgcc
                End If
                Return _Empresa_cgcc_W
            End Get
        End Property

        Public ReadOnly Property Obra_cgcc() As AggregateParameter
            Get
                If _Obra_cgcc_W Is Nothing Then
                    _Obra_cgcc_W = TearOff.Obra_cgcc
                End If
                Return _Obra_cgcc_W
            End Get
        End Property

        Public ReadOnly Property Banco_cgcc() As AggregateParameter
            Get
                If _Banco_cgcc_W Is Nothing Then
                    _Banco_cgcc_W = TearOff.Banco_cgcc
                End If
                Return _Banco_cgcc_W
            End Get
        End Property

        Public ReadOnly Property Conta_cgcc() As AggregateParameter
            Get
                If _Conta_cgcc_W Is Nothing Then
                    _Conta_cgcc_W = TearOff.Conta_cgcc
                End If
                Return _Conta_cgcc_W
            End Get
        End Property



        Private _Empresa_cgcc_W As AggregateParameter = Nothing
        Private _Obra_cgcc_W As AggregateParameter = Nothing
        Private _Banco_cgcc_W As AggregateParameter = Nothing
        Private _Conta_cgcc_W As AggregateParameter = Nothing


        ''' <summary>
        ''' Nulls the caches and flushes the query's aggregate list together, so the next read
        ''' registers a fresh parameter.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Empresa_cgcc_W = Nothing

            _Obra_cgcc_W = Nothing

            _Banco_cgcc_W = Nothing

            _Conta_cgcc_W = Nothing

            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' Wraps one JoinParameter from the Joins list. Its conditions live in the JoinParameter's
    ''' JoinConditions dictionary, keyed by column text, so asking twice for the same column returns
    ''' the existing condition instead of adding a duplicate.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The tear-off is created once per JoinClause object and points at the same JoinParameter
        ''' this clause wraps.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Forwards result-column requests to the wrapped JoinParameter; this clause keeps no list
        ''' of its own.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the dictionary and the four cached conditions together, so the cached properties
        ''' cannot hand back conditions that were removed. It is Protected, so only derived clauses
        ''' can call it.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_cgcc_J = Nothing
            Me._Obra_cgcc_J = Nothing
            Me._Banco_cgcc_J = Nothing
            Me._Conta_cgcc_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim condition As JoinCondition
            Dim columnName As String
            If FromJoinClause Is Nothing Then
                columnName = ColumnParameter.Name.Replace("@", "")
            Else
                columnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If
            If Me._joinparameter.JoinConditions.ContainsKey(columnName) Then
                condition = Me._joinparameter.JoinConditions(columnName)
            Else
                ' Conditions created here pass Nothing as the last constructor argument, while the
                ' tear-off properties below pass the table name.
                condition = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(condition)
            End If
            Return condition
        End Function

        <ComVisible(False)> Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Looks up the plain column name, and on a miss adds an Equal condition tagged with
            ''' the table name. Because the dictionary is checked first, repeated reads never add a
            ''' second condition. A call to AddJoinCondition with no FromJoinClause and the
            ''' Empresa_cgcc parameter produces the key "Empresa_cgcc", so it shares this same
            ''' entry.
            ''' </summary>
            Public ReadOnly Property Empresa_cgcc() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_cgcc) Then
                        condition = Me._clause.JoinConditions(ColumnNames.Empresa_cgcc)
                    Else
                        condition = New JoinCondition(ColumnNames.Empresa_cgcc, Parameters.Empresa_cgcc, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigGestaoFinImobCCorrente")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            ''' <summary>
            ''' Uses the same get-or-create lookup keyed by "Obra_cgcc".
            ''' </summary>
            Public ReadOnly Property Obra_cgcc() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_cgcc) Then
                        condition = Me._clause.JoinConditions(ColumnNames.Obra_cgcc)
                    Else
                        condition = New JoinCondition(ColumnNames.Obra_cgcc, Parameters.Obra_cgcc, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigGestaoFinImobCCorrente")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Banco_cgcc() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Banco_cgcc) Then
                        condition = Me._clause.JoinConditions(ColumnNames.Banco_cgcc)
                    Else
                        condition = New JoinCondition(ColumnNames.Banco_cgcc, Parameters.Banco_cgcc, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigGestaoFinImobCCorrente")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Conta_cgcc() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Conta_cgcc) Then
                        condition = Me._clause.JoinConditions(ColumnNames.Conta_cgcc)
                    Else
                        condition = New JoinCondition(ColumnNames.Conta_cgcc, Parameters.Conta_cgcc, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigGestaoFinImobCCorrente")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' Cached per JoinClause object. JoinsProxy builds a new JoinClause on each lookup, so this
        ''' cache does not outlive that wrapper, but the dictionary still prevents duplicates across
        ''' wrappers.
        ''' </summary>
        Public ReadOnly Property Empresa_cgcc() As JoinCondition
            Get
                If _Empresa_cgcc_J Is Nothing Then
                    _Empresa_cgcc_J = TearOff.Empresa_cgcc
                End If
                Return _Empresa_cgcc_J
            End Get
        End Property

        Public ReadOnly Property Obra_cgcc() As JoinCondition
            Get
                If _Obra_cgcc_J Is Nothing Then
                    _Obra_cgcc_J = TearOff.Obra_cgcc
                End If
                Return _Obra_cgcc_J
            End Get
        End Property

        Public ReadOnly Property Banco_cgcc() As JoinCondition
            Get
                If _Banco_cgcc_J Is Nothing Then
                    _Banco_cgcc_J = TearOff.Banco_cgcc
                End If
                Return _Banco_cgcc_J
            End Get
        End Property

        Public ReadOnly Property Conta_cgcc() As JoinCondition
            Get
                If _Conta_cgcc_J Is Nothing Then
                    _Conta_cgcc_J = TearOff.Conta_cgcc
                End If
                Return _Conta_cgcc_J
            End Get
        End Property

        Private _Empresa_cgcc_J As JoinCondition = Nothing
        Private _Obra_cgcc_J As JoinCondition = Nothing
        Private _Banco_cgcc_J As JoinCondition = Nothing
        Private _Conta_cgcc_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
    End Class

    ''' <summary>
    ''' The indexer builds a fresh JoinClause around the stored JoinParameter on every read, or
    ''' returns Nothing when the alias is not in the list. Callers must check for Nothing before
    ''' using the result.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
        Inherits ListJoinsParameter

        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                Dim clause As JoinClause
                If MyBase.Contains(JoinedAlias) Then
                    clause = New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    clause = Nothing
                End If
                Return clause
            End Get
        End Property
    End Class

#End Region

#Region "Parameters"

    ''' <summary>
    ''' Each property builds a new Parameter on every read, so every command and dictionary gets its
    ''' own objects rather than shared ones. The SmallInt columns are created with size 0, and the
    ''' varchar columns with sizes 5 and 20.
    ''' </summary>
    <ComVisible(False)> Public Class Parameters

        Public Shared ReadOnly Property [Empresa_cgcc]() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_cgcc", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property [Obra_cgcc]() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_cgcc", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property [Banco_cgcc]() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Banco_cgcc", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property [Conta_cgcc]() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Conta_cgcc", SqlDbType.VarChar, 20)
            End Get
        End Property


    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' COM-visible copy of the column names, exposed as instance properties. ColumnNames below
    ''' holds the same strings as constants, and the tear-offs use those, so a rename must change
    ''' both classes.
    ''' </summary>
    <ComClass()> Public Class ConfigGestaoFinImobCCorrenteColumnNames

        Public Sub New()
            MyBase.New()
        End Sub

        Public ReadOnly Property Empresa_cgcc() As String
            Get
                Return "Empresa_cgcc"
            End Get
        End Property

        Public ReadOnly Property Obra_cgcc() As String
            Get
                Return "Obra_cgcc"
            End Get
        End Property

        Public ReadOnly Property Banco_cgcc() As String
            Get
                Return "Banco_cgcc"
            End Get
        End Property

        Public ReadOnly Property Conta_cgcc() As String
            Get
                Return "Conta_cgcc"
            End Get
        End Property

    End Class

    <ComVisible(False)> Public Class ColumnNames
        Public Const [Empresa_cgcc] As String = "Empresa_cgcc"
        Public Const [Obra_cgcc] As String = "Obra_cgcc"
        Public Const [Banco_cgcc] As String = "Banco_cgcc"
        Public Const [Conta_cgcc] As String = "Conta_cgcc"


    End Class
#End Region

#Region "StoredProcedure Parameters"
    ''' <summary>
    ''' Created on the first read and registered with the base Query once through SetJoins. Later
    ''' reads return the same proxy, so joins added through it accumulate in that Query.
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

    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' A single MyFields instance shared by all the typed and string accessors of this entity.
    ''' </summary>
    Private fields As MyFields = New MyFields()

#End Region

    Private _whereClause As WhereClause = Nothing

    ''' <summary>
    ''' Created lazily and kept for the life of the entity. Because the clause caches its
    ''' parameters, the same conditions stay in the query across loads until WhereClauseReset is
    ''' called.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing

    ''' <summary>
    ''' Created lazily in the same way. Cached aggregate parameters stay in the query until
    ''' AggregateClauseReset.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

#Region "Insert, Update, Delete Commands"
    ''' <summary>
    ''' Builds the INSERT text from the parameters CreateParameters appends. The column list comes
    ''' from the parameter names with "@" removed, there is one "?" per parameter, and the trailing
    ''' commas are cut with ToString(0, Length - 1). With the four parameters the text becomes
    ''' INSERT INTO [ConfigGestaoFinImobCCorrente]
    ''' ([Empresa_cgcc],[Obra_cgcc],[Banco_cgcc],[Conta_cgcc]) VALUES (?,?,?,?).
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As [Command]

        Dim cmd As [Command] = New CommandClass()

        Dim strTmp2 As StringBuilder = New StringBuilder()
        Dim strValues As StringBuilder = New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        Dim param As Parameter
        For Each param In cmd.Parameters
            strTmp2.Append("[" + param.Name.Replace("@", "") + "],")
            strValues.Append("?,")
        Next

        ' CreateParameters appends four parameters, so both builders are non-empty when the last
        ' comma is trimmed. The placeholders are positional, so the column order follows the
        ' parameter order.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
                    Me.QuerySource, strTmp2.ToString(0, strTmp2.Length - 1), strValues.ToString(0, strValues.Length - 1))

        Return cmd
    End Function


    ''' <summary>
    ''' Uses the same four parameters as insert. The SQL text comes from the base GetSQLUpdate,
    ''' which is given that parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As [Command]
        Dim cmd As [Command] = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' The command text starts with the parameter text built from the command, followed by the
    ''' DELETE with the primary-key condition. Parameters are appended in the order Empresa, Obra,
    ''' Banco, Conta, matching CreateParameters.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As [Command]
        Dim strTmp As StringBuilder = New StringBuilder()
        Dim cmd As [Command] = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(_ConfigGestaoFinImobCCorrente.Parameters.Empresa_cgcc)
        cmd.Parameters.Append(_ConfigGestaoFinImobCCorrente.Parameters.Obra_cgcc)
        cmd.Parameters.Append(_ConfigGestaoFinImobCCorrente.Parameters.Banco_cgcc)
        cmd.Parameters.Append(_ConfigGestaoFinImobCCorrente.Parameters.Conta_cgcc)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' The one place that defines the column order for insert and update. A new column must be
    ''' added here, in Parameters, in both column-name classes and in the accessors.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As [Command])

        cmd.Parameters.Append(_ConfigGestaoFinImobCCorrente.Parameters.Empresa_cgcc)
        cmd.Parameters.Append(_ConfigGestaoFinImobCCorrente.Parameters.Obra_cgcc)
        cmd.Parameters.Append(_ConfigGestaoFinImobCCorrente.Parameters.Banco_cgcc)
        cmd.Parameters.Append(_ConfigGestaoFinImobCCorrente.Parameters.Conta_cgcc)

    End Sub
#End Region

    ''' <summary>
    ''' Lists the key columns in the order Banco, Conta, Empresa, Obra, which differs from the order
    ''' Empresa, Obra, Banco, Conta used for the parameters.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Banco_cgcc", "Conta_cgcc", "Empresa_cgcc", "Obra_cgcc"}
    End Function

    ''' <summary>
    ''' Positions the cursor by rewinding and then stepping forward. With RowCount 5, Index 2 makes
    ''' two MoveNext calls and lands on the third row, while Index 9 runs the loop from 0 to 3,
    ''' making four calls and landing on the fifth row. With RowCount 0 and Index 0, only Rewind
    ''' runs.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' Any index at or past RowCount moves to the last row. Index 0 or any negative value
        ' lands on the first row.
        If (Index >= Me.RowCount) Then
            Me.Rewind()
            For tmp As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf (Index <= 0) Then
            Me.Rewind()
        Else
            Me.Rewind()
            For tmp As Integer = 0 To Index - 1
                Me.MoveNext()
            Next
        End If

    End Sub

    '-------Implementa CRUD (Insert, Update e Delete Fisico)----

    '------Methods REGION------
#Region "Validação de Inserção de dados"
    ''' <summary>
    ''' Runs the not-null check. The catch rethrows with a bare Throw, which keeps the original
    ''' stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objConfigGestaoFinImobCCorrenteInfo As ConfigGestaoFinImobCCorrenteInfo)
        Try
            ValidaDadosNotNull(objConfigGestaoFinImobCCorrenteInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Banco_cgcc As Int16, ByVal Conta_cgcc As String, ByVal Empresa_cgcc As Int16, ByVal Obra_cgcc As String)

    End Sub

    ''' <summary>
    ''' Collects the names of the string key columns that are Nothing into one comma-terminated list
    ''' and raises a single ExceptionValoresInvalidos for all of them. If both are missing, the list
    ''' is "Obra_cgcc,Conta_cgcc,". Only Nothing is checked, so an empty string passes.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objConfigGestaoFinImobCCorrenteInfo As ConfigGestaoFinImobCCorrenteInfo)
        Dim sAuxNOT As String = ""
        Try
            If objConfigGestaoFinImobCCorrenteInfo.Obra_cgcc Is Nothing Then
                sAuxNOT += "Obra_cgcc,"
            End If


            If objConfigGestaoFinImobCCorrenteInfo.Conta_cgcc Is Nothing Then
                sAuxNOT += "Conta_cgcc,"
            End If


            If Not sAuxNOT = "" Then
                Throw New ExceptionValoresInvalidos("", sAuxNOT)
            End If


        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region


    ''' <summary>
    ''' AddNew(ByVal objConfigGestaoFinImobCCorrenteInfo As ConfigGestaoFinImobCCorrenteInfo)
    '''<para>1 - Se houver registros no <c>DefaultView</c></para> 
    '''<para>- verifica qual é o próximo registro</para> 
    '''<para>- define que o registro pode ser incluído</para>
    '''<para>2 - Senão (não há registros no <c>DefaultView</c>) </para> 
    '''<para>- define que o registro pode ser incluído</para>
    '''<para>3 - Insere um registro em ConfigGestaoFinImobCCorrente</para> 
    ''' </summary>
    '''<param name="objConfigGestaoFinImobCCorrenteInfo">objeto do tipo ConfigGestaoFinImobCCorrenteInfo</param> 
    ''' <seealso cref="ConfigGestaoFinImobCCorrenteInfo" />
    Public Overloads Sub AddNew(ByVal objConfigGestaoFinImobCCorrenteInfo As ConfigGestaoFinImobCCorrenteInfo)
        ' When rows are loaded, the key is looked up first. A match leaves the cursor on that row,
        ' whose fields are overwritten below instead of a duplicate being added. A miss (EOF) or
        ' an empty set opens a new row.
        Try
            ValidaDados(objConfigGestaoFinImobCCorrenteInfo)
            If MyBase.RowCount <> 0 Then
                FindByPrimaryKey(objConfigGestaoFinImobCCorrenteInfo)
                If Me.DefaultView.EOF Then
                    Me.AddNew()
                End If
            Else
                Me.AddNew()
            End If
            ' The values are copied into whichever row the cursor is on after the branch above.
            Me.Empresa_cgcc = objConfigGestaoFinImobCCorrenteInfo.Empresa_cgcc

            Me.Obra_cgcc = objConfigGestaoFinImobCCorrenteInfo.Obra_cgcc

            Me.Banco_cgcc = objConfigGestaoFinImobCCorrenteInfo.Banco_cgcc

            Me.Conta_cgcc = objConfigGestaoFinImobCCorrenteInfo.Conta_cgcc

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Insere um novo registro ConfigGestaoFinImobCCorrente no banco de dados.
    '''<para>1- Verifica se os campos obrigatórios for informados</para>
    '''<para>2- Associa os respectivos valores aos campos da tabela ConfigGestaoFinImobCCorrente</para>
    '''<para>3- Insere o registro</para>
    ''' </summary>
    '''<param name="objConfigGestaoFinImobCCorrenteInfo">objeto do tipo ConfigGestaoFinImobCCorrenteInfo</param> 
    '''<returns>nulo</returns>
    ''' <seealso cref="ConfigGestaoFinImobCCorrenteInfo" />
    Public Sub Insert(ByVal objConfigGestaoFinImobCCorrenteInfo As ConfigGestaoFinImobCCorrenteInfo)
        ' Validates first, so an Info missing Obra_cgcc or Conta_cgcc never reaches the base
        ' insert.
        Try
            ValidaDados(objConfigGestaoFinImobCCorrenteInfo)
            MyBase.Insert(objConfigGestaoFinImobCCorrenteInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Altera um registro de ConfigGestaoFinImobCCorrente.
    ''' <para>1- Verifica se os campos obrigatórios foram informados</para>
    '''<para>2- Pesquisa o registro ConfigGestaoFinImobCCorrente a ser alterado no banco de dados</para>
    '''<para>3- Associa os respectivos valores aos campos de ConfigGestaoFinImobCCorrente - (ConfigGestaoFinImobCCorrenteInfo)</para>
    '''<para>4- Altera o registro</para>
    ''' </summary>
    '''<param name="objConfigGestaoFinImobCCorrenteInfo">objeto do tipo ConfigGestaoFinImobCCorrenteInfo</param> 
    '''<returns>nulo</returns>
    ''' <seealso cref="ConfigGestaoFinImobCCorrenteInfo" />
    Public Sub Alter(ByVal objConfigGestaoFinImobCCorrenteInfo As ConfigGestaoFinImobCCorrenteInfo)
        ' Applies the same validation before the base Alter, with the same error list as Insert.
        Try
            ValidaDados(objConfigGestaoFinImobCCorrenteInfo)
            MyBase.Alter(objConfigGestaoFinImobCCorrenteInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Exclui um registro de ConfigGestaoFinImobCCorrente no banco de dados.
    ''' <para>1- Verifica se foram informados os campos obrigatórios</para>
    '''<para>2- Pesquisa o registro passado por parâmetro no banco de dados</para>
    '''<para>3- Exclui o registro</para> 
    ''' </summary>
    '''<param name="Banco_cgcc">Banco_cgcc . Tamanho do campo = 2</param> 
    '''<param name="Conta_cgcc">Conta_cgcc . Tamanho do campo = 20</param> 
    '''<param name="Empresa_cgcc">Empresa_cgcc . Tamanho do campo = 2</param> 
    '''<param name="Obra_cgcc">Obra_cgcc . Tamanho do campo = 5</param> 
    '''<returns>nulo</returns>
    Public Sub [Delete](ByVal Banco_cgcc As Int16, ByVal Conta_cgcc As String, ByVal Empresa_cgcc As Int16, ByVal Obra_cgcc As String)
        ' Packs the four keys into an Info and routes the call to the Info overload, so both paths
        ' share one deletion flow.
        Try
            ValidaDELETE(Banco_cgcc, Conta_cgcc, Empresa_cgcc, Obra_cgcc)
            Dim objConfigGestaoFinImobCCorrenteInfoAux As New ConfigGestaoFinImobCCorrenteInfo()
            objConfigGestaoFinImobCCorrenteInfoAux.Empresa_cgcc = Empresa_cgcc
            objConfigGestaoFinImobCCorrenteInfoAux.Obra_cgcc = Obra_cgcc
            objConfigGestaoFinImobCCorrenteInfoAux.Banco_cgcc = Banco_cgcc
            objConfigGestaoFinImobCCorrenteInfoAux.Conta_cgcc = Conta_cgcc
            Delete(objConfigGestaoFinImobCCorrenteInfoAux)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Exclui um registro de ConfigGestaoFinImobCCorrente a partir de um objeto ConfigGestaoFinImobCCorrenteInfo
    ''' <para>1- Verifica se foram informados os campos obrigatórios</para>
    '''<para>2- Pesquisa o registro passado por parâmetro no banco de dados</para>
    '''<para>3- Exclui o registro</para> 
    ''' </summary>
    '''<param name="objConfigGestaoFinImobCCorrenteInfo">objeto do tipo ConfigGestaoFinImobCCorrenteInfo</param> 
    '''<returns>nulo</returns>
    Public Sub [Delete](ByVal objConfigGestaoFinImobCCorrenteInfo As ConfigGestaoFinImobCCorrenteInfo)
        Dim objConfigGestaoFinImobCCorrenteAux As New ConfigGestaoFinImobCCorrente()
        Try
            ValidaDELETE(objConfigGestaoFinImobCCorrenteInfo.Banco_cgcc, objConfigGestaoFinImobCCorrenteInfo.Conta_cgcc, objConfigGestaoFinImobCCorrenteInfo.Empresa_cgcc, objConfigGestaoFinImobCCorrenteInfo.Obra_cgcc)
            ' The base Delete runs first. The steps after it only keep the loaded rows in step
            ' with that deletion.
            MyBase.Delete(objConfigGestaoFinImobCCorrenteInfo)
            ' When rows are loaded, this saves the position and filter, finds the deleted key,
            ' removes that row from the view and calls AcceptChanges, then restores the position
            ' and filter. The keys are copied into a new Info, so FindByPrimaryKey works on a
            ' separate object from the caller's.
            If MyBase.RowCount <> 0 Then
                ArmazenarPosicaoEFiltro()
                Dim objConfigGestaoFinImobCCorrenteInfoAux As New ConfigGestaoFinImobCCorrenteInfo()
                objConfigGestaoFinImobCCorrenteInfoAux.Empresa_cgcc = objConfigGestaoFinImobCCorrenteInfo.Empresa_cgcc
                objConfigGestaoFinImobCCorrenteInfoAux.Obra_cgcc = objConfigGestaoFinImobCCorrenteInfo.Obra_cgcc
                objConfigGestaoFinImobCCorrenteInfoAux.Banco_cgcc = objConfigGestaoFinImobCCorrenteInfo.Banco_cgcc
                objConfigGestaoFinImobCCorrenteInfoAux.Conta_cgcc = objConfigGestaoFinImobCCorrenteInfo.Conta_cgcc
                FindByPrimaryKey(objConfigGestaoFinImobCCorrenteInfoAux)

                ' EOF means the key was not among the loaded rows, so nothing is removed locally.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete()
                    Me.AcceptChanges()
                End If
                RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>Retorna dado do objeto de ConfigGestaoFinImobCCorrente</summary> 
    '''<returns>dados</returns>
    Public Function GetInfoData() As ConfigGestaoFinImobCCorrenteInfo
        ' Each value is read through the typed accessors, so it comes from the row the cursor is
        ' on, which Item or FindByPrimaryKey may have moved.
        Dim objConfigGestaoFinImobCCorrenteInfoAux As New ConfigGestaoFinImobCCorrenteInfo()
        ' Values are copied unless the view is at BOF or EOF, where there is no current row.
        ' In that case the new Info is returned as constructed, with no values copied.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objConfigGestaoFinImobCCorrenteInfoAux.Empresa_cgcc = Me.Empresa_cgcc

            objConfigGestaoFinImobCCorrenteInfoAux.Obra_cgcc = Me.Obra_cgcc

            objConfigGestaoFinImobCCorrenteInfoAux.Banco_cgcc = Me.Banco_cgcc

            objConfigGestaoFinImobCCorrenteInfoAux.Conta_cgcc = Me.Conta_cgcc

        End If
        Return objConfigGestaoFinImobCCorrenteInfoAux
    End Function

End Class
