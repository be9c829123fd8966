''' <summary>
''' Base entity for the ProspectAcomp table, keyed by NumGrlc_ppa, NumPgr_ppa, NumProsp_ppa, NumRlc_ppa and Num_ppa, in table order.
''' </summary>
Public MustInherit Class _ProspectAcomp
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one UAUADODB.Field slot per column, and every typed property passes its slot together
    ''' with the matching ColumnNames constant to GetField. Adding a column therefore means adding a
    ''' slot in MyFields, a constant in ColumnNames and a parameter in Parameters, all under the
    ''' same name.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Built on the first read of Where and then kept for the life of the entity. The where
    ''' parameters cached inside it therefore carry over from one query to the next until
    ''' WhereClauseReset is called.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing

    Public Sub New()
        ' The table name set here is the one the rest of the class uses for LoadAll,
        ' LoadByPrimaryKey, the insert and delete SQL and every where tear-off. A subclass that
        ' points the entity at another source only needs to change QuerySource.
        Me.QuerySource = "ProspectAcomp"
    End Sub

    ''' <summary>
    ''' Adds no behaviour to the base AddNew. The overload taking a ProspectAcompInfo further down
    ''' calls the base directly and then fills the new row itself.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Builds filter conditions on the entity's query, one property per column. The plain
    ''' properties cache their parameter, so reading Where.Num_ppa twice gives the same condition
    ''' rather than two. Clearing those caches goes through WhereClauseReset, which also empties the
    ''' query's where list.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Uncached access to the where conditions. Every read of one of its properties builds a
        ''' new WhereParameter and registers it on the query. Reading TearOff.Num_ppa twice
        ''' therefore adds two separate conditions on that column, which is how two tests on one
        ''' column can be expressed.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumProsp_ppa() As WhereParameter
                Get
                    ' Each condition starts with the Equal operand and the column's shared
                    ' parameter definition. It is registered against QuerySource right away,
                    ' before the caller sets its value or changes the operand on the returned
                    ' object.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProsp_ppa, Parameters.NumProsp_ppa, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, so merely reading the property
                    ' changes the query. A condition that is read but never given a value is still
                    ' part of the query's where list.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumGrlc_ppa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumGrlc_ppa, Parameters.NumGrlc_ppa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPgr_ppa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPgr_ppa, Parameters.NumPgr_ppa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumRlc_ppa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumRlc_ppa, Parameters.NumRlc_ppa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_ppa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_ppa, Parameters.Num_ppa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obs_ppa() As WhereParameter
                Get
                    ' Obs_ppa and UsrCad_ppa are filtered through VarChar parameters, unlike the
                    ' Int key columns, because Parameters defines them that way.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obs_ppa, Parameters.Obs_ppa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_ppa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_ppa, Parameters.UsrCad_ppa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_ppa() As WhereParameter
                Get
                    ' The two date columns use DateTime parameters. An Equal test on them compares
                    ' the full stored value, time included.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_ppa, Parameters.DataCad_ppa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAcomp_ppa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAcomp_ppa, Parameters.DataAcomp_ppa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Back-reference to the owning WhereClause. The tear-off reaches the entity's Query
            ''' through _clause._entity, a private member it can read because the tear-off class is
            ''' nested inside WhereClause.
            ''' </summary>
            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Returns the cached condition if one exists. Otherwise it takes exactly one from TearOff,
        ''' which also registers it on the query, so later reads do not add duplicates.
        ''' </summary>
        Public ReadOnly Property NumProsp_ppa() As WhereParameter
            Get
                If _NumProsp_ppa_W Is Nothing Then
                    _NumProsp_ppa_W = TearOff.NumProsp_ppa
                End If
                Return _NumProsp_ppa_W
            End Get
        End Property

        Public ReadOnly Property NumGrlc_ppa() As WhereParameter
            Get
                If _NumGrlc_ppa_W Is Nothing Then
                    _NumGrlc_ppa_W = TearOff.NumGrlc_ppa
                End If
                Return _NumGrlc_ppa_W
            End Get
        End Property

        Public ReadOnly Property NumPgr_ppa() As WhereParameter
            Get
                If _NumPgr_ppa_W Is Nothing Then
                    _NumPgr_ppa_W = TearOff.NumPgr_ppa
                End If
                Return _NumPgr_ppa_W
            End Get
        End Property

        Public ReadOnly Property NumRlc_ppa() As WhereParameter
            Get
                If _NumRlc_ppa_W Is Nothing Then
                    _NumRlc_ppa_W = TearOff.NumRlc_ppa
                End If
                Return _NumRlc_ppa_W
            End Get
        End Property

        Public ReadOnly Property Num_ppa() As WhereParameter
            Get
                If _Num_ppa_W Is Nothing Then
                    _Num_ppa_W = TearOff.Num_ppa
                End If
                Return _Num_ppa_W
            End Get
        End Property

        Public ReadOnly Property Obs_ppa() As WhereParameter
            Get
                If _Obs_ppa_W Is Nothing Then
                    _Obs_ppa_W = TearOff.Obs_ppa
                End If
                Return _Obs_ppa_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_ppa() As WhereParameter
            Get
                If _UsrCad_ppa_W Is Nothing Then
                    _UsrCad_ppa_W = TearOff.UsrCad_ppa
                End If
                Return _UsrCad_ppa_W
            End Get
        End Property

        Public ReadOnly Property DataCad_ppa() As WhereParameter
            Get
                If _DataCad_ppa_W Is Nothing Then
                    _DataCad_ppa_W = TearOff.DataCad_ppa
                End If
                Return _DataCad_ppa_W
            End Get
        End Property

        Public ReadOnly Property DataAcomp_ppa() As WhereParameter
            Get
                If _DataAcomp_ppa_W Is Nothing Then
                    _DataAcomp_ppa_W = TearOff.DataAcomp_ppa
                End If
                Return _DataAcomp_ppa_W
            End Get
        End Property

        ''' <summary>
        ''' One cache per column, filled lazily by the properties above. A non-Nothing value here
        ''' means the matching condition is already in the query's where list.
        ''' </summary>
        Private _NumProsp_ppa_W As WhereParameter = Nothing
        Private _NumGrlc_ppa_W As WhereParameter = Nothing
        Private _NumPgr_ppa_W As WhereParameter = Nothing
        Private _NumRlc_ppa_W As WhereParameter = Nothing
        Private _Num_ppa_W As WhereParameter = Nothing
        Private _Obs_ppa_W As WhereParameter = Nothing
        Private _UsrCad_ppa_W As WhereParameter = Nothing
        Private _DataCad_ppa_W As WhereParameter = Nothing
        Private _DataAcomp_ppa_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the caches and flushes the query's where parameters together, so the next read of
        ''' any column property builds and registers a fresh condition. Clearing only the caches
        ''' would leave the old conditions in the query and let new reads add a second one per
        ''' column.
        ''' </summary>
        Public Sub WhereClauseReset()
            _NumProsp_ppa_W = Nothing
            _NumGrlc_ppa_W = Nothing
            _NumPgr_ppa_W = Nothing
            _NumRlc_ppa_W = Nothing
            _Num_ppa_W = Nothing
            _Obs_ppa_W = Nothing
            _UsrCad_ppa_W = Nothing
            _DataCad_ppa_W = Nothing
            _DataAcomp_ppa_W = Nothing
            ' Flushing the query also drops conditions that were added directly through TearOff,
            ' because those share the same where list.
            Me._entity.Query.FlushWhereParameters()
        End Sub

        ''' <summary>
        ''' The entity is typed as BusinessEntity. All this clause needs from it is Query and
        ''' QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The TearOffWhereParameter is created once and reused. Only the WhereParameter objects it
        ''' hands out are new on each read.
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

    Public Function LoadAll() As Boolean
        ' Reads every row of the table without parameters and returns whatever Boolean the base
        ' LoadFromSql reports.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal NumGrlc_ppa As Integer, ByVal NumPgr_ppa As Integer, ByVal NumProsp_ppa As Integer, ByVal NumRlc_ppa As Integer, ByVal Num_ppa As Integer) As Boolean
        ' ListDictionary keeps insertion order, so the parameters are handed to
        ' CriaDeclaracaoParametros and LoadFromSql in the same key order as they are added below.
        Dim parameters As ListDictionary = New ListDictionary()
        parameters.Add(_ProspectAcomp.Parameters.NumGrlc_ppa, NumGrlc_ppa)
        parameters.Add(_ProspectAcomp.Parameters.NumPgr_ppa, NumPgr_ppa)
        parameters.Add(_ProspectAcomp.Parameters.NumProsp_ppa, NumProsp_ppa)
        parameters.Add(_ProspectAcomp.Parameters.NumRlc_ppa, NumRlc_ppa)
        parameters.Add(_ProspectAcomp.Parameters.Num_ppa, Num_ppa)
        ' The parameter declarations come first in the SQL text, and the SELECT is appended after
        ' them. The WHERE text from GetWherePrimaryKey then refers to the parameters declared by
        ' that prefix.
        Dim _sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' The table name is bracketed here, and the filter comes from the base class's primary-key
        ' WHERE rather than from the Where clause. Conditions cached in Where do not affect this
        ' load.
        _sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(_sql, parameters)
    End Function

    ''' <summary>
    ''' Created on first call and reused afterwards. COM clients get one ProspectAcompColumnNames
    ''' instance per entity.
    ''' </summary>
    Private _columnNamesCOM As ProspectAcompColumnNames = Nothing
    ''' <summary>
    ''' Gives COM callers the column names, which they cannot read from ColumnNames: that class is
    ''' hidden from COM and holds constants, not instance members.
    ''' </summary>
    Public Function ColumnNamesCOM() As ProspectAcompColumnNames
        If _columnNamesCOM Is Nothing Then _columnNamesCOM = New ProspectAcompColumnNames
        Return _columnNamesCOM
    End Function

    ''' <summary>
    ''' Reads and writes the current row through the base GetInteger/SetInteger. The field slot and
    ''' the column name are passed together so the base can locate the column.
    ''' </summary>
    Public Overridable Property NumProsp_ppa As Integer
        Get
            ' Whatever the base GetInteger returns for a null column is passed through unchanged.
            ' Callers that must tell null from a number should use IsColumnNull or s_NumProsp_ppa.
            Return MyBase.GetInteger(MyBase.GetField(fields._NumProsp_ppa, ColumnNames.NumProsp_ppa))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields._NumProsp_ppa, ColumnNames.NumProsp_ppa), Value)
        End Set
    End Property

    Public Overridable Property NumGrlc_ppa As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields._NumGrlc_ppa, ColumnNames.NumGrlc_ppa))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields._NumGrlc_ppa, ColumnNames.NumGrlc_ppa), Value)
        End Set
    End Property

    Public Overridable Property NumPgr_ppa As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields._NumPgr_ppa, ColumnNames.NumPgr_ppa))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields._NumPgr_ppa, ColumnNames.NumPgr_ppa), Value)
        End Set
    End Property

    Public Overridable Property NumRlc_ppa As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields._NumRlc_ppa, ColumnNames.NumRlc_ppa))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields._NumRlc_ppa, ColumnNames.NumRlc_ppa), Value)
        End Set
    End Property

    Public Overridable Property Num_ppa As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields._Num_ppa, ColumnNames.Num_ppa))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields._Num_ppa, ColumnNames.Num_ppa), Value)
        End Set
    End Property

    ''' <summary>
    ''' String columns go through GetString/SetString. The value is stored as given, with no
    ''' trimming or length check here.
    ''' </summary>
    Public Overridable Property Obs_ppa As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._Obs_ppa, ColumnNames.Obs_ppa))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._Obs_ppa, ColumnNames.Obs_ppa), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_ppa As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._UsrCad_ppa, ColumnNames.UsrCad_ppa))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._UsrCad_ppa, ColumnNames.UsrCad_ppa), Value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime columns go through GetDateTime/SetDateTime. A null column needs the same
    ''' IsColumnNull check as the integer properties.
    ''' </summary>
    Public Overridable Property DataCad_ppa As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields._DataCad_ppa, ColumnNames.DataCad_ppa))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields._DataCad_ppa, ColumnNames.DataCad_ppa), Value)
        End Set
    End Property

    Public Overridable Property DataAcomp_ppa As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields._DataAcomp_ppa, ColumnNames.DataAcomp_ppa))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields._DataAcomp_ppa, ColumnNames.DataAcomp_ppa), Value)
        End Set
    End Property

    ''' <summary>
    ''' The string form maps a database null to String.Empty and back. For example, assigning ""
    ''' sets the column to null, while assigning "42" parses through SetIntegerAsString and stores
    ''' 42 via the typed setter.
    ''' </summary>
    Public Overridable Property s_NumProsp_ppa As String
        Get
            ' Null is checked before GetField is touched. A null column therefore never reaches
            ' the integer-to-string conversion.
            If MyBase.IsColumnNull(ColumnNames.NumProsp_ppa) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields._NumProsp_ppa, ColumnNames.NumProsp_ppa))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB's string = operator treats Nothing the same as an empty string. Assigning Nothing
            ' also makes the column null, not an error.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumProsp_ppa)
            Else
                ' The parsed value goes through the typed property rather than a direct field
                ' write. A subclass that overrides NumProsp_ppa also sees assignments made through
                ' the string form.
                Me.NumProsp_ppa = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumGrlc_ppa As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumGrlc_ppa) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields._NumGrlc_ppa, ColumnNames.NumGrlc_ppa))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumGrlc_ppa)
            Else
                Me.NumGrlc_ppa = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumPgr_ppa As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumPgr_ppa) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields._NumPgr_ppa, ColumnNames.NumPgr_ppa))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumPgr_ppa)
            Else
                Me.NumPgr_ppa = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumRlc_ppa As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumRlc_ppa) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields._NumRlc_ppa, ColumnNames.NumRlc_ppa))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumRlc_ppa)
            Else
                Me.NumRlc_ppa = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Num_ppa As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Num_ppa) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields._Num_ppa, ColumnNames.Num_ppa))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Num_ppa)
            Else
                Me.Num_ppa = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The same null-to-empty mapping applied to a string column. Because "" becomes null on set,
    ''' this property cannot store an empty but non-null Obs_ppa; only the typed Obs_ppa setter can.
    ''' </summary>
    Public Overridable Property s_Obs_ppa As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Obs_ppa) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._Obs_ppa, ColumnNames.Obs_ppa))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Obs_ppa)
            Else
                Me.Obs_ppa = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_ppa As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrCad_ppa) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._UsrCad_ppa, ColumnNames.UsrCad_ppa))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UsrCad_ppa)
            Else
                Me.UsrCad_ppa = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Dates round-trip as text through GetDateTimeAsString and SetDateTimeAsString. The text
    ''' format is whatever those base methods use, so callers should read back what they wrote
    ''' rather than assume a format.
    ''' </summary>
    Public Overridable Property s_DataCad_ppa As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataCad_ppa) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields._DataCad_ppa, ColumnNames.DataCad_ppa))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataCad_ppa)
            Else
                Me.DataCad_ppa = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataAcomp_ppa As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataAcomp_ppa) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields._DataAcomp_ppa, ColumnNames.DataAcomp_ppa))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataAcomp_ppa)
            Else
                Me.DataAcomp_ppa = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Lazily builds the single WhereClause bound to this entity. Every caller shares the same
    ''' cached conditions.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then _whereClause = New WhereClause(Me)
            Return _whereClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Same lazy pattern as Where, for aggregate columns. The clause is bound to this entity on
    ''' first read.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then _aggregateClause = New AggregateClause(Me)
            Return _aggregateClause
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' The proxy is created once and handed to Query.SetJoins at that moment. Joins added through
    ''' it afterwards are visible to the query without being registered again.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' Registration happens only on the first read. A query that never reads Joins is
                ' never given a join list by this class.
                Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Mirrors WhereClause for aggregates. Cached per-column properties avoid adding the same
    ''' AggregateParameter twice, and AggregateClauseReset clears both the caches and the query's
    ''' aggregate list.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per AggregateClause. Only the AggregateParameter objects it returns are new
        ''' on each read.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter = Nothing
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then _tearOff = New TearOffAggregateParameter(Me)
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Cache for NumProsp_ppa. A non-Nothing value means an aggregate on this column is already
        ''' registered on the query.
        ''' </summary>
        Private _NumProsp_ppa_W As AggregateParameter = Nothing
        Public ReadOnly Property NumProsp_ppa() As AggregateParameter
            Get
                If _NumProsp_ppa_W Is Nothing Then _NumProsp_ppa_W = TearOff.NumProsp_ppa
                Return _NumProsp_ppa_W
            End Get
        End Property

        Private _NumGrlc_ppa_W As AggregateParameter = Nothing
        Public ReadOnly Property NumGrlc_ppa() As AggregateParameter
            Get
                If _NumGrlc_ppa_W Is Nothing Then _NumGrlc_ppa_W = TearOff.NumGrlc_ppa
                Return _NumGrlc_ppa_W
            End Get
        End Property

        Private _NumPgr_ppa_W As AggregateParameter = Nothing
        Public ReadOnly Property NumPgr_ppa() As AggregateParameter
            Get
                If _NumPgr_ppa_W Is Nothing Then _NumPgr_ppa_W = TearOff.NumPgr_ppa
                Return _NumPgr_ppa_W
            End Get
        End Property

        Private _NumRlc_ppa_W As AggregateParameter = Nothing
        Public ReadOnly Property NumRlc_ppa() As AggregateParameter
            Get
                If _NumRlc_ppa_W Is Nothing Then _NumRlc_ppa_W = TearOff.NumRlc_ppa
                Return _NumRlc_ppa_W
            End Get
        End Property

        Private _Num_ppa_W As AggregateParameter = Nothing
        Public ReadOnly Property Num_ppa() As AggregateParameter
            Get
                If _Num_ppa_W Is Nothing Then _Num_ppa_W = TearOff.Num_ppa
                Return _Num_ppa_W
            End Get
        End Property

        Private _Obs_ppa_W As AggregateParameter = Nothing
        Public ReadOnly Property Obs_ppa() As AggregateParameter
            Get
                If _Obs_ppa_W Is Nothing Then _Obs_ppa_W = TearOff.Obs_ppa
                Return _Obs_ppa_W
            End Get
        End Property

        Private _UsrCad_ppa_W As AggregateParameter = Nothing
        Public ReadOnly Property UsrCad_ppa() As AggregateParameter
            Get
                If _UsrCad_ppa_W Is Nothing Then _UsrCad_ppa_W = TearOff.UsrCad_ppa
                Return _UsrCad_ppa_W
            End Get
        End Property

        Private _DataCad_ppa_W As AggregateParameter = Nothing
        Public ReadOnly Property DataCad_ppa() As AggregateParameter
            Get
                If _DataCad_ppa_W Is Nothing Then _DataCad_ppa_W = TearOff.DataCad_ppa
                Return _DataCad_ppa_W
            End Get
        End Property

        Private _DataAcomp_ppa_W As AggregateParameter = Nothing
        Public ReadOnly Property DataAcomp_ppa() As AggregateParameter
            Get
                If _DataAcomp_ppa_W Is Nothing Then _DataAcomp_ppa_W = TearOff.DataAcomp_ppa
                Return _DataAcomp_ppa_W
            End Get
        End Property

        ''' <summary>
        ''' The caches and the query's aggregate list must be cleared together. Otherwise the next
        ''' read would add a second aggregate for a column that is still in the query.
        ''' </summary>
        Public Sub AggregateClauseReset()
            _NumProsp_ppa_W = Nothing
            _NumGrlc_ppa_W = Nothing
            _NumPgr_ppa_W = Nothing
            _NumRlc_ppa_W = Nothing
            _Num_ppa_W = Nothing
            _Obs_ppa_W = Nothing
            _UsrCad_ppa_W = Nothing
            _DataCad_ppa_W = Nothing
            _DataAcomp_ppa_W = Nothing
            Me._entity.Query.FlushAggregateParameters()
        End Sub

        Private _entity As BusinessEntity

        ''' <summary>
        ''' Uncached aggregate access. Each property read builds an AggregateParameter from the
        ''' column name and its shared parameter definition, then adds it to the query.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumProsp_ppa() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.NumProsp_ppa, Parameters.NumProsp_ppa)
                    ' Unlike where conditions, aggregate parameters are added without the
                    ' QuerySource argument.
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property NumGrlc_ppa() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.NumGrlc_ppa, Parameters.NumGrlc_ppa)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property NumPgr_ppa() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.NumPgr_ppa, Parameters.NumPgr_ppa)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property NumRlc_ppa() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.NumRlc_ppa, Parameters.NumRlc_ppa)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property Num_ppa() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Num_ppa, Parameters.Num_ppa)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property Obs_ppa() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Obs_ppa, Parameters.Obs_ppa)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property UsrCad_ppa() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_ppa, Parameters.UsrCad_ppa)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property DataCad_ppa() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_ppa, Parameters.DataCad_ppa)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property DataAcomp_ppa() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.DataAcomp_ppa, Parameters.DataAcomp_ppa)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Private _clause As AggregateClause
        End Class
    End Class

    ''' <summary>
    ''' Describes one joined table identified by its JoinParameter. It can add join conditions on
    ''' the ProspectAcomp columns and choose which joined columns appear in the result.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        ''' <summary>
        ''' The JoinParameter is held for the lifetime of this wrapper. Every condition and result
        ''' column added through the wrapper is stored on that JoinParameter, not on the wrapper.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The tear-off wraps the same JoinParameter, so conditions it adds land in the same
        ''' JoinConditions collection that AddJoinCondition reads.
        ''' </summary>
        Private _tearOff As JoinClause.TearOffJoinParameter = Nothing
        Public ReadOnly Property TearOff As JoinClause.TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then _tearOff = New JoinClause.TearOffJoinParameter(_joinparameter)
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Both result-column methods pass straight through to the JoinParameter. They only change
        ''' which columns of the joined table are selected.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim jc As JoinCondition
            Dim join As String
            If FromJoinClause Is Nothing Then
                ' Only the "@" prefix is removed, so the parameter must be named after the column
                ' it stands for.
                join = ColumnParameter.Name.Replace("@", "")
            Else
                join = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If
            ' Checking first means repeated calls do not add a second condition with the same key.
            If _joinparameter.JoinConditions.ContainsKey(join) Then
                jc = _joinparameter.JoinConditions(join)
            Else
                ' New conditions start with an empty value and the given operand, which defaults
                ' to Equal. The arguments after the operand are passed as False and Nothing.
                jc = New JoinCondition(join, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(jc)
            End If
            Return jc
        End Function

        ''' <summary>
        ''' Caches the condition for this wrapper instance only. JoinsProxy builds a new JoinClause
        ''' on every indexer read, so this cache does not survive between reads; the ContainsKey
        ''' check in the tear-off is what prevents duplicates.
        ''' </summary>
        Private _NumProsp_ppa_J As JoinCondition = Nothing
        Public ReadOnly Property NumProsp_ppa As JoinCondition
            Get
                If _NumProsp_ppa_J Is Nothing Then _NumProsp_ppa_J = TearOff.NumProsp_ppa
                Return _NumProsp_ppa_J
            End Get
        End Property

        Private _NumGrlc_ppa_J As JoinCondition = Nothing
        Public ReadOnly Property NumGrlc_ppa As JoinCondition
            Get
                If _NumGrlc_ppa_J Is Nothing Then _NumGrlc_ppa_J = TearOff.NumGrlc_ppa
                Return _NumGrlc_ppa_J
            End Get
        End Property

        Private _NumPgr_ppa_J As JoinCondition = Nothing
        Public ReadOnly Property NumPgr_ppa As JoinCondition
            Get
                If _NumPgr_ppa_J Is Nothing Then _NumPgr_ppa_J = TearOff.NumPgr_ppa
                Return _NumPgr_ppa_J
            End Get
        End Property

        Private _NumRlc_ppa_J As JoinCondition = Nothing
        Public ReadOnly Property NumRlc_ppa As JoinCondition
            Get
                If _NumRlc_ppa_J Is Nothing Then _NumRlc_ppa_J = TearOff.NumRlc_ppa
                Return _NumRlc_ppa_J
            End Get
        End Property

        Private _Num_ppa_J As JoinCondition = Nothing
        Public ReadOnly Property Num_ppa As JoinCondition
            Get
                If _Num_ppa_J Is Nothing Then _Num_ppa_J = TearOff.Num_ppa
                Return _Num_ppa_J
            End Get
        End Property

        Private _Obs_ppa_J As JoinCondition = Nothing
        Public ReadOnly Property Obs_ppa As JoinCondition
            Get
                If _Obs_ppa_J Is Nothing Then _Obs_ppa_J = TearOff.Obs_ppa
                Return _Obs_ppa_J
            End Get
        End Property

        Private _UsrCad_ppa_J As JoinCondition = Nothing
        Public ReadOnly Property UsrCad_ppa As JoinCondition
            Get
                If _UsrCad_ppa_J Is Nothing Then _UsrCad_ppa_J = TearOff.UsrCad_ppa
                Return _UsrCad_ppa_J
            End Get
        End Property

        Private _DataCad_ppa_J As JoinCondition = Nothing
        Public ReadOnly Property DataCad_ppa As JoinCondition
            Get
                If _DataCad_ppa_J Is Nothing Then _DataCad_ppa_J = TearOff.DataCad_ppa
                Return _DataCad_ppa_J
            End Get
        End Property

        Private _DataAcomp_ppa_J As JoinCondition = Nothing
        Public ReadOnly Property DataAcomp_ppa As JoinCondition
            Get
                If _DataAcomp_ppa_J Is Nothing Then _DataAcomp_ppa_J = TearOff.DataAcomp_ppa
                Return _DataAcomp_ppa_J
            End Get
        End Property

        ''' <summary>
        ''' The joined table's parameter object. AddJoinCondition also reads it on another
        ''' JoinClause to get that clause's JoinedAlias.
        ''' </summary>
        Private _joinparameter As JoinParameter

        ''' <summary>
        ''' Creates or returns the join condition for a ProspectAcomp column. Conditions are keyed
        ''' by the plain column name and tagged with the table name "ProspectAcomp", unlike the
        ''' bracketed keys AddJoinCondition builds when given a FromJoinClause.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumProsp_ppa() As JoinCondition
                Get
                    ' Returning the existing condition keeps one condition per column per join,
                    ' even though JoinsProxy gives out fresh JoinClause objects.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumProsp_ppa) Then Return _clause.JoinConditions(ColumnNames.NumProsp_ppa)
                    ' The new condition compares with Equal, and its empty value is left for the
                    ' caller to fill through the returned object.
                    Dim jc As JoinCondition = New JoinCondition(ColumnNames.NumProsp_ppa, Parameters.NumProsp_ppa, "", WhereParameter.Operand.Equal, False, Nothing, "ProspectAcomp")
                    _clause.AddJoinCondition(jc)
                    Return jc
                End Get
            End Property

            Public ReadOnly Property NumGrlc_ppa() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumGrlc_ppa) Then Return _clause.JoinConditions(ColumnNames.NumGrlc_ppa)
                    Dim jc As JoinCondition = New JoinCondition(ColumnNames.NumGrlc_ppa, Parameters.NumGrlc_ppa, "", WhereParameter.Operand.Equal, False, Nothing, "ProspectAcomp")
                    _clause.AddJoinCondition(jc)
                    Return jc
                End Get
            End Property

            Public ReadOnly Property NumPgr_ppa() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumPgr_ppa) Then Return _clause.JoinConditions(ColumnNames.NumPgr_ppa)
                    Dim jc As JoinCondition = New JoinCondition(ColumnNames.NumPgr_ppa, Parameters.NumPgr_ppa, "", WhereParameter.Operand.Equal, False, Nothing, "ProspectAcomp")
                    _clause.AddJoinCondition(jc)
                    Return jc
                End Get
            End Property

            Public ReadOnly Property NumRlc_ppa() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumRlc_ppa) Then Return _clause.JoinConditions(ColumnNames.NumRlc_ppa)
                    Dim jc As JoinCondition = New JoinCondition(ColumnNames.NumRlc_ppa, Parameters.NumRlc_ppa, "", WhereParameter.Operand.Equal, False, Nothing, "ProspectAcomp")
                    _clause.AddJoinCondition(jc)
                    Return jc
                End Get
            End Property

            Public ReadOnly Property Num_ppa() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_ppa) Then Return _clause.JoinConditions(ColumnNames.Num_ppa)
                    Dim jc As JoinCondition = New JoinCondition(ColumnNames.Num_ppa, Parameters.Num_ppa, "", WhereParameter.Operand.Equal, False, Nothing, "ProspectAcomp")
                    _clause.AddJoinCondition(jc)
                    Return jc
                End Get
            End Property

            Public ReadOnly Property Obs_ppa() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Obs_ppa) Then Return _clause.JoinConditions(ColumnNames.Obs_ppa)
                    Dim jc As JoinCondition = New JoinCondition(ColumnNames.Obs_ppa, Parameters.Obs_ppa, "", WhereParameter.Operand.Equal, False, Nothing, "ProspectAcomp")
                    _clause.AddJoinCondition(jc)
                    Return jc
                End Get
            End Property

            Public ReadOnly Property UsrCad_ppa() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_ppa) Then Return _clause.JoinConditions(ColumnNames.UsrCad_ppa)
                    Dim jc As JoinCondition = New JoinCondition(ColumnNames.UsrCad_ppa, Parameters.UsrCad_ppa, "", WhereParameter.Operand.Equal, False, Nothing, "ProspectAcomp")
                    _clause.AddJoinCondition(jc)
                    Return jc
                End Get
            End Property

            Public ReadOnly Property DataCad_ppa() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_ppa) Then Return _clause.JoinConditions(ColumnNames.DataCad_ppa)
                    Dim jc As JoinCondition = New JoinCondition(ColumnNames.DataCad_ppa, Parameters.DataCad_ppa, "", WhereParameter.Operand.Equal, False, Nothing, "ProspectAcomp")
                    _clause.AddJoinCondition(jc)
                    Return jc
                End Get
            End Property

            Public ReadOnly Property DataAcomp_ppa() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataAcomp_ppa) Then Return _clause.JoinConditions(ColumnNames.DataAcomp_ppa)
                    Dim jc As JoinCondition = New JoinCondition(ColumnNames.DataAcomp_ppa, Parameters.DataAcomp_ppa, "", WhereParameter.Operand.Equal, False, Nothing, "ProspectAcomp")
                    _clause.AddJoinCondition(jc)
                    Return jc
                End Get
            End Property

            Private _clause As JoinParameter
        End Class
    End Class

    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Looks up a join by its alias and wraps it in a new JoinClause each time. The result is
        ''' Nothing when no join with that alias has been added.
        ''' </summary>
        Default Public ReadOnly Property Joins(ByVal JoinedAlias As String) As _ProspectAcomp.JoinClause
            Get
                ' The membership test lets an unknown alias come back as Nothing rather than going
                ' through Item.
                If MyBase.Contains(JoinedAlias) Then
                    ' Each read returns a fresh wrapper around the stored JoinParameter. State
                    ' held in the wrapper itself, such as its cached condition fields, is lost,
                    ' while conditions stored on the JoinParameter remain.
                    Return New _ProspectAcomp.JoinClause(MyBase.Item(JoinedAlias))
                End If
                Return Nothing
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Shared parameter definitions, one per column, with the "@" name that GetInsertCommand and
    ''' AddJoinCondition strip to recover the column name.
    ''' </summary>
    Public Class Parameters

        Public Shared ReadOnly Property NumProsp_ppa As UAUADODB.Parameter
            Get
                ' Each read calls CriaADODBAParameter again; nothing is cached in this class. A
                ' command can append the result without sharing an instance it holds with another
                ' command. Integer columns use SqlDbType.Int with size 0.
                Return UAUADODBUtil.CriaADODBAParameter("@NumProsp_ppa", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumGrlc_ppa As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumGrlc_ppa", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumPgr_ppa As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumPgr_ppa", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumRlc_ppa As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumRlc_ppa", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Num_ppa As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_ppa", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obs_ppa As UAUADODB.Parameter
            Get
                ' Text columns also pass size 0. Any length limit on Obs_ppa or UsrCad_ppa is left
                ' to CriaADODBAParameter and the database.
                Return UAUADODBUtil.CriaADODBAParameter("@Obs_ppa", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_ppa As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_ppa", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_ppa As UAUADODB.Parameter
            Get
                ' Both date columns use SqlDbType.DateTime with size 0.
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_ppa", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataAcomp_ppa As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAcomp_ppa", SqlDbType.DateTime, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' COM-facing copy of ColumnNames. Each property returns the matching constant, so COM callers
    ''' and .NET callers always see identical column names.
    ''' </summary>
    <ComClass()> _
    Public Class ProspectAcompColumnNames

        Public ReadOnly Property NumProsp_ppa As String
            Get
                Return ColumnNames.NumProsp_ppa
            End Get
        End Property

        Public ReadOnly Property NumGrlc_ppa As String
            Get
                Return ColumnNames.NumGrlc_ppa
            End Get
        End Property

        Public ReadOnly Property NumPgr_ppa As String
            Get
                Return ColumnNames.NumPgr_ppa
            End Get
        End Property

        Public ReadOnly Property NumRlc_ppa As String
            Get
                Return ColumnNames.NumRlc_ppa
            End Get
        End Property

        Public ReadOnly Property Num_ppa As String
            Get
                Return ColumnNames.Num_ppa
            End Get
        End Property

        Public ReadOnly Property Obs_ppa As String
            Get
                Return ColumnNames.Obs_ppa
            End Get
        End Property

        Public ReadOnly Property UsrCad_ppa As String
            Get
                Return ColumnNames.UsrCad_ppa
            End Get
        End Property

        Public ReadOnly Property DataCad_ppa As String
            Get
                Return ColumnNames.DataCad_ppa
            End Get
        End Property

        Public ReadOnly Property DataAcomp_ppa As String
            Get
                Return ColumnNames.DataAcomp_ppa
            End Get
        End Property

    End Class

    ''' <summary>
    ''' The single source of the column-name strings. Where, aggregate and join parameters, the
    ''' typed properties and the null checks all refer to these constants. Renaming a column here
    ''' changes every one of them.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        Public Const NumProsp_ppa As String = "NumProsp_ppa"
        Public Const NumGrlc_ppa As String = "NumGrlc_ppa"
        Public Const NumPgr_ppa As String = "NumPgr_ppa"
        Public Const NumRlc_ppa As String = "NumRlc_ppa"
        Public Const Num_ppa As String = "Num_ppa"
        Public Const Obs_ppa As String = "Obs_ppa"
        Public Const UsrCad_ppa As String = "UsrCad_ppa"
        Public Const DataCad_ppa As String = "DataCad_ppa"
        Public Const DataAcomp_ppa As String = "DataAcomp_ppa"
    End Class

    ''' <summary>
    ''' Private per-instance container for the field slots. Only this class hands these slots to
    ''' GetField.
    ''' </summary>
    Private Class MyFields
        Public _NumProsp_ppa As UAUADODB.Field
        Public _NumGrlc_ppa As UAUADODB.Field
        Public _NumPgr_ppa As UAUADODB.Field
        Public _NumRlc_ppa As UAUADODB.Field
        Public _Num_ppa As UAUADODB.Field
        Public _Obs_ppa As UAUADODB.Field
        Public _UsrCad_ppa As UAUADODB.Field
        Public _DataCad_ppa As UAUADODB.Field
        Public _DataAcomp_ppa As UAUADODB.Field
    End Class

    ''' <summary>
    ''' Builds a positional INSERT over all nine columns. For example, the columns become
    ''' "[NumProsp_ppa],[NumGrlc_ppa],...,[DataAcomp_ppa]" and the values "?,?,?,?,?,?,?,?,?". Both
    ''' lists follow the order CreateParameters appends.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim FieldNames As Text.StringBuilder = New Text.StringBuilder()
        Dim FieldValues As Text.StringBuilder = New Text.StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' The parameters must be appended before the loop. The column list is read back from
        ' cmd.Parameters, so column order and "?" order cannot drift apart.
        Me.CreateParameters(cmd)
        ' The "@" is removed from each parameter name to give the bracketed column name. A
        ' parameter whose name differs from its column would produce a wrong column in the INSERT.
        For Each p As UAUADODB.Parameter In cmd.Parameters
            FieldNames.Append("[" + p.Name.Replace("@", "") + "],")
            FieldValues.Append("?,")
        Next
        ' ToString(0, Length - 1) drops the trailing comma from each list. This needs at least one
        ' parameter, which CreateParameters always supplies with nine.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})", Me.QuerySource, FieldNames.ToString(0, FieldNames.Length - 1), FieldValues.ToString(0, FieldValues.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same nine parameters as insert. The SET and WHERE text comes from the base
    ''' GetSQLUpdate, built from the command's parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Deletion needs only the five key columns, appended in the order of GetPrimaryKeyFields and
    ''' LoadByPrimaryKey. A change to the key should change all three places together.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.NumGrlc_ppa)
        cmd.Parameters.Append(Parameters.NumPgr_ppa)
        cmd.Parameters.Append(Parameters.NumProsp_ppa)
        cmd.Parameters.Append(Parameters.NumRlc_ppa)
        cmd.Parameters.Append(Parameters.Num_ppa)
        ' As in LoadByPrimaryKey, the parameter declarations are written first. The DELETE is then
        ' appended after them, with its WHERE from GetWherePrimaryKey.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' Appends every column once, starting with NumProsp_ppa rather than in key order. Insert and
    ''' update both depend on this order, because the insert binds by position.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.NumProsp_ppa)
        cmd.Parameters.Append(Parameters.NumGrlc_ppa)
        cmd.Parameters.Append(Parameters.NumPgr_ppa)
        cmd.Parameters.Append(Parameters.NumRlc_ppa)
        cmd.Parameters.Append(Parameters.Num_ppa)
        cmd.Parameters.Append(Parameters.Obs_ppa)
        cmd.Parameters.Append(Parameters.UsrCad_ppa)
        cmd.Parameters.Append(Parameters.DataCad_ppa)
        cmd.Parameters.Append(Parameters.DataAcomp_ppa)
    End Sub

    ''' <summary>
    ''' The key column names, in the same order as the class summary and the LoadByPrimaryKey
    ''' arguments. The base class reads this list, for example when building the primary-key WHERE.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"NumGrlc_ppa", "NumPgr_ppa", "NumProsp_ppa", "NumRlc_ppa", "Num_ppa"}
    End Function

    ''' <summary>
    ''' Starts a new row and copies each column from the info object. A column the info reports as
    ''' null is set to null rather than copied through the typed property, so a missing value is
    ''' never stored as a default.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objProspectAcompInfo As ProspectAcompInfo)
        ' The base AddNew must run first. The assignments below write into the row it creates.
        MyBase.AddNew()
        ' The check is made on the info object's own null state, not on this entity's current row.
        If objProspectAcompInfo.IsColumnNull(ColumnNames.NumProsp_ppa) Then
            Me.SetColumnNull(ColumnNames.NumProsp_ppa)
        Else
            Me.NumProsp_ppa = objProspectAcompInfo.NumProsp_ppa
        End If
        If objProspectAcompInfo.IsColumnNull(ColumnNames.NumGrlc_ppa) Then
            Me.SetColumnNull(ColumnNames.NumGrlc_ppa)
        Else
            Me.NumGrlc_ppa = objProspectAcompInfo.NumGrlc_ppa
        End If
        If objProspectAcompInfo.IsColumnNull(ColumnNames.NumPgr_ppa) Then
            Me.SetColumnNull(ColumnNames.NumPgr_ppa)
        Else
            Me.NumPgr_ppa = objProspectAcompInfo.NumPgr_ppa
        End If
        If objProspectAcompInfo.IsColumnNull(ColumnNames.NumRlc_ppa) Then
            Me.SetColumnNull(ColumnNames.NumRlc_ppa)
        Else
            Me.NumRlc_ppa = objProspectAcompInfo.NumRlc_ppa
        End If
        If objProspectAcompInfo.IsColumnNull(ColumnNames.Num_ppa) Then
            Me.SetColumnNull(ColumnNames.Num_ppa)
        Else
            Me.Num_ppa = objProspectAcompInfo.Num_ppa
        End If
        If objProspectAcompInfo.IsColumnNull(ColumnNames.Obs_ppa) Then
            Me.SetColumnNull(ColumnNames.Obs_ppa)
        Else
            Me.Obs_ppa = objProspectAcompInfo.Obs_ppa
        End If
        If objProspectAcompInfo.IsColumnNull(ColumnNames.UsrCad_ppa) Then
            Me.SetColumnNull(ColumnNames.UsrCad_ppa)
        Else
            Me.UsrCad_ppa = objProspectAcompInfo.UsrCad_ppa
        End If
        If objProspectAcompInfo.IsColumnNull(ColumnNames.DataCad_ppa) Then
            Me.SetColumnNull(ColumnNames.DataCad_ppa)
        Else
            Me.DataCad_ppa = objProspectAcompInfo.DataCad_ppa
        End If
        If objProspectAcompInfo.IsColumnNull(ColumnNames.DataAcomp_ppa) Then
            Me.SetColumnNull(ColumnNames.DataAcomp_ppa)
        Else
            Me.DataAcomp_ppa = objProspectAcompInfo.DataAcomp_ppa
        End If
    End Sub

    ''' <summary>
    ''' Passes the info straight to the base Insert. Any column copying is left to the base, and
    ''' this method writes nothing itself.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objProspectAcompInfo As ProspectAcompInfo)
        MyBase.Insert(objProspectAcompInfo)
    End Sub

    ''' <summary>
    ''' Passes the info straight to the base Alter. Key and value handling for the update belong to
    ''' the base class.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objProspectAcompInfo As ProspectAcompInfo)
        MyBase.Alter(objProspectAcompInfo)
    End Sub

    ''' <summary>
    ''' Passes the info straight to the base Delete.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objProspectAcompInfo As ProspectAcompInfo)
        MyBase.Delete(objProspectAcompInfo)
    End Sub

    ''' <summary>
    ''' Copies the current row into a new ProspectAcompInfo. Null columns are skipped, so the
    ''' matching info members keep whatever value a new ProspectAcompInfo starts with.
    ''' </summary>
    Public Function GetInfoData() As ProspectAcompInfo
        Dim objProspectAcompInfo As ProspectAcompInfo = New ProspectAcompInfo
        ' With no rows, or with the cursor past the last row, there is no current row to read. The
        ' method then returns an info object with nothing set instead of failing.
        If Not (Me.RowCount = 0 OrElse Me.EOF) Then
            ' Each column is checked for null before its typed property is read. The typed getters
            ' are therefore used only on columns that hold a value.
            If Not Me.IsColumnNull(ColumnNames.NumProsp_ppa) Then objProspectAcompInfo.NumProsp_ppa = Me.NumProsp_ppa
            If Not Me.IsColumnNull(ColumnNames.NumGrlc_ppa) Then objProspectAcompInfo.NumGrlc_ppa = Me.NumGrlc_ppa
            If Not Me.IsColumnNull(ColumnNames.NumPgr_ppa) Then objProspectAcompInfo.NumPgr_ppa = Me.NumPgr_ppa
            If Not Me.IsColumnNull(ColumnNames.NumRlc_ppa) Then objProspectAcompInfo.NumRlc_ppa = Me.NumRlc_ppa
            If Not Me.IsColumnNull(ColumnNames.Num_ppa) Then objProspectAcompInfo.Num_ppa = Me.Num_ppa
            If Not Me.IsColumnNull(ColumnNames.Obs_ppa) Then objProspectAcompInfo.Obs_ppa = Me.Obs_ppa
            If Not Me.IsColumnNull(ColumnNames.UsrCad_ppa) Then objProspectAcompInfo.UsrCad_ppa = Me.UsrCad_ppa
            If Not Me.IsColumnNull(ColumnNames.DataCad_ppa) Then objProspectAcompInfo.DataCad_ppa = Me.DataCad_ppa
            If Not Me.IsColumnNull(ColumnNames.DataAcomp_ppa) Then objProspectAcompInfo.DataAcomp_ppa = Me.DataAcomp_ppa
        End If
        ' A new info object is built on every call. Changing it does not change this entity's row
        ' until it is passed back to Alter or Insert.
        Return objProspectAcompInfo
    End Function

End Class
