' Maps one database table, whose name the constructor stores in QuerySource, onto a
' SqlClientEntity. Typed properties read and write the current row through the base class, and
' string twins translate an empty string to and from a null column. The nested WhereClause,
' AggregateClause and JoinClause classes register column conditions on the entity's shared Query
' object, and each caches the conditions it hands out until its reset or clear routine runs. The
' command builders turn the Parameters definitions into INSERT, UPDATE and DELETE text. The
' methods that take a RespAmbTrabInfo validate required values first and then stage the row
' locally or delegate to the base class. The primary key has three columns, and every key-based
' load, lookup and delete passes exactly those three.
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports Microsoft.VisualBasic
Imports System.Reflection
Imports System
Imports System.Text
Imports System.Collections
Imports System.Collections.Specialized
Imports UAUADODB
Imports System.Runtime.InteropServices


''' <summary>
''' Abstract entity that holds the column accessors, query-building helpers and command builders for
''' this table. The base class owns the recordset, the cursor, Query and the load and save machinery
''' that everything here calls into.
''' </summary>
Public MustInherit Class _RespAmbTrab
    Inherits SqlClientEntity

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters for the entity's query, one property per column. Each property
    ''' registers its WhereParameter with the owning entity's Query under QuerySource and then keeps
    ''' returning that same instance until WhereClauseReset runs.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        ''' <summary>
        ''' Every parameter this clause creates is added to this entity's Query, so a WhereClause
        ''' must not be shared between entities.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

