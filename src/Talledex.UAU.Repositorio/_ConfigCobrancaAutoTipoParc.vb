' Maps the ConfigCobrancaAutoTipoParc table onto a recordset-based SqlClientEntity. The table has
' four columns and a composite key of NumCca_ccatp and TipoParGerar_ccatp. Typed properties and
' string "s_" properties read and write the current row, and LoadAll and LoadByPrimaryKey fill the
' recordset through LoadFromSql. The nested WhereClause, AggregateClause and JoinClause build
' query conditions by adding parameter objects to the base Query or to a JoinParameter, and they
' cache what they add so repeated reads do not add it again. Writes validate an Info object and
' then hand it to the base class, which gets its SQL from the Get*Command overrides. The table
' name set in the constructor is concatenated into every SQL string this class builds.
Imports System.Text
Imports System.Collections.Specialized

Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Column values are never stored here: each read or write goes through the base recordset, and the
''' nested clause classes only add parameter objects to the base Query.
''' </summary>
Public MustInherit Class _ConfigCobrancaAutoTipoParc
    Inherits SqlClientEntity

#Region "Where Clause"
    ''' <summary>
    ''' Each column property adds one equality WhereParameter to the owning entity's Query, tagged
    ''' with that entity's QuerySource, and caches it. Setting a value on the returned parameter
    ''' then fills in the condition that is already registered.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per clause and given the clause itself, so its properties can reach the
        ''' clause's private _entity.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

#Region "TearOff's class"

        ''' <summary>
        ''' Unlike the cached properties of WhereClause, every read here builds a new parameter and
        ''' registers it again. Reading TearOff.NumCca_ccatp twice therefore puts two NumCca_ccatp
        ''' conditions on the query.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumCca_ccatp() As WhereParameter
                Get
                    ' The column name is paired with the typed parameter from the Parameters
                    ' class, so the value later set on it is bound as Int.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCca_ccatp, Parameters.NumCca_ccatp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoParGerar_ccatp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoParGerar_ccatp, Parameters.TipoParGerar_ccatp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_ccatp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_ccatp, Parameters.UsrCad_ccatp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_ccatp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_ccatp, Parameters.DataCad_ccatp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' Only the first read goes through TearOff and registers a condition. Later reads return
        ''' the same object without adding anything, so assigning a second value changes the one
        ''' existing condition.
        ''' </summary>
        Public ReadOnly Property NumCca_ccatp() As WhereParameter
            Get
                If _NumCca_ccatp_W Is Nothing Then
                    _NumCca_ccatp_W = TearOff.NumCca_ccatp
                End If
                Return _NumCca_ccatp_W
            End Get
        End Property

        Public ReadOnly Property TipoParGerar_ccatp() As WhereParameter
            Get
                If _TipoParGerar_ccatp_W Is Nothing Then
                    _TipoParGerar_ccatp_W = TearOff.TipoParGerar_ccatp
                End If
                Return _TipoParGerar_ccatp_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_ccatp() As WhereParameter
            Get
                If _UsrCad_ccatp_W Is Nothing Then
                    _UsrCad_ccatp_W = TearOff.UsrCad_ccatp
                End If
                Return _UsrCad_ccatp_W
            End Get
        End Property

        Public ReadOnly Property DataCad_ccatp() As WhereParameter
            Get
                If _DataCad_ccatp_W Is Nothing Then
                    _DataCad_ccatp_W = TearOff.DataCad_ccatp
                End If
                Return _DataCad_ccatp_W
            End Get
        End Property

        Private _NumCca_ccatp_W As WhereParameter = Nothing
        Private _TipoParGerar_ccatp_W As WhereParameter = Nothing
        Private _UsrCad_ccatp_W As WhereParameter = Nothing
        Private _DataCad_ccatp_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both halves are needed. Clearing only the cached fields would let the next read add a
        ''' second condition while the old one stays on the query. Flushing only the query would
        ''' leave the properties returning parameters that the query no longer holds.
        ''' </summary>
        Public Sub WhereClauseReset()

            _NumCca_ccatp_W = Nothing
            _TipoParGerar_ccatp_W = Nothing
            _UsrCad_ccatp_W = Nothing
            _DataCad_ccatp_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors WhereClause for aggregates: each column property adds one AggregateParameter to the
    ''' entity's Query and caches it. Unlike where parameters, these are added without a
    ''' QuerySource.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

#Region "TearOff's class"

        ''' <summary>
        ''' Each read builds and adds another AggregateParameter for the column, so the same column
        ''' can be aggregated more than once.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumCca_ccatp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCca_ccatp, Parameters.NumCca_ccatp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoParGerar_ccatp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoParGerar_ccatp, Parameters.TipoParGerar_ccatp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_ccatp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_ccatp, Parameters.UsrCad_ccatp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_ccatp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_ccatp, Parameters.DataCad_ccatp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause
        End Class
