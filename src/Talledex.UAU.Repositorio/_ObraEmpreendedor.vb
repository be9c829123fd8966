' Maps the ObraEmpreendedor table onto an ADO-recordset entity: typed and string properties read
' and write the current row's nine columns, LoadAll and LoadByPrimaryKey fill the recordset with
' parameterized SQL, and the command factories build INSERT, UPDATE and DELETE text from one
' shared parameter list. Filters, aggregates and joins are composed through the nested
' WhereClause, AggregateClause and JoinClause objects, which cache per-column parameters that
' their tear-off classes create and register with the entity's Query. The CRUD methods validate an
' ObraEmpreendedorInfo, then either hand it to the base class or copy it into the current row, and
' GetInfoData copies the current row back out. The composite key is CodPes_obe, Empresa_obe and
' Obra_obe. The constructor sets QuerySource, which the load methods, command factories and where
' registrations all read.
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices
Imports UAUADODB

Imports Talledex.UAU.DAL

''' <summary>
''' Declared MustInherit, so it is only used through a derived class; it holds the column mapping,
''' query builders and CRUD logic for the ObraEmpreendedor table.
''' </summary>
Public MustInherit Class _ObraEmpreendedor
    Inherits SqlClientEntity

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality WHERE filters for the owning entity. Each column property returns one cached
    ''' WhereParameter per clause; the first read creates it through TearOff, which also registers
    ''' it with the entity's Query, so repeated reads configure the same filter rather than adding
    ''' duplicates.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' The entity is kept so that the tear-off can reach its Query and QuerySource; nothing is
        ''' registered until a column property is read.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per clause. Reading a column straight from TearOff registers a fresh
        ''' parameter on every read, which is how two conditions on the same column can be added;
        ''' the cached column properties below never do this.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get

                If Me._tearOff Is Nothing Then
                    Me._tearOff = New TearOffWhereParameter(Me)
                End If

                Return Me._tearOff
            End Get
        End Property

        ''' <summary>
        ''' The same pattern repeats for each column below: a null check, one TearOff read, then the
        ''' cached object. For example, reading Where.Empresa_obe twice adds one parameter, while
        ''' reading Where.TearOff.Empresa_obe twice adds two.
        ''' </summary>
        Public ReadOnly Property Empresa_obe() As WhereParameter
            Get
                If _Empresa_obe_W Is Nothing Then
                    _Empresa_obe_W = TearOff.Empresa_obe
                End If
                Return _Empresa_obe_W
            End Get
        End Property

        Public ReadOnly Property Obra_obe() As WhereParameter
            Get
                If _Obra_obe_W Is Nothing Then
                    _Obra_obe_W = TearOff.Obra_obe
                End If
                Return _Obra_obe_W
            End Get
        End Property

        Public ReadOnly Property CodPes_obe() As WhereParameter
            Get
                If _CodPes_obe_W Is Nothing Then
                    _CodPes_obe_W = TearOff.CodPes_obe
                End If
                Return _CodPes_obe_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_obe() As WhereParameter
            Get
                If _UsrCad_obe_W Is Nothing Then
                    _UsrCad_obe_W = TearOff.UsrCad_obe
                End If
                Return _UsrCad_obe_W
            End Get
        End Property

        Public ReadOnly Property DataCad_obe() As WhereParameter
            Get
                If _DataCad_obe_W Is Nothing Then
                    _DataCad_obe_W = TearOff.DataCad_obe
                End If
                Return _DataCad_obe_W
            End Get
        End Property

        Public ReadOnly Property PorcObra_obe() As WhereParameter
            Get
                If _PorcObra_obe_W Is Nothing Then
                    _PorcObra_obe_W = TearOff.PorcObra_obe
                End If
                Return _PorcObra_obe_W
            End Get
        End Property

        Public ReadOnly Property ParticipaSecuritizacao_obe() As WhereParameter
            Get
                If _ParticipaSecuritizacao_obe_W Is Nothing Then
                    _ParticipaSecuritizacao_obe_W = TearOff.ParticipaSecuritizacao_obe
                End If
                Return _ParticipaSecuritizacao_obe_W
            End Get
        End Property

        Public ReadOnly Property ParticipaCalcReceita_obe() As WhereParameter
            Get
                If _ParticipaCalcReceita_obe_W Is Nothing Then
                    _ParticipaCalcReceita_obe_W = TearOff.ParticipaCalcReceita_obe
                End If
                Return _ParticipaCalcReceita_obe_W
            End Get
        End Property

        Public ReadOnly Property EmpresaCalcReceita_obe() As WhereParameter
            Get
                If _EmpresaCalcReceita_obe_W Is Nothing Then
                    _EmpresaCalcReceita_obe_W = TearOff.EmpresaCalcReceita_obe
                End If
                Return _EmpresaCalcReceita_obe_W
            End Get
        End Property


        ''' <summary>
        ''' Both halves are needed: clearing only the cached fields would leave the old filters in
        ''' the Query, and flushing only the Query would leave cached parameters that are no longer
        ''' registered, so the next property read would hand back a filter the query never sees.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Empresa_obe_W = Nothing
            _Obra_obe_W = Nothing
            _CodPes_obe_W = Nothing
            _UsrCad_obe_W = Nothing
            _DataCad_obe_W = Nothing
            _PorcObra_obe_W = Nothing
            _ParticipaSecuritizacao_obe_W = Nothing
            _ParticipaCalcReceita_obe_W = Nothing
            _EmpresaCalcReceita_obe_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Cache slots, Nothing until the first read of the matching property and again after
        ''' WhereClauseReset.
        ''' </summary>
        Private _Empresa_obe_W As WhereParameter = Nothing
        Private _Obra_obe_W As WhereParameter = Nothing
        Private _CodPes_obe_W As WhereParameter = Nothing
        Private _UsrCad_obe_W As WhereParameter = Nothing
        Private _DataCad_obe_W As WhereParameter = Nothing
        Private _PorcObra_obe_W As WhereParameter = Nothing
        Private _ParticipaSecuritizacao_obe_W As WhereParameter = Nothing
        Private _ParticipaCalcReceita_obe_W As WhereParameter = Nothing
        Private _EmpresaCalcReceita_obe_W As WhereParameter = Nothing

        ''' <summary>
        ''' _entity is read by TearOffWhereParameter through its _clause reference, so both classes
        ''' register against the same Query.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Factory side of the clause: each getter builds a new parameter with the Igual operand,
        ''' registers it and returns it, keeping no cache of its own.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' The back-reference is used only to reach the clause's _entity.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Empresa_obe() As WhereParameter
                Get
                    ' Column name and parameter definition come from ColumnNames and Parameters,
                    ' so the filter's name, type and size match the ones the insert and update
                    ' commands use; the operand starts as Igual.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_obe, Parameters.Empresa_obe, WhereParameter.Operand.Igual)
                    ' Registration happens inside the getter, so merely reading this property adds
                    ' a condition to the query under the entity's QuerySource.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_obe() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_obe, Parameters.Obra_obe, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPes_obe() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPes_obe, Parameters.CodPes_obe, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_obe() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_obe, Parameters.UsrCad_obe, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_obe() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_obe, Parameters.DataCad_obe, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcObra_obe() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcObra_obe, Parameters.PorcObra_obe, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ParticipaSecuritizacao_obe() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ParticipaSecuritizacao_obe, Parameters.ParticipaSecuritizacao_obe, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ParticipaCalcReceita_obe() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ParticipaCalcReceita_obe, Parameters.ParticipaCalcReceita_obe, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaCalcReceita_obe() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaCalcReceita_obe, Parameters.EmpresaCalcReceita_obe, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause As WhereClause
        End Class
    End Class
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirror of WhereClause for aggregate expressions: per-column AggregateParameter objects are
    ''' cached on first read, created and registered through TearOff, and dropped together with the
    ''' Query's list by AggregateClauseReset.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' As with the where tear-off, reading a column here directly adds a new aggregate each
        ''' time, while the cached properties add it only once.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get

                If Me._tearOff Is Nothing Then
                    Me._tearOff = New TearOffAggregateParameter(Me)
                End If

                Return Me._tearOff
            End Get
        End Property

        ''' <summary>
        ''' Cached per column exactly like the where properties: one TearOff read on first access,
        ''' the same object afterwards.
        ''' </summary>
        Public ReadOnly Property Empresa_obe() As AggregateParameter
            Get
                If _Empresa_obe_W Is Nothing Then
                    _Empresa_obe_W = TearOff.Empresa_obe
                End If
                Return _Empresa_obe_W
            End Get
        End Property

        Public ReadOnly Property Obra_obe() As AggregateParameter
            Get
                If _Obra_obe_W Is Nothing Then
                    _Obra_obe_W = TearOff.Obra_obe
                End If
                Return _Obra_obe_W
            End Get
        End Property

        Public ReadOnly Property CodPes_obe() As AggregateParameter
            Get
                If _CodPes_obe_W Is Nothing Then
                    _CodPes_obe_W = TearOff.CodPes_obe
                End If
                Return _CodPes_obe_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_obe() As AggregateParameter
            Get
                If _UsrCad_obe_W Is Nothing Then
                    _UsrCad_obe_W = TearOff.UsrCad_obe
                End If
                Return _UsrCad_obe_W
            End Get
        End Property

        Public ReadOnly Property DataCad_obe() As AggregateParameter
            Get
                If _DataCad_obe_W Is Nothing Then
                    _DataCad_obe_W = TearOff.DataCad_obe
                End If
                Return _DataCad_obe_W
            End Get
        End Property

        Public ReadOnly Property PorcObra_obe() As AggregateParameter
            Get
                If _PorcObra_obe_W Is Nothing Then
                    _PorcObra_obe_W = TearOff.PorcObra_obe
                End If
                Return _PorcObra_obe_W
            End Get
        End Property

        Public ReadOnly Property ParticipaSecuritizacao_obe() As AggregateParameter
            Get
                If _ParticipaSecuritizacao_obe_W Is Nothing Then
                    _ParticipaSecuritizacao_obe_W = TearOff.ParticipaSecuritizacao_obe
                End If
                Return _ParticipaSecuritizacao_obe_W
            End Get
        End Property

        Public ReadOnly Property ParticipaCalcReceita_obe() As AggregateParameter
            Get
                If _ParticipaCalcReceita_obe_W Is Nothing Then
                    _ParticipaCalcReceita_obe_W = TearOff.ParticipaCalcReceita_obe
                End If
                Return _ParticipaCalcReceita_obe_W
            End Get
        End Property

        Public ReadOnly Property EmpresaCalcReceita_obe() As AggregateParameter
            Get
                If _EmpresaCalcReceita_obe_W Is Nothing Then
                    _EmpresaCalcReceita_obe_W = TearOff.EmpresaCalcReceita_obe
                End If
                Return _EmpresaCalcReceita_obe_W
            End Get
        End Property


        ''' <summary>
        ''' Clears the cache and flushes the Query's aggregate list together, for the same reason as
        ''' WhereClauseReset; the where parameters are left untouched.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Empresa_obe_W = Nothing
            _Obra_obe_W = Nothing
            _CodPes_obe_W = Nothing
            _UsrCad_obe_W = Nothing
            _DataCad_obe_W = Nothing
            _PorcObra_obe_W = Nothing
            _ParticipaSecuritizacao_obe_W = Nothing
            _ParticipaCalcReceita_obe_W = Nothing
            _EmpresaCalcReceita_obe_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' Cache slots for the aggregate properties, Nothing until first read and again after
        ''' AggregateClauseReset.
        ''' </summary>
        Private _Empresa_obe_W As AggregateParameter = Nothing
        Private _Obra_obe_W As AggregateParameter = Nothing
        Private _CodPes_obe_W As AggregateParameter = Nothing
        Private _UsrCad_obe_W As AggregateParameter = Nothing
        Private _DataCad_obe_W As AggregateParameter = Nothing
        Private _PorcObra_obe_W As AggregateParameter = Nothing
        Private _ParticipaSecuritizacao_obe_W As AggregateParameter = Nothing
        Private _ParticipaCalcReceita_obe_W As AggregateParameter = Nothing
        Private _EmpresaCalcReceita_obe_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' Each getter creates and registers a new AggregateParameter on every read; unlike the
        ''' where tear-off, registration passes no QuerySource.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Empresa_obe() As AggregateParameter
                Get
                    ' Built from the column name and the shared parameter definition only; no
                    ' operand is involved for aggregates.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_obe, Parameters.Empresa_obe)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_obe() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_obe, Parameters.Obra_obe)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPes_obe() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPes_obe, Parameters.CodPes_obe)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_obe() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_obe, Parameters.UsrCad_obe)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_obe() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_obe, Parameters.DataCad_obe)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcObra_obe() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcObra_obe, Parameters.PorcObra_obe)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ParticipaSecuritizacao_obe() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ParticipaSecuritizacao_obe, Parameters.ParticipaSecuritizacao_obe)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ParticipaCalcReceita_obe() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ParticipaCalcReceita_obe, Parameters.ParticipaCalcReceita_obe)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaCalcReceita_obe() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaCalcReceita_obe, Parameters.EmpresaCalcReceita_obe)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
    End Class
