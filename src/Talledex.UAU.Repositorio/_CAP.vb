' Defines an abstract data entity over the CAP table, which has five columns and uses Codigo_cger
' as its single primary key. Typed and string-form properties read and write the current row
' through the base entity's field helpers. Nested Where, Aggregate and Join builders register
' parameters on the base Query object, and their column properties cache what they hand out. Load
' and command-building methods produce ADO text commands whose parameters are appended in a fixed
' column order. The public AddNew, Insert, Alter and Delete overloads check a CAPInfo before
' passing it to the base class, and Delete also removes the matching row from the locally loaded
' set.
Option Strict On

Imports System.Collections.Specialized
Imports System.Data.SqlClient
Imports System.Text

Imports System.Runtime.InteropServices


Imports Talledex.UAU.DAL
Imports UAUADODB



''' <summary>
''' Subclasses supply the concrete entity. The constructor fixes QuerySource so that generated SQL
''' and where registrations target the CAP table.
''' </summary>
Public MustInherit Class _CAP
    Inherits SqlClientEntity

    Public Sub New()
        ' LoadAll, LoadByPrimaryKey, the insert and delete builders and every where registration
        ' read QuerySource, so it has to be set before any of them run.
        Me.QuerySource = "CAP"
    End Sub

    Public Overrides Sub AddNew()
        ' Adds a blank row through the base entity. The CAPInfo overload further down calls the
        ' base version directly when it needs a new row.
        MyBase.AddNew()
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Builds filters for the entity's query. Each column property hands out one WhereParameter,
    ''' created on first access through the tear-off, so reading Where.Codigo_cger twice registers
    ''' only one condition.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                ' The tear-off is created once per clause and is shared by all the caching
                ' properties below.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
        ''' <summary>
        ''' Every property here creates a new equality WhereParameter, registers it on the owning
        ''' entity's Query under QuerySource, and returns it so the caller can set its value or
        ''' operand. Because nothing is cached at this level, reading a property twice adds two
        ''' conditions. Going through TearOff directly is therefore the way to put more than one
        ''' condition on the same column.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Codigo_cger() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Codigo_cger, Parameters.Codigo_cger, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Desc_cger() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Desc_cger, Parameters.Desc_cger, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoCap_Cger() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoCap_Cger, Parameters.TipoCap_Cger, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_cger() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_cger, Parameters.AtInat_cger, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_Cger() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_Cger, Parameters.Anexos_Cger, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class
#End Region 

        ''' <summary>
        ''' Caches the first tear-off result, so later reads return the same registered parameter
        ''' instead of adding another. After WhereClauseReset, the next read registers a fresh one.
        ''' </summary>
        Public ReadOnly Property Codigo_cger() As WhereParameter 
            Get
                If _Codigo_cger_W Is Nothing Then
                    _Codigo_cger_W = TearOff.Codigo_cger
                End If
                Return _Codigo_cger_W
            End Get
        End Property

        Public ReadOnly Property Desc_cger() As WhereParameter 
            Get
                If _Desc_cger_W Is Nothing Then
                    _Desc_cger_W = TearOff.Desc_cger
                End If
                Return _Desc_cger_W
            End Get
        End Property

        Public ReadOnly Property TipoCap_Cger() As WhereParameter 
            Get
                If _TipoCap_Cger_W Is Nothing Then
                    _TipoCap_Cger_W = TearOff.TipoCap_Cger
                End If
                Return _TipoCap_Cger_W
            End Get
        End Property

        Public ReadOnly Property AtInat_cger() As WhereParameter 
            Get
                If _AtInat_cger_W Is Nothing Then
                    _AtInat_cger_W = TearOff.AtInat_cger
                End If
                Return _AtInat_cger_W
            End Get
        End Property

        Public ReadOnly Property Anexos_Cger() As WhereParameter 
            Get
                If _Anexos_Cger_W Is Nothing Then
                    _Anexos_Cger_W = TearOff.Anexos_Cger
                End If
                Return _Anexos_Cger_W
            End Get
        End Property

        Private _Codigo_cger_W As WhereParameter = Nothing
        Private _Desc_cger_W As WhereParameter = Nothing
        Private _TipoCap_Cger_W As WhereParameter = Nothing
        Private _AtInat_cger_W As WhereParameter = Nothing
        Private _Anexos_Cger_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the cached parameters and empties the query's where list together. Clearing only
        ''' the caches would leave the old conditions in the query, and the next property reads
        ''' would add new ones beside them.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Codigo_cger_W = Nothing
            _Desc_cger_W = Nothing
            _TipoCap_Cger_W = Nothing
            _AtInat_cger_W = Nothing
            _Anexos_Cger_W = Nothing
                Me._entity.Query.FlushWhereParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class  

    ''' <summary>
    ''' Created once per entity, so the cached where parameters survive between accesses until
    ''' WhereClauseReset is called.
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

#Region "Aggregate Clause"
    ''' <summary>
    ''' Follows the same pattern as WhereClause, but for aggregate columns. Properties cache one
    ''' AggregateParameter per column, the tear-off registers a new one through
    ''' AddAggregateParameter on every access, and AggregateClauseReset clears both the caches and
    ''' the query's aggregate list.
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
        
