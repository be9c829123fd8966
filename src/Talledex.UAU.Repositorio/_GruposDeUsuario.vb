' Maps the GruposDeUsuario table onto an entity built on SqlClientEntity, with one typed property
' per column and commands that load, insert, update and delete rows by the Cod_cad key. Where,
' Aggregate and Joins are each created on first use. Their column properties add parameters or
' join conditions to the shared MyBase.Query, which builds the query text. Each command draws its
' ADODB parameters from the Parameters class, and the column names come from ColumnNames. The OO
' methods check a GruposDeUsuarioInfo first, then copy it into or out of the current row or hand
' it to the base Insert, Alter or Delete.
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

Public MustInherit Class _GruposDeUsuario
    Inherits SqlClientEntity

#Region "Where Clause"
    ''' <summary>
    ''' Builds WHERE conditions for this entity. Each column property keeps the first WhereParameter
    ''' it gets from TearOff, so reading Where.Cod_cad twice registers one condition, not two.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' The entity supplies the Query that conditions are added to and the QuerySource they are
        ''' tagged with.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per clause and kept, so every column property shares the same tear-off and
        ''' its link back to this clause.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Cached after the first read. Go through TearOff.Cod_cad instead to add a second,
        ''' separate condition on the same column.
        ''' </summary>
        Public ReadOnly Property Cod_cad() As WhereParameter
            Get
                If _Cod_cad_W Is Nothing Then
                    _Cod_cad_W = TearOff.Cod_cad
                End If
                Return _Cod_cad_W
            End Get
        End Property

        Public ReadOnly Property Descr_cad() As WhereParameter
            Get
                If _Descr_cad_W Is Nothing Then
                    _Descr_cad_W = TearOff.Descr_cad
                End If
                Return _Descr_cad_W
            End Get
        End Property

        Public ReadOnly Property Anexos_cad() As WhereParameter
            Get
                If _Anexos_cad_W Is Nothing Then
                    _Anexos_cad_W = TearOff.Anexos_cad
                End If
                Return _Anexos_cad_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_Cad() As WhereParameter
            Get
                If _UsrAlt_Cad_W Is Nothing Then
                    _UsrAlt_Cad_W = TearOff.UsrAlt_Cad
                End If
                Return _UsrAlt_Cad_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_Cad() As WhereParameter
            Get
                If _DataAlt_Cad_W Is Nothing Then
                    _DataAlt_Cad_W = TearOff.DataAlt_Cad
                End If
                Return _DataAlt_Cad_W
            End Get
        End Property

        ''' <summary>
        ''' Each slot stays Nothing until its property is first read, and it is set back to Nothing
        ''' by WhereClauseReset.
        ''' </summary>
        Private _Cod_cad_W As WhereParameter = Nothing
        Private _Descr_cad_W As WhereParameter = Nothing
        Private _Anexos_cad_W As WhereParameter = Nothing
        Private _UsrAlt_Cad_W As WhereParameter = Nothing
        Private _DataAlt_Cad_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the local caches and the query's where list together. Clearing only the caches
        ''' would leave the old conditions in the query. Clearing only the query would make the next
        ''' property read return a parameter that is no longer registered.
        ''' </summary>
        Public Sub WhereClauseReset()

        _Cod_cad_W = Nothing
        _Descr_cad_W = Nothing
        _Anexos_cad_W = Nothing
        _UsrAlt_Cad_W = Nothing
        _DataAlt_Cad_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Unlike the outer properties, every read here builds a fresh WhereParameter with operand
        ''' Equal and appends it to the query. Reading TearOff.Cod_cad three times yields three
        ''' conditions.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Cod_cad() As WhereParameter
                Get
                    ' The column name and the ADODB parameter come from ColumnNames and
                    ' Parameters, so renaming a column means changing both classes.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Cod_cad, Parameters.Cod_cad, WhereParameter.Operand.Equal)
                    ' Registers the condition against QuerySource, which the constructor sets to
                    ' GruposDeUsuario.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_cad() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_cad, Parameters.Descr_cad, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_cad() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_cad, Parameters.Anexos_cad, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_Cad() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_Cad, Parameters.UsrAlt_Cad, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_Cad() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_Cad, Parameters.DataAlt_Cad, WhereParameter.Operand.Equal)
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
    ''' Mirrors WhereClause for aggregate columns. The outer properties cache one AggregateParameter
    ''' per column, while TearOff adds a new one to the query on every read.
    ''' </summary>
    <ComVisible(False)> _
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

        ''' <summary>
        ''' Returns the same AggregateParameter on later reads until AggregateClauseReset runs, so
        ''' settings made on it between reads are kept.
        ''' </summary>
        Public ReadOnly Property Cod_cad() As AggregateParameter
            Get
            If _Cod_cad_W Is Nothing Then
                _Cod_cad_W = TearOff.Cod_cad
            End If
            Return _Cod_cad_W
            End Get
        End Property

        Public ReadOnly Property Descr_cad() As AggregateParameter
            Get
            If _Descr_cad_W Is Nothing Then
                _Descr_cad_W = TearOff.Descr_cad
            End If
            Return _Descr_cad_W
            End Get
        End Property

        Public ReadOnly Property Anexos_cad() As AggregateParameter
            Get
            If _Anexos_cad_W Is Nothing Then
                _Anexos_cad_W = TearOff.Anexos_cad
            End If
            Return _Anexos_cad_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_Cad() As AggregateParameter
            Get
            If _UsrAlt_Cad_W Is Nothing Then
                _UsrAlt_Cad_W = TearOff.UsrAlt_Cad
            End If
            Return _UsrAlt_Cad_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_Cad() As AggregateParameter
            Get
            If _DataAlt_Cad_W Is Nothing Then
                _DataAlt_Cad_W = TearOff.DataAlt_Cad
            End If
            Return _DataAlt_Cad_W
            End Get
        End Property

        Private _Cod_cad_W As AggregateParameter = Nothing
        Private _Descr_cad_W As AggregateParameter = Nothing
        Private _Anexos_cad_W As AggregateParameter = Nothing
        Private _UsrAlt_Cad_W As AggregateParameter = Nothing
        Private _DataAlt_Cad_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Drops the cached parameters and flushes the query's aggregate list in one step, so the
        ''' two stay consistent.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Cod_cad_W = Nothing
        _Descr_cad_W = Nothing
        _Anexos_cad_W = Nothing
        _UsrAlt_Cad_W = Nothing
        _DataAlt_Cad_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' Each property builds a new AggregateParameter and adds it to the query without a source
        ''' name, unlike the where tear-off.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

        Public ReadOnly Property Cod_cad() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cod_cad, Parameters.Cod_cad)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Descr_cad() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_cad, Parameters.Descr_cad)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Anexos_cad() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_cad, Parameters.Anexos_cad)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property UsrAlt_Cad() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_Cad, Parameters.UsrAlt_Cad)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property DataAlt_Cad() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_Cad, Parameters.DataAlt_Cad)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property


            Private _clause as AggregateClause
        End Class
    End Class
#End Region

#Region "Join Parameter Class"
    ''' <summary>
    ''' Wraps one JoinParameter, which holds a table joined under an alias. Condition properties are
    ''' cached on this wrapper, but JoinsProxy.Item builds a new JoinClause on each lookup. The
    ''' cache therefore only helps when the caller keeps the returned clause.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If Me._tearOff Is Nothing Then
                    Me._tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return Me._tearOff
            End Get

        End Property

        ''' <summary>
        ''' Passes the column straight to the join parameter's result list for the joined table. No
        ''' name check is done here.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the condition dictionary and the five cached conditions together. Otherwise a
        ''' later read of Cod_cad could return a condition that is no longer in the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Cod_cad_J = Nothing
            Me._Descr_cad_J = Nothing
            Me._Anexos_cad_J = Nothing
            Me._UsrAlt_Cad_J = Nothing
            Me._DataAlt_Cad_J = Nothing
        End Sub


        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, _
        ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim joinCond As JoinCondition
            Dim ResultColumnName As String

            If FromJoinClause Is Nothing Then
                ResultColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ResultColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" +  ColumnParameter.Name.Replace("@", "") + "]"
            End If

            If Me._joinparameter.JoinConditions.ContainsKey(ResultColumnName) Then
                joinCond = Me._joinparameter.JoinConditions(ResultColumnName)
            Else
                ' New conditions get an empty string, IsNot False and two Nothing arguments, as
                ' the constructor's signature requires. The table name is left Nothing here, while
                ' the tear-off passes "GruposDeUsuario".
                joinCond = New JoinCondition(ResultColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(joinCond)
            End If

            Return joinCond
        End Function


        ''' <summary>
        ''' Cached on this JoinClause instance. The tear-off also looks the condition up by column
        ''' name, so separate wrappers over the same JoinParameter still share one condition.
        ''' </summary>
        Public ReadOnly Property Cod_cad() As JoinCondition
            Get
                If Me._Cod_cad_J is Nothing Then
                    Me._Cod_cad_J = TearOff.Cod_cad
                End If
                Return Me._Cod_cad_J
            End Get
        End Property

        Public ReadOnly Property Descr_cad() As JoinCondition
            Get
                If Me._Descr_cad_J is Nothing Then
                    Me._Descr_cad_J = TearOff.Descr_cad
                End If
                Return Me._Descr_cad_J
            End Get
        End Property

        Public ReadOnly Property Anexos_cad() As JoinCondition
            Get
                If Me._Anexos_cad_J is Nothing Then
                    Me._Anexos_cad_J = TearOff.Anexos_cad
                End If
                Return Me._Anexos_cad_J
            End Get
        End Property

        Public ReadOnly Property UsrAlt_Cad() As JoinCondition
            Get
                If Me._UsrAlt_Cad_J is Nothing Then
                    Me._UsrAlt_Cad_J = TearOff.UsrAlt_Cad
                End If
                Return Me._UsrAlt_Cad_J
            End Get
        End Property

        Public ReadOnly Property DataAlt_Cad() As JoinCondition
            Get
                If Me._DataAlt_Cad_J is Nothing Then
                    Me._DataAlt_Cad_J = TearOff.DataAlt_Cad
                End If
                Return Me._DataAlt_Cad_J
            End Get
        End Property


        Private _Cod_cad_J As JoinCondition = Nothing
        Private _Descr_cad_J As JoinCondition = Nothing
        Private _Anexos_cad_J As JoinCondition = Nothing
        Private _UsrAlt_Cad_J As JoinCondition = Nothing
        Private _DataAlt_Cad_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Each property looks up the condition by its bare column name and creates it only if
        ''' absent. Repeated reads, even from different wrappers, never add duplicates for a column.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Cod_cad() As JoinCondition
            Get
                Dim joinCond As JoinCondition
                ' The key checked here, for example "Cod_cad", is the same one AddJoinCondition
                ' produces when FromJoinClause is Nothing. The two paths can therefore return the
                ' same condition.
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Cod_cad) Then
                    joinCond = Me._clause.JoinConditions(ColumnNames.Cod_cad)
                Else
                    ' Tags the condition with the table name GruposDeUsuario, and the operand is
                    ' always Equal.
                    joinCond = New JoinCondition(_GruposDeUsuario.ColumnNames.Cod_cad, Parameters.Cod_cad, "", WhereParameter.Operand.Equal, False, Nothing, "GruposDeUsuario")
                    Me._clause.AddJoinCondition(joinCond)
                End If
                Return joinCond
            End Get
        End Property

            Public ReadOnly Property Descr_cad() As JoinCondition
            Get
            Dim joinCond As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Descr_cad) Then
                    joinCond = Me._clause.JoinConditions(ColumnNames.Descr_cad)
                Else
                    joinCond = New JoinCondition(_GruposDeUsuario.ColumnNames.Descr_cad, Parameters.Descr_cad, "", WhereParameter.Operand.Equal, False, Nothing, "GruposDeUsuario")
                    Me._clause.AddJoinCondition(joinCond)
                End If
                Return joinCond
            End Get
        End Property

            Public ReadOnly Property Anexos_cad() As JoinCondition
            Get
            Dim joinCond As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Anexos_cad) Then
                    joinCond = Me._clause.JoinConditions(ColumnNames.Anexos_cad)
                Else
                    joinCond = New JoinCondition(_GruposDeUsuario.ColumnNames.Anexos_cad, Parameters.Anexos_cad, "", WhereParameter.Operand.Equal, False, Nothing, "GruposDeUsuario")
                    Me._clause.AddJoinCondition(joinCond)
                End If
                Return joinCond
            End Get
        End Property

            Public ReadOnly Property UsrAlt_Cad() As JoinCondition
            Get
            Dim joinCond As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_Cad) Then
                    joinCond = Me._clause.JoinConditions(ColumnNames.UsrAlt_Cad)
                Else
                    joinCond = New JoinCondition(_GruposDeUsuario.ColumnNames.UsrAlt_Cad, Parameters.UsrAlt_Cad, "", WhereParameter.Operand.Equal, False, Nothing, "GruposDeUsuario")
                    Me._clause.AddJoinCondition(joinCond)
                End If
                Return joinCond
            End Get
        End Property

            Public ReadOnly Property DataAlt_Cad() As JoinCondition
            Get
            Dim joinCond As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_Cad) Then
                    joinCond = Me._clause.JoinConditions(ColumnNames.DataAlt_Cad)
                Else
                    joinCond = New JoinCondition(_GruposDeUsuario.ColumnNames.DataAlt_Cad, Parameters.DataAlt_Cad, "", WhereParameter.Operand.Equal, False, Nothing, "GruposDeUsuario")
                    Me._clause.AddJoinCondition(joinCond)
                End If
                Return joinCond
            End Get
        End Property

            Private _clause As JoinParameter
        End Class
    End Class

    ''' <summary>
    ''' Indexes joins by alias and wraps each match in a new JoinClause. An unknown alias returns
    ''' Nothing instead of throwing, so callers must test the result.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
    Inherits ListJoinsParameter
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
#End Region

    ''' <summary>
    ''' Per-column Field slots handed to MyBase.GetField by every typed property.
    ''' </summary>
    Private fields As New MyFields()
    ''' <summary>
    ''' The three clause objects start as Nothing and are built on first access by Where, Aggregate
    ''' and Joins.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    private _joins As JoinsProxy = Nothing

#Region " Constructor and Overrides "
    ''' <summary>
    ''' QuerySource names the table used by the load queries, the generated INSERT and DELETE text,
    ''' and the where registration.
    ''' </summary>
    Public Sub New()

        Me.QuerySource = "GruposDeUsuario"
    End Sub

    Public Overrides Sub  AddNew() 
        MyBase.AddNew()

    End Sub

#End Region

#Region "Load Functions"
    ''' <summary>
    ''' Reads every row with no parameters, passing a Nothing parameter list.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim listaParametros As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, listaParametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the row whose Cod_cad matches. The list holds one entry keyed by a new Cod_cad
    ''' parameter. CriaDeclaracaoParametros turns the list into a text prefix placed before the
    ''' SELECT.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Cod_cad As String) As Boolean
        Dim listaParametros As ListDictionary = New ListDictionary()
        Dim WhereSql As String = ""
        listaParametros.Add(_GruposDeUsuario.Parameters.Cod_cad, Cod_cad)
        Dim declSql As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)
        ' WhereSql is still empty at this point, so this line ends with "WHERE ". The key
        ' condition is joined on in the Return below, after GetWherePrimaryKey fills WhereSql.
        declSql = declSql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & WhereSql
        WhereSql = MyBase.GetWherePrimaryKey

        Return MyBase.LoadFromSql(declSql & WhereSql, listaParametros, CommandTypeEnum.adCmdText)

    End Function

#End Region

    Private up As GruposDeUsuarioColumnNames

    ''' <summary>
    ''' Returns a single GruposDeUsuarioColumnNames per entity, made on the first call, for callers
    ''' that use the COM-visible column names.
    ''' </summary>
    Public Function ColumnNamesCOM() As GruposDeUsuarioColumnNames
        If up Is Nothing Then
            up = New GruposDeUsuarioColumnNames()
        End If

        Return up
    End Function

#Region "Properties"
    ''' <summary>
    ''' Reads and writes the current row through the Field slot in fields together with the column
    ''' name. No row position check is made here.
    ''' </summary>
    Public Overridable Property Cod_cad() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Cod_cad, ColumnNames.Cod_cad))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Cod_cad, ColumnNames.Cod_cad), Value)
        End Set
    End Property

    Public Overridable Property Descr_cad() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Descr_cad, ColumnNames.Descr_cad))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Descr_cad, ColumnNames.Descr_cad), Value)
        End Set
    End Property

    ''' <summary>
    ''' Anexos_cad is held as a Byte, matching the TinyInt parameter built in Parameters.
    ''' </summary>
    Public Overridable Property Anexos_cad() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Anexos_cad, ColumnNames.Anexos_cad))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Anexos_cad, ColumnNames.Anexos_cad), Value)
        End Set
    End Property

    Public Overridable Property UsrAlt_Cad() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_Cad, ColumnNames.UsrAlt_Cad))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrAlt_Cad, ColumnNames.UsrAlt_Cad), Value)
        End Set
    End Property

    Public Overridable Property DataAlt_Cad() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_Cad, ColumnNames.DataAlt_Cad))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_Cad, ColumnNames.DataAlt_Cad), Value)
        End Set
    End Property


    ''' <summary>
    ''' String view of Cod_cad. A null column reads as an empty string, and assigning an empty
    ''' string stores null rather than an empty value. A null and an empty string therefore cannot
    ''' be told apart through this property.
    ''' </summary>
    Public Overridable Property s_Cod_cad() As String
        Get
            If IsColumnNull(ColumnNames.Cod_cad) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Cod_cad, ColumnNames.Cod_cad))
            End If
         End Get
         Set(ByVal Value As String)
           
        If String.Empty = Value Then
            SetColumnNull(ColumnNames.Cod_cad)
        Else
           ' A non-empty value is converted by SetStringAsString and then goes through the typed
           ' Cod_cad setter, so both paths write the same field.
           Me.Cod_cad = MyBase.SetStringAsString(Value)
        End If

         End Set
    End Property

    Public Overridable Property s_Descr_cad() As String
        Get
            If IsColumnNull(ColumnNames.Descr_cad) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Descr_cad, ColumnNames.Descr_cad))
            End If
         End Get
         Set(ByVal Value As String)
           
        If String.Empty = Value Then
            SetColumnNull(ColumnNames.Descr_cad)
        Else
           Me.Descr_cad = MyBase.SetStringAsString(Value)
        End If

         End Set
    End Property

    ''' <summary>
    ''' String view of the Byte column. Text goes through SetByteAsString before the Byte setter, so
    ''' the conversion there decides what happens with text that is not a number.
    ''' </summary>
    Public Overridable Property s_Anexos_cad() As String
        Get
            If IsColumnNull(ColumnNames.Anexos_cad) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_cad, ColumnNames.Anexos_cad))
            End If
         End Get
         Set(ByVal Value As String)
           
        If String.Empty = Value Then
            SetColumnNull(ColumnNames.Anexos_cad)
        Else
           Me.Anexos_cad = MyBase.SetByteAsString(Value)
        End If

         End Set
    End Property

    Public Overridable Property s_UsrAlt_Cad() As String
        Get
            If IsColumnNull(ColumnNames.UsrAlt_Cad) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_Cad, ColumnNames.UsrAlt_Cad))
            End If
         End Get
         Set(ByVal Value As String)
           
        If String.Empty = Value Then
            SetColumnNull(ColumnNames.UsrAlt_Cad)
        Else
           Me.UsrAlt_Cad = MyBase.SetStringAsString(Value)
        End If

         End Set
    End Property

    ''' <summary>
    ''' String view of DataAlt_Cad. Parsing and formatting are left to SetDateTimeAsString and
    ''' GetDateTimeAsString, so their culture rules apply.
    ''' </summary>
    Public Overridable Property s_DataAlt_Cad() As String
        Get
            If IsColumnNull(ColumnNames.DataAlt_Cad) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_Cad, ColumnNames.DataAlt_Cad))
            End If
         End Get
         Set(ByVal Value As String)
           
        If String.Empty = Value Then
            SetColumnNull(ColumnNames.DataAlt_Cad)
        Else
           Me.DataAlt_Cad = MyBase.SetDateTimeAsString(Value)
        End If

         End Set
    End Property


#End Region

    ''' <summary>
    ''' Built once and kept, so conditions added through Where build up across calls until
    ''' WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property