#End Region

        Public ReadOnly Property NumCca_ccatp() As AggregateParameter
            Get
                If _NumCca_ccatp_W Is Nothing Then
                    _NumCca_ccatp_W = TearOff.NumCca_ccatp
                End If
                Return _NumCca_ccatp_W
            End Get
        End Property

        Public ReadOnly Property TipoParGerar_ccatp() As AggregateParameter
            Get
                If _TipoParGerar_ccatp_W Is Nothing Then
                    _TipoParGerar_ccatp_W = TearOff.TipoParGerar_ccatp
                End If
                Return _TipoParGerar_ccatp_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_ccatp() As AggregateParameter
            Get
                If _UsrCad_ccatp_W Is Nothing Then
                    _UsrCad_ccatp_W = TearOff.UsrCad_ccatp
                End If
                Return _UsrCad_ccatp_W
            End Get
        End Property

        Public ReadOnly Property DataCad_ccatp() As AggregateParameter
            Get
                If _DataCad_ccatp_W Is Nothing Then
                    _DataCad_ccatp_W = TearOff.DataCad_ccatp
                End If
                Return _DataCad_ccatp_W
            End Get
        End Property

        Private _NumCca_ccatp_W As AggregateParameter = Nothing
        Private _TipoParGerar_ccatp_W As AggregateParameter = Nothing
        Private _UsrCad_ccatp_W As AggregateParameter = Nothing
        Private _DataCad_ccatp_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cache and flushes the query's aggregate list together, for the same reason as
        ''' WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _NumCca_ccatp_W = Nothing
            _TipoParGerar_ccatp_W = Nothing
            _UsrCad_ccatp_W = Nothing
            _DataCad_ccatp_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class
#End Region

#Region "Join Clause"

    ''' <summary>
    ''' Wraps a single JoinParameter, which stands for one joined alias, rather than the entity.
    ''' Every condition and result column set here is stored on that JoinParameter.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter

        End Sub

        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

