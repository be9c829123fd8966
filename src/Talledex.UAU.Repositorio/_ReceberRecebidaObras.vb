' Maps the ReceberRecebidaObras table, five columns keyed by Empresa_rrco, NumRrcp_rrco and
' Obra_rrco, onto a recordset-backed entity built on SqlClientEntity. Nested WhereClause,
' AggregateClause and JoinClause objects add filter, aggregate and join conditions to the entity's
' shared Query. Reading a condition property registers the condition at once, and only
' WhereClauseReset or AggregateClauseReset removes it again. Loading goes through LoadFromSql,
' while the insert, update and delete builders take their parameters from the Parameters factory
' in one fixed column order. Typed properties, string-form properties and GetInfoData read and
' write the fields of the current row.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB
Imports System.Text

''' <summary>
''' Column values are read from and written to whichever row of the loaded set is current. Cursor
''' moves made by Item, FindByPrimaryKey or Rewind therefore decide which row the typed properties,
''' AddNew and GetInfoData touch.
''' </summary>
Public MustInherit Class _ReceberRecebidaObras
    Inherits SqlClientEntity

#Region "Where Clause"
    ''' <summary>
    ''' Each WhereClause is tied to the entity given to its constructor. It adds conditions to that
    ''' entity's Query and tags each one with the entity's QuerySource.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

#Region "TearOff's class"
        ''' <summary>
        ''' Every read of a property here builds a new Equal condition and appends it to the query,
        ''' so reading Obra_rrco twice adds two conditions on that column. The caching properties of
        ''' WhereClause wrap these so that each column gets one condition.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffWhereParameter

            Public ReadOnly Property NumRrcp_rrco() As WhereParameter
                Get
                    ' The column text comes from ColumnNames and the typed parameter from
                    ' Parameters, so the two stay aligned by name. Equal is the operand every
                    ' condition here starts with.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumRrcp_rrco, Parameters.NumRrcp_rrco, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, so merely reading the property
                    ' changes the entity's query state.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_rrco() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_rrco, Parameters.Empresa_rrco, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_rrco() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_rrco, Parameters.Obra_rrco, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MesFechadoContabilidade_rrco() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.MesFechadoContabilidade_rrco, Parameters.MesFechadoContabilidade_rrco, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ProcessamentoCompleto_rrco() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ProcessamentoCompleto_rrco, Parameters.ProcessamentoCompleto_rrco, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Back-reference to the owning clause, used to reach its private _entity and the Query
            ''' that entity holds.
            ''' </summary>
            Private _clause as WhereClause
            Public Sub New(ByVal clause as WhereClause)
                Me._clause = clause
            End Sub
        End Class