#Region "TearOff's class"

        ''' <summary>
        ''' Raw factory behind the cached WhereClause properties. Each read of a property here
        ''' builds a new Equal WhereParameter and adds it to the query, so reading
        ''' TearOff.Num_ResAmbTr twice leaves two separate conditions on that column. The cached
        ''' properties of the outer class call each factory property only once.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Same pattern for every column: column name from ColumnNames, parameter definition
            ''' from Parameters, Equal as the starting operand, registration under the entity's
            ''' QuerySource, and the new object returned so the caller can set its value.
            ''' </summary>
            Public ReadOnly Property Num_ResAmbTr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_ResAmbTr, Parameters.Num_ResAmbTr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumExpRFun_ResAmbTr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumExpRFun_ResAmbTr, Parameters.NumExpRFun_ResAmbTr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCapRH_ResAmbTr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCapRH_ResAmbTr, Parameters.NumCapRH_ResAmbTr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodResp_ResAmbTr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodResp_ResAmbTr, Parameters.CodResp_ResAmbTr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataInicio_ResAmbTr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataInicio_ResAmbTr, Parameters.DataInicio_ResAmbTr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataTermino_ResAmbTr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataTermino_ResAmbTr, Parameters.DataTermino_ResAmbTr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NisResp_ResAmbTr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NisResp_ResAmbTr, Parameters.NisResp_ResAmbTr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_ResAmbTr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_ResAmbTr, Parameters.DataAlt_ResAmbTr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_ResAmbTr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_ResAmbTr, Parameters.UsrAlt_ResAmbTr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Back reference to the outer clause, used only to reach its private _entity and
            ''' through it the shared Query.
            ''' </summary>
            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' On the first read this creates and registers the condition through TearOff, and every
        ''' later read returns the cached object without registering again. A value or operand set
        ''' on the returned parameter therefore changes the single condition already in the query.
        ''' </summary>
        Public ReadOnly Property Num_ResAmbTr() As WhereParameter
            Get
                If _Num_ResAmbTr_W Is Nothing Then
                    _Num_ResAmbTr_W = Me.TearOff.Num_ResAmbTr
                End If
                Return _Num_ResAmbTr_W
            End Get
        End Property

        Public ReadOnly Property NumExpRFun_ResAmbTr() As WhereParameter
            Get
                If _NumExpRFun_ResAmbTr_W Is Nothing Then
                    _NumExpRFun_ResAmbTr_W = Me.TearOff.NumExpRFun_ResAmbTr
                End If
                Return _NumExpRFun_ResAmbTr_W
            End Get
        End Property

        Public ReadOnly Property NumCapRH_ResAmbTr() As WhereParameter
            Get
                If _NumCapRH_ResAmbTr_W Is Nothing Then
                    _NumCapRH_ResAmbTr_W = Me.TearOff.NumCapRH_ResAmbTr
                End If
                Return _NumCapRH_ResAmbTr_W
            End Get
        End Property

        Public ReadOnly Property CodResp_ResAmbTr() As WhereParameter
            Get
                If _CodResp_ResAmbTr_W Is Nothing Then
                    _CodResp_ResAmbTr_W = Me.TearOff.CodResp_ResAmbTr
                End If
                Return _CodResp_ResAmbTr_W
            End Get
        End Property

        Public ReadOnly Property DataInicio_ResAmbTr() As WhereParameter
            Get
                If _DataInicio_ResAmbTr_W Is Nothing Then
                    _DataInicio_ResAmbTr_W = Me.TearOff.DataInicio_ResAmbTr
                End If
                Return _DataInicio_ResAmbTr_W
            End Get
        End Property

        Public ReadOnly Property DataTermino_ResAmbTr() As WhereParameter
            Get
                If _DataTermino_ResAmbTr_W Is Nothing Then
                    _DataTermino_ResAmbTr_W = Me.TearOff.DataTermino_ResAmbTr
                End If
                Return _DataTermino_ResAmbTr_W
            End Get
        End Property

        Public ReadOnly Property NisResp_ResAmbTr() As WhereParameter
            Get
                If _NisResp_ResAmbTr_W Is Nothing Then
                    _NisResp_ResAmbTr_W = Me.TearOff.NisResp_ResAmbTr
                End If
                Return _NisResp_ResAmbTr_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_ResAmbTr() As WhereParameter
            Get
                If _DataAlt_ResAmbTr_W Is Nothing Then
                    _DataAlt_ResAmbTr_W = Me.TearOff.DataAlt_ResAmbTr
                End If
                Return _DataAlt_ResAmbTr_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_ResAmbTr() As WhereParameter
            Get
                If _UsrAlt_ResAmbTr_W Is Nothing Then
                    _UsrAlt_ResAmbTr_W = Me.TearOff.UsrAlt_ResAmbTr
                End If
                Return _UsrAlt_ResAmbTr_W
            End Get
        End Property

        ''' <summary>
        ''' Cache slots for the nine column properties. Each slot stays Nothing until its property
        ''' is first read and goes back to Nothing in WhereClauseReset.
        ''' </summary>
        Private _Num_ResAmbTr_W As WhereParameter = Nothing
        Private _NumExpRFun_ResAmbTr_W As WhereParameter = Nothing
        Private _NumCapRH_ResAmbTr_W As WhereParameter = Nothing
        Private _CodResp_ResAmbTr_W As WhereParameter = Nothing
        Private _DataInicio_ResAmbTr_W As WhereParameter = Nothing
        Private _DataTermino_ResAmbTr_W As WhereParameter = Nothing
        Private _NisResp_ResAmbTr_W As WhereParameter = Nothing
        Private _DataAlt_ResAmbTr_W As WhereParameter = Nothing
        Private _UsrAlt_ResAmbTr_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both halves are needed. Clearing only the cache would leave old conditions in the Query,
        ''' and flushing only the Query would let the cached properties return parameters that are
        ''' no longer part of it.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_ResAmbTr_W = Nothing
            _NumExpRFun_ResAmbTr_W = Nothing
            _NumCapRH_ResAmbTr_W = Nothing
            _CodResp_ResAmbTr_W = Nothing
            _DataInicio_ResAmbTr_W = Nothing
            _DataTermino_ResAmbTr_W = Nothing
            _NisResp_ResAmbTr_W = Nothing
            _DataAlt_ResAmbTr_W = Nothing
            _UsrAlt_ResAmbTr_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Entity whose Query receives the registrations, set once by the constructor.
        ''' </summary>
        Private _entity As BusinessEntity

        Private _tearOff As TearOffWhereParameter
        ''' <summary>
        ''' Created on first use and kept for the life of the clause, so all tear-off reads share
        ''' one back reference to this clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property
    End Class

#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Aggregate counterpart of WhereClause. Its properties register AggregateParameter objects
    ''' through Query.AddAggregateParameter, which unlike the where registration takes no
    ''' QuerySource argument.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Each property read here creates and registers a new AggregateParameter, so repeated
        ''' reads add repeated aggregates. The cached properties of AggregateClause prevent that for
        ''' ordinary use.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_ResAmbTr() As AggregateParameter
                Get
                    ' The local is named where, but it holds an aggregate parameter built from the
                    ' column name and its Parameters definition only, with no operand.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_ResAmbTr, Parameters.Num_ResAmbTr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumExpRFun_ResAmbTr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumExpRFun_ResAmbTr, Parameters.NumExpRFun_ResAmbTr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCapRH_ResAmbTr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRH_ResAmbTr, Parameters.NumCapRH_ResAmbTr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodResp_ResAmbTr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodResp_ResAmbTr, Parameters.CodResp_ResAmbTr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataInicio_ResAmbTr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataInicio_ResAmbTr, Parameters.DataInicio_ResAmbTr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataTermino_ResAmbTr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataTermino_ResAmbTr, Parameters.DataTermino_ResAmbTr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NisResp_ResAmbTr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NisResp_ResAmbTr, Parameters.NisResp_ResAmbTr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_ResAmbTr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_ResAmbTr, Parameters.DataAlt_ResAmbTr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_ResAmbTr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_ResAmbTr, Parameters.UsrAlt_ResAmbTr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause as AggregateClause
        End Class
#End Region	

        ''' <summary>
        ''' First read registers the aggregate through TearOff, and later reads return the same
        ''' object until AggregateClauseReset clears the slot.
        ''' </summary>
        Public ReadOnly Property Num_ResAmbTr() As AggregateParameter 
            Get
                If _Num_ResAmbTr_W Is Nothing Then
                    _Num_ResAmbTr_W = TearOff.Num_ResAmbTr
                End If
                Return _Num_ResAmbTr_W
            End Get
        End Property

        Public ReadOnly Property NumExpRFun_ResAmbTr() As AggregateParameter 
            Get
                If _NumExpRFun_ResAmbTr_W Is Nothing Then
                    _NumExpRFun_ResAmbTr_W = TearOff.NumExpRFun_ResAmbTr
                End If
                Return _NumExpRFun_ResAmbTr_W
            End Get
        End Property

        Public ReadOnly Property NumCapRH_ResAmbTr() As AggregateParameter 
            Get
                If _NumCapRH_ResAmbTr_W Is Nothing Then
                    _NumCapRH_ResAmbTr_W = TearOff.NumCapRH_ResAmbTr
                End If
                Return _NumCapRH_ResAmbTr_W
            End Get
        End Property

        Public ReadOnly Property CodResp_ResAmbTr() As AggregateParameter 
            Get
                If _CodResp_ResAmbTr_W Is Nothing Then
                    _CodResp_ResAmbTr_W = TearOff.CodResp_ResAmbTr
                End If
                Return _CodResp_ResAmbTr_W
            End Get
        End Property

        Public ReadOnly Property DataInicio_ResAmbTr() As AggregateParameter 
            Get
                If _DataInicio_ResAmbTr_W Is Nothing Then
                    _DataInicio_ResAmbTr_W = TearOff.DataInicio_ResAmbTr
                End If
                Return _DataInicio_ResAmbTr_W
            End Get
        End Property

        Public ReadOnly Property DataTermino_ResAmbTr() As AggregateParameter 
            Get
                If _DataTermino_ResAmbTr_W Is Nothing Then
                    _DataTermino_ResAmbTr_W = TearOff.DataTermino_ResAmbTr
                End If
                Return _DataTermino_ResAmbTr_W
            End Get
        End Property

        Public ReadOnly Property NisResp_ResAmbTr() As AggregateParameter 
            Get
                If _NisResp_ResAmbTr_W Is Nothing Then
                    _NisResp_ResAmbTr_W = TearOff.NisResp_ResAmbTr
                End If
                Return _NisResp_ResAmbTr_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_ResAmbTr() As AggregateParameter 
            Get
                If _DataAlt_ResAmbTr_W Is Nothing Then
                    _DataAlt_ResAmbTr_W = TearOff.DataAlt_ResAmbTr
                End If
                Return _DataAlt_ResAmbTr_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_ResAmbTr() As AggregateParameter 
            Get
                If _UsrAlt_ResAmbTr_W Is Nothing Then
                    _UsrAlt_ResAmbTr_W = TearOff.UsrAlt_ResAmbTr
                End If
                Return _UsrAlt_ResAmbTr_W
            End Get
        End Property

        ''' <summary>
        ''' Per-column caches, Nothing until the matching property is first read.
        ''' </summary>
        Private _Num_ResAmbTr_W As AggregateParameter = Nothing
        Private _NumExpRFun_ResAmbTr_W As AggregateParameter = Nothing
        Private _NumCapRH_ResAmbTr_W As AggregateParameter = Nothing
        Private _CodResp_ResAmbTr_W As AggregateParameter = Nothing
        Private _DataInicio_ResAmbTr_W As AggregateParameter = Nothing
        Private _DataTermino_ResAmbTr_W As AggregateParameter = Nothing
        Private _NisResp_ResAmbTr_W As AggregateParameter = Nothing
        Private _DataAlt_ResAmbTr_W As AggregateParameter = Nothing
        Private _UsrAlt_ResAmbTr_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the local caches and then flushes the aggregate list in the Query, so the next
        ''' property read registers a fresh aggregate instead of reusing one that was flushed.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Num_ResAmbTr_W = Nothing
        _NumExpRFun_ResAmbTr_W = Nothing
        _NumCapRH_ResAmbTr_W = Nothing
        _CodResp_ResAmbTr_W = Nothing
        _DataInicio_ResAmbTr_W = Nothing
        _DataTermino_ResAmbTr_W = Nothing
        _NisResp_ResAmbTr_W = Nothing
        _DataAlt_ResAmbTr_W = Nothing
        _UsrAlt_ResAmbTr_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' Owning entity, whose Query collects the aggregate parameters.
        ''' </summary>
        Private _entity As BusinessEntity
        
        Private _tearOff As TearOffAggregateParameter
        ''' <summary>
        ''' Single lazily created tear-off shared by all the cached aggregate properties.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

    End Class		

#End Region	

#Region "Fields Methods"	

    ''' <summary>
    ''' Holds one Field slot per column. Each accessor passes its slot to the base GetField together
    ''' with the column name, so every typed and string property goes through this object.
    ''' </summary>
    Private fields As New MyFields()

    ''' <summary>
    ''' QuerySource feeds LoadAll, LoadByPrimaryKey, the where registrations and the insert, update
    ''' and delete builders, so it must match the table name in the database.
    ''' </summary>
    Public Sub New() 
        Me.QuerySource = "RespAmbTrab"
    End Sub