#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Each property builds an AggregateParameter from the column name and its typed parameter,
        ''' with no operand, and registers it on the entity's Query before returning it.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
    
            Public ReadOnly Property Codigo_cger() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Codigo_cger, Parameters.Codigo_cger)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Desc_cger() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Desc_cger, Parameters.Desc_cger)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoCap_Cger() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoCap_Cger, Parameters.TipoCap_Cger)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_cger() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_cger, Parameters.AtInat_cger)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_Cger() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_Cger, Parameters.Anexos_Cger)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class
    #End Region 	

        ''' <summary>
        ''' Caches the first aggregate parameter for this column, so repeated reads do not register
        ''' it twice.
        ''' </summary>
        Public ReadOnly Property Codigo_cger() As AggregateParameter 
            Get
                If _Codigo_cger_W Is Nothing Then
                    _Codigo_cger_W = TearOff.Codigo_cger
                End If
                Return _Codigo_cger_W
            End Get
        End Property

        Public ReadOnly Property Desc_cger() As AggregateParameter 
            Get
                If _Desc_cger_W Is Nothing Then
                    _Desc_cger_W = TearOff.Desc_cger
                End If
                Return _Desc_cger_W
            End Get
        End Property

        Public ReadOnly Property TipoCap_Cger() As AggregateParameter 
            Get
                If _TipoCap_Cger_W Is Nothing Then
                    _TipoCap_Cger_W = TearOff.TipoCap_Cger
                End If
                Return _TipoCap_Cger_W
            End Get
        End Property

        Public ReadOnly Property AtInat_cger() As AggregateParameter 
            Get
                If _AtInat_cger_W Is Nothing Then
                    _AtInat_cger_W = TearOff.AtInat_cger
                End If
                Return _AtInat_cger_W
            End Get
        End Property

        Public ReadOnly Property Anexos_Cger() As AggregateParameter 
            Get
                If _Anexos_Cger_W Is Nothing Then
                    _Anexos_Cger_W = TearOff.Anexos_Cger
                End If
                Return _Anexos_Cger_W
            End Get
        End Property

        Private _Codigo_cger_W As AggregateParameter = Nothing
        Private _Desc_cger_W As AggregateParameter = Nothing
        Private _TipoCap_Cger_W As AggregateParameter = Nothing
        Private _AtInat_cger_W As AggregateParameter = Nothing
        Private _Anexos_Cger_W As AggregateParameter = Nothing
        ''' <summary>
        ''' The caches and the query's aggregate list must be cleared together, for the same reason
        ''' as in WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Codigo_cger_W = Nothing
        _Desc_cger_W = Nothing
        _TipoCap_Cger_W = Nothing
        _AtInat_cger_W = Nothing
        _Anexos_Cger_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Created once per entity, so the cached aggregate parameters persist until
    ''' AggregateClauseReset is called.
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

#Region "Where Join Clause (Return Entity)"
    ''' <summary>
    ''' Wraps one JoinParameter taken from Joins. Unlike the where builder, the tear-off first looks
    ''' the column up in JoinConditions and reuses any condition it finds. JoinsProxy builds a new
    ''' JoinClause on every lookup, so the per-instance caches below start empty each time, and that
    ''' lookup is what keeps a second wrapper from adding a duplicate.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause
            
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
        
