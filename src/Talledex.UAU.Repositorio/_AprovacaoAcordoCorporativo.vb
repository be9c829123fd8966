' Maps the AprovacaoAcordoCorporativo table onto a SqlClientEntity row set and builds the SQL and
' query fragments used to load and save it. Typed properties read and write the current row
' through GetField. The s_ properties wrap them so that an empty string stands for a database
' null. Where, Aggregate and Joins each create their helper object on first use; a column accessor
' on those helpers registers a parameter with the entity's Query and keeps it, so later reads
' don't register it again. The insert and update builders share one parameter layout from
' CreateParameters, and Num_aac is both the key and the identity column.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Runtime.InteropServices
Imports UAUADODB

Partial Public MustInherit Class _AprovacaoAcordoCorporativo
    Inherits SqlClientEntity

    ''' <summary>
    ''' One Field slot per column. Every typed and string property passes its slot, together with
    ''' the column name, to GetField.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Backing fields for Where and Aggregate. Each is created on first read and reused for the
    ''' life of the entity, so the parameters cached inside it persist until its Reset method runs.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing

#Region "Custom Methods"
    ''' <summary>
    ''' QuerySource names the table in every statement built below and in each where registration,
    ''' so it has to be set before any load or command is built.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "AprovacaoAcordoCorporativo"
    End Sub

    ''' <summary>
    ''' Forwards to the base unchanged. The info overload in the other part of this class calls
    ''' MyBase.AddNew directly rather than this override.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub


    ''' <summary>
    ''' Loads every row with no parameters and passes the Boolean from LoadFromSql through. The
    ''' table name is used here without the brackets the other statements put around it.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parms As System.Collections.Specialized.ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms, CommandTypeEnum.adCmdText)

    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Num_aac As Int32) As Boolean
        ' The dictionary is keyed by a fresh @Num_aac Parameter object, and its value is the key
        ' to look up.
        Dim parms As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary
        Dim strWhere As String = ""

        parms.Add(_AprovacaoAcordoCorporativo.Parameters.Num_aac, Num_aac)


        ' The text begins with the parameter declarations that CriaDeclaracaoParametros builds
        ' from the dictionary, followed by the SELECT. strWhere is still empty when it is
        ' concatenated here, so the text ends with 'WHERE ', and the primary-key predicate from
        ' GetWherePrimaryKey is appended in the LoadFromSql call. For Num_aac 42 the statement is
        ' the declarations, then SELECT * FROM [AprovacaoAcordoCorporativo] WHERE, then that
        ' predicate bound to 42.
        Dim strSQLSelect As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
        strSQLSelect += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strWhere
        strWhere = MyBase.GetWherePrimaryKey
        Return MyBase.LoadFromSql(strSQLSelect + strWhere, parms, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Created on the first call to ColumnNamesCOM and reused afterwards, one instance per entity.
    ''' </summary>
    Dim _columnNames As AprovacaoAcordoCorporativoColumnNames
    ''' <summary>
    ''' COM callers reach the column names through this object, since ColumnNames itself is marked
    ''' not visible to COM.
    ''' </summary>
    Public Function ColumnNamesCOM() As AprovacaoAcordoCorporativoColumnNames
        If Me._columnNames Is Nothing Then
            Me._columnNames = New AprovacaoAcordoCorporativoColumnNames()
        End If
        Return Me._columnNames
    End Function
#End Region