''' <summary>
''' Appends a blank row with no validation, unlike the overload that takes a RespAmbTrabInfo.
''' </summary>
Public Overrides Sub AddNew()
    MyBase.AddNew()
End Sub


''' <summary>
''' Loads every row with no parameters. The table name is not bracketed here, unlike the other
''' generated statements.
''' </summary>
Public Function LoadAll() As Boolean
    Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, Nothing, UAUADODB.CommandTypeEnum.adCmdText)
End Function

''' <summary>
''' Arguments arrive in key order NumCapRH, NumExpRFun, Num, but they are added to the dictionary as
''' Num, NumExpRFun, NumCapRH. The dictionary is keyed by parameter objects, not by position.
''' </summary>
Public Overridable Function LoadByPrimaryKey(ByVal NumCapRH_ResAmbTr As Integer, ByVal NumExpRFun_ResAmbTr As Short, ByVal Num_ResAmbTr As Integer) As Boolean

    Dim parametersArray As New System.Collections.Specialized.ListDictionary()
    ' Still empty when the query is first assembled, so the text first ends in "WHERE " and is
    ' completed after GetWherePrimaryKey runs.
    Dim wherePrimaryKey As String = ""

    parametersArray.Add(Parameters.Num_ResAmbTr, Num_ResAmbTr)
    parametersArray.Add(Parameters.NumExpRFun_ResAmbTr, NumExpRFun_ResAmbTr)
    parametersArray.Add(Parameters.NumCapRH_ResAmbTr, NumCapRH_ResAmbTr)

    ' The helper builds a declaration prefix from the three parameters, and that prefix is placed
    ' ahead of the SELECT in the same batch.
    Dim declaredParams As String = UAUADODBUtil.CriaDeclaracaoParametros(parametersArray)
    ' With QuerySource "RespAmbTrab" this yields the declarations followed by "SELECT * FROM
    ' [RespAmbTrab] WHERE ", and the key predicate is appended below.
    Dim query As String = declaredParams &  "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
    wherePrimaryKey = GetWherePrimaryKey()
    query = query + wherePrimaryKey
    ' The same dictionary travels with the text, so the values bound for the declared parameters
    ' are the three key arguments.
    Return MyBase.LoadFromSql(query, parametersArray, UAUADODB.CommandTypeEnum.adCmdText)

End Function

''' <summary>
''' COM-visible mirror of ColumnNames. Instance properties return the same strings as the constants,
''' which COM callers cannot reach because ColumnNames is hidden from COM.
''' </summary>
<ComClass()> Public Class RespAmbTrabColumnNames
    Public Sub New()
    End Sub

    Public ReadOnly Property Num_ResAmbTr() As String
        Get
             Return "Num_ResAmbTr" 
        End Get
    End Property

    Public ReadOnly Property NumExpRFun_ResAmbTr() As String
        Get
             Return "NumExpRFun_ResAmbTr" 
        End Get
    End Property

    Public ReadOnly Property NumCapRH_ResAmbTr() As String
        Get
             Return "NumCapRH_ResAmbTr" 
        End Get
    End Property

    Public ReadOnly Property CodResp_ResAmbTr() As String
        Get
             Return "CodResp_ResAmbTr" 
        End Get
    End Property

    Public ReadOnly Property DataInicio_ResAmbTr() As String
        Get
             Return "DataInicio_ResAmbTr" 
        End Get
    End Property

    Public ReadOnly Property DataTermino_ResAmbTr() As String
        Get
             Return "DataTermino_ResAmbTr" 
        End Get
    End Property

    Public ReadOnly Property NisResp_ResAmbTr() As String
        Get
             Return "NisResp_ResAmbTr" 
        End Get
    End Property

    Public ReadOnly Property DataAlt_ResAmbTr() As String
        Get
             Return "DataAlt_ResAmbTr" 
        End Get
    End Property

    Public ReadOnly Property UsrAlt_ResAmbTr() As String
        Get
             Return "UsrAlt_ResAmbTr" 
        End Get
    End Property

End Class
    ''' <summary>
    ''' One names object per entity, created on the first ColumnNamesCOM call and then reused.
    ''' </summary>
    Private act as RespAmbTrabColumnNames
''' <summary>
''' Lazily creates the COM names object, so repeated calls return the same instance.
''' </summary>
Public Function ColumnNamesCOM() As RespAmbTrabColumnNames
    If act Is Nothing Then
       act = new RespAmbTrabColumnNames()
    End If
    Return act
End Function

''' <summary>
''' Column names used as keys for GetField, IsColumnNull, SetColumnNull and every clause class.
''' GetInsertCommand rebuilds column names by stripping "@" from the Parameters names, so each
''' parameter name must be "@" followed by the matching constant here.
''' </summary>
<ComVisible(False)> Public Class ColumnNames
    Public Const Num_ResAmbTr As String = "Num_ResAmbTr"
        Public Const NumExpRFun_ResAmbTr As String = "NumExpRFun_ResAmbTr"
        Public Const NumCapRH_ResAmbTr As String = "NumCapRH_ResAmbTr"
        Public Const CodResp_ResAmbTr As String = "CodResp_ResAmbTr"
        Public Const DataInicio_ResAmbTr As String = "DataInicio_ResAmbTr"
        Public Const DataTermino_ResAmbTr As String = "DataTermino_ResAmbTr"
        Public Const NisResp_ResAmbTr As String = "NisResp_ResAmbTr"
        Public Const DataAlt_ResAmbTr As String = "DataAlt_ResAmbTr"
        Public Const UsrAlt_ResAmbTr As String = "UsrAlt_ResAmbTr"
End Class

''' <summary>
''' Private holder for the per-column Field slots used by the base GetField calls. It is reachable
''' only through the fields member.
''' </summary>
Private Class MyFields
    Public Property Num_ResAmbTr As UAUADODB.Field
    Public Property NumExpRFun_ResAmbTr As UAUADODB.Field
    Public Property NumCapRH_ResAmbTr As UAUADODB.Field
    Public Property CodResp_ResAmbTr As UAUADODB.Field
    Public Property DataInicio_ResAmbTr As UAUADODB.Field
    Public Property DataTermino_ResAmbTr As UAUADODB.Field
    Public Property NisResp_ResAmbTr As UAUADODB.Field
    Public Property DataAlt_ResAmbTr As UAUADODB.Field
    Public Property UsrAlt_ResAmbTr As UAUADODB.Field
End Class

''' <summary>
''' Integer accessor for the current row. Both directions resolve the column through GetField with
''' the cached slot and the column name, then convert with the base Get or Set helper for the type.
''' </summary>
Public Overridable Property Num_ResAmbTr As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_ResAmbTr, ColumnNames.Num_ResAmbTr))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Num_ResAmbTr, ColumnNames.Num_ResAmbTr), value)
        End Set
    End Property

    ''' <summary>
    ''' Short, matching the SmallInt definition in Parameters, so values outside the Short range
    ''' cannot be assigned through this property.
    ''' </summary>
    Public Overridable Property NumExpRFun_ResAmbTr As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.NumExpRFun_ResAmbTr, ColumnNames.NumExpRFun_ResAmbTr))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.NumExpRFun_ResAmbTr, ColumnNames.NumExpRFun_ResAmbTr), value)
        End Set
    End Property

    Public Overridable Property NumCapRH_ResAmbTr As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCapRH_ResAmbTr, ColumnNames.NumCapRH_ResAmbTr))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumCapRH_ResAmbTr, ColumnNames.NumCapRH_ResAmbTr), value)
        End Set
    End Property

    Public Overridable Property CodResp_ResAmbTr As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodResp_ResAmbTr, ColumnNames.CodResp_ResAmbTr))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.CodResp_ResAmbTr, ColumnNames.CodResp_ResAmbTr), value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime accessor. The RespAmbTrabInfo validation treats the midnight literal on the start
    ''' and change dates as unset.
    ''' </summary>
    Public Overridable Property DataInicio_ResAmbTr As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataInicio_ResAmbTr, ColumnNames.DataInicio_ResAmbTr))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataInicio_ResAmbTr, ColumnNames.DataInicio_ResAmbTr), value)
        End Set
    End Property

    Public Overridable Property DataTermino_ResAmbTr As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataTermino_ResAmbTr, ColumnNames.DataTermino_ResAmbTr))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataTermino_ResAmbTr, ColumnNames.DataTermino_ResAmbTr), value)
        End Set
    End Property

    ''' <summary>
    ''' String accessor, defined in Parameters as VarChar with size 20.
    ''' </summary>
    Public Overridable Property NisResp_ResAmbTr As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.NisResp_ResAmbTr, ColumnNames.NisResp_ResAmbTr))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.NisResp_ResAmbTr, ColumnNames.NisResp_ResAmbTr), value)
        End Set
    End Property

    Public Overridable Property DataAlt_ResAmbTr As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAlt_ResAmbTr, ColumnNames.DataAlt_ResAmbTr))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAlt_ResAmbTr, ColumnNames.DataAlt_ResAmbTr), value)
        End Set
    End Property

    ''' <summary>
    ''' String accessor, defined in Parameters as VarChar with size 8.
    ''' </summary>
    Public Overridable Property UsrAlt_ResAmbTr As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrAlt_ResAmbTr, ColumnNames.UsrAlt_ResAmbTr))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.UsrAlt_ResAmbTr, ColumnNames.UsrAlt_ResAmbTr), value)
        End Set
    End Property