#Region "SQL and Parameter Functions"
    ''' <summary>
    ''' Builds the INSERT from the same parameter list the command carries. Column names are the
    ''' parameter names with "@" removed, and each column gets a positional "?". For the five
    ''' parameters this gives INSERT INTO [GruposDeUsuario]
    ''' ([Cod_cad],[Descr_cad],[Anexos_cad],[UsrAlt_Cad],[DataAlt_Cad]) VALUES (?,?,?,?,?).
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As Command = New Command()
        Dim strParam As New StringBuilder()
        Dim strValores As New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        For Each param As UAUADODB.Parameter In cmd.Parameters
            strParam.Append("[")
            strParam.Append(param.Name.Replace("@", ""))
            strParam.Append("],")
            strValores.Append("?,")

        Next

        ' ToString(0, Length - 1) drops the trailing comma. That works only because
        ' CreateParameters always appends five parameters, which keeps both builders non-empty.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strParam.ToString(0, strParam.Length - 1), strValores.ToString(0, strValores.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' Hands the full parameter collection to GetSQLUpdate, so the statement depends on the
    ''' parameter order set in CreateParameters.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Only the key parameter is appended. The command text is the parameter declaration prefix
    ''' followed by a DELETE limited by GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim strCmd As New StringBuilder()

        Dim cmd As Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Cod_cad)

        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey

        Return cmd
    End Function

    ''' <summary>
    ''' The order here sets both the column order and the positional "?" order in the INSERT. Values
    ''' must be bound in this same order.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(_GruposDeUsuario.Parameters.Cod_cad)
        cmd.Parameters.Append(_GruposDeUsuario.Parameters.Descr_cad)
        cmd.Parameters.Append(_GruposDeUsuario.Parameters.Anexos_cad)
        cmd.Parameters.Append(_GruposDeUsuario.Parameters.UsrAlt_Cad)
        cmd.Parameters.Append(_GruposDeUsuario.Parameters.DataAlt_Cad)

    End Sub

    ''' <summary>
    ''' Declares Cod_cad as the only key column for the base class. It matches the parameter used by
    ''' LoadByPrimaryKey and GetDeleteCommand.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Cod_cad"}
    End Function

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. Item(3)
    ''' calls MoveNext three times and lands on the fourth row. Any Index of zero or less stays on
    ''' the first row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' An index at or past RowCount steps once per row after the first, which leaves the
        ' cursor on the last row. For example, with 5 rows, Item(7) calls MoveNext four times.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For i=0 To MyBase.RowCount - 2
            
                MyBase.MoveNext()

            Next
            Exit Sub
        End If

        ' Reached only when Index is below RowCount. With an empty set, the first branch has
        ' already run, because any Index of zero or more is at or past a RowCount of 0.
        If Index <= 0 Then
            MyBase.Rewind()
            Exit Sub
        End If
        
        MyBase.Rewind()
        For i=0 To Index-1 
          MyBase.MoveNext()
        Next

    End Sub
#End Region

#Region "Joins Container"
    public  ReadOnly Property Joins() As JoinsProxy
    Get
        if Me._joins is Nothing Then
            Me._joins = new JoinsProxy()
            MyBase.Query.SetJoins(Me._joins)
        End If

        Return CType(Me._joins,JoinsProxy)
    End Get
    End Property
#End Region

#Region "OO Methods"

#Region "Validate Data"
''' <summary>
''' Runs before every add, insert and alter, so a missing required value throws before any row or
''' command is touched.
''' </summary>
Private Sub ValidaDados(objGruposDeUsuarioInfo As GruposDeUsuarioInfo)
    Try
        ValidaDadosNotNull(objGruposDeUsuarioInfo)

    Catch ex As System.Exception
        Throw
    End Try

End Sub

Private Sub ValidaDELETE(ByVal Cod_cad As String)

End Sub


''' <summary>
''' Collects every missing required column before throwing, not just the first. With both missing,
''' the exception gets "Cod_cad,Descr_cad," with its trailing comma. Only Nothing counts as missing,
''' so an empty string passes.
''' </summary>
Private Sub  ValidaDadosNotNull(objGruposDeUsuarioInfo As GruposDeUsuarioInfo)
    Dim StrCols As String = ""

    Try
        'Verificação das colunas Not Null
        If objGruposDeUsuarioInfo.Cod_cad Is Nothing Then
            StrCols &= "Cod_cad,"
        End If
        If objGruposDeUsuarioInfo.Descr_cad Is Nothing Then
            StrCols &= "Descr_cad,"
        End If
        'Se houver alguma coluna Not null sem valor gera Exception!
        If StrCols <> "" Then 
            Throw New ExceptionValoresInvalidos("", StrCols)
        End If
    Catch ex As System.Exception
        Throw
    End Try