#Region "TearOff's class"

        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, it first looks the column name up in
        ''' JoinConditions. A repeated read returns the existing condition instead of adding a
        ''' duplicate. New conditions use Equal and carry the table name as their last argument.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumCca_ccatp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.NumCca_ccatp) Then
                        where = New JoinCondition(ColumnNames.NumCca_ccatp, Parameters.NumCca_ccatp, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCobrancaAutoTipoParc")
                        Me._clause.AddJoinCondition(where)

                    Else
                        where = Me._clause.JoinConditions(ColumnNames.NumCca_ccatp)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoParGerar_ccatp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoParGerar_ccatp) Then
                        where = New JoinCondition(ColumnNames.TipoParGerar_ccatp, Parameters.TipoParGerar_ccatp, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCobrancaAutoTipoParc")
                        Me._clause.AddJoinCondition(where)

                    Else
                        where = Me._clause.JoinConditions(ColumnNames.TipoParGerar_ccatp)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_ccatp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_ccatp) Then
                        where = New JoinCondition(ColumnNames.UsrCad_ccatp, Parameters.UsrCad_ccatp, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCobrancaAutoTipoParc")
                        Me._clause.AddJoinCondition(where)

                    Else
                        where = Me._clause.JoinConditions(ColumnNames.UsrCad_ccatp)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_ccatp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_ccatp) Then
                        where = New JoinCondition(ColumnNames.DataCad_ccatp, Parameters.DataCad_ccatp, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCobrancaAutoTipoParc")
                        Me._clause.AddJoinCondition(where)

                    Else
                        where = Me._clause.JoinConditions(ColumnNames.DataCad_ccatp)
                    End If

                    Return where
                End Get
            End Property

            Private _clause As JoinParameter
        End Class
#End Region

        ''' <summary>
        ''' Adds the named column of the joined table to the result columns of this one join.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        Protected Sub ClearJoinConditions()
            ' This empties the conditions stored on the join parameter and sets the
            ' cached condition fields on this clause back to Nothing.
            Me._joinparameter.JoinConditions.Clear()
            ' The cached fields are reset with the dictionary because they would otherwise keep
            ' returning conditions that no longer belong to the join.
            Me._NumCca_ccatp_J = Nothing
            Me._TipoParGerar_ccatp_J = Nothing
            Me._UsrCad_ccatp_J = Nothing
            Me._DataCad_ccatp_J = Nothing
        End Sub

        ''' <summary>
        ''' Joins a column of this table to a column of another join, or to a bare column when
        ''' FromJoinClause is Nothing. The dictionary key is the reference text built below, so a
        ''' second call with the same source returns the first condition.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim RefColumn As String
            If FromJoinClause Is Nothing Then
                ' The "@" prefix of the parameter name is removed: Parameters.DataCad_ccatp gives
                ' the key "DataCad_ccatp".
                RefColumn = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source join whose alias is T1 and Parameters.NumCca_ccatp, the key
                ' becomes "[T1].[NumCca_ccatp]".
                RefColumn = "[" & FromJoinClause._joinparameter.JoinedAlias & "]" & "." & "[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            Dim condition As JoinCondition
            ' When the key already exists, the stored condition is returned unchanged and the
            ' Operand argument is ignored, so the operand of the first call stays in effect.
            If Me._joinparameter.JoinConditions.ContainsKey(RefColumn) Then
                condition = Me._joinparameter.JoinConditions(RefColumn)
            Else
                condition = New JoinCondition(RefColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(condition)
            End If

            Return condition
        End Function

        ''' <summary>
        ''' The cache lives on this JoinClause instance only. The JoinsProxy indexer creates a new
        ''' instance on each read, so duplicates are prevented there by the JoinConditions lookup in
        ''' the tear-off, not by this cache.
        ''' </summary>
        Public ReadOnly Property NumCca_ccatp() As JoinCondition
            Get
                If _NumCca_ccatp_J Is Nothing Then
                    _NumCca_ccatp_J = TearOff.NumCca_ccatp
                End If
                Return _NumCca_ccatp_J
            End Get
        End Property

        Public ReadOnly Property TipoParGerar_ccatp() As JoinCondition
            Get
                If _TipoParGerar_ccatp_J Is Nothing Then
                    _TipoParGerar_ccatp_J = TearOff.TipoParGerar_ccatp
                End If
                Return _TipoParGerar_ccatp_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_ccatp() As JoinCondition
            Get
                If _UsrCad_ccatp_J Is Nothing Then
                    _UsrCad_ccatp_J = TearOff.UsrCad_ccatp
                End If
                Return _UsrCad_ccatp_J
            End Get
        End Property

        Public ReadOnly Property DataCad_ccatp() As JoinCondition
            Get
                If _DataCad_ccatp_J Is Nothing Then
                    _DataCad_ccatp_J = TearOff.DataCad_ccatp
                End If
                Return _DataCad_ccatp_J
            End Get
        End Property

        Private _NumCca_ccatp_J As JoinCondition = Nothing
        Private _TipoParGerar_ccatp_J As JoinCondition = Nothing
        Private _UsrCad_ccatp_J As JoinCondition = Nothing
        Private _DataCad_ccatp_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

#End Region

    ''' <summary>
    ''' QuerySource must hold the table name before any query runs, because LoadAll,
    ''' LoadByPrimaryKey, the insert and delete commands and WhereClause all read it.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "ConfigCobrancaAutoTipoParc"
    End Sub

    ''' <summary>
    ''' Only forwards to the base method. The Overloads version that takes an Info object validates
    ''' and fills the row.
    ''' </summary>
    Public Overloads Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' No placeholders are used, so the parameter dictionary is Nothing. Returns whatever
    ''' LoadFromSql reports.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parametros As ListDictionary = Nothing

        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Loads at most the row with the given composite key. The two key values travel in the
    ''' dictionary, and CriaDeclaracaoParametros turns them into text placed before the SELECT.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(NumCca_ccatp As Integer, TipoParGerar_ccatp As String) As Boolean

        Dim parametros As ListDictionary = New ListDictionary()
        Dim sqlPK As String = ""
        parametros.Add(Parameters.NumCca_ccatp, NumCca_ccatp)
        parametros.Add(Parameters.TipoParGerar_ccatp, TipoParGerar_ccatp)

        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)

        ' sqlPK is still empty at this point, so this text ends in "WHERE ". The key condition
        ' from GetWherePrimaryKey is appended only when sql and sqlPK are joined in the
        ' LoadFromSql call.
        sql += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlPK

        sqlPK = MyBase.GetWherePrimaryKey

        Return MyBase.LoadFromSql(sql + sqlPK, parametros, CommandTypeEnum.adCmdText)

    End Function


    ' columns names consts
    Public Function ColumnNamesCOM() As _ConfigCobrancaAutoTipoParc.ConfigCobrancaAutoTipoParcColumnNames

        ' The COM-visible names object is created on first use and reused afterwards.
        If _ConfigCobrancaAutoTipoParcColumnNamesCom Is Nothing Then
            _ConfigCobrancaAutoTipoParcColumnNamesCom = New _ConfigCobrancaAutoTipoParc.ConfigCobrancaAutoTipoParcColumnNames()
        End If
        Return _ConfigCobrancaAutoTipoParcColumnNamesCom
    End Function

    ''' <summary>
    ''' GetField receives both this column's MyFields slot and its name. The value is read from or
    ''' written to the recordset's current row as an Integer.
    ''' </summary>
    Public Overridable Property NumCca_ccatp As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumCca_ccatp, ColumnNames.NumCca_ccatp))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumCca_ccatp, ColumnNames.NumCca_ccatp), Value)
        End Set
    End Property
    Public Overridable Property TipoParGerar_ccatp As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.TipoParGerar_ccatp, ColumnNames.TipoParGerar_ccatp))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.TipoParGerar_ccatp, ColumnNames.TipoParGerar_ccatp), Value)
        End Set
    End Property
    Public Overridable Property UsrCad_ccatp As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_ccatp, ColumnNames.UsrCad_ccatp))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_ccatp, ColumnNames.UsrCad_ccatp), Value)
        End Set
    End Property
    ''' <summary>
    ''' Reads and writes the current row's date through the base DateTime helpers.
    ''' </summary>
    Public Overridable Property DataCad_ccatp As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_ccatp, ColumnNames.DataCad_ccatp))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_ccatp, ColumnNames.DataCad_ccatp), Value)
        End Set
    End Property

    ''' <summary>
    ''' String form of the column: a database null reads as String.Empty instead of raising a type
    ''' conversion.
    ''' </summary>
    Public Overridable Property s_NumCca_ccatp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumCca_ccatp) Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCca_ccatp, ColumnNames.NumCca_ccatp))
        End Get
        Set

            ' VB string "=" treats Nothing as equal to "", so both Nothing and "" store a database
            ' null. Any other text is converted by SetIntegerAsString and then stored through the
            ' typed property.
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumCca_ccatp)
            Else
                NumCca_ccatp = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_TipoParGerar_ccatp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.TipoParGerar_ccatp) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.TipoParGerar_ccatp, ColumnNames.TipoParGerar_ccatp))
        End Get
        Set

            ' Nothing or "" stores a null. Other text goes through SetStringAsString and the typed
            ' setter.
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.TipoParGerar_ccatp)
            Else
                TipoParGerar_ccatp = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_UsrCad_ccatp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrCad_ccatp) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_ccatp, ColumnNames.UsrCad_ccatp))
        End Get
        Set

            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.UsrCad_ccatp)
            Else
                UsrCad_ccatp = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_DataCad_ccatp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataCad_ccatp) Then
                Return String.Empty
            End If
            ' Text for the date comes from GetDateTimeAsString, so its format is set by the base
            ' class.
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_ccatp, ColumnNames.DataCad_ccatp))
        End Get
        Set

            ' Nothing or "" clears the date to null. Other text is parsed by SetDateTimeAsString
            ' before the typed setter stores it.
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.DataCad_ccatp)
            Else
                DataCad_ccatp = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' One WhereClause per entity, so its cached conditions stay on the query until
    ''' WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return Me._whereClause
        End Get
    End Property



    ''' <summary>
    ''' One AggregateClause per entity, kept until AggregateClauseReset clears its cache.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return Me._aggregateClause
        End Get
    End Property


    ''' <summary>
    ''' Builds a positional INSERT with the column list taken from the parameter names, so columns
    ''' and "?" placeholders line up in the order CreateParameters appends them.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New CommandClass()
        Dim parameterNames As StringBuilder = New StringBuilder()
        Dim parameterValues As StringBuilder = New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        Dim p As Parameter
        For Each p In cmd.Parameters
            parameterNames.Append("[")
            parameterNames.Append(p.Name.Replace("@", ""))
            parameterNames.Append("],")
            parameterValues.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma. The four parameters give INSERT INTO
        ' [ConfigCobrancaAutoTipoParc]
        ' ([NumCca_ccatp],[TipoParGerar_ccatp],[UsrCad_ccatp],[DataCad_ccatp]) VALUES (?,?,?,?).
        ' The lengths are never zero, because CreateParameters always appends four parameters.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, parameterNames.ToString(0, parameterNames.Length - 1), parameterValues.ToString(0, parameterValues.Length - 1))


        Return cmd
    End Function


    ''' <summary>
    ''' Uses the same four parameters as the insert. The SET and WHERE text is produced by the base
    ''' class from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Create the Params
        Me.CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Only the two key parameters are appended, since the DELETE filters on the primary key alone.
    ''' Their declaration text comes first, and the base key condition follows "WHERE ".
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim sql As StringBuilder = New StringBuilder()
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.NumCca_ccatp)
        cmd.Parameters.Append(Parameters.TipoParGerar_ccatp)


        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' The append order here fixes the column order of the INSERT and of its placeholders, because
    ''' GetInsertCommand walks cmd.Parameters in this order.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(Parameters.NumCca_ccatp)

        cmd.Parameters.Append(Parameters.TipoParGerar_ccatp)

        cmd.Parameters.Append(Parameters.UsrCad_ccatp)

        cmd.Parameters.Append(Parameters.DataCad_ccatp)

    End Sub

    ''' <summary>
    ''' These names must match the ColumnNames constants and the two key parameters used by
    ''' LoadByPrimaryKey, GetDeleteCommand and both Delete overloads.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"NumCca_ccatp", "TipoParGerar_ccatp"}
    End Function


    ''' <summary>
    ''' Moves the cursor to a zero-based row by rewinding and stepping forward, so every call costs
    ''' up to Index moves.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        If Index >= MyBase.RowCount Then

            MyBase.Rewind()

            ' When Index is RowCount or more, the loop makes RowCount - 1 moves from the
            ' first row, which leaves the cursor on the last row. With RowCount 3 and Index
            ' 5 it makes two moves and ends on the last row.
            For i As Integer = 0 To RowCount - 2

                MyBase.MoveNext()

            Next

        ElseIf Index <= 0 Then

            ' Zero or a negative index leaves the cursor on the first row.
            MyBase.Rewind()

        Else

            MyBase.Rewind()

            ' Index 2 makes two MoveNext calls from the first row and lands on the third row.
            For i As Integer = 0 To Index - 1

                MyBase.MoveNext()

            Next

        End If

    End Sub