''' <summary>
''' Text view of the column with null mapped to an empty string. Reading a null returns
''' String.Empty, writing "" sets the column to null, and any other text is converted by
''' SetIntegerAsString and stored through the typed property. Because VB string "=" treats Nothing
''' as equal to "", assigning Nothing also nulls the column.
''' </summary>
Public Overridable Property s_Num_ResAmbTr As String
    Get
        If Me.IsColumnNull(ColumnNames.Num_ResAmbTr) Then
            Return String.Empty
        Else
            Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_ResAmbTr, ColumnNames.Num_ResAmbTr))
        End If
    End Get
    Set(ByVal Value As String)
        If String.Empty = value Then
            Me.SetColumnNull(ColumnNames.Num_ResAmbTr)
        Else
            Me.Num_ResAmbTr = MyBase.SetIntegerAsString(value)
        End If
    End Set
End Property
''' <summary>
''' Same null-to-empty mapping, converted through the Short helpers, so text must fit the Short
''' range that NumExpRFun_ResAmbTr uses.
''' </summary>
Public Overridable Property s_NumExpRFun_ResAmbTr As String
    Get
        If Me.IsColumnNull(ColumnNames.NumExpRFun_ResAmbTr) Then
            Return String.Empty
        Else
            Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.NumExpRFun_ResAmbTr, ColumnNames.NumExpRFun_ResAmbTr))
        End If
    End Get
    Set(ByVal Value As String)
        If String.Empty = value Then
            Me.SetColumnNull(ColumnNames.NumExpRFun_ResAmbTr)
        Else
            Me.NumExpRFun_ResAmbTr = MyBase.SetShortAsString(value)
        End If
    End Set
End Property
Public Overridable Property s_NumCapRH_ResAmbTr As String
    Get
        If Me.IsColumnNull(ColumnNames.NumCapRH_ResAmbTr) Then
            Return String.Empty
        Else
            Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCapRH_ResAmbTr, ColumnNames.NumCapRH_ResAmbTr))
        End If
    End Get
    Set(ByVal Value As String)
        If String.Empty = value Then
            Me.SetColumnNull(ColumnNames.NumCapRH_ResAmbTr)
        Else
            Me.NumCapRH_ResAmbTr = MyBase.SetIntegerAsString(value)
        End If
    End Set
End Property
Public Overridable Property s_CodResp_ResAmbTr As String
    Get
        If Me.IsColumnNull(ColumnNames.CodResp_ResAmbTr) Then
            Return String.Empty
        Else
            Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.CodResp_ResAmbTr, ColumnNames.CodResp_ResAmbTr))
        End If
    End Get
    Set(ByVal Value As String)
        If String.Empty = value Then
            Me.SetColumnNull(ColumnNames.CodResp_ResAmbTr)
        Else
            Me.CodResp_ResAmbTr = MyBase.SetIntegerAsString(value)
        End If
    End Set
End Property
''' <summary>
''' Date text follows the same rule: a null date reads as "", and "" or Nothing written here sets
''' the column to null instead of storing a default date.
''' </summary>
Public Overridable Property s_DataInicio_ResAmbTr As String
    Get
        If Me.IsColumnNull(ColumnNames.DataInicio_ResAmbTr) Then
            Return String.Empty
        Else
            Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataInicio_ResAmbTr, ColumnNames.DataInicio_ResAmbTr))
        End If
    End Get
    Set(ByVal Value As String)
        If String.Empty = value Then
            Me.SetColumnNull(ColumnNames.DataInicio_ResAmbTr)
        Else
            Me.DataInicio_ResAmbTr = MyBase.SetDateTimeAsString(value)
        End If
    End Set
End Property
Public Overridable Property s_DataTermino_ResAmbTr As String
    Get
        If Me.IsColumnNull(ColumnNames.DataTermino_ResAmbTr) Then
            Return String.Empty
        Else
            Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataTermino_ResAmbTr, ColumnNames.DataTermino_ResAmbTr))
        End If
    End Get
    Set(ByVal Value As String)
        If String.Empty = value Then
            Me.SetColumnNull(ColumnNames.DataTermino_ResAmbTr)
        Else
            Me.DataTermino_ResAmbTr = MyBase.SetDateTimeAsString(value)
        End If
    End Set
End Property
''' <summary>
''' For string columns this is the only way to tell an empty value from null: the typed
''' NisResp_ResAmbTr setter stores "" as text, while this setter turns "" into null.
''' </summary>
Public Overridable Property s_NisResp_ResAmbTr As String
    Get
        If Me.IsColumnNull(ColumnNames.NisResp_ResAmbTr) Then
            Return String.Empty
        Else
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.NisResp_ResAmbTr, ColumnNames.NisResp_ResAmbTr))
        End If
    End Get
    Set(ByVal Value As String)
        If String.Empty = value Then
            Me.SetColumnNull(ColumnNames.NisResp_ResAmbTr)
        Else
            Me.NisResp_ResAmbTr = MyBase.SetStringAsString(value)
        End If
    End Set
End Property
Public Overridable Property s_DataAlt_ResAmbTr As String
    Get
        If Me.IsColumnNull(ColumnNames.DataAlt_ResAmbTr) Then
            Return String.Empty
        Else
            Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataAlt_ResAmbTr, ColumnNames.DataAlt_ResAmbTr))
        End If
    End Get
    Set(ByVal Value As String)
        If String.Empty = value Then
            Me.SetColumnNull(ColumnNames.DataAlt_ResAmbTr)
        Else
            Me.DataAlt_ResAmbTr = MyBase.SetDateTimeAsString(value)
        End If
    End Set
End Property
Public Overridable Property s_UsrAlt_ResAmbTr As String
    Get
        If Me.IsColumnNull(ColumnNames.UsrAlt_ResAmbTr) Then
            Return String.Empty
        Else
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrAlt_ResAmbTr, ColumnNames.UsrAlt_ResAmbTr))
        End If
    End Get
    Set(ByVal Value As String)
        If String.Empty = value Then
            Me.SetColumnNull(ColumnNames.UsrAlt_ResAmbTr)
        Else
            Me.UsrAlt_ResAmbTr = MyBase.SetStringAsString(value)
        End If
    End Set
End Property
  