#End Region

#Region "Join Clause"
    ''' <summary>
    ''' Wraps one JoinParameter, a joined table in the query, and manages its result columns and
    ''' join conditions. Column properties cache conditions that TearOff finds or creates in the
    ''' JoinParameter's JoinConditions dictionary, keyed by column name.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        ''' <summary>
        ''' JParameter is stored as given; the JoinsProxy indexer only builds a clause for an alias
        ''' it contains, so on that path it is never Nothing.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Built over the same JoinParameter, so conditions it adds land in the dictionary that
        ''' this clause reads and clears.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property
        '''' <summary>
        '''' Adiciona Coluna de Resultado 
        '''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' Delegates to the JoinParameter; the clause keeps no copy of the result-column list,
            ' so ClearResultColumn below is the only way to undo it.
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the dictionary and the cached condition fields together; without the resets, a
        ''' cached property would keep returning a condition that is no longer in JoinConditions and
        ''' so no longer part of the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_obe_J = Nothing
            Me._Obra_obe_J = Nothing
            Me._CodPes_obe_J = Nothing
            Me._UsrCad_obe_J = Nothing
            Me._DataCad_obe_J = Nothing
            Me._PorcObra_obe_J = Nothing
            Me._ParticipaSecuritizacao_obe_J = Nothing
            Me._ParticipaCalcReceita_obe_J = Nothing
            Me._EmpresaCalcReceita_obe_J = Nothing
        End Sub

        '''' <summary>
        '''' Add JoinCondition Coumn1 = Column 2 
        '''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Igual) As JoinCondition

            ' The key decides reuse. Without FromJoinClause the key is the bare column name, e.g.
            ' @Obra_obe gives Obra_obe, the same key the TearOff properties use; with a clause
            ' aliased o it becomes [o].[Obra_obe], tying the column to that other joined table.
            Dim _conditon As JoinCondition
            Dim key As String
            If FromJoinClause Is Nothing Then
                key = ColumnParameter.Name.Replace("@", "")
            Else
                key = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            ' An existing key returns the stored condition unchanged, so the Operand argument only
            ' takes effect when the condition is first created.
            If Me._joinparameter.JoinConditions.ContainsKey(key) Then
                _conditon = Me._joinparameter.JoinConditions(key)
            Else
                ' New conditions pass an empty string and Nothing for the remaining JoinCondition
                ' arguments, whereas the TearOff conditions pass the table name ObraEmpreendedor
                ' as the last one.
                _conditon = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(_conditon)
            End If
            Return _conditon
        End Function

        ''' <summary>
        ''' Cached per JoinClause instance. The Joins indexer builds a new JoinClause on each
        ''' lookup, so this cache only lasts for that instance, but TearOff still returns the same
        ''' condition from the shared dictionary.
        ''' </summary>
        Public ReadOnly Property Empresa_obe() As JoinCondition
            Get
                If _Empresa_obe_J Is Nothing Then
                    _Empresa_obe_J = TearOff.Empresa_obe
                End If
                Return _Empresa_obe_J
            End Get
        End Property

        Public ReadOnly Property Obra_obe() As JoinCondition
            Get
                If _Obra_obe_J Is Nothing Then
                    _Obra_obe_J = TearOff.Obra_obe
                End If
                Return _Obra_obe_J
            End Get
        End Property

        Public ReadOnly Property CodPes_obe() As JoinCondition
            Get
                If _CodPes_obe_J Is Nothing Then
                    _CodPes_obe_J = TearOff.CodPes_obe
                End If
                Return _CodPes_obe_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_obe() As JoinCondition
            Get
                If _UsrCad_obe_J Is Nothing Then
                    _UsrCad_obe_J = TearOff.UsrCad_obe
                End If
                Return _UsrCad_obe_J
            End Get
        End Property

        Public ReadOnly Property DataCad_obe() As JoinCondition
            Get
                If _DataCad_obe_J Is Nothing Then
                    _DataCad_obe_J = TearOff.DataCad_obe
                End If
                Return _DataCad_obe_J
            End Get
        End Property

        Public ReadOnly Property PorcObra_obe() As JoinCondition
            Get
                If _PorcObra_obe_J Is Nothing Then
                    _PorcObra_obe_J = TearOff.PorcObra_obe
                End If
                Return _PorcObra_obe_J
            End Get
        End Property

        Public ReadOnly Property ParticipaSecuritizacao_obe() As JoinCondition
            Get
                If _ParticipaSecuritizacao_obe_J Is Nothing Then
                    _ParticipaSecuritizacao_obe_J = TearOff.ParticipaSecuritizacao_obe
                End If
                Return _ParticipaSecuritizacao_obe_J
            End Get
        End Property

        Public ReadOnly Property ParticipaCalcReceita_obe() As JoinCondition
            Get
                If _ParticipaCalcReceita_obe_J Is Nothing Then
                    _ParticipaCalcReceita_obe_J = TearOff.ParticipaCalcReceita_obe
                End If
                Return _ParticipaCalcReceita_obe_J
            End Get
        End Property

        Public ReadOnly Property EmpresaCalcReceita_obe() As JoinCondition
            Get
                If _EmpresaCalcReceita_obe_J Is Nothing Then
                    _EmpresaCalcReceita_obe_J = TearOff.EmpresaCalcReceita_obe
                End If
                Return _EmpresaCalcReceita_obe_J
            End Get
        End Property


        ''' <summary>
        ''' Cache of conditions read through the column properties; reset by ClearJoinConditions.
        ''' </summary>
        Private _Empresa_obe_J As JoinCondition = Nothing
        Private _Obra_obe_J As JoinCondition = Nothing
        Private _CodPes_obe_J As JoinCondition = Nothing
        Private _UsrCad_obe_J As JoinCondition = Nothing
        Private _DataCad_obe_J As JoinCondition = Nothing
        Private _PorcObra_obe_J As JoinCondition = Nothing
        Private _ParticipaSecuritizacao_obe_J As JoinCondition = Nothing
        Private _ParticipaCalcReceita_obe_J As JoinCondition = Nothing
        Private _EmpresaCalcReceita_obe_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Find-or-create by column name: unlike the where and aggregate tear-offs, repeated reads
        ''' return the same JoinCondition, because JoinConditions is searched before anything is
        ''' added.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter
            ''' <summary>
            ''' Holds the JoinParameter itself rather than the JoinClause, so it works on the
            ''' dictionary and never touches the clause's cached fields.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_obe() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' The key is the ColumnNames constant, e.g. Empresa_obe, which equals the key
                    ' AddJoinCondition builds for Parameters.Empresa_obe with no FromJoinClause,
                    ' so both paths share one dictionary entry.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_obe) Then
                        where = Me._clause.JoinConditions(ColumnNames.Empresa_obe)
                    Else
                        ' A new condition gets the Igual operand, the shared parameter definition
                        ' and the table name ObraEmpreendedor as its last argument, and is stored
                        ' before being returned.
                        where = New JoinCondition(ColumnNames.Empresa_obe, Parameters.Empresa_obe, "", WhereParameter.Operand.Igual, False, Nothing, "ObraEmpreendedor")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_obe() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_obe) Then
                        where = Me._clause.JoinConditions(ColumnNames.Obra_obe)
                    Else
                        where = New JoinCondition(ColumnNames.Obra_obe, Parameters.Obra_obe, "", WhereParameter.Operand.Igual, False, Nothing, "ObraEmpreendedor")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPes_obe() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodPes_obe) Then
                        where = Me._clause.JoinConditions(ColumnNames.CodPes_obe)
                    Else
                        where = New JoinCondition(ColumnNames.CodPes_obe, Parameters.CodPes_obe, "", WhereParameter.Operand.Igual, False, Nothing, "ObraEmpreendedor")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_obe() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_obe) Then
                        where = Me._clause.JoinConditions(ColumnNames.UsrCad_obe)
                    Else
                        where = New JoinCondition(ColumnNames.UsrCad_obe, Parameters.UsrCad_obe, "", WhereParameter.Operand.Igual, False, Nothing, "ObraEmpreendedor")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_obe() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_obe) Then
                        where = Me._clause.JoinConditions(ColumnNames.DataCad_obe)
                    Else
                        where = New JoinCondition(ColumnNames.DataCad_obe, Parameters.DataCad_obe, "", WhereParameter.Operand.Igual, False, Nothing, "ObraEmpreendedor")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcObra_obe() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.PorcObra_obe) Then
                        where = Me._clause.JoinConditions(ColumnNames.PorcObra_obe)
                    Else
                        where = New JoinCondition(ColumnNames.PorcObra_obe, Parameters.PorcObra_obe, "", WhereParameter.Operand.Igual, False, Nothing, "ObraEmpreendedor")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ParticipaSecuritizacao_obe() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ParticipaSecuritizacao_obe) Then
                        where = Me._clause.JoinConditions(ColumnNames.ParticipaSecuritizacao_obe)
                    Else
                        where = New JoinCondition(ColumnNames.ParticipaSecuritizacao_obe, Parameters.ParticipaSecuritizacao_obe, "", WhereParameter.Operand.Igual, False, Nothing, "ObraEmpreendedor")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ParticipaCalcReceita_obe() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ParticipaCalcReceita_obe) Then
                        where = Me._clause.JoinConditions(ColumnNames.ParticipaCalcReceita_obe)
                    Else
                        where = New JoinCondition(ColumnNames.ParticipaCalcReceita_obe, Parameters.ParticipaCalcReceita_obe, "", WhereParameter.Operand.Igual, False, Nothing, "ObraEmpreendedor")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaCalcReceita_obe() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.EmpresaCalcReceita_obe) Then
                        where = Me._clause.JoinConditions(ColumnNames.EmpresaCalcReceita_obe)
                    Else
                        where = New JoinCondition(ColumnNames.EmpresaCalcReceita_obe, Parameters.EmpresaCalcReceita_obe, "", WhereParameter.Operand.Igual, False, Nothing, "ObraEmpreendedor")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Private _clause As JoinParameter
        End Class
    End Class