#Region "TearOff's"
        ''' <summary>
        ''' Each property returns the join condition stored under the bare column name. If none
        ''' exists, it creates an equality condition tagged with the CAP table, adds it to the join
        ''' parameter and returns it.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
    
                                                                  
            Public ReadOnly Property Codigo_cger() As JoinCondition
            Get
                Dim where As JoinCondition
                ' The lookup key is the same column-name constant that is passed as the first
                ' argument of the new condition below.
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Codigo_cger) Then
                    where = CType(Me._clause.JoinConditions(ColumnNames.Codigo_cger), JoinCondition)
                Else
                    where = New JoinCondition(ColumnNames.Codigo_cger, Parameters.Codigo_cger, "", WhereParameter.Operand.Equal, False, Nothing, "CAP")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
            End Property

            Public ReadOnly Property Desc_cger() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Desc_cger) Then
                    where = CType(Me._clause.JoinConditions(ColumnNames.Desc_cger), JoinCondition)
                Else
                    where = New JoinCondition(ColumnNames.Desc_cger, Parameters.Desc_cger, "", WhereParameter.Operand.Equal, False, Nothing, "CAP")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
            End Property

            Public ReadOnly Property TipoCap_Cger() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoCap_Cger) Then
                    where = CType(Me._clause.JoinConditions(ColumnNames.TipoCap_Cger), JoinCondition)
                Else
                    where = New JoinCondition(ColumnNames.TipoCap_Cger, Parameters.TipoCap_Cger, "", WhereParameter.Operand.Equal, False, Nothing, "CAP")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
            End Property

            Public ReadOnly Property AtInat_cger() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.AtInat_cger) Then
                    where = CType(Me._clause.JoinConditions(ColumnNames.AtInat_cger), JoinCondition)
                Else
                    where = New JoinCondition(ColumnNames.AtInat_cger, Parameters.AtInat_cger, "", WhereParameter.Operand.Equal, False, Nothing, "CAP")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
            End Property

            Public ReadOnly Property Anexos_Cger() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Anexos_Cger) Then
                    where = CType(Me._clause.JoinConditions(ColumnNames.Anexos_Cger), JoinCondition)
                Else
                    where = New JoinCondition(ColumnNames.Anexos_Cger, Parameters.Anexos_Cger, "", WhereParameter.Operand.Equal, False, Nothing, "CAP")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
            End Property


            Private _clause as JoinParameter
        End Class
    #End Region	
              
        ''' <summary>
        ''' Result columns are kept on the underlying JoinParameter, not on this wrapper, so they
        ''' remain after the wrapper is discarded.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
    
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
    
        ''' <summary>
        ''' Empties the join parameter's conditions and the cached references together, so a cached
        ''' property cannot return a condition that has been removed from the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Codigo_cger_J = Nothing
            _Desc_cger_J = Nothing
            _TipoCap_Cger_J = Nothing
            _AtInat_cger_J = Nothing
            _Anexos_Cger_J = Nothing
        End Sub
              
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause,ByVal ColumnParameter As Parameter,
                    Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim condition As JoinCondition
            
            Dim parameterSelect As String
            If FromJoinClause Is Nothing Then
                parameterSelect = ColumnParameter.Name.Replace("@", "")
            Else
                parameterSelect = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            
            If _joinparameter.JoinConditions.ContainsKey(parameterSelect) Then
                condition = CType(_joinparameter.JoinConditions(parameterSelect), JoinCondition)
            Else
                condition = New JoinCondition(parameterSelect, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(condition)
            End If 
            
            Return condition
        End Function
                         
        ''' <summary>
        ''' Per-instance cache over the tear-off lookup. A new JoinClause from Joins starts with it
        ''' empty, but still finds the stored condition through the tear-off.
        ''' </summary>
        Public ReadOnly Property Codigo_cger() As JoinCondition 
            Get
                If _Codigo_cger_J Is Nothing Then
                    _Codigo_cger_J = TearOff.Codigo_cger
                End If
                Return _Codigo_cger_J
            End Get
        End Property

        Public ReadOnly Property Desc_cger() As JoinCondition 
            Get
                If _Desc_cger_J Is Nothing Then
                    _Desc_cger_J = TearOff.Desc_cger
                End If
                Return _Desc_cger_J
            End Get
        End Property

        Public ReadOnly Property TipoCap_Cger() As JoinCondition 
            Get
                If _TipoCap_Cger_J Is Nothing Then
                    _TipoCap_Cger_J = TearOff.TipoCap_Cger
                End If
                Return _TipoCap_Cger_J
            End Get
        End Property

        Public ReadOnly Property AtInat_cger() As JoinCondition 
            Get
                If _AtInat_cger_J Is Nothing Then
                    _AtInat_cger_J = TearOff.AtInat_cger
                End If
                Return _AtInat_cger_J
            End Get
        End Property

        Public ReadOnly Property Anexos_Cger() As JoinCondition 
            Get
                If _Anexos_Cger_J Is Nothing Then
                    _Anexos_Cger_J = TearOff.Anexos_Cger
                End If
                Return _Anexos_Cger_J
            End Get
        End Property

        Private _Codigo_cger_J As JoinCondition = Nothing
        Private _Desc_cger_J As JoinCondition = Nothing
        Private _TipoCap_Cger_J As JoinCondition = Nothing
        Private _AtInat_cger_J As JoinCondition = Nothing
        Private _Anexos_Cger_J As JoinCondition = Nothing
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    
    ''' <summary>
    ''' For an unknown alias, Item returns Nothing. For a known one, it wraps the stored
    ''' JoinParameter in a new JoinClause on every call, so all lasting join state lives in the
    ''' JoinParameter.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        Default Public overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
        Get
            If Me.Contains(JoinedAlias) Then            
                Return New JoinClause(MyBase.Item(JoinedAlias))
            Else
                Return Nothing
            End If            
        End Get             
        End Property
    End Class

    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' The proxy is created once and handed to Query.SetJoins at that moment, so later joins added
    ''' through this same instance are the ones the query sees.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                MyBase.Query.SetJoins(_joins)
            End if
            Return _joins
        End get
    End Property
#End Region

#Region "Hierarquic Relationship"      
#End Region 

#Region "DynamicQuery"
    

    ''' <summary>
    ''' Holds one Field slot per column. Each typed and string-form property below passes its slot,
    ''' together with the column name, to the base GetField.
    ''' </summary>
    Private fields As New MyFields()

    Private Class MyFields

        Public Property Codigo_cger() As Field
            Get
                Return _Codigo_cger
            End Get
            Set(ByVal value As Field)
                _Codigo_cger = value
            End Set
        End Property
        Public Property Desc_cger() As Field
            Get
                Return _Desc_cger
            End Get
            Set(ByVal value As Field)
                _Desc_cger = value
            End Set
        End Property
        Public Property TipoCap_Cger() As Field
            Get
                Return _TipoCap_Cger
            End Get
            Set(ByVal value As Field)
                _TipoCap_Cger = value
            End Set
        End Property
        Public Property AtInat_cger() As Field
            Get
                Return _AtInat_cger
            End Get
            Set(ByVal value As Field)
                _AtInat_cger = value
            End Set
        End Property
        Public Property Anexos_Cger() As Field
            Get
                Return _Anexos_Cger
            End Get
            Set(ByVal value As Field)
                _Anexos_Cger = value
            End Set
        End Property

        Private _Codigo_cger As Field
        Private _Desc_cger As Field
        Private _TipoCap_Cger As Field
        Private _AtInat_cger As Field
        Private _Anexos_Cger As Field
    End Class      
#End Region  

#Region "String Properties"

    
    ''' <summary>
    ''' Typed accessors for the current row. The three byte properties correspond to the TinyInt
    ''' parameters declared in Parameters.
    ''' </summary>
    Public Overridable Property Codigo_cger As String
        Get
            Return Me.GetString(Me.GetField(fields.Codigo_cger, ColumnNames.Codigo_cger))
        End Get
        Set(ByVal value As String)
            Me.SetString(Me.GetField(fields.Codigo_cger, ColumnNames.Codigo_cger), value)
        End Set
    End Property
    
    
    Public Overridable Property Desc_cger As String
        Get
            Return Me.GetString(Me.GetField(fields.Desc_cger, ColumnNames.Desc_cger))
        End Get
        Set(ByVal value As String)
            Me.SetString(Me.GetField(fields.Desc_cger, ColumnNames.Desc_cger), value)
        End Set
    End Property
    
    
    Public Overridable Property TipoCap_Cger As Byte
        Get
            Return Me.GetByte(Me.GetField(fields.TipoCap_Cger, ColumnNames.TipoCap_Cger))
        End Get
        Set(ByVal value As Byte)
            Me.SetByte(Me.GetField(fields.TipoCap_Cger, ColumnNames.TipoCap_Cger), value)
        End Set
    End Property
    
    
    Public Overridable Property AtInat_cger As Byte
        Get
            Return Me.GetByte(Me.GetField(fields.AtInat_cger, ColumnNames.AtInat_cger))
        End Get
        Set(ByVal value As Byte)
            Me.SetByte(Me.GetField(fields.AtInat_cger, ColumnNames.AtInat_cger), value)
        End Set
    End Property
    
    
    Public Overridable Property Anexos_Cger As Byte
        Get
            Return Me.GetByte(Me.GetField(fields.Anexos_Cger, ColumnNames.Anexos_Cger))
        End Get
        Set(ByVal value As Byte)
            Me.SetByte(Me.GetField(fields.Anexos_Cger, ColumnNames.Anexos_Cger), value)
        End Set
    End Property
    

    
    ''' <summary>
    ''' String-form accessor for Codigo_cger. A null column reads as an empty string, and assigning
    ''' an empty string stores null instead of converting it, so null and empty cannot be told apart
    ''' here. Non-empty text passes through SetStringAsString and then the typed setter.
    ''' </summary>
    Public Overridable Property s_Codigo_cger As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Codigo_cger) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Codigo_cger, ColumnNames.Codigo_cger))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Codigo_cger)            
            Else
                Me.Codigo_cger = MyBase.SetStringAsString(Value)            
            End If
        End Set
    End Property

    
    ''' <summary>
    ''' Follows the same empty-means-null rule as s_Codigo_cger, applied to Desc_cger.
    ''' </summary>
    Public Overridable Property s_Desc_cger As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Desc_cger) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Desc_cger, ColumnNames.Desc_cger))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Desc_cger)            
            Else
                Me.Desc_cger = MyBase.SetStringAsString(Value)            
            End If
        End Set
    End Property

    
    ''' <summary>
    ''' A null TinyInt column reads as an empty string, and an empty string writes null. Any other
    ''' text is converted by SetByteAsString and then assigned through the typed TipoCap_Cger
    ''' setter.
    ''' </summary>
    Public Overridable Property s_TipoCap_Cger As String
        Get
            If MyBase.IsColumnNull(ColumnNames.TipoCap_Cger) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoCap_Cger, ColumnNames.TipoCap_Cger))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.TipoCap_Cger)            
            Else
                Me.TipoCap_Cger = MyBase.SetByteAsString(Value)            
            End If
        End Set
    End Property

    
    ''' <summary>
    ''' Follows the same empty-means-null rule and byte conversion as s_TipoCap_Cger, applied to
    ''' AtInat_cger.
    ''' </summary>
    Public Overridable Property s_AtInat_cger As String
        Get
            If MyBase.IsColumnNull(ColumnNames.AtInat_cger) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.AtInat_cger, ColumnNames.AtInat_cger))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.AtInat_cger)            
            Else
                Me.AtInat_cger = MyBase.SetByteAsString(Value)            
            End If
        End Set
    End Property

    
    ''' <summary>
    ''' Follows the same empty-means-null rule and byte conversion, applied to Anexos_Cger.
    ''' </summary>
    Public Overridable Property s_Anexos_Cger As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Anexos_Cger) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_Cger, ColumnNames.Anexos_Cger))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Anexos_Cger)            
            Else
                Me.Anexos_Cger = MyBase.SetByteAsString(Value)            
            End If
        End Set
    End Property


#End Region  

#Region "Where Clause"

#Region "TearOff's"
    ''' <summary>
    ''' Each property calls the factory on every access, with a name that carries the '@' prefix.
    ''' The insert builder and AddJoinCondition strip that prefix to get the column name, so
    ''' parameter names must stay '@' plus the exact column name. The text sizes are 30 and 50, and
    ''' the TinyInt parameters are created with size 0.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters	

        
        Public Shared ReadOnly Property Codigo_cger As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Codigo_cger", SqlDbType.VarChar, 30)
            End Get        
        End Property
            
        Public Shared ReadOnly Property Desc_cger As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Desc_cger", SqlDbType.VarChar, 50)
            End Get        
        End Property
            
        Public Shared ReadOnly Property TipoCap_Cger As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoCap_Cger", SqlDbType.TinyInt, 0)
            End Get        
        End Property
            
        Public Shared ReadOnly Property AtInat_cger As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AtInat_cger", SqlDbType.TinyInt, 0)
            End Get        
        End Property
            
        Public Shared ReadOnly Property Anexos_Cger As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_Cger", SqlDbType.TinyInt, 0)
            End Get        
        End Property
    
    End Class
