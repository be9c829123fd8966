' Serves as the data-access base class for the ItensReajcontratoHist table, whose rows carry a
' five-column composite key and a string column, Indice_itemHist. Rows are loaded into a recordset
' held by SqlClientEntity, and the typed properties read or write the current row through the
' MyFields slots. The Info-based AddNew, Insert, Alter and Delete run validation first and then
' call the base operations; Delete also drops the matching row from the loaded recordset. The
' nested Where, Aggregate and Join builders register conditions on the inherited Query object. The
' overridden Get*Command methods build ADO commands from the shared Parameters helpers and the
' QuerySource table name.
Imports System.Text
Imports System.Runtime.InteropServices
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports UAUADODB
''' <summary>
''' MustInherit, so callers use a concrete subclass; every SQL statement built here takes its table
''' name from QuerySource, which the constructor sets.
''' </summary>
Public MustInherit Class _ItensReajcontratoHist
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column; each typed property hands its slot to the base GetField
    ''' together with the column name.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    ''' <summary>
    ''' Created on first call to ColumnNamesCOM and reused by later calls on the same entity.
    ''' </summary>
    Private _columnNamesCOM As ItensReajcontratoHistColumnNames

    Public Sub New()
        ' LoadAll, LoadByPrimaryKey, GetInsertCommand and GetDeleteCommand all take their table
        ' name from this value, so a subclass that changes it redirects all of them.
        Me.QuerySource = "ItensReajcontratoHist"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Sends a plain SELECT * with no parameters and returns whatever Boolean the base LoadFromSql
    ''' reports.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim params As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, params, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Arguments arrive in alphabetical order (CodReaj, Contrato, DtBase, Empresa, NumHist), but
    ''' the parameters below are added in table order (Empresa, Contrato, NumHist, CodReaj, DtBase),
    ''' the same order GetDeleteCommand uses; callers must pass values by the signature, not by
    ''' column order.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodReaj_itemHist As Short, ByVal Contrato_itemHist As Integer, ByVal DtBase_itemHist As DateTime, ByVal Empresa_itemHist As Short, ByVal NumHist_itemHist As Integer) As Boolean
        Dim params As ListDictionary = New ListDictionary()
        Dim strWhere As String = ""
        params.Add(_ItensReajcontratoHist.Parameters.Empresa_itemHist, Empresa_itemHist)
        params.Add(_ItensReajcontratoHist.Parameters.Contrato_itemHist, Contrato_itemHist)
        params.Add(_ItensReajcontratoHist.Parameters.NumHist_itemHist, NumHist_itemHist)
        params.Add(_ItensReajcontratoHist.Parameters.CodReaj_itemHist, CodReaj_itemHist)
        params.Add(_ItensReajcontratoHist.Parameters.DtBase_itemHist, DtBase_itemHist)

        ' The helper turns the parameter list into text that is placed ahead of the SELECT, so the
        ' statement sent to LoadFromSql starts with that prefix followed by the query.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(params)
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
        strWhere = MyBase.GetWherePrimaryKey()
        ' strWhere is still empty when the SELECT text is built above, so the key predicate enters
        ' the statement only through this concatenation, giving prefix + "SELECT * FROM
        ' [ItensReajcontratoHist] WHERE " + the base class's primary-key predicate.
        Return MyBase.LoadFromSql(sql & strWhere, params, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Lazily creates one ItensReajcontratoHistColumnNames per entity, so repeated calls return the
    ''' same instance.
    ''' </summary>
    Public Function ColumnNamesCOM() As ItensReajcontratoHistColumnNames
        If _columnNamesCOM Is Nothing Then
            _columnNamesCOM = New ItensReajcontratoHistColumnNames()
        End If
        Return _columnNamesCOM
    End Function

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters for the entity's Query: each column property adds a WhereParameter
    ''' to the entity's Query under QuerySource and then hands it back for the caller to set values
    ''' on.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

#Region "TearOff's"
        ''' <summary>
        ''' Unlike the cached properties of WhereClause, every read of a property here builds and
        ''' registers a brand-new WhereParameter, so reading the same property twice puts two
        ''' conditions on that column into the query.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' The other five properties follow this pattern: build an Equal WhereParameter from
            ''' the column constant and its Parameters entry, add it to the owning entity's Query
            ''' under QuerySource, and return it.
            ''' </summary>
            Public ReadOnly Property Empresa_itemHist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_itemHist, Parameters.Empresa_itemHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Contrato_itemHist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_itemHist, Parameters.Contrato_itemHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumHist_itemHist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumHist_itemHist, Parameters.NumHist_itemHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodReaj_itemHist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodReaj_itemHist, Parameters.CodReaj_itemHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtBase_itemHist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DtBase_itemHist, Parameters.DtBase_itemHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Indice_itemHist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Indice_itemHist, Parameters.Indice_itemHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class
#End Region	

        ''' <summary>
        ''' The first read registers a condition through TearOff and caches it; later reads return
        ''' the cached object without registering again, so one column gets a single condition until
        ''' WhereClauseReset. The other five properties work the same way.
        ''' </summary>
        Public ReadOnly Property Empresa_itemHist() As WhereParameter 
            Get
                If _Empresa_itemHist_W Is Nothing Then
                    _Empresa_itemHist_W = TearOff.Empresa_itemHist
                End If
                Return _Empresa_itemHist_W
            End Get
        End Property

        Public ReadOnly Property Contrato_itemHist() As WhereParameter 
            Get
                If _Contrato_itemHist_W Is Nothing Then
                    _Contrato_itemHist_W = TearOff.Contrato_itemHist
                End If
                Return _Contrato_itemHist_W
            End Get
        End Property

        Public ReadOnly Property NumHist_itemHist() As WhereParameter 
            Get
                If _NumHist_itemHist_W Is Nothing Then
                    _NumHist_itemHist_W = TearOff.NumHist_itemHist
                End If
                Return _NumHist_itemHist_W
            End Get
        End Property

        Public ReadOnly Property CodReaj_itemHist() As WhereParameter 
            Get
                If _CodReaj_itemHist_W Is Nothing Then
                    _CodReaj_itemHist_W = TearOff.CodReaj_itemHist
                End If
                Return _CodReaj_itemHist_W
            End Get
        End Property

        Public ReadOnly Property DtBase_itemHist() As WhereParameter 
            Get
                If _DtBase_itemHist_W Is Nothing Then
                    _DtBase_itemHist_W = TearOff.DtBase_itemHist
                End If
                Return _DtBase_itemHist_W
            End Get
        End Property

        Public ReadOnly Property Indice_itemHist() As WhereParameter 
            Get
                If _Indice_itemHist_W Is Nothing Then
                    _Indice_itemHist_W = TearOff.Indice_itemHist
                End If
                Return _Indice_itemHist_W
            End Get
        End Property

        Private _Empresa_itemHist_W As WhereParameter = Nothing
        Private _Contrato_itemHist_W As WhereParameter = Nothing
        Private _NumHist_itemHist_W As WhereParameter = Nothing
        Private _CodReaj_itemHist_W As WhereParameter = Nothing
        Private _DtBase_itemHist_W As WhereParameter = Nothing
        Private _Indice_itemHist_W As WhereParameter = Nothing
        
        ''' <summary>
        ''' Both halves are needed: clearing the cached fields alone would leave old conditions in
        ''' the Query, and flushing alone would make the properties keep returning parameters the
        ''' Query no longer holds.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Empresa_itemHist_W = Nothing
            _Contrato_itemHist_W = Nothing
            _NumHist_itemHist_W = Nothing
            _CodReaj_itemHist_W = Nothing
            _DtBase_itemHist_W = Nothing
            _Indice_itemHist_W = Nothing
                ' Removes every where parameter from the Query, including any added straight
                ' through TearOff.
                Me._entity.Query.FlushWhereParameters()
    
        End Sub
    
        Private _entity as BusinessEntity
        
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Created once per WhereClause and shared by all its cached properties.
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

    ''' <summary>
    ''' One WhereClause per entity, so the conditions cached in it persist across reads of Where
    ''' until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If Me._whereClause Is Nothing Then
                Me._whereClause = New WhereClause(Me)
            End If

            Return Me._whereClause
        End Get
    End Property

    Private _whereClause as WhereClause = Nothing

 #End Region   	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors WhereClause for aggregates: each column property adds an AggregateParameter to the
    ''' entity's Query and returns it, with no operand argument.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' As with the where TearOff, each property read creates and registers another
        ''' AggregateParameter, so repeated reads add repeated aggregates.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_itemHist() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_itemHist, Parameters.Empresa_itemHist)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Contrato_itemHist() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_itemHist, Parameters.Contrato_itemHist)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumHist_itemHist() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumHist_itemHist, Parameters.NumHist_itemHist)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodReaj_itemHist() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodReaj_itemHist, Parameters.CodReaj_itemHist)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtBase_itemHist() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtBase_itemHist, Parameters.DtBase_itemHist)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Indice_itemHist() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Indice_itemHist, Parameters.Indice_itemHist)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class
#End Region	

        ''' <summary>
        ''' Cached the same way as the where properties: only the first read adds an aggregate,
        ''' until AggregateClauseReset clears the cache; the other five properties behave alike.
        ''' </summary>
        Public ReadOnly Property Empresa_itemHist() As AggregateParameter 
            Get
                If _Empresa_itemHist_W Is Nothing Then
                    _Empresa_itemHist_W = TearOff.Empresa_itemHist
                End If
                Return _Empresa_itemHist_W
            End Get
        End Property

        Public ReadOnly Property Contrato_itemHist() As AggregateParameter 
            Get
                If _Contrato_itemHist_W Is Nothing Then
                    _Contrato_itemHist_W = TearOff.Contrato_itemHist
                End If
                Return _Contrato_itemHist_W
            End Get
        End Property

        Public ReadOnly Property NumHist_itemHist() As AggregateParameter 
            Get
                If _NumHist_itemHist_W Is Nothing Then
                    _NumHist_itemHist_W = TearOff.NumHist_itemHist
                End If
                Return _NumHist_itemHist_W
            End Get
        End Property

        Public ReadOnly Property CodReaj_itemHist() As AggregateParameter 
            Get
                If _CodReaj_itemHist_W Is Nothing Then
                    _CodReaj_itemHist_W = TearOff.CodReaj_itemHist
                End If
                Return _CodReaj_itemHist_W
            End Get
        End Property

        Public ReadOnly Property DtBase_itemHist() As AggregateParameter 
            Get
                If _DtBase_itemHist_W Is Nothing Then
                    _DtBase_itemHist_W = TearOff.DtBase_itemHist
                End If
                Return _DtBase_itemHist_W
            End Get
        End Property

        Public ReadOnly Property Indice_itemHist() As AggregateParameter 
            Get
                If _Indice_itemHist_W Is Nothing Then
                    _Indice_itemHist_W = TearOff.Indice_itemHist
                End If
                Return _Indice_itemHist_W
            End Get
        End Property

        Private _Empresa_itemHist_W As AggregateParameter = Nothing
        Private _Contrato_itemHist_W As AggregateParameter = Nothing
        Private _NumHist_itemHist_W As AggregateParameter = Nothing
        Private _CodReaj_itemHist_W As AggregateParameter = Nothing
        Private _DtBase_itemHist_W As AggregateParameter = Nothing
        Private _Indice_itemHist_W As AggregateParameter = Nothing
        
        ''' <summary>
        ''' Clears the six cached aggregates and then flushes the Query's aggregate list, so the
        ''' next property read registers afresh.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Empresa_itemHist_W = Nothing
        _Contrato_itemHist_W = Nothing
        _NumHist_itemHist_W = Nothing
        _CodReaj_itemHist_W = Nothing
        _DtBase_itemHist_W = Nothing
        _Indice_itemHist_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _entity as BusinessEntity
        
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        Private _tearOff As TearOffAggregateParameter

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        
    End Class

	''' <summary>
	''' One AggregateClause per entity, created on first read.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If Me._aggregateClause Is Nothing Then
                Me._aggregateClause = New AggregateClause(Me)
            End If

            Return Me._aggregateClause
        End Get
    End Property

    Private _aggregateClause as AggregateClause = Nothing
#End Region	

#Region "Join Clause"
    ''' <summary>
    ''' Wraps one JoinParameter from the Joins list and exposes join conditions on this table's
    ''' columns, keyed in the JoinParameter's JoinConditions dictionary by column name.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        ''' <summary>
        ''' Works on the JoinParameter directly, not on a JoinClause, so the lookups below see every
        ''' condition already stored for that join, whichever JoinClause object added it.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Returns the stored condition when the column name is already a key; otherwise
            ''' creates an Equal condition and adds it. Unlike the where TearOff, repeated reads
            ''' therefore never duplicate a condition. The other five properties do the same.
            ''' </summary>
            Public ReadOnly Property Empresa_itemHist() As JoinCondition
                Get
                    Dim objJoinCondition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_itemHist) Then
                        objJoinCondition = Me._clause.JoinConditions(ColumnNames.Empresa_itemHist)
                    Else
                        ' The last argument names ItensReajcontratoHist as the condition's table,
                        ' while AddJoinCondition below passes Nothing there.
                        objJoinCondition = New JoinCondition(ColumnNames.Empresa_itemHist, Parameters.Empresa_itemHist, "", WhereParameter.Operand.Equal, False, Nothing, "ItensReajcontratoHist")
                        Me._clause.AddJoinCondition(objJoinCondition)
                    End If
                    Return objJoinCondition
                End Get
            End Property

            Public ReadOnly Property Contrato_itemHist() As JoinCondition
                Get
                    Dim objJoinCondition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Contrato_itemHist) Then
                        objJoinCondition = Me._clause.JoinConditions(ColumnNames.Contrato_itemHist)
                    Else
                        objJoinCondition = New JoinCondition(ColumnNames.Contrato_itemHist, Parameters.Contrato_itemHist, "", WhereParameter.Operand.Equal, False, Nothing, "ItensReajcontratoHist")
                        Me._clause.AddJoinCondition(objJoinCondition)
                    End If
                    Return objJoinCondition
                End Get
            End Property

            Public ReadOnly Property NumHist_itemHist() As JoinCondition
                Get
                    Dim objJoinCondition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumHist_itemHist) Then
                        objJoinCondition = Me._clause.JoinConditions(ColumnNames.NumHist_itemHist)
                    Else
                        objJoinCondition = New JoinCondition(ColumnNames.NumHist_itemHist, Parameters.NumHist_itemHist, "", WhereParameter.Operand.Equal, False, Nothing, "ItensReajcontratoHist")
                        Me._clause.AddJoinCondition(objJoinCondition)
                    End If
                    Return objJoinCondition
                End Get
            End Property

            Public ReadOnly Property CodReaj_itemHist() As JoinCondition
                Get
                    Dim objJoinCondition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodReaj_itemHist) Then
                        objJoinCondition = Me._clause.JoinConditions(ColumnNames.CodReaj_itemHist)
                    Else
                        objJoinCondition = New JoinCondition(ColumnNames.CodReaj_itemHist, Parameters.CodReaj_itemHist, "", WhereParameter.Operand.Equal, False, Nothing, "ItensReajcontratoHist")
                        Me._clause.AddJoinCondition(objJoinCondition)
                    End If
                    Return objJoinCondition
                End Get
            End Property

            Public ReadOnly Property DtBase_itemHist() As JoinCondition
                Get
                    Dim objJoinCondition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DtBase_itemHist) Then
                        objJoinCondition = Me._clause.JoinConditions(ColumnNames.DtBase_itemHist)
                    Else
                        objJoinCondition = New JoinCondition(ColumnNames.DtBase_itemHist, Parameters.DtBase_itemHist, "", WhereParameter.Operand.Equal, False, Nothing, "ItensReajcontratoHist")
                        Me._clause.AddJoinCondition(objJoinCondition)
                    End If
                    Return objJoinCondition
                End Get
            End Property

            Public ReadOnly Property Indice_itemHist() As JoinCondition
                Get
                    Dim objJoinCondition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Indice_itemHist) Then
                        objJoinCondition = Me._clause.JoinConditions(ColumnNames.Indice_itemHist)
                    Else
                        objJoinCondition = New JoinCondition(ColumnNames.Indice_itemHist, Parameters.Indice_itemHist, "", WhereParameter.Operand.Equal, False, Nothing, "ItensReajcontratoHist")
                        Me._clause.AddJoinCondition(objJoinCondition)
                    End If
                    Return objJoinCondition
                End Get
            End Property

            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' These caches belong to one JoinClause object, and the Joins indexer builds a new
        ''' JoinClause on every access, so they only save lookups within a single object; the
        ''' dictionary check in the TearOff is what keeps conditions unique.
        ''' </summary>
        Private _Empresa_itemHist_J As JoinCondition = Nothing
        Private _Contrato_itemHist_J As JoinCondition = Nothing
        Private _NumHist_itemHist_J As JoinCondition = Nothing
        Private _CodReaj_itemHist_J As JoinCondition = Nothing
        Private _DtBase_itemHist_J As JoinCondition = Nothing
        Private _Indice_itemHist_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Built from the same JoinParameter this clause wraps, so both read and write one
        ''' JoinConditions dictionary.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Both result-column methods pass straight through to the wrapped JoinParameter.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the shared dictionary and this object's caches together; other JoinClause objects
        ''' wrapping the same JoinParameter keep their own cached references.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_itemHist_J = Nothing
            Me._Contrato_itemHist_J = Nothing
            Me._NumHist_itemHist_J = Nothing
            Me._CodReaj_itemHist_J = Nothing
            Me._DtBase_itemHist_J = Nothing
            Me._Indice_itemHist_J = Nothing
        End Sub

        ''' <summary>
        ''' Adds or reuses a condition on an arbitrary column, optionally qualified by another
        ''' join's alias, with Equal as the default operand.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim objJoinCondition As JoinCondition
            Dim strColumn As String
            ' With no source clause the key is the bare column name, for example
            ' "@Indice_itemHist" becomes "Indice_itemHist"; with a clause whose alias is "h" it
            ' becomes "[h].[Indice_itemHist]".
            If FromJoinClause Is Nothing Then
                strColumn = ColumnParameter.Name.Replace("@", "")
            Else
                strColumn = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            ' Because the key includes the alias, the same column joined from two aliases gives
            ' two separate conditions, while a repeat call with the same alias returns the
            ' existing one and ignores the Operand argument.
            If Me._joinparameter.JoinConditions.ContainsKey(strColumn) Then
                objJoinCondition = Me._joinparameter.JoinConditions(strColumn)
            Else
                objJoinCondition = New JoinCondition(strColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(objJoinCondition)
            End If
            Return objJoinCondition
        End Function

        ''' <summary>
        ''' Reads through TearOff once per JoinClause object and caches the result; the other five
        ''' properties follow the same pattern.
        ''' </summary>
        Public ReadOnly Property Empresa_itemHist() As JoinCondition
            Get
                If _Empresa_itemHist_J Is Nothing Then
                    _Empresa_itemHist_J = TearOff.Empresa_itemHist
                End If
                Return _Empresa_itemHist_J
            End Get
        End Property

        Public ReadOnly Property Contrato_itemHist() As JoinCondition
            Get
                If _Contrato_itemHist_J Is Nothing Then
                    _Contrato_itemHist_J = TearOff.Contrato_itemHist
                End If
                Return _Contrato_itemHist_J
            End Get
        End Property

        Public ReadOnly Property NumHist_itemHist() As JoinCondition
            Get
                If _NumHist_itemHist_J Is Nothing Then
                    _NumHist_itemHist_J = TearOff.NumHist_itemHist
                End If
                Return _NumHist_itemHist_J
            End Get
        End Property

        Public ReadOnly Property CodReaj_itemHist() As JoinCondition
            Get
                If _CodReaj_itemHist_J Is Nothing Then
                    _CodReaj_itemHist_J = TearOff.CodReaj_itemHist
                End If
                Return _CodReaj_itemHist_J
            End Get
        End Property

        Public ReadOnly Property DtBase_itemHist() As JoinCondition
            Get
                If _DtBase_itemHist_J Is Nothing Then
                    _DtBase_itemHist_J = TearOff.DtBase_itemHist
                End If
                Return _DtBase_itemHist_J
            End Get
        End Property

        Public ReadOnly Property Indice_itemHist() As JoinCondition
            Get
                If _Indice_itemHist_J Is Nothing Then
                    _Indice_itemHist_J = TearOff.Indice_itemHist
                End If
                Return _Indice_itemHist_J
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Indexes the inherited join list by alias and wraps each hit in a JoinClause.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an alias that is not in the list, so callers must check before use;
        ''' each successful read returns a new wrapper around the same JoinParameter.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                Dim objJoinClause As JoinClause
                If MyBase.Contains(JoinedAlias) Then
                    objJoinClause = New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    objJoinClause = Nothing
                End If
                Return objJoinClause
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The proxy is created and handed to Query.SetJoins only on the first read, so later reads
    ''' return the proxy the Query already holds.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing
#End Region

    ''' <summary>
    ''' Builds a positional INSERT from the six parameters that CreateParameters appends.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New Command
        Dim sqlColumns As New StringBuilder
        Dim sqlValues As New StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        Dim p As Parameter
        ' The column list and the "?" placeholders come from the same loop, so they always have
        ' the same count and order; the "@" prefix is stripped to get the column name.
        For Each p In cmd.Parameters
            sqlColumns.Append("[")
            sqlColumns.Append(p.Name.Replace("@", ""))
            sqlColumns.Append("],")
            sqlValues.Append("?,")
        Next

		' ToString(0, Length - 1) drops the trailing comma; the loop always runs six times, so
		' neither builder is empty. Result: INSERT INTO [ItensReajcontratoHist]
		' ([Empresa_itemHist],...,[Indice_itemHist]) VALUES (?,?,?,?,?,?).
		cmd.CommandText = string.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sqlColumns.ToString(0, sqlColumns.Length - 1), sqlValues.ToString(0, sqlValues.Length - 1))
	
        Return cmd
    End Function

    ''' <summary>
    ''' Gives the base GetSQLUpdate all six parameters, key columns included, and uses the text it
    ''' returns.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New Command
        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)       
        cmd.CommandText = MyBase.GetSQLUpdate( cmd.Parameters )

        Return cmd
    End Function

    ''' <summary>
    ''' Only the five key parameters are appended, in the same table order that LoadByPrimaryKey
    ''' uses; Indice_itemHist plays no part in a delete.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim cmd As Command = New Command
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(_ItensReajcontratoHist.Parameters.Empresa_itemHist)
        cmd.Parameters.Append(_ItensReajcontratoHist.Parameters.Contrato_itemHist)
        cmd.Parameters.Append(_ItensReajcontratoHist.Parameters.NumHist_itemHist)
        cmd.Parameters.Append(_ItensReajcontratoHist.Parameters.CodReaj_itemHist)
        cmd.Parameters.Append(_ItensReajcontratoHist.Parameters.DtBase_itemHist)

        ' The helper's declaration text goes first, and the DELETE is appended to it with +=, so
        ' the prefix stays ahead of the statement.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey
        Return (cmd)

    End Function

    ''' <summary>
    ''' The append order here fixes the column order of both the INSERT and the UPDATE.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
            cmd.Parameters.Append(_ItensReajcontratoHist.Parameters.Empresa_itemHist)
            cmd.Parameters.Append(_ItensReajcontratoHist.Parameters.Contrato_itemHist)
            cmd.Parameters.Append(_ItensReajcontratoHist.Parameters.NumHist_itemHist)
            cmd.Parameters.Append(_ItensReajcontratoHist.Parameters.CodReaj_itemHist)
            cmd.Parameters.Append(_ItensReajcontratoHist.Parameters.DtBase_itemHist)
            cmd.Parameters.Append(_ItensReajcontratoHist.Parameters.Indice_itemHist)

    End Sub

    ''' <summary>
    ''' Names the five key columns; Indice_itemHist is the only column outside the key.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"CodReaj_itemHist", "Contrato_itemHist", "DtBase_itemHist", "Empresa_itemHist", "NumHist_itemHist"}
    End Function

    ''' <summary>
    ''' Moves the cursor to a zero-based row by rewinding and stepping forward. For example, Index 3
    ''' with 10 rows makes 3 MoveNext calls and lands on the fourth row. Index 0 or any negative
    ''' value lands on the first row. Index 10 or more with 10 rows makes 9 moves and leaves the
    ''' cursor on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' On an empty recordset any Index of 0 or more takes the first branch: it rewinds, and the
        ' loop from 0 to -2 makes no moves.
        Dim i As Integer
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            For i = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub

