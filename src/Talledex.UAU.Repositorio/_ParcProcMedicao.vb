' Maps rows of the ParcProcMedicao table onto a SqlClientEntity base, exposing each of its
' thirteen columns as a typed property, a string property and a column-name constant. Rows are
' read through LoadAll, LoadByPrimaryKey or the inherited loader. Rows are written through AddNew,
' Insert, Alter and Delete, whose SQL text GetInsertCommand, GetUpdateCommand and GetDeleteCommand
' build from per-column ADO parameters. The nested WhereClause, AggregateClause and JoinClause let
' callers add filter, aggregate and join conditions to the entity's inherited Query, caching one
' condition per column until their reset methods clear it. The five key columns Empresa_Proc,
' Contrato_Proc, CodMed_Proc, Num_Proc and NumParc_Proc drive the key load, the delete statement
' and the duplicate check in AddNew.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text

Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' MustInherit, so it is only used through a derived class. Its own state is QuerySource, set in
''' the constructor, plus the lazily built Where, Aggregate and Joins objects, each of which writes
''' into the single Query inherited from the base.
''' </summary>
Public MustInherit Class _ParcProcMedicao
	Inherits SqlClientEntity


#Region "Where Clause"
    ''' <summary>
    ''' ComVisible(False) keeps WhereClause and its tear-off out of COM type information, unlike
    ''' ParcProcMedicaoColumnNames further down, which carries the ComClass attribute.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        ''' <summary>
        ''' The entity passed here is the one whose Query receives every condition this clause
        ''' creates. The Where property passes Me, so each entity gets its own clause and conditions
        ''' never leak between entities.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Built on first read and reused afterwards. Each of its properties adds a new
        ''' WhereParameter on every read, so reading TearOff directly is how a caller puts more than
        ''' one condition on the same column, which the cached properties below cannot do.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read takes a parameter from TearOff, which registers it in the query, and
        ''' stores it in the slot. Later reads return the stored one without registering again, so
        ''' Where.Empresa_Proc read three times still yields one condition. Each column property
        ''' below follows this pattern.
        ''' </summary>
        Public ReadOnly Property Empresa_Proc() As WhereParameter 
            Get
                If _Empresa_Proc_W Is Nothing Then
                    _Empresa_Proc_W = TearOff.Empresa_Proc
                End If
                return _Empresa_Proc_W
            End Get
        End Property

        Public ReadOnly Property Contrato_Proc() As WhereParameter 
            Get
                If _Contrato_Proc_W Is Nothing Then
                    _Contrato_Proc_W = TearOff.Contrato_Proc
                End If
                return _Contrato_Proc_W
            End Get
        End Property

        Public ReadOnly Property CodMed_Proc() As WhereParameter 
            Get
                If _CodMed_Proc_W Is Nothing Then
                    _CodMed_Proc_W = TearOff.CodMed_Proc
                End If
                return _CodMed_Proc_W
            End Get
        End Property

        Public ReadOnly Property Num_Proc() As WhereParameter 
            Get
                If _Num_Proc_W Is Nothing Then
                    _Num_Proc_W = TearOff.Num_Proc
                End If
                return _Num_Proc_W
            End Get
        End Property

        Public ReadOnly Property NumParc_Proc() As WhereParameter 
            Get
                If _NumParc_Proc_W Is Nothing Then
                    _NumParc_Proc_W = TearOff.NumParc_Proc
                End If
                return _NumParc_Proc_W
            End Get
        End Property

        ''' <summary>
        ''' DtVencParc_Proc conditions are built from the DateTime parameter in Parameters, so the
        ''' value set on the returned condition is compared as a date, not as text.
        ''' </summary>
        Public ReadOnly Property DtVencParc_Proc() As WhereParameter 
            Get
                If _DtVencParc_Proc_W Is Nothing Then
                    _DtVencParc_Proc_W = TearOff.DtVencParc_Proc
                End If
                return _DtVencParc_Proc_W
            End Get
        End Property

        Public ReadOnly Property DtPagParc_Proc() As WhereParameter 
            Get
                If _DtPagParc_Proc_W Is Nothing Then
                    _DtPagParc_Proc_W = TearOff.DtPagParc_Proc
                End If
                return _DtPagParc_Proc_W
            End Get
        End Property

        Public ReadOnly Property ChqNome_Proc() As WhereParameter 
            Get
                If _ChqNome_Proc_W Is Nothing Then
                    _ChqNome_Proc_W = TearOff.ChqNome_Proc
                End If
                return _ChqNome_Proc_W
            End Get
        End Property

        Public ReadOnly Property ValorParc_Proc() As WhereParameter 
            Get
                If _ValorParc_Proc_W Is Nothing Then
                    _ValorParc_Proc_W = TearOff.ValorParc_Proc
                End If
                return _ValorParc_Proc_W
            End Get
        End Property

        Public ReadOnly Property AcrescParc_Proc() As WhereParameter 
            Get
                If _AcrescParc_Proc_W Is Nothing Then
                    _AcrescParc_Proc_W = TearOff.AcrescParc_Proc
                End If
                return _AcrescParc_Proc_W
            End Get
        End Property

        Public ReadOnly Property DescParc_Proc() As WhereParameter 
            Get
                If _DescParc_Proc_W Is Nothing Then
                    _DescParc_Proc_W = TearOff.DescParc_Proc
                End If
                return _DescParc_Proc_W
            End Get
        End Property

        ''' <summary>
        ''' Status_proc and Tipo_proc conditions use the TinyInt parameters, matching the Byte typed
        ''' properties of the entity.
        ''' </summary>
        Public ReadOnly Property Status_proc() As WhereParameter 
            Get
                If _Status_proc_W Is Nothing Then
                    _Status_proc_W = TearOff.Status_proc
                End If
                return _Status_proc_W
            End Get
        End Property

        Public ReadOnly Property Tipo_proc() As WhereParameter 
            Get
                If _Tipo_proc_W Is Nothing Then
                    _Tipo_proc_W = TearOff.Tipo_proc
                End If
                return _Tipo_proc_W
            End Get
        End Property

        ''' <summary>
        ''' One slot per column. Nothing means no condition for that column has been registered
        ''' through this clause since it was created or since the last WhereClauseReset.
        ''' </summary>
        Private _Empresa_Proc_W As WhereParameter = Nothing
        Private _Contrato_Proc_W As WhereParameter = Nothing
        Private _CodMed_Proc_W As WhereParameter = Nothing
        Private _Num_Proc_W As WhereParameter = Nothing
        Private _NumParc_Proc_W As WhereParameter = Nothing
        Private _DtVencParc_Proc_W As WhereParameter = Nothing
        Private _DtPagParc_Proc_W As WhereParameter = Nothing
        Private _ChqNome_Proc_W As WhereParameter = Nothing
        Private _ValorParc_Proc_W As WhereParameter = Nothing
        Private _AcrescParc_Proc_W As WhereParameter = Nothing
        Private _DescParc_Proc_W As WhereParameter = Nothing
        Private _Status_proc_W As WhereParameter = Nothing
        Private _Tipo_proc_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears both sides in one call: the cached slots here and the where parameters held by
        ''' the entity's query. Flushing the query alone would leave the slots pointing at
        ''' conditions that no longer take part in the SQL, and the next property read would hand
        ''' back that detached condition instead of registering a new one. Clearing the slots alone
        ''' would leave the old conditions in the query with no slot tracking them.
        ''' </summary>
        Public Sub WhereClauseReset()

        _Empresa_Proc_W = Nothing
        _Contrato_Proc_W = Nothing
        _CodMed_Proc_W = Nothing
        _Num_Proc_W = Nothing
        _NumParc_Proc_W = Nothing
        _DtVencParc_Proc_W = Nothing
        _DtPagParc_Proc_W = Nothing
        _ChqNome_Proc_W = Nothing
        _ValorParc_Proc_W = Nothing
        _AcrescParc_Proc_W = Nothing
        _DescParc_Proc_W = Nothing
        _Status_proc_W = Nothing
        _Tipo_proc_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub
	
        ''' <summary>
        ''' The owning entity. Its Query and QuerySource are read on every tear-off access rather
        ''' than copied at construction, so a QuerySource changed later is used by conditions
        ''' created afterwards.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Holds only the back reference to its WhereClause. It reaches the entity through
        ''' _clause._entity, which is private to WhereClause but visible here because this class is
        ''' nested inside it.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
        
	
            Public ReadOnly Property Empresa_Proc() As WhereParameter
                Get
                    ' Each read builds a new WhereParameter that pairs the column name with a
                    ' parameter taken from Parameters and the Equal operand. Nothing here checks
                    ' for an existing condition on the column, so two reads of
                    ' TearOff.Empresa_Proc register two conditions.
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Empresa_Proc, Parameters.Empresa_Proc, WhereParameter.Operand.Equal)
                    ' The condition is registered together with QuerySource, which the constructor
                    ' sets to ParcProcMedicao. A derived class that changes QuerySource before
                    ' building conditions changes the name they are registered with.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Contrato_Proc() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Contrato_Proc, Parameters.Contrato_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property CodMed_Proc() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CodMed_Proc, Parameters.CodMed_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Num_Proc() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Num_Proc, Parameters.Num_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property NumParc_Proc() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumParc_Proc, Parameters.NumParc_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property DtVencParc_Proc() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DtVencParc_Proc, Parameters.DtVencParc_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property DtPagParc_Proc() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DtPagParc_Proc, Parameters.DtPagParc_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property ChqNome_Proc() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.ChqNome_Proc, Parameters.ChqNome_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property ValorParc_Proc() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.ValorParc_Proc, Parameters.ValorParc_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property AcrescParc_Proc() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.AcrescParc_Proc, Parameters.AcrescParc_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property DescParc_Proc() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DescParc_Proc, Parameters.DescParc_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Status_proc() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Status_proc, Parameters.Status_proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Tipo_proc() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Tipo_proc, Parameters.Tipo_proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property


            Private _clause as WhereClause
        End Class
    End Class
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Same lazy caching as WhereClause, but parameters go to the query's aggregate list through
    ''' AddAggregateParameter, which, unlike the where registration, is not given the QuerySource
    ''' name.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

        ''' <summary>
        ''' The entity passed in owns the Query that collects the aggregates; the Aggregate property
        ''' passes Me, giving one clause per entity.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        ''' <summary>
        ''' Created once and reused. Its properties add an aggregate on every read, so reading them
        ''' directly can list the same column several times, while the cached properties below add
        ''' each column at most once per reset.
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
        ''' The first read registers an aggregate for the column through TearOff; later reads return
        ''' the stored parameter without adding another. Each column property below works the same
        ''' way.
        ''' </summary>
        Public ReadOnly Property Empresa_Proc() As AggregateParameter
            Get
                If _Empresa_Proc_W Is Nothing Then
                    _Empresa_Proc_W = TearOff.Empresa_Proc
                End If
                Return _Empresa_Proc_W
            End Get
        End Property

        Public ReadOnly Property Contrato_Proc() As AggregateParameter
            Get
                If _Contrato_Proc_W Is Nothing Then
                    _Contrato_Proc_W = TearOff.Contrato_Proc
                End If
                Return _Contrato_Proc_W
            End Get
        End Property

        Public ReadOnly Property CodMed_Proc() As AggregateParameter
            Get
                If _CodMed_Proc_W Is Nothing Then
                    _CodMed_Proc_W = TearOff.CodMed_Proc
                End If
                Return _CodMed_Proc_W
            End Get
        End Property

        Public ReadOnly Property Num_Proc() As AggregateParameter
            Get
                If _Num_Proc_W Is Nothing Then
                    _Num_Proc_W = TearOff.Num_Proc
                End If
                Return _Num_Proc_W
            End Get
        End Property

        Public ReadOnly Property NumParc_Proc() As AggregateParameter
            Get
                If _NumParc_Proc_W Is Nothing Then
                    _NumParc_Proc_W = TearOff.NumParc_Proc
                End If
                Return _NumParc_Proc_W
            End Get
        End Property

        Public ReadOnly Property DtVencParc_Proc() As AggregateParameter
            Get
                If _DtVencParc_Proc_W Is Nothing Then
                    _DtVencParc_Proc_W = TearOff.DtVencParc_Proc
                End If
                Return _DtVencParc_Proc_W
            End Get
        End Property

        Public ReadOnly Property DtPagParc_Proc() As AggregateParameter
            Get
                If _DtPagParc_Proc_W Is Nothing Then
                    _DtPagParc_Proc_W = TearOff.DtPagParc_Proc
                End If
                Return _DtPagParc_Proc_W
            End Get
        End Property

        Public ReadOnly Property ChqNome_Proc() As AggregateParameter
            Get
                If _ChqNome_Proc_W Is Nothing Then
                    _ChqNome_Proc_W = TearOff.ChqNome_Proc
                End If
                Return _ChqNome_Proc_W
            End Get
        End Property

        Public ReadOnly Property ValorParc_Proc() As AggregateParameter
            Get
                If _ValorParc_Proc_W Is Nothing Then
                    _ValorParc_Proc_W = TearOff.ValorParc_Proc
                End If
                Return _ValorParc_Proc_W
            End Get
        End Property

        Public ReadOnly Property AcrescParc_Proc() As AggregateParameter
            Get
                If _AcrescParc_Proc_W Is Nothing Then
                    _AcrescParc_Proc_W = TearOff.AcrescParc_Proc
                End If
                Return _AcrescParc_Proc_W
            End Get
        End Property

        Public ReadOnly Property DescParc_Proc() As AggregateParameter
            Get
                If _DescParc_Proc_W Is Nothing Then
                    _DescParc_Proc_W = TearOff.DescParc_Proc
                End If
                Return _DescParc_Proc_W
            End Get
        End Property

        Public ReadOnly Property Status_proc() As AggregateParameter
            Get
                If _Status_proc_W Is Nothing Then
                    _Status_proc_W = TearOff.Status_proc
                End If
                Return _Status_proc_W
            End Get
        End Property

        Public ReadOnly Property Tipo_proc() As AggregateParameter
            Get
                If _Tipo_proc_W Is Nothing Then
                    _Tipo_proc_W = TearOff.Tipo_proc
                End If
                Return _Tipo_proc_W
            End Get
        End Property

        ''' <summary>
        ''' Slots carry the _W suffix like the where clause's. Each stays Nothing until its column
        ''' is first read or after AggregateClauseReset.
        ''' </summary>
        Private _Empresa_Proc_W As AggregateParameter = Nothing
        Private _Contrato_Proc_W As AggregateParameter = Nothing
        Private _CodMed_Proc_W As AggregateParameter = Nothing
        Private _Num_Proc_W As AggregateParameter = Nothing
        Private _NumParc_Proc_W As AggregateParameter = Nothing
        Private _DtVencParc_Proc_W As AggregateParameter = Nothing
        Private _DtPagParc_Proc_W As AggregateParameter = Nothing
        Private _ChqNome_Proc_W As AggregateParameter = Nothing
        Private _ValorParc_Proc_W As AggregateParameter = Nothing
        Private _AcrescParc_Proc_W As AggregateParameter = Nothing
        Private _DescParc_Proc_W As AggregateParameter = Nothing
        Private _Status_proc_W As AggregateParameter = Nothing
        Private _Tipo_proc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Nulls every slot and then flushes the query's aggregate parameters, keeping the two in
        ''' step. Without the flush the aggregates would still be in the query; without nulling the
        ''' slots, later reads would return parameters the query no longer holds.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Empresa_Proc_W = Nothing
        _Contrato_Proc_W = Nothing
        _CodMed_Proc_W = Nothing
        _Num_Proc_W = Nothing
        _NumParc_Proc_W = Nothing
        _DtVencParc_Proc_W = Nothing
        _DtPagParc_Proc_W = Nothing
        _ChqNome_Proc_W = Nothing
        _ValorParc_Proc_W = Nothing
        _AcrescParc_Proc_W = Nothing
        _DescParc_Proc_W = Nothing
        _Status_proc_W = Nothing
        _Tipo_proc_W = Nothing
        Me._entity.Query.FlushAggregateParameters()

        End Sub
	
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
	
        ''' <summary>
        ''' Each read creates an AggregateParameter from the column name and a parameter built by
        ''' Parameters, and adds it to the query. No duplicate check is made here; deduplication
        ''' only comes from the caching in AggregateClause.
        ''' </summary>
        Public ReadOnly Property Empresa_Proc() As AggregateParameter
            Get
                Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_Proc, Parameters.Empresa_Proc)
                Me._clause._entity.Query.AddAggregateParameter(aggParam)
                Return aggParam
            End Get
        End Property

        Public ReadOnly Property Contrato_Proc() As AggregateParameter
            Get
                Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_Proc, Parameters.Contrato_Proc)
                Me._clause._entity.Query.AddAggregateParameter(aggParam)
                Return aggParam
            End Get
        End Property

        Public ReadOnly Property CodMed_Proc() As AggregateParameter
            Get
                Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.CodMed_Proc, Parameters.CodMed_Proc)
                Me._clause._entity.Query.AddAggregateParameter(aggParam)
                Return aggParam
            End Get
        End Property

        Public ReadOnly Property Num_Proc() As AggregateParameter
            Get
                Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Num_Proc, Parameters.Num_Proc)
                Me._clause._entity.Query.AddAggregateParameter(aggParam)
                Return aggParam
            End Get
        End Property

        Public ReadOnly Property NumParc_Proc() As AggregateParameter
            Get
                Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.NumParc_Proc, Parameters.NumParc_Proc)
                Me._clause._entity.Query.AddAggregateParameter(aggParam)
                Return aggParam
            End Get
        End Property

        Public ReadOnly Property DtVencParc_Proc() As AggregateParameter
            Get
                Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.DtVencParc_Proc, Parameters.DtVencParc_Proc)
                Me._clause._entity.Query.AddAggregateParameter(aggParam)
                Return aggParam
            End Get
        End Property

        Public ReadOnly Property DtPagParc_Proc() As AggregateParameter
            Get
                Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.DtPagParc_Proc, Parameters.DtPagParc_Proc)
                Me._clause._entity.Query.AddAggregateParameter(aggParam)
                Return aggParam
            End Get
        End Property

        Public ReadOnly Property ChqNome_Proc() As AggregateParameter
            Get
                Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.ChqNome_Proc, Parameters.ChqNome_Proc)
                Me._clause._entity.Query.AddAggregateParameter(aggParam)
                Return aggParam
            End Get
        End Property

        Public ReadOnly Property ValorParc_Proc() As AggregateParameter
            Get
                Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.ValorParc_Proc, Parameters.ValorParc_Proc)
                Me._clause._entity.Query.AddAggregateParameter(aggParam)
                Return aggParam
            End Get
        End Property

        Public ReadOnly Property AcrescParc_Proc() As AggregateParameter
            Get
                Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.AcrescParc_Proc, Parameters.AcrescParc_Proc)
                Me._clause._entity.Query.AddAggregateParameter(aggParam)
                Return aggParam
            End Get
        End Property

        Public ReadOnly Property DescParc_Proc() As AggregateParameter
            Get
                Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.DescParc_Proc, Parameters.DescParc_Proc)
                Me._clause._entity.Query.AddAggregateParameter(aggParam)
                Return aggParam
            End Get
        End Property

        Public ReadOnly Property Status_proc() As AggregateParameter
            Get
                Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Status_proc, Parameters.Status_proc)
                Me._clause._entity.Query.AddAggregateParameter(aggParam)
                Return aggParam
            End Get
        End Property

        Public ReadOnly Property Tipo_proc() As AggregateParameter
            Get
                Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_proc, Parameters.Tipo_proc)
                Me._clause._entity.Query.AddAggregateParameter(aggParam)
                Return aggParam
            End Get
        End Property


            Private _clause as AggregateClause
        End Class
    End Class
#End Region	

#Region "Join Clause"
    ''' <summary>
    ''' Wraps one JoinParameter from the query's join list. Unlike the where and aggregate clauses
    ''' it holds no entity; its conditions live in the JoinParameter's JoinConditions dictionary,
    ''' keyed by column text, and lookups in that dictionary are what keep a column from being added
    ''' twice.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

        ''' <summary>
        ''' The JoinParameter is kept by reference. JoinsProxy creates a new JoinClause around the
        ''' same JoinParameter on every indexer read, so several JoinClause objects can share and
        ''' change one JoinParameter.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The tear-off is built from the JoinParameter itself, not from this clause, so its
        ''' dictionary lookups see conditions added through any JoinClause that wraps the same
        ''' JoinParameter.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Both result-column calls forward straight to the JoinParameter; this clause keeps no
        ''' list of its own, so what they change is shared by every wrapper of that JoinParameter.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the shared dictionary first and then the slots of this instance only. Another
        ''' JoinClause over the same JoinParameter keeps its slots, which then refer to conditions
        ''' that are no longer in the dictionary.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Empresa_Proc_J = Nothing
            _Contrato_Proc_J = Nothing
            _CodMed_Proc_J = Nothing
            _Num_Proc_J = Nothing
            _NumParc_Proc_J = Nothing
            _DtVencParc_Proc_J = Nothing
            _DtPagParc_Proc_J = Nothing
            _ChqNome_Proc_J = Nothing
            _ValorParc_Proc_J = Nothing
            _AcrescParc_Proc_J = Nothing
            _DescParc_Proc_J = Nothing
            _Status_proc_J = Nothing
            _Tipo_proc_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim condition As JoinCondition
            Dim columnKey As String
            If FromJoinClause Is Nothing Then
                ' Every @ is removed from the parameter name, so an unqualified key equals the
                ' ColumnNames constant, the same key the tear-off properties use.
                ' AddJoinCondition(Nothing, Parameters.Empresa_Proc) and TearOff.Empresa_Proc
                ' therefore reach one condition.
                columnKey = ColumnParameter.Name.Replace("@", "")
            Else
                ' The alias comes from FromJoinClause's private _joinparameter, readable here
                ' because both objects are JoinClause instances. The bracketed form keeps the
                ' qualified key distinct from the plain column key in the dictionary.
                columnKey = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If
            ' An existing key returns the stored condition unchanged, and the Operand argument is
            ' then ignored; only the call that creates a key decides its operand.
            If _joinparameter.JoinConditions.ContainsKey(columnKey) Then
                condition = _joinparameter.JoinConditions(columnKey)
            Else
                ' A new condition gets an empty third argument and Nothing for the last two. The
                ' tear-off properties pass the literal ParcProcMedicao as the last argument
                ' instead, so whichever route creates a given key first fixes that value.
                condition = New JoinCondition(columnKey, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(condition)
            End If
            Return condition
        End Function

        ''' <summary>
        ''' Cached per JoinClause instance. Because JoinsProxy returns a fresh JoinClause for each
        ''' lookup, this slot only helps repeated reads on the same object; across lookups it is the
        ''' ContainsKey check in the tear-off that prevents a second condition.
        ''' </summary>
        Public ReadOnly Property Empresa_Proc() As JoinCondition
            Get
                If _Empresa_Proc_J Is Nothing Then
                    _Empresa_Proc_J = TearOff.Empresa_Proc
                End If
                Return _Empresa_Proc_J
            End Get
        End Property

        Public ReadOnly Property Contrato_Proc() As JoinCondition
            Get
                If _Contrato_Proc_J Is Nothing Then
                    _Contrato_Proc_J = TearOff.Contrato_Proc
                End If
                Return _Contrato_Proc_J
            End Get
        End Property

        Public ReadOnly Property CodMed_Proc() As JoinCondition
            Get
                If _CodMed_Proc_J Is Nothing Then
                    _CodMed_Proc_J = TearOff.CodMed_Proc
                End If
                Return _CodMed_Proc_J
            End Get
        End Property

        Public ReadOnly Property Num_Proc() As JoinCondition
            Get
                If _Num_Proc_J Is Nothing Then
                    _Num_Proc_J = TearOff.Num_Proc
                End If
                Return _Num_Proc_J
            End Get
        End Property

        Public ReadOnly Property NumParc_Proc() As JoinCondition
            Get
                If _NumParc_Proc_J Is Nothing Then
                    _NumParc_Proc_J = TearOff.NumParc_Proc
                End If
                Return _NumParc_Proc_J
            End Get
        End Property

        Public ReadOnly Property DtVencParc_Proc() As JoinCondition
            Get
                If _DtVencParc_Proc_J Is Nothing Then
                    _DtVencParc_Proc_J = TearOff.DtVencParc_Proc
                End If
                Return _DtVencParc_Proc_J
            End Get
        End Property

        Public ReadOnly Property DtPagParc_Proc() As JoinCondition
            Get
                If _DtPagParc_Proc_J Is Nothing Then
                    _DtPagParc_Proc_J = TearOff.DtPagParc_Proc
                End If
                Return _DtPagParc_Proc_J
            End Get
        End Property

        Public ReadOnly Property ChqNome_Proc() As JoinCondition
            Get
                If _ChqNome_Proc_J Is Nothing Then
                    _ChqNome_Proc_J = TearOff.ChqNome_Proc
                End If
                Return _ChqNome_Proc_J
            End Get
        End Property

        Public ReadOnly Property ValorParc_Proc() As JoinCondition
            Get
                If _ValorParc_Proc_J Is Nothing Then
                    _ValorParc_Proc_J = TearOff.ValorParc_Proc
                End If
                Return _ValorParc_Proc_J
            End Get
        End Property

        Public ReadOnly Property AcrescParc_Proc() As JoinCondition
            Get
                If _AcrescParc_Proc_J Is Nothing Then
                    _AcrescParc_Proc_J = TearOff.AcrescParc_Proc
                End If
                Return _AcrescParc_Proc_J
            End Get
        End Property

        Public ReadOnly Property DescParc_Proc() As JoinCondition
            Get
                If _DescParc_Proc_J Is Nothing Then
                    _DescParc_Proc_J = TearOff.DescParc_Proc
                End If
                Return _DescParc_Proc_J
            End Get
        End Property

        Public ReadOnly Property Status_proc() As JoinCondition
            Get
                If _Status_proc_J Is Nothing Then
                    _Status_proc_J = TearOff.Status_proc
                End If
                Return _Status_proc_J
            End Get
        End Property

        Public ReadOnly Property Tipo_proc() As JoinCondition
            Get
                If _Tipo_proc_J Is Nothing Then
                    _Tipo_proc_J = TearOff.Tipo_proc
                End If
                Return _Tipo_proc_J
            End Get
        End Property

        ''' <summary>
        ''' Cached conditions, one per column, with the _J suffix. Only ClearJoinConditions resets
        ''' them, and only on this instance.
        ''' </summary>
        Private _Empresa_Proc_J As JoinCondition = Nothing
        Private _Contrato_Proc_J As JoinCondition = Nothing
        Private _CodMed_Proc_J As JoinCondition = Nothing
        Private _Num_Proc_J As JoinCondition = Nothing
        Private _NumParc_Proc_J As JoinCondition = Nothing
        Private _DtVencParc_Proc_J As JoinCondition = Nothing
        Private _DtPagParc_Proc_J As JoinCondition = Nothing
        Private _ChqNome_Proc_J As JoinCondition = Nothing
        Private _ValorParc_Proc_J As JoinCondition = Nothing
        Private _AcrescParc_Proc_J As JoinCondition = Nothing
        Private _DescParc_Proc_J As JoinCondition = Nothing
        Private _Status_proc_J As JoinCondition = Nothing
        Private _Tipo_proc_J As JoinCondition = Nothing

        ''' <summary>
        ''' The wrapped join. It is never replaced after construction, so a JoinClause always refers
        ''' to the JoinParameter it was created with.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Holds the JoinParameter under the name _clause. It keeps no cache, so every read goes to
        ''' the JoinConditions dictionary.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_Proc() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    ' Looks up the plain column name first; a stored condition is returned, so
                    ' repeated reads never add a second condition for the column to this join.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_Proc) Then
                        condition = _clause.JoinConditions(ColumnNames.Empresa_Proc)
                    Else
                        ' New conditions use Equal and the literal table name ParcProcMedicao
                        ' rather than QuerySource, since this class has no entity to read it from;
                        ' a derived entity that changes QuerySource does not change this name.
                        condition = New JoinCondition(ColumnNames.Empresa_Proc, Parameters.Empresa_Proc, "", WhereParameter.Operand.Equal, False, Nothing, "ParcProcMedicao")
                        ' AddJoinCondition on the JoinParameter stores the condition, so the
                        ' ContainsKey check above finds it on the next read.
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Contrato_Proc() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Contrato_Proc) Then
                        condition = _clause.JoinConditions(ColumnNames.Contrato_Proc)
                    Else
                        condition = New JoinCondition(ColumnNames.Contrato_Proc, Parameters.Contrato_Proc, "", WhereParameter.Operand.Equal, False, Nothing, "ParcProcMedicao")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property CodMed_Proc() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodMed_Proc) Then
                        condition = _clause.JoinConditions(ColumnNames.CodMed_Proc)
                    Else
                        condition = New JoinCondition(ColumnNames.CodMed_Proc, Parameters.CodMed_Proc, "", WhereParameter.Operand.Equal, False, Nothing, "ParcProcMedicao")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Num_Proc() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_Proc) Then
                        condition = _clause.JoinConditions(ColumnNames.Num_Proc)
                    Else
                        condition = New JoinCondition(ColumnNames.Num_Proc, Parameters.Num_Proc, "", WhereParameter.Operand.Equal, False, Nothing, "ParcProcMedicao")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property NumParc_Proc() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumParc_Proc) Then
                        condition = _clause.JoinConditions(ColumnNames.NumParc_Proc)
                    Else
                        condition = New JoinCondition(ColumnNames.NumParc_Proc, Parameters.NumParc_Proc, "", WhereParameter.Operand.Equal, False, Nothing, "ParcProcMedicao")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property DtVencParc_Proc() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DtVencParc_Proc) Then
                        condition = _clause.JoinConditions(ColumnNames.DtVencParc_Proc)
                    Else
                        condition = New JoinCondition(ColumnNames.DtVencParc_Proc, Parameters.DtVencParc_Proc, "", WhereParameter.Operand.Equal, False, Nothing, "ParcProcMedicao")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property DtPagParc_Proc() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DtPagParc_Proc) Then
                        condition = _clause.JoinConditions(ColumnNames.DtPagParc_Proc)
                    Else
                        condition = New JoinCondition(ColumnNames.DtPagParc_Proc, Parameters.DtPagParc_Proc, "", WhereParameter.Operand.Equal, False, Nothing, "ParcProcMedicao")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property ChqNome_Proc() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ChqNome_Proc) Then
                        condition = _clause.JoinConditions(ColumnNames.ChqNome_Proc)
                    Else
                        condition = New JoinCondition(ColumnNames.ChqNome_Proc, Parameters.ChqNome_Proc, "", WhereParameter.Operand.Equal, False, Nothing, "ParcProcMedicao")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property ValorParc_Proc() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ValorParc_Proc) Then
                        condition = _clause.JoinConditions(ColumnNames.ValorParc_Proc)
                    Else
                        condition = New JoinCondition(ColumnNames.ValorParc_Proc, Parameters.ValorParc_Proc, "", WhereParameter.Operand.Equal, False, Nothing, "ParcProcMedicao")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property AcrescParc_Proc() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.AcrescParc_Proc) Then
                        condition = _clause.JoinConditions(ColumnNames.AcrescParc_Proc)
                    Else
                        condition = New JoinCondition(ColumnNames.AcrescParc_Proc, Parameters.AcrescParc_Proc, "", WhereParameter.Operand.Equal, False, Nothing, "ParcProcMedicao")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property DescParc_Proc() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DescParc_Proc) Then
                        condition = _clause.JoinConditions(ColumnNames.DescParc_Proc)
                    Else
                        condition = New JoinCondition(ColumnNames.DescParc_Proc, Parameters.DescParc_Proc, "", WhereParameter.Operand.Equal, False, Nothing, "ParcProcMedicao")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Status_proc() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Status_proc) Then
                        condition = _clause.JoinConditions(ColumnNames.Status_proc)
                    Else
                        condition = New JoinCondition(ColumnNames.Status_proc, Parameters.Status_proc, "", WhereParameter.Operand.Equal, False, Nothing, "ParcProcMedicao")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Tipo_proc() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Tipo_proc) Then
                        condition = _clause.JoinConditions(ColumnNames.Tipo_proc)
                    Else
                        condition = New JoinCondition(ColumnNames.Tipo_proc, Parameters.Tipo_proc, "", WhereParameter.Operand.Equal, False, Nothing, "ParcProcMedicao")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Private _clause As JoinParameter
        End Class
    End Class

    ''' <summary>
    ''' Registered with the query by the Joins property. Its indexer wraps a stored JoinParameter in
    ''' a JoinClause on demand, so callers reach column-level join conditions by alias.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Contains is checked first, so an unknown alias returns Nothing without calling
                ' MyBase.Item; callers must test for Nothing before reading a column property.
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class
#End Region

#Region "Parameters"

    ''' <summary>
    ''' Shared factory properties. Each read calls CriaADODBAParameter again instead of returning a
    ''' stored object, so every command, where condition, join condition and key list gets its own
    ''' call with the column's name, type and size.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters
        Public Shared ReadOnly Property Empresa_Proc As UAUADODB.Parameter
            Get
                ' SmallInt matches the Short typed property and the Short argument of
                ' LoadByPrimaryKey. The fixed-size SQL types here are all given a size of 0.
                Dim param As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@Empresa_Proc", System.Data.SqlDbType.SmallInt, 0)
                Return param
            End Get
        End Property
        Public Shared ReadOnly Property Contrato_Proc As UAUADODB.Parameter
            Get
                ' Int columns pair with Integer properties; Contrato_Proc, CodMed_Proc and
                ' Num_Proc share this shape.
                Dim param As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@Contrato_Proc", System.Data.SqlDbType.Int, 0)
                Return param
            End Get
        End Property
        Public Shared ReadOnly Property CodMed_Proc As UAUADODB.Parameter
            Get
                Dim param As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@CodMed_Proc", System.Data.SqlDbType.Int, 0)
                Return param
            End Get
        End Property
        Public Shared ReadOnly Property Num_Proc As UAUADODB.Parameter
            Get
                Dim param As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@Num_Proc", System.Data.SqlDbType.Int, 0)
                Return param
            End Get
        End Property
        Public Shared ReadOnly Property NumParc_Proc As UAUADODB.Parameter
            Get
                Dim param As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@NumParc_Proc", System.Data.SqlDbType.SmallInt, 0)
                Return param
            End Get
        End Property
        Public Shared ReadOnly Property DtVencParc_Proc As UAUADODB.Parameter
            Get
                ' The two DateTime columns map to DateTime properties. A DateTime cannot be
                ' Nothing, so their null state is read and written through IsColumnNull,
                ' SetColumnNull or the s_ properties.
                Dim param As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@DtVencParc_Proc", System.Data.SqlDbType.DateTime, 0)
                Return param
            End Get
        End Property
        Public Shared ReadOnly Property DtPagParc_Proc As UAUADODB.Parameter
            Get
                Dim param As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@DtPagParc_Proc", System.Data.SqlDbType.DateTime, 0)
                Return param
            End Get
        End Property
        Public Shared ReadOnly Property ChqNome_Proc As UAUADODB.Parameter
            Get
                ' ChqNome_Proc is the only variable-length column and the only one given a
                ' non-zero size, 150. That size travels with the parameter into the insert, update
                ' and where conditions.
                Dim param As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@ChqNome_Proc", System.Data.SqlDbType.VarChar, 150)
                Return param
            End Get
        End Property
        Public Shared ReadOnly Property ValorParc_Proc As UAUADODB.Parameter
            Get
                ' ValorParc_Proc, AcrescParc_Proc and DescParc_Proc use the ADO
                ' DataTypeEnum.adDouble instead of a SqlDbType and pass two further arguments, 18
                ' and 6S; the S suffix makes the last a Short literal.
                Dim param As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@ValorParc_Proc", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
                Return param
            End Get
        End Property
        Public Shared ReadOnly Property AcrescParc_Proc As UAUADODB.Parameter
            Get
                Dim param As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@AcrescParc_Proc", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
                Return param
            End Get
        End Property
        Public Shared ReadOnly Property DescParc_Proc As UAUADODB.Parameter
            Get
                Dim param As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@DescParc_Proc", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
                Return param
            End Get
        End Property
        Public Shared ReadOnly Property Status_proc As UAUADODB.Parameter
            Get
                ' Status_proc and Tipo_proc are TinyInt, range 0 to 255, the same range as the
                ' Byte typed properties they pair with.
                Dim param As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@Status_proc", System.Data.SqlDbType.TinyInt, 0)
                Return param
            End Get
        End Property
        Public Shared ReadOnly Property Tipo_proc As UAUADODB.Parameter
            Get
                Dim param As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@Tipo_proc", System.Data.SqlDbType.TinyInt, 0)
                Return param
            End Get
        End Property

    End Class
#End Region	

#Region "ColumnNames"
    ''' <summary>
    ''' Constants used as keys for GetField, IsColumnNull, SetColumnNull and the join dictionary.
    ''' Each equals the matching parameter name with the @ removed, which AddJoinCondition and
    ''' GetInsertCommand rely on when they strip @ to recover a column name.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames

        Public Const Empresa_Proc As String = "Empresa_Proc"

        Public Const Contrato_Proc As String = "Contrato_Proc"

        Public Const CodMed_Proc As String = "CodMed_Proc"

        Public Const Num_Proc As String = "Num_Proc"

        Public Const NumParc_Proc As String = "NumParc_Proc"

        Public Const DtVencParc_Proc As String = "DtVencParc_Proc"

        Public Const DtPagParc_Proc As String = "DtPagParc_Proc"

        Public Const ChqNome_Proc As String = "ChqNome_Proc"

        Public Const ValorParc_Proc As String = "ValorParc_Proc"

        Public Const AcrescParc_Proc As String = "AcrescParc_Proc"

        Public Const DescParc_Proc As String = "DescParc_Proc"

        Public Const Status_proc As String = "Status_proc"

        Public Const Tipo_proc As String = "Tipo_proc"
    End Class
#End Region	

    ''' <summary>
    ''' One Field slot per column. Each typed property passes its slot and the column name to
    ''' GetField; all slots start as Nothing.
    ''' </summary>
    Private fields As New MyFields()
    ''' <summary>
    ''' Both clauses are created on first read of Where or Aggregate and then kept for the life of
    ''' the entity.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing

    ''' <summary>
    ''' QuerySource set here is read by LoadAll, LoadByPrimaryKey, the insert and delete statements
    ''' and every where condition, so all of them target ParcProcMedicao unless a derived class
    ''' changes it.
    ''' </summary>
    Public Sub New() 
        Me.QuerySource = "ParcProcMedicao"
    End Sub

    ''' <summary>
    ''' Only forwards to the base. The overload that takes a ParcProcMedicaoInfo below adds
    ''' validation, the duplicate check and the value copy.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of QuerySource with no parameters; the Boolean result comes straight from
    ''' LoadFromSql.
    ''' </summary>
    Function LoadAll() As Boolean
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, Nothing, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads a single row of via the primary key
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey( _
		ByVal CodMed_Proc As Integer, ByVal Contrato_Proc As Integer, ByVal Empresa_Proc As Short, ByVal NumParc_Proc As Short, ByVal Num_Proc As Integer) As Boolean

		' The ListDictionary maps each freshly built parameter to the caller's value. It keeps
		' insertion order, so the keys are listed Empresa, Contrato, CodMed, Num, NumParc whatever
		' order the arguments arrive in.
		Dim listParameters As ListDictionary = New ListDictionary()
		Dim WhereParameterTest As String = ""
			listParameters.Add(_ParcProcMedicao.Parameters.Empresa_Proc, Empresa_Proc)
			listParameters.Add(_ParcProcMedicao.Parameters.Contrato_Proc, Contrato_Proc)
			listParameters.Add(_ParcProcMedicao.Parameters.CodMed_Proc, CodMed_Proc)
			listParameters.Add(_ParcProcMedicao.Parameters.Num_Proc, Num_Proc)
			listParameters.Add(_ParcProcMedicao.Parameters.NumParc_Proc, NumParc_Proc)

        ' The helper's result starts the command text; the SELECT and its predicate are appended
        ' after it, so all of them go to the server in one command.
        Dim sqlparamAdd As String = UAUADODBUtil.CriaDeclaracaoParametros(listParameters)

        ' WhereParameterTest still holds its initial value here, so this text ends at WHERE. The
        ' key predicate is filled on the next line and joined on only in the LoadFromSql call.
        sqlparamAdd += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + WhereParameterTest

        WhereParameterTest = GetWherePrimaryKey()

        ' The same listParameters that produced the opening text is passed as the parameter list,
        ' so text and values come from one source; the result is LoadFromSql's.
        Return MyBase.LoadFromSql(sqlparamAdd + WhereParameterTest, listParameters, CommandTypeEnum.adCmdText)

    End Function