#End Region


#Region "_ObraEmpreendedor Constructor"
    ''' <summary>
    ''' QuerySource is set before any load or command is built; LoadAll, LoadByPrimaryKey, the
    ''' command factories and the where registrations all read it.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "ObraEmpreendedor"
    End Sub
#End Region

#Region "AddNew"
    ''' <summary>
    ''' Adds a row through the base class with no defaults of its own; the overload taking an
    ''' ObraEmpreendedorInfo is the one that also searches for and fills a row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()

    End Sub

#End Region


#Region "LoadAll"
    ''' <summary>
    ''' Loads every row of QuerySource; no parameters are needed, so parametros is passed as Nothing
    ''' and the Boolean result comes straight from LoadFromSql.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parametros As ListDictionary
        parametros = Nothing

        Return MyBase.LoadFromSql("SELECT * FROM " + QuerySource, parametros, CommandTypeEnum.adCmdText)
    End Function
#End Region

#Region "LoadByPrimaryKey"
    ''' <summary>
    ''' Parameter order Empresa, Obra, CodPes is fixed by the Add calls below; the declaration text
    ''' generated from the dictionary precedes the SELECT, and GetWherePrimaryKey supplies the
    ''' condition.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodPes_obe As Integer, ByVal Empresa_obe As Short, ByVal Obra_obe As String) As Boolean

        Dim parametros As ListDictionary = New ListDictionary()
        Dim strSQL As String = ""

        parametros.Add(Parameters.Empresa_obe, Empresa_obe)
        parametros.Add(Parameters.Obra_obe, Obra_obe)
        parametros.Add(Parameters.CodPes_obe, CodPes_obe)

        Dim strDeclaracao As String


        ' The declaration is generated from the same dictionary that is later passed to
        ' LoadFromSql, so declared names and supplied values come from one source.
        strDeclaracao = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        ' strSQL is still empty here, so this text ends right after WHERE; the condition is
        ' assigned to strSQL next and appended in the LoadFromSql call. Assigning it above this
        ' line would put the condition into the SQL twice.
        strDeclaracao += "SELECT * FROM [" + QuerySource + "] WHERE " + strSQL

        strSQL = MyBase.GetWherePrimaryKey()


        ' The final SQL is the declaration, then SELECT * FROM [ObraEmpreendedor] WHERE, then the
        ' primary-key condition, run as plain text with the three key values.
        Return MyBase.LoadFromSql(strDeclaracao + strSQL, parametros, CommandTypeEnum.adCmdText)
    End Function

#End Region

#Region "ColumnNamesCOM"
    ''' <summary>
    ''' Lazily creates one ObraEmpreendedorColumnNames per entity and returns that same instance on
    ''' later calls.
    ''' </summary>
    Public Function ColumnNamesCOM() As ObraEmpreendedorColumnNames
        If _colnames Is Nothing Then
            _colnames = New ObraEmpreendedorColumnNames()
        End If

        Return _colnames
    End Function

    ''' <summary>
    ''' Backing field for ColumnNamesCOM, Nothing until the first call.
    ''' </summary>
    Private _colnames As ObraEmpreendedorColumnNames

