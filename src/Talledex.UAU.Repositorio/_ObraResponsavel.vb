' Maps the ObraResponsavel table onto an entity derived from SqlClientEntity. The table has five
' columns, and CodPes_oresp, Empresa_oresp and Obra_oresp form its primary key. Typed properties
' and their s_ string variants read and write the current row through the base class. Nested
' Where, Aggregate and Join clause classes turn each column read into a parameter registered on
' the entity's Query or JoinParameter. The insert, update and delete commands are built from the
' shared Parameters factories. AddNew, Insert, Alter, Delete and GetInfoData move values between
' an ObraResponsavelInfo and the loaded rows, and all but Delete and GetInfoData run a not-null
' check first.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' Holds the current-row accessors, the query builders and the command builders for the
''' ObraResponsavel table; being MustInherit, it is used through a derived class.
''' </summary>
Public MustInherit Class _ObraResponsavel
    Inherits SqlClientEntity

    Public Sub New()
        ' LoadAll, LoadByPrimaryKey, the Where tear-off and the insert and delete commands all
        ' read QuerySource, so the constructor sets it before any of them can run.
        Me.QuerySource = "ObraResponsavel"
    End Sub

#Region " Where Clause "
    ''' <summary>
    ''' Fluent WHERE builder bound to one entity; every WhereParameter it hands out has already been
    ''' added to that entity's Query under QuerySource, so callers only need to configure the
    ''' returned parameter.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Unlike the cached properties on WhereClause, every read of a property here builds and
        ''' registers a new WhereParameter, so reading Empresa_oresp twice yields two conditions on
        ''' that column.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_oresp() As WhereParameter
                Get
                    ' The column name, the typed parameter from Parameters and the Equal operand
                    ' are fixed here, and registration happens inside the getter, so merely
                    ' reading the property changes the query.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_oresp, Parameters.Empresa_oresp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_oresp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_oresp, Parameters.Obra_oresp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPes_oresp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPes_oresp, Parameters.CodPes_oresp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodCargo_oresp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCargo_oresp, Parameters.CodCargo_oresp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property RespPrincipal_oresp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.RespPrincipal_oresp, Parameters.RespPrincipal_oresp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class

        ''' <summary>
        ''' Created on first use and reused, so the tear-off always refers back to this clause and
        ''' its entity.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read registers the condition through TearOff; later reads return the same
        ''' object without registering again, so these cached properties contribute at most one
        ''' condition per column until WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property Empresa_oresp() As WhereParameter
            Get
                If _Empresa_oresp_W Is Nothing Then
                    _Empresa_oresp_W = TearOff.Empresa_oresp
                End If
                Return _Empresa_oresp_W
            End Get
        End Property

        Public ReadOnly Property Obra_oresp() As WhereParameter
            Get
                If _Obra_oresp_W Is Nothing Then
                    _Obra_oresp_W = TearOff.Obra_oresp
                End If
                Return _Obra_oresp_W
            End Get
        End Property

        Public ReadOnly Property CodPes_oresp() As WhereParameter
            Get
                If _CodPes_oresp_W Is Nothing Then
                    _CodPes_oresp_W = TearOff.CodPes_oresp
                End If
                Return _CodPes_oresp_W
            End Get
        End Property

        Public ReadOnly Property CodCargo_oresp() As WhereParameter
            Get
                If _CodCargo_oresp_W Is Nothing Then
                    _CodCargo_oresp_W = TearOff.CodCargo_oresp
                End If
                Return _CodCargo_oresp_W
            End Get
        End Property

        Public ReadOnly Property RespPrincipal_oresp() As WhereParameter
            Get
                If _RespPrincipal_oresp_W Is Nothing Then
                    _RespPrincipal_oresp_W = TearOff.RespPrincipal_oresp
                End If
                Return _RespPrincipal_oresp_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the five cached parameters and also calls FlushWhereParameters on the Query;
        ''' clearing only the cache would let stale conditions stay in the query, and flushing only
        ''' the query would leave these properties returning parameters the query no longer holds.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Empresa_oresp_W = Nothing
            _Obra_oresp_W = Nothing
            _CodPes_oresp_W = Nothing
            _CodCargo_oresp_W = Nothing
            _RespPrincipal_oresp_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _Empresa_oresp_W As WhereParameter = Nothing
        Private _Obra_oresp_W As WhereParameter = Nothing
        Private _CodPes_oresp_W As WhereParameter = Nothing
        Private _CodCargo_oresp_W As WhereParameter = Nothing
        Private _RespPrincipal_oresp_W As WhereParameter = Nothing

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Created once per entity, so the parameter cache inside WhereClause persists across reads of
    ''' Where.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    Private _whereClause As WhereClause = Nothing