#Region "Named Column Names"
    ''' <summary>
    ''' Created by ColumnNamesCOM on first call and reused afterwards.
    ''' </summary>
    Private axp As ParcProcMedicaoColumnNames
    ''' <summary>
    ''' Returns by assigning to the function name, so every call hands back the same cached
    ''' ParcProcMedicaoColumnNames instance.
    ''' </summary>
    Public Function ColumnNamesCOM() As ParcProcMedicaoColumnNames
        If axp Is Nothing Then axp = New ParcProcMedicaoColumnNames()
        ColumnNamesCOM = axp
    End Function

    ''' <summary>
    ''' Used to retrieve the column names
    ''' </summary> 
    <Microsoft.VisualBasic.ComClass()> _
    Public Class ParcProcMedicaoColumnNames
        ''' <summary>
        ''' COM clients reach the names through instance properties, because constants are not part
        ''' of the interface ComClass generates. Each returns the same text as the matching
        ''' ColumnNames constant, so the two lists must be changed together.
        ''' </summary>
        Public ReadOnly Property Empresa_Proc As String
            Get
                Return "Empresa_Proc"
            End Get
        End Property
        Public ReadOnly Property Contrato_Proc As String
            Get
                Return "Contrato_Proc"
            End Get
        End Property
        Public ReadOnly Property CodMed_Proc As String
            Get
                Return "CodMed_Proc"
            End Get
        End Property
        Public ReadOnly Property Num_Proc As String
            Get
                Return "Num_Proc"
            End Get
        End Property
        Public ReadOnly Property NumParc_Proc As String
            Get
                Return "NumParc_Proc"
            End Get
        End Property
        Public ReadOnly Property DtVencParc_Proc As String
            Get
                Return "DtVencParc_Proc"
            End Get
        End Property
        Public ReadOnly Property DtPagParc_Proc As String
            Get
                Return "DtPagParc_Proc"
            End Get
        End Property
        Public ReadOnly Property ChqNome_Proc As String
            Get
                Return "ChqNome_Proc"
            End Get
        End Property
        Public ReadOnly Property ValorParc_Proc As String
            Get
                Return "ValorParc_Proc"
            End Get
        End Property
        Public ReadOnly Property AcrescParc_Proc As String
            Get
                Return "AcrescParc_Proc"
            End Get
        End Property
        Public ReadOnly Property DescParc_Proc As String
            Get
                Return "DescParc_Proc"
            End Get
        End Property
        Public ReadOnly Property Status_proc As String
            Get
                Return "Status_proc"
            End Get
        End Property
        Public ReadOnly Property Tipo_proc As String
            Get
                Return "Tipo_proc"
            End Get
        End Property
    End Class
#End Region	

#Region "Properties"
    ''' <summary>
    ''' GetField resolves the column from its cached Field slot and name, then GetShort reads the
    ''' value. A null column cannot be told apart here; check IsColumnNull or read s_Empresa_Proc,
    ''' which returns an empty string for null.
    ''' </summary>
    Public Overridable Property Empresa_Proc() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_Proc, ColumnNames.Empresa_Proc))
        End Get
        Set(ByVal Value As Short)
            ' Writes through SetShort on the same resolved field. AddNew and the s_ setter both
            ' route through this property, so a derived override sees those writes too.
            MyBase.SetShort(MyBase.GetField(fields.Empresa_Proc, ColumnNames.Empresa_Proc), Value)
        End Set
    End Property

    Public Overridable Property Contrato_Proc() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Contrato_Proc, ColumnNames.Contrato_Proc))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Contrato_Proc, ColumnNames.Contrato_Proc), Value)
        End Set
    End Property

    Public Overridable Property CodMed_Proc() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodMed_Proc, ColumnNames.CodMed_Proc))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.CodMed_Proc, ColumnNames.CodMed_Proc), Value)
        End Set
    End Property

    Public Overridable Property Num_Proc() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_Proc, ColumnNames.Num_Proc))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Num_Proc, ColumnNames.Num_Proc), Value)
        End Set
    End Property

    Public Overridable Property NumParc_Proc() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.NumParc_Proc, ColumnNames.NumParc_Proc))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.NumParc_Proc, ColumnNames.NumParc_Proc), Value)
        End Set
    End Property

    Public Overridable Property DtVencParc_Proc() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DtVencParc_Proc, ColumnNames.DtVencParc_Proc))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DtVencParc_Proc, ColumnNames.DtVencParc_Proc), Value)
        End Set
    End Property

    Public Overridable Property DtPagParc_Proc() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DtPagParc_Proc, ColumnNames.DtPagParc_Proc))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DtPagParc_Proc, ColumnNames.DtPagParc_Proc), Value)
        End Set
    End Property

    ''' <summary>
    ''' The string column reads through GetString; use s_ChqNome_Proc or IsColumnNull to distinguish
    ''' a null column.
    ''' </summary>
    Public Overridable Property ChqNome_Proc() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ChqNome_Proc, ColumnNames.ChqNome_Proc))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.ChqNome_Proc, ColumnNames.ChqNome_Proc), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double is used for the three adDouble columns; ValorParc_Proc, AcrescParc_Proc and
    ''' DescParc_Proc share this shape.
    ''' </summary>
    Public Overridable Property ValorParc_Proc() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorParc_Proc, ColumnNames.ValorParc_Proc))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorParc_Proc, ColumnNames.ValorParc_Proc), Value)
        End Set
    End Property

    Public Overridable Property AcrescParc_Proc() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.AcrescParc_Proc, ColumnNames.AcrescParc_Proc))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.AcrescParc_Proc, ColumnNames.AcrescParc_Proc), Value)
        End Set
    End Property

    Public Overridable Property DescParc_Proc() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.DescParc_Proc, ColumnNames.DescParc_Proc))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.DescParc_Proc, ColumnNames.DescParc_Proc), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte covers the TinyInt range 0 to 255 exactly; Tipo_proc follows the same pattern.
    ''' </summary>
    Public Overridable Property Status_proc() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Status_proc, ColumnNames.Status_proc))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Status_proc, ColumnNames.Status_proc), Value)
        End Set
    End Property

    Public Overridable Property Tipo_proc() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Tipo_proc, ColumnNames.Tipo_proc))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Tipo_proc, ColumnNames.Tipo_proc), Value)
        End Set
    End Property
#End Region

#Region "String Properties"
    ''' <summary>
    ''' Text view of Empresa_Proc. A null column reads as an empty string; otherwise
    ''' GetShortAsString formats the value held in the field.
    ''' </summary>
    Public Overridable Property s_Empresa_Proc() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Empresa_Proc) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_Proc, ColumnNames.Empresa_Proc))
            End If
        End Get
        Set(ByVal Value As String)
            ' Writing an empty string sets the column null. Nothing does the same, since VB's =
            ' treats Nothing as equal to String.Empty. Any other text goes through
            ' SetShortAsString and then the typed property.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Empresa_Proc)
            Else
                ' The assignment uses Me.Empresa_Proc, an Overridable property, so a derived class
                ' that overrides the typed property also receives values written as text. Each s_
                ' setter below does the same.
                Me.Empresa_Proc = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Contrato_Proc() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Contrato_Proc) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Contrato_Proc, ColumnNames.Contrato_Proc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Contrato_Proc)
            Else
                Me.Contrato_Proc = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodMed_Proc() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodMed_Proc) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodMed_Proc, ColumnNames.CodMed_Proc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CodMed_Proc)
            Else
                Me.CodMed_Proc = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Num_Proc() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Num_Proc) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_Proc, ColumnNames.Num_Proc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Num_Proc)
            Else
                Me.Num_Proc = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumParc_Proc() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumParc_Proc) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.NumParc_Proc, ColumnNames.NumParc_Proc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumParc_Proc)
            Else
                Me.NumParc_Proc = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Dates are formatted by GetDateTimeAsString and parsed by SetDateTimeAsString, so the
    ''' accepted text format is whatever those base methods use.
    ''' </summary>
    Public Overridable Property s_DtVencParc_Proc() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DtVencParc_Proc) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtVencParc_Proc, ColumnNames.DtVencParc_Proc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DtVencParc_Proc)
            Else
                Me.DtVencParc_Proc = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DtPagParc_Proc() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DtPagParc_Proc) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtPagParc_Proc, ColumnNames.DtPagParc_Proc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DtPagParc_Proc)
            Else
                Me.DtPagParc_Proc = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Because an empty string stands for null here, an empty name cannot be stored through
    ''' s_ChqNome_Proc; it becomes a null column. Write ChqNome_Proc directly to store an empty
    ''' string.
    ''' </summary>
    Public Overridable Property s_ChqNome_Proc() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ChqNome_Proc) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.ChqNome_Proc, ColumnNames.ChqNome_Proc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ChqNome_Proc)
            Else
                Me.ChqNome_Proc = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double text goes through GetDoubleAsString and SetDoubleAsString; an empty string clears
    ''' ValorParc_Proc to null rather than zero.
    ''' </summary>
    Public Overridable Property s_ValorParc_Proc() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ValorParc_Proc) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorParc_Proc, ColumnNames.ValorParc_Proc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ValorParc_Proc)
            Else
                Me.ValorParc_Proc = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_AcrescParc_Proc() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.AcrescParc_Proc) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.AcrescParc_Proc, ColumnNames.AcrescParc_Proc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.AcrescParc_Proc)
            Else
                Me.AcrescParc_Proc = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DescParc_Proc() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DescParc_Proc) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.DescParc_Proc, ColumnNames.DescParc_Proc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DescParc_Proc)
            Else
                Me.DescParc_Proc = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text that SetByteAsString converts is stored through the Byte property, so the stored value
    ''' is limited to 0 to 255.
    ''' </summary>
    Public Overridable Property s_Status_proc() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Status_proc) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Status_proc, ColumnNames.Status_proc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Status_proc)
            Else
                Me.Status_proc = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Tipo_proc() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Tipo_proc) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Tipo_proc, ColumnNames.Tipo_proc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Tipo_proc)
            Else
                Me.Tipo_proc = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property