#Region "Validations"

    ''' <summary>
    ''' Every Info-based AddNew, Insert and Alter calls this first, so a failure here stops them
    ''' before any row or database change.
    ''' </summary>
    Private Sub ValidaDados(ByVal objItensReajcontratoHistInfo As ItensReajcontratoHistInfo)
        Try
            ValidaDadosNotNull(objItensReajcontratoHistInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal CodReaj_itemHist As Short, ByVal Contrato_itemHist As Integer, ByVal DtBase_itemHist As DateTime, ByVal Empresa_itemHist As Short, ByVal NumHist_itemHist As Integer)
    End Sub

    ''' <summary>
    ''' Collects the names of missing required fields and throws one ExceptionValoresInvalidos
    ''' listing all of them.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objItensReajcontratoHistInfo As ItensReajcontratoHistInfo)
        Dim strCampos As String = ""
        Try
            ' DtBase_itemHist counts as missing only when it equals, to the tick, the DateTime
            ' that CDate gives for the midnight literal; any other date and time passes.
            If DateTime.Compare(objItensReajcontratoHistInfo.DtBase_itemHist, CDate("#12:00:00 AM#")) = 0 Then
                strCampos &= "DtBase_itemHist,"
            End If
            If objItensReajcontratoHistInfo.Indice_itemHist Is Nothing Then
                strCampos &= "Indice_itemHist,"
            End If
            ' With both fields missing the list passed as the second argument is
            ' "DtBase_itemHist,Indice_itemHist," including the trailing comma; an empty Indice
            ' string is not Nothing and so passes.
            If strCampos <> "" Then
                Throw New ExceptionValoresInvalidos("", strCampos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Info Operations"

    ''' <summary>
    ''' Upserts into the loaded recordset only; nothing is written to the database here.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objItensReajcontratoHistInfo As ItensReajcontratoHistInfo)
        Try
            ValidaDados(objItensReajcontratoHistInfo)
            ' With rows loaded, the key is looked up first: when found, the row it lands on is
            ' overwritten below; when not found (EOF), a new row is appended. With no rows a new
            ' row is always appended.
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objItensReajcontratoHistInfo)
                If CType(Me.DefaultView, RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' Every column is written to whichever row is current, the found one or the new one.
            Me.Empresa_itemHist = objItensReajcontratoHistInfo.Empresa_itemHist
            Me.Contrato_itemHist = objItensReajcontratoHistInfo.Contrato_itemHist
            Me.NumHist_itemHist = objItensReajcontratoHistInfo.NumHist_itemHist
            Me.CodReaj_itemHist = objItensReajcontratoHistInfo.CodReaj_itemHist
            Me.DtBase_itemHist = objItensReajcontratoHistInfo.DtBase_itemHist
            Me.Indice_itemHist = objItensReajcontratoHistInfo.Indice_itemHist
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates before the base Insert, so a missing DtBase or Indice never reaches the database.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objItensReajcontratoHistInfo As ItensReajcontratoHistInfo)
        Try
            ValidaDados(objItensReajcontratoHistInfo)
            MyBase.Insert(objItensReajcontratoHistInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same validation as Insert, run before the base Alter.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objItensReajcontratoHistInfo As ItensReajcontratoHistInfo)
        Try
            ValidaDados(objItensReajcontratoHistInfo)
            MyBase.Alter(objItensReajcontratoHistInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds a key-only Info, leaving Indice_itemHist at its default, and passes it to the Info
    ''' overload, which performs the delete.
    ''' </summary>
    Public Overloads Sub Delete(ByVal CodReaj_itemHist As Short, ByVal Contrato_itemHist As Integer, ByVal DtBase_itemHist As DateTime, ByVal Empresa_itemHist As Short, ByVal NumHist_itemHist As Integer)
        Try
            ValidaDELETE(CodReaj_itemHist, Contrato_itemHist, DtBase_itemHist, Empresa_itemHist, NumHist_itemHist)
            Dim objInfo As ItensReajcontratoHistInfo = New ItensReajcontratoHistInfo()
            objInfo.Empresa_itemHist = Empresa_itemHist
            objInfo.Contrato_itemHist = Contrato_itemHist
            objInfo.NumHist_itemHist = NumHist_itemHist
            objInfo.CodReaj_itemHist = CodReaj_itemHist
            objInfo.DtBase_itemHist = DtBase_itemHist
            Delete(objInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class, then removes the same key from the loaded recordset so the
    ''' in-memory rows stay in step with the table.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objItensReajcontratoHistInfo As ItensReajcontratoHistInfo)
        Try
            ValidaDELETE(objItensReajcontratoHistInfo.CodReaj_itemHist, objItensReajcontratoHistInfo.Contrato_itemHist, objItensReajcontratoHistInfo.DtBase_itemHist, objItensReajcontratoHistInfo.Empresa_itemHist, objItensReajcontratoHistInfo.NumHist_itemHist)
            MyBase.Delete(objItensReajcontratoHistInfo)
            ' With no rows loaded there is nothing to find, so the recordset step is skipped.
            If MyBase.RowCount <> 0 Then
                MyBase.ArmazenarPosicaoEFiltro()
                Dim objInfo As ItensReajcontratoHistInfo = New ItensReajcontratoHistInfo()
                objInfo.Empresa_itemHist = objItensReajcontratoHistInfo.Empresa_itemHist
                objInfo.Contrato_itemHist = objItensReajcontratoHistInfo.Contrato_itemHist
                objInfo.NumHist_itemHist = objItensReajcontratoHistInfo.NumHist_itemHist
                objInfo.CodReaj_itemHist = objItensReajcontratoHistInfo.CodReaj_itemHist
                objInfo.DtBase_itemHist = objItensReajcontratoHistInfo.DtBase_itemHist
                ' The search uses a copy that carries only the five key fields; when the key is
                ' absent the recordset is left unchanged.
                MyBase.FindByPrimaryKey(objInfo)
                If Not CType(Me.DefaultView, RecordsetClass).EOF Then
                    CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' Restores the position and filter stored before the find, so the caller's cursor
                ' and filter are unchanged after the delete.
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() As ItensReajcontratoHistInfo
        Dim objInfo As ItensReajcontratoHistInfo = New ItensReajcontratoHistInfo()
        ' Fields are copied only when there is a current row, that is, when the recordset is at
        ' neither BOF nor EOF. With no current row, an Info holding only its default values is
        ' returned.
        If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
            objInfo.Empresa_itemHist = Me.Empresa_itemHist
            objInfo.Contrato_itemHist = Me.Contrato_itemHist
            objInfo.NumHist_itemHist = Me.NumHist_itemHist
            objInfo.CodReaj_itemHist = Me.CodReaj_itemHist
            objInfo.DtBase_itemHist = Me.DtBase_itemHist
            objInfo.Indice_itemHist = Me.Indice_itemHist
        End If
        Return objInfo
    End Function

