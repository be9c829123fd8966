' Maps the EnvelopesAssinaturas table onto the SqlClientEntity base. Typed properties read and
' write the columns of the current row, and the command builders give the base class the INSERT,
' UPDATE and DELETE text and ADO parameters for that row. Query building is state shared on the
' entity's Query object: the lazily created Where, Aggregate and Joins helpers register parameters
' there as their properties are read, and the matching reset methods clear both their own caches
' and Query. ColumnNames and Parameters supply the column name and typed parameter each helper
' uses, and LoadAll and LoadByPrimaryKey fill the row set.
#Region "Usings"
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text

Imports Talledex.UAU.DAL
Imports UAUADODB

#End Region

Partial Public MustInherit Class _EnvelopesAssinaturas
    Inherits SqlClientEntity

    Public Sub New()
        ' Set in the constructor because the where builder, both loaders and the insert and delete
        ' statements all read QuerySource as the table name.
        Me.QuerySource = "EnvelopesAssinaturas"
    End Sub

#Region "Where Clause"
    Public ReadOnly Property Where() As WhereClause
        Get
            ' Created on first read and kept for the entity's lifetime, so conditions added
            ' through it accumulate until WhereClauseReset runs.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    Private _whereClause As WhereClause = Nothing

#End Region

#Region "Joins"

    Public ReadOnly Property Joins() As JoinsProxy
        Get

            ' The proxy is handed to Query.SetJoins only when it is first created. Later reads
            ' return the same instance, so joins added to it are the ones Query was given.
            If _joins Is Nothing Then

                _joins = New JoinsProxy()
                Query.SetJoins(_joins)
            End If

            Return _joins
        End Get

    End Property

    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Moves the cursor by rewinding and then stepping forward, so each call costs up to Index
    ''' moves. A negative or zero Index leaves the first row current. An Index of RowCount or
    ''' more steps to the last row. For example, with 3 rows, Item(5) makes 2 moves.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' With no rows loaded RowCount is 0, so any Index of 0 or more lands here. Rewind runs,
        ' and the loop, 0 To -2, makes no moves.
        If Index >= RowCount Then
            Rewind()
            For i = 0 To RowCount - 2
                MoveNext()
            Next i
        ElseIf Index <= 0 Then
            Rewind()
        Else
            Rewind()
            ' The upper bound Index - 1 gives exactly Index moves, so Item(2) ends on the third
            ' row.
            For i = 0 To Index - 1
                MoveNext()
            Next i
        End If

    End Sub
#End Region

#Region "Aggregate Clause"
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' Same lazy pattern as Where: one AggregateClause per entity, kept until the entity is
            ' discarded.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' Compile-time column names used as keys by the where, aggregate and join builders. Each value
    ''' equals its member name, and the insert column list builds the same strings from parameter
    ''' names.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames

        Public Const Num_enva As String = "Num_enva"
        Public Const NumEnvd_enva As String = "NumEnvd_enva"
        Public Const Email_enva As String = "Email_enva"
        Public Const Nome_enva As String = "Nome_enva"
        Public Const Status_enva As String = "Status_enva"
        Public Const Ordem_enva As String = "Ordem_enva"
    End Class


    ''' <summary>
    ''' Returns the same six strings as ColumnNames through instance properties, reached through
    ''' ColumnNamesCOM. A renamed column must be changed in both classes and in Parameters.
    ''' </summary>
    <ComClass()>
    Public Class EnvelopesAssinaturasColumnNames

        Public ReadOnly Property Num_enva() As String
            Get
                Return "Num_enva"
            End Get
        End Property

        Public ReadOnly Property NumEnvd_enva() As String
            Get
                Return "NumEnvd_enva"
            End Get
        End Property

        Public ReadOnly Property Email_enva() As String
            Get
                Return "Email_enva"
            End Get
        End Property

        Public ReadOnly Property Nome_enva() As String
            Get
                Return "Nome_enva"
            End Get
        End Property

        Public ReadOnly Property Status_enva() As String
            Get
                Return "Status_enva"
            End Get
        End Property

        Public ReadOnly Property Ordem_enva() As String
            Get
                Return "Ordem_enva"
            End Get
        End Property

    End Class

    Public Function ColumnNamesCOM() As EnvelopesAssinaturasColumnNames
        ' A Static local in an instance method lives per entity object. Each entity therefore
        ' builds its own names object on the first call and reuses it afterwards.
        Static instancia As EnvelopesAssinaturasColumnNames
        If instancia Is Nothing Then
            instancia = New EnvelopesAssinaturasColumnNames()
        End If
        Return instancia
    End Function