#End Region

#Region "Properties"
#Region "Empresa_obe"
    ''' <summary>
    ''' Typed accessors read and write the current row: each passes its Field slot from fields and
    ''' the column name to GetField, and the typed base helpers convert to and from Short here.
    ''' </summary>
    Public Overridable Property Empresa_obe() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_obe, "Empresa_obe"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_obe, "Empresa_obe"), Value)
        End Set
    End Property
#End Region

#Region "Obra_obe"
    ''' <summary>
    ''' Obra_obe is part of the key and its parameter is a VarChar of size 5.
    ''' </summary>
    Public Overridable Property Obra_obe() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_obe, "Obra_obe"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Obra_obe, "Obra_obe"), Value)
        End Set
    End Property
#End Region

#Region "CodPes_obe"
    ''' <summary>
    ''' CodPes_obe is the Integer part of the composite key.
    ''' </summary>
    Public Overridable Property CodPes_obe() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodPes_obe, "CodPes_obe"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.CodPes_obe, "CodPes_obe"), Value)
        End Set
    End Property
#End Region

#Region "UsrCad_obe"
    Public Overridable Property UsrCad_obe() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_obe, "UsrCad_obe"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_obe, "UsrCad_obe"), Value)
        End Set
    End Property
#End Region

#Region "DataCad_obe"
    Public Overridable Property DataCad_obe() As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_obe, "DataCad_obe"))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_obe, "DataCad_obe"), Value)
        End Set
    End Property