#Region "Class Property Declarations"
    ''' <summary>
    ''' Typed accessors act on whichever row is current, so moving the cursor with Rewind, MoveNext
    ''' or Item changes which record they read and write.
    ''' </summary>
    Public Overridable Property [Num_aac]() As System.Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_aac, ColumnNames.Num_aac))
        End Get
        Set(ByVal Value As System.Int32)
            MyBase.SetInteger(MyBase.GetField(fields.Num_aac, ColumnNames.Num_aac), Value)
        End Set
    End Property

    Public Overridable Property [NumAc_aac]() As System.Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumAc_aac, ColumnNames.NumAc_aac))
        End Get
        Set(ByVal Value As System.Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumAc_aac, ColumnNames.NumAc_aac), Value)
        End Set
    End Property

    ''' <summary>
    ''' Bound as a VarChar of length 8 in Parameters.UsrAprov_aac. ValidaDadosNotNull rejects an
    ''' info object whose value here is Nothing.
    ''' </summary>
    Public Overridable Property [UsrAprov_aac]() As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrAprov_aac, ColumnNames.UsrAprov_aac))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.UsrAprov_aac, ColumnNames.UsrAprov_aac), Value)
        End Set
    End Property

    ''' <summary>
    ''' ValidaDadosNotNull rejects an info object whose value here is the time-only midnight value.
    ''' </summary>
    Public Overridable Property [DataAprov_aac]() As System.DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAprov_aac, ColumnNames.DataAprov_aac))
        End Get
        Set(ByVal Value As System.DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAprov_aac, ColumnNames.DataAprov_aac), Value)
        End Set
    End Property

    ''' <summary>
    ''' Optional column, a VarChar of length 5. AddNew and GetInfoData keep a null here as a null
    ''' instead of turning it into a value.
    ''' </summary>
    Public Overridable Property [CodCargo_aac]() As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodCargo_aac, ColumnNames.CodCargo_aac))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.CodCargo_aac, ColumnNames.CodCargo_aac), Value)
        End Set
    End Property

    ''' <summary>
    ''' Optional Int column. Check IsColumnNull before reading it whenever a null is possible, as
    ''' GetInfoData does.
    ''' </summary>
    Public Overridable Property [NumJusAprov_aac]() As System.Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumJusAprov_aac, ColumnNames.NumJusAprov_aac))
        End Get
        Set(ByVal Value As System.Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumJusAprov_aac, ColumnNames.NumJusAprov_aac), Value)
        End Set
    End Property

    ''' <summary>
    ''' Optional VarChar of length 5, handled the same way as CodCargo_aac.
    ''' </summary>
    Public Overridable Property [CodDep_aac]() As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodDep_aac, ColumnNames.CodDep_aac))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.CodDep_aac, ColumnNames.CodDep_aac), Value)
        End Set
    End Property


#End Region

#Region "String Properties"
    ''' <summary>
    ''' The s_ properties use the empty string as the text form of null. The getter returns
    ''' String.Empty for a null column, and the setter stores null for String.Empty. Any other text
    ''' is converted by SetIntegerAsString and written through the typed property, so '15' stores
    ''' 15.
    ''' </summary>
    Public Overridable Property [s_Num_aac]() As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.Num_aac) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_aac, ColumnNames.Num_aac))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Num_aac)
            Else
                Me.Num_aac = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property [s_NumAc_aac]() As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumAc_aac) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumAc_aac, ColumnNames.NumAc_aac))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumAc_aac)
            Else
                Me.NumAc_aac = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For string columns, an empty value and a null both read back as String.Empty, and writing
    ''' String.Empty stores null. An empty string therefore can't be stored through this property.
    ''' </summary>
    Public Overridable Property [s_UsrAprov_aac]() As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrAprov_aac) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAprov_aac, ColumnNames.UsrAprov_aac))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UsrAprov_aac)
            Else
                Me.UsrAprov_aac = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text goes through GetDateTimeAsString and SetDateTimeAsString, so the formats produced and
    ''' accepted are the base class's.
    ''' </summary>
    Public Overridable Property [s_DataAprov_aac]() As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataAprov_aac) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAprov_aac, ColumnNames.DataAprov_aac))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataAprov_aac)
            Else
                Me.DataAprov_aac = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null mapping as s_UsrAprov_aac. Text longer than the five characters of the parameter
    ''' is passed on unchecked here.
    ''' </summary>
    Public Overridable Property [s_CodCargo_aac]() As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodCargo_aac) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodCargo_aac, ColumnNames.CodCargo_aac))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CodCargo_aac)
            Else
                Me.CodCargo_aac = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same mapping as s_Num_aac, with the Int conversion done by SetIntegerAsString.
    ''' </summary>
    Public Overridable Property [s_NumJusAprov_aac]() As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumJusAprov_aac) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumJusAprov_aac, ColumnNames.NumJusAprov_aac))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumJusAprov_aac)
            Else
                Me.NumJusAprov_aac = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same mapping as s_CodCargo_aac.
    ''' </summary>
    Public Overridable Property [s_CodDep_aac]() As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodDep_aac) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodDep_aac, ColumnNames.CodDep_aac))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CodDep_aac)
            Else
                Me.CodDep_aac = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
#End Region

