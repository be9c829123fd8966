' Maps the ConfigCapVendaEmpresa table onto an ADO-based SqlClientEntity whose primary key is the
' pair Empresa_ccve and Num_ccve. Typed properties and their string twins read and write the
' columns of the current row. Load, insert, update and delete commands are assembled from the
' Parameters class and the base class's primary-key WHERE text. The Where, Aggregate and Joins
' properties lazily build helper objects whose column properties register conditions on the shared
' base Query, so those conditions pile up until a reset or flush. The custom methods validate
' ConfigCapVendaEmpresaInfo objects, copy them into or out of the current row, and keep the loaded
' rows in step after a delete.
#Region "Option Statement"
Option Strict On
#End Region

#Region "Imports Statement"
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
#End Region

''' <summary>
''' Abstract base for the table entity. Every SQL statement built below reads the table name from
''' QuerySource, so that value must be set before any load or save.
''' </summary>
Public MustInherit Class _ConfigCapVendaEmpresa
Inherits SqlClientEntity

#Region "Constructor and Load"

    ''' <summary>
    ''' QuerySource is set here once, and LoadAll, LoadByPrimaryKey and the insert, update and
    ''' delete commands all interpolate it into their SQL.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "ConfigCapVendaEmpresa"
    End Sub

    ''' <summary>
    ''' Delegates straight to the base AddNew, which appends an empty row. The overload taking a
    ''' ConfigCapVendaEmpresaInfo also fills that row and may reuse an existing one.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Passes Nothing as the parameter dictionary because the statement has no placeholders. The
    ''' table name is not bracketed here, unlike the other statements.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parms As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parms, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads at most the rows matching both key columns. The parameter values go into the
    ''' dictionary, and the SQL is the parameter declarations, then the SELECT, then the base
    ''' class's primary-key condition.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_ccve As Short, ByVal Num_ccve As Integer) As Boolean
        Dim parms As ListDictionary = New ListDictionary()
        Dim whereText As String = ""

        ' Keys are added in the same order that GetPrimaryKeyFields lists them, Empresa_ccve first
        ' and then Num_ccve.
        parms.Add(_ConfigCapVendaEmpresa.Parameters.Empresa_ccve, Empresa_ccve)
        parms.Add(_ConfigCapVendaEmpresa.Parameters.Num_ccve, Num_ccve)

        ' CriaDeclaracaoParametros turns the dictionary into a declaration prefix, which is placed
        ' ahead of the SELECT so the WHERE text can refer to the parameters.
        Dim query As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
        query = query & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whereText
        ' whereText is still empty when the SELECT is concatenated above. The primary-key
        ' condition reaches the SQL only through the final concatenation passed to LoadFromSql, so
        ' that concatenation must stay.
        whereText = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(query & whereText, parms, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' A Static local in an instance method is kept per entity instance. The first call on an
    ''' entity creates the column-names object, and later calls on that same entity return the same
    ''' object.
    ''' </summary>
    Public Function ColumnNamesCOM() As ConfigCapVendaEmpresaColumnNames
        Static objColumnNames As ConfigCapVendaEmpresaColumnNames
        If objColumnNames Is Nothing Then
            objColumnNames = New ConfigCapVendaEmpresaColumnNames()
        End If
        Return objColumnNames
    End Function

    ''' <summary>
    ''' One MyFields instance per entity. The typed properties pass its slots, together with the
    ''' column name, to GetField.
    ''' </summary>
    Private _fields As MyFields = New MyFields()

    ''' <summary>
    ''' Holds one Field slot per table column. Each slot is handed to GetField along with the
    ''' matching column name whenever a typed property is read or written.
    ''' </summary>
    Private Class MyFields
        Private _Empresa_ccve As Field
        Private _Num_ccve As Field
        Private _Descr_ccve As Field
        Private _Padrao_ccve As Field
        Private _TipoPar_ccve As Field

        Public Property Empresa_ccve() As Field
            Get
                Return _Empresa_ccve
            End Get
            Set(ByVal Value As Field)
                _Empresa_ccve = Value
            End Set
        End Property

        Public Property Num_ccve() As Field
            Get
                Return _Num_ccve
            End Get
            Set(ByVal Value As Field)
                _Num_ccve = Value
            End Set
        End Property

        Public Property Descr_ccve() As Field
            Get
                Return _Descr_ccve
            End Get
            Set(ByVal Value As Field)
                _Descr_ccve = Value
            End Set
        End Property

        Public Property Padrao_ccve() As Field
            Get
                Return _Padrao_ccve
            End Get
            Set(ByVal Value As Field)
                _Padrao_ccve = Value
            End Set
        End Property

        Public Property TipoPar_ccve() As Field
            Get
                Return _TipoPar_ccve
            End Get
            Set(ByVal Value As Field)
                _TipoPar_ccve = Value
            End Set
        End Property
    End Class

#End Region