#End Region

#Region "Properties"

    ''' <summary>
    ''' Each typed property reads or writes the current row through its MyFields slot and column
    ''' name; the other five differ only in type and column.
    ''' </summary>
    Public Overridable Property Empresa_itemHist() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_itemHist, ColumnNames.Empresa_itemHist))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_itemHist, ColumnNames.Empresa_itemHist), Value)
        End Set
    End Property

    Public Overridable Property Contrato_itemHist() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Contrato_itemHist, ColumnNames.Contrato_itemHist))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Contrato_itemHist, ColumnNames.Contrato_itemHist), Value)
        End Set
    End Property

    Public Overridable Property NumHist_itemHist() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumHist_itemHist, ColumnNames.NumHist_itemHist))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumHist_itemHist, ColumnNames.NumHist_itemHist), Value)
        End Set
    End Property

    Public Overridable Property CodReaj_itemHist() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.CodReaj_itemHist, ColumnNames.CodReaj_itemHist))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.CodReaj_itemHist, ColumnNames.CodReaj_itemHist), Value)
        End Set
    End Property

    Public Overridable Property DtBase_itemHist() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DtBase_itemHist, ColumnNames.DtBase_itemHist))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DtBase_itemHist, ColumnNames.DtBase_itemHist), Value)
        End Set
    End Property

    ''' <summary>
    ''' Holds the value whose length the Indice_itemHist parameter caps at 5 characters.
    ''' </summary>
    Public Overridable Property Indice_itemHist() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Indice_itemHist, ColumnNames.Indice_itemHist))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Indice_itemHist, ColumnNames.Indice_itemHist), Value)
        End Set
    End Property


    ''' <summary>
    ''' String wrapper: a null column reads as an empty string, and a non-empty value goes through
    ''' the base AsString conversion to the typed value; the other s_ properties follow the same
    ''' rules.
    ''' </summary>
    Public Overridable Property s_Empresa_itemHist() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Empresa_itemHist) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_itemHist, ColumnNames.Empresa_itemHist))
            End If
        End Get
        Set(ByVal Value As String)
            ' An empty string stores a database null instead of being parsed, so "" and null are
            ' interchangeable through these wrappers.
            If String.Empty = Value Then
                 MyBase.SetColumnNull(ColumnNames.Empresa_itemHist)
            Else
                 Me.Empresa_itemHist = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Contrato_itemHist() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Contrato_itemHist) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Contrato_itemHist, ColumnNames.Contrato_itemHist))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                 MyBase.SetColumnNull(ColumnNames.Contrato_itemHist)
            Else
                 Me.Contrato_itemHist = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumHist_itemHist() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumHist_itemHist) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumHist_itemHist, ColumnNames.NumHist_itemHist))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                 MyBase.SetColumnNull(ColumnNames.NumHist_itemHist)
            Else
                 Me.NumHist_itemHist = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodReaj_itemHist() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodReaj_itemHist) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.CodReaj_itemHist, ColumnNames.CodReaj_itemHist))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                 MyBase.SetColumnNull(ColumnNames.CodReaj_itemHist)
            Else
                 Me.CodReaj_itemHist = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DtBase_itemHist() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DtBase_itemHist) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtBase_itemHist, ColumnNames.DtBase_itemHist))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                 MyBase.SetColumnNull(ColumnNames.DtBase_itemHist)
            Else
                 Me.DtBase_itemHist = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Indice_itemHist() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Indice_itemHist) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Indice_itemHist, ColumnNames.Indice_itemHist))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                 MyBase.SetColumnNull(ColumnNames.Indice_itemHist)
            Else
                 Me.Indice_itemHist = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property