End Sub
#End Region

#Region "AddNew"
''' <summary>
''' Copies an info object into the loaded set. If a row with the same key is already loaded, that
''' row is overwritten in place. Otherwise a new row is added. Validation comes first, so invalid
''' input leaves the set unchanged.
''' </summary>
Public Overloads Sub AddNew(objGruposDeUsuarioInfo As GruposDeUsuarioInfo )
    Try
        ValidaDados(objGruposDeUsuarioInfo)

        ' FindByPrimaryKey is skipped on an empty set, and a new row is added directly.
        If MyBase.RowCount <> 0 Then
            MyBase.FindByPrimaryKey(objGruposDeUsuarioInfo)
            If Me.DefaultView.EOF Then
                MyBase.AddNew()
            End If
        Else
            MyBase.AddNew()
        End If

        Me.Cod_cad = objGruposDeUsuarioInfo.Cod_cad
        Me.Descr_cad = objGruposDeUsuarioInfo.Descr_cad
        ' For the three optional columns, a null in the info becomes a null column here. The typed
        ' setters would otherwise need a value that the info does not hold.
        If objGruposDeUsuarioInfo.IsColumnNull(objGruposDeUsuarioInfo.ColumnNames().Anexos_cad) Then
            MyBase.SetColumnNull(objGruposDeUsuarioInfo.ColumnNames().Anexos_cad)
        Else
            Me.Anexos_cad = objGruposDeUsuarioInfo.Anexos_cad 
        End If
        If objGruposDeUsuarioInfo.IsColumnNull(objGruposDeUsuarioInfo.ColumnNames().UsrAlt_Cad) Then
            MyBase.SetColumnNull(objGruposDeUsuarioInfo.ColumnNames().UsrAlt_Cad)
        Else
            Me.UsrAlt_Cad = objGruposDeUsuarioInfo.UsrAlt_Cad 
        End If
        If objGruposDeUsuarioInfo.IsColumnNull(objGruposDeUsuarioInfo.ColumnNames().DataAlt_Cad) Then
            MyBase.SetColumnNull(objGruposDeUsuarioInfo.ColumnNames().DataAlt_Cad)
        Else
            Me.DataAlt_Cad = objGruposDeUsuarioInfo.DataAlt_Cad 
        End If

    Catch ex As System.Exception
        Throw
    End Try

End Sub
#End Region

#Region "Insert"
''' <summary>
''' Validates, then passes the info to the base Insert. No row in the loaded set is changed here.
''' </summary>
Public Sub Insert(objGruposDeUsuarioInfo As GruposDeUsuarioInfo )

    Try
        ValidaDados(objGruposDeUsuarioInfo)

        MyBase.Insert(objGruposDeUsuarioInfo)

    Catch ex As System.Exception
        Throw
    End Try