#End Region 	

#Region "ColumnNames"
    ''' <summary>
    ''' These constants are the literal column names, equal to the parameter names without '@'. The
    ''' key list in GetPrimaryKeyFields and the null check in GetInfoData use the same text as
    ''' string literals, so a rename has to update those too.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames
        
        Public Const Codigo_cger As String = "Codigo_cger"
        Public Const Desc_cger As String = "Desc_cger"
        Public Const TipoCap_Cger As String = "TipoCap_Cger"
        Public Const AtInat_cger As String = "AtInat_cger"
        Public Const Anexos_Cger As String = "Anexos_Cger"
    End Class
#End Region	

#Region "Properties" 
    ''' <summary>
    ''' Exposes the column names as instance properties for COM callers, who reach them through
    ''' ColumnNamesCOM.
    ''' </summary>
    <ComClass()>
    Public Class CAPColumnNames	
        
        Public ReadOnly Property Codigo_cger as String 
            Get
                Return CAP.ColumnNames.Codigo_cger
            End Get
        End Property
        
        Public ReadOnly Property Desc_cger as String 
            Get
                Return CAP.ColumnNames.Desc_cger
            End Get
        End Property
        
        Public ReadOnly Property TipoCap_Cger as String 
            Get
                Return CAP.ColumnNames.TipoCap_Cger
            End Get
        End Property
        
        Public ReadOnly Property AtInat_cger as String 
            Get
                Return CAP.ColumnNames.AtInat_cger
            End Get
        End Property
        
        Public ReadOnly Property Anexos_Cger as String 
            Get
                Return CAP.ColumnNames.Anexos_Cger
            End Get
        End Property
    End Class

    Private fq As CAPColumnNames

    ''' <summary>
    ''' Creates the names object on first call and returns the same instance on every later call.
    ''' </summary>
    Public Function ColumnNamesCOM() As CAPColumnNames
        If fq Is Nothing Then
            fq = New CAPColumnNames()
        End If
        Return fq
    End Function
#End Region	  
	
#End Region  

#Region "Query Methods"

    ''' <summary>
    ''' Loads every row and column of the table with no filter or parameters.
    ''' </summary>
    Public Function LoadAll() As Boolean   
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)        
    End Function

    ''' <summary>
    ''' Declares the key parameter as a text prefix through CriaDeclaracaoParametros, then selects
    ''' from the table. The sql string is built while where is still empty, and the base primary-key
    ''' condition is only appended in the LoadFromSql call. Moving that concatenation would send a
    ''' statement ending in WHERE with nothing after it.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Codigo_cger As String) As Boolean  

        Dim parameterList As ListDictionary = New ListDictionary()
        Dim where as String = ""
        ' The ListDictionary maps the Parameter object to the caller's key value. LoadFromSql
        ' receives the same dictionary that produced the declaration prefix.
        parameterList.Add(Parameters.Codigo_cger, Codigo_cger)
        Dim sql as String = UAUADODBUtil.CriaDeclaracaoParametros(parameterList) & "SELECT * FROM [" & Me.QuerySource & "] WHERE "  & where
        
        where = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sql & where, parameterList, CommandTypeEnum.adCmdText)

    End Function

#End Region

#Region "Save/Load"
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New CommandClass()

        Dim csl As StringBuilder = New StringBuilder()
        Dim csv As StringBuilder = New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' CreateParameters appends all five columns, so the insert always writes every column,
        ' including ones the caller never set.
        Me.CreateParameters(cmd)

        ' For the five parameters, this loop produces
        ' [Codigo_cger],[Desc_cger],[TipoCap_Cger],[AtInat_cger],[Anexos_Cger], and ?,?,?,?,? with
        ' one trailing comma each. Values bind to '?' by position, so column order and parameter
        ' order stay in step.
        For Each parameterCmd As Parameter in cmd.Parameters
            csl.Append("[")
            csl.Append(parameterCmd.Name.Replace("@", ""))
            csl.Append("],")

            csv.Append("?,")
        Next parameterCmd

        ' Length minus one drops the trailing comma. With zero parameters, that length would be -1
        ' and ToString would throw, so at least one parameter must be appended.
        cmd.CommandText = string.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, csl.ToString(0, csl.Length - 1), csv.ToString(0, csv.Length - 1))

        Return cmd
    End Function

    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Create the SET clause
        Me.CreateParameters(cmd)
        ' Parameters must be appended before this call, because GetSQLUpdate builds the statement
        ' text from the command's parameter collection.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Only the key parameter is appended, which matches the single key field returned by
    ''' GetPrimaryKeyFields. The declaration prefix is built from the command's parameters before
    ''' the DELETE text is added.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim wherePrimaryKey As StringBuilder = New StringBuilder()
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.Codigo_cger)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

        Return cmd
    End Function
    
    
    ''' <summary>
    ''' The append order fixes the column order of the insert statement and the positional binding
    ''' of its '?' placeholders.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd as Command)
    
        cmd.Parameters.Append(Parameters.Codigo_cger)
        cmd.Parameters.Append(Parameters.Desc_cger)
        cmd.Parameters.Append(Parameters.TipoCap_Cger)
        cmd.Parameters.Append(Parameters.AtInat_cger)
        cmd.Parameters.Append(Parameters.Anexos_Cger)
    
    End Sub
    
	''' <summary>
	''' Codigo_cger is the only key column. This has to agree with the key parameter used by
	''' LoadByPrimaryKey and GetDeleteCommand.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String(){"Codigo_cger"}
	End Function


#End Region  	

#Region "SubSonic - Busca no Database"
        ''' <summary>
        ''' Moves the cursor to a zero-based row. Index 2 rewinds and then moves twice, landing on
        ''' the third row. An index at or past RowCount moves to the last row, and zero or a
        ''' negative index leaves the cursor on the first row.
        ''' </summary>
        Public Sub Item(ByVal Index As Integer)
            ' With RowCount 0 and Index 0, the first branch still runs: For i = 0 To -2 performs
            ' no moves, so the cursor stays where Rewind leaves it. With one row, For 0 To -1 also
            ' performs no moves.
            Dim i as Integer

            ' Moving RowCount - 1 times from the start leaves the cursor on the last row.
            If (Index>= MyBase.RowCount ) then
                MyBase.Rewind()
                For i = 0 To MyBase.RowCount - 2
                      MyBase.MoveNext()
                Next
                Exit Sub
            End If
            
            If (Index <= 0) then
                MyBase.Rewind()
                Exit sub
            End If

            MyBase.Rewind()
            For i = 0 To Index-1
                MyBase.MoveNext()
            Next 
        End Sub	