#End Region

#Region "PorcObra_obe"
    ''' <summary>
    ''' Read and written as Double; the matching parameter is built with the ADODB double type and
    ''' the numbers 18 and 6.
    ''' </summary>
    Public Overridable Property PorcObra_obe() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.PorcObra_obe, "PorcObra_obe"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.PorcObra_obe, "PorcObra_obe"), Value)
        End Set
    End Property
#End Region

#Region "ParticipaSecuritizacao_obe"
    ''' <summary>
    ''' Both flag columns go through the Boolean helpers; their parameters are declared as bit.
    ''' </summary>
    Public Overridable Property ParticipaSecuritizacao_obe() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.ParticipaSecuritizacao_obe, "ParticipaSecuritizacao_obe"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.ParticipaSecuritizacao_obe, "ParticipaSecuritizacao_obe"), Value)
        End Set
    End Property
#End Region

#Region "ParticipaCalcReceita_obe"
    Public Overridable Property ParticipaCalcReceita_obe() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.ParticipaCalcReceita_obe, "ParticipaCalcReceita_obe"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.ParticipaCalcReceita_obe, "ParticipaCalcReceita_obe"), Value)
        End Set
    End Property
#End Region

#Region "EmpresaCalcReceita_obe"
    Public Overridable Property EmpresaCalcReceita_obe() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.EmpresaCalcReceita_obe, "EmpresaCalcReceita_obe"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.EmpresaCalcReceita_obe, "EmpresaCalcReceita_obe"), Value)
        End Set
    End Property
#End Region


#Region "String Properties"

#Region "s_Empresa_obe"
    ''' <summary>
    ''' String view of the column: a null column reads as String.Empty and writing String.Empty
    ''' stores null, so empty and null round-trip to each other. Any other text is converted by
    ''' SetShortAsString and then stored through the typed Empresa_obe setter.
    ''' </summary>
    Public Overridable Property s_Empresa_obe() As String
        Get
            If Me.IsColumnNull("Empresa_obe") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_obe, "Empresa_obe"))
            End If
        End Get
        Set(ByVal Value As String)
            ' Nothing also takes this branch, because VB's = treats a Nothing string as equal to
            ' String.Empty; whitespace does not, and goes to the conversion instead.
            If String.Empty = Value Then
                Me.SetColumnNull("Empresa_obe")
            Else
                Me.Empresa_obe = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property
#End Region

#Region "s_Obra_obe"
    ''' <summary>
    ''' Same null-to-empty mapping for a text column; non-empty text passes through
    ''' SetStringAsString before the typed setter.
    ''' </summary>
    Public Overridable Property s_Obra_obe() As String
        Get
            If Me.IsColumnNull("Obra_obe") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_obe, "Obra_obe"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Obra_obe")
            Else
                Me.Obra_obe = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
#End Region

#Region "s_CodPes_obe"
    Public Overridable Property s_CodPes_obe() As String
        Get
            If Me.IsColumnNull("CodPes_obe") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPes_obe, "CodPes_obe"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("CodPes_obe")
            Else
                Me.CodPes_obe = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
#End Region

#Region "s_UsrCad_obe"
    Public Overridable Property s_UsrCad_obe() As String
        Get
            If Me.IsColumnNull("UsrCad_obe") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_obe, "UsrCad_obe"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("UsrCad_obe")
            Else
                Me.UsrCad_obe = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
#End Region

#Region "s_DataCad_obe"
    ''' <summary>
    ''' A null date reads as String.Empty instead of a formatted date; any other text is parsed by
    ''' SetDateTimeAsString before reaching DataCad_obe.
    ''' </summary>
    Public Overridable Property s_DataCad_obe() As String
        Get
            If Me.IsColumnNull("DataCad_obe") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_obe, "DataCad_obe"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DataCad_obe")
            Else
                Me.DataCad_obe = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property
#End Region

#Region "s_PorcObra_obe"
    Public Overridable Property s_PorcObra_obe() As String
        Get
            If Me.IsColumnNull("PorcObra_obe") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcObra_obe, "PorcObra_obe"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("PorcObra_obe")
            Else
                Me.PorcObra_obe = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property
#End Region

#Region "s_ParticipaSecuritizacao_obe"
    ''' <summary>
    ''' Boolean columns use GetBooleanAsString and SetBooleanAsString, with the same
    ''' empty-means-null rule as the other string properties.
    ''' </summary>
    Public Overridable Property s_ParticipaSecuritizacao_obe() As String
        Get
            If Me.IsColumnNull("ParticipaSecuritizacao_obe") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.ParticipaSecuritizacao_obe, "ParticipaSecuritizacao_obe"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ParticipaSecuritizacao_obe")
            Else
                Me.ParticipaSecuritizacao_obe = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property
#End Region

#Region "s_ParticipaCalcReceita_obe"
    Public Overridable Property s_ParticipaCalcReceita_obe() As String
        Get
            If Me.IsColumnNull("ParticipaCalcReceita_obe") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.ParticipaCalcReceita_obe, "ParticipaCalcReceita_obe"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ParticipaCalcReceita_obe")
            Else
                Me.ParticipaCalcReceita_obe = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property
#End Region

#Region "s_EmpresaCalcReceita_obe"
    ''' <summary>
    ''' Same pattern as s_Empresa_obe for the second Short column; this is also the one column that
    ''' AddNew and GetInfoData copy with its null state.
    ''' </summary>
    Public Overridable Property s_EmpresaCalcReceita_obe() As String
        Get
            If Me.IsColumnNull("EmpresaCalcReceita_obe") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaCalcReceita_obe, "EmpresaCalcReceita_obe"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("EmpresaCalcReceita_obe")
            Else
                Me.EmpresaCalcReceita_obe = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property