End Sub
#End Region

    
#Region "Alter"
''' <summary>
''' Same validation as Insert before the base Alter, so a missing Cod_cad or Descr_cad throws before
''' the update.
''' </summary>
Public Sub Alter(objGruposDeUsuarioInfo As GruposDeUsuarioInfo )
    Try
        ValidaDados(objGruposDeUsuarioInfo)

        MyBase.Alter(objGruposDeUsuarioInfo)

    Catch ex As System.Exception
        Throw
    End Try
End Sub
#End Region

#Region "DELETE (Info)"
''' <summary>
''' Builds an info that carries only the key and delegates to the info overload. Only Cod_cad is
''' needed for the delete.
''' </summary>
Public Sub  Delete(ByVal Cod_cad As String)    
    Try
        ValidaDELETE( Cod_cad)

        Dim objGruposDeUsuarioInfo As New GruposDeUsuarioInfo()
        objGruposDeUsuarioInfo.Cod_cad = Cod_cad
        Me.Delete(objGruposDeUsuarioInfo)

    Catch ex As System.Exception
        Throw
    End Try

End Sub


''' <summary>
''' After the base delete, also removes the matching row from the loaded set when there are rows.
''' The position and filter are stored before FindByPrimaryKey moves the cursor and restored
''' afterwards, so the caller's current row and filter survive.
''' </summary>
Public Sub Delete(objGruposDeUsuarioInfo As GruposDeUsuarioInfo)
    Dim objGruposDeUsuario As New GruposDeUsuario()
    Try
        ValidaDELETE(objGruposDeUsuarioInfo.Cod_cad )

        MyBase.Delete(objGruposDeUsuarioInfo)

        If Not MyBase.RowCount = 0 Then
            MyBase.ArmazenarPosicaoEFiltro()
            Dim newObjInfo As New GruposDeUsuarioInfo()
            newObjInfo.Cod_cad = objGruposDeUsuarioInfo.Cod_cad 
            'Buscar registro id e movelo para delete.
            MyBase.FindByPrimaryKey(newObjInfo)
            ' The row is removed from the view only when the key was found. A key that was not
            ' loaded changes nothing in memory.
            If Not Me.DefaultView.EOF Then
                ' Deletes just the current row, then AcceptChanges for the same row settles that
                ' removal on its own.
                Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                Me.AcceptChanges(AffectEnum.adAffectCurrent)
            End If

            MyBase.RestaurarPosicaoFiltro()
        End If

    Catch ex As System.Exception
        Throw
    End Try
End Sub
#End Region

#Region "GetInfoData"
''' <summary>
''' Reads the current row into a new info object. The three optional columns are copied only when
''' not null, so a null column stays unset in the info rather than receiving a default value.
''' </summary>
Public Function GetInfoData() As GruposDeUsuarioInfo
    Dim objGruposDeUsuarioInfo As New GruposDeUsuarioInfo()

    ' The test fails when the view is at BOF or EOF, where there is no current row. The
    ' returned info then has no fields set.
    If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

        objGruposDeUsuarioInfo.Cod_cad = Me.Cod_cad
        objGruposDeUsuarioInfo.Descr_cad = Me.Descr_cad
        If Not MyBase.IsColumnNull(ColumnNames.Anexos_cad) Then
            objGruposDeUsuarioInfo.Anexos_cad = Me.Anexos_cad
        End If
        If Not MyBase.IsColumnNull(ColumnNames.UsrAlt_Cad) Then
            objGruposDeUsuarioInfo.UsrAlt_Cad = Me.UsrAlt_Cad
        End If
        If Not MyBase.IsColumnNull(ColumnNames.DataAlt_Cad) Then
            objGruposDeUsuarioInfo.DataAlt_Cad = Me.DataAlt_Cad
        End If
    End If

    Return objGruposDeUsuarioInfo
End Function
#End Region


#End Region

#Region "Parameters"
    ''' <summary>
    ''' Each read builds a new ADODB parameter, so commands never share parameter objects. Names
    ''' carry "@", which the INSERT and join code strip to get column names.
    ''' </summary>
    <ComVisible(False)>Public class Parameters
    
        Public Shared ReadOnly Property Cod_cad As UAUADODB.Parameter
    	    Get
        		    ' Cod_cad is VarChar of size 5, and Descr_cad and UsrAlt_Cad below use 50 and
        		    ' 8. The TinyInt and DateTime parameters pass 0.
        		    Return UAUADODBUtil.CriaADODBAParameter("@Cod_cad", SqlDbType.VarChar, 5)
    	    End Get
        End Property
        
        Public Shared ReadOnly Property Descr_cad As UAUADODB.Parameter
    	    Get
        		    Return UAUADODBUtil.CriaADODBAParameter("@Descr_cad", SqlDbType.VarChar, 50)
    	    End Get
        End Property
        
        Public Shared ReadOnly Property Anexos_cad As UAUADODB.Parameter
    	    Get
        		    Return UAUADODBUtil.CriaADODBAParameter("@Anexos_cad", SqlDbType.TinyInt, 0)
    	    End Get
        End Property
        
        Public Shared ReadOnly Property UsrAlt_Cad As UAUADODB.Parameter
    	    Get
        		    Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_Cad", SqlDbType.VarChar, 8)
    	    End Get
        End Property
        
        Public Shared ReadOnly Property DataAlt_Cad As UAUADODB.Parameter
    	    Get
        		    Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_Cad", SqlDbType.DateTime, 0)
    	    End Get
        End Property
        
 End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' A COM-visible copy of ColumnNames, since the nested constant class is marked
    ''' ComVisible(False). Its values must stay the same as ColumnNames.
    ''' </summary>
    <ComClass()> _
    Public Class GruposDeUsuarioColumnNames
    
        Public ReadOnly Property Cod_cad() As String
    	    Get
        		    Return ColumnNames.Cod_cad
    	    End Get
        End Property

    
        Public ReadOnly Property Descr_cad() As String
    	    Get
        		    Return ColumnNames.Descr_cad
    	    End Get
        End Property

    
        Public ReadOnly Property Anexos_cad() As String
    	    Get
        		    Return ColumnNames.Anexos_cad
    	    End Get
        End Property

    
        Public ReadOnly Property UsrAlt_Cad() As String
    	    Get
        		    Return ColumnNames.UsrAlt_Cad
    	    End Get
        End Property

    
        Public ReadOnly Property DataAlt_Cad() As String
    	    Get
        		    Return ColumnNames.DataAlt_Cad
    	    End Get
        End Property

    End Class

    ''' <summary>
    ''' These strings serve as table column names, keys for the join conditions and Field lookups.
    ''' They must match the Parameters names without "@".
    ''' </summary>
    <ComVisible(False)> 
    Public Class ColumnNames
    
        Public Const Cod_cad  As String  = "Cod_cad"
        Public Const Descr_cad  As String  = "Descr_cad"
        Public Const Anexos_cad  As String  = "Anexos_cad"
        Public Const UsrAlt_Cad  As String  = "UsrAlt_Cad"
        Public Const DataAlt_Cad  As String  = "DataAlt_Cad"
    
    End Class
#End Region
   ''' <summary>
   ''' Holds one Field per column. The typed properties pass these to GetField and never read them
   ''' directly.
   ''' </summary>
   Private Class MyFields
        Public Property Cod_cad() As UAUADODB.Field
            Get
                Return Me._Cod_cad
            End Get
            Set(ByVal Value As UAUADODB.Field)
                Me._Cod_cad = Value
            End Set
        End Property
        Private _Cod_cad As UAUADODB.Field

        Public Property Descr_cad() As UAUADODB.Field
            Get
                Return Me._Descr_cad
            End Get
            Set(ByVal Value As UAUADODB.Field)
                Me._Descr_cad = Value
            End Set
        End Property
        Private _Descr_cad As UAUADODB.Field

        Public Property Anexos_cad() As UAUADODB.Field
            Get
                Return Me._Anexos_cad
            End Get
            Set(ByVal Value As UAUADODB.Field)
                Me._Anexos_cad = Value
            End Set
        End Property
        Private _Anexos_cad As UAUADODB.Field

        Public Property UsrAlt_Cad() As UAUADODB.Field
            Get
                Return Me._UsrAlt_Cad
            End Get
            Set(ByVal Value As UAUADODB.Field)
                Me._UsrAlt_Cad = Value
            End Set
        End Property
        Private _UsrAlt_Cad As UAUADODB.Field

        Public Property DataAlt_Cad() As UAUADODB.Field
            Get
                Return Me._DataAlt_Cad
            End Get
            Set(ByVal Value As UAUADODB.Field)
                Me._DataAlt_Cad = Value
            End Set
        End Property
        Private _DataAlt_Cad As UAUADODB.Field

    End Class
     

End Class