#End Region	

        ''' <summary>
        ''' Created on first use and then kept, so all the caching properties below go through one
        ''' TearOffWhereParameter.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' The first read creates and registers the condition through TearOff and stores it. Later
        ''' reads return the stored object and add nothing until WhereClauseReset clears it.
        ''' </summary>
        Public ReadOnly Property NumRrcp_rrco() As WhereParameter 
            Get
                If _NumRrcp_rrco_W Is Nothing Then
                    _NumRrcp_rrco_W = TearOff.NumRrcp_rrco
                End If
                Return _NumRrcp_rrco_W
            End Get
        End Property

        Public ReadOnly Property Empresa_rrco() As WhereParameter 
            Get
                If _Empresa_rrco_W Is Nothing Then
                    _Empresa_rrco_W = TearOff.Empresa_rrco
                End If
                Return _Empresa_rrco_W
            End Get
        End Property

        Public ReadOnly Property Obra_rrco() As WhereParameter 
            Get
                If _Obra_rrco_W Is Nothing Then
                    _Obra_rrco_W = TearOff.Obra_rrco
                End If
                Return _Obra_rrco_W
            End Get
        End Property

        Public ReadOnly Property MesFechadoContabilidade_rrco() As WhereParameter 
            Get
                If _MesFechadoContabilidade_rrco_W Is Nothing Then
                    _MesFechadoContabilidade_rrco_W = TearOff.MesFechadoContabilidade_rrco
                End If
                Return _MesFechadoContabilidade_rrco_W
            End Get
        End Property

        Public ReadOnly Property ProcessamentoCompleto_rrco() As WhereParameter 
            Get
                If _ProcessamentoCompleto_rrco_W Is Nothing Then
                    _ProcessamentoCompleto_rrco_W = TearOff.ProcessamentoCompleto_rrco
                End If
                Return _ProcessamentoCompleto_rrco_W
            End Get
        End Property

        ''' <summary>
        ''' One slot per column, Nothing until that column's property is first read.
        ''' </summary>
        Private _NumRrcp_rrco_W As WhereParameter = Nothing 
        Private _Empresa_rrco_W As WhereParameter = Nothing 
        Private _Obra_rrco_W As WhereParameter = Nothing 
        Private _MesFechadoContabilidade_rrco_W As WhereParameter = Nothing 
        Private _ProcessamentoCompleto_rrco_W As WhereParameter = Nothing 

        ''' <summary>
        ''' Both halves are needed. Clearing only these slots would leave the old conditions in the
        ''' query, and flushing only the query would leave the properties handing out conditions
        ''' that are no longer registered.
        ''' </summary>
        Public Sub WhereClauseReset()

        _NumRrcp_rrco_W = Nothing
        _Empresa_rrco_W = Nothing
        _Obra_rrco_W = Nothing
        _MesFechadoContabilidade_rrco_W = Nothing
        _ProcessamentoCompleto_rrco_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        Private _entity As BusinessEntity
        ''' <summary>
        ''' The entity is held to reach its Query and QuerySource. The entity's Where property
        ''' passes itself in here.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
    End Class
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Follows the same caching and tear-off pattern as WhereClause, but for aggregate parameters
    ''' on the entity's Query.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        ''' <summary>
        ''' Created on first use and kept, as WhereClause.TearOff is.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffAggregateParameter

        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
            ''' <summary>
            ''' Each read adds a new AggregateParameter to the query. Unlike the where conditions,
            ''' no QuerySource is passed along with it.
            ''' </summary>
            Public ReadOnly Property NumRrcp_rrco() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumRrcp_rrco, Parameters.NumRrcp_rrco)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_rrco() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_rrco, Parameters.Empresa_rrco)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_rrco() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_rrco, Parameters.Obra_rrco)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MesFechadoContabilidade_rrco() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MesFechadoContabilidade_rrco, Parameters.MesFechadoContabilidade_rrco)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ProcessamentoCompleto_rrco() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ProcessamentoCompleto_rrco, Parameters.ProcessamentoCompleto_rrco)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class
    
    ''' <summary>
    ''' Caches the first aggregate for each column, so repeated reads reuse one registered
    ''' parameter.
    ''' </summary>
    Public ReadOnly Property NumRrcp_rrco() As AggregateParameter 
        Get
            If _NumRrcp_rrco_W Is Nothing Then
                _NumRrcp_rrco_W = TearOff.NumRrcp_rrco
            End If
            Return _NumRrcp_rrco_W
        End Get
    End Property

    Public ReadOnly Property Empresa_rrco() As AggregateParameter 
        Get
            If _Empresa_rrco_W Is Nothing Then
                _Empresa_rrco_W = TearOff.Empresa_rrco
            End If
            Return _Empresa_rrco_W
        End Get
    End Property

    Public ReadOnly Property Obra_rrco() As AggregateParameter 
        Get
            If _Obra_rrco_W Is Nothing Then
                _Obra_rrco_W = TearOff.Obra_rrco
            End If
            Return _Obra_rrco_W
        End Get
    End Property

    Public ReadOnly Property MesFechadoContabilidade_rrco() As AggregateParameter 
        Get
            If _MesFechadoContabilidade_rrco_W Is Nothing Then
                _MesFechadoContabilidade_rrco_W = TearOff.MesFechadoContabilidade_rrco
            End If
            Return _MesFechadoContabilidade_rrco_W
        End Get
    End Property

    Public ReadOnly Property ProcessamentoCompleto_rrco() As AggregateParameter 
        Get
            If _ProcessamentoCompleto_rrco_W Is Nothing Then
                _ProcessamentoCompleto_rrco_W = TearOff.ProcessamentoCompleto_rrco
            End If
            Return _ProcessamentoCompleto_rrco_W
        End Get
    End Property

    Private _NumRrcp_rrco_W As AggregateParameter = Nothing
    Private _Empresa_rrco_W As AggregateParameter = Nothing
    Private _Obra_rrco_W As AggregateParameter = Nothing
    Private _MesFechadoContabilidade_rrco_W As AggregateParameter = Nothing
    Private _ProcessamentoCompleto_rrco_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cached aggregates together with the query's aggregate list, for the same
        ''' reason WhereClauseReset clears both.
        ''' </summary>
        Public Sub AggregateClauseReset()

    _NumRrcp_rrco_W = Nothing
    _Empresa_rrco_W = Nothing
    _Obra_rrco_W = Nothing
    _MesFechadoContabilidade_rrco_W = Nothing
    _ProcessamentoCompleto_rrco_W = Nothing
        Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _entity As BusinessEntity
    End Class		

    ''' <summary>
    ''' Wraps one JoinParameter from the Joins list and reads or adds its join conditions. Those
    ''' conditions live in the JoinConditions dictionary, keyed by source column text.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The tear-off is built on the same JoinParameter, so conditions reached through it and
        ''' through AddJoinCondition share one dictionary.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter
        Private _joinparameter as JoinParameter

        Public Sub AddResultColumn(ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the dictionary and the cached properties together. A cached condition kept after
        ''' the clear would point to an object that is no longer part of the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _NumRrcp_rrco_J = Nothing
            _Empresa_rrco_J = Nothing
            _Obra_rrco_J = Nothing
            _MesFechadoContabilidade_rrco_J = Nothing
            _ProcessamentoCompleto_rrco_J = Nothing
        End Sub

        ''' <summary>
        ''' Looks up or creates the condition keyed by the source column text, so calling it twice
        ''' for the same column returns the first condition. The Operand argument only takes effect
        ''' when the condition is created.
        ''' </summary>
        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim SourceColumnNameWithoutAt As String
            ' With no source clause, the key is the bare column name: Parameters.Obra_rrco, named
            ' @Obra_rrco, gives Obra_rrco. That is the same key TearOff.Obra_rrco uses, so both
            ' reach one condition.
            If FromJoinClause Is Nothing Then
                SourceColumnNameWithoutAt = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause whose JoinedAlias is X, the key becomes [X].[Obra_rrco],
                ' which qualifies the column by the other join's alias.
                SourceColumnNameWithoutAt = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            Dim newJC As JoinCondition
            If _joinparameter.JoinConditions.ContainsKey(SourceColumnNameWithoutAt) Then
                newJC = _joinparameter.JoinConditions.Item(SourceColumnNameWithoutAt)
            Else
                ' Created with an empty third argument and Nothing as the last argument, whereas
                ' the tear-off conditions pass ReceberRecebidaObras there.
                newJC = New JoinCondition(SourceColumnNameWithoutAt, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(newJC)
            End If

            Return newJC
        End Function

    ''' <summary>
    ''' Cached per JoinClause. JoinsProxy builds a new JoinClause on each lookup, so this cache
    ''' lasts only as long as the caller keeps that wrapper, but the tear-off returns the same
    ''' dictionary entry either way.
    ''' </summary>
    Public ReadOnly Property NumRrcp_rrco() As JoinCondition 
        Get
            If _NumRrcp_rrco_J Is Nothing Then
                _NumRrcp_rrco_J = TearOff.NumRrcp_rrco
            End If
            Return _NumRrcp_rrco_J
        End Get
    End Property

    Public ReadOnly Property Empresa_rrco() As JoinCondition 
        Get
            If _Empresa_rrco_J Is Nothing Then
                _Empresa_rrco_J = TearOff.Empresa_rrco
            End If
            Return _Empresa_rrco_J
        End Get
    End Property

    Public ReadOnly Property Obra_rrco() As JoinCondition 
        Get
            If _Obra_rrco_J Is Nothing Then
                _Obra_rrco_J = TearOff.Obra_rrco
            End If
            Return _Obra_rrco_J
        End Get
    End Property

    Public ReadOnly Property MesFechadoContabilidade_rrco() As JoinCondition 
        Get
            If _MesFechadoContabilidade_rrco_J Is Nothing Then
                _MesFechadoContabilidade_rrco_J = TearOff.MesFechadoContabilidade_rrco
            End If
            Return _MesFechadoContabilidade_rrco_J
        End Get
    End Property

    Public ReadOnly Property ProcessamentoCompleto_rrco() As JoinCondition 
        Get
            If _ProcessamentoCompleto_rrco_J Is Nothing Then
                _ProcessamentoCompleto_rrco_J = TearOff.ProcessamentoCompleto_rrco
            End If
            Return _ProcessamentoCompleto_rrco_J
        End Get
    End Property

    Private _NumRrcp_rrco_J As JoinCondition = Nothing
    Private _Empresa_rrco_J As JoinCondition = Nothing
    Private _Obra_rrco_J As JoinCondition = Nothing
    Private _MesFechadoContabilidade_rrco_J As JoinCondition = Nothing
    Private _ProcessamentoCompleto_rrco_J As JoinCondition = Nothing

        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
        
            ''' <summary>
            ''' Returns the existing condition keyed by the column name, or creates and adds one.
            ''' Unlike the where and aggregate tear-offs, repeated reads therefore do not pile up
            ''' duplicates.
            ''' </summary>
            Public ReadOnly Property NumRrcp_rrco() As JoinCondition
                Get
                    Dim where As JoinCondition 
                    If (_clause.JoinConditions.ContainsKey("NumRrcp_rrco")) Then
                        where = _clause.JoinConditions.Item("NumRrcp_rrco")
                    Else
                        where = New JoinCondition("NumRrcp_rrco", Parameters.NumRrcp_rrco, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaObras")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_rrco() As JoinCondition
                Get
                    Dim where As JoinCondition 
                    If (_clause.JoinConditions.ContainsKey("Empresa_rrco")) Then
                        where = _clause.JoinConditions.Item("Empresa_rrco")
                    Else
                        where = New JoinCondition("Empresa_rrco", Parameters.Empresa_rrco, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaObras")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_rrco() As JoinCondition
                Get
                    Dim where As JoinCondition 
                    If (_clause.JoinConditions.ContainsKey("Obra_rrco")) Then
                        where = _clause.JoinConditions.Item("Obra_rrco")
                    Else
                        where = New JoinCondition("Obra_rrco", Parameters.Obra_rrco, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaObras")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property MesFechadoContabilidade_rrco() As JoinCondition
                Get
                    Dim where As JoinCondition 
                    If (_clause.JoinConditions.ContainsKey("MesFechadoContabilidade_rrco")) Then
                        where = _clause.JoinConditions.Item("MesFechadoContabilidade_rrco")
                    Else
                        where = New JoinCondition("MesFechadoContabilidade_rrco", Parameters.MesFechadoContabilidade_rrco, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaObras")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property ProcessamentoCompleto_rrco() As JoinCondition
                Get
                    Dim where As JoinCondition 
                    If (_clause.JoinConditions.ContainsKey("ProcessamentoCompleto_rrco")) Then
                        where = _clause.JoinConditions.Item("ProcessamentoCompleto_rrco")
                    Else
                        where = New JoinCondition("ProcessamentoCompleto_rrco", Parameters.ProcessamentoCompleto_rrco, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaObras")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property


            Private _clause as JoinParameter
        End Class
    End Class

    ''' <summary>
    ''' Adds an indexer by alias over the base join list that returns a JoinClause wrapper.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter
        Default Public Shadows ReadOnly Property Item(JoinedAlias as String) as JoinClause
            Get
                ' An unknown alias returns Nothing rather than throwing, so callers must check the
                ' result before using it. Each hit wraps the stored JoinParameter in a new
                ' JoinClause.
                If MyBase.Contains(JoinedAlias) Then
                    return new JoinClause(MyBase.Item(JoinedAlias))
                End If

                Return Nothing
            End Get
        End Property
    End Class
#End Region	

''' <summary>
''' Holds the Field slots that every typed property passes to GetField.
''' </summary>
Private fields As MyFields = new MyFields()
''' <summary>
''' The three clause objects are created lazily by Where, Aggregate and Joins and then kept for the
''' life of the entity.
''' </summary>
Private _whereClause As WhereClause = Nothing
Private _aggregateClause As AggregateClause = Nothing
Private _joins As JoinsProxy = Nothing

    Public Sub New()
        ' QuerySource names the table used by every SQL builder here and by the where
        ' registrations.
        Me.QuerySource = "ReceberRecebidaObras"
    End Sub

    Public Overloads Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row with no parameters. Unlike the other builders, this one does not bracket the
    ''' table name.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parametros As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_rrco As Short, ByVal NumRrcp_rrco As Integer, ByVal Obra_rrco As String) As Boolean
        Dim parametros As ListDictionary = New ListDictionary()
        Dim wherePrimaryKey As String = ""
        ' Parameters go in as NumRrcp_rrco, Empresa_rrco, Obra_rrco, the same order in which
        ' GetDeleteCommand appends its key parameters.
        parametros.Add(Parameters.NumRrcp_rrco, NumRrcp_rrco)
        parametros.Add(Parameters.Empresa_rrco, Empresa_rrco)
        parametros.Add(Parameters.Obra_rrco, Obra_rrco)
        ' The SQL starts with the parameter declaration text built from the dictionary, and the
        ' SELECT follows it.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        ' wherePrimaryKey is still empty at this point, so this text ends at WHERE. The key
        ' condition from GetWherePrimaryKey is appended in the LoadFromSql call below.
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey
        wherePrimaryKey = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sql & wherePrimaryKey, parametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' A Static local in an instance method is kept separately for each entity instance. Each
    ''' entity therefore builds one column-name object on its first call and returns that object
    ''' afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As ReceberRecebidaObrasColumnNames
        Static columnNamesInstance As ReceberRecebidaObrasColumnNames
        If columnNamesInstance Is Nothing Then
            columnNamesInstance = New ReceberRecebidaObrasColumnNames()
        End If
        Return columnNamesInstance
    End Function

#Region "Where Clause"
    ''' <summary>
    ''' Created once and reused, so the conditions cached on it survive between reads of Where until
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
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Created once and reused, so the aggregates cached on it survive until AggregateClauseReset.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property
#End Region	

    ''' <summary>
    ''' Builds a positional INSERT with one bracketed column and one ? placeholder per parameter
    ''' from CreateParameters. Values therefore bind in the order that method appends them.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim CMD As Command = new Command		
        Dim nameBuilder As StringBuilder = new StringBuilder()
        Dim paramBuilder As StringBuilder = new StringBuilder()
        CMD.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(CMD)	
        
        For Each param As Parameter In CMD.Parameters
            nameBuilder.Append("[")
            ' Removing the @ prefix from the parameter name gives the column name.
            nameBuilder.Append(param.Name.Replace("@",""))
            nameBuilder.Append("],")

            paramBuilder.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma, giving INSERT INTO
        ' [ReceberRecebidaObras]
        ' ([NumRrcp_rrco],[Empresa_rrco],[Obra_rrco],[MesFechadoContabilidade_rrco],[ProcessamentoCompleto_rrco])
        ' VALUES (?,?,?,?,?). With no parameters the length would be -1 and ToString would throw,
        ' which cannot happen while CreateParameters appends five.
        CMD.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, nameBuilder.ToString(0, nameBuilder.Length - 1), paramBuilder.ToString(0, paramBuilder.Length - 1)) 
        
        Return CMD

    End Function		

    Protected Overrides Function GetUpdateCommand() As Command
        Dim CMD As Command = new Command	

        CMD.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(CMD)	

        ' The base class builds the UPDATE text from the same five parameters.
        CMD.CommandText = MyBase.GetSQLUpdate( CMD.Parameters )
        Return CMD

    End Function		

    Protected Overrides Function GetDeleteCommand() As Command
        Dim CMD As Command
        Dim sqlBuilder as Text.StringBuilder = new Text.StringBuilder()
        
        CMD = new Command()
        CMD.CommandType = CommandTypeEnum.adCmdText
        ' Only the three key columns are bound for a delete.
        CMD.Parameters.Append(Parameters.NumRrcp_rrco)		
        CMD.Parameters.Append(Parameters.Empresa_rrco)		
        CMD.Parameters.Append(Parameters.Obra_rrco)		
        ' The parameter declaration text starts the command, and the DELETE with the base key
        ' condition is appended after it.
        CMD.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(CMD)		
  
        CMD.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

        Return CMD

    End Function		

    ''' <summary>
    ''' This is the only column order used for insert and update. Adding a column means appending
    ''' its parameter here, so that the INSERT column list and its placeholders grow together.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd as UAUADODB.Command)
        cmd.Parameters.Append(Parameters.NumRrcp_rrco)
        cmd.Parameters.Append(Parameters.Empresa_rrco)
        cmd.Parameters.Append(Parameters.Obra_rrco)
        cmd.Parameters.Append(Parameters.MesFechadoContabilidade_rrco)
        cmd.Parameters.Append(Parameters.ProcessamentoCompleto_rrco)
    End Sub

    ''' <summary>
    ''' Key column names in the order Empresa_rrco, NumRrcp_rrco, Obra_rrco, which matches the
    ''' argument order of LoadByPrimaryKey and Delete.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() as String()
        Return New String() {"Empresa_rrco", "NumRrcp_rrco", "Obra_rrco"} 
    End Function

    ''' <summary>
    ''' Moves the cursor by rewinding and then stepping forward Index times. With 3 rows: Index
    ''' 2 stops on the third row, Index 0 or a negative value stays on the first, and Index 5
    ''' steps 2 times, which lands on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        'se o registro for maior que o número total de registros
        If (Index >= Me.RowCount) Then
            ' RowCount - 1 steps from the first row reach the last row. With no rows, the loop
            ' body never runs and only the rewind happens.
            Me.Rewind()
            Dim i As Integer
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        Else
            If (Index <= 0) Then
                Me.Rewind()
                Return
            Else
                Me.Rewind()
                Dim i As Integer
                ' Index steps from the first row, so Index is zero-based: Index 1 lands on the
                ' second row.
                For i = 0 To Index - 1
                    Me.MoveNext()
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' The proxy is created and handed to the Query once. Later reads return the same list, so
    ''' joins added through it stay visible to the query.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' AddNew, Insert and Alter each call this first with the Info object they receive.
    ''' </summary>
    Private Sub ValidaDados(ByVal objReceberRecebidaObrasInfo As ReceberRecebidaObrasInfo)
        Try
            ValidaDadosNotNull(objReceberRecebidaObrasInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Empresa_rrco As Short, ByVal NumRrcp_rrco As Integer, ByVal Obra_rrco As String)
    End Sub

    ''' <summary>
    ''' Collects the names of invalid fields as a comma-terminated list and throws one
    ''' ExceptionValoresInvalidos naming all of them. Only Obra_rrco is checked, so a missing value
    ''' yields the list Obra_rrco followed by a comma.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objReceberRecebidaObrasInfo As ReceberRecebidaObrasInfo)
        Dim camposInvalidos As String = ""
        Try
            If objReceberRecebidaObrasInfo.Obra_rrco Is Nothing Then
                camposInvalidos &= "Obra_rrco,"
            End If
            If camposInvalidos <> "" Then
                Throw New ExceptionValoresInvalidos("", camposInvalidos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Works as insert-or-overwrite on the loaded rows. If a row with the Info's key is found, that
    ''' row becomes current and its fields are overwritten; otherwise a new row is added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objReceberRecebidaObrasInfo As ReceberRecebidaObrasInfo)
        Try
            ValidaDados(objReceberRecebidaObrasInfo)
            ' FindByPrimaryKey runs only when rows are loaded. On an empty set, a new row is added
            ' directly.
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objReceberRecebidaObrasInfo)
                ' EOF after the find means no loaded row has this key.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' All five fields, keys included, are copied onto whichever row is now current.
            Me.NumRrcp_rrco = objReceberRecebidaObrasInfo.NumRrcp_rrco
            Me.Empresa_rrco = objReceberRecebidaObrasInfo.Empresa_rrco
            Me.Obra_rrco = objReceberRecebidaObrasInfo.Obra_rrco
            Me.MesFechadoContabilidade_rrco = objReceberRecebidaObrasInfo.MesFechadoContabilidade_rrco
            Me.ProcessamentoCompleto_rrco = objReceberRecebidaObrasInfo.ProcessamentoCompleto_rrco
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates first, so a missing Obra_rrco throws before the base insert is reached.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objReceberRecebidaObrasInfo As ReceberRecebidaObrasInfo)
        Try
            ValidaDados(objReceberRecebidaObrasInfo)
            MyBase.Insert(objReceberRecebidaObrasInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates first, so a missing Obra_rrco throws before the base alter is reached.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objReceberRecebidaObrasInfo As ReceberRecebidaObrasInfo)
        Try
            ValidaDados(objReceberRecebidaObrasInfo)
            MyBase.Alter(objReceberRecebidaObrasInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds a key-only Info from the three arguments and hands it to the Info overload, so both
    ''' overloads share one delete path.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Empresa_rrco As Short, ByVal NumRrcp_rrco As Integer, ByVal Obra_rrco As String)
        Try
            ValidaDELETE(Empresa_rrco, NumRrcp_rrco, Obra_rrco)
            Dim objReceberRecebidaObrasInfo As ReceberRecebidaObrasInfo = New ReceberRecebidaObrasInfo()
            objReceberRecebidaObrasInfo.NumRrcp_rrco = NumRrcp_rrco
            objReceberRecebidaObrasInfo.Empresa_rrco = Empresa_rrco
            objReceberRecebidaObrasInfo.Obra_rrco = Obra_rrco
            Delete(objReceberRecebidaObrasInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class, then removes the same row from the loaded set if it is
    ''' there, leaving the cursor and filter as they were.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objReceberRecebidaObrasInfo As ReceberRecebidaObrasInfo)
        Dim objReceberRecebidaObras As ReceberRecebidaObras = New ReceberRecebidaObras()
        Try
            ValidaDELETE(objReceberRecebidaObrasInfo.Empresa_rrco, objReceberRecebidaObrasInfo.NumRrcp_rrco, objReceberRecebidaObrasInfo.Obra_rrco)
            MyBase.Delete(objReceberRecebidaObrasInfo)
            If MyBase.RowCount <> 0 Then
                ' Position and filter are saved before the lookup moves the cursor and restored
                ' afterwards, whether or not the row was found.
                MyBase.ArmazenarPosicaoEFiltro()
                ' Only the three key fields are copied into the lookup object.
                Dim chaveInfo As ReceberRecebidaObrasInfo = New ReceberRecebidaObrasInfo()
                chaveInfo.NumRrcp_rrco = objReceberRecebidaObrasInfo.NumRrcp_rrco
                chaveInfo.Empresa_rrco = objReceberRecebidaObrasInfo.Empresa_rrco
                chaveInfo.Obra_rrco = objReceberRecebidaObrasInfo.Obra_rrco
                MyBase.FindByPrimaryKey(chaveInfo)
                ' EOF after the find means the row is not in the loaded set, so nothing is deleted
                ' locally.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    ' The local delete is accepted at once, affecting only the current row.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new Info object. When the recordset is at BOF or EOF, so
    ''' that there is no current row, the object is returned with its default values.
    ''' </summary>
    Public Function GetInfoData() As ReceberRecebidaObrasInfo
        Dim objReceberRecebidaObrasInfo As ReceberRecebidaObrasInfo = New ReceberRecebidaObrasInfo()
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objReceberRecebidaObrasInfo.NumRrcp_rrco = Me.NumRrcp_rrco
            objReceberRecebidaObrasInfo.Empresa_rrco = Me.Empresa_rrco
            objReceberRecebidaObrasInfo.Obra_rrco = Me.Obra_rrco
            objReceberRecebidaObrasInfo.MesFechadoContabilidade_rrco = Me.MesFechadoContabilidade_rrco
            objReceberRecebidaObrasInfo.ProcessamentoCompleto_rrco = Me.ProcessamentoCompleto_rrco
        End If
        Return objReceberRecebidaObrasInfo
    End Function

#Region "Parameters"
    ''' <summary>
    ''' Factory for the typed parameters used in SQL text, conditions and parameter dictionaries.
    ''' Each read calls CriaADODBAParameter again instead of caching one object.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public class Parameters 
        
        Public Shared ReadOnly Property NumRrcp_rrco() As Parameter
            Get
                ' The names carry the @ prefix that the builders strip with Replace to get column
                ' names. A size of 0 is passed for fixed-size types.
                Return UAUADODBUtil.CriaADODBAParameter("@NumRrcp_rrco",  SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Empresa_rrco() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_rrco",  SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_rrco() As Parameter
            Get
                ' Obra_rrco is the only column given a size, 5.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_rrco",  SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property MesFechadoContabilidade_rrco() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@MesFechadoContabilidade_rrco",  SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ProcessamentoCompleto_rrco() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ProcessamentoCompleto_rrco",  SqlDbType.Bit, 0)
            End Get
        End Property


    End Class
#End Region	

#Region "ColumnNames"
    ''' <summary>
    ''' COM-visible mirror of ColumnNames. ColumnNames is hidden from COM and holds constants, so
    ''' COM clients read the same names through these instance properties, which they get from
    ''' ColumnNamesCOM.
    ''' </summary>
    <ComClass()>
    Public Class ReceberRecebidaObrasColumnNames

        Public ReadOnly Property NumRrcp_rrco As String
            Get
                Return ColumnNames.NumRrcp_rrco
            End Get
        End Property

        Public ReadOnly Property Empresa_rrco As String
            Get
                Return ColumnNames.Empresa_rrco
            End Get
        End Property

        Public ReadOnly Property Obra_rrco As String
            Get
                Return ColumnNames.Obra_rrco
            End Get
        End Property

        Public ReadOnly Property MesFechadoContabilidade_rrco As String
            Get
                Return ColumnNames.MesFechadoContabilidade_rrco
            End Get
        End Property

        Public ReadOnly Property ProcessamentoCompleto_rrco As String
            Get
                Return ColumnNames.ProcessamentoCompleto_rrco
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Column-name constants, each equal to its parameter name without the @ prefix. They key the
    ''' where and aggregate conditions and the GetField lookups.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public class ColumnNames
        
        Public Const NumRrcp_rrco As String = "NumRrcp_rrco"
        Public Const Empresa_rrco As String = "Empresa_rrco"
        Public Const Obra_rrco As String = "Obra_rrco"
        Public Const MesFechadoContabilidade_rrco As String = "MesFechadoContabilidade_rrco"
        Public Const ProcessamentoCompleto_rrco As String = "ProcessamentoCompleto_rrco"

    End Class
#End Region	

#Region "Properties" 

''' <summary>
''' Typed accessor for the current row. It passes the column's Field slot and name to GetField, then
''' converts the value with the Get or Set helper for the column's type.
''' </summary>
Public Overridable Property NumRrcp_rrco As Int32
    Get
        Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumRrcp_rrco, ColumnNames.NumRrcp_rrco))
    End Get
    Set(ByVal Value As Int32)
        MyBase.SetInteger(MyBase.GetField(Me.fields.NumRrcp_rrco, ColumnNames.NumRrcp_rrco), Value)
    End Set