#End Region

#Region "Parameters"
    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every read, and nothing is cached. The name is
    ''' the column with an @ prefix, which the insert builder strips back off. The size argument is
    ''' the VarChar length, 200 for Email_enva and 100 for Nome_enva, and 0 for the Int and TinyInt
    ''' columns.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property Num_enva() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_enva", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumEnvd_enva() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumEnvd_enva", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Email_enva() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Email_enva", System.Data.SqlDbType.VarChar, 200)
            End Get
        End Property

        Public Shared ReadOnly Property Nome_enva() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Nome_enva", System.Data.SqlDbType.VarChar, 100)
            End Get
        End Property

        Public Shared ReadOnly Property Status_enva() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Status_enva", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Ordem_enva() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Ordem_enva", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Filters for one entity. It caches one WhereParameter per column, so repeated reads of, say,
    ''' Where.Nome_enva return and configure one condition instead of adding a new one each time.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                ' One TearOffWhereParameter per clause; it holds only a back reference to this
                ' clause.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
        ''' <summary>
        ''' Unlike the cached properties of WhereClause, every read here creates a new Equal
        ''' condition and adds it to the entity's Query under QuerySource. Reading the same column
        ''' twice therefore yields two separate conditions on that column.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_enva() As WhereParameter
                Get
                    ' The condition is registered before it is returned, so merely reading the
                    ' property has already added it to Query, even if the caller never sets a
                    ' value.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_enva, Parameters.Num_enva, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumEnvd_enva() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumEnvd_enva, Parameters.NumEnvd_enva, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Email_enva() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Email_enva, Parameters.Email_enva, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Nome_enva() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Nome_enva, Parameters.Nome_enva, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_enva() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_enva, Parameters.Status_enva, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Ordem_enva() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Ordem_enva, Parameters.Ordem_enva, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause as WhereClause
        End Class