#End Region


#End Region
#End Region

#Region "Where Clause"

    ''' <summary>
    ''' One WhereClause per entity, created on first use, so cached filters persist across calls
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

    ''' <summary>
    ''' One AggregateClause per entity, created on first use and kept until the entity goes away;
    ''' AggregateClauseReset empties it.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If Me._aggregateClause Is Nothing Then
                Me._aggregateClause = New AggregateClause(Me)
            End If
            Return Me._aggregateClause
        End Get
    End Property
#End Region

#Region "Command Factories"

    ''' <summary>
    ''' The column list and the placeholders come from the same parameter collection, so the nth
    ''' column always lines up with the nth ? and the nth parameter.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As Command = New CommandClass()
        Dim campos As New StringBuilder()
        Dim valores As New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Fills cmd.Parameters with all nine columns before the loop reads them back.
        Me.CreateParameters(cmd)
        ' Example: the first two parameters, @Empresa_obe and @Obra_obe, append
        ' [Empresa_obe],[Obra_obe], to campos and ?,?, to valores.
        For Each par As Parameter In cmd.Parameters

            campos.Append("[")
            campos.Append(par.Name.Replace("@", ""))
            campos.Append("],")
            valores.Append("?,")

        Next

        ' ToString(0, Length - 1) drops the trailing comma; CreateParameters always appends nine
        ' parameters, so neither builder is empty here and the length passed is never negative.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, campos.ToString(0, campos.Length - 1), valores.ToString(0, valores.Length - 1))


        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same nine parameters as the insert; the statement text comes from GetSQLUpdate,
    ''' given that parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Only the three key parameters are appended, in Empresa, Obra, CodPes order, and the
    ''' declaration text is generated from them before the DELETE statement.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim strSQL As New StringBuilder()
        Dim cmd As Command = New CommandClass()

        'delete parameters 
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Empresa_obe)
        cmd.Parameters.Append(Parameters.Obra_obe)
        cmd.Parameters.Append(Parameters.CodPes_obe)

        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' The DELETE is appended after the declaration, so both travel in one command text, with
        ' the WHERE part taken from GetWherePrimaryKey.
        cmd.CommandText += "DELETE FROM " + "[" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

        Return cmd
    End Function


#End Region

#Region "Parameters Creation"

    ''' <summary>
    ''' Appends all nine columns in one fixed order shared by insert and update; a new column has to
    ''' be added here as well as in Parameters, ColumnNames, MyFields and the properties.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(Parameters.Empresa_obe)
        cmd.Parameters.Append(Parameters.Obra_obe)
        cmd.Parameters.Append(Parameters.CodPes_obe)
        cmd.Parameters.Append(Parameters.UsrCad_obe)
        cmd.Parameters.Append(Parameters.DataCad_obe)
        cmd.Parameters.Append(Parameters.PorcObra_obe)
        cmd.Parameters.Append(Parameters.ParticipaSecuritizacao_obe)
        cmd.Parameters.Append(Parameters.ParticipaCalcReceita_obe)
        cmd.Parameters.Append(Parameters.EmpresaCalcReceita_obe)

    End Sub

#End Region

#Region "Primary Key"

    ''' <summary>
    ''' Lists the composite key CodPes_obe, Empresa_obe, Obra_obe, the same three values that
    ''' LoadByPrimaryKey and Delete take as arguments.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"CodPes_obe", "Empresa_obe", "Obra_obe"}
    End Function

#End Region

#Region "Columns Enum"

#Region "Parameters Class"
    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every read, passing the @-prefixed name, type and
    ''' size; the name without @ equals the matching ColumnNames constant, which the insert builder
    ''' and the join keys rely on.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Empresa_obe() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_obe", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_obe() As Parameter
            Get
                ' Size 5 is the VarChar length for Obra_obe; UsrCad_obe uses 8, while the numeric,
                ' date and bit parameters pass 0.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_obe", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property CodPes_obe() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodPes_obe", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_obe() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_obe", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_obe() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_obe", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PorcObra_obe() As Parameter
            Get
                ' Unlike the others, this one passes an ADODB DataTypeEnum value and an extra pair
                ' of numbers, 18 and 6.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcObra_obe", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ParticipaSecuritizacao_obe() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ParticipaSecuritizacao_obe", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ParticipaCalcReceita_obe() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ParticipaCalcReceita_obe", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EmpresaCalcReceita_obe() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaCalcReceita_obe", SqlDbType.SmallInt, 0)
            End Get
        End Property

    End Class