#Region "Where Clause"

    ''' <summary>
    ''' Builds WHERE conditions on the entity's Query. The column properties cache one condition per
    ''' column, and TearOff hands out a fresh condition on every read.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first read and reused afterwards. Every read of one of its column properties
        ''' still adds a new condition to the query.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "WhereParameter TearOff's"
        ''' <summary>
        ''' Each read of a column property here adds another equality condition for that column.
        ''' This makes it possible to place several conditions on one column, for example two bounds
        ''' of a range.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
    
    
            Public ReadOnly Property Empresa_ccve() As WhereParameter
                Get
                    ' Builds the condition with the column name, the typed Parameter and Equal as
                    ' its operand, then registers it under QuerySource on the entity's Query
                    ' before returning it, so the caller can still adjust the returned object.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_ccve, Parameters.Empresa_ccve, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_ccve() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_ccve, Parameters.Num_ccve, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_ccve() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_ccve, Parameters.Descr_ccve, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Padrao_ccve() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Padrao_ccve, Parameters.Padrao_ccve, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoPar_ccve() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoPar_ccve, Parameters.TipoPar_ccve, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class
        #End Region	

        ''' <summary>
        ''' The first read takes a condition from TearOff and caches it, and later reads return that
        ''' same object. Repeated use of Where.Empresa_ccve therefore registers only one condition
        ''' until WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property Empresa_ccve() As WhereParameter 
            Get
                If Me._Empresa_ccve_W Is Nothing Then
                    Me._Empresa_ccve_W = TearOff.Empresa_ccve
                End If
                Return Me._Empresa_ccve_W
            End Get
        End Property

        Public ReadOnly Property Num_ccve() As WhereParameter 
            Get
                If Me._Num_ccve_W Is Nothing Then
                    Me._Num_ccve_W = TearOff.Num_ccve
                End If
                Return Me._Num_ccve_W
            End Get
        End Property

        Public ReadOnly Property Descr_ccve() As WhereParameter 
            Get
                If Me._Descr_ccve_W Is Nothing Then
                    Me._Descr_ccve_W = TearOff.Descr_ccve
                End If
                Return Me._Descr_ccve_W
            End Get
        End Property

        Public ReadOnly Property Padrao_ccve() As WhereParameter 
            Get
                If Me._Padrao_ccve_W Is Nothing Then
                    Me._Padrao_ccve_W = TearOff.Padrao_ccve
                End If
                Return Me._Padrao_ccve_W
            End Get
        End Property

        Public ReadOnly Property TipoPar_ccve() As WhereParameter 
            Get
                If Me._TipoPar_ccve_W Is Nothing Then
                    Me._TipoPar_ccve_W = TearOff.TipoPar_ccve
                End If
                Return Me._TipoPar_ccve_W
            End Get
        End Property


        ''' <summary>
        ''' These caches stay set until WhereClauseReset clears them, and that reset also empties
        ''' the Query's WHERE list.
        ''' </summary>
        Private _Empresa_ccve_W As WhereParameter = Nothing
        Private _Num_ccve_W As WhereParameter = Nothing
        Private _Descr_ccve_W As WhereParameter = Nothing
        Private _Padrao_ccve_W As WhereParameter = Nothing
        Private _TipoPar_ccve_W As WhereParameter = Nothing

        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Clears both the cached conditions and the Query's list. Clearing only the cache would
        ''' leave the old conditions in the query, and flushing only the query would leave the
        ''' properties returning conditions that are no longer registered.
        ''' </summary>
        Public Sub WhereClauseReset()

        Me._Empresa_ccve_W = Nothing
        Me._Num_ccve_W = Nothing
        Me._Descr_ccve_W = Nothing
        Me._Padrao_ccve_W = Nothing
        Me._TipoPar_ccve_W = Nothing
            ' This runs after the caches are cleared, so the next property read creates and
            ' registers a new condition.
            Me._entity.Query.FlushWhereParameters()
    
        End Sub
    
        Private _entity as BusinessEntity
    End Class	

#End Region

    ''' <summary>
    ''' Same pattern as WhereClause, but for aggregate expressions. Conditions are added to the
    ''' Query's aggregate list without the QuerySource argument.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Every read of a column property creates a new AggregateParameter and adds it to the
        ''' query, so reading it twice yields two aggregates on that column.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
        
            Public ReadOnly Property Empresa_ccve() As AggregateParameter
                Get
                    ' Built from the column name and its typed Parameter only, with no operand.
                    ' The caller configures the returned object.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_ccve, Parameters.Empresa_ccve)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_ccve() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_ccve, Parameters.Num_ccve)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_ccve() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_ccve, Parameters.Descr_ccve)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Padrao_ccve() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Padrao_ccve, Parameters.Padrao_ccve)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoPar_ccve() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoPar_ccve, Parameters.TipoPar_ccve)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause as AggregateClause
        End Class
        #End Region	

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Caches the first aggregate taken from TearOff, so repeated reads through Aggregate add
        ''' only one entry until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Empresa_ccve() As AggregateParameter 
            Get
                If Me._Empresa_ccve_W Is Nothing Then
                    Me._Empresa_ccve_W = TearOff.Empresa_ccve
                End If
                Return Me._Empresa_ccve_W
            End Get
        End Property

        Public ReadOnly Property Num_ccve() As AggregateParameter 
            Get
                If Me._Num_ccve_W Is Nothing Then
                    Me._Num_ccve_W = TearOff.Num_ccve
                End If
                Return Me._Num_ccve_W
            End Get
        End Property

        Public ReadOnly Property Descr_ccve() As AggregateParameter 
            Get
                If Me._Descr_ccve_W Is Nothing Then
                    Me._Descr_ccve_W = TearOff.Descr_ccve
                End If
                Return Me._Descr_ccve_W
            End Get
        End Property

        Public ReadOnly Property Padrao_ccve() As AggregateParameter 
            Get
                If Me._Padrao_ccve_W Is Nothing Then
                    Me._Padrao_ccve_W = TearOff.Padrao_ccve
                End If
                Return Me._Padrao_ccve_W
            End Get
        End Property

        Public ReadOnly Property TipoPar_ccve() As AggregateParameter 
            Get
                If Me._TipoPar_ccve_W Is Nothing Then
                    Me._TipoPar_ccve_W = TearOff.TipoPar_ccve
                End If
                Return Me._TipoPar_ccve_W
            End Get
        End Property


        Private _Empresa_ccve_W As AggregateParameter = Nothing
        Private _Num_ccve_W As AggregateParameter = Nothing
        Private _Descr_ccve_W As AggregateParameter = Nothing
        Private _Padrao_ccve_W As AggregateParameter = Nothing
        Private _TipoPar_ccve_W As AggregateParameter = Nothing

        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' Clears the cached aggregates and then flushes the Query's aggregate list, which keeps
        ''' the cache and the query consistent.
        ''' </summary>
        Public Sub AggregateClauseReset()

        Me._Empresa_ccve_W = Nothing
        Me._Num_ccve_W = Nothing
        Me._Descr_ccve_W = Nothing
        Me._Padrao_ccve_W = Nothing
        Me._TipoPar_ccve_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity as BusinessEntity
    End Class	