End Property

Public Overridable Property Empresa_rrco As Int16
    Get
        Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_rrco, ColumnNames.Empresa_rrco))
    End Get
    Set(ByVal Value As Int16)
        MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_rrco, ColumnNames.Empresa_rrco), Value)
    End Set
End Property

Public Overridable Property Obra_rrco As String
    Get
        Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_rrco, ColumnNames.Obra_rrco))
    End Get
    Set(ByVal Value As String)
        MyBase.SetString(MyBase.GetField(Me.fields.Obra_rrco, ColumnNames.Obra_rrco), Value)
    End Set
End Property

Public Overridable Property MesFechadoContabilidade_rrco As Boolean
    Get
        Return MyBase.GetBoolean(MyBase.GetField(Me.fields.MesFechadoContabilidade_rrco, ColumnNames.MesFechadoContabilidade_rrco))
    End Get
    Set(ByVal Value As Boolean)
        MyBase.SetBoolean(MyBase.GetField(Me.fields.MesFechadoContabilidade_rrco, ColumnNames.MesFechadoContabilidade_rrco), Value)
    End Set
End Property

Public Overridable Property ProcessamentoCompleto_rrco As Boolean
    Get
        Return MyBase.GetBoolean(MyBase.GetField(Me.fields.ProcessamentoCompleto_rrco, ColumnNames.ProcessamentoCompleto_rrco))
    End Get
    Set(ByVal Value As Boolean)
        MyBase.SetBoolean(MyBase.GetField(Me.fields.ProcessamentoCompleto_rrco, ColumnNames.ProcessamentoCompleto_rrco), Value)
    End Set
