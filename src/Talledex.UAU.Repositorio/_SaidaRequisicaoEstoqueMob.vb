' Maps one table to a data-access entity built on SqlClientEntity, with typed, string and
' ADO-parameter views of its ten columns. The Where, Aggregate and Joins helpers each register
' condition objects on the entity's shared Query, and the Parameters factories feed both those
' helpers and the load, insert, update and delete commands. The insert text binds its
' question-mark markers by position, so it depends on the parameter order set by CreateParameters.
' The methods that take an info object validate it, call the base Insert, Alter or Delete, and
' then keep the loaded recordset in step with the database.
#Region "Includes"
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text
Imports System.Collections.Specialized

Imports UAUADODB

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

#End Region

''' <summary>
''' Entity for the table named in QuerySource. The typed properties always act on the row under the
''' recordset cursor, so Item, Rewind, MoveNext and FindByPrimaryKey change what they return. The
''' class also holds the SQL builders for that table.
''' </summary>
Public MustInherit Class _SaidaRequisicaoEstoqueMob
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column. Every typed and string property passes its slot to
    ''' MyBase.GetField together with the matching ColumnNames constant, so a new column needs a
    ''' slot here and a constant in ColumnNames, kept in pairs.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    Public Sub New()
        ' QuerySource is the table name placed into the SQL text of LoadAll, LoadByPrimaryKey,
        ' insert and delete, and it is passed with each where condition. The join tear-offs repeat
        ' the same name as a literal, so renaming the table means changing both places.
        Me.QuerySource = "SaidaRequisicaoEstoqueMob"
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Builds WHERE conditions on the owning entity's Query and offers two ways to reach them. The
    ''' properties on this class each return one cached WhereParameter per column. The TearOff
    ''' properties register a fresh parameter on every read, which allows two conditions on one
    ''' column, such as a lower and an upper bound.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

        ''' <summary>
        ''' The entity is kept because every tear-off reaches through _clause._entity to get both
        ''' its Query and its QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Built on first read and then reused. The tear-off holds only a link back to this clause,
        ''' so one instance serves every call.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Every property here has a side effect: reading it appends a new Equal condition to the
        ''' query. Reading TearOff.NumReqEst_saitens twice therefore gives two separate conditions
        ''' on that column, each with its own value and operand.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property NumReqEst_saitens() As WhereParameter
                Get
                    ' Equal is only the starting operand. The parameter is returned so the caller
                    ' can set its value or change its operand, and the object returned is the same
                    ' one passed to AddWhereParemeter on the next line.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumReqEst_saitens, Parameters.NumReqEst_saitens, WhereParameter.Operand.Equal)
                    ' The condition is registered right away, before the caller has set any value,
                    ' and QuerySource ties it to this entity's table.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumItemReq_saitens() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumItemReq_saitens, Parameters.NumItemReq_saitens, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumSaiReqEst_saitens() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumSaiReqEst_saitens, Parameters.NumSaiReqEst_saitens, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaReqEst_saitens() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaReqEst_saitens, Parameters.EmpresaReqEst_saitens, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraReqEst_saitens() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraReqEst_saitens, Parameters.ObraReqEst_saitens, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property StatusSaida_saitens() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.StatusSaida_saitens, Parameters.StatusSaida_saitens, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObservacaoSaida_saitens() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ObservacaoSaida_saitens, Parameters.ObservacaoSaida_saitens, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCadReqEst_saitens() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCadReqEst_saitens, Parameters.UsrCadReqEst_saitens, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCadReqEst_saitens() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCadReqEst_saitens, Parameters.DataCadReqEst_saitens, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QuantSaiReqEst_saitens() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.QuantSaiReqEst_saitens, Parameters.QuantSaiReqEst_saitens, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Used only to reach the owning entity; the tear-off keeps no per-column state of its
            ''' own.
            ''' </summary>
            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Caches the first tear-off result, so the query gets exactly one condition for this
        ''' column however many times the property is read between resets. The other nine column
        ''' properties below follow the same pattern.
        ''' </summary>
        Public ReadOnly Property NumReqEst_saitens() As WhereParameter
            Get
                If _NumReqEst_saitens_W Is Nothing Then
                    _NumReqEst_saitens_W = TearOff.NumReqEst_saitens
                End If
                Return _NumReqEst_saitens_W
            End Get
        End Property

        Public ReadOnly Property NumItemReq_saitens() As WhereParameter
            Get
                If _NumItemReq_saitens_W Is Nothing Then
                    _NumItemReq_saitens_W = TearOff.NumItemReq_saitens
                End If
                Return _NumItemReq_saitens_W
            End Get
        End Property

        Public ReadOnly Property NumSaiReqEst_saitens() As WhereParameter
            Get
                If _NumSaiReqEst_saitens_W Is Nothing Then
                    _NumSaiReqEst_saitens_W = TearOff.NumSaiReqEst_saitens
                End If
                Return _NumSaiReqEst_saitens_W
            End Get
        End Property

        Public ReadOnly Property EmpresaReqEst_saitens() As WhereParameter
            Get
                If _EmpresaReqEst_saitens_W Is Nothing Then
                    _EmpresaReqEst_saitens_W = TearOff.EmpresaReqEst_saitens
                End If
                Return _EmpresaReqEst_saitens_W
            End Get
        End Property

        Public ReadOnly Property ObraReqEst_saitens() As WhereParameter
            Get
                If _ObraReqEst_saitens_W Is Nothing Then
                    _ObraReqEst_saitens_W = TearOff.ObraReqEst_saitens
                End If
                Return _ObraReqEst_saitens_W
            End Get
        End Property

        Public ReadOnly Property StatusSaida_saitens() As WhereParameter
            Get
                If _StatusSaida_saitens_W Is Nothing Then
                    _StatusSaida_saitens_W = TearOff.StatusSaida_saitens
                End If
                Return _StatusSaida_saitens_W
            End Get
        End Property

        Public ReadOnly Property ObservacaoSaida_saitens() As WhereParameter
            Get
                If _ObservacaoSaida_saitens_W Is Nothing Then
                    _ObservacaoSaida_saitens_W = TearOff.ObservacaoSaida_saitens
                End If
                Return _ObservacaoSaida_saitens_W
            End Get
        End Property

        Public ReadOnly Property UsrCadReqEst_saitens() As WhereParameter
            Get
                If _UsrCadReqEst_saitens_W Is Nothing Then
                    _UsrCadReqEst_saitens_W = TearOff.UsrCadReqEst_saitens
                End If
                Return _UsrCadReqEst_saitens_W
            End Get
        End Property

        Public ReadOnly Property DataCadReqEst_saitens() As WhereParameter
            Get
                If _DataCadReqEst_saitens_W Is Nothing Then
                    _DataCadReqEst_saitens_W = TearOff.DataCadReqEst_saitens
                End If
                Return _DataCadReqEst_saitens_W
            End Get
        End Property

        Public ReadOnly Property QuantSaiReqEst_saitens() As WhereParameter
            Get
                If _QuantSaiReqEst_saitens_W Is Nothing Then
                    _QuantSaiReqEst_saitens_W = TearOff.QuantSaiReqEst_saitens
                End If
                Return _QuantSaiReqEst_saitens_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached parameters here and also the query's where list. Clearing the cache is
        ''' what makes the next property read build a fresh condition and register it with the query
        ''' after the flush. The aggregate and join state is not touched.
        ''' </summary>
        Public Sub WhereClauseReset()

            _NumReqEst_saitens_W = Nothing
            _NumItemReq_saitens_W = Nothing
            _NumSaiReqEst_saitens_W = Nothing
            _EmpresaReqEst_saitens_W = Nothing
            _ObraReqEst_saitens_W = Nothing
            _StatusSaida_saitens_W = Nothing
            _ObservacaoSaida_saitens_W = Nothing
            _UsrCadReqEst_saitens_W = Nothing
            _DataCadReqEst_saitens_W = Nothing
            _QuantSaiReqEst_saitens_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' One cache slot per column. Each slot is Nothing until its property is first read, and
        ''' becomes Nothing again after WhereClauseReset.
        ''' </summary>
        Private _NumReqEst_saitens_W As WhereParameter = Nothing
        Private _NumItemReq_saitens_W As WhereParameter = Nothing
        Private _NumSaiReqEst_saitens_W As WhereParameter = Nothing
        Private _EmpresaReqEst_saitens_W As WhereParameter = Nothing
        Private _ObraReqEst_saitens_W As WhereParameter = Nothing
        Private _StatusSaida_saitens_W As WhereParameter = Nothing
        Private _ObservacaoSaida_saitens_W As WhereParameter = Nothing
        Private _UsrCadReqEst_saitens_W As WhereParameter = Nothing
        Private _DataCadReqEst_saitens_W As WhereParameter = Nothing
        Private _QuantSaiReqEst_saitens_W As WhereParameter = Nothing
        ''' <summary>
        ''' The entity whose Query receives every condition. It is set once by the constructor.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' One WhereClause per entity instance, built on first use. Its cached parameters stay in place
    ''' until WhereClauseReset sets them back to Nothing.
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
    ''' Mirrors WhereClause for aggregates. The cached properties add one AggregateParameter per
    ''' column, and the TearOff properties add a new one on every read.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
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

        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumReqEst_saitens() As AggregateParameter
                Get
                    ' Unlike the where builder, no operand and no QuerySource are passed here. The
                    ' aggregate is registered with only the column name and its parameter.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumReqEst_saitens, Parameters.NumReqEst_saitens)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumItemReq_saitens() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumItemReq_saitens, Parameters.NumItemReq_saitens)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumSaiReqEst_saitens() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumSaiReqEst_saitens, Parameters.NumSaiReqEst_saitens)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaReqEst_saitens() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaReqEst_saitens, Parameters.EmpresaReqEst_saitens)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraReqEst_saitens() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraReqEst_saitens, Parameters.ObraReqEst_saitens)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property StatusSaida_saitens() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.StatusSaida_saitens, Parameters.StatusSaida_saitens)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObservacaoSaida_saitens() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObservacaoSaida_saitens, Parameters.ObservacaoSaida_saitens)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCadReqEst_saitens() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCadReqEst_saitens, Parameters.UsrCadReqEst_saitens)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCadReqEst_saitens() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCadReqEst_saitens, Parameters.DataCadReqEst_saitens)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QuantSaiReqEst_saitens() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QuantSaiReqEst_saitens, Parameters.QuantSaiReqEst_saitens)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Used only to reach the owning entity's Query.
            ''' </summary>
            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' Returns the same aggregate on every read until AggregateClauseReset, so the query never
        ''' gets a duplicate aggregate on this column through this path.
        ''' </summary>
        Public ReadOnly Property NumReqEst_saitens() As AggregateParameter
            Get
                If _NumReqEst_saitens_W Is Nothing Then
                    _NumReqEst_saitens_W = TearOff.NumReqEst_saitens
                End If
                Return _NumReqEst_saitens_W
            End Get
        End Property

        Public ReadOnly Property NumItemReq_saitens() As AggregateParameter
            Get
                If _NumItemReq_saitens_W Is Nothing Then
                    _NumItemReq_saitens_W = TearOff.NumItemReq_saitens
                End If
                Return _NumItemReq_saitens_W
            End Get
        End Property

        Public ReadOnly Property NumSaiReqEst_saitens() As AggregateParameter
            Get
                If _NumSaiReqEst_saitens_W Is Nothing Then
                    _NumSaiReqEst_saitens_W = TearOff.NumSaiReqEst_saitens
                End If
                Return _NumSaiReqEst_saitens_W
            End Get
        End Property

        Public ReadOnly Property EmpresaReqEst_saitens() As AggregateParameter
            Get
                If _EmpresaReqEst_saitens_W Is Nothing Then
                    _EmpresaReqEst_saitens_W = TearOff.EmpresaReqEst_saitens
                End If
                Return _EmpresaReqEst_saitens_W
            End Get
        End Property

        Public ReadOnly Property ObraReqEst_saitens() As AggregateParameter
            Get
                If _ObraReqEst_saitens_W Is Nothing Then
                    _ObraReqEst_saitens_W = TearOff.ObraReqEst_saitens
                End If
                Return _ObraReqEst_saitens_W
            End Get
        End Property

        Public ReadOnly Property StatusSaida_saitens() As AggregateParameter
            Get
                If _StatusSaida_saitens_W Is Nothing Then
                    _StatusSaida_saitens_W = TearOff.StatusSaida_saitens
                End If
                Return _StatusSaida_saitens_W
            End Get
        End Property

        Public ReadOnly Property ObservacaoSaida_saitens() As AggregateParameter
            Get
                If _ObservacaoSaida_saitens_W Is Nothing Then
                    _ObservacaoSaida_saitens_W = TearOff.ObservacaoSaida_saitens
                End If
                Return _ObservacaoSaida_saitens_W
            End Get
        End Property

        Public ReadOnly Property UsrCadReqEst_saitens() As AggregateParameter
            Get
                If _UsrCadReqEst_saitens_W Is Nothing Then
                    _UsrCadReqEst_saitens_W = TearOff.UsrCadReqEst_saitens
                End If
                Return _UsrCadReqEst_saitens_W
            End Get
        End Property

        Public ReadOnly Property DataCadReqEst_saitens() As AggregateParameter
            Get
                If _DataCadReqEst_saitens_W Is Nothing Then
                    _DataCadReqEst_saitens_W = TearOff.DataCadReqEst_saitens
                End If
                Return _DataCadReqEst_saitens_W
            End Get
        End Property

        Public ReadOnly Property QuantSaiReqEst_saitens() As AggregateParameter
            Get
                If _QuantSaiReqEst_saitens_W Is Nothing Then
                    _QuantSaiReqEst_saitens_W = TearOff.QuantSaiReqEst_saitens
                End If
                Return _QuantSaiReqEst_saitens_W
            End Get
        End Property

        ''' <summary>
        ''' Uses the same two-step reset as WhereClauseReset, but the query call is
        ''' FlushAggregateParameters, so any where conditions already added stay in place.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _NumReqEst_saitens_W = Nothing
            _NumItemReq_saitens_W = Nothing
            _NumSaiReqEst_saitens_W = Nothing
            _EmpresaReqEst_saitens_W = Nothing
            _ObraReqEst_saitens_W = Nothing
            _StatusSaida_saitens_W = Nothing
            _ObservacaoSaida_saitens_W = Nothing
            _UsrCadReqEst_saitens_W = Nothing
            _DataCadReqEst_saitens_W = Nothing
            _QuantSaiReqEst_saitens_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' Cache slots for the ten aggregate columns. Each is Nothing until first read and again
        ''' after a reset.
        ''' </summary>
        Private _NumReqEst_saitens_W As AggregateParameter = Nothing
        Private _NumItemReq_saitens_W As AggregateParameter = Nothing
        Private _NumSaiReqEst_saitens_W As AggregateParameter = Nothing
        Private _EmpresaReqEst_saitens_W As AggregateParameter = Nothing
        Private _ObraReqEst_saitens_W As AggregateParameter = Nothing
        Private _StatusSaida_saitens_W As AggregateParameter = Nothing
        Private _ObservacaoSaida_saitens_W As AggregateParameter = Nothing
        Private _UsrCadReqEst_saitens_W As AggregateParameter = Nothing
        Private _DataCadReqEst_saitens_W As AggregateParameter = Nothing
        Private _QuantSaiReqEst_saitens_W As AggregateParameter = Nothing
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Built once per entity, so its cached aggregates are shared by every caller of this instance.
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

#Region "Fields Collection Class"
    ''' <summary>
    ''' The auto-properties start as Nothing. They serve only as the per-column Field slots handed
    ''' to MyBase.GetField.
    ''' </summary>
    Private Class MyFields
        Public Property NumReqEst_saitens As Field
        Public Property NumItemReq_saitens As Field
        Public Property NumSaiReqEst_saitens As Field
        Public Property EmpresaReqEst_saitens As Field
        Public Property ObraReqEst_saitens As Field
        Public Property StatusSaida_saitens As Field
        Public Property ObservacaoSaida_saitens As Field
        Public Property UsrCadReqEst_saitens As Field
        Public Property DataCadReqEst_saitens As Field
        Public Property QuantSaiReqEst_saitens As Field
    End Class
#End Region

    ''' <summary>
    ''' Long pairs with the BigInt parameter declared for this column. Reads and writes go through
    ''' the base GetLong and SetLong against the current row.
    ''' </summary>
    Public Overridable Property NumReqEst_saitens() As Long
        Get
            Return MyBase.GetLong(MyBase.GetField(fields.NumReqEst_saitens, ColumnNames.NumReqEst_saitens))
        End Get
        Set(ByVal value As Long)
            MyBase.SetLong(MyBase.GetField(fields.NumReqEst_saitens, ColumnNames.NumReqEst_saitens), value)
        End Set
    End Property

    Public Overridable Property NumItemReq_saitens() As Long
        Get
            Return MyBase.GetLong(MyBase.GetField(fields.NumItemReq_saitens, ColumnNames.NumItemReq_saitens))
        End Get
        Set(ByVal value As Long)
            MyBase.SetLong(MyBase.GetField(fields.NumItemReq_saitens, ColumnNames.NumItemReq_saitens), value)
        End Set
    End Property

    Public Overridable Property NumSaiReqEst_saitens() As Long
        Get
            Return MyBase.GetLong(MyBase.GetField(fields.NumSaiReqEst_saitens, ColumnNames.NumSaiReqEst_saitens))
        End Get
        Set(ByVal value As Long)
            MyBase.SetLong(MyBase.GetField(fields.NumSaiReqEst_saitens, ColumnNames.NumSaiReqEst_saitens), value)
        End Set
    End Property

    ''' <summary>
    ''' Short pairs with the SmallInt parameter, so a value outside the Short range cannot be
    ''' assigned through this property.
    ''' </summary>
    Public Overridable Property EmpresaReqEst_saitens() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.EmpresaReqEst_saitens, ColumnNames.EmpresaReqEst_saitens))
        End Get
        Set(ByVal value As Short)
            MyBase.SetShort(MyBase.GetField(fields.EmpresaReqEst_saitens, ColumnNames.EmpresaReqEst_saitens), value)
        End Set
    End Property

    ''' <summary>
    ''' The string value pairs with a VarChar parameter declared with length 5.
    ''' </summary>
    Public Overridable Property ObraReqEst_saitens() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ObraReqEst_saitens, ColumnNames.ObraReqEst_saitens))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.ObraReqEst_saitens, ColumnNames.ObraReqEst_saitens), value)
        End Set
    End Property

    ''' <summary>
    ''' Byte pairs with TinyInt, so the value is limited to 0 through 255.
    ''' </summary>
    Public Overridable Property StatusSaida_saitens() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.StatusSaida_saitens, ColumnNames.StatusSaida_saitens))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.StatusSaida_saitens, ColumnNames.StatusSaida_saitens), value)
        End Set
    End Property

    ''' <summary>
    ''' The string value pairs with the Text parameter, which has no small length limit like the
    ''' VarChar columns.
    ''' </summary>
    Public Overridable Property ObservacaoSaida_saitens() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ObservacaoSaida_saitens, ColumnNames.ObservacaoSaida_saitens))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.ObservacaoSaida_saitens, ColumnNames.ObservacaoSaida_saitens), value)
        End Set
    End Property

    ''' <summary>
    ''' The string value pairs with a VarChar parameter declared with length 8.
    ''' </summary>
    Public Overridable Property UsrCadReqEst_saitens() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCadReqEst_saitens, ColumnNames.UsrCadReqEst_saitens))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCadReqEst_saitens, ColumnNames.UsrCadReqEst_saitens), value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime pairs with the DateTime parameter. ValidaDadosNotNull rejects an info whose date
    ''' matches its check before this value is ever copied.
    ''' </summary>
    Public Overridable Property DataCadReqEst_saitens() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCadReqEst_saitens, ColumnNames.DataCadReqEst_saitens))
        End Get
        Set(ByVal value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCadReqEst_saitens, ColumnNames.DataCadReqEst_saitens), value)
        End Set
    End Property

    ''' <summary>
    ''' Double pairs with the adDouble parameter built with two extra size arguments in Parameters.
    ''' </summary>
    Public Overridable Property QuantSaiReqEst_saitens() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.QuantSaiReqEst_saitens, ColumnNames.QuantSaiReqEst_saitens))
        End Get
        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.QuantSaiReqEst_saitens, ColumnNames.QuantSaiReqEst_saitens), value)
        End Set
    End Property


#Region "String Property Interface"

    ''' <summary>
    ''' Gives a text view of a column for callers that work in strings. A database null reads as an
    ''' empty string, and assigning an empty string writes null instead of calling the typed setter.
    ''' Because VB's = operator treats Nothing as equal to an empty string, assigning Nothing also
    ''' writes null. All ten s_ properties follow this rule.
    ''' </summary>
    Public Overridable Property s_NumReqEst_saitens() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumReqEst_saitens) Then
                Return String.Empty
            Else
                ' A non-null value is formatted by GetLongAsString, using the same slot and column
                ' name as the typed getter.
                Return GetLongAsString(GetField(fields.NumReqEst_saitens, ColumnNames.NumReqEst_saitens))
            End If
        End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumReqEst_saitens)
            Else
                ' Parsing is left to SetLongAsString, and the result is stored through the typed
                ' property, so both paths end in the same SetLong call.
                Me.NumReqEst_saitens = SetLongAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumItemReq_saitens() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumItemReq_saitens) Then
                Return String.Empty
            Else
                Return GetLongAsString(GetField(fields.NumItemReq_saitens, ColumnNames.NumItemReq_saitens))
            End If
        End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumItemReq_saitens)
            Else
                Me.NumItemReq_saitens = SetLongAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumSaiReqEst_saitens() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumSaiReqEst_saitens) Then
                Return String.Empty
            Else
                Return GetLongAsString(GetField(fields.NumSaiReqEst_saitens, ColumnNames.NumSaiReqEst_saitens))
            End If
        End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumSaiReqEst_saitens)
            Else
                Me.NumSaiReqEst_saitens = SetLongAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_EmpresaReqEst_saitens() As String
        Get
            If Me.IsColumnNull(ColumnNames.EmpresaReqEst_saitens) Then
                Return String.Empty
            Else
                ' Formatting uses the Short helper, matching the typed EmpresaReqEst_saitens
                ' property.
                Return GetShortAsString(GetField(fields.EmpresaReqEst_saitens, ColumnNames.EmpresaReqEst_saitens))
            End If
        End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.EmpresaReqEst_saitens)
            Else
                Me.EmpresaReqEst_saitens = SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For string columns the null rule means an empty string cannot be stored through this
    ''' property: assigning "" stores null, and a null reads back as "".
    ''' </summary>
    Public Overridable Property s_ObraReqEst_saitens() As String
        Get
            If Me.IsColumnNull(ColumnNames.ObraReqEst_saitens) Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.ObraReqEst_saitens, ColumnNames.ObraReqEst_saitens))
            End If
        End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.ObraReqEst_saitens)
            Else
                Me.ObraReqEst_saitens = SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_StatusSaida_saitens() As String
        Get
            If Me.IsColumnNull(ColumnNames.StatusSaida_saitens) Then
                Return String.Empty
            Else
                ' Formatting uses the Byte helper, so the text is whatever GetByteAsString makes
                ' of a value from 0 to 255.
                Return GetByteAsString(GetField(fields.StatusSaida_saitens, ColumnNames.StatusSaida_saitens))
            End If
        End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.StatusSaida_saitens)
            Else
                Me.StatusSaida_saitens = SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_ObservacaoSaida_saitens() As String
        Get
            If Me.IsColumnNull(ColumnNames.ObservacaoSaida_saitens) Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.ObservacaoSaida_saitens, ColumnNames.ObservacaoSaida_saitens))
            End If
        End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.ObservacaoSaida_saitens)
            Else
                Me.ObservacaoSaida_saitens = SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCadReqEst_saitens() As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrCadReqEst_saitens) Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.UsrCadReqEst_saitens, ColumnNames.UsrCadReqEst_saitens))
            End If
        End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.UsrCadReqEst_saitens)
            Else
                Me.UsrCadReqEst_saitens = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Conversion in both directions is left to GetDateTimeAsString and SetDateTimeAsString, so the
    ''' accepted text format is the one those base helpers use.
    ''' </summary>
    Public Overridable Property s_DataCadReqEst_saitens() As String
        Get
            If Me.IsColumnNull(ColumnNames.DataCadReqEst_saitens) Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(GetField(fields.DataCadReqEst_saitens, ColumnNames.DataCadReqEst_saitens))
            End If
        End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DataCadReqEst_saitens)
            Else
                Me.DataCadReqEst_saitens = SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Conversion is left to the Double helpers in the base class, so the decimal separator
    ''' accepted is whatever they use.
    ''' </summary>
    Public Overridable Property s_QuantSaiReqEst_saitens() As String
        Get
            If Me.IsColumnNull(ColumnNames.QuantSaiReqEst_saitens) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.QuantSaiReqEst_saitens, ColumnNames.QuantSaiReqEst_saitens))
            End If
        End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.QuantSaiReqEst_saitens)
            Else
                Me.QuantSaiReqEst_saitens = SetDoubleAsString(value)
            End If
        End Set
    End Property

#End Region

#Region "Parameters"
    ''' <summary>
    ''' Shared factories for the ADO parameter of each column. Each property is a Get that calls
    ''' CriaADODBAParameter on every access. Every name carries the @ prefix, which other code here
    ''' strips with Replace("@", "") to get back the column name.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property NumReqEst_saitens() As Parameter
            Get
                ' The third argument is 0 for the BigInt, SmallInt, TinyInt and DateTime columns,
                ' and a length for the VarChar and Text columns.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumReqEst_saitens", SqlDbType.BigInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumItemReq_saitens() As Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumItemReq_saitens", SqlDbType.BigInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumSaiReqEst_saitens() As Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumSaiReqEst_saitens", SqlDbType.BigInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EmpresaReqEst_saitens() As Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@EmpresaReqEst_saitens", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ObraReqEst_saitens() As Parameter
            Get
                ' Declared as VarChar with length 5, the same length the typed ObraReqEst_saitens
                ' property is paired with.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ObraReqEst_saitens", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property StatusSaida_saitens() As Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@StatusSaida_saitens", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ObservacaoSaida_saitens() As Parameter
            Get
                ' Declared as Text, with the largest Int32 value as its size.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ObservacaoSaida_saitens", SqlDbType.Text, 2147483647)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCadReqEst_saitens() As Parameter
            Get
                ' Declared as VarChar with length 8.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCadReqEst_saitens", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataCadReqEst_saitens() As Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCadReqEst_saitens", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property QuantSaiReqEst_saitens() As Parameter
            Get
                ' Unlike the other columns, this passes an ADO DataTypeEnum member instead of an
                ' SqlDbType, plus a fourth argument, so CriaADODBAParameter is called through a
                ' different overload here.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@QuantSaiReqEst_saitens", DataTypeEnum.adDouble, 18, 9)
            End Get
        End Property
    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' Exposes the column names to COM through instance properties, because ColumnNames is marked
    ''' not COM-visible and its constants cannot be reached from COM. Each property simply returns
    ''' the matching constant.
    ''' </summary>
    <ComClass()>
    Public Class SaidaRequisicaoEstoqueMobColumnNames

        Public ReadOnly Property NumReqEst_saitens() As String
            Get
                Return ColumnNames.NumReqEst_saitens
            End Get
        End Property

        Public ReadOnly Property NumItemReq_saitens() As String
            Get
                Return ColumnNames.NumItemReq_saitens
            End Get
        End Property

        Public ReadOnly Property NumSaiReqEst_saitens() As String
            Get
                Return ColumnNames.NumSaiReqEst_saitens
            End Get
        End Property

        Public ReadOnly Property EmpresaReqEst_saitens() As String
            Get
                Return ColumnNames.EmpresaReqEst_saitens
            End Get
        End Property

        Public ReadOnly Property ObraReqEst_saitens() As String
            Get
                Return ColumnNames.ObraReqEst_saitens
            End Get
        End Property

        Public ReadOnly Property StatusSaida_saitens() As String
            Get
                Return ColumnNames.StatusSaida_saitens
            End Get
        End Property

        Public ReadOnly Property ObservacaoSaida_saitens() As String
            Get
                Return ColumnNames.ObservacaoSaida_saitens
            End Get
        End Property

        Public ReadOnly Property UsrCadReqEst_saitens() As String
            Get
                Return ColumnNames.UsrCadReqEst_saitens
            End Get
        End Property

        Public ReadOnly Property DataCadReqEst_saitens() As String
            Get
                Return ColumnNames.DataCadReqEst_saitens
            End Get
        End Property

        Public ReadOnly Property QuantSaiReqEst_saitens() As String
            Get
                Return ColumnNames.QuantSaiReqEst_saitens
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' Each constant equals its own name. It is the single key used here for field access, null
    ''' checks, where and aggregate parameters, and join-condition lookups.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class ColumnNames

        Public Const NumReqEst_saitens As String = "NumReqEst_saitens"
        Public Const NumItemReq_saitens As String = "NumItemReq_saitens"
        Public Const NumSaiReqEst_saitens As String = "NumSaiReqEst_saitens"
        Public Const EmpresaReqEst_saitens As String = "EmpresaReqEst_saitens"
        Public Const ObraReqEst_saitens As String = "ObraReqEst_saitens"
        Public Const StatusSaida_saitens As String = "StatusSaida_saitens"
        Public Const ObservacaoSaida_saitens As String = "ObservacaoSaida_saitens"
        Public Const UsrCadReqEst_saitens As String = "UsrCadReqEst_saitens"
        Public Const DataCadReqEst_saitens As String = "DataCadReqEst_saitens"
        Public Const QuantSaiReqEst_saitens As String = "QuantSaiReqEst_saitens"

    End Class
#End Region

#Region "Properties"
    ''' <summary>
    ''' Adds a blank row through the base class with no validation. The overload that takes an info
    ''' object is the one that checks and fills the values.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of QuerySource. listParameters stays Nothing because the SQL text has no
    ''' parameter markers, and the result of LoadFromSql is returned unchanged.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim listParameters As ListDictionary = Nothing

        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listParameters, CommandTypeEnum.adCmdText)
    End Function

    Public Function ColumnNamesCOM() As SaidaRequisicaoEstoqueMobColumnNames
        ' A Static local in an instance method belongs to each entity instance, so each entity
        ' builds at most one column-names object and then returns it on every call.
        Static columnNamesInstance As SaidaRequisicaoEstoqueMobColumnNames
        If columnNamesInstance Is Nothing Then
            columnNamesInstance = New SaidaRequisicaoEstoqueMobColumnNames()
        End If
        Return columnNamesInstance
    End Function

    ''' <summary>
    ''' The arguments come in the order NumItem, NumReq, NumSai, following GetPrimaryKeyFields. The
    ''' parameters are added to the list in the order NumReq, NumItem, NumSai, the same order
    ''' GetDeleteCommand uses, and CriaDeclaracaoParametros receives them in that order.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal NumItemReq_saitens As Long, ByVal NumReqEst_saitens As Long, ByVal NumSaiReqEst_saitens As Long) As Boolean

        Dim listParameters As ListDictionary = New ListDictionary()
        Dim stringPk As String = ""

        listParameters.Add(_SaidaRequisicaoEstoqueMob.Parameters.NumReqEst_saitens, NumReqEst_saitens)
        listParameters.Add(_SaidaRequisicaoEstoqueMob.Parameters.NumItemReq_saitens, NumItemReq_saitens)
        listParameters.Add(_SaidaRequisicaoEstoqueMob.Parameters.NumSaiReqEst_saitens, NumSaiReqEst_saitens)
        ' Text built from the three parameters is put in front of the SELECT.
        Dim strAccess As String = UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(listParameters)
        ' stringPk is still empty at this point, so this line ends in "WHERE ". The key predicate
        ' from GetWherePrimaryKey is added on the return line. Moving the assignment above this
        ' line would put the predicate into the text twice.
        strAccess = strAccess & "SELECT * FROM [" + Me.QuerySource + "] WHERE " + stringPk
        stringPk = MyBase.GetWherePrimaryKey()

        ' Returns whatever LoadFromSql reports; the same listParameters travels with the text.
        Return MyBase.LoadFromSql(strAccess + stringPk, listParameters, CommandTypeEnum.adCmdText)
    End Function

#End Region

    ''' <summary>
    ''' Builds an INSERT that leaves out the identity column and reads its new value back in the
    ''' same batch. All ten parameters from CreateParameters stay in the command, even though only
    ''' nine appear in the column list.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As Command = New Command()
        Dim stringPrimaryKey As StringBuilder = New StringBuilder()
        Dim stringValues As StringBuilder = New StringBuilder()
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' The command now holds all ten parameters, with NumSaiReqEst_saitens last.
        CreateParameters(cmd)

        ' Nine of the ten parameters pass this check, and each adds "[Column]," to the column list
        ' and "?," to the values list. The identity column is skipped because the database assigns
        ' it.
        For Each param As Parameter In cmd.Parameters
            If param.Name <> Parameters.NumSaiReqEst_saitens.Name Then
                stringPrimaryKey.Append("[")
                stringPrimaryKey.Append(param.Name.Replace("@", ""))
                stringPrimaryKey.Append("],")
                stringValues.Append("?,")
            End If
        Next

        Dim parameterIdentity As Parameter = New Parameter()
        ' The identity parameter is looked up by name in the command and marked as output, so the
        ' value selected into the final ? comes back in it.
        parameterIdentity = cmd.Parameters(Parameters.NumSaiReqEst_saitens.Name)
        parameterIdentity.Direction = ParameterDirectionEnum.adParamOutput

        ' Cutting off the last character removes the trailing comma, leaving nine bracketed names
        ' and nine ? markers. The tenth ?, in SELECT ? = SCOPE_IDENTITY(), lines up with
        ' NumSaiReqEst_saitens because CreateParameters appends it last and ADO binds ? markers by
        ' position.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
            Me.QuerySource, _
            stringPrimaryKey.ToString(0, stringPrimaryKey.Length - 1), _
            stringValues.ToString(0, stringValues.Length - 1), _
            "?")

        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same ten parameters in the same order as the insert. The SQL text comes from the
    ''' base class, which receives the whole collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Appends only the three key parameters, in the order NumReq, NumItem, NumSai. The text is the
    ''' declaration block built from them, followed by DELETE with the base key predicate.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

        Dim stringPk As StringBuilder = New StringBuilder()
        Dim cmd As Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(_SaidaRequisicaoEstoqueMob.Parameters.NumReqEst_saitens)
        cmd.Parameters.Append(_SaidaRequisicaoEstoqueMob.Parameters.NumItemReq_saitens)
        cmd.Parameters.Append(_SaidaRequisicaoEstoqueMob.Parameters.NumSaiReqEst_saitens)
        cmd.CommandText = UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' The order here is a contract. The insert text depends on NumSaiReqEst_saitens being the
    ''' final parameter, so adding a column after it or reordering the list shifts the positional ?
    ''' markers in GetInsertCommand.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(_SaidaRequisicaoEstoqueMob.Parameters.NumReqEst_saitens)
        cmd.Parameters.Append(_SaidaRequisicaoEstoqueMob.Parameters.NumItemReq_saitens)
        cmd.Parameters.Append(_SaidaRequisicaoEstoqueMob.Parameters.EmpresaReqEst_saitens)
        cmd.Parameters.Append(_SaidaRequisicaoEstoqueMob.Parameters.ObraReqEst_saitens)
        cmd.Parameters.Append(_SaidaRequisicaoEstoqueMob.Parameters.StatusSaida_saitens)
        cmd.Parameters.Append(_SaidaRequisicaoEstoqueMob.Parameters.ObservacaoSaida_saitens)
        cmd.Parameters.Append(_SaidaRequisicaoEstoqueMob.Parameters.UsrCadReqEst_saitens)
        cmd.Parameters.Append(_SaidaRequisicaoEstoqueMob.Parameters.DataCadReqEst_saitens)
        cmd.Parameters.Append(_SaidaRequisicaoEstoqueMob.Parameters.QuantSaiReqEst_saitens)
        cmd.Parameters.Append(_SaidaRequisicaoEstoqueMob.Parameters.NumSaiReqEst_saitens)
    End Sub

    ''' <summary>
    ''' Three-column key in which NumSaiReqEst_saitens is both a key part and the identity that
    ''' GetIdentityField names.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        Return New String() {"NumItemReq_saitens", "NumReqEst_saitens", "NumSaiReqEst_saitens"}

    End Function

    ''' <summary>
    ''' The column the insert leaves out of its column list and reads back through SCOPE_IDENTITY.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String

        Return "NumSaiReqEst_saitens"

    End Function

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. Index 3
    ''' makes three MoveNext calls and lands on the fourth row. An Index of zero or below lands
    ''' on the first row. An Index at or beyond RowCount steps RowCount - 1 times and ends on
    ''' the last row.
    ''' </summary>
    Public Overloads Sub Item(ByVal Index As Integer)

        If (Index >= RowCount) Then

            Rewind()

            ' With RowCount 0 the range 0 To -2 is empty, so an empty set is only rewound.
            For i As Integer = 0 To RowCount - 2
                MoveNext()
            Next

            Return

        End If

        If (Index <= 0) Then

            Rewind()
            Return

        End If

        Rewind()

        For i As Integer = 0 To Index - 1
            MoveNext()
        Next

    End Sub