#Region "JoinClause"
        ''' <summary>
        ''' Wraps an existing JoinParameter and exposes this table's columns as join conditions.
        ''' Each JoinsProxy lookup builds a new wrapper, so the per-column caches below belong only
        ''' to that wrapper.
        ''' </summary>
        <ComVisible(False)>
        Public class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub
    
        ''' <summary>
        ''' The tear-off is bound to the same JoinParameter, not to this wrapper, so conditions it
        ''' finds or creates live in the JoinParameter's collection.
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
        ''' Unlike the WHERE tear-off, this one reuses the condition already stored under the column
        ''' name. Repeated reads therefore return one condition per column instead of adding
        ''' duplicates.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
    
            Public ReadOnly Property Empresa_ccve() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' The lookup is by plain column name, for example "Empresa_ccve". A condition
                    ' registered under any other key is not found here.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_ccve) Then
                        where = _clause.JoinConditions(ColumnNames.Empresa_ccve) 
                    Else
                        ' A new condition gets the column name, the typed Parameter, an empty
                        ' string, Equal, False, Nothing and the table name, and it is then added
                        ' to the JoinParameter.
                        where = New JoinCondition(ColumnNames.Empresa_ccve, _ConfigCapVendaEmpresa.Parameters.Empresa_ccve, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCapVendaEmpresa")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_ccve() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_ccve) Then
                        where = _clause.JoinConditions(ColumnNames.Num_ccve) 
                    Else
                        where = New JoinCondition(ColumnNames.Num_ccve, _ConfigCapVendaEmpresa.Parameters.Num_ccve, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCapVendaEmpresa")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_ccve() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Descr_ccve) Then
                        where = _clause.JoinConditions(ColumnNames.Descr_ccve) 
                    Else
                        where = New JoinCondition(ColumnNames.Descr_ccve, _ConfigCapVendaEmpresa.Parameters.Descr_ccve, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCapVendaEmpresa")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Padrao_ccve() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Padrao_ccve) Then
                        where = _clause.JoinConditions(ColumnNames.Padrao_ccve) 
                    Else
                        where = New JoinCondition(ColumnNames.Padrao_ccve, _ConfigCapVendaEmpresa.Parameters.Padrao_ccve, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCapVendaEmpresa")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoPar_ccve() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.TipoPar_ccve) Then
                        where = _clause.JoinConditions(ColumnNames.TipoPar_ccve) 
                    Else
                        where = New JoinCondition(ColumnNames.TipoPar_ccve, _ConfigCapVendaEmpresa.Parameters.TipoPar_ccve, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCapVendaEmpresa")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            Private _clause as JoinParameter

        End Class
        
        ''' <summary>
        ''' Forwards to the JoinParameter, so result columns accumulate there no matter which
        ''' wrapper added them.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the JoinParameter's conditions and this wrapper's caches together, so no cached
        ''' property returns a condition that has been removed.
        ''' </summary>
        Protected Sub ClearJoinConditions()
           Me._joinparameter.JoinConditions.Clear()
           Me._Empresa_ccve_J = Nothing
           Me._Num_ccve_J = Nothing
           Me._Descr_ccve_J = Nothing
           Me._Padrao_ccve_J = Nothing
           Me._TipoPar_ccve_J = Nothing
        End Sub
        
        ''' <summary>
        ''' Adds or reuses a condition keyed by another join's column, or by a bare column name. The
        ''' lookup key is also the key of the new condition, so a second call with the same
        ''' arguments returns the first condition and its operand is not changed.
        ''' </summary>
        Public Function AddJoinCondition(FromJoinClause As _ConfigCapVendaEmpresa.JoinClause, ColumnParameter As Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal ) As JoinCondition
            Dim where As JoinCondition
        
            Dim fromClauseKey As String
            ' Without a source clause the key is the parameter name without "@". For example,
            ' "@Num_ccve" becomes "Num_ccve".
            If FromJoinClause Is Nothing Then
                 fromClauseKey = ColumnParameter.Name.Replace("@", "")
            Else
                 ' With a source clause the key is qualified by that join's alias. For example,
                 ' alias T2 and "@Num_ccve" give "[T2].[Num_ccve]".
                 fromClauseKey = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            ' When the key already exists, the stored condition is returned and the Operand
            ' argument of this call is ignored.
            If Me._joinparameter.JoinConditions.ContainsKey(fromClauseKey) Then
                where = Me._joinparameter.JoinConditions(fromClauseKey)
            Else
                ' The table argument is Nothing here, while the column properties pass
                ' "ConfigCapVendaEmpresa". The key itself carries any alias qualification.
                where = New JoinCondition(fromClauseKey, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(where)   
            End If
        
            Return where
        End Function
        
            ''' <summary>
            ''' The cache belongs to this wrapper only. A different wrapper for the same alias still
            ''' reaches the same condition, because the tear-off looks it up by key in the shared
            ''' JoinParameter.
            ''' </summary>
            Public ReadOnly Property Empresa_ccve() As JoinCondition
                Get
                    If Me._Empresa_ccve_J Is Nothing Then
                        Me._Empresa_ccve_J = TearOff.Empresa_ccve
                    End If
                    Return Me._Empresa_ccve_J
                End Get
            End Property

            Public ReadOnly Property Num_ccve() As JoinCondition
                Get
                    If Me._Num_ccve_J Is Nothing Then
                        Me._Num_ccve_J = TearOff.Num_ccve
                    End If
                    Return Me._Num_ccve_J
                End Get
            End Property

            Public ReadOnly Property Descr_ccve() As JoinCondition
                Get
                    If Me._Descr_ccve_J Is Nothing Then
                        Me._Descr_ccve_J = TearOff.Descr_ccve
                    End If
                    Return Me._Descr_ccve_J
                End Get
            End Property

            Public ReadOnly Property Padrao_ccve() As JoinCondition
                Get
                    If Me._Padrao_ccve_J Is Nothing Then
                        Me._Padrao_ccve_J = TearOff.Padrao_ccve
                    End If
                    Return Me._Padrao_ccve_J
                End Get
            End Property

            Public ReadOnly Property TipoPar_ccve() As JoinCondition
                Get
                    If Me._TipoPar_ccve_J Is Nothing Then
                        Me._TipoPar_ccve_J = TearOff.TipoPar_ccve
                    End If
                    Return Me._TipoPar_ccve_J
                End Get
            End Property


            Private _Empresa_ccve_J As JoinCondition = Nothing
            Private _Num_ccve_J As JoinCondition = Nothing
            Private _Descr_ccve_J As JoinCondition = Nothing
            Private _Padrao_ccve_J As JoinCondition = Nothing
            Private _TipoPar_ccve_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
        End Class


        ''' <summary>
        ''' The Joins collection for this entity. The indexer turns a stored JoinParameter into a
        ''' JoinClause for this table's columns.
        ''' </summary>
        <ComVisible(False)>
        Public Class JoinsProxy
    
            Inherits ListJoinsParameter
    
            ''' <summary>
            ''' Returns Nothing for an alias that is not in the collection, so callers must check
            ''' the result before using it.
            ''' </summary>
            Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
                Get
                    If MyBase.Contains(JoinedAlias) Then
                        ' A new JoinClause is built on every lookup around the same stored
                        ' JoinParameter. State kept in the wrapper does not survive between
                        ' lookups, but the conditions themselves do.
                        Dim c As JoinClause = New JoinClause(MyBase.Item(JoinedAlias))            
                        Return c
                   Else
                        Return Nothing
                   End If 
               End Get
            End Property     
        End Class