#End Region

    ''' <summary>
    ''' One WhereClause per entity, created on first read. Its conditions accumulate in the shared
    ''' query until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' One AggregateClause per entity, created on first read; its aggregates stay in the query
    ''' until AggregateClauseReset.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Builds the column list and the placeholder list from the same parameter collection, so their
    ''' order always matches.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmdinsert = New UAUADODB.Command()
        Dim strParameters As New StringBuilder
        Dim strValues As New StringBuilder

        cmdinsert.CommandType = CommandTypeEnum.adCmdText

        ' Parameters must be appended before the loop, since the column names and the placeholder
        ' count are read from them.
        Me.CreateParameters(cmdinsert)
        For Each param As UAUADODB.Parameter In cmdinsert.Parameters

            strParameters.Append("[")
            ' The column name is the parameter name with @ removed; @Empresa_Proc becomes
            ' [Empresa_Proc], followed by a comma.
            strParameters.Append(param.Name.Replace("@", ""))
            strParameters.Append("],")

            ' One ? per parameter. ADO binds positional markers in the order the parameters were
            ' appended, so the nth column receives the nth parameter.
            strValues.Append("?,")

        Next        

        ' ToString(0, Length - 1) drops the trailing comma: two parameters @A and @B give [A],[B]
        ' and ?,?. With the 13 parameters from CreateParameters the statement lists 13 columns and
        ' 13 markers; an empty list would give a length of -1 and throw.
        cmdinsert.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strParameters.ToString(0, strParameters.Length - 1), strValues.ToString(0, strValues.Length - 1))

        Return cmdinsert
    End Function
	
    ''' <summary>
    ''' Unlike insert and delete, no text is built here; GetSQLUpdate receives the parameter
    ''' collection and returns the statement.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmdupdate = New UAUADODB.Command()
        cmdupdate.CommandType = CommandTypeEnum.adCmdText

        ' CreateParameters runs first because GetSQLUpdate reads cmdupdate.Parameters to build the
        ' text.
        Me.CreateParameters(cmdupdate)
        cmdupdate.CommandText = Me.GetSQLUpdate(cmdupdate.Parameters)

        Return cmdupdate
    End Function

    ''' <summary>
    ''' The delete command carries only the five key columns, since the other eight take no part in
    ''' identifying the row.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        
        Dim builder = New StringBuilder()
        Dim cmddelete = New UAUADODB.Command()
        cmddelete.CommandType = CommandTypeEnum.adCmdText
        cmddelete.Parameters.Append(Parameters.Empresa_Proc)
		cmddelete.Parameters.Append(Parameters.Contrato_Proc)
		cmddelete.Parameters.Append(Parameters.CodMed_Proc)
		cmddelete.Parameters.Append(Parameters.Num_Proc)
		cmddelete.Parameters.Append(Parameters.NumParc_Proc)
        
        ' The helper's text opens the command and the DELETE is appended to it; the WHERE comes
        ' from GetWherePrimaryKey, as in LoadByPrimaryKey.
        cmddelete.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmddelete)
        cmddelete.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
        Return cmddelete
    End Function    
    
    ''' <summary>
    ''' Appends all thirteen columns, keys first. The insert column list follows this order, so
    ''' adding a column means adding it here, in Parameters, ColumnNames, MyFields and both property
    ''' regions.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.Empresa_Proc)
        cmd.Parameters.Append(Parameters.Contrato_Proc)
        cmd.Parameters.Append(Parameters.CodMed_Proc)
        cmd.Parameters.Append(Parameters.Num_Proc)
        cmd.Parameters.Append(Parameters.NumParc_Proc)
        cmd.Parameters.Append(Parameters.DtVencParc_Proc)
        cmd.Parameters.Append(Parameters.DtPagParc_Proc)
        cmd.Parameters.Append(Parameters.ChqNome_Proc)
        cmd.Parameters.Append(Parameters.ValorParc_Proc)
        cmd.Parameters.Append(Parameters.AcrescParc_Proc)
        cmd.Parameters.Append(Parameters.DescParc_Proc)
        cmd.Parameters.Append(Parameters.Status_proc)
        cmd.Parameters.Append(Parameters.Tipo_proc)
    End Sub

    ''' <summary>
    ''' The names are in ordinal order: NumParc_Proc comes before Num_Proc because P sorts before _.
    ''' This matches the argument order of LoadByPrimaryKey and of the key-based Delete overload.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"CodMed_Proc", "Contrato_Proc", "Empresa_Proc", "NumParc_Proc", "Num_Proc"}
    End Function

    Public Sub Item(ByVal Index As Integer)
        ' An Index at or past RowCount moves to the last row. With RowCount 3, Item(5) rewinds and
        ' moves twice. Every call rewinds first, so the cost grows with the index.
        If Index >= Me.RowCount Then
            Me.Rewind()
            ' With no rows RowCount is 0, so any index of 0 or more lands here; the loop runs 0 To
            ' -2, which performs no moves and leaves the view rewound.
            For i = 0 To Me.RowCount- 2
                Me.MoveNext()
            Next
        Else
            ' Zero and negative indexes both land on the first row; Item(-3) behaves like Item(0).
            If (Index <= 0) Then
                Me.Rewind()
            Else
                Me.Rewind()
                ' Index is zero-based: with five rows, Item(2) rewinds and moves twice, landing on
                ' the third row.
                For i = 0 To Index - 1
                    Me.MoveNext()
                Next
            End If
        End If
    End Sub
    
    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' The proxy is created once and handed to the query through SetJoins, so joins added through
    ''' it are the ones the query uses; later reads return the same proxy.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            if (_joins  Is Nothing) Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

#Region "Validando Dados"


    ''' <summary>
    ''' Validando os dados antes de salvar ou atualizar
    ''' </summary>
    ''' <param name="objParcProcMedicaoInfo"></param>
    ''' <remarks></remarks>
    Private Sub ValidaDados(ByVal objParcProcMedicaoInfo As ParcProcMedicaoInfo)

        ' The bare Throw rethrows the same exception with its stack trace, so a validation failure
        ' reaches AddNew, Insert and Alter unchanged.
        Try
            ValidaDadosNotNull(objParcProcMedicaoInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    'ADO-825
    Private Sub ValidaDELETE(ByVal CodMed_Proc As Int32, ByVal Contrato_Proc As Int32, ByVal Empresa_Proc As Int16, ByVal NumParc_Proc As Int16, ByVal Num_Proc As Int32)
     
    End Sub

    ''' <summary>
    ''' Validando valores que Nao podem ser nulo
    ''' </summary>
    ''' <param name="objParcProcMedicaoInfo"></param> 
    ''' <remarks></remarks>
    Private Sub ValidaDadosNotNull(ByVal objParcProcMedicaoInfo As ParcProcMedicaoInfo)

        ' Messages would be gathered in strMsgError; ExceptionValoresInvalidos is thrown only when
        ' that text is not empty.
        Dim strMsgError As String = ""

        Try

            If strMsgError <> "" Then
                Throw New ExceptionValoresInvalidos("", strMsgError)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region


#Region "AddNew, Insert, Alter"

#Region "AddNew"


    ''' <summary>
    ''' Adicionando os valores com AddNew
    ''' </summary>
    ''' <param name="objParcProcMedicaoInfo"></param>
    ''' <remarks></remarks>
    Public Overloads Sub AddNew(ByVal objParcProcMedicaoInfo As ParcProcMedicaoInfo)

        ' Adds a row or updates the matching loaded row from an info object. Null info columns
        ' become null columns, so nulls carry over instead of keeping old values on a matched row.
        Try

            ' Validation runs before any row is added, so a failure leaves the loaded rows as they
            ' were.
            ValidaDados(objParcProcMedicaoInfo)

            'VERIFICA SE EXISTE A INFO E SE JA EXISTIR, ELE NAO CRIA UM NOVO REGISTRO
            If Me.RowCount <> 0 Then

                ' The search runs only when rows are loaded; with none there is nothing to match,
                ' and the else branch adds a row directly.
                Me.FindByPrimaryKey(objParcProcMedicaoInfo)

                ' EOF after the search means no loaded row has these keys, so a new row is added.
                ' Otherwise the matched row stays current and the assignments below overwrite it;
                ' an info matching a loaded row updates it without a duplicate.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If

            Else
                MyBase.AddNew()
            End If

            ' The five key columns are copied without null checks; on a matched row they are
            ' rewritten with the values they already hold.
            Me.Empresa_Proc = objParcProcMedicaoInfo.Empresa_Proc

            Me.Contrato_Proc = objParcProcMedicaoInfo.Contrato_Proc

            Me.CodMed_Proc = objParcProcMedicaoInfo.CodMed_Proc

            Me.Num_Proc = objParcProcMedicaoInfo.Num_Proc

            Me.NumParc_Proc = objParcProcMedicaoInfo.NumParc_Proc

            ' Each nullable column is either nulled or copied, depending on the info's own null
            ' state, so a matched row never keeps a stale value from before.
            If objParcProcMedicaoInfo.IsColumnNull(objParcProcMedicaoInfo.ColumnNames.DtVencParc_Proc) Then
                Me.SetColumnNull(objParcProcMedicaoInfo.ColumnNames.DtVencParc_Proc)
            Else
                Me.DtVencParc_Proc = objParcProcMedicaoInfo.DtVencParc_Proc
            End If

            If objParcProcMedicaoInfo.IsColumnNull(objParcProcMedicaoInfo.ColumnNames.DtPagParc_Proc) Then
                Me.SetColumnNull(objParcProcMedicaoInfo.ColumnNames.DtPagParc_Proc)
            Else
                Me.DtPagParc_Proc = objParcProcMedicaoInfo.DtPagParc_Proc
            End If

            If objParcProcMedicaoInfo.IsColumnNull(objParcProcMedicaoInfo.ColumnNames.ChqNome_Proc) Then
                Me.SetColumnNull(objParcProcMedicaoInfo.ColumnNames.ChqNome_Proc)
            Else
                Me.ChqNome_Proc = objParcProcMedicaoInfo.ChqNome_Proc
            End If

            If objParcProcMedicaoInfo.IsColumnNull(objParcProcMedicaoInfo.ColumnNames.ValorParc_Proc) Then
                Me.SetColumnNull(objParcProcMedicaoInfo.ColumnNames.ValorParc_Proc)
            Else
                Me.ValorParc_Proc = objParcProcMedicaoInfo.ValorParc_Proc
            End If

            If objParcProcMedicaoInfo.IsColumnNull(objParcProcMedicaoInfo.ColumnNames.AcrescParc_Proc) Then
                Me.SetColumnNull(objParcProcMedicaoInfo.ColumnNames.AcrescParc_Proc)
            Else
                Me.AcrescParc_Proc = objParcProcMedicaoInfo.AcrescParc_Proc
            End If

            If objParcProcMedicaoInfo.IsColumnNull(objParcProcMedicaoInfo.ColumnNames.DescParc_Proc) Then
                Me.SetColumnNull(objParcProcMedicaoInfo.ColumnNames.DescParc_Proc)
            Else
                Me.DescParc_Proc = objParcProcMedicaoInfo.DescParc_Proc
            End If

            If objParcProcMedicaoInfo.IsColumnNull(objParcProcMedicaoInfo.ColumnNames.Status_proc) Then
                Me.SetColumnNull(objParcProcMedicaoInfo.ColumnNames.Status_proc)
            Else
                Me.Status_proc = objParcProcMedicaoInfo.Status_proc
            End If

            If objParcProcMedicaoInfo.IsColumnNull(objParcProcMedicaoInfo.ColumnNames.Tipo_proc) Then
                Me.SetColumnNull(objParcProcMedicaoInfo.ColumnNames.Tipo_proc)
            Else
                Me.Tipo_proc = objParcProcMedicaoInfo.Tipo_proc
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

#Region "Insert"


    ''' <summary>
    ''' Inserindo a informacao
    ''' </summary>
    ''' <param name="objParcProcMedicaoInfo"></param>
    ''' <remarks></remarks>
    Public Sub Insert(ByVal objParcProcMedicaoInfo As ParcProcMedicaoInfo)

        Try

            ' Unlike AddNew there is no duplicate check here; after validation the info goes
            ' straight to the base Insert.
            ValidaDados(objParcProcMedicaoInfo)

            MyBase.Insert(objParcProcMedicaoInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

#Region "Alter"

    '    FECP-475
    Public Sub Alter(ByVal objParcProcMedicaoInfo As ParcProcMedicaoInfo)

        Try

            ' Validation runs before the base Alter, so an invalid info never reaches it.
            ValidaDados(objParcProcMedicaoInfo)

            MyBase.Alter(objParcProcMedicaoInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region


#End Region

#Region "DELETE"

    'ADO-825
    ''' <summary>
    '''  Apagando a infomacao
    ''' </summary>
    ''' <param name="CodMed_Proc"></param>
    ''' <param name="Contrato_Proc"></param>
    ''' <param name="Empresa_Proc"></param>
    ''' <param name="NumParc_Proc"></param>
    ''' <param name="Num_Proc"></param>
    ''' <remarks></remarks>
    Public Sub Delete(ByVal CodMed_Proc As Int32, ByVal Contrato_Proc As Int32, ByVal Empresa_Proc As Int16, ByVal NumParc_Proc As Int16, ByVal Num_Proc As Int32)

        Try
            'ADO_825
            ValidaDELETE(CodMed_Proc, Contrato_Proc, Empresa_Proc, NumParc_Proc, Num_Proc)
            ' Only the five key fields are set; the other columns keep whatever the new info
            ' object starts with, which the delete does not need.
            Dim parent As ParcProcMedicaoInfo = New ParcProcMedicaoInfo()
            parent.Empresa_Proc = Empresa_Proc
            parent.Contrato_Proc = Contrato_Proc
            parent.CodMed_Proc = CodMed_Proc
            parent.Num_Proc = Num_Proc
            parent.NumParc_Proc = NumParc_Proc
            ' The overload repeats the ValidaDELETE call with the same values before deleting.
            Delete(parent)

        Catch ex As Exception
            Throw
        End Try

    End Sub


    'ADO 825
    ''' <summary>
    ''' 
    ''' Apagando a informacao
    ''' </summary>
    ''' <param name="objParcProcMedicaoInfo"></param>
    ''' <remarks></remarks>
    Public Sub Delete(ByVal objParcProcMedicaoInfo As ParcProcMedicaoInfo)
        Dim obj As ParcProcMedicao = New ParcProcMedicao()
        Try
            'ADO-825
            ValidaDELETE(objParcProcMedicaoInfo.CodMed_Proc, objParcProcMedicaoInfo.Contrato_Proc, objParcProcMedicaoInfo.Empresa_Proc, objParcProcMedicaoInfo.NumParc_Proc, objParcProcMedicaoInfo.Num_Proc)

            ' The base Delete runs first; the loaded rows are touched only after it returns, so if
            ' it throws the matching row stays in the view.
            MyBase.Delete(objParcProcMedicaoInfo)

            ' Local removal is skipped when no rows are loaded, since there is nothing to search.
            If Me.RowCount <> 0 Then

                ' ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro bracket the search and
                ' removal below; keep them paired around any code that moves the current row.
                Me.ArmazenarPosicaoEFiltro()

                ' A fresh info holding only the key values is used for the search, so non-key
                ' values in the caller's object do not take part in it.
                Dim infoPk As ParcProcMedicaoInfo = New ParcProcMedicaoInfo()
                infoPk.Empresa_Proc = objParcProcMedicaoInfo.Empresa_Proc
                infoPk.Contrato_Proc = objParcProcMedicaoInfo.Contrato_Proc
                infoPk.CodMed_Proc = objParcProcMedicaoInfo.CodMed_Proc
                infoPk.Num_Proc = objParcProcMedicaoInfo.Num_Proc
                infoPk.NumParc_Proc = objParcProcMedicaoInfo.NumParc_Proc

                Me.FindByPrimaryKey(infoPk)

                ' Both calls use adAffectCurrent, which limits the delete and the accept to the
                ' matched row rather than the whole view.
                If Me.DefaultView.EOF = False Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                Me.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

#Region "Get Info Data"

    ''' <summary>
    ''' Pega todas as informacoes de ParcProcMedicao
    ''' </summary>
    ''' <returns>Um objeto com todos os dados de ParcProcMedicao</returns>
    ''' <remarks></remarks>
    Public Function GetInfoData() As ParcProcMedicaoInfo

        Dim objInfoData As ParcProcMedicaoInfo = New ParcProcMedicaoInfo()

        ' Fields are copied only when there is a current row, that is, when the view is at
        ' neither BOF nor EOF. Otherwise the info comes back with no values copied into it.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            ' The five key columns are copied without null checks, unlike the eight columns below.
            objInfoData.Empresa_Proc = Me.Empresa_Proc

            objInfoData.Contrato_Proc = Me.Contrato_Proc

            objInfoData.CodMed_Proc = Me.CodMed_Proc

            objInfoData.Num_Proc = Me.Num_Proc

            objInfoData.NumParc_Proc = Me.NumParc_Proc

            ' A null column leaves the info's field as constructed rather than copying a value,
            ' the reverse of AddNew, which turns an info null into SetColumnNull.
            If Not Me.IsColumnNull(ColumnNames.DtVencParc_Proc) Then
                objInfoData.DtVencParc_Proc = Me.DtVencParc_Proc
            End If

            If Not Me.IsColumnNull(ColumnNames.DtPagParc_Proc) Then
                objInfoData.DtPagParc_Proc = Me.DtPagParc_Proc
            End If

            If Not Me.IsColumnNull(ColumnNames.ChqNome_Proc) Then
                objInfoData.ChqNome_Proc = Me.ChqNome_Proc
            End If

            If Not Me.IsColumnNull(ColumnNames.ValorParc_Proc) Then
                objInfoData.ValorParc_Proc = Me.ValorParc_Proc
            End If

            If Not Me.IsColumnNull(ColumnNames.AcrescParc_Proc) Then
                objInfoData.AcrescParc_Proc = Me.AcrescParc_Proc
            End If

            If Not Me.IsColumnNull(ColumnNames.DescParc_Proc) Then
                objInfoData.DescParc_Proc = Me.DescParc_Proc
            End If

            If Not Me.IsColumnNull(ColumnNames.Status_proc) Then
                objInfoData.Status_proc = Me.Status_proc
            End If

            If Not Me.IsColumnNull(ColumnNames.Tipo_proc) Then
                objInfoData.Tipo_proc = Me.Tipo_proc
            End If
        End If

        ' Returned even when no row was current, so callers cannot tell an empty info from one
        ' read off a row.
        Return objInfoData

    End Function

#End Region

    ''' <summary>
    ''' Private holder for one Field per column. Its properties are only reached through the
    ''' GetField calls in the typed properties, and each starts as Nothing.
    ''' </summary>
    Private Class MyFields
            Public Property Empresa_Proc As UAUADODB.Field
            Public Property Contrato_Proc As UAUADODB.Field
            Public Property CodMed_Proc As UAUADODB.Field
            Public Property Num_Proc As UAUADODB.Field
            Public Property NumParc_Proc As UAUADODB.Field
            Public Property DtVencParc_Proc As UAUADODB.Field
            Public Property DtPagParc_Proc As UAUADODB.Field
            Public Property ChqNome_Proc As UAUADODB.Field
            Public Property ValorParc_Proc As UAUADODB.Field
            Public Property AcrescParc_Proc As UAUADODB.Field
            Public Property DescParc_Proc As UAUADODB.Field
            Public Property Status_proc As UAUADODB.Field
            Public Property Tipo_proc As UAUADODB.Field
    End Class

End Class