#End Region

        Public ReadOnly Property Num_enva() As WhereParameter
            Get
                ' The first read delegates to TearOff, which registers the condition. Later reads
                ' return the cached object without touching Query again.
                If _Num_enva_W Is Nothing Then
                    _Num_enva_W = TearOff.Num_enva
                End If
                Return _Num_enva_W
            End Get
        End Property

        Public ReadOnly Property NumEnvd_enva() As WhereParameter
            Get
                If _NumEnvd_enva_W Is Nothing Then
                    _NumEnvd_enva_W = TearOff.NumEnvd_enva
                End If
                Return _NumEnvd_enva_W
            End Get
        End Property

        Public ReadOnly Property Email_enva() As WhereParameter
            Get
                If _Email_enva_W Is Nothing Then
                    _Email_enva_W = TearOff.Email_enva
                End If
                Return _Email_enva_W
            End Get
        End Property

        Public ReadOnly Property Nome_enva() As WhereParameter
            Get
                If _Nome_enva_W Is Nothing Then
                    _Nome_enva_W = TearOff.Nome_enva
                End If
                Return _Nome_enva_W
            End Get
        End Property

        Public ReadOnly Property Status_enva() As WhereParameter
            Get
                If _Status_enva_W Is Nothing Then
                    _Status_enva_W = TearOff.Status_enva
                End If
                Return _Status_enva_W
            End Get
        End Property

        Public ReadOnly Property Ordem_enva() As WhereParameter
            Get
                If _Ordem_enva_W Is Nothing Then
                    _Ordem_enva_W = TearOff.Ordem_enva
                End If
                Return _Ordem_enva_W
            End Get
        End Property

        Private _Num_enva_W As WhereParameter = Nothing
        Private _NumEnvd_enva_W As WhereParameter = Nothing
        Private _Email_enva_W As WhereParameter = Nothing
        Private _Nome_enva_W As WhereParameter = Nothing
        Private _Status_enva_W As WhereParameter = Nothing
        Private _Ordem_enva_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both halves are needed. Clearing only the fields would leave the old conditions in
        ''' Query. Flushing only Query would leave these properties returning the old cached objects
        ''' instead of registering new ones.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_enva_W = Nothing
            _NumEnvd_enva_W = Nothing
            _Email_enva_W = Nothing
            _Nome_enva_W = Nothing
            _Status_enva_W = Nothing
            _Ordem_enva_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Follows the same caching pattern as WhereClause, but for aggregate parameters.
    ''' AddAggregateParameter takes no QuerySource.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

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

        Public ReadOnly Property Num_enva() As AggregateParameter
            Get
                ' The first read registers the aggregate through TearOff, and later reads reuse it
                ' until AggregateClauseReset.
                If _Num_enva_W Is Nothing Then
                    _Num_enva_W = TearOff.Num_enva
                End If
                Return _Num_enva_W
            End Get
        End Property

        Public ReadOnly Property NumEnvd_enva() As AggregateParameter
            Get
                If _NumEnvd_enva_W Is Nothing Then
                    _NumEnvd_enva_W = TearOff.NumEnvd_enva
                End If
                Return _NumEnvd_enva_W
            End Get
        End Property

        Public ReadOnly Property Email_enva() As AggregateParameter
            Get
                If _Email_enva_W Is Nothing Then
                    _Email_enva_W = TearOff.Email_enva
                End If
                Return _Email_enva_W
            End Get
        End Property

        Public ReadOnly Property Nome_enva() As AggregateParameter
            Get
                If _Nome_enva_W Is Nothing Then
                    _Nome_enva_W = TearOff.Nome_enva
                End If
                Return _Nome_enva_W
            End Get
        End Property

        Public ReadOnly Property Status_enva() As AggregateParameter
            Get
                If _Status_enva_W Is Nothing Then
                    _Status_enva_W = TearOff.Status_enva
                End If
                Return _Status_enva_W
            End Get
        End Property

        Public ReadOnly Property Ordem_enva() As AggregateParameter
            Get
                If _Ordem_enva_W Is Nothing Then
                    _Ordem_enva_W = TearOff.Ordem_enva
                End If
                Return _Ordem_enva_W
            End Get
        End Property

        Private _Num_enva_W As AggregateParameter = Nothing
        Private _NumEnvd_enva_W As AggregateParameter = Nothing
        Private _Email_enva_W As AggregateParameter = Nothing
        Private _Nome_enva_W As AggregateParameter = Nothing
        Private _Status_enva_W As AggregateParameter = Nothing
        Private _Ordem_enva_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Mirrors WhereClauseReset: the caches go back to Nothing and Query's aggregate list is
        ''' flushed, so the next property read registers a fresh parameter.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_enva_W = Nothing
            _NumEnvd_enva_W = Nothing
            _Email_enva_W = Nothing
            _Nome_enva_W = Nothing
            _Status_enva_W = Nothing
            _Ordem_enva_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Each read creates and registers a new AggregateParameter. To get one parameter per
        ''' column, use the cached properties of AggregateClause.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_enva() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_enva, Parameters.Num_enva)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumEnvd_enva() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumEnvd_enva, Parameters.NumEnvd_enva)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Email_enva() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Email_enva, Parameters.Email_enva)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Nome_enva() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Nome_enva, Parameters.Nome_enva)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_enva() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_enva, Parameters.Status_enva)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Ordem_enva() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Ordem_enva, Parameters.Ordem_enva)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class
#End Region

    End Class

#End Region

#Region "JoinClause"
    ''' <summary>
    ''' Wraps one JoinParameter taken from the Joins list and builds its join conditions. The
    ''' conditions live in the JoinParameter's JoinConditions dictionary, and the _X_J fields only
    ''' cache them for this wrapper object.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)

            Me._joinparameter = JParameter

        End Sub

        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                ' Built once per JoinClause around the same JoinParameter, so its lookups and
                ' additions go to the dictionary this clause wraps.
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' Passes the name straight to the JoinParameter; it is not checked against ColumnNames
            ' here.
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the JoinParameter's conditions and sets the condition objects cached in the
        ''' _X_J fields back to Nothing.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_enva_J = Nothing
            Me._NumEnvd_enva_J = Nothing
            Me._Email_enva_J = Nothing
            Me._Nome_enva_J = Nothing
            Me._Status_enva_J = Nothing
            Me._Ordem_enva_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim jc As JoinCondition
            Dim key As String

            If FromJoinClause Is Nothing Then
                key = ColumnParameter.Name.Replace("@", "")
            Else
                key = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' When the key already exists, the stored condition is returned unchanged and the
            ' Operand argument has no effect.
            If _joinparameter.JoinConditions.ContainsKey(key) Then
                jc = _joinparameter.JoinConditions(key)
            Else
                ' New conditions get Nothing as the last constructor argument, whereas the TearOff
                ' properties pass the literal EnvelopesAssinaturas.
                jc = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(jc)
            End If

            Return jc
        End Function

        Public ReadOnly Property Num_enva() As JoinCondition
        Get
            ' Cached per JoinClause instance. JoinsProxy builds a new JoinClause on every lookup,
            ' so this cache only helps within one wrapper. A later wrapper still finds the same
            ' condition by key through TearOff.
            If _Num_enva_J Is Nothing Then
                _Num_enva_J = TearOff.Num_enva
            End If
            Return _Num_enva_J
        End Get
        End Property

        Public ReadOnly Property NumEnvd_enva() As JoinCondition
        Get
            If _NumEnvd_enva_J Is Nothing Then
                _NumEnvd_enva_J = TearOff.NumEnvd_enva
            End If
            Return _NumEnvd_enva_J
        End Get
        End Property

        Public ReadOnly Property Email_enva() As JoinCondition
        Get
            If _Email_enva_J Is Nothing Then
                _Email_enva_J = TearOff.Email_enva
            End If
            Return _Email_enva_J
        End Get
        End Property

        Public ReadOnly Property Nome_enva() As JoinCondition
        Get
            If _Nome_enva_J Is Nothing Then
                _Nome_enva_J = TearOff.Nome_enva
            End If
            Return _Nome_enva_J
        End Get
        End Property

        Public ReadOnly Property Status_enva() As JoinCondition
        Get
            If _Status_enva_J Is Nothing Then
                _Status_enva_J = TearOff.Status_enva
            End If
            Return _Status_enva_J
        End Get
        End Property

        Public ReadOnly Property Ordem_enva() As JoinCondition
        Get
            If _Ordem_enva_J Is Nothing Then
                _Ordem_enva_J = TearOff.Ordem_enva
            End If
            Return _Ordem_enva_J
        End Get
        End Property

        Private _Num_enva_J As JoinCondition = Nothing
        Private _NumEnvd_enva_J As JoinCondition = Nothing
        Private _Email_enva_J As JoinCondition = Nothing
        Private _Nome_enva_J As JoinCondition = Nothing
        Private _Status_enva_J As JoinCondition = Nothing
        Private _Ordem_enva_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