#Region "Clause Properties"
    ''' <summary>
    ''' Created on first read and bound to this entity. Later reads return the same object, so
    ''' conditions picked up through it stay attached to this entity's Query.
    ''' </summary>
    Public ReadOnly Property [Where]() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Same lazy pattern as Where, for aggregate parameters.
    ''' </summary>
    Public ReadOnly Property [Aggregate]() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property
#End Region

#Region "MyFields"
    ''' <summary>
    ''' Plain holder of Field references, one per column. It does no lookup itself; all resolution
    ''' happens in GetField.
    ''' </summary>
    Private Class MyFields
        Private _Num_aac As UAUADODB.Field
        Private _NumAc_aac As UAUADODB.Field
        Private _UsrAprov_aac As UAUADODB.Field
        Private _DataAprov_aac As UAUADODB.Field
        Private _CodCargo_aac As UAUADODB.Field
        Private _NumJusAprov_aac As UAUADODB.Field
        Private _CodDep_aac As UAUADODB.Field

        Public Property Num_aac() As UAUADODB.Field
            Get
                Return _Num_aac
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Num_aac = Value
            End Set
        End Property

        Public Property NumAc_aac() As UAUADODB.Field
            Get
                Return _NumAc_aac
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumAc_aac = Value
            End Set
        End Property

        Public Property UsrAprov_aac() As UAUADODB.Field
            Get
                Return _UsrAprov_aac
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _UsrAprov_aac = Value
            End Set
        End Property

        Public Property DataAprov_aac() As UAUADODB.Field
            Get
                Return _DataAprov_aac
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DataAprov_aac = Value
            End Set
        End Property

        Public Property CodCargo_aac() As UAUADODB.Field
            Get
                Return _CodCargo_aac
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _CodCargo_aac = Value
            End Set
        End Property

        Public Property NumJusAprov_aac() As UAUADODB.Field
            Get
                Return _NumJusAprov_aac
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumJusAprov_aac = Value
            End Set
        End Property

        Public Property CodDep_aac() As UAUADODB.Field
            Get
                Return _CodDep_aac
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _CodDep_aac = Value
            End Set
        End Property
    End Class
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Column properties cache the WhereParameter they first get from TearOff, so reading
    ''' Where.NumAc_aac twice registers one condition and returns the same object both times.
    ''' TearOff builds and registers a new parameter on every read. That lets a caller put two
    ''' conditions on one column, and those extra parameters are not cached here.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        ''' <summary>
        ''' Takes the entity whose Query receives the parameters; the Where property passes Me.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per clause. It holds no per-column state, so every property read on it adds
        ''' another parameter.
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
        ''' The first read registers the parameter through TearOff. Later reads return the cached
        ''' one until WhereClauseReset clears it.
        ''' </summary>
        Public ReadOnly Property [Num_aac]() As WhereParameter
            Get
                If m_Num_aac_W Is Nothing Then
                    m_Num_aac_W = TearOff.[Num_aac]
                End If
                Return m_Num_aac_W
            End Get
        End Property

        Public ReadOnly Property [NumAc_aac]() As WhereParameter
            Get
                If m_NumAc_aac_W Is Nothing Then
                    m_NumAc_aac_W = TearOff.[NumAc_aac]
                End If
                Return m_NumAc_aac_W
            End Get
        End Property

        Public ReadOnly Property [UsrAprov_aac]() As WhereParameter
            Get
                If m_UsrAprov_aac_W Is Nothing Then
                    m_UsrAprov_aac_W = TearOff.[UsrAprov_aac]
                End If
                Return m_UsrAprov_aac_W
            End Get
        End Property

        Public ReadOnly Property [DataAprov_aac]() As WhereParameter
            Get
                If m_DataAprov_aac_W Is Nothing Then
                    m_DataAprov_aac_W = TearOff.[DataAprov_aac]
                End If
                Return m_DataAprov_aac_W
            End Get
        End Property

        Public ReadOnly Property [CodCargo_aac]() As WhereParameter
            Get
                If m_CodCargo_aac_W Is Nothing Then
                    m_CodCargo_aac_W = TearOff.[CodCargo_aac]
                End If
                Return m_CodCargo_aac_W
            End Get
        End Property

        Public ReadOnly Property [NumJusAprov_aac]() As WhereParameter
            Get
                If m_NumJusAprov_aac_W Is Nothing Then
                    m_NumJusAprov_aac_W = TearOff.[NumJusAprov_aac]
                End If
                Return m_NumJusAprov_aac_W
            End Get
        End Property

        Public ReadOnly Property [CodDep_aac]() As WhereParameter
            Get
                If m_CodDep_aac_W Is Nothing Then
                    m_CodDep_aac_W = TearOff.[CodDep_aac]
                End If
                Return m_CodDep_aac_W
            End Get
        End Property

        ''' <summary>
        ''' Both steps are needed. Clearing only the cached fields would leave the old conditions in
        ''' the query, and flushing only the query would let the next read return a cached parameter
        ''' the query no longer holds.
        ''' </summary>
        Public Sub WhereClauseReset()

            m_Num_aac_W = Nothing
            m_NumAc_aac_W = Nothing
            m_UsrAprov_aac_W = Nothing
            m_DataAprov_aac_W = Nothing
            m_CodCargo_aac_W = Nothing
            m_NumJusAprov_aac_W = Nothing
            m_CodDep_aac_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Per-column cache, Nothing until the column is first read through the clause.
        ''' </summary>
        Private m_Num_aac_W As WhereParameter = Nothing
        Private m_NumAc_aac_W As WhereParameter = Nothing
        Private m_UsrAprov_aac_W As WhereParameter = Nothing
        Private m_DataAprov_aac_W As WhereParameter = Nothing
        Private m_CodCargo_aac_W As WhereParameter = Nothing
        Private m_NumJusAprov_aac_W As WhereParameter = Nothing
        Private m_CodDep_aac_W As WhereParameter = Nothing
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Has no state apart from the back-reference to its clause.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
        
            Public ReadOnly Property [Num_aac]() As WhereParameter
                Get
                    ' A new parameter bound to the column name and a fresh @Num_aac Parameter,
                    ' with Equal as the operand. The entity's QuerySource goes with it when it is
                    ' added to the Query.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.[Num_aac], Parameters.[Num_aac], WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [NumAc_aac]() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.[NumAc_aac], Parameters.[NumAc_aac], WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [UsrAprov_aac]() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.[UsrAprov_aac], Parameters.[UsrAprov_aac], WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [DataAprov_aac]() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.[DataAprov_aac], Parameters.[DataAprov_aac], WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [CodCargo_aac]() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.[CodCargo_aac], Parameters.[CodCargo_aac], WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [NumJusAprov_aac]() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.[NumJusAprov_aac], Parameters.[NumJusAprov_aac], WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [CodDep_aac]() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.[CodDep_aac], Parameters.[CodDep_aac], WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class
    End Class
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors WhereClause. Column properties cache the AggregateParameter first produced by
    ''' TearOff, while TearOff adds a new one to the Query on every read.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        ''' <summary>
        ''' Created once per clause, with nothing in it kept per column.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read registers the aggregate; later reads return it until
        ''' AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property [Num_aac]() As AggregateParameter
            Get
                If m_Num_aac_W Is Nothing Then
                    m_Num_aac_W = TearOff.[Num_aac]
                End If
                Return m_Num_aac_W
            End Get
        End Property

        Public ReadOnly Property [NumAc_aac]() As AggregateParameter
            Get
                If m_NumAc_aac_W Is Nothing Then
                    m_NumAc_aac_W = TearOff.[NumAc_aac]
                End If
                Return m_NumAc_aac_W
            End Get
        End Property

        Public ReadOnly Property [UsrAprov_aac]() As AggregateParameter
            Get
                If m_UsrAprov_aac_W Is Nothing Then
                    m_UsrAprov_aac_W = TearOff.[UsrAprov_aac]
                End If
                Return m_UsrAprov_aac_W
            End Get
        End Property

        Public ReadOnly Property [DataAprov_aac]() As AggregateParameter
            Get
                If m_DataAprov_aac_W Is Nothing Then
                    m_DataAprov_aac_W = TearOff.[DataAprov_aac]
                End If
                Return m_DataAprov_aac_W
            End Get
        End Property

        Public ReadOnly Property [CodCargo_aac]() As AggregateParameter
            Get
                If m_CodCargo_aac_W Is Nothing Then
                    m_CodCargo_aac_W = TearOff.[CodCargo_aac]
                End If
                Return m_CodCargo_aac_W
            End Get
        End Property

        Public ReadOnly Property [NumJusAprov_aac]() As AggregateParameter
            Get
                If m_NumJusAprov_aac_W Is Nothing Then
                    m_NumJusAprov_aac_W = TearOff.[NumJusAprov_aac]
                End If
                Return m_NumJusAprov_aac_W
            End Get
        End Property

        Public ReadOnly Property [CodDep_aac]() As AggregateParameter
            Get
                If m_CodDep_aac_W Is Nothing Then
                    m_CodDep_aac_W = TearOff.[CodDep_aac]
                End If
                Return m_CodDep_aac_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached parameters and flushes the Query's aggregate list. As with
        ''' WhereClauseReset, doing only one of the two leaves the cache and the query disagreeing.
        ''' </summary>
        Public Sub AggregateClauseReset()

        m_Num_aac_W = Nothing
        m_NumAc_aac_W = Nothing
        m_UsrAprov_aac_W = Nothing
        m_DataAprov_aac_W = Nothing
        m_CodCargo_aac_W = Nothing
        m_NumJusAprov_aac_W = Nothing
        m_CodDep_aac_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
        
        Private m_Num_aac_W As AggregateParameter = Nothing
        Private m_NumAc_aac_W As AggregateParameter = Nothing
        Private m_UsrAprov_aac_W As AggregateParameter = Nothing
        Private m_DataAprov_aac_W As AggregateParameter = Nothing
        Private m_CodCargo_aac_W As AggregateParameter = Nothing
        Private m_NumJusAprov_aac_W As AggregateParameter = Nothing
        Private m_CodDep_aac_W As AggregateParameter = Nothing
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
            Public ReadOnly Property [Num_aac]() As AggregateParameter
                Get
                    ' Unlike where parameters, aggregates are added without the QuerySource and
                    ' carry no operand.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[Num_aac], Parameters.[Num_aac])
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [NumAc_aac]() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[NumAc_aac], Parameters.[NumAc_aac])
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [UsrAprov_aac]() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[UsrAprov_aac], Parameters.[UsrAprov_aac])
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [DataAprov_aac]() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[DataAprov_aac], Parameters.[DataAprov_aac])
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [CodCargo_aac]() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[CodCargo_aac], Parameters.[CodCargo_aac])
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [NumJusAprov_aac]() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[NumJusAprov_aac], Parameters.[NumJusAprov_aac])
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [CodDep_aac]() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[CodDep_aac], Parameters.[CodDep_aac])
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class
    End Class