''' <summary>
''' One WhereClause per entity, created on first access. Conditions therefore build up across calls
''' until WhereClauseReset is run on it.
''' </summary>
Private _whereClause As WhereClause = Nothing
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
''' One AggregateClause per entity, created on first access and cleared only through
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

''' <summary>
''' Builds a positional INSERT from the full parameter list. For the nine parameters this produces
''' "INSERT INTO [RespAmbTrab] ([Num_ResAmbTr],...,[UsrAlt_ResAmbTr]) VALUES (?,?,?,?,?,?,?,?,?)".
''' Columns and placeholders come from one loop, so their order always matches the order of
''' cmd.Parameters.
''' </summary>
Protected Overrides Function GetInsertCommand() As UAUADODB.Command
Dim cmd As UAUADODB.Command = New UAUADODB.Command()
Dim columns As New StringBuilder()
Dim values As New StringBuilder()

cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
Me.CreateParameters(cmd)

Dim param As UAUADODB.Parameter
For Each param In cmd.Parameters
    columns.Append("[")
    ' Replace strips every "@" in the name. The column name is therefore correct only while the
    ' Parameters names hold a single leading "@".
    columns.Append(param.Name.Replace("@", ""))
    columns.Append("],")
    values.Append("?,")
Next

' ToString(0, Length - 1) drops the trailing comma from each list. CreateParameters always appends
' nine parameters, so neither builder is empty when it is trimmed.
cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1))

Return cmd
End Function    

''' <summary>
''' Uses the same nine parameters as the insert, and the base GetSQLUpdate turns that collection
''' into the UPDATE text.
''' </summary>
Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
Dim cmd As UAUADODB.Command = New UAUADODB.Command()
cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
Me.CreateParameters(cmd)
cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
Return cmd
End Function


''' <summary>
''' Only the three key parameters are appended. A declaration prefix built from them comes first,
''' and the DELETE with the key predicate from GetWherePrimaryKey follows it in the same text.
''' </summary>
Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
Dim sqlWhere As StringBuilder = New StringBuilder()
Dim cmd As UAUADODB.Command = New UAUADODB.Command()
cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

cmd.Parameters.Append(Parameters.Num_ResAmbTr)
cmd.Parameters.Append(Parameters.NumExpRFun_ResAmbTr)
cmd.Parameters.Append(Parameters.NumCapRH_ResAmbTr)

cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

Return cmd
End Function

''' <summary>
''' The append order fixes the column and placeholder order in GetInsertCommand and the parameter
''' order passed to GetSQLUpdate, so reordering these lines changes both commands.
''' </summary>
Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
    cmd.Parameters.Append(Parameters.Num_ResAmbTr)
cmd.Parameters.Append(Parameters.NumExpRFun_ResAmbTr)
cmd.Parameters.Append(Parameters.NumCapRH_ResAmbTr)
cmd.Parameters.Append(Parameters.CodResp_ResAmbTr)
cmd.Parameters.Append(Parameters.DataInicio_ResAmbTr)
cmd.Parameters.Append(Parameters.DataTermino_ResAmbTr)
cmd.Parameters.Append(Parameters.NisResp_ResAmbTr)
cmd.Parameters.Append(Parameters.DataAlt_ResAmbTr)
cmd.Parameters.Append(Parameters.UsrAlt_ResAmbTr)
End Sub

''' <summary>
''' Key columns in the order NumCapRH, NumExpRFun, Num, which matches the argument order of
''' LoadByPrimaryKey and the key-based Delete.
''' </summary>
Protected Overrides Function GetPrimaryKeyFields() As String()
    Return New String() {ColumnNames.NumCapRH_ResAmbTr, ColumnNames.NumExpRFun_ResAmbTr, ColumnNames.Num_ResAmbTr}
End Function

''' <summary>
''' Parameter definitions per column. Every property read calls CriaADODBAParameter again, so each
''' command's Parameters.Append receives the result of its own call. The SQL type matches the typed
''' accessor (Int, SmallInt, DateTime, VarChar), and the size is 0 except for the two VarChar
''' columns.
''' </summary>
<ComVisible(False)> Public Class Parameters
Public Shared ReadOnly Property Num_ResAmbTr As UAUADODB.Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@Num_ResAmbTr", SqlDbType.Int, 0)
        End Get
    End Property
Public Shared ReadOnly Property NumExpRFun_ResAmbTr As UAUADODB.Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@NumExpRFun_ResAmbTr", SqlDbType.SmallInt, 0)
        End Get
    End Property
Public Shared ReadOnly Property NumCapRH_ResAmbTr As UAUADODB.Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH_ResAmbTr", SqlDbType.Int, 0)
        End Get
    End Property
Public Shared ReadOnly Property CodResp_ResAmbTr As UAUADODB.Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@CodResp_ResAmbTr", SqlDbType.Int, 0)
        End Get
    End Property
Public Shared ReadOnly Property DataInicio_ResAmbTr As UAUADODB.Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@DataInicio_ResAmbTr", SqlDbType.DateTime, 0)
        End Get
    End Property
Public Shared ReadOnly Property DataTermino_ResAmbTr As UAUADODB.Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@DataTermino_ResAmbTr", SqlDbType.DateTime, 0)
        End Get
    End Property
Public Shared ReadOnly Property NisResp_ResAmbTr As UAUADODB.Parameter
        Get
            ' Declared with size 20.
            Return UAUADODBUtil.CriaADODBAParameter("@NisResp_ResAmbTr", SqlDbType.VarChar, 20)
        End Get
    End Property
Public Shared ReadOnly Property DataAlt_ResAmbTr As UAUADODB.Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_ResAmbTr", SqlDbType.DateTime, 0)
        End Get
    End Property
Public Shared ReadOnly Property UsrAlt_ResAmbTr As UAUADODB.Parameter
        Get
            ' Declared with size 8.
            Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_ResAmbTr", SqlDbType.VarChar, 8)
        End Get
    End Property
End Class
#End Region	


''' <summary>
''' This positions the cursor by walking from the first row, so the cost grows with Index. With
''' RowCount 3, Index 2 rewinds and moves twice, to the third row. An Index of 3 or more moves
''' twice, which leaves the cursor on the last row. Zero or a negative value leaves it on the
''' first row.
''' </summary>
Public Sub Item(ByVal Index As Integer)
    ' With an empty recordset, any Index of zero or more takes this branch: it rewinds, and the
    ' loop from 0 to -2 runs no times.
    If Index >= Me.RowCount Then
        Me.Rewind()
        Dim i As Integer
        For i = 0 To (Me.RowCount - 2)
            Me.MoveNext()
        Next
    Else
        If Index <= 0 Then
            Me.Rewind()
        Else
            Me.Rewind()
            Dim i As Integer
            For i = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End If
End Sub


'   JOINs define
Private _joins as JoinsProxy
''' <summary>
''' Created and passed to Query.SetJoins on first read only. Later reads return the same proxy, so
''' joins added through it remain the ones the query holds.
''' </summary>
Public ReadOnly Property Joins As JoinsProxy
    Get
        If _joins Is Nothing Then
            _joins = New JoinsProxy()
            Me.Query.SetJoins(_joins)
        End If
        Return _joins
    End Get
    
End Property


'Class para validacao dos dados
Private Sub ValidaDados(objRespAmbTrabInfo As RespAmbTrabInfo)
    Try
        ValidaDadosNotNull(objRespAmbTrabInfo)
    Catch ex As Exception
        Throw
    End Try

End Sub

Private Sub ValidaDELETE(NumCapRH_ResAmbTr as Integer, NumExpRFun_ResAmbTr as Int16,Num_ResAmbTr as Integer)
    Try
    Catch ex As Exception
        Throw
    End Try

End Sub


''' <summary>
''' Gathers the names of missing required values before throwing once. The start and change dates
''' count as missing when they equal the midnight literal, and the user field counts as missing only
''' when it is Nothing, so an empty string passes. With all three missing, the list is
''' "DataInicio_ResAmbTr,DataAlt_ResAmbTr,UsrAlt_ResAmbTr," including the trailing comma.
''' </summary>
Private Sub ValidaDadosNotNull(objRespAmbTrabInfo As RespAmbTrabInfo)
    Dim CamposNulos As String = ""
    Try
        If objRespAmbTrabInfo.DataInicio_ResAmbTr = "#12:00:00 AM#" Then
            CamposNulos += "DataInicio_ResAmbTr,"
        End If
        If objRespAmbTrabInfo.DataAlt_ResAmbTr = "#12:00:00 AM#" Then
            CamposNulos += "DataAlt_ResAmbTr,"
        End If
        If objRespAmbTrabInfo.UsrAlt_ResAmbTr Is Nothing Then
            CamposNulos += "UsrAlt_ResAmbTr,"
        End If

        ' Throws only when at least one name was collected. The list goes in as the second
        ' argument to ExceptionValoresInvalidos, and the first argument is empty.
        If CamposNulos <> "" Then
            Throw New ExceptionValoresInvalidos("", CamposNulos)
        End If

    Catch ex As Exception
        Throw
    End Try

End Sub

''' <summary>
''' Stages the info values in the local recordset as an add-or-overwrite. After validation, when
''' rows are loaded it looks the key up: if that lookup leaves the view at EOF, a new row is
''' appended, otherwise the found row stays current and its values are overwritten. An empty
''' recordset always gets a new row. This method itself issues no command.
''' </summary>
Public Overloads Sub AddNew(objRespAmbTrabInfo As RespAmbTrabInfo)
    Try
        ValidaDados(objRespAmbTrabInfo)


        If Me.RowCount <> 0 Then
            Me.FindByPrimaryKey(objRespAmbTrabInfo)

            If Me.DefaultView.EOF Then
                MyBase.AddNew()
            End If

        Else
            MyBase.AddNew()
        End If

        ' All key and required columns are copied straight across, so the current row ends up with
        ' the info object's values whether it was just added or found.
        Me.Num_ResAmbTr = objRespAmbTrabInfo.Num_ResAmbTr
        Me.NumExpRFun_ResAmbTr = objRespAmbTrabInfo.NumExpRFun_ResAmbTr
        Me.NumCapRH_ResAmbTr = objRespAmbTrabInfo.NumCapRH_ResAmbTr
        Me.CodResp_ResAmbTr = objRespAmbTrabInfo.CodResp_ResAmbTr
        Me.DataInicio_ResAmbTr = objRespAmbTrabInfo.DataInicio_ResAmbTr
        ' The two optional columns mirror the info object's null state. A null there stays null
        ' here instead of being written as a default date or string.
        If (objRespAmbTrabInfo.IsColumnNull(objRespAmbTrabInfo.ColumnNames.DataTermino_ResAmbTr)) Then
            Me.SetColumnNull(objRespAmbTrabInfo.ColumnNames.DataTermino_ResAmbTr)
        Else
            Me.DataTermino_ResAmbTr = objRespAmbTrabInfo.DataTermino_ResAmbTr
        End If
        If (objRespAmbTrabInfo.IsColumnNull(objRespAmbTrabInfo.ColumnNames.NisResp_ResAmbTr)) Then
            Me.SetColumnNull(objRespAmbTrabInfo.ColumnNames.NisResp_ResAmbTr)
        Else
            Me.NisResp_ResAmbTr = objRespAmbTrabInfo.NisResp_ResAmbTr
        End If
        Me.DataAlt_ResAmbTr = objRespAmbTrabInfo.DataAlt_ResAmbTr
        Me.UsrAlt_ResAmbTr = objRespAmbTrabInfo.UsrAlt_ResAmbTr

    Catch ex As Exception
        Throw
    End Try
End Sub


''' <summary>
''' Validation runs first, so invalid data never reaches the base Insert.
''' </summary>
Public Sub Insert(objRespAmbTrabInfo As RespAmbTrabInfo)

    Try
        ValidaDados(objRespAmbTrabInfo)


        MyBase.Insert(objRespAmbTrabInfo)

    Catch ex As Exception
        Throw
    End Try