#Region "TearOff's"
        ''' <summary>
        ''' Each property looks up its column name in JoinConditions first, and creates and adds an
        ''' Equal condition only when the key is missing. Repeated reads, even from different
        ''' JoinClause wrappers, therefore never duplicate a condition.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_enva() As JoinCondition
            Get
                If _clause.JoinConditions.ContainsKey(ColumnNames.Num_enva) Then
                    Return _clause.JoinConditions(ColumnNames.Num_enva)
                Else
                    Dim jc As JoinCondition = New JoinCondition(ColumnNames.Num_enva, Parameters.Num_enva,"", WhereParameter.Operand.Equal, False, Nothing, "EnvelopesAssinaturas")
                    Me._clause.AddJoinCondition(jc)
                    Return jc
                End If
            End Get
            End Property

            Public ReadOnly Property NumEnvd_enva() As JoinCondition
            Get
                If _clause.JoinConditions.ContainsKey(ColumnNames.NumEnvd_enva) Then
                    Return _clause.JoinConditions(ColumnNames.NumEnvd_enva)
                Else
                    Dim jc As JoinCondition = New JoinCondition(ColumnNames.NumEnvd_enva, Parameters.NumEnvd_enva,"", WhereParameter.Operand.Equal, False, Nothing, "EnvelopesAssinaturas")
                    Me._clause.AddJoinCondition(jc)
                    Return jc
                End If
            End Get
            End Property

            Public ReadOnly Property Email_enva() As JoinCondition
            Get
                If _clause.JoinConditions.ContainsKey(ColumnNames.Email_enva) Then
                    Return _clause.JoinConditions(ColumnNames.Email_enva)
                Else
                    Dim jc As JoinCondition = New JoinCondition(ColumnNames.Email_enva, Parameters.Email_enva,"", WhereParameter.Operand.Equal, False, Nothing, "EnvelopesAssinaturas")
                    Me._clause.AddJoinCondition(jc)
                    Return jc
                End If
            End Get
            End Property

            Public ReadOnly Property Nome_enva() As JoinCondition
            Get
                If _clause.JoinConditions.ContainsKey(ColumnNames.Nome_enva) Then
                    Return _clause.JoinConditions(ColumnNames.Nome_enva)
                Else
                    Dim jc As JoinCondition = New JoinCondition(ColumnNames.Nome_enva, Parameters.Nome_enva,"", WhereParameter.Operand.Equal, False, Nothing, "EnvelopesAssinaturas")
                    Me._clause.AddJoinCondition(jc)
                    Return jc
                End If
            End Get
            End Property

            Public ReadOnly Property Status_enva() As JoinCondition
            Get
                If _clause.JoinConditions.ContainsKey(ColumnNames.Status_enva) Then
                    Return _clause.JoinConditions(ColumnNames.Status_enva)
                Else
                    Dim jc As JoinCondition = New JoinCondition(ColumnNames.Status_enva, Parameters.Status_enva,"", WhereParameter.Operand.Equal, False, Nothing, "EnvelopesAssinaturas")
                    Me._clause.AddJoinCondition(jc)
                    Return jc
                End If
            End Get
            End Property

            Public ReadOnly Property Ordem_enva() As JoinCondition
            Get
                If _clause.JoinConditions.ContainsKey(ColumnNames.Ordem_enva) Then
                    Return _clause.JoinConditions(ColumnNames.Ordem_enva)
                Else
                    Dim jc As JoinCondition = New JoinCondition(ColumnNames.Ordem_enva, Parameters.Ordem_enva,"", WhereParameter.Operand.Equal, False, Nothing, "EnvelopesAssinaturas")
                    Me._clause.AddJoinCondition(jc)
                    Return jc
                End If
            End Get
            End Property


            Private _clause as Talledex.UAU.DAL.JoinParameter
        End Class