#End Region	

#Region "Parameters"
    ''' <summary>
    ''' Every property builds a new Parameter on each read, so two reads never give the same object.
    ''' Code here that needs a particular one, such as GetInsertCommand, matches on Name instead.
    ''' Each name is its column name prefixed with '@'.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property [Num_aac]() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_aac", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property [NumAc_aac]() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumAc_aac", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property [UsrAprov_aac]() As UAUADODB.Parameter
            Get
                ' Length 8 bounds UsrAprov_aac values sent through this parameter.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAprov_aac", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property [DataAprov_aac]() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAprov_aac", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property [CodCargo_aac]() As UAUADODB.Parameter
            Get
                ' Length 5, as for CodDep_aac.
                Return UAUADODBUtil.CriaADODBAParameter("@CodCargo_aac", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property [NumJusAprov_aac]() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumJusAprov_aac", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property [CodDep_aac]() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodDep_aac", SqlDbType.VarChar, 5)
            End Get
        End Property


    End Class
#End Region	

#Region "ColumnNames"
    ''' <summary>
    ''' Each constant equals its parameter name without the '@'. GetInsertCommand and
    ''' AddJoinCondition get column names by stripping '@' from parameter names, so renaming one
    ''' side without the other breaks those statements.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames

        Public Const [Num_aac] As String = "Num_aac"
        Public Const [NumAc_aac] As String = "NumAc_aac"
        Public Const [UsrAprov_aac] As String = "UsrAprov_aac"
        Public Const [DataAprov_aac] As String = "DataAprov_aac"
        Public Const [CodCargo_aac] As String = "CodCargo_aac"
        Public Const [NumJusAprov_aac] As String = "NumJusAprov_aac"
        Public Const [CodDep_aac] As String = "CodDep_aac"
    End Class