#Region "JoinClause Region (For Master Side Joins)"

#Region "TearOff's"
    ''' <summary>
    ''' Wraps one JoinParameter from the query's join list and adds condition helpers for it. Unlike
    ''' the where tear-off, the join tear-off returns the existing condition when its column key is
    ''' already present, so reading a column property again never duplicates a join condition.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

        ''' <summary>
        ''' The JoinParameter holds all the condition and result-column state; this wrapper adds
        ''' only the cached property slots.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The tear-off is given the JoinParameter itself rather than this clause, so conditions it
        ''' creates go straight into the shared condition map.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column of the joined table to the result set. ClearResultColumn removes all
        ''' columns added this way in one call.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the stored conditions and the cached properties together, so the next property
        ''' read builds and registers a new condition. It is Protected, so only JoinClause or a
        ''' class derived from it can call it.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _NumReqEst_saitens_J = Nothing
            _NumItemReq_saitens_J = Nothing
            _NumSaiReqEst_saitens_J = Nothing
            _EmpresaReqEst_saitens_J = Nothing
            _ObraReqEst_saitens_J = Nothing
            _StatusSaida_saitens_J = Nothing
            _ObservacaoSaida_saitens_J = Nothing
            _UsrCadReqEst_saitens_J = Nothing
            _DataCadReqEst_saitens_J = Nothing
            _QuantSaiReqEst_saitens_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim join As JoinCondition
            Dim strFromColumnName As String

            If FromJoinClause Is Nothing Then
                strFromColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                strFromColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            If _joinparameter.JoinConditions.ContainsKey(strFromColumnName) Then
                join = _joinparameter.JoinConditions(strFromColumnName)
            Else
                ' A new condition gets an empty string and Nothing for its later arguments,
                ' whereas the tear-off passes the table name as the last one.
                join = New JoinCondition(strFromColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(join)
            End If
            Return join
        End Function

        ''' <summary>
        ''' Caches the condition on this wrapper only. Because JoinsProxy builds a new JoinClause on
        ''' each lookup, a second lookup starts with empty caches and finds the condition through
        ''' the tear-off's key check instead.
        ''' </summary>
        Public ReadOnly Property NumReqEst_saitens() As JoinCondition
            Get
                If _NumReqEst_saitens_J Is Nothing Then
                    _NumReqEst_saitens_J = TearOff.NumReqEst_saitens
                End If
                Return _NumReqEst_saitens_J
            End Get
        End Property

        Public ReadOnly Property NumItemReq_saitens() As JoinCondition
            Get
                If _NumItemReq_saitens_J Is Nothing Then
                    _NumItemReq_saitens_J = TearOff.NumItemReq_saitens
                End If
                Return _NumItemReq_saitens_J
            End Get
        End Property

        Public ReadOnly Property NumSaiReqEst_saitens() As JoinCondition
            Get
                If _NumSaiReqEst_saitens_J Is Nothing Then
                    _NumSaiReqEst_saitens_J = TearOff.NumSaiReqEst_saitens
                End If
                Return _NumSaiReqEst_saitens_J
            End Get
        End Property

        Public ReadOnly Property EmpresaReqEst_saitens() As JoinCondition
            Get
                If _EmpresaReqEst_saitens_J Is Nothing Then
                    _EmpresaReqEst_saitens_J = TearOff.EmpresaReqEst_saitens
                End If
                Return _EmpresaReqEst_saitens_J
            End Get
        End Property

        Public ReadOnly Property ObraReqEst_saitens() As JoinCondition
            Get
                If _ObraReqEst_saitens_J Is Nothing Then
                    _ObraReqEst_saitens_J = TearOff.ObraReqEst_saitens
                End If
                Return _ObraReqEst_saitens_J
            End Get
        End Property

        Public ReadOnly Property StatusSaida_saitens() As JoinCondition
            Get
                If _StatusSaida_saitens_J Is Nothing Then
                    _StatusSaida_saitens_J = TearOff.StatusSaida_saitens
                End If
                Return _StatusSaida_saitens_J
            End Get
        End Property

        Public ReadOnly Property ObservacaoSaida_saitens() As JoinCondition
            Get
                If _ObservacaoSaida_saitens_J Is Nothing Then
                    _ObservacaoSaida_saitens_J = TearOff.ObservacaoSaida_saitens
                End If
                Return _ObservacaoSaida_saitens_J
            End Get
        End Property

        Public ReadOnly Property UsrCadReqEst_saitens() As JoinCondition
            Get
                If _UsrCadReqEst_saitens_J Is Nothing Then
                    _UsrCadReqEst_saitens_J = TearOff.UsrCadReqEst_saitens
                End If
                Return _UsrCadReqEst_saitens_J
            End Get
        End Property

        Public ReadOnly Property DataCadReqEst_saitens() As JoinCondition
            Get
                If _DataCadReqEst_saitens_J Is Nothing Then
                    _DataCadReqEst_saitens_J = TearOff.DataCadReqEst_saitens
                End If
                Return _DataCadReqEst_saitens_J
            End Get
        End Property

        Public ReadOnly Property QuantSaiReqEst_saitens() As JoinCondition
            Get
                If _QuantSaiReqEst_saitens_J Is Nothing Then
                    _QuantSaiReqEst_saitens_J = TearOff.QuantSaiReqEst_saitens
                End If
                Return _QuantSaiReqEst_saitens_J
            End Get
        End Property


        ''' <summary>
        ''' Cache slots for the ten join columns. ClearJoinConditions sets them back to Nothing.
        ''' </summary>
        Private _NumReqEst_saitens_J As JoinCondition = Nothing
        Private _NumItemReq_saitens_J As JoinCondition = Nothing
        Private _NumSaiReqEst_saitens_J As JoinCondition = Nothing
        Private _EmpresaReqEst_saitens_J As JoinCondition = Nothing
        Private _ObraReqEst_saitens_J As JoinCondition = Nothing
        Private _StatusSaida_saitens_J As JoinCondition = Nothing
        Private _ObservacaoSaida_saitens_J As JoinCondition = Nothing
        Private _UsrCadReqEst_saitens_J As JoinCondition = Nothing
        Private _DataCadReqEst_saitens_J As JoinCondition = Nothing
        Private _QuantSaiReqEst_saitens_J As JoinCondition = Nothing
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Looks up or creates one condition per column on the JoinParameter, keyed by the bare
        ''' column name.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumReqEst_saitens() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' The key is the bare ColumnNames value, the same form AddJoinCondition uses
                    ' when FromJoinClause is Nothing, so both paths share one entry per column.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumReqEst_saitens) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumReqEst_saitens)
                    Else
                        ' The last argument is the literal table name, which matches QuerySource
                        ' from the entity constructor.
                        where = New JoinCondition(ColumnNames.NumReqEst_saitens, Parameters.NumReqEst_saitens, "", WhereParameter.Operand.Equal, False, Nothing, "SaidaRequisicaoEstoqueMob")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumItemReq_saitens() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumItemReq_saitens) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumItemReq_saitens)
                    Else
                        where = New JoinCondition(ColumnNames.NumItemReq_saitens, Parameters.NumItemReq_saitens, "", WhereParameter.Operand.Equal, False, Nothing, "SaidaRequisicaoEstoqueMob")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumSaiReqEst_saitens() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumSaiReqEst_saitens) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumSaiReqEst_saitens)
                    Else
                        where = New JoinCondition(ColumnNames.NumSaiReqEst_saitens, Parameters.NumSaiReqEst_saitens, "", WhereParameter.Operand.Equal, False, Nothing, "SaidaRequisicaoEstoqueMob")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaReqEst_saitens() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.EmpresaReqEst_saitens) Then
                        where = Me._clause.JoinConditions(ColumnNames.EmpresaReqEst_saitens)
                    Else
                        where = New JoinCondition(ColumnNames.EmpresaReqEst_saitens, Parameters.EmpresaReqEst_saitens, "", WhereParameter.Operand.Equal, False, Nothing, "SaidaRequisicaoEstoqueMob")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraReqEst_saitens() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ObraReqEst_saitens) Then
                        where = Me._clause.JoinConditions(ColumnNames.ObraReqEst_saitens)
                    Else
                        where = New JoinCondition(ColumnNames.ObraReqEst_saitens, Parameters.ObraReqEst_saitens, "", WhereParameter.Operand.Equal, False, Nothing, "SaidaRequisicaoEstoqueMob")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property StatusSaida_saitens() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.StatusSaida_saitens) Then
                        where = Me._clause.JoinConditions(ColumnNames.StatusSaida_saitens)
                    Else
                        where = New JoinCondition(ColumnNames.StatusSaida_saitens, Parameters.StatusSaida_saitens, "", WhereParameter.Operand.Equal, False, Nothing, "SaidaRequisicaoEstoqueMob")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property ObservacaoSaida_saitens() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ObservacaoSaida_saitens) Then
                        where = Me._clause.JoinConditions(ColumnNames.ObservacaoSaida_saitens)
                    Else
                        where = New JoinCondition(ColumnNames.ObservacaoSaida_saitens, Parameters.ObservacaoSaida_saitens, "", WhereParameter.Operand.Equal, False, Nothing, "SaidaRequisicaoEstoqueMob")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCadReqEst_saitens() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCadReqEst_saitens) Then
                        where = Me._clause.JoinConditions(ColumnNames.UsrCadReqEst_saitens)
                    Else
                        where = New JoinCondition(ColumnNames.UsrCadReqEst_saitens, Parameters.UsrCadReqEst_saitens, "", WhereParameter.Operand.Equal, False, Nothing, "SaidaRequisicaoEstoqueMob")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCadReqEst_saitens() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCadReqEst_saitens) Then
                        where = Me._clause.JoinConditions(ColumnNames.DataCadReqEst_saitens)
                    Else
                        where = New JoinCondition(ColumnNames.DataCadReqEst_saitens, Parameters.DataCadReqEst_saitens, "", WhereParameter.Operand.Equal, False, Nothing, "SaidaRequisicaoEstoqueMob")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property QuantSaiReqEst_saitens() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.QuantSaiReqEst_saitens) Then
                        where = Me._clause.JoinConditions(ColumnNames.QuantSaiReqEst_saitens)
                    Else
                        where = New JoinCondition(ColumnNames.QuantSaiReqEst_saitens, Parameters.QuantSaiReqEst_saitens, "", WhereParameter.Operand.Equal, False, Nothing, "SaidaRequisicaoEstoqueMob")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The JoinParameter whose JoinConditions map is both read and written by each
            ''' property.
            ''' </summary>
            Private _clause As JoinParameter
        End Class
    End Class