#End Region

#Region "Parameters"
        ''' <summary>
        ''' Each property calls CriaADODBAParameter again with the column's "@" name, SQL type and
        ''' size. Insert, update, delete and the tear-offs all get their parameters from here.
        ''' </summary>
        <ComVisible(False)>
        Public class Parameters 
                Public shared ReadOnly Property Empresa_ccve As Parameter
                    Get
                        ' A size of 0 is passed for the fixed-width types SmallInt, Int and Bit.
                        Return UAUADODBUtil.CriaADODBAParameter("@Empresa_ccve", System.Data.SqlDbType.SmallInt,0)                    
                    End Get
                End Property
                Public shared ReadOnly Property Num_ccve As Parameter
                    Get
                        Return UAUADODBUtil.CriaADODBAParameter("@Num_ccve", System.Data.SqlDbType.Int,0)                    
                    End Get
                End Property
                Public shared ReadOnly Property Descr_ccve As Parameter
                    Get
                        ' The text columns pass their lengths: 100 for Descr_ccve and 3 for
                        ' TipoPar_ccve.
                        Return UAUADODBUtil.CriaADODBAParameter("@Descr_ccve", System.Data.SqlDbType.VarChar,100)                    
                    End Get
                End Property
                Public shared ReadOnly Property Padrao_ccve As Parameter
                    Get
                        Return UAUADODBUtil.CriaADODBAParameter("@Padrao_ccve", System.Data.SqlDbType.Bit,0)                    
                    End Get
                End Property
                Public shared ReadOnly Property TipoPar_ccve As Parameter
                    Get
                        Return UAUADODBUtil.CriaADODBAParameter("@TipoPar_ccve", System.Data.SqlDbType.VarChar,3)                    
                    End Get
                End Property

        End Class	