#End Region	

#Region "COMColumnNames"
    ''' <summary>
    ''' COM-exposed copy of ColumnNames, reached through ColumnNamesCOM. Each property returns the
    ''' matching constant.
    ''' </summary>
    <ComClass()>
    Public Class AprovacaoAcordoCorporativoColumnNames

        Public ReadOnly Property Num_aac() As String
            Get
                Return _AprovacaoAcordoCorporativo.ColumnNames.Num_aac
            End Get
        End Property

        Public ReadOnly Property NumAc_aac() As String
            Get
                Return _AprovacaoAcordoCorporativo.ColumnNames.NumAc_aac
            End Get
        End Property

        Public ReadOnly Property UsrAprov_aac() As String
            Get
                Return _AprovacaoAcordoCorporativo.ColumnNames.UsrAprov_aac
            End Get
        End Property

        Public ReadOnly Property DataAprov_aac() As String
            Get
                Return _AprovacaoAcordoCorporativo.ColumnNames.DataAprov_aac
            End Get
        End Property

        Public ReadOnly Property CodCargo_aac() As String
            Get
                Return _AprovacaoAcordoCorporativo.ColumnNames.CodCargo_aac
            End Get
        End Property

        Public ReadOnly Property NumJusAprov_aac() As String
            Get
                Return _AprovacaoAcordoCorporativo.ColumnNames.NumJusAprov_aac
            End Get
        End Property

        Public ReadOnly Property CodDep_aac() As String
            Get
                Return _AprovacaoAcordoCorporativo.ColumnNames.CodDep_aac
            End Get
        End Property


    End Class    