#End Region

    ''' <summary>
    ''' Constant column names used by the where, aggregate and join tear-offs as parameter names and
    ''' dictionary keys, and by GetInfoData for its null check.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames

        Public Const Empresa_obe As String = "Empresa_obe"
        Public Const Obra_obe As String = "Obra_obe"
        Public Const CodPes_obe As String = "CodPes_obe"
        Public Const UsrCad_obe As String = "UsrCad_obe"
        Public Const DataCad_obe As String = "DataCad_obe"
        Public Const PorcObra_obe As String = "PorcObra_obe"
        Public Const ParticipaSecuritizacao_obe As String = "ParticipaSecuritizacao_obe"
        Public Const ParticipaCalcReceita_obe As String = "ParticipaCalcReceita_obe"
        Public Const EmpresaCalcReceita_obe As String = "EmpresaCalcReceita_obe"

    End Class

    ''' <summary>
    ''' Returns the ColumnNames constants through instance properties and is marked ComClass;
    ''' ColumnNamesCOM hands out one instance of it per entity.
    ''' </summary>
    <ComClass()> _
    Public Class ObraEmpreendedorColumnNames

        Public ReadOnly Property Empresa_obe() As String
            Get
                Return ColumnNames.Empresa_obe
            End Get
        End Property

        Public ReadOnly Property Obra_obe() As String
            Get
                Return ColumnNames.Obra_obe
            End Get
        End Property

        Public ReadOnly Property CodPes_obe() As String
            Get
                Return ColumnNames.CodPes_obe
            End Get
        End Property

        Public ReadOnly Property UsrCad_obe() As String
            Get
                Return ColumnNames.UsrCad_obe
            End Get
        End Property

        Public ReadOnly Property DataCad_obe() As String
            Get
                Return ColumnNames.DataCad_obe
            End Get
        End Property

        Public ReadOnly Property PorcObra_obe() As String
            Get
                Return ColumnNames.PorcObra_obe
            End Get
        End Property

        Public ReadOnly Property ParticipaSecuritizacao_obe() As String
            Get
                Return ColumnNames.ParticipaSecuritizacao_obe
            End Get
        End Property

        Public ReadOnly Property ParticipaCalcReceita_obe() As String
            Get
                Return ColumnNames.ParticipaCalcReceita_obe
            End Get
        End Property

        Public ReadOnly Property EmpresaCalcReceita_obe() As String
            Get
                Return ColumnNames.EmpresaCalcReceita_obe
            End Get
        End Property


    End Class
#End Region

#Region "Where Clause Variables"

    ''' <summary>
    ''' Backing fields for Where and Aggregate, Nothing until first access.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
#End Region

#Region "Joins Implementation"

#Region "Get Joins"

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. Zero or
    ''' a negative index leaves it on the first row. An index at or beyond RowCount steps
    ''' RowCount - 1 times, which ends on the last row. For example, Index 2 gives Rewind
    ''' followed by two MoveNext calls.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        Dim i As Integer
        If Index >= Me.RowCount Then
            Me.Rewind()
            ' With RowCount 0 and Index 0 this branch runs: Rewind is called and the loop from 0
            ' to -2 executes no steps.
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            Me.Rewind()
        Else
            Me.Rewind()
            For i = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub


    ''' <summary>
    ''' The proxy is registered with the Query through SetJoins only on first access; later reads
    ''' return the same registered instance, so joins added through it are the ones the query sees.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If Me._joins Is Nothing Then
                Me._joins = New JoinsProxy()
                Me.Query.SetJoins(Me._joins)
            End If

            Return Me._joins

        End Get
    End Property
#End Region
    Private _joins As JoinsProxy = Nothing

#Region "Join Proxy"

    ''' <summary>
    ''' List of joined tables; its indexer wraps the stored JoinParameter for an alias in a new
    ''' JoinClause on each call, or returns Nothing when the alias is absent, so callers must check
    ''' the result.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        Public Sub New()
        End Sub

        Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause

            Get
                If Me.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class
#End Region

#End Region

#Region "Validações"

    ''' <summary>
    ''' Single validation entry used by AddNew, Insert and Alter; it runs the not-null check and
    ''' rethrows with Throw alone, which keeps the original stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objObraEmpreendedorInfo As ObraEmpreendedorInfo)
        Try
            ValidaDadosNotNull(objObraEmpreendedorInfo)
        Catch oEx As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal CodPes_obe As Integer, ByVal Empresa_obe As Short, ByVal Obra_obe As String)
        'Valida delete 
    End Sub

    ''' <summary>
    ''' Collects every failing field before throwing, so one ExceptionValoresInvalidos names them
    ''' all; e.g. Obra_obe and UsrCad_obe both Nothing gives the list Obra_obe,UsrCad_obe, with its
    ''' trailing comma.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objObraEmpreendedorInfo As ObraEmpreendedorInfo)
        Dim strErro As String = ""
        Try

            ' Obra_obe and UsrCad_obe are tested for Nothing only, so an empty string passes this
            ' check.
            If objObraEmpreendedorInfo.Obra_obe Is Nothing Then
                strErro = strErro + "Obra_obe,"
            End If
            If objObraEmpreendedorInfo.UsrCad_obe Is Nothing Then
                strErro = strErro + "UsrCad_obe,"
            End If
            If objObraEmpreendedorInfo.DataCad_obe = "#12:00:00 AM#" Then
                strErro = strErro + "DataCad_obe,"
            End If

            ' An empty list means every check passed and the method returns normally.
            If strErro <> "" Then
                Throw (New ExceptionValoresInvalidos("", strErro))
            End If

        Catch oEx As Exception
            Throw
        End Try
    End Sub


#End Region