#End Region

#Region " Aggregate Clause "
    ''' <summary>
    ''' Same shape as WhereClause, but registers AggregateParameter objects through
    ''' AddAggregateParameter, with no QuerySource and no operand passed.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Each property read here creates and registers a new AggregateParameter for the column,
        ''' even when one already exists.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_oresp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_oresp, Parameters.Empresa_oresp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_oresp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_oresp, Parameters.Obra_oresp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property CodPes_oresp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPes_oresp, Parameters.CodPes_oresp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property CodCargo_oresp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodCargo_oresp, Parameters.CodCargo_oresp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property RespPrincipal_oresp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.RespPrincipal_oresp, Parameters.RespPrincipal_oresp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause as AggregateClause
        End Class

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Cached like the Where properties: registered once on the first read, then reused until
        ''' AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Empresa_oresp() As AggregateParameter
            Get
                If _Empresa_oresp_W Is Nothing Then
                    _Empresa_oresp_W = TearOff.Empresa_oresp
                End If
                Return _Empresa_oresp_W
            End Get
        End Property

        Public ReadOnly Property Obra_oresp() As AggregateParameter
            Get
                If _Obra_oresp_W Is Nothing Then
                    _Obra_oresp_W = TearOff.Obra_oresp
                End If
                Return _Obra_oresp_W
            End Get
        End Property


        Public ReadOnly Property CodPes_oresp() As AggregateParameter
            Get
                If _CodPes_oresp_W Is Nothing Then
                    _CodPes_oresp_W = TearOff.CodPes_oresp
                End If
                Return _CodPes_oresp_W
            End Get
        End Property


        Public ReadOnly Property CodCargo_oresp() As AggregateParameter
            Get
                If _CodCargo_oresp_W Is Nothing Then
                    _CodCargo_oresp_W = TearOff.CodCargo_oresp
                End If
                Return _CodCargo_oresp_W
            End Get
        End Property


        Public ReadOnly Property RespPrincipal_oresp() As AggregateParameter
            Get
                If _RespPrincipal_oresp_W Is Nothing Then
                    _RespPrincipal_oresp_W = TearOff.RespPrincipal_oresp
                End If
                Return _RespPrincipal_oresp_W
            End Get
        End Property

        ''' <summary>
        ''' Resets both the cached parameters and the Query's aggregate list, keeping the two in
        ''' step.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Empresa_oresp_W = Nothing
            _Obra_oresp_W = Nothing
            _CodPes_oresp_W = Nothing
            _CodCargo_oresp_W = Nothing
            _RespPrincipal_oresp_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _Empresa_oresp_W As AggregateParameter = Nothing
        Private _Obra_oresp_W As AggregateParameter = Nothing
        Private _CodPes_oresp_W As AggregateParameter = Nothing
        Private _CodCargo_oresp_W As AggregateParameter = Nothing
        Private _RespPrincipal_oresp_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Created on the first read and kept for the entity's lifetime, so cached aggregate parameters
    ''' survive between reads.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing
#End Region

    ''' <summary>
    ''' Wraps one JoinParameter and builds join conditions on the ObraResponsavel columns; the
    ''' conditions and result columns live in the JoinParameter, and only the cached fields below
    ''' belong to this wrapper.
    ''' </summary>
    <ComVisible(false)>
    Public Class JoinClause

        Public Sub New(JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Checks the JoinConditions dictionary before adding, so repeated reads of one column
        ''' return the condition already stored under the column name instead of adding a second
        ''' one.
        ''' </summary>
        <ComVisible(false)>
        Public Class TearOffJoinParameter

            Public Sub New(clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_oresp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_oresp) Then
                        Return _clause.JoinConditions.Item(ColumnNames.Empresa_oresp)
                    Else
                        ' New conditions use the literal table name ObraResponsavel rather than
                        ' QuerySource, so changing QuerySource would not change the table named in
                        ' these join conditions.
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.Empresa_oresp, Parameters.Empresa_oresp, "", WhereParameter.Operand.Equal, False, Nothing, "ObraResponsavel")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property Obra_oresp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_oresp) Then
                        Return _clause.JoinConditions.Item(ColumnNames.Obra_oresp)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.Obra_oresp, Parameters.Obra_oresp, "", WhereParameter.Operand.Equal, False, Nothing, "ObraResponsavel")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property CodPes_oresp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodPes_oresp) Then
                        Return _clause.JoinConditions.Item(ColumnNames.CodPes_oresp)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.CodPes_oresp, Parameters.CodPes_oresp, "", WhereParameter.Operand.Equal, False, Nothing, "ObraResponsavel")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property CodCargo_oresp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodCargo_oresp) Then
                        Return _clause.JoinConditions.Item(ColumnNames.CodCargo_oresp)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.CodCargo_oresp, Parameters.CodCargo_oresp, "", WhereParameter.Operand.Equal, False, Nothing, "ObraResponsavel")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property RespPrincipal_oresp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.RespPrincipal_oresp) Then
                        Return _clause.JoinConditions.Item(ColumnNames.RespPrincipal_oresp)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.RespPrincipal_oresp, Parameters.RespPrincipal_oresp, "", WhereParameter.Operand.Equal, False, Nothing, "ObraResponsavel")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' Built over the same JoinParameter as this clause and reused on later reads.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Delegates to the JoinParameter, so the result column is recorded there and is still
        ''' present when a new wrapper is made over the same JoinParameter.
        ''' </summary>
        Public Sub AddResultColumn(columnName As string)
            Me._joinparameter.AddResultColumnFromJoinedTable(columnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the cached fields together with the dictionary so the properties below do not
        ''' keep returning removed conditions; the tear-off looks the dictionary up on every read,
        ''' so it needs no reset.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_oresp_J = Nothing
            Me._Obra_oresp_J = Nothing
            Me._CodPes_oresp_J = Nothing
            Me._CodCargo_oresp_J = Nothing
            Me._RespPrincipal_oresp_J = Nothing
        End Sub

        ''' <summary>
        ''' Names the condition after the parameter without its @ and, when FromJoinClause is given,
        ''' qualifies that name with the other clause's joined alias; if a condition already has
        ''' that name it is returned unchanged.
        ''' </summary>
        Public Function AddJoinCondition( ByVal FromJoinClause as JoinClause, _
                                          ByVal  ColumnParameter As Parameter, _
                                          optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim strItemName As String
            If FromJoinClause is Nothing Then
                ' Example: Parameters.Obra_oresp is named @Obra_oresp, which gives Obra_oresp, the
                ' same name the tear-off looks up for that column.
                strItemName = ColumnParameter.Name.Replace("@", "")
            else
                ' Example: with a joined alias of T and @CodPes_oresp, the name becomes
                ' [T].[CodPes_oresp].
                strItemName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' When a condition with this name already exists, the Operand passed on this call has
            ' no effect.
            If Me._joinparameter.JoinConditions.ContainsKey(strItemName) Then
                Return Me._joinparameter.JoinConditions.Item(strItemName)
            End If


            ' Unlike the tear-off, the last constructor argument here is Nothing instead of the
            ' table name ObraResponsavel.
            Dim _columnCondition As JoinCondition = new JoinCondition(strItemName, ColumnParameter, "", Operand, False, Nothing, Nothing)
            Me._joinparameter.AddJoinCondition(_columnCondition)
            Return _columnCondition
        End Function

        ''' <summary>
        ''' Cached after the first read; because the tear-off also returns any condition already in
        ''' the dictionary, a fresh JoinClause over the same JoinParameter still reaches the same
        ''' condition.
        ''' </summary>
        Public ReadOnly Property Empresa_oresp() As JoinCondition
            Get
                If _Empresa_oresp_J Is Nothing Then
                    _Empresa_oresp_J = TearOff.Empresa_oresp
                End If
                Return _Empresa_oresp_J
            End Get
        End Property

        Public ReadOnly Property Obra_oresp() As JoinCondition
            Get
                If _Obra_oresp_J Is Nothing Then
                    _Obra_oresp_J = TearOff.Obra_oresp
                End If
                Return _Obra_oresp_J
            End Get
        End Property

        Public ReadOnly Property CodPes_oresp() As JoinCondition
            Get
                If _CodPes_oresp_J Is Nothing Then
                    _CodPes_oresp_J = TearOff.CodPes_oresp
                End If
                Return _CodPes_oresp_J
            End Get
        End Property

        Public ReadOnly Property CodCargo_oresp() As JoinCondition
            Get
                If _CodCargo_oresp_J Is Nothing Then
                    _CodCargo_oresp_J = TearOff.CodCargo_oresp
                End If
                Return _CodCargo_oresp_J
            End Get
        End Property

        Public ReadOnly Property RespPrincipal_oresp() As JoinCondition
            Get
                If _RespPrincipal_oresp_J Is Nothing Then
                    _RespPrincipal_oresp_J = TearOff.RespPrincipal_oresp
                End If
                Return _RespPrincipal_oresp_J
            End Get
        End Property

        Private _Empresa_oresp_J As JoinCondition = Nothing

        Private _Obra_oresp_J As JoinCondition = Nothing

        Private _CodPes_oresp_J As JoinCondition = Nothing

        Private _CodCargo_oresp_J As JoinCondition = Nothing

        Private _RespPrincipal_oresp_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    ''' <summary>
    ''' Typed view over the query's joins list, so indexing by alias yields a JoinClause for this
    ''' table's columns.
    ''' </summary>
    <ComVisible(false)>
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Each access wraps the stored JoinParameter in a new JoinClause, so the per-wrapper
        ''' caches start empty on every lookup; an alias not in the list returns Nothing.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(JoinedAlias As String) As JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If
                Return Nothing
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Forwards to the base class unchanged; the fields are filled afterwards through the typed
    ''' properties or the info overload of AddNew.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table with no parameters and returns the Boolean from the base
    ''' LoadFromSql.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource)
    End Function


    ''' <summary>
    ''' Filters only on the three key columns; CodCargo_oresp and RespPrincipal_oresp take no part
    ''' in the lookup.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey( ByVal CodPes_oresp As Integer, ByVal Empresa_oresp As Short, ByVal Obra_oresp As String ) As Boolean

        ' The dictionary maps each typed parameter to its value and is passed both to
        ' CriaDeclaracaoParametros, whose returned text prefixes the SELECT, and to LoadFromSql.
        Dim paramList As ListDictionary = new ListDictionary()
        Dim wherePrimaryKey As String = ""
        paramList.Add(Parameters.Empresa_oresp, Empresa_oresp)
        paramList.Add(Parameters.Obra_oresp, Obra_oresp)
        paramList.Add(Parameters.CodPes_oresp, CodPes_oresp)
        ' wherePrimaryKey is still empty at this point, so sql ends right after WHERE; the key
        ' condition is appended only in the LoadFromSql call below, after GetWherePrimaryKey has
        ' filled it.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList) + "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey
        wherePrimaryKey = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sql & wherePrimaryKey, paramList)


    End Function


    ''' <summary>
    ''' Column names as constants, used as field keys, join lookup keys and null-check names; they
    ''' are hidden from COM, and ObraResponsavelColumnNames exposes the same values.
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames
        Public Const Empresa_oresp As String = "Empresa_oresp"
        Public Const Obra_oresp As String = "Obra_oresp"
        Public Const CodPes_oresp As String = "CodPes_oresp"
        Public Const CodCargo_oresp As String = "CodCargo_oresp"
        Public Const RespPrincipal_oresp As String = "RespPrincipal_oresp"
    End Class

    ''' <summary>
    ''' Created on the first call and reused for the entity's lifetime.
    ''' </summary>
    Public Function ColumnNamesCOM() As ObraResponsavelColumnNames
        If _columnNamesCOM Is Nothing Then
            _columnNamesCOM = new ObraResponsavelColumnNames
        End If
        Return _columnNamesCOM
    End Function

    ''' <summary>
    ''' ComClass gives COM callers instance properties for the column names, since the ColumnNames
    ''' constants are marked not COM-visible.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()>  Public Class ObraResponsavelColumnNames
        Public ReadOnly Property Empresa_oresp() As String
            Get
                Return ColumnNames.Empresa_oresp
            End Get
        End Property
        Public ReadOnly Property Obra_oresp() As String
            Get
                Return ColumnNames.Obra_oresp
            End Get
        End Property
        Public ReadOnly Property CodPes_oresp() As String
            Get
                Return ColumnNames.CodPes_oresp
            End Get
        End Property
        Public ReadOnly Property CodCargo_oresp() As String
            Get
                Return ColumnNames.CodCargo_oresp
            End Get
        End Property
        Public ReadOnly Property RespPrincipal_oresp() As String
            Get
                Return ColumnNames.RespPrincipal_oresp
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Each read calls CriaADODBAParameter again rather than returning a stored object, so every
    ''' caller works with its own parameter.
    ''' </summary>
    <ComVisible(False)> Public Class Parameters
        Public Shared ReadOnly Property Empresa_oresp as  UAUADODB.Parameter
            Get
                ' SmallInt matches the Short Empresa_oresp property; a nonzero size is passed only
                ' for the two VarChar columns.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_oresp", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Obra_oresp as  UAUADODB.Parameter
            Get
                ' VarChar of size 5, the same size used for CodCargo_oresp.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_oresp", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property CodPes_oresp as  UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodPes_oresp", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CodCargo_oresp as  UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodCargo_oresp", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property RespPrincipal_oresp as  UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@RespPrincipal_oresp", SqlDbType.Bit, 0)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Each typed accessor passes the field held in fields, together with the column name, to
    ''' GetField, then reads or writes it through the matching typed base method.
    ''' </summary>
    Public Overridable Property Empresa_oresp As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_oresp, ColumnNames.Empresa_oresp))
        End Get
        Set
            MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_oresp, ColumnNames.Empresa_oresp), value)
        End Set
    End Property
    Public Overridable Property Obra_oresp As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_oresp, ColumnNames.Obra_oresp))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.Obra_oresp, ColumnNames.Obra_oresp), value)
        End Set
    End Property
    Public Overridable Property CodPes_oresp As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodPes_oresp, ColumnNames.CodPes_oresp))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(Me.fields.CodPes_oresp, ColumnNames.CodPes_oresp), value)
        End Set
    End Property
    Public Overridable Property CodCargo_oresp As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.CodCargo_oresp, ColumnNames.CodCargo_oresp))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.CodCargo_oresp, ColumnNames.CodCargo_oresp), value)
        End Set
    End Property
    Public Overridable Property RespPrincipal_oresp As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.RespPrincipal_oresp, ColumnNames.RespPrincipal_oresp))
        End Get
        Set
            MyBase.SetBoolean(MyBase.GetField(Me.fields.RespPrincipal_oresp, ColumnNames.RespPrincipal_oresp), value)
        End Set
    End Property
    ''' <summary>
    ''' String view of Empresa_oresp in which an empty string stands for a null column in both
    ''' directions.
    ''' </summary>
    Public Overridable Property s_Empresa_oresp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Empresa_oresp) Then
                Return string.Empty
            End If
            Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_oresp, ColumnNames.Empresa_oresp))
        End Get
        Set
            ' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
            ' also sets the column null; any other text goes through SetShortAsString and then the
            ' typed setter.
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Empresa_oresp)
            Else
                Me.Empresa_oresp = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_Obra_oresp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Obra_oresp) Then
                Return string.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_oresp, ColumnNames.Obra_oresp))
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Obra_oresp)
            Else
                Me.Obra_oresp = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_CodPes_oresp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodPes_oresp) Then
                Return string.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.CodPes_oresp, ColumnNames.CodPes_oresp))
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.CodPes_oresp)
            Else
                Me.CodPes_oresp = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_CodCargo_oresp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodCargo_oresp) Then
                Return string.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodCargo_oresp, ColumnNames.CodCargo_oresp))
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.CodCargo_oresp)
            Else
                Me.CodCargo_oresp = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_RespPrincipal_oresp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.RespPrincipal_oresp) Then
                Return string.Empty
            End If
            Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.RespPrincipal_oresp, ColumnNames.RespPrincipal_oresp))
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.RespPrincipal_oresp)
            Else
                Me.RespPrincipal_oresp = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Builds a positional INSERT from the parameters CreateParameters appends; the column list and
    ''' the placeholder list come from one loop, so they always stay in the same order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand as Command

        Dim cmd As Command = new CommandClass
        Dim cmdText as StringBuilder = new StringBuilder
        Dim paramText as  StringBuilder = new StringBuilder
        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)

        For each p As Parameter In cmd.Parameters
            ' Each name loses its @, so @Empresa_oresp becomes [Empresa_oresp], and every entry,
            ' including the last, is followed by a comma that the Format call trims.
            cmdText.Append("[")
            cmdText.Append(p.Name.Replace("@", ""))
            cmdText.Append("],")
            paramText.Append("?,")
        Next

                
        ' ToString(0, Length - 1) drops the trailing comma and needs at least one parameter, which
        ' CreateParameters supplies; with its five parameters the text is INSERT INTO
        ' [ObraResponsavel]
        ' ([Empresa_oresp],[Obra_oresp],[CodPes_oresp],[CodCargo_oresp],[RespPrincipal_oresp])
        ' VALUES (?,?,?,?,?).
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, _
                                    cmdText.ToString(0, cmdText.Length -1 ), _
                                    paramText.ToString(0,paramText.Length - 1))

        Return cmd

    End Function

    ''' <summary>
    ''' Appends all five parameters and lets GetSQLUpdate build the statement text from that
    ''' collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() as Command

        Dim cmd as Command = new CommandClass
        
        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Only the three key parameters are appended, in the order Empresa_oresp, Obra_oresp,
    ''' CodPes_oresp, the same order LoadByPrimaryKey uses for its parameter list.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() as Command

        Dim builderString As StringBuilder = new StringBuilder
        Dim cmd as Command = new CommandClass
        
        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.Empresa_oresp)
        cmd.Parameters.Append(Parameters.Obra_oresp)
        cmd.Parameters.Append(Parameters.CodPes_oresp)

        ' The text returned by CriaDeclaracaoParametros for these parameters comes first, and the
        ' DELETE with the base class's key condition is appended after it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' The order here sets the column and placeholder order of GetInsertCommand; a new column needs
    ''' its parameter appended here as well.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(Parameters.Empresa_oresp)
        cmd.Parameters.Append(Parameters.Obra_oresp)
        cmd.Parameters.Append(Parameters.CodPes_oresp)
        cmd.Parameters.Append(Parameters.CodCargo_oresp)
        cmd.Parameters.Append(Parameters.RespPrincipal_oresp)

    End Sub

    ''' <summary>
    ''' Names the same three key columns that LoadByPrimaryKey and GetDeleteCommand bind, though in
    ''' a different order.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields ( ) As String()
        Return New String() { "CodPes_oresp", "Empresa_oresp", "Obra_oresp" }
    End Function



    ''' <summary>
    ''' Moves the cursor by position. Index &lt;= 0 leaves it on the first row. Index &gt;=
    ''' RowCount moves to the last row. Example: with RowCount = 3, Index 5 calls MoveNext 2
    ''' times from the first row and ends on the last row, while Index 2 stops on the third
    ''' row.
    ''' </summary>
    Public Sub Item (ByVal Index As Integer)

        ' With no rows RowCount is 0, so any Index of 0 or more takes this branch and the loop
        ' runs zero times; a negative Index rewinds in the other branch.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind
            For i As Integer = 0 To MyBase.RowCount -2
                MyBase.MoveNext()
            Next
        Else
            If Index <= 0 Then
                MyBase.Rewind()
                Exit Sub
            End if
            MyBase.Rewind()
            For i As Integer = 0 To Index -1
                MyBase.MoveNext()
            Next
        End If

    End Sub


    ''' <summary>
    ''' Created once and registered with the Query through SetJoins, so the proxy returned here is
    ''' the same list the query reads.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If (_joins Is Nothing) Then

                _joins = new JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    Private _joins As JoinsProxy

    'Aqui começa a codificação da Regra de Negócio 
    Private fields As new MyFields()

    ''' <summary>
    ''' One UAUADODB.Field per column, handed to GetField by the matching typed property.
    ''' </summary>
    private class MyFields
        Public Property Empresa_oresp As UAUADODB.Field
        Public Property Obra_oresp As UAUADODB.Field
        Public Property CodPes_oresp As UAUADODB.Field
        Public Property CodCargo_oresp As UAUADODB.Field
        Public Property RespPrincipal_oresp As UAUADODB.Field
    End Class

    ''' <summary>
    ''' Single validation entry point used by AddNew, Insert and Alter; it adds nothing beyond
    ''' ValidaDadosNotNull and rethrows that method's exception unchanged.
    ''' </summary>
    Private Sub ValidaDados(objObraResponsavelInfo As ObraResponsavelInfo)
        Try
            ValidaDadosNotNull(objObraResponsavelInfo)
        Catch  ex As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(CodPes_oresp As Integer, Empresa_oresp As Int16, Obra_oresp As String)

    End Sub


    ''' <summary>
    ''' Collects every missing field before throwing, so one exception reports all of them.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objObraResponsavelInfo As ObraResponsavelInfo)

        Dim cont As String = ""
        Try
            ' Only Obra_oresp and CodCargo_oresp are checked; Empresa_oresp, CodPes_oresp and
            ' RespPrincipal_oresp are not.
            If (objObraResponsavelInfo.Obra_oresp Is Nothing) Then
                cont += "Obra_oresp,"
            End If
            If (objObraResponsavelInfo.CodCargo_oresp Is Nothing) Then
                cont += "CodCargo_oresp,"
            End If

            ' Example: with both fields missing, cont is "Obra_oresp,CodCargo_oresp,", trailing
            ' comma included, and becomes the second argument of ExceptionValoresInvalidos, with
            ' an empty first argument.
            If cont <> "" Then
                Throw New ExceptionValoresInvalidos("", cont)
            End If
        Catch  ex As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Writes the info into the loaded rows: a loaded row with the same key is overwritten,
    ''' otherwise a new row is added, so two calls with one key leave a single row.
    ''' </summary>
    Public Overloads Sub AddNew(objObraResponsavelInfo As ObraResponsavelInfo)
        Try
            Me.ValidaDados(objObraResponsavelInfo)

            If MyBase.RowCount <> 0 Then
                ' The code treats EOF after FindByPrimaryKey as no loaded row with that key and
                ' adds a new one; otherwise the row found is the one that gets overwritten.
                MyBase.FindByPrimaryKey(objObraResponsavelInfo)

                If DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' All five fields, keys included, are written to whichever row is current after the
            ' branch above.
            Empresa_oresp = objObraResponsavelInfo.Empresa_oresp
            Obra_oresp = objObraResponsavelInfo.Obra_oresp
            CodPes_oresp = objObraResponsavelInfo.CodPes_oresp
            CodCargo_oresp = objObraResponsavelInfo.CodCargo_oresp
            RespPrincipal_oresp = objObraResponsavelInfo.RespPrincipal_oresp

        Catch  ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validation runs before the base Insert, so an info missing Obra_oresp or CodCargo_oresp
    ''' never reaches it.
    ''' </summary>
    Public Overloads Sub Insert(objObraResponsavelInfo As ObraResponsavelInfo)
        Try
            Me.ValidaDados(objObraResponsavelInfo)
            MyBase.Insert(objObraResponsavelInfo)
        Catch
            Throw
        End Try

    End Sub

    Public Overloads Sub Alter(objObraResponsavelInfo As ObraResponsavelInfo)
        Try
            Me.ValidaDados(objObraResponsavelInfo)
            MyBase.Alter(objObraResponsavelInfo)
        Catch
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Builds an info carrying only the three key values and hands it to the info overload, so both
    ''' Delete overloads follow the same path.
    ''' </summary>
    Public Overloads Sub Delete(CodPes_oresp As Integer, Empresa_oresp As  Int16, Obra_oresp As String)

        Try
            Me.ValidaDELETE(CodPes_oresp, Empresa_oresp, Obra_oresp)

            Dim objObraResponsavel As New ObraResponsavelInfo

            objObraResponsavel.Empresa_oresp = Empresa_oresp
            objObraResponsavel.Obra_oresp = Obra_oresp
            objObraResponsavel.CodPes_oresp = CodPes_oresp

            Delete(objObraResponsavel)
        Catch  ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes through the base class first; then, when rows are loaded, removes the matching
    ''' loaded row as well.
    ''' </summary>
    Public Overloads Sub Delete(objObraResponsavelInfo As ObraResponsavelInfo)

        Dim objObraResponsavel = new  ObraResponsavel
        Try
            Me.ValidaDELETE(objObraResponsavelInfo.CodPes_oresp, objObraResponsavelInfo.Empresa_oresp, objObraResponsavelInfo.Obra_oresp)
            MyBase.Delete(objObraResponsavelInfo)

            If MyBase.RowCount <> 0 Then
                ' ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro bracket the key lookup and
                ' the row removal, so what is stored here is put back afterwards whether or not a
                ' row matched.
                MyBase.ArmazenarPosicaoEFiltro()
                ' Only the key values are copied, because the lookup needs nothing else.
                Dim objResp  As new ObraResponsavelInfo
                objResp.Empresa_oresp = objObraResponsavelInfo.Empresa_oresp
                objResp.Obra_oresp = objObraResponsavelInfo.Obra_oresp
                objResp.CodPes_oresp = objObraResponsavelInfo.CodPes_oresp
                MyBase.FindByPrimaryKey(objResp)
                If Not Me.DefaultView.EOF Then
                    ' Removes only the current row from the view and then accepts just that change
                    ' on the current row.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
           End If
        Catch  ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' The returned object is separate from the row, and its fields are value types or strings, so
    ''' later edits to it do not change the row.
    ''' </summary>
    Public Function GetInfoData () As ObraResponsavelInfo
        Dim myInfo As New ObraResponsavelInfo

        ' EOF or BOF true means there is no current row. In that case an empty info object
        ' is returned instead of reading fields.
        If Not ( DefaultView.EOF OrElse DefaultView.BOF ) Then
            myInfo.Empresa_oresp = Empresa_oresp
            myInfo.Obra_oresp = Obra_oresp
            myInfo.CodPes_oresp = CodPes_oresp
            myInfo.CodCargo_oresp = CodCargo_oresp
            myInfo.RespPrincipal_oresp = RespPrincipal_oresp
        End If

            Return myInfo
    End Function

    ''' <summary>
    ''' Backing field for ColumnNamesCOM; it stays Nothing until the first call.
    ''' </summary>
    Private _columnNamesCOM As ObraResponsavelColumnNames

End Class