#End Region	

#Region "MyStuff"

#Region "Inserts"
#Region "GetInsertCommand Builder Method"
    ''' <summary>
    ''' Builds a parameterized INSERT of every column except Num_aac, then reads the generated
    ''' identity back into the Num_aac parameter. Placeholders are positional '?', so binding
    ''' follows the order CreateParameters appends: the six data columns fill the VALUES list, and
    ''' Num_aac, appended last, fills the final '?' in SELECT ? = SCOPE_IDENTITY().
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim includedColumns As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim includedParameters As System.Text.StringBuilder = New System.Text.StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        ' The key is skipped by comparing names, since each read of Parameters is a new object.
        ' Stripping '@' gives the column name.
        For Each param As UAUADODB.Parameter In cmd.Parameters        
            If param.Name <> _AprovacaoAcordoCorporativo.Parameters.[Num_aac].Name Then
                includedColumns.Append("[")
                includedColumns.Append(param.Name.Replace("@",""))
                includedColumns.Append("],")
                includedParameters.Append("?,")
            End If
        Next


        Dim p1 As UAUADODB.Parameter = New ParameterClass
        ' The key parameter is fetched from the command's own collection by name and switched to
        ' output, so it receives the SCOPE_IDENTITY value.
        p1 = cmd.Parameters(_AprovacaoAcordoCorporativo.Parameters.[Num_aac].Name)
        p1.Direction = ParameterDirectionEnum.adParamOutput
        ' The trailing commas are cut by taking Length - 1 characters. The six columns give
        ' '[NumAc_aac],[UsrAprov_aac],[DataAprov_aac],[CodCargo_aac],[NumJusAprov_aac],[CodDep_aac]'
        ' and '?,?,?,?,?,?'. CreateParameters always adds those six, so neither builder is empty
        ' when trimmed.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object() {Me.QuerySource, includedColumns.ToString(0, includedColumns.Length - 1), includedParameters.ToString(0, includedParameters.Length - 1), "?"})

        Return cmd
    End Function
#End Region	
#End Region	

#Region "Updates"
#Region "GetUpdateCommand Builder Method"
    ''' <summary>
    ''' Uses the same seven parameters, in the same order, as the insert. The SQL text comes from
    ''' the base's GetSQLUpdate over that collection, so adding or reordering columns in
    ''' CreateParameters changes both statements.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function
#End Region

#End Region	

#Region "Deletes"
#Region "GetDeleteCommand Builder Method"
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim strSQLDelete As New System.Text.StringBuilder
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass

        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(_AprovacaoAcordoCorporativo.Parameters.[Num_aac])
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "]" + " WHERE " + MyBase.GetWherePrimaryKey

        Return cmd
    End Function
#End Region	
#End Region	

#Region "Create Parameters"
    ''' <summary>
    ''' Shared by the insert and update builders. Num_aac has to stay last: the insert leaves it out
    ''' of the column list and relies on it filling the '?' after the VALUES placeholders.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(_AprovacaoAcordoCorporativo.Parameters.[NumAc_aac])
        cmd.Parameters.Append(_AprovacaoAcordoCorporativo.Parameters.[UsrAprov_aac])
        cmd.Parameters.Append(_AprovacaoAcordoCorporativo.Parameters.[DataAprov_aac])
        cmd.Parameters.Append(_AprovacaoAcordoCorporativo.Parameters.[CodCargo_aac])
        cmd.Parameters.Append(_AprovacaoAcordoCorporativo.Parameters.[NumJusAprov_aac])
        cmd.Parameters.Append(_AprovacaoAcordoCorporativo.Parameters.[CodDep_aac])
        cmd.Parameters.Append(_AprovacaoAcordoCorporativo.Parameters.[Num_aac])


    End Sub
#End Region	

#Region "GetPrimaryKeys"

    ''' <summary>
    ''' One-element array, so Num_aac is the only primary-key column.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()        
        Dim myPk(0) As String        
		myPk(0) = "Num_aac"
        Return myPk
    End Function

#End Region