#Region "CRUD"

    ''' <summary>
    ''' Upsert into the loaded recordset: validation first, then the row matching the info's key
    ''' becomes current or a new row is added, and the info's values are copied into whichever row
    ''' is current.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objObraEmpreendedorInfo As ObraEmpreendedorInfo)
        Try

            ' Runs before any cursor movement, so an invalid info leaves the recordset position
            ' and contents unchanged.
            ValidaDados(objObraEmpreendedorInfo)
            'Procura Registro
            If MyBase.RowCount <> 0 Then
                ' With rows loaded, FindByPrimaryKey positions the cursor on the info's key; EOF
                ' afterwards means no match, so a new row is added, otherwise the matching row is
                ' overwritten in place.
                MyBase.FindByPrimaryKey(objObraEmpreendedorInfo)
                'Adiciona como novo
                If DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                ' Empty recordset: there is nothing to search, so a new row is always added.
                MyBase.AddNew()
            End If
            ' Every column except EmpresaCalcReceita_obe is copied unconditionally, including the
            ' three key columns, so a newly added row gets its key here.
            Me.Empresa_obe = objObraEmpreendedorInfo.Empresa_obe
            Me.Obra_obe = objObraEmpreendedorInfo.Obra_obe
            Me.CodPes_obe = objObraEmpreendedorInfo.CodPes_obe
            Me.UsrCad_obe = objObraEmpreendedorInfo.UsrCad_obe
            Me.DataCad_obe = objObraEmpreendedorInfo.DataCad_obe
            Me.PorcObra_obe = objObraEmpreendedorInfo.PorcObra_obe
            Me.ParticipaSecuritizacao_obe = objObraEmpreendedorInfo.ParticipaSecuritizacao_obe
            Me.ParticipaCalcReceita_obe = objObraEmpreendedorInfo.ParticipaCalcReceita_obe

            ' EmpresaCalcReceita_obe is the one column copied together with its null state: a null
            ' in the info becomes a null column instead of a value read through the typed
            ' property.
            If objObraEmpreendedorInfo.IsColumnNull(objObraEmpreendedorInfo.ColumnNames().EmpresaCalcReceita_obe) Then
                MyBase.SetColumnNull(objObraEmpreendedorInfo.ColumnNames().EmpresaCalcReceita_obe)
            Else
                Me.EmpresaCalcReceita_obe = objObraEmpreendedorInfo.EmpresaCalcReceita_obe
            End If
        Catch oEx As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before MyBase.Insert, so an info failing the not-null check never reaches
    ''' the base insert.
    ''' </summary>
    Public Sub Insert(ByVal objObraEmpreendedorInfo As ObraEmpreendedorInfo)
        Try
            ValidaDados(objObraEmpreendedorInfo)
            MyBase.Insert(objObraEmpreendedorInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Same order as Insert: the info is validated first and only then passed to the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objObraEmpreendedorInfo As ObraEmpreendedorInfo)
        Try
            ValidaDados(objObraEmpreendedorInfo)
            MyBase.Alter(objObraEmpreendedorInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info holding only the three key values and forwards it to the info overload, which
    ''' performs the database delete and the recordset cleanup.
    ''' </summary>
    Public Sub Delete(ByVal CodPes_obe As Integer, ByVal Empresa_obe As Short, ByVal Obra_obe As String)
        Try
            ValidaDELETE(CodPes_obe, Empresa_obe, Obra_obe)
            Dim objObraEmpreendedorInfo As New ObraEmpreendedorInfo()

            objObraEmpreendedorInfo.Empresa_obe = Empresa_obe
            objObraEmpreendedorInfo.Obra_obe = Obra_obe
            objObraEmpreendedorInfo.CodPes_obe = CodPes_obe
            Me.Delete(objObraEmpreendedorInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(ByVal objObraEmpreendedorInfo As ObraEmpreendedorInfo)
        Dim oObraEmpreendedor As New ObraEmpreendedor()
        Try
            ValidaDELETE(objObraEmpreendedorInfo.CodPes_obe, objObraEmpreendedorInfo.Empresa_obe, objObraEmpreendedorInfo.Obra_obe)
            ' The base delete runs first; the block below then removes the same key from the
            ' loaded recordset so the in-memory rows stay in step with it.
            MyBase.Delete(objObraEmpreendedorInfo)
            If MyBase.RowCount <> 0 Then
                ' Position and filter are saved before FindByPrimaryKey moves the cursor, and
                ' restored at the end whether or not the row was found.
                MyBase.ArmazenarPosicaoEFiltro()
                ' A fresh info holding only the key columns is used for the search.
                Dim objTemp As New ObraEmpreendedorInfo()
                objTemp.Empresa_obe = objObraEmpreendedorInfo.Empresa_obe
                objTemp.Obra_obe = objObraEmpreendedorInfo.Obra_obe
                objTemp.CodPes_obe = objObraEmpreendedorInfo.CodPes_obe
                MyBase.FindByPrimaryKey(objTemp)
                If Not DefaultView.EOF Then
                    ' Deletes only the current row, then AcceptChanges is applied to that row
                    ' alone, leaving other pending changes in the recordset as they were.
                    DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "GetInfoData"

    Public Function GetInfoData() As ObraEmpreendedorInfo
        Dim info As New ObraEmpreendedorInfo
        ' The condition fails when BOF or EOF is set, that is, when there is no current row.
        ' In that case a new, unfilled info is returned rather than Nothing.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            ' Key columns are copied first, then the rest, all read from the current row through
            ' the typed properties.
            info.Empresa_obe = Me.Empresa_obe
            info.Obra_obe = Me.Obra_obe
            info.CodPes_obe = Me.CodPes_obe
            info.UsrCad_obe = Me.UsrCad_obe
            info.DataCad_obe = Me.DataCad_obe
            info.PorcObra_obe = Me.PorcObra_obe
            info.ParticipaSecuritizacao_obe = Me.ParticipaSecuritizacao_obe
            info.ParticipaCalcReceita_obe = Me.ParticipaCalcReceita_obe
            ' A null EmpresaCalcReceita_obe is skipped, leaving the info's own default for that
            ' field; this mirrors the null handling in AddNew.
            If Not MyBase.IsColumnNull(ColumnNames.EmpresaCalcReceita_obe) Then
                info.EmpresaCalcReceita_obe = Me.EmpresaCalcReceita_obe
            End If
        End If
        Return info
    End Function

#End Region


#Region "_ObraEmpreendedor Member"
    ''' <summary>
    ''' One MyFields per entity; its slots are handed to GetField by every typed and string
    ''' property.
    ''' </summary>
    Private fields As New MyFields()

#End Region

    ''' <summary>
    ''' Plain holder of one UAUADODB.Field reference per column with no logic of its own; GetField
    ''' receives each slot together with the column name.
    ''' </summary>
    Private Class MyFields

        Public Property Empresa_obe() As UAUADODB.Field
            Get
                Return Me._Empresa_obe
            End Get
            Set(ByVal Value As UAUADODB.Field)
                Me._Empresa_obe = Value
            End Set
        End Property
        Private _Empresa_obe As UAUADODB.Field

        Public Property Obra_obe() As UAUADODB.Field
            Get
                Return Me._Obra_obe
            End Get
            Set(ByVal Value As UAUADODB.Field)
                Me._Obra_obe = Value
            End Set
        End Property
        Private _Obra_obe As UAUADODB.Field

        Public Property CodPes_obe() As UAUADODB.Field
            Get
                Return Me._CodPes_obe
            End Get
            Set(ByVal Value As UAUADODB.Field)
                Me._CodPes_obe = Value
            End Set
        End Property
        Private _CodPes_obe As UAUADODB.Field

        Public Property UsrCad_obe() As UAUADODB.Field
            Get
                Return Me._UsrCad_obe
            End Get
            Set(ByVal Value As UAUADODB.Field)
                Me._UsrCad_obe = Value
            End Set
        End Property
        Private _UsrCad_obe As UAUADODB.Field

        Public Property DataCad_obe() As UAUADODB.Field
            Get
                Return Me._DataCad_obe
            End Get
            Set(ByVal Value As UAUADODB.Field)
                Me._DataCad_obe = Value
            End Set
        End Property
        Private _DataCad_obe As UAUADODB.Field

        Public Property PorcObra_obe() As UAUADODB.Field
            Get
                Return Me._PorcObra_obe
            End Get
            Set(ByVal Value As UAUADODB.Field)
                Me._PorcObra_obe = Value
            End Set
        End Property
        Private _PorcObra_obe As UAUADODB.Field

        Public Property ParticipaSecuritizacao_obe() As UAUADODB.Field
            Get
                Return Me._ParticipaSecuritizacao_obe
            End Get
            Set(ByVal Value As UAUADODB.Field)
                Me._ParticipaSecuritizacao_obe = Value
            End Set
        End Property
        Private _ParticipaSecuritizacao_obe As UAUADODB.Field

        Public Property ParticipaCalcReceita_obe() As UAUADODB.Field
            Get
                Return Me._ParticipaCalcReceita_obe
            End Get
            Set(ByVal Value As UAUADODB.Field)
                Me._ParticipaCalcReceita_obe = Value
            End Set
        End Property
        Private _ParticipaCalcReceita_obe As UAUADODB.Field

        Public Property EmpresaCalcReceita_obe() As UAUADODB.Field
            Get
                Return Me._EmpresaCalcReceita_obe
            End Get
            Set(ByVal Value As UAUADODB.Field)
                Me._EmpresaCalcReceita_obe = Value
            End Set
        End Property
        Private _EmpresaCalcReceita_obe As UAUADODB.Field


    End Class

End Class