#Region "ModifierSupercompleta"
#Region "Join"

    ''' <summary>
    ''' The proxy is created and registered with the Query only once. Joins added through it later
    ''' are the ones the query sees.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If Me._joins Is Nothing Then
                Me._joins = New JoinsProxy()
                MyBase.Query.SetJoins(Me._joins)
            End If

            Return Me._joins
        End Get
    End Property

#End Region

#Region "Validações de Campos"
    ''' <summary>
    ''' Only null checks are run. The bare Throw rethrows the original exception with its stack
    ''' intact.
    ''' </summary>
    Private Sub ValidaDados(ByVal objConfigCobrancaAutoTipoParcInfo As ConfigCobrancaAutoTipoParcInfo)
        Try
            Me.ValidaDadosNotNull(objConfigCobrancaAutoTipoParcInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub



    Private Sub ValidaDELETE(ByVal NumCca_ccatp As Integer, ByVal TipoParGerar_ccatp As String)
    End Sub


    ''' <summary>
    ''' Every missing field is collected before throwing, so one exception lists them all. For
    ''' example, both strings being Nothing gives "TipoParGerar_ccatp,UsrCad_ccatp,". NumCca_ccatp
    ''' is an Integer and is not checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objConfigCobrancaAutoTipoParcInfo As ConfigCobrancaAutoTipoParcInfo)
        Dim camposInvalidos As String = ""
        Try

            If objConfigCobrancaAutoTipoParcInfo.TipoParGerar_ccatp Is Nothing Then camposInvalidos += "TipoParGerar_ccatp,"

            If objConfigCobrancaAutoTipoParcInfo.UsrCad_ccatp Is Nothing Then camposInvalidos += "UsrCad_ccatp,"

            If objConfigCobrancaAutoTipoParcInfo.DataCad_ccatp = "#12:00:00 AM#" Then camposInvalidos += "DataCad_ccatp,"

            If camposInvalidos <> "" Then
                Throw New ExceptionValoresInvalidos("", camposInvalidos)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region
#End Region



    ''' <summary>
    ''' Upserts into the loaded recordset. Validation runs first, so bad data throws before any row
    ''' is added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objConfigCobrancaAutoTipoParcInfo As ConfigCobrancaAutoTipoParcInfo)
        Try
            '1) Valida os Dados					OK
            '2) Checa se a tabela é Vazia		OK
            '3) se + de 1 registo PK(s)			OK
            '4) Se não Insert					OK
            '5) Se Insert: Atribui Valor/Campo	OK


            Me.ValidaDados(objConfigCobrancaAutoTipoParcInfo)

            ' With rows loaded, FindByPrimaryKey positions the cursor on the matching key. EOF
            ' means no match and a new row is added. A match is overwritten by the assignments
            ' below, so two calls with the same key leave one row.
            If (Not Me.RowCount = 0) Then
                MyBase.FindByPrimaryKey(objConfigCobrancaAutoTipoParcInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' The assignments target the current row, whether it was just added or was found by
            ' key.
            NumCca_ccatp = objConfigCobrancaAutoTipoParcInfo.NumCca_ccatp
            TipoParGerar_ccatp = objConfigCobrancaAutoTipoParcInfo.TipoParGerar_ccatp
            UsrCad_ccatp = objConfigCobrancaAutoTipoParcInfo.UsrCad_ccatp
            DataCad_ccatp = objConfigCobrancaAutoTipoParcInfo.DataCad_ccatp


        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Validates and then passes the Info object to the base Insert. A validation failure throws
    ''' before the base call.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objConfigCobrancaAutoTipoParcInfo As ConfigCobrancaAutoTipoParcInfo)
        Try

            '1) Valida os Dados					OK


            Me.ValidaDados(objConfigCobrancaAutoTipoParcInfo)

            MyBase.Insert(objConfigCobrancaAutoTipoParcInfo)


        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Same order as Insert: validate, then let the base Alter apply the Info object.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objConfigCobrancaAutoTipoParcInfo As ConfigCobrancaAutoTipoParcInfo)
        Try
            '1) Valida os Dados					OK

            Me.ValidaDados(objConfigCobrancaAutoTipoParcInfo)
            MyBase.Alter(objConfigCobrancaAutoTipoParcInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Only the key fields of the Info object are filled. The other fields keep their defaults,
    ''' which this delete path does not read.
    ''' </summary>
    Public Overloads Sub Delete(NumCca_ccatp As Integer, TipoParGerar_ccatp As String)
        Try
            Me.ValidaDELETE(NumCca_ccatp, TipoParGerar_ccatp)
            Dim objconfigcobrancaautotipoparc As New ConfigCobrancaAutoTipoParcInfo()
            objconfigcobrancaautotipoparc.NumCca_ccatp = NumCca_ccatp
            objconfigcobrancaautotipoparc.TipoParGerar_ccatp = TipoParGerar_ccatp
            Delete(objconfigcobrancaautotipoparc)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class first, then removes the same key from the loaded recordset so
    ''' its rows stay in step with the delete.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objConfigCobrancaAutoTipoParcInfo As ConfigCobrancaAutoTipoParcInfo)
        Dim ConfigCobrancaAutoTipoParc As New ConfigCobrancaAutoTipoParc()
        Try
            Me.ValidaDELETE(objConfigCobrancaAutoTipoParcInfo.NumCca_ccatp, objConfigCobrancaAutoTipoParcInfo.TipoParGerar_ccatp)

            MyBase.Delete(objConfigCobrancaAutoTipoParcInfo)


            ' With no rows loaded there is nothing to remove, so the position is neither saved nor
            ' restored.
            If (Not Me.RowCount = 0) Then
                ' FindByPrimaryKey moves the cursor, so the position and filter are saved before
                ' it and restored after it.
                Me.ArmazenarPosicaoEFiltro()
                Dim configcobrancaautotipoparcinfoDelete As New ConfigCobrancaAutoTipoParcInfo()
                configcobrancaautotipoparcinfoDelete.NumCca_ccatp = objConfigCobrancaAutoTipoParcInfo.NumCca_ccatp
                configcobrancaautotipoparcinfoDelete.TipoParGerar_ccatp = objConfigCobrancaAutoTipoParcInfo.TipoParGerar_ccatp
                FindByPrimaryKey(configcobrancaautotipoparcinfoDelete)
                If Me.DefaultView.EOF = False Then
                    ' Both calls use adAffectCurrent, so only the row found by key is affected.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                'Restaura posição anterior do RecordSet após o Delete
                MyBase.RestaurarPosicaoFiltro()
            End If


        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Retorna um objeto ConfigCobrancaAutoTipoParcInfo com base no ConfigCobrancaAutoTipoParc
    ''' </summary>
    ''' <returns type="ConfigCobrancaAutoTipoParcInfo"> Um objeto da Classe ConfigCobrancaAutoTipoParcInfo.</returns>
    Public Function GetInfoData() As ConfigCobrancaAutoTipoParcInfo
        Dim objInfo As ConfigCobrancaAutoTipoParcInfo = New ConfigCobrancaAutoTipoParcInfo()
        ' A recordset at BOF or at EOF has no current row. The returned object then keeps
        ' its default values instead of failing on a field read.
        If Not (Me.DefaultView.EOF Or Me.DefaultView.BOF) Then

            objInfo.NumCca_ccatp = Me.NumCca_ccatp
            objInfo.TipoParGerar_ccatp = Me.TipoParGerar_ccatp
            objInfo.UsrCad_ccatp = Me.UsrCad_ccatp
            objInfo.DataCad_ccatp = Me.DataCad_ccatp
        End If

        Return objInfo
    End Function

    ''' <summary>
    ''' Each property read calls CriaADODBAParameter again and hands back that new parameter. The
    ''' "@" prefix on each name is stripped wherever a column name is needed. Sizes are 3 and 8 for
    ''' the two VarChar columns and 0 for Int and DateTime.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property NumCca_ccatp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCca_ccatp", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property TipoParGerar_ccatp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoParGerar_ccatp", SqlDbType.VarChar, 3)
            End Get
        End Property
        Public Shared ReadOnly Property UsrCad_ccatp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_ccatp", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property DataCad_ccatp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_ccatp", SqlDbType.DateTime, 0)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Exposes the ColumnNames values as instance properties of a ComClass type. COM callers reach
    ''' it through ColumnNamesCOM.
    ''' </summary>
    <Global.Microsoft.VisualBasic.ComClassAttribute()>
    Public Class ConfigCobrancaAutoTipoParcColumnNames

        Public ReadOnly Property NumCca_ccatp As String
            Get
                Return ColumnNames.NumCca_ccatp
            End Get
        End Property
        Public ReadOnly Property TipoParGerar_ccatp As String
            Get
                Return ColumnNames.TipoParGerar_ccatp
            End Get
        End Property
        Public ReadOnly Property UsrCad_ccatp As String
            Get
                Return ColumnNames.UsrCad_ccatp
            End Get
        End Property
        Public ReadOnly Property DataCad_ccatp As String
            Get
                Return ColumnNames.DataCad_ccatp
            End Get
        End Property
    End Class

    '''<summary>
    ''' Essa classe é utilizada quando é necessário compor um Where Complexo
    ''' pelo usuário da camada de negócio.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class ColumnNames

        ''' <summary>
        ''' These strings are the table's column names. They are used as JoinConditions keys, as
        ''' GetField and IsColumnNull names, and in WhereParameter and AggregateParameter.
        ''' </summary>
        Public Const NumCca_ccatp As String = "NumCca_ccatp"
        Public Const TipoParGerar_ccatp As String = "TipoParGerar_ccatp"
        Public Const UsrCad_ccatp As String = "UsrCad_ccatp"
        Public Const DataCad_ccatp As String = "DataCad_ccatp"

    End Class


    ''' <summary>
    ''' One field slot per column, passed to GetField together with the column name.
    ''' </summary>
    Private Class MyFields

        Public Property NumCca_ccatp As UAUADODB.Field
        Public Property TipoParGerar_ccatp As UAUADODB.Field
        Public Property UsrCad_ccatp As UAUADODB.Field
        Public Property DataCad_ccatp As UAUADODB.Field
    End Class


#Region "JoinsPoxy"
    ''' <summary>
    ''' Indexes the entity's joins by alias and wraps each stored JoinParameter in a JoinClause.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class JoinsProxy
        Inherits ListJoinsParameter

        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    ' A new JoinClause is built on each read. Conditions persist because they live
                    ' on the stored JoinParameter, but the cached condition fields of an earlier
                    ' JoinClause do not carry over. An unknown alias returns Nothing, so callers
                    ' must check for it.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If

                Return Nothing
            End Get
        End Property

    End Class

#End Region

    ''' <summary>
    ''' One MyFields instance per entity, passed to every GetField call for the lifetime of the
    ''' entity.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing
    Private _ConfigCobrancaAutoTipoParcColumnNamesCom As _ConfigCobrancaAutoTipoParc.ConfigCobrancaAutoTipoParcColumnNames
End Class