#Region "Identity function"

    ''' <summary>
    ''' Same column as the key; it is the column the insert's SCOPE_IDENTITY output writes into.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Dim myPk As String
        myPk = "Num_aac"
        Return myPk
    End Function

#End Region


#End Region

#Region "Item Method for indexing"
    ''' <summary>
    ''' Positions the cursor by rewinding and then stepping forward, so the cost grows with Index.
    ''' Index is zero-based: Index 2 rewinds and calls MoveNext twice. An Index of 0 or less stays
    ''' on the first row. An Index at or past RowCount steps RowCount - 1 times, so RowCount 3
    ''' gives two moves.
    ''' </summary>
    Public Sub Item(ByVal Index As Int32)

        ' With RowCount 0, any Index of 0 or more lands here: MoveCount is -2, the loop runs zero
        ' times, and only Rewind happens. RowCount 1 gives MoveCount -1, which also means no
        ' moves.
        If Index >= (Me.RowCount) Then
            Me.Rewind()
            Dim MoveCount As Integer = Me.RowCount - 2
            For i As Integer = 0 To MoveCount
                Me.MoveNext()
            Next
        ElseIf (Index <= 0) Then
            Me.Rewind()
        Else
            Me.Rewind()
            ' Index 1 gives MoveCount 0, so one MoveNext lands on the second row.
            Dim MoveCount As Integer = CType(Index, Integer) - 1
            For i As Integer = 0 To MoveCount
                Me.MoveNext()
            Next
        End If

    End Sub
#End Region