#End Region

#Region "SubSonic - Métodos públicos a serem utilizados pelo Programador"

        ''' <summary>
        ''' Runs only the not-null check. The Catch block rethrows with a bare Throw, so the caller
        ''' gets the original exception and stack trace.
        ''' </summary>
        Private Sub ValidaDados(ByVal objCAPInfo As CAPInfo)

            Try
                ValidaDadosNotNull(objCAPInfo)


            Catch ex As Exception
                Throw
            End Try

        End Sub

        Private Sub ValidaDELETE(ByVal Codigo_cger As String)

            Try


            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Collects every missing required text field before throwing, so the caller sees all of
        ''' them at once. If both are Nothing, the list is "Codigo_cger,Desc_cger," with its
        ''' trailing comma. Only Nothing counts as missing, so an empty string passes, and the byte
        ''' fields are not checked.
        ''' </summary>
        Private Sub ValidaDadosNotNull(ByVal objCAPInfo As CAPInfo)

            Dim Colunas As String = ""

            Try
  
                If objCAPInfo.Codigo_cger Is Nothing Then Colunas += "Codigo_cger,"
  
                If objCAPInfo.Desc_cger Is Nothing Then Colunas += "Desc_cger,"
  
                If Colunas <> "" Then
                        Throw New ExceptionValoresInvalidos("", Colunas)
                End If

            Catch ex As Exception
                Throw
            End Try

        End Sub

        '''<summary>Descrição do Processo : Se o registro já existir, altera os dados do registro encontrado.
        '''                                Se o registro não existir, inclui um novo registro.</summary>
        '''<param name="objCAPInfo">Todos os campos da Classe CAP</param>
        '''<remarks>Valida os dados, Verifica a existência, ENVIA DADOS PARA A CAMADA DAL</remarks>

        Public Overloads Sub AddNew(ByVal objCAPInfo As CAPInfo)
            ' Updates or inserts against the rows already loaded. With rows present,
            ' FindByPrimaryKey positions the cursor, and EOF means no row has that key, so a new
            ' row is added. Otherwise the found row becomes current and is overwritten in place.
            ' With no rows loaded, a new row is added.
            Try
                ValidaDados(objCAPInfo)


                If MyBase.RowCount <> 0 Then
                    MyBase.FindByPrimaryKey(objCAPInfo)
                    If Me.DefaultView.EOF() Then
                        MyBase.AddNew()
                    End If
                Else
                    MyBase.AddNew()
                End If
  
                Codigo_cger = objCAPInfo.Codigo_cger
                Desc_cger = objCAPInfo.Desc_cger
                TipoCap_Cger = objCAPInfo.TipoCap_Cger
                AtInat_cger = objCAPInfo.AtInat_cger
                ' A null Anexos_Cger is carried over as null rather than as a byte value.
                ' TipoCap_Cger and AtInat_cger are copied without a null check.
                If objCAPInfo.IsColumnNull(objCAPInfo.ColumnNames().Anexos_Cger) Then
                    MyBase.SetColumnNull(objCAPInfo.ColumnNames().Anexos_Cger)
                Else
                    Anexos_Cger = objCAPInfo.Anexos_Cger
                End If

            Catch ex As Exception
                Throw
            End Try
        End Sub
    
        '''<summary>Descrição do Processo : Inserir Dados</summary>
        '''<param name="objCAPInfo">Todos os campos da Classe CAP</param>
        '''<remarks>Valida os dados e ENVIA DADOS PARA A CAMADA DAL</remarks>

        Public Sub Insert(ByVal objCAPInfo As CAPInfo)

            Try
                ValidaDados(objCAPInfo)


                ' After validation, the whole CAPInfo goes to the base Insert. Unlike AddNew, this
                ' method does not touch the current row itself.
                MyBase.Insert(objCAPInfo)

            Catch ex As Exception
            Throw
            End Try

        End Sub

        '''<summary>Descrição do Processo : Alterar Dados</summary>
        '''<param name="objCAPInfo">Todos os campos da Classe CAP</param>
        '''<remarks>Valida os dados e ENVIA DADOS PARA A CAMADA DAL</remarks>
    
        Public Sub Alter(ByVal objCAPInfo As CAPInfo)

            Try
                ValidaDados(objCAPInfo)


                ' After the same validation, the whole CAPInfo goes to the base Alter.
                MyBase.Alter(objCAPInfo)

            Catch ex As Exception
                Throw
            End Try

        End Sub
  
        Public Sub Delete(ByVal Codigo_cger As String)

            Try
                ValidaDELETE(Codigo_cger)

                ' Builds a CAPInfo that carries only the key and hands it to the CAPInfo overload,
                ' which needs only Codigo_cger.
                Dim objCAPInfo As New CAPInfo
                objCAPInfo.Codigo_cger = Codigo_cger

                Me.Delete(objCAPInfo)

            Catch ex As Exception
                Throw
            End Try
        End Sub
    
        '''<remarks>Valida os dados e ENVIA DADOS PARA A CAMADA DAL</remarks>
    
		Public Sub Delete(ByVal objCAPInfo As CAPInfo)

			Dim EntityDelete As New CAP()

			Try

                ValidaDELETE(objCAPInfo.Codigo_cger)

                ' After the base delete, the matching row is also removed from the locally loaded
                ' set, but only when rows are loaded. ArmazenarPosicaoEFiltro and
                ' RestaurarPosicaoFiltro bracket the search and removal, so they must stay paired.
                MyBase.Delete(objCAPInfo)

                If MyBase.RowCount <> 0 Then 
                    MyBase.ArmazenarPosicaoEFiltro()

                    ' A fresh CAPInfo holding only the key is used for the search, so
                    ' FindByPrimaryKey matches on Codigo_cger alone.
                    Dim objCAPInfo1 As New CAPInfo
                    objCAPInfo1.Codigo_cger = objCAPInfo.Codigo_cger
                    MyBase.FindByPrimaryKey(objCAPInfo1)
                    ' EOF means the key is not among the loaded rows, so nothing is removed
                    ' locally. When it is found, the delete and AcceptChanges both apply only to
                    ' the current row.
                    If Not (Me.DefaultView.EOF()) Then                 
                        Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                        Me.AcceptChanges(AffectEnum.adAffectCurrent)
                    End If
                    

                    MyBase.RestaurarPosicaoFiltro()
                End If
      
      Catch vexIC As Exception
          Throw
      End Try

  End Sub
 
  ''' <summary>
  ''' Copies the current row into a new CAPInfo only when the cursor sits on a row, meaning neither
  ''' EOF nor BOF. Otherwise it returns an empty CAPInfo rather than Nothing. Anexos_Cger is left
  ''' unset when its column is null, mirroring how AddNew carries that null back.
  ''' </summary>
  Public Function GetInfoData() As CAPInfo
    
    Dim objCAPInfo As CAPInfo = New CAPInfo
    
    If Not (Me.DefaultView.EOF()) AndAlso Not (Me.DefaultView.BOF)  Then
              
        objCAPInfo.Codigo_cger = Me.Codigo_cger
        objCAPInfo.Desc_cger = Me.Desc_cger
        objCAPInfo.TipoCap_Cger = Me.TipoCap_Cger
        objCAPInfo.AtInat_cger = Me.AtInat_cger
        If Not MyBase.IsColumnNull("Anexos_Cger") Then
            objCAPInfo.Anexos_Cger = Me.Anexos_Cger
        End If  
    End If
        
    Return objCAPInfo
    
  End Function
		    
#End Region

End Class