#End Region

    ''' <summary>
    ''' Built once per entity and handed to Query.SetJoins on the first read, so joins added through
    ''' the returned list are the ones the query sees. Later reads return the same proxy without
    ''' calling SetJoins again.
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

    <System.Runtime.InteropServices.ComVisible(False)> Public Class JoinsProxy
        Inherits ListJoinsParameter
        ''' <summary>
        ''' Each lookup wraps the stored JoinParameter in a new JoinClause, so the cached slots of
        ''' one wrapper are not shared with the next lookup. An alias that is not in the list gives
        ''' Nothing, so check the result before using it.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If

                Return Nothing
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Nothing until Joins is first read; after that it is the list registered with the query.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
#End Region



    ''' <summary>
    ''' The single validation entry point used by AddNew, Insert and Alter; today it runs only the
    ''' not-null checks.
    ''' </summary>
    Private Sub ValidaDados(objSaidaRequisicaoEstoqueMobInfo As SaidaRequisicaoEstoqueMobInfo)
        Try
            ValidaDadosNotNull(objSaidaRequisicaoEstoqueMobInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(NumItemReq_saitens As Long, NumReqEst_saitens As Long, NumSaiReqEst_saitens As Long)


    End Sub

    ''' <summary>
    ''' Builds a comma-separated list of the columns that fail their checks. Numeric columns are not
    ''' checked, so zero values pass.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objSaidaRequisicaoEstoqueMobInfo As SaidaRequisicaoEstoqueMobInfo)
        Dim colunas As String = ""
        Try


            ' Only Nothing is rejected, so an empty string passes this check even though the
            ' string setters turn "" into null.
            If objSaidaRequisicaoEstoqueMobInfo.ObraReqEst_saitens Is Nothing Then colunas &= "ObraReqEst_saitens,"
            If objSaidaRequisicaoEstoqueMobInfo.ObservacaoSaida_saitens Is Nothing Then colunas &= "ObservacaoSaida_saitens,"
            If objSaidaRequisicaoEstoqueMobInfo.UsrCadReqEst_saitens Is Nothing Then colunas &= "UsrCadReqEst_saitens,"

            If objSaidaRequisicaoEstoqueMobInfo.DataCadReqEst_saitens = "#12:00:00 AM#" Then colunas &= "DataCadReqEst_saitens,"


            ' One exception reports every failing column at once. If ObraReqEst_saitens and
            ' UsrCadReqEst_saitens are both Nothing, the list is
            ' "ObraReqEst_saitens,UsrCadReqEst_saitens," with the trailing comma kept.
            If colunas <> "" Then Throw New ExceptionValoresInvalidos("", colunas)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Works on the in-memory recordset. When rows are loaded, it first searches for the info's key
    ''' and, on a hit, overwrites that row in place. Only a miss or an empty set adds a new row. The
    ''' values are then copied onto whichever row is current.
    ''' </summary>
    Public Overloads Sub AddNew(objSaidaRequisicaoEstoqueMobInfo As SaidaRequisicaoEstoqueMobInfo)
        Try

            ValidaDados(objSaidaRequisicaoEstoqueMobInfo)
            If Me.RowCount <> 0 Then
                ' The EOF test that follows is the only sign of a miss checked here.
                Me.FindByPrimaryKey(objSaidaRequisicaoEstoqueMobInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' NumSaiReqEst_saitens is not copied from the info onto the row.
            Me.NumReqEst_saitens = objSaidaRequisicaoEstoqueMobInfo.NumReqEst_saitens
            Me.NumItemReq_saitens = objSaidaRequisicaoEstoqueMobInfo.NumItemReq_saitens
            Me.EmpresaReqEst_saitens = objSaidaRequisicaoEstoqueMobInfo.EmpresaReqEst_saitens
            Me.ObraReqEst_saitens = objSaidaRequisicaoEstoqueMobInfo.ObraReqEst_saitens
            Me.StatusSaida_saitens = objSaidaRequisicaoEstoqueMobInfo.StatusSaida_saitens
            Me.ObservacaoSaida_saitens = objSaidaRequisicaoEstoqueMobInfo.ObservacaoSaida_saitens
            Me.UsrCadReqEst_saitens = objSaidaRequisicaoEstoqueMobInfo.UsrCadReqEst_saitens
            Me.DataCadReqEst_saitens = objSaidaRequisicaoEstoqueMobInfo.DataCadReqEst_saitens
            Me.QuantSaiReqEst_saitens = objSaidaRequisicaoEstoqueMobInfo.QuantSaiReqEst_saitens

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before the base insert, so an invalid info raises ExceptionValoresInvalidos
    ''' before MyBase.Insert is reached. The result is read from the info after the insert, and CInt
    ''' raises OverflowException if that Long is outside the Int32 range.
    ''' </summary>
    Public Function Insert(objSaidaRequisicaoEstoqueMobInfo As SaidaRequisicaoEstoqueMobInfo) As Integer
        Try
            ValidaDados(objSaidaRequisicaoEstoqueMobInfo)
            MyBase.Insert(objSaidaRequisicaoEstoqueMobInfo)
            Return CInt(objSaidaRequisicaoEstoqueMobInfo.NumSaiReqEst_saitens)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Validates the info and then leaves the update to MyBase.Alter. The loaded rows are not
    ''' searched or changed here.
    ''' </summary>
    Public Sub Alter(objSaidaRequisicaoEstoqueMobInfo As SaidaRequisicaoEstoqueMobInfo)
        Try
            ValidaDados(objSaidaRequisicaoEstoqueMobInfo)

            MyBase.Alter(objSaidaRequisicaoEstoqueMobInfo)


        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Builds a key-only info and sends it to the overload below, so both delete paths share the
    ''' same database and local-row handling.
    ''' </summary>
    Public Sub Delete(NumItemReq_saitens As Long, NumReqEst_saitens As Long, NumSaiReqEst_saitens As Long)
        Try

            ValidaDELETE(NumItemReq_saitens, NumReqEst_saitens, NumSaiReqEst_saitens)
            ' Only the three key fields are set; the other columns keep the defaults of a new
            ' info.
            Dim objInfo As New SaidaRequisicaoEstoqueMobInfo
            objInfo.NumReqEst_saitens = NumReqEst_saitens
            objInfo.NumItemReq_saitens = NumItemReq_saitens
            objInfo.NumSaiReqEst_saitens = NumSaiReqEst_saitens

            Delete(objInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes in the database first, then mirrors the removal in the loaded rows. If the base
    ''' delete throws, the local rows are left as they were.
    ''' </summary>
    Public Sub Delete(objSaidaRequisicaoEstoqueMobInfo As SaidaRequisicaoEstoqueMobInfo)
        Dim objSaidaRequisicaoEstoqueMob As New SaidaRequisicaoEstoqueMob
        Try

            ValidaDELETE(objSaidaRequisicaoEstoqueMobInfo.NumItemReq_saitens, objSaidaRequisicaoEstoqueMobInfo.NumReqEst_saitens, objSaidaRequisicaoEstoqueMobInfo.NumSaiReqEst_saitens)

            MyBase.Delete(objSaidaRequisicaoEstoqueMobInfo)

            If Me.RowCount <> 0 Then
                ' Position and filter are saved before FindByPrimaryKey moves the cursor, and
                ' restored afterwards, so a caller looping over the set stays where it was.
                Me.ArmazenarPosicaoEFiltro()
                ' A fresh info holding only the three key values is what FindByPrimaryKey receives
                ' for the search.
                Dim objSaidaRequisicaoEstoqueMobInfoPK As New SaidaRequisicaoEstoqueMobInfo
                objSaidaRequisicaoEstoqueMobInfoPK.NumReqEst_saitens = objSaidaRequisicaoEstoqueMobInfo.NumReqEst_saitens
                objSaidaRequisicaoEstoqueMobInfoPK.NumItemReq_saitens = objSaidaRequisicaoEstoqueMobInfo.NumItemReq_saitens
                objSaidaRequisicaoEstoqueMobInfoPK.NumSaiReqEst_saitens = objSaidaRequisicaoEstoqueMobInfo.NumSaiReqEst_saitens

                Me.FindByPrimaryKey(objSaidaRequisicaoEstoqueMobInfoPK)
                If Not Me.DefaultView.EOF Then
                    ' Removes the current row from the local view and accepts the change for that
                    ' row only; other pending edits are not touched.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. Later cursor moves do not change the values
    ''' it holds, and all ten columns are copied, including the identity.
    ''' </summary>
    Public Function GetInfoData() As SaidaRequisicaoEstoqueMobInfo

        Dim info As SaidaRequisicaoEstoqueMobInfo = New SaidaRequisicaoEstoqueMobInfo()

        ' This condition is false when EOF or BOF holds, which means the recordset has no
        ' current row. In that case a default-valued info object is returned.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            info.NumReqEst_saitens = Me.NumReqEst_saitens
            info.NumItemReq_saitens = Me.NumItemReq_saitens
            info.NumSaiReqEst_saitens = Me.NumSaiReqEst_saitens
            info.EmpresaReqEst_saitens = Me.EmpresaReqEst_saitens
            info.ObraReqEst_saitens = Me.ObraReqEst_saitens
            info.StatusSaida_saitens = Me.StatusSaida_saitens
            info.ObservacaoSaida_saitens = Me.ObservacaoSaida_saitens
            info.UsrCadReqEst_saitens = Me.UsrCadReqEst_saitens
            info.DataCadReqEst_saitens = Me.DataCadReqEst_saitens
            info.QuantSaiReqEst_saitens = Me.QuantSaiReqEst_saitens

        End If

        Return info

    End Function

End Class