End Sub

''' <summary>
''' Same order as Insert: required-field validation, then the base Alter with the whole info object.
''' </summary>
Public Sub Alter(objRespAmbTrabInfo As RespAmbTrabInfo)

    Try
        ValidaDados(objRespAmbTrabInfo)


        MyBase.Alter(objRespAmbTrabInfo)

    Catch ex As Exception
        Throw
    End Try

End Sub

''' <summary>
''' Builds an info object holding only the three key values and passes it to the other Delete
''' overload. The non-key validation in ValidaDados is not applied on this path.
''' </summary>
Public Sub Delete(NumCapRH_ResAmbTr as Integer, NumExpRFun_ResAmbTr as Int16,Num_ResAmbTr as Integer)

    Try
        ValidaDELETE(NumCapRH_ResAmbTr, NumExpRFun_ResAmbTr, Num_ResAmbTr)

        Dim objRespAmbTrab As New RespAmbTrabInfo()

        objRespAmbTrab.Num_ResAmbTr = Num_ResAmbTr

        objRespAmbTrab.NumExpRFun_ResAmbTr = NumExpRFun_ResAmbTr

        objRespAmbTrab.NumCapRH_ResAmbTr = NumCapRH_ResAmbTr

        Me.Delete(objRespAmbTrab)


    Catch ex As Exception
        Throw
    End Try


End Sub

''' <summary>
''' Deletes through the base class, then keeps the loaded recordset consistent. When rows are loaded
''' it saves the cursor and filter, finds the row by key, removes it and accepts that change, then
''' restores the saved state. The restore is needed because the key lookup moves the cursor and
''' filter away from where the caller left them.
''' </summary>
Public Sub Delete(objRespAmbTrabInfo As RespAmbTrabInfo)
    Dim objRespAmbTrab as new RespAmbTrab()
    
    

    Try
        ValidaDELETE(objRespAmbTrabInfo.NumCapRH_ResAmbTr, objRespAmbTrabInfo.NumExpRFun_ResAmbTr, objRespAmbTrabInfo.Num_ResAmbTr)

        MyBase.Delete(objRespAmbTrabInfo)

        If Me.RowCount <> 0 Then    'se tem informação na base
            Me.ArmazenarPosicaoEFiltro()
            ' A separate object holding only the key columns is used for the lookup, so the values
            ' searched for are exactly the three keys.
            Dim objRespAmbTrabInfoAux As New RespAmbTrabInfo()
            objRespAmbTrabInfoAux.Num_ResAmbTr = objRespAmbTrabInfo.Num_ResAmbTr
            objRespAmbTrabInfoAux.NumExpRFun_ResAmbTr = objRespAmbTrabInfo.NumExpRFun_ResAmbTr
            objRespAmbTrabInfoAux.NumCapRH_ResAmbTr = objRespAmbTrabInfo.NumCapRH_ResAmbTr
            Me.FindByPrimaryKey(objRespAmbTrabInfoAux)
            If Me.DefaultView.EOF = False Then
                ' Both calls are limited to the current row, so only the row the lookup found is
                ' removed, and accepting the change means it is no longer pending in the
                ' recordset.
                Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
            End If
            Me.RestaurarPosicaoFiltro()
        End If

    Catch ex As Exception
        Throw
    End Try
End Sub

Public Function GetInfoData() As RespAmbTrabInfo
    Dim objRespAmbTrabInfo As New RespAmbTrabInfo()

    ' The fields are copied only when there is a current row (neither BOF nor EOF); otherwise
    ' an info object with default values is returned.
    If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then

        objRespAmbTrabInfo.Num_ResAmbTr = Me.Num_ResAmbTr
        objRespAmbTrabInfo.NumExpRFun_ResAmbTr = Me.NumExpRFun_ResAmbTr
        objRespAmbTrabInfo.NumCapRH_ResAmbTr = Me.NumCapRH_ResAmbTr
        objRespAmbTrabInfo.CodResp_ResAmbTr = Me.CodResp_ResAmbTr
        objRespAmbTrabInfo.DataInicio_ResAmbTr = Me.DataInicio_ResAmbTr
        ' When these optional columns are null, the info object's fields are left unassigned
        ' instead of receiving converted values.
        If Not Me.IsColumnNull(ColumnNames.DataTermino_ResAmbTr) Then
            objRespAmbTrabInfo.DataTermino_ResAmbTr = Me.DataTermino_ResAmbTr
        End If
        If Not Me.IsColumnNull(ColumnNames.NisResp_ResAmbTr) Then
            objRespAmbTrabInfo.NisResp_ResAmbTr = Me.NisResp_ResAmbTr
        End If
        objRespAmbTrabInfo.DataAlt_ResAmbTr = Me.DataAlt_ResAmbTr
        objRespAmbTrabInfo.UsrAlt_ResAmbTr = Me.UsrAlt_ResAmbTr
    End If

    Return objRespAmbTrabInfo
End Function

#Region "Join Clause section"
''' <summary>
''' Wraps one JoinParameter from the entity's join list and hands out join conditions per column of
''' this table. The conditions live in the wrapped parameter's JoinConditions dictionary, and this
''' wrapper caches the ones it has returned.
''' </summary>
<ComVisible(False)>
Public Class JoinClause