#End Region	

#Region "ColumnNames"

        ''' <summary>
        ''' ComClass exposes this class to COM. Constants are not reachable through COM, so each
        ''' constant from ColumnNames is republished as a read-only instance property.
        ''' </summary>
        <ComClass()>
        Public class ConfigCapVendaEmpresaColumnNames

            Public ReadOnly Property Empresa_ccve() As String
                Get
                    Return ColumnNames.Empresa_ccve
                End Get
            End Property
            
            Public ReadOnly Property Num_ccve() As String
                Get
                    Return ColumnNames.Num_ccve
                End Get
            End Property
            
            Public ReadOnly Property Descr_ccve() As String
                Get
                    Return ColumnNames.Descr_ccve
                End Get
            End Property
            
            Public ReadOnly Property Padrao_ccve() As String
                Get
                    Return ColumnNames.Padrao_ccve
                End Get
            End Property
            
            Public ReadOnly Property TipoPar_ccve() As String
                Get
                    Return ColumnNames.TipoPar_ccve
                End Get
            End Property

        End Class

        ''' <summary>
        ''' The column names used as query keys, field names and null-check arguments throughout the
        ''' entity. It is hidden from COM, and ColumnNamesCOM hands out the wrapper above instead.
        ''' </summary>
        <ComVisible(False)>
        Public class ColumnNames
            Public const Empresa_ccve As String = "Empresa_ccve" 
            Public const Num_ccve As String = "Num_ccve" 
            Public const Descr_ccve As String = "Descr_ccve" 
            Public const Padrao_ccve As String = "Padrao_ccve" 
            Public const TipoPar_ccve As String = "TipoPar_ccve" 
        End Class	
#End Region	