#End Region  

#Region "Parameters and Column Names"

    ''' <summary>
    ''' Each property calls the helper afresh on every read; the "@" names are what GetInsertCommand
    ''' strips to get column names.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Empresa_itemHist() As Parameter
            Get
                ' Size 0 is passed for the fixed-width SmallInt, Int and DateTime types; only the
                ' VarChar Indice parameter takes a length, 5.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_itemHist", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Contrato_itemHist() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Contrato_itemHist", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumHist_itemHist() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumHist_itemHist", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodReaj_itemHist() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodReaj_itemHist", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DtBase_itemHist() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DtBase_itemHist", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Indice_itemHist() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Indice_itemHist", SqlDbType.VarChar, 5)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Exposes the same column names as instance properties for COM callers, since ColumnNames
    ''' holds shared constants and is not COM-visible.
    ''' </summary>
    <ComClass()> _
    Public Class ItensReajcontratoHistColumnNames

        Public ReadOnly Property Empresa_itemHist() As String
            Get
                Return "Empresa_itemHist"
            End Get
        End Property

        Public ReadOnly Property Contrato_itemHist() As String
            Get
                Return "Contrato_itemHist"
            End Get
        End Property

        Public ReadOnly Property NumHist_itemHist() As String
            Get
                Return "NumHist_itemHist"
            End Get
        End Property

        Public ReadOnly Property CodReaj_itemHist() As String
            Get
                Return "CodReaj_itemHist"
            End Get
        End Property

        Public ReadOnly Property DtBase_itemHist() As String
            Get
                Return "DtBase_itemHist"
            End Get
        End Property

        Public ReadOnly Property Indice_itemHist() As String
            Get
                Return "Indice_itemHist"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Compile-time constants used as dictionary keys, field names and filter columns throughout
    ''' this class.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        Public Const Empresa_itemHist As String = "Empresa_itemHist"
        Public Const Contrato_itemHist As String = "Contrato_itemHist"
        Public Const NumHist_itemHist As String = "NumHist_itemHist"
        Public Const CodReaj_itemHist As String = "CodReaj_itemHist"
        Public Const DtBase_itemHist As String = "DtBase_itemHist"
        Public Const Indice_itemHist As String = "Indice_itemHist"
    End Class

    ''' <summary>
    ''' Plain holders with no logic; whatever fills the slots does so through the GetField calls in
    ''' the typed properties.
    ''' </summary>
    Private Class MyFields
        Private _Empresa_itemHist As Field
        Private _Contrato_itemHist As Field
        Private _NumHist_itemHist As Field
        Private _CodReaj_itemHist As Field
        Private _DtBase_itemHist As Field
        Private _Indice_itemHist As Field

        Public Property Empresa_itemHist() As Field
            Get
                Return _Empresa_itemHist
            End Get
            Set(ByVal Value As Field)
                _Empresa_itemHist = Value
            End Set
        End Property

        Public Property Contrato_itemHist() As Field
            Get
                Return _Contrato_itemHist
            End Get
            Set(ByVal Value As Field)
                _Contrato_itemHist = Value
            End Set
        End Property

        Public Property NumHist_itemHist() As Field
            Get
                Return _NumHist_itemHist
            End Get
            Set(ByVal Value As Field)
                _NumHist_itemHist = Value
            End Set
        End Property

        Public Property CodReaj_itemHist() As Field
            Get
                Return _CodReaj_itemHist
            End Get
            Set(ByVal Value As Field)
                _CodReaj_itemHist = Value
            End Set
        End Property

        Public Property DtBase_itemHist() As Field
            Get
                Return _DtBase_itemHist
            End Get
            Set(ByVal Value As Field)
                _DtBase_itemHist = Value
            End Set
        End Property

        Public Property Indice_itemHist() As Field
            Get
                Return _Indice_itemHist
            End Get
            Set(ByVal Value As Field)
                _Indice_itemHist = Value
            End Set
        End Property
    End Class

#End Region
	
End Class