End Property


''' <summary>
''' String form of the column. A NULL column reads as String.Empty, and assigning String.Empty sets
''' the column to NULL. Any other text is converted by the base helper and written through the typed
''' property.
''' </summary>
Public Overridable Property s_NumRrcp_rrco() As String
    Get
        If Me.IsColumnNull(ColumnNames.NumRrcp_rrco) Then
            Return String.Empty
        Else
            Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumRrcp_rrco, ColumnNames.NumRrcp_rrco))
        End If
    End Get
            Set(ByVal Value As String)
        ' With the VB string = operator, Nothing also equals String.Empty, so assigning Nothing
        ' sets the column to NULL as well.
        If String.Empty = Value Then
            Me.SetColumnNull(ColumnNames.NumRrcp_rrco)
        Else
            Me.NumRrcp_rrco = MyBase.SetIntegerAsString(Value)
        End If
    End Set

End Property

Public Overridable Property s_Empresa_rrco() As String
    Get
        If Me.IsColumnNull(ColumnNames.Empresa_rrco) Then
            Return String.Empty
        Else
            Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_rrco, ColumnNames.Empresa_rrco))
        End If
    End Get
            Set(ByVal Value As String)
        If String.Empty = Value Then
            Me.SetColumnNull(ColumnNames.Empresa_rrco)
        Else
            Me.Empresa_rrco = MyBase.SetShortAsString(Value)
        End If
    End Set

End Property

Public Overridable Property s_Obra_rrco() As String
    Get
        If Me.IsColumnNull(ColumnNames.Obra_rrco) Then
            Return String.Empty
        Else
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_rrco, ColumnNames.Obra_rrco))
        End If
    End Get
            Set(ByVal Value As String)
        ' Because empty text means NULL here, an empty but non-NULL Obra_rrco cannot be written
        ' through s_Obra_rrco.
        If String.Empty = Value Then
            Me.SetColumnNull(ColumnNames.Obra_rrco)
        Else
            Me.Obra_rrco = MyBase.SetStringAsString(Value)
        End If
    End Set

End Property

Public Overridable Property s_MesFechadoContabilidade_rrco() As String
    Get
        If Me.IsColumnNull(ColumnNames.MesFechadoContabilidade_rrco) Then
            Return String.Empty
        Else
            Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.MesFechadoContabilidade_rrco, ColumnNames.MesFechadoContabilidade_rrco))
        End If
    End Get
            Set(ByVal Value As String)
        If String.Empty = Value Then
            Me.SetColumnNull(ColumnNames.MesFechadoContabilidade_rrco)
        Else
            Me.MesFechadoContabilidade_rrco = MyBase.SetBooleanAsString(Value)
        End If
    End Set

End Property

Public Overridable Property s_ProcessamentoCompleto_rrco() As String
    Get
        If Me.IsColumnNull(ColumnNames.ProcessamentoCompleto_rrco) Then
            Return String.Empty
        Else
            Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.ProcessamentoCompleto_rrco, ColumnNames.ProcessamentoCompleto_rrco))
        End If
    End Get
            Set(ByVal Value As String)
        If String.Empty = Value Then
            Me.SetColumnNull(ColumnNames.ProcessamentoCompleto_rrco)
        Else
            Me.ProcessamentoCompleto_rrco = MyBase.SetBooleanAsString(Value)
        End If
    End Set

End Property


#End Region	

#Region "Fields Struct"
''' <summary>
''' One Field slot per column, each Nothing until set. The fields instance holds them, and the typed
''' properties pass them to GetField.
''' </summary>
Private Class MyFields
    Public Property NumRrcp_rrco As Global.UAUADODB.Field
    Public Property Empresa_rrco As Global.UAUADODB.Field
    Public Property Obra_rrco As Global.UAUADODB.Field
    Public Property MesFechadoContabilidade_rrco As Global.UAUADODB.Field
    Public Property ProcessamentoCompleto_rrco As Global.UAUADODB.Field
End Class
#End Region	

End Class