#End Region

    End Class

    ''' <summary>
    ''' Indexes the inherited join list by alias and wraps the found JoinParameter in a new
    ''' JoinClause on every lookup. An unknown alias returns Nothing rather than throwing, so
    ''' callers must check the result.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        'Joins Proxy

        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        Default Public Overloads ReadOnly Property [Item](ByVal JoinedAlias As [String]) As JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    Dim JoinParamentr As Talledex.UAU.DAL.JoinParameter = MyBase.Item(JoinedAlias)
                    Dim jc As JoinClause = New JoinClause(JoinParamentr)
                    Return jc
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

#End Region

#Region "Insert Method"
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        ' Builds a parameterised insert that skips the identity column and reads the new key back
        ' through an output parameter in the same command.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim ColumnList As StringBuilder = New StringBuilder()
        Dim ParameterList As StringBuilder = New StringBuilder()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' CreateParameters appends Num_enva last, so the five value markers come first and the
        ' output marker last, matching the order of the ? placeholders. Moving Num_enva earlier
        ' would bind values to the wrong columns.
        Me.CreateParameters(cmd)

        For Each parameter As UAUADODB.Parameter In cmd.Parameters
            ' The identity key is left out of the column list so the database assigns it.
            If parameter.Name <> Parameters.Num_enva.Name Then
                ColumnList.Append("[")
                ColumnList.Append(parameter.Name.Replace("@", ""))
                ColumnList.Append("],")
                ParameterList.Append("?,")
            End If
        Next

        Dim _param As UAUADODB.Parameter = New UAUADODB.ParameterClass()
        ' The output direction lets SCOPE_IDENTITY() hand the new key back through the final ?
        ' marker.
        cmd.Parameters(Parameters.Num_enva.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

        ' For this table the text becomes INSERT INTO [EnvelopesAssinaturas]
        ' ([NumEnvd_enva],[Email_enva],[Nome_enva],[Status_enva],[Ordem_enva]) VALUES (?,?,?,?,?)
        ' SELECT ? = SCOPE_IDENTITY(). ToString(0, Length - 1) drops the trailing comma each list
        ' gets from the loop.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object () {QuerySource, ColumnList.ToString(0, ColumnList.Length - 1), ParameterList.ToString(0, ParameterList.Length - 1), "?"})

        Return cmd

    End Function
#End Region

#Region "Update Method"
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        ' Parameters are appended in CreateParameters order and GetSQLUpdate builds its text from
        ' that same collection, so the parameter order and the text are produced together.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function
#End Region

#Region "Delete Method"
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim sqlSB As StringBuilder = New StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Only the key parameter is needed, since the statement touches no other column.
        cmd.Parameters.Append(Parameters.Num_enva)

        ' The command text starts with the declaration CriaDeclaracaoParametros builds from the
        ' key parameter, and the DELETE is appended after it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        With cmd
            ' The row is chosen by GetWherePrimaryKey, which works from the key columns given by
            ' GetPrimaryKeyFields, here Num_enva alone.
            .CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " + Me.GetWherePrimaryKey()
        End With

        Return cmd
    End Function
#End Region

    ''' <summary>
    ''' The order is shared by the insert and update builders. GetInsertCommand relies on Num_enva
    ''' being the last parameter.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
            cmd.Parameters.Append(Parameters.NumEnvd_enva)
            cmd.Parameters.Append(Parameters.Email_enva)
            cmd.Parameters.Append(Parameters.Nome_enva)
            cmd.Parameters.Append(Parameters.Status_enva)
            cmd.Parameters.Append(Parameters.Ordem_enva)
            cmd.Parameters.Append(Parameters.Num_enva)
    End Sub

#Region "Setting Column Properties"

    ''' <summary>
    ''' Each typed column property passes its slot in fields and the column name to GetField, then
    ''' converts with the base Get or Set helper for its type.
    ''' </summary>
    Public Overridable Property Num_enva() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_enva, "Num_enva"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Num_enva, "Num_enva"), Value)
        End Set
    End Property

    Public Overridable Property NumEnvd_enva() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumEnvd_enva, "NumEnvd_enva"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumEnvd_enva, "NumEnvd_enva"), Value)
        End Set
    End Property

    Public Overridable Property Email_enva() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Email_enva, "Email_enva"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Email_enva, "Email_enva"), Value)
        End Set
    End Property

    Public Overridable Property Nome_enva() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Nome_enva, "Nome_enva"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Nome_enva, "Nome_enva"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Status_enva and Ordem_enva are Byte, matching the TinyInt parameters used for them in
    ''' commands and filters.
    ''' </summary>
    Public Overridable Property Status_enva() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Status_enva, "Status_enva"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Status_enva, "Status_enva"), Value)
        End Set
    End Property

    Public Overridable Property Ordem_enva() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Ordem_enva, "Ordem_enva"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Ordem_enva, "Ordem_enva"), Value)
        End Set
    End Property

#End Region

#Region "Where Clause"

#End Region

#Region "Query Properties"
    Public Overridable Property s_Num_enva() As String
        Get
            ' A null column reads as an empty string instead of going through GetIntegerAsString,
            ' so callers never see a null here.
            Return If(Me.IsColumnNull(ColumnNames.Num_enva), String.Empty, MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_enva, "Num_enva")))
        End Get
        Set(ByVal Value As String)
            ' Assigning an empty string, or Nothing, because VB string equality treats Nothing as
            ' empty, sets the column to null. So s_Num_enva = "" stores null, not 0.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Num_enva)
            Else
                ' Any other text is converted by SetIntegerAsString and stored through the typed
                ' Num_enva setter, so both routes write the field the same way.
                Me.Num_enva = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumEnvd_enva() As String
        Get
            Return If(Me.IsColumnNull(ColumnNames.NumEnvd_enva), String.Empty, MyBase.GetIntegerAsString(MyBase.GetField(fields.NumEnvd_enva, "NumEnvd_enva")))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumEnvd_enva)
            Else
                Me.NumEnvd_enva = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Email_enva() As String
        Get
            Return If(Me.IsColumnNull(ColumnNames.Email_enva), String.Empty, MyBase.GetStringAsString(MyBase.GetField(fields.Email_enva, "Email_enva")))
        End Get
        Set(ByVal Value As String)
            ' For the text columns this means an empty string can't be stored through the s_
            ' property; it always becomes null. Use Email_enva directly to store one.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Email_enva)
            Else
                Me.Email_enva = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Nome_enva() As String
        Get
            Return If(Me.IsColumnNull(ColumnNames.Nome_enva), String.Empty, MyBase.GetStringAsString(MyBase.GetField(fields.Nome_enva, "Nome_enva")))
        End Get
        Set(ByVal Value As String)
            ' Same rule as s_Email_enva: "" or Nothing nulls Nome_enva, which ValidaDadosNotNull
            ' in the other part then reports as missing if the row is read back into an info.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Nome_enva)
            Else
                Me.Nome_enva = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Status_enva() As String
        Get
            Return If(Me.IsColumnNull(ColumnNames.Status_enva), String.Empty, MyBase.GetByteAsString(MyBase.GetField(fields.Status_enva, "Status_enva")))
        End Get
        Set(ByVal Value As String)
            ' Empty text nulls the TinyInt column; other text goes through SetByteAsString and
            ' then the Byte setter.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Status_enva)
            Else
                Me.Status_enva = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Ordem_enva() As String
        Get
            Return If(Me.IsColumnNull(ColumnNames.Ordem_enva), String.Empty, MyBase.GetByteAsString(MyBase.GetField(fields.Ordem_enva, "Ordem_enva")))
        End Get
        Set(ByVal Value As String)
            ' Same null-or-convert rule as s_Status_enva, applied to Ordem_enva.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Ordem_enva)
            Else
                Me.Ordem_enva = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property


#End Region

#Region "Parameters"

#End Region

#Region "Add New"
    ''' <summary>
    ''' Overloads Overrides lets this parameterless AddNew sit beside the AddNew(info) overload,
    ''' which calls MyBase.AddNew directly.
    ''' </summary>
    Public Overloads Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub
#End Region

#Region "LoadAll Method"
    Public Function LoadAll() As Boolean

        Dim listaParametros As ListDictionary = Nothing

        ' Loads every row of the table, with Nothing as the parameter list, and returns whatever
        ' LoadFromSql reports.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listaParametros)

    End Function
#End Region

#Region "Load By Primary Key(s)"
    ''' <summary>
    ''' Carrega um registro da entidade quando a chave primaria é pesquisada.  
    ''' Se não obter sucesso na consulta retornara false, indicando que nenhum registro foi encontrado
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_enva As Int32) As Boolean

        Dim listaParametros As ListDictionary = New ListDictionary()
        Dim SQL As String = ""

        ' The key goes in as a parameter keyed by the Num_enva parameter object, not spliced into
        ' the text.
        listaParametros.Add(Parameters.Num_enva, Num_enva)

        Dim _sqlvar As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)

        ' SQL is still empty at this point, so only the text up to WHERE is appended here.
        _sqlvar += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + SQL

        SQL = Me.GetWherePrimaryKey()

        ' The condition from GetWherePrimaryKey is appended now, giving the declarations, then
        ' SELECT * FROM [EnvelopesAssinaturas] WHERE, then the key condition.
        Return MyBase.LoadFromSql(_sqlvar + SQL, listaParametros)

    End Function
#End Region

#Region "Fields Class"
    ''' <summary>
    ''' One slot per column, handed to GetField by the column properties. The single instance in
    ''' fields belongs to this entity object.
    ''' </summary>
    Private Class MyFields
        Public Property Num_enva as UAUADODB.Field
        Public Property NumEnvd_enva as UAUADODB.Field
        Public Property Email_enva as UAUADODB.Field
        Public Property Nome_enva as UAUADODB.Field
        Public Property Status_enva as UAUADODB.Field
        Public Property Ordem_enva as UAUADODB.Field

    End Class
#End Region

    Private fields As MyFields = New MyFields

#Region "PrimaryKey"
    Protected Overrides Function GetPrimaryKeyFields() as String()
        ' Num_enva is the only key column. It is also the identity returned by GetIdentityField,
        ' matching the output parameter GetInsertCommand reads back.
        Return New String () {ColumnNames.Num_enva}
    End Function

    Protected Overrides Function GetIdentityField() as String
        Return "Num_enva"
    End Function
#End Region

End Class