#Region "Join Methods"
    ''' <summary>
    ''' Typed view over one JoinParameter. Conditions read through its column properties are cached
    ''' in this wrapper, but they live in the JoinParameter's JoinConditions dictionary, which
    ''' TearOff searches first. A fresh wrapper over the same join therefore finds the same
    ''' conditions.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' TearOff wraps the JoinParameter itself, not this clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column of the joined table to the result, passing the name through as given.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Removes every result column chosen for this join.
        ''' </summary>
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the dictionary and the cached fields together. Clearing only the dictionary would
        ''' let a property return a condition that is no longer part of the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            m_Num_aac_J = Nothing
            m_NumAc_aac_J = Nothing
            m_UsrAprov_aac_J = Nothing
            m_DataAprov_aac_J = Nothing
            m_CodCargo_aac_J = Nothing
            m_NumJusAprov_aac_J = Nothing
            m_CodDep_aac_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the condition for a column, creating it once per source name. Without
        ''' FromJoinClause the name is the bare column, such as 'NumAc_aac'; with a clause whose
        ''' alias is A it becomes '[A].[NumAc_aac]'. When a condition already exists under that name
        ''' it is returned as is, and the Operand argument is ignored.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter as UAUADODB.Parameter, Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim FromColumnName As String
            If FromJoinClause Is Nothing Then
                FromColumnName = ColumnParameter.Name.Replace("@","")
            Else
                FromColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"
            End If
            Dim jc As JoinCondition
            ' The bare-name key is the same one TearOff uses, so AddJoinCondition(Nothing,
            ' Parameters.Num_aac) and TearOff.Num_aac return the same condition.
            If _joinparameter.JoinConditions.ContainsKey(FromColumnName) Then
                jc = _joinparameter.JoinConditions(FromColumnName)                
            Else            
                ' Built with Nothing as the last argument, where TearOff passes the table name.
                jc = New JoinCondition(FromColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(jc)
            End If

            Return jc
        End Function

        ''' <summary>
        ''' Cached after the first read. TearOff also reuses an existing condition, so clearing this
        ''' cache alone doesn't create duplicates.
        ''' </summary>
        Public ReadOnly Property [Num_aac]() As JoinCondition
            Get
                If m_Num_aac_J Is Nothing Then
                    m_Num_aac_J = TearOff.[Num_aac]
                End If
                Return m_Num_aac_J
            End Get
        End Property

        Public ReadOnly Property [NumAc_aac]() As JoinCondition
            Get
                If m_NumAc_aac_J Is Nothing Then
                    m_NumAc_aac_J = TearOff.[NumAc_aac]
                End If
                Return m_NumAc_aac_J
            End Get
        End Property

        Public ReadOnly Property [UsrAprov_aac]() As JoinCondition
            Get
                If m_UsrAprov_aac_J Is Nothing Then
                    m_UsrAprov_aac_J = TearOff.[UsrAprov_aac]
                End If
                Return m_UsrAprov_aac_J
            End Get
        End Property

        Public ReadOnly Property [DataAprov_aac]() As JoinCondition
            Get
                If m_DataAprov_aac_J Is Nothing Then
                    m_DataAprov_aac_J = TearOff.[DataAprov_aac]
                End If
                Return m_DataAprov_aac_J
            End Get
        End Property

        Public ReadOnly Property [CodCargo_aac]() As JoinCondition
            Get
                If m_CodCargo_aac_J Is Nothing Then
                    m_CodCargo_aac_J = TearOff.[CodCargo_aac]
                End If
                Return m_CodCargo_aac_J
            End Get
        End Property

        Public ReadOnly Property [NumJusAprov_aac]() As JoinCondition
            Get
                If m_NumJusAprov_aac_J Is Nothing Then
                    m_NumJusAprov_aac_J = TearOff.[NumJusAprov_aac]
                End If
                Return m_NumJusAprov_aac_J
            End Get
        End Property

        Public ReadOnly Property [CodDep_aac]() As JoinCondition
            Get
                If m_CodDep_aac_J Is Nothing Then
                    m_CodDep_aac_J = TearOff.[CodDep_aac]
                End If
                Return m_CodDep_aac_J
            End Get
        End Property

        ''' <summary>
        ''' Per-wrapper cache. Each JoinClause that Joins hands out starts with all of these set to
        ''' Nothing.
        ''' </summary>
        Private m_Num_aac_J As JoinCondition = Nothing
        Private m_NumAc_aac_J As JoinCondition = Nothing
        Private m_UsrAprov_aac_J As JoinCondition = Nothing
        Private m_DataAprov_aac_J As JoinCondition = Nothing
        Private m_CodCargo_aac_J As JoinCondition = Nothing
        Private m_NumJusAprov_aac_J As JoinCondition = Nothing
        Private m_CodDep_aac_J As JoinCondition = Nothing
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        <ComVisible(False)>
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' Unlike the where and aggregate tear-offs, this one searches JoinConditions before
            ''' adding, so each column name is added at most once through it.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
        
            Public ReadOnly Property [Num_aac]() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Num_aac") Then
                        where = _clause.JoinConditions("Num_aac")
                    Else
                        ' Keyed by the bare column name, with operand Equal and the table name as
                        ' the last argument.
                        where = New JoinCondition("Num_aac", Parameters.[Num_aac], "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoAcordoCorporativo")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property [NumAc_aac]() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("NumAc_aac") Then
                        where = _clause.JoinConditions("NumAc_aac")
                    Else
                        where = New JoinCondition("NumAc_aac", Parameters.[NumAc_aac], "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoAcordoCorporativo")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property [UsrAprov_aac]() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("UsrAprov_aac") Then
                        where = _clause.JoinConditions("UsrAprov_aac")
                    Else
                        where = New JoinCondition("UsrAprov_aac", Parameters.[UsrAprov_aac], "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoAcordoCorporativo")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property [DataAprov_aac]() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("DataAprov_aac") Then
                        where = _clause.JoinConditions("DataAprov_aac")
                    Else
                        where = New JoinCondition("DataAprov_aac", Parameters.[DataAprov_aac], "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoAcordoCorporativo")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property [CodCargo_aac]() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CodCargo_aac") Then
                        where = _clause.JoinConditions("CodCargo_aac")
                    Else
                        where = New JoinCondition("CodCargo_aac", Parameters.[CodCargo_aac], "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoAcordoCorporativo")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property [NumJusAprov_aac]() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("NumJusAprov_aac") Then
                        where = _clause.JoinConditions("NumJusAprov_aac")
                    Else
                        where = New JoinCondition("NumJusAprov_aac", Parameters.[NumJusAprov_aac], "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoAcordoCorporativo")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property [CodDep_aac]() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CodDep_aac") Then
                        where = _clause.JoinConditions("CodDep_aac")
                    Else
                        where = New JoinCondition("CodDep_aac", Parameters.[CodDep_aac], "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoAcordoCorporativo")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            Private _clause as JoinParameter
        End Class
    End Class
    ''' <summary>
    ''' The indexer returns a new JoinClause each time the alias exists and Nothing when it doesn't,
    ''' so callers must check for Nothing. The wrappers differ but share the underlying
    ''' JoinParameter.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If Contains(JoinedAlias) Then
                    Return new JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return nothing
                End If
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Created and registered with the Query together in Joins, and kept so that the registration
    ''' happens once.
    ''' </summary>
    Dim _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' The first read creates the proxy and hands it to Query.SetJoins. Later reads return that
    ''' same list, so joins added through it reach the query.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = new JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If
            
            Return _joins
        End Get        
    End Property
#End Region

End Class