#Region "TearOff's class"

    ''' <summary>
    ''' Unlike the where and aggregate tear-offs, each property here first checks JoinConditions by
    ''' column name and reuses any existing entry. Repeated reads therefore never add a second
    ''' condition for the same column, even from a new JoinClause wrapper around the same
    ''' JoinParameter.
    ''' </summary>
    <ComVisible(False)>
    Public Class TearOffJoinParameter

        Public Sub New(ByVal clause As JoinParameter)
            Me._clause = clause
        End Sub
    
    
        ''' <summary>
        ''' Same for every column: the dictionary key is the bare column name, the new condition
        ''' starts with Equal, and "RespAmbTrab" is passed as the table argument.
        ''' </summary>
        Public ReadOnly Property Num_ResAmbTr() As JoinCondition
            Get
                Dim where As JoinCondition
                If _clause.JoinConditions.ContainsKey(ColumnNames.Num_ResAmbTr)
                where = _clause.JoinConditions(ColumnNames.Num_ResAmbTr)
                Else
                where = New JoinCondition(ColumnNames.Num_ResAmbTr, Parameters.Num_ResAmbTr, "", WhereParameter.Operand.Equal, False, Nothing, "RespAmbTrab")
                Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property NumExpRFun_ResAmbTr() As JoinCondition
            Get
                Dim where As JoinCondition
                If _clause.JoinConditions.ContainsKey(ColumnNames.NumExpRFun_ResAmbTr)
                where = _clause.JoinConditions(ColumnNames.NumExpRFun_ResAmbTr)
                Else
                where = New JoinCondition(ColumnNames.NumExpRFun_ResAmbTr, Parameters.NumExpRFun_ResAmbTr, "", WhereParameter.Operand.Equal, False, Nothing, "RespAmbTrab")
                Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property NumCapRH_ResAmbTr() As JoinCondition
            Get
                Dim where As JoinCondition
                If _clause.JoinConditions.ContainsKey(ColumnNames.NumCapRH_ResAmbTr)
                where = _clause.JoinConditions(ColumnNames.NumCapRH_ResAmbTr)
                Else
                where = New JoinCondition(ColumnNames.NumCapRH_ResAmbTr, Parameters.NumCapRH_ResAmbTr, "", WhereParameter.Operand.Equal, False, Nothing, "RespAmbTrab")
                Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property CodResp_ResAmbTr() As JoinCondition
            Get
                Dim where As JoinCondition
                If _clause.JoinConditions.ContainsKey(ColumnNames.CodResp_ResAmbTr)
                where = _clause.JoinConditions(ColumnNames.CodResp_ResAmbTr)
                Else
                where = New JoinCondition(ColumnNames.CodResp_ResAmbTr, Parameters.CodResp_ResAmbTr, "", WhereParameter.Operand.Equal, False, Nothing, "RespAmbTrab")
                Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property DataInicio_ResAmbTr() As JoinCondition
            Get
                Dim where As JoinCondition
                If _clause.JoinConditions.ContainsKey(ColumnNames.DataInicio_ResAmbTr)
                where = _clause.JoinConditions(ColumnNames.DataInicio_ResAmbTr)
                Else
                where = New JoinCondition(ColumnNames.DataInicio_ResAmbTr, Parameters.DataInicio_ResAmbTr, "", WhereParameter.Operand.Equal, False, Nothing, "RespAmbTrab")
                Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property DataTermino_ResAmbTr() As JoinCondition
            Get
                Dim where As JoinCondition
                If _clause.JoinConditions.ContainsKey(ColumnNames.DataTermino_ResAmbTr)
                where = _clause.JoinConditions(ColumnNames.DataTermino_ResAmbTr)
                Else
                where = New JoinCondition(ColumnNames.DataTermino_ResAmbTr, Parameters.DataTermino_ResAmbTr, "", WhereParameter.Operand.Equal, False, Nothing, "RespAmbTrab")
                Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property NisResp_ResAmbTr() As JoinCondition
            Get
                Dim where As JoinCondition
                If _clause.JoinConditions.ContainsKey(ColumnNames.NisResp_ResAmbTr)
                where = _clause.JoinConditions(ColumnNames.NisResp_ResAmbTr)
                Else
                where = New JoinCondition(ColumnNames.NisResp_ResAmbTr, Parameters.NisResp_ResAmbTr, "", WhereParameter.Operand.Equal, False, Nothing, "RespAmbTrab")
                Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property DataAlt_ResAmbTr() As JoinCondition
            Get
                Dim where As JoinCondition
                If _clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_ResAmbTr)
                where = _clause.JoinConditions(ColumnNames.DataAlt_ResAmbTr)
                Else
                where = New JoinCondition(ColumnNames.DataAlt_ResAmbTr, Parameters.DataAlt_ResAmbTr, "", WhereParameter.Operand.Equal, False, Nothing, "RespAmbTrab")
                Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property UsrAlt_ResAmbTr() As JoinCondition
            Get
                Dim where As JoinCondition
                If _clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_ResAmbTr)
                where = _clause.JoinConditions(ColumnNames.UsrAlt_ResAmbTr)
                Else
                where = New JoinCondition(ColumnNames.UsrAlt_ResAmbTr, Parameters.UsrAlt_ResAmbTr, "", WhereParameter.Operand.Equal, False, Nothing, "RespAmbTrab")
                Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property


        ''' <summary>
        ''' The JoinParameter whose JoinConditions dictionary is searched and added to.
        ''' </summary>
        Private _clause as JoinParameter
    End Class
#End Region

    ''' <summary>
    ''' The wrapper holds no conditions of its own. Everything is added to and read from the
    ''' supplied JoinParameter.
    ''' </summary>
    Public Sub New(ByVal JParameter As JoinParameter)
        Me._joinparameter = JParameter
    End Sub

    ''' <summary>
    ''' Adiciona uma coluna no select do join.
    ''' </summary>
    ''' <param name="ColumnName">Nome da coluna para select</param>
    Public Sub AddResultColumn(ByVal ColumnName As String)
        ' Adds the column to the joined table's result columns, and ClearResultColumn removes them
        ' all again.
        Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
    End Sub

    ''' <summary>
    ''' Limpa todas as colunas adicionada(s) ao select do join.
    ''' </summary>
    Public Sub ClearResultColumn()
        Me._joinparameter.ClearResultColumnFromJoinedTable()
    End Sub

    ''' <summary>
    ''' Clears the dictionary and the cached properties together. If the caches were kept, the
    ''' properties would keep returning conditions that were no longer in the join.
    ''' </summary>
    Protected Sub ClearJoinConditions()
        Me._joinparameter.JoinConditions.Clear()
        Me._Num_ResAmbTr_J = Nothing
        Me._NumExpRFun_ResAmbTr_J = Nothing
        Me._NumCapRH_ResAmbTr_J = Nothing
        Me._CodResp_ResAmbTr_J = Nothing
        Me._DataInicio_ResAmbTr_J = Nothing
        Me._DataTermino_ResAmbTr_J = Nothing
        Me._NisResp_ResAmbTr_J = Nothing
        Me._DataAlt_ResAmbTr_J = Nothing
        Me._UsrAlt_ResAmbTr_J = Nothing
    End Sub

    Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter as UAUADODB.Parameter, optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) as JoinCondition
        Dim JoinConditionReturned as JoinCondition
        Dim KeyIndex as String
        If FromJoinClause is Nothing 
            ' A Nothing FromJoinClause gives the same key the tear-off properties use, so
            ' AddJoinCondition(Nothing, Parameters.Num_ResAmbTr) returns the very condition that
            ' Num_ResAmbTr would return when that condition already exists.
            KeyIndex = ColumnParameter.Name.Replace("@", "") 
        Else
            KeyIndex = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]" 
        End If
        If  _joinparameter.JoinConditions.ContainsKey(KeyIndex)
            JoinConditionReturned = _joinparameter.JoinConditions(KeyIndex)
        Else
            ' New conditions made here get Nothing as the last argument, where the tear-off
            ' properties pass "RespAmbTrab".
            JoinConditionReturned = New JoinCondition(KeyIndex, ColumnParameter, "", Operand, False, Nothing, Nothing)
        	_joinparameter.AddJoinCondition(JoinConditionReturned)
        End If            
        Return JoinConditionReturned
    End Function

    ''' <summary>
    ''' First read goes through TearOff, which may return a condition already in the dictionary, and
    ''' later reads on this wrapper return the cached object.
    ''' </summary>
    Public ReadOnly Property Num_ResAmbTr() As JoinCondition
        Get
            If _Num_ResAmbTr_J Is Nothing
                _Num_ResAmbTr_J = Me.TearOff.Num_ResAmbTr
            End If
            Return _Num_ResAmbTr_J
        End Get
    End Property

    Public ReadOnly Property NumExpRFun_ResAmbTr() As JoinCondition
        Get
            If _NumExpRFun_ResAmbTr_J Is Nothing
                _NumExpRFun_ResAmbTr_J = Me.TearOff.NumExpRFun_ResAmbTr
            End If
            Return _NumExpRFun_ResAmbTr_J
        End Get
    End Property

    Public ReadOnly Property NumCapRH_ResAmbTr() As JoinCondition
        Get
            If _NumCapRH_ResAmbTr_J Is Nothing
                _NumCapRH_ResAmbTr_J = Me.TearOff.NumCapRH_ResAmbTr
            End If
            Return _NumCapRH_ResAmbTr_J
        End Get
    End Property

    Public ReadOnly Property CodResp_ResAmbTr() As JoinCondition
        Get
            If _CodResp_ResAmbTr_J Is Nothing
                _CodResp_ResAmbTr_J = Me.TearOff.CodResp_ResAmbTr
            End If
            Return _CodResp_ResAmbTr_J
        End Get
    End Property

    Public ReadOnly Property DataInicio_ResAmbTr() As JoinCondition
        Get
            If _DataInicio_ResAmbTr_J Is Nothing
                _DataInicio_ResAmbTr_J = Me.TearOff.DataInicio_ResAmbTr
            End If
            Return _DataInicio_ResAmbTr_J
        End Get
    End Property

    Public ReadOnly Property DataTermino_ResAmbTr() As JoinCondition
        Get
            If _DataTermino_ResAmbTr_J Is Nothing
                _DataTermino_ResAmbTr_J = Me.TearOff.DataTermino_ResAmbTr
            End If
            Return _DataTermino_ResAmbTr_J
        End Get
    End Property

    Public ReadOnly Property NisResp_ResAmbTr() As JoinCondition
        Get
            If _NisResp_ResAmbTr_J Is Nothing
                _NisResp_ResAmbTr_J = Me.TearOff.NisResp_ResAmbTr
            End If
            Return _NisResp_ResAmbTr_J
        End Get
    End Property

    Public ReadOnly Property DataAlt_ResAmbTr() As JoinCondition
        Get
            If _DataAlt_ResAmbTr_J Is Nothing
                _DataAlt_ResAmbTr_J = Me.TearOff.DataAlt_ResAmbTr
            End If
            Return _DataAlt_ResAmbTr_J
        End Get
    End Property

    Public ReadOnly Property UsrAlt_ResAmbTr() As JoinCondition
        Get
            If _UsrAlt_ResAmbTr_J Is Nothing
                _UsrAlt_ResAmbTr_J = Me.TearOff.UsrAlt_ResAmbTr
            End If
            Return _UsrAlt_ResAmbTr_J
        End Get
    End Property

    ''' <summary>
    ''' Per-wrapper caches. JoinsProxy builds a new JoinClause for each indexer read, so these
    ''' caches last only as long as the wrapper they belong to, while the dictionary keeps the
    ''' conditions themselves.
    ''' </summary>
    Private _Num_ResAmbTr_J As JoinCondition = Nothing
    Private _NumExpRFun_ResAmbTr_J As JoinCondition = Nothing
    Private _NumCapRH_ResAmbTr_J As JoinCondition = Nothing
    Private _CodResp_ResAmbTr_J As JoinCondition = Nothing
    Private _DataInicio_ResAmbTr_J As JoinCondition = Nothing
    Private _DataTermino_ResAmbTr_J As JoinCondition = Nothing
    Private _NisResp_ResAmbTr_J As JoinCondition = Nothing
    Private _DataAlt_ResAmbTr_J As JoinCondition = Nothing
    Private _UsrAlt_ResAmbTr_J As JoinCondition = Nothing

    Private _joinparameter As JoinParameter

    Private _tearOff As TearOffJoinParameter
    ''' <summary>
    ''' The tear-off receives the JoinParameter rather than this clause, so its lookups and
    ''' additions act directly on the shared dictionary.
    ''' </summary>
    Public ReadOnly Property TearOff As TearOffJoinParameter
        Get
            If _tearOff Is Nothing Then
                _tearOff = new TearOffJoinParameter(_joinparameter)
            End If

            Return _tearOff
        End Get
    End Property
End Class
#End Region

#Region "JoinProxy"
''' <summary>
''' Join list attached to the entity's Query by the Joins property, with an indexer that returns
''' this table's JoinClause view of a join.
''' </summary>
<ComVisible(False)>
Public Class JoinsProxy
    Inherits ListJoinsParameter

Public Sub New()
    MyBase.New
    End Sub
''' <summary>
''' Returns a new JoinClause around the stored JoinParameter on every call, or Nothing when the
''' alias is absent. Callers must check for Nothing before reading condition properties.
''' </summary>
Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias as String) As JoinClause
    Get
        Dim joinClauseItem as JoinClause
        if Me.contains(JoinedAlias)
            joinClauseItem = New JoinClause(MyBase.Item(JoinedAlias))
        Else
            joinClauseItem = Nothing
        End If
        Return joinClauseItem
    End Get
End Property
End Class
#End Region

End Class