#Region "Properties"
		''' <summary>
		''' Reads and writes the current row through GetField with this column's slot and name. The
		''' string twin below handles null.
		''' </summary>
		Public Overridable Property Empresa_ccve As Short
			Get
				Return MyBase.GetShort(MyBase.GetField(_fields.Empresa_ccve, "Empresa_ccve"))
			End Get
			Set(ByVal Value As Short)
				MyBase.SetShort(MyBase.GetField(_fields.Empresa_ccve, "Empresa_ccve"), Value)
			End Set
		End Property
		
		Public Overridable Property Num_ccve As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(_fields.Num_ccve, "Num_ccve"))
			End Get
			Set(ByVal Value As Integer)
				MyBase.SetInteger(MyBase.GetField(_fields.Num_ccve, "Num_ccve"), Value)
			End Set
		End Property
		
		Public Overridable Property Descr_ccve As String
			Get
				Return MyBase.GetString(MyBase.GetField(_fields.Descr_ccve, "Descr_ccve"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(_fields.Descr_ccve, "Descr_ccve"), Value)
			End Set
		End Property
		
		Public Overridable Property Padrao_ccve As Boolean
			Get
				Return MyBase.GetBoolean(MyBase.GetField(_fields.Padrao_ccve, "Padrao_ccve"))
			End Get
			Set(ByVal Value As Boolean)
				MyBase.SetBoolean(MyBase.GetField(_fields.Padrao_ccve, "Padrao_ccve"), Value)
			End Set
		End Property
		
		Public Overridable Property TipoPar_ccve As String
			Get
				Return MyBase.GetString(MyBase.GetField(_fields.TipoPar_ccve, "TipoPar_ccve"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(_fields.TipoPar_ccve, "TipoPar_ccve"), Value)
			End Set
		End Property
		

        ''' <summary>
        ''' The string twins map null to an empty string. The getter returns String.Empty for a null
        ''' column instead of calling the typed getter.
        ''' </summary>
        Public Overridable Property s_Empresa_ccve As String
            Get
                If MyBase.IsColumnNull(ColumnNames.Empresa_ccve) Then
                    Return String.Empty
                Else
                    Return MyBase.GetShortAsString(MyBase.GetField(_fields.Empresa_ccve, "Empresa_ccve"))
                End If
            End Get
            Set(ByVal Value As String)
                ' In VB a string compared with = treats Nothing as empty, so assigning either ""
                ' or Nothing makes the column null.
                If String.Empty = value Then
                    MyBase.SetColumnNull(ColumnNames.Empresa_ccve)
                Else
                    ' A non-empty value is converted by SetShortAsString and then written through
                    ' the typed property. For example, "7" ends up in Empresa_ccve.
                    Me.Empresa_ccve = MyBase.SetShortAsString(Value)
                End If
            End Set
        End Property

        Public Overridable Property s_Num_ccve As String
            Get
                If MyBase.IsColumnNull(ColumnNames.Num_ccve) Then
                    Return String.Empty
                Else
                    Return MyBase.GetIntegerAsString(MyBase.GetField(_fields.Num_ccve, "Num_ccve"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    MyBase.SetColumnNull(ColumnNames.Num_ccve)
                Else
                    Me.Num_ccve = MyBase.SetIntegerAsString(Value)
                End If
            End Set
        End Property

        Public Overridable Property s_Descr_ccve As String
            Get
                If MyBase.IsColumnNull(ColumnNames.Descr_ccve) Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(_fields.Descr_ccve, "Descr_ccve"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    MyBase.SetColumnNull(ColumnNames.Descr_ccve)
                Else
                    Me.Descr_ccve = MyBase.SetStringAsString(Value)
                End If
            End Set
        End Property

        Public Overridable Property s_Padrao_ccve As String
            Get
                If MyBase.IsColumnNull(ColumnNames.Padrao_ccve) Then
                    Return String.Empty
                Else
                    Return MyBase.GetBooleanAsString(MyBase.GetField(_fields.Padrao_ccve, "Padrao_ccve"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    MyBase.SetColumnNull(ColumnNames.Padrao_ccve)
                Else
                    Me.Padrao_ccve = MyBase.SetBooleanAsString(Value)
                End If
            End Set
        End Property

        Public Overridable Property s_TipoPar_ccve As String
            Get
                If MyBase.IsColumnNull(ColumnNames.TipoPar_ccve) Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(_fields.TipoPar_ccve, "TipoPar_ccve"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    MyBase.SetColumnNull(ColumnNames.TipoPar_ccve)
                Else
                    Me.TipoPar_ccve = MyBase.SetStringAsString(Value)
                End If
            End Set
        End Property


#End Region

#Region "Where Clause Property"
		
		''' <summary>
		''' Convenience method provided so that property values can be easily set.
		''' </summary>
		''' <value>A WhereClause object.</value>
		Public ReadOnly Property Where() As WhereClause
			Get
			    ' Created on first read and kept for the entity's lifetime, so cached conditions
			    ' persist across reads until WhereClauseReset.
			    If _whereClause Is Nothing Then
			         _whereClause = New WhereClause(Me)
			    End If
	
				Return  _whereClause
			End Get
		 End Property
		
		Private _whereClause As WhereClause = Nothing		

#End Region	

#Region "Aggregate Clause Property"

        ''' <summary>
        ''' Created once per entity, like Where, so aggregates cached in it persist until
        ''' AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Aggregate() As AggregateClause
            Get
                If _aggregateClause Is Nothing Then
                     _aggregateClause = New AggregateClause(Me)
                End If

                Return  _aggregateClause
            End Get
         End Property

        Private _aggregateClause As AggregateClause = Nothing                

#End Region	

#Region "SQL and Parameter Logic"

        ''' <summary>
        ''' Builds a positional INSERT covering all five columns. The column list and the "?"
        ''' placeholders come from the same loop over the parameters, so they stay in the same
        ''' order.
        ''' </summary>
        Protected Overrides Function GetInsertCommand() As Command
            Dim cmd As Command = New CommandClass()

            Dim columns As StringBuilder = New StringBuilder()
            Dim values As StringBuilder = New StringBuilder()
            cmd.CommandType = CommandTypeEnum.adCmdText
            Me.CreateParameters(cmd)
            Dim p As Parameter

            ' Each parameter adds its bracketed column name and one "?". Five parameters give five
            ' columns and "?,?,?,?,?".
            For Each p In cmd.Parameters
                columns.Append("[")
                columns.Append(p.Name.Replace("@", ""))
                columns.Append("],")
                values.Append("?,")
            Next

            ' ToString(0, Length - 1) drops the trailing comma. This only works because
            ' CreateParameters always appends five parameters, since an empty builder would make
            ' the length -1.
            cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1))
            Return cmd
        End Function

        ''' <summary>
        ''' The update also carries all five parameters, and the SQL text is built by the base
        ''' GetSQLUpdate from that collection.
        ''' </summary>
        Protected Overrides Function GetUpdateCommand() As Command
            Dim cmd As Command = New CommandClass()

            cmd.CommandType = CommandTypeEnum.adCmdText
            Me.CreateParameters(cmd)
            cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

            Return cmd
        End Function

        ''' <summary>
        ''' The delete carries only the two key parameters, in key order. Its text is the
        ''' declaration prefix followed by the DELETE with the base primary-key condition.
        ''' </summary>
        Protected Overrides Function GetDeleteCommand() As Command
            Dim sbWhere As StringBuilder = New StringBuilder()
            Dim cmd As Command = New CommandClass()

            cmd.CommandType = CommandTypeEnum.adCmdText
            ' Key order matches GetPrimaryKeyFields: Empresa_ccve, then Num_ccve.
            cmd.Parameters.Append(_ConfigCapVendaEmpresa.Parameters.Empresa_ccve)
                cmd.Parameters.Append(_ConfigCapVendaEmpresa.Parameters.Num_ccve)


            ' The declarations are placed before the DELETE so the WHERE text can refer to the
            ' declared parameters.
            cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

            cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
            Return cmd
        End Function

        ''' <summary>
        ''' The append order fixes the column and placeholder order of the INSERT built from this
        ''' collection.
        ''' </summary>
        Private Sub CreateParameters(ByVal cmd As Command)
                cmd.Parameters.Append(_ConfigCapVendaEmpresa.Parameters.Empresa_ccve)
                cmd.Parameters.Append(_ConfigCapVendaEmpresa.Parameters.Num_ccve)
                cmd.Parameters.Append(_ConfigCapVendaEmpresa.Parameters.Descr_ccve)
                cmd.Parameters.Append(_ConfigCapVendaEmpresa.Parameters.Padrao_ccve)
                cmd.Parameters.Append(_ConfigCapVendaEmpresa.Parameters.TipoPar_ccve)

        End Sub

        ''' <summary>
        ''' The two key columns in the order the load and delete commands append their parameters.
        ''' </summary>
        Protected Overrides Function GetPrimaryKeyFields() As String()
            return New String() {"Empresa_ccve", "Num_ccve"}
        End Function

#End Region	

#Region "Switch Collection"
        
        ''' <summary>
        ''' Select the collection object to use by specifying 
        ''' the index.
        ''' </summary>
        ''' <param name="Index">The index in a collection object to be made active.</param>
        Public Sub Item(ByVal Index As Integer)
            Dim i As Integer

            ' An index at or past RowCount moves RowCount - 1 steps from the first row and ends
            ' on the last row. With RowCount 3 and Index 5, two MoveNext calls leave the cursor
            ' on the last row.
            If Index >= Me.RowCount

                Me.Rewind()

                For i = 0 To Me.RowCount - 2
                    Me.MoveNext()
                Next
            
            Else

                ' Zero and negative indexes both land on the first row.
                If Index <= 0 Then

                    Me.Rewind()

                Else

                    ' Otherwise Index steps from the first row make the position zero-based. For
                    ' example, with RowCount 5 and Index 2, two MoveNext calls leave the cursor on
                    ' the third row.
                    Me.Rewind()

                    For i = 0 To Index - 1
                        Me.MoveNext()
                    Next

                End If        

            End If

        End Sub 

#End Region	

#Region "Query Logic"
		
		Private _joins As JoinsProxy = Nothing
		
		''' <summary>
		''' Join agregations (ex: tableA with tableB and tableC...).
		''' </summary>
		''' <value>A Joins object.</value>
		Public ReadOnly Property Joins() As JoinsProxy
			Get
				' The proxy is created and registered with Query.SetJoins only once, so joins
				' added through it are part of every query the entity builds.
				If _joins Is Nothing Then
					_joins = New JoinsProxy()
					MyBase.Query.SetJoins(_joins)
				End If
			
				Return _joins
			End Get	
		End Property

#End Region	

#Region "Custom Methods"

        ''' <summary>
        ''' The only check performed is the null check. The catch rethrows with Throw, which keeps
        ''' the original stack trace.
        ''' </summary>
        Private Sub ValidaDados(objConfigCapVendaEmpresaInfo as ConfigCapVendaEmpresaInfo)
           try 
                ValidaDadosNotNull(objConfigCapVendaEmpresaInfo)

            catch ex as Exception
                Throw
            End Try
        End Sub
        
        Private Sub ValidaDELETE(ByVal Empresa_ccve as short, ByVal Num_ccve as Integer)
        End Sub

        ''' <summary>
        ''' Collects the name of every required field that is null into a comma-separated list, then
        ''' throws once with that list.
        ''' </summary>
        Private Sub ValidaDadosNotNull(objConfigCapVendaEmpresaInfo as ConfigCapVendaEmpresaInfo)
            Dim mensagem As String = ""
            
            try
                
                ' Descr_ccve is the only field checked. For example, a null Descr_ccve produces
                ' the message "Descr_ccve," with its trailing comma.
                If objConfigCapVendaEmpresaInfo.Descr_ccve Is Nothing Then
                    mensagem += "Descr_ccve,"
                End If
                
                ' The exception gets an empty first argument and the field list as its second.
                If mensagem <> "" Then
                    Throw New ExceptionValoresInvalidos("", mensagem)
                End If
            catch ex as Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Validates the info, then either reuses the loaded row with the same key or appends a new
        ''' row, and copies every column into it. A row that is already loaded is therefore
        ''' overwritten, not duplicated.
        ''' </summary>
        public Overloads sub AddNew(objConfigCapVendaEmpresaInfo as ConfigCapVendaEmpresaInfo)
            Try
                Me.ValidaDados(objConfigCapVendaEmpresaInfo)
                    ' The key lookup runs only when rows are loaded. With no rows, a new row is
                    ' added directly.
                    If Me.RowCount <> 0 Then
                        Me.FindByPrimaryKey(objConfigCapVendaEmpresaInfo)
                        ' EOF after FindByPrimaryKey means no loaded row has that key, so a new
                        ' row is appended. Otherwise the cursor stays on the matching row and that
                        ' row receives the values.
                        If Me.DefaultView.EOF = true Then
                            MyBase.AddNew()
                        End If
                    Else
                        MyBase.AddNew()
                    End If

            		Empresa_ccve = objConfigCapVendaEmpresaInfo.Empresa_ccve
            		Num_ccve = objConfigCapVendaEmpresaInfo.Num_ccve
            		Descr_ccve = objConfigCapVendaEmpresaInfo.Descr_ccve
            		Padrao_ccve = objConfigCapVendaEmpresaInfo.Padrao_ccve
                ' TipoPar_ccve is the only column whose null state is carried over. A null in the
                ' info makes the row's column null, instead of passing through the typed property.
                if objConfigCapVendaEmpresaInfo.IsColumnNull(objConfigCapVendaEmpresaInfo.ColumnNames().TipoPar_ccve) Then
                    Me.SetColumnNull(objConfigCapVendaEmpresaInfo.ColumnNames().TipoPar_ccve)
                Else
            		TipoPar_ccve = objConfigCapVendaEmpresaInfo.TipoPar_ccve
                End If

            Catch ex As Exception
                Throw
            End Try
        End Sub
        
           
        ''' <summary>
        ''' Validation runs before the base Insert, so an info with a null Descr_ccve throws before
        ''' the base Insert is reached.
        ''' </summary>
        Public Sub Insert(objConfigCapVendaEmpresaInfo As ConfigCapVendaEmpresaInfo)
            Try
                Me.ValidaDados(objConfigCapVendaEmpresaInfo)
                MyBase.Insert(objConfigCapVendaEmpresaInfo)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        Public Sub Alter(objConfigCapVendaEmpresaInfo As ConfigCapVendaEmpresaInfo)
            Try
                Me.ValidaDados(objConfigCapVendaEmpresaInfo)
                MyBase.Alter(objConfigCapVendaEmpresaInfo)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Builds an info holding only the two key values and passes it to the info overload, so
        ''' both Delete paths end in the same code.
        ''' </summary>
        Public Sub Delete(ByVal Empresa_ccve As short, ByVal Num_ccve As Integer)
            Try
                Me.ValidaDELETE(Empresa_ccve, Num_ccve)
                Dim ConfigCapVendaEmpresaInfo As ConfigCapVendaEmpresaInfo = New ConfigCapVendaEmpresaInfo()
                
                ConfigCapVendaEmpresaInfo.Empresa_ccve = Empresa_ccve
                ConfigCapVendaEmpresaInfo.Num_ccve = Num_ccve
                
                Me.Delete(ConfigCapVendaEmpresaInfo)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' After MyBase.Delete, removes the row with the same key from the rows loaded in this
        ''' entity and restores the caller's position and filter.
        ''' </summary>
        Public Sub Delete(objConfigCapVendaEmpresaInfo As ConfigCapVendaEmpresaInfo)
            Dim objConfigCapVendaEmpresa As ConfigCapVendaEmpresa = New ConfigCapVendaEmpresa()
            Try
                Me.ValidaDELETE(objConfigCapVendaEmpresaInfo.Empresa_ccve, objConfigCapVendaEmpresaInfo.Num_ccve)
                MyBase.Delete(objConfigCapVendaEmpresaInfo)
                
                ' With no loaded rows there is nothing to remove, so the position and filter are
                ' left alone.
                If Me.RowCount <> 0 Then
                    Me.ArmazenarPosicaoEFiltro()
                    
                    Dim objConfigCapVendaEmpresaInfoClear as ConfigCapVendaEmpresaInfo = New ConfigCapVendaEmpresaInfo()
                    objConfigCapVendaEmpresaInfoClear.Empresa_ccve = objConfigCapVendaEmpresaInfo.Empresa_ccve
                    objConfigCapVendaEmpresaInfoClear.Num_ccve = objConfigCapVendaEmpresaInfo.Num_ccve
                    ' The search uses a fresh info holding only the keys, so the match depends
                    ' only on Empresa_ccve and Num_ccve.
                    Me.FindByPrimaryKey(objConfigCapVendaEmpresaInfoClear)
                
                    ' Only a found row is deleted from the view. AcceptChanges on that row commits
                    ' the removal in the loaded rows.
                    If Not (Me.DefaultView.EOF()) Then
                        Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                        Me.AcceptChanges(AffectEnum.adAffectCurrent)
                    End If
                    ' Runs whether or not a row was found, returning the view to the position and
                    ' filter saved before the search.
                    Me.RestaurarPosicaoFiltro()
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Copies the current row into a new info object. Callers get a default-valued info
        ''' whenever the cursor is off the rows.
        ''' </summary>
        Public Function GetInfoData() As ConfigCapVendaEmpresaInfo
            Dim objConfigCapVendaEmpresaInfo As ConfigCapVendaEmpresaInfo

            objConfigCapVendaEmpresaInfo = New ConfigCapVendaEmpresaInfo()

            ' EOF or BOF means there is no current row. In that case an info with default values
            ' is returned instead of reading a column and failing.
            If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
                
        		objConfigCapVendaEmpresaInfo.Empresa_ccve = Me.Empresa_ccve
        		objConfigCapVendaEmpresaInfo.Num_ccve = Me.Num_ccve
        		objConfigCapVendaEmpresaInfo.Descr_ccve = Me.Descr_ccve
        		objConfigCapVendaEmpresaInfo.Padrao_ccve = Me.Padrao_ccve
                ' A null TipoPar_ccve is not copied, so the info keeps whatever value it had when
                ' it was constructed.
                If Not Me.IsColumnNull(ColumnNames.TipoPar_ccve) Then
        		objConfigCapVendaEmpresaInfo.TipoPar_ccve = Me.TipoPar_ccve
                End If

            End If

            Return objConfigCapVendaEmpresaInfo
        End Function
#End Region
End Class
