' Maps the Pendencia table onto an ADO-backed entity. The constructor sets QuerySource. Typed
' properties read and write the current row through MyBase field accessors, and the s_ properties
' expose the same columns as strings, where an empty string means null. Nested WhereClause,
' AggregateClause and JoinClause types turn columns into parameter or condition objects and
' register them with the entity's Query. The shared Parameters class supplies the typed ADO
' parameters these objects and the generated commands use. PendenciaInfo methods validate an info,
' copy it into or out of the current row, and keep loaded rows in step after a delete.
#Region "Imports directives"
Imports Talledex.UAU.DAL
Imports System.Collections.Specialized
Imports System.Data.SqlTypes
Imports System.Text
Imports UAUADODB
#End Region

''' <summary>
''' MustInherit, so only derived classes can be created. The QuerySource value set in the
''' constructor is read by every SQL string built in this class, by the where tear-off and by
''' nothing else here, so changing it in one place retargets all of them.
''' </summary>
Public MustInherit Class _Pendencia : Inherits SqlClientEntity
#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters for the entity's Query, one per column. The column properties on
    ''' this class cache the first WhereParameter returned by the tear-off, so reading Where.Num_pen
    ''' twice yields one object and registers it once. Reading TearOff.Num_pen instead registers a
    ''' fresh parameter on every read, which lets two conditions on the same column coexist.
    ''' ComVisible(False) keeps this type out of COM exposure.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

#Region "TearOff's"
        ''' <summary>
        ''' Holds no caches. Every getter builds a new WhereParameter with the Equal operand,
        ''' appends it to the owning entity's Query together with QuerySource, and returns the same
        ''' reference the Query now holds. Anything the caller then sets on it therefore reaches the
        ''' registered condition.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public class TearOffWhereParameter

            ''' <summary>
            ''' Keeps the owning WhereClause so that each getter can reach its _entity. The
            ''' reference is set once and never replaced.
            ''' </summary>
            Public Sub New(ByVal clause as WhereClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Reads Me._clause._entity, a private field of the enclosing WhereClause, which a
            ''' nested class may access. This getter has a side effect: each read adds another
            ''' QuemR_Pen condition to the Query.
            ''' </summary>
            Public ReadOnly Property QuemR_Pen() As WhereParameter
                Get
                    ' Parameters.QuemR_Pen is a property, so each condition receives the result of
                    ' its own CriaADODBAParameter call rather than a shared field.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.QuemR_Pen, Parameters.QuemR_Pen, WhereParameter.Operand.Equal)
                    ' QuerySource is passed with the condition, tying it to the table name set in
                    ' the _Pendencia constructor.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' QdoL_pen is the second key column, and its parameter carries the DateTime type from
            ''' Parameters.QdoL_pen.
            ''' </summary>
            Public ReadOnly Property QdoL_pen() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.QdoL_pen, Parameters.QdoL_pen, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Num_pen is the first key column. A filter on it alone does not pin down one row by
            ''' key, because GetPrimaryKeyFields also lists QdoL_pen and QuemR_Pen.
            ''' </summary>
            Public ReadOnly Property Num_pen() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_pen, Parameters.Num_pen, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Desc_pen is a VarChar 5000 column. The condition uses Equal like every other getter
            ''' in this tear-off.
            ''' </summary>
            Public ReadOnly Property Desc_pen() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Desc_pen, Parameters.Desc_pen, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QuemL_pen() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.QuemL_pen, Parameters.QuemL_pen, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QdoR_pen() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.QdoR_pen, Parameters.QdoR_pen, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern as the other getters. DtPrev_pen is one of the two date columns that
            ''' ValidaDadosNotNull checks.
            ''' </summary>
            Public ReadOnly Property DtPrev_pen() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DtPrev_pen, Parameters.DtPrev_pen, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_pen() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_pen, Parameters.Status_pen, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ComEmail_pen() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ComEmail_pen, Parameters.ComEmail_pen, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumDoc_pen() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumDoc_pen, Parameters.NumDoc_pen, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Empresa_pen maps to a SmallInt parameter, which matches the Int16 exposed by the
            ''' Empresa_pen entity property.
            ''' </summary>
            Public ReadOnly Property Empresa_pen() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_pen, Parameters.Empresa_pen, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtAviso_pen() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DtAviso_pen, Parameters.DtAviso_pen, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property HrAviso_pen() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.HrAviso_pen, Parameters.HrAviso_pen, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodCateg_pen() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCateg_pen, Parameters.CodCateg_pen, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obs_pen() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obs_pen, Parameters.Obs_pen, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This is the last of the sixteen getters, and it is the last column in
            ''' CreateParameters order as well.
            ''' </summary>
            Public ReadOnly Property DataAtivacao_pen() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAtivacao_pen, Parameters.DataAtivacao_pen, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The WhereClause that created this tear-off, through its TearOff property; it is
            ''' assigned only in New.
            ''' </summary>
            Private _clause as WhereClause
        End Class
#End Region	

        ''' <summary>
        ''' Fetches the parameter from TearOff on the first read and caches it in _QuemR_Pen_W.
        ''' Later reads return the same object and add nothing more to the Query, until
        ''' WhereClauseReset sets the field back to Nothing.
        ''' </summary>
        Public ReadOnly Property QuemR_Pen() As WhereParameter 
            Get
                If _QuemR_Pen_W Is Nothing Then
                    _QuemR_Pen_W = TearOff.QuemR_Pen
                End If
                Return _QuemR_Pen_W
            End Get
        End Property

        ''' <summary>
        ''' Cached like QuemR_Pen; QdoL_pen is a key column of DateTime type.
        ''' </summary>
        Public ReadOnly Property QdoL_pen() As WhereParameter 
            Get
                If _QdoL_pen_W Is Nothing Then
                    _QdoL_pen_W = TearOff.QdoL_pen
                End If
                Return _QdoL_pen_W
            End Get
        End Property

        ''' <summary>
        ''' Cached; Num_pen is the first key column and uses a SmallInt parameter.
        ''' </summary>
        Public ReadOnly Property Num_pen() As WhereParameter 
            Get
                If _Num_pen_W Is Nothing Then
                    _Num_pen_W = TearOff.Num_pen
                End If
                Return _Num_pen_W
            End Get
        End Property

        Public ReadOnly Property Desc_pen() As WhereParameter 
            Get
                If _Desc_pen_W Is Nothing Then
                    _Desc_pen_W = TearOff.Desc_pen
                End If
                Return _Desc_pen_W
            End Get
        End Property

        Public ReadOnly Property QuemL_pen() As WhereParameter 
            Get
                If _QuemL_pen_W Is Nothing Then
                    _QuemL_pen_W = TearOff.QuemL_pen
                End If
                Return _QuemL_pen_W
            End Get
        End Property

        Public ReadOnly Property QdoR_pen() As WhereParameter 
            Get
                If _QdoR_pen_W Is Nothing Then
                    _QdoR_pen_W = TearOff.QdoR_pen
                End If
                Return _QdoR_pen_W
            End Get
        End Property

        Public ReadOnly Property DtPrev_pen() As WhereParameter 
            Get
                If _DtPrev_pen_W Is Nothing Then
                    _DtPrev_pen_W = TearOff.DtPrev_pen
                End If
                Return _DtPrev_pen_W
            End Get
        End Property

        ''' <summary>
        ''' Cached; Status_pen uses a TinyInt parameter, matching the Byte entity property.
        ''' </summary>
        Public ReadOnly Property Status_pen() As WhereParameter 
            Get
                If _Status_pen_W Is Nothing Then
                    _Status_pen_W = TearOff.Status_pen
                End If
                Return _Status_pen_W
            End Get
        End Property

        Public ReadOnly Property ComEmail_pen() As WhereParameter 
            Get
                If _ComEmail_pen_W Is Nothing Then
                    _ComEmail_pen_W = TearOff.ComEmail_pen
                End If
                Return _ComEmail_pen_W
            End Get
        End Property

        Public ReadOnly Property NumDoc_pen() As WhereParameter 
            Get
                If _NumDoc_pen_W Is Nothing Then
                    _NumDoc_pen_W = TearOff.NumDoc_pen
                End If
                Return _NumDoc_pen_W
            End Get
        End Property

        Public ReadOnly Property Empresa_pen() As WhereParameter 
            Get
                If _Empresa_pen_W Is Nothing Then
                    _Empresa_pen_W = TearOff.Empresa_pen
                End If
                Return _Empresa_pen_W
            End Get
        End Property

        Public ReadOnly Property DtAviso_pen() As WhereParameter 
            Get
                If _DtAviso_pen_W Is Nothing Then
                    _DtAviso_pen_W = TearOff.DtAviso_pen
                End If
                Return _DtAviso_pen_W
            End Get
        End Property

        Public ReadOnly Property HrAviso_pen() As WhereParameter 
            Get
                If _HrAviso_pen_W Is Nothing Then
                    _HrAviso_pen_W = TearOff.HrAviso_pen
                End If
                Return _HrAviso_pen_W
            End Get
        End Property

        Public ReadOnly Property CodCateg_pen() As WhereParameter 
            Get
                If _CodCateg_pen_W Is Nothing Then
                    _CodCateg_pen_W = TearOff.CodCateg_pen
                End If
                Return _CodCateg_pen_W
            End Get
        End Property

        Public ReadOnly Property Obs_pen() As WhereParameter 
            Get
                If _Obs_pen_W Is Nothing Then
                    _Obs_pen_W = TearOff.Obs_pen
                End If
                Return _Obs_pen_W
            End Get
        End Property

        ''' <summary>
        ''' Cached; DataAtivacao_pen is one of the six columns that AddNew and GetInfoData treat as
        ''' nullable.
        ''' </summary>
        Public ReadOnly Property DataAtivacao_pen() As WhereParameter 
            Get
                If _DataAtivacao_pen_W Is Nothing Then
                    _DataAtivacao_pen_W = TearOff.DataAtivacao_pen
                End If
                Return _DataAtivacao_pen_W
            End Get
        End Property

        ''' <summary>
        ''' One cache slot per column. Nothing means that no parameter has been registered through
        ''' this clause's property for that column since creation or the last reset.
        ''' </summary>
        Private _QuemR_Pen_W As WhereParameter = Nothing
        Private _QdoL_pen_W As WhereParameter = Nothing
        Private _Num_pen_W As WhereParameter = Nothing
        Private _Desc_pen_W As WhereParameter = Nothing
        Private _QuemL_pen_W As WhereParameter = Nothing
        Private _QdoR_pen_W As WhereParameter = Nothing
        Private _DtPrev_pen_W As WhereParameter = Nothing
        Private _Status_pen_W As WhereParameter = Nothing
        Private _ComEmail_pen_W As WhereParameter = Nothing
        Private _NumDoc_pen_W As WhereParameter = Nothing
        Private _Empresa_pen_W As WhereParameter = Nothing
        Private _DtAviso_pen_W As WhereParameter = Nothing
        Private _HrAviso_pen_W As WhereParameter = Nothing
        Private _CodCateg_pen_W As WhereParameter = Nothing
        Private _Obs_pen_W As WhereParameter = Nothing
        Private _DataAtivacao_pen_W As WhereParameter = Nothing

        ''' <summary>
        ''' Nulls every cache first and then calls FlushWhereParameters on the Query. After a reset,
        ''' the next property read goes back to the tear-off for a new parameter instead of
        ''' returning one registered before the reset. Clearing only one side would leave the caches
        ''' and the Query out of step.
        ''' </summary>
        Public Sub WhereClauseReset()

        _QuemR_Pen_W = Nothing
        _QdoL_pen_W = Nothing
        _Num_pen_W = Nothing
        _Desc_pen_W = Nothing
        _QuemL_pen_W = Nothing
        _QdoR_pen_W = Nothing
        _DtPrev_pen_W = Nothing
        _Status_pen_W = Nothing
        _ComEmail_pen_W = Nothing
        _NumDoc_pen_W = Nothing
        _Empresa_pen_W = Nothing
        _DtAviso_pen_W = Nothing
        _HrAviso_pen_W = Nothing
        _CodCateg_pen_W = Nothing
        _Obs_pen_W = Nothing
        _DataAtivacao_pen_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' The entity whose Query receives every parameter built through this clause. The
        ''' _Pendencia.Where property passes Me here, once per entity.
        ''' </summary>
        Private _entity As BusinessEntity
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use by TearOff and then reused. The tear-off holds no per-column state,
        ''' so sharing one instance does not change what each read registers.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter = Nothing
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
    ''' One Field slot per column, passed with the column name to MyBase.GetField by every typed
    ''' property of _Pendencia. The slots start as Nothing, and what GetField does with them is
    ''' decided by the base class.
    ''' </summary>
    Private class MyFields

        Public Property QuemR_Pen As Field
        Public Property QdoL_pen As Field
        Public Property Num_pen As Field
        Public Property Desc_pen As Field
        Public Property QuemL_pen As Field
        Public Property QdoR_pen As Field
        Public Property DtPrev_pen As Field
        Public Property Status_pen As Field
        Public Property ComEmail_pen As Field
        Public Property NumDoc_pen As Field
        Public Property Empresa_pen As Field
        Public Property DtAviso_pen As Field
        Public Property HrAviso_pen As Field
        Public Property CodCateg_pen As Field
        Public Property Obs_pen As Field
        Public Property DataAtivacao_pen As Field

    End Class
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Counterpart of WhereClause for aggregate selections. Column properties cache the first
    ''' AggregateParameter from the tear-off, TearOff registers a new one on each read, and
    ''' AggregateClauseReset clears the caches and the Query's aggregate list. It is kept separately
    ''' from the where state, so resetting one leaves the other untouched.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Declared above its backing field _tearOff, which VB allows. It is created on first read
        ''' and reused afterwards.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffAggregateParameter = Nothing
        ''' <summary>
        ''' Each getter builds an AggregateParameter from the column name and its typed parameter
        ''' and passes it to AddAggregateParameter. Unlike the where tear-off, it passes no
        ''' QuerySource, and it registers one more aggregate on every read.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Stores the owning AggregateClause so that getters can reach its private _entity.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property QuemR_Pen() As AggregateParameter
                Get
                    ' The parameter object returned here is the same reference that
                    ' AddAggregateParameter received on the next line.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QuemR_Pen, Parameters.QuemR_Pen)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QdoL_pen() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QdoL_pen, Parameters.QdoL_pen)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Num_pen aggregates use the SmallInt key parameter.
            ''' </summary>
            Public ReadOnly Property Num_pen() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_pen, Parameters.Num_pen)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Desc_pen() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Desc_pen, Parameters.Desc_pen)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QuemL_pen() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QuemL_pen, Parameters.QuemL_pen)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QdoR_pen() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QdoR_pen, Parameters.QdoR_pen)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtPrev_pen() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtPrev_pen, Parameters.DtPrev_pen)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Status_pen aggregates use the TinyInt parameter.
            ''' </summary>
            Public ReadOnly Property Status_pen() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_pen, Parameters.Status_pen)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ComEmail_pen() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ComEmail_pen, Parameters.ComEmail_pen)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumDoc_pen() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumDoc_pen, Parameters.NumDoc_pen)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_pen() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_pen, Parameters.Empresa_pen)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtAviso_pen() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtAviso_pen, Parameters.DtAviso_pen)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property HrAviso_pen() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.HrAviso_pen, Parameters.HrAviso_pen)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodCateg_pen() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodCateg_pen, Parameters.CodCateg_pen)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obs_pen() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obs_pen, Parameters.Obs_pen)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This is the last column; the getter registers a new aggregate on each read, like the
            ''' others.
            ''' </summary>
            Public ReadOnly Property DataAtivacao_pen() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAtivacao_pen, Parameters.DataAtivacao_pen)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The owning AggregateClause, assigned only in New.
            ''' </summary>
            Private _clause as AggregateClause
        End Class

        ''' <summary>
        ''' The entity whose Query collects the aggregates; the Aggregate property of _Pendencia
        ''' passes Me.
        ''' </summary>
        Private _entity As BusinessEntity

        ''' <summary>
        ''' Reads the tear-off only while _QuemR_Pen_W is Nothing. A second read returns the cached
        ''' parameter without registering another aggregate.
        ''' </summary>
        Public ReadOnly Property QuemR_Pen() As AggregateParameter
            Get
                If _QuemR_Pen_W Is Nothing Then
                    _QuemR_Pen_W = TearOff.QuemR_Pen
                End If
                Return _QuemR_Pen_W
            End Get
        End Property

        Public ReadOnly Property QdoL_pen() As AggregateParameter
            Get
                If _QdoL_pen_W Is Nothing Then
                    _QdoL_pen_W = TearOff.QdoL_pen
                End If
                Return _QdoL_pen_W
            End Get
        End Property

        ''' <summary>
        ''' Cached; Num_pen is the first key column.
        ''' </summary>
        Public ReadOnly Property Num_pen() As AggregateParameter
            Get
                If _Num_pen_W Is Nothing Then
                    _Num_pen_W = TearOff.Num_pen
                End If
                Return _Num_pen_W
            End Get
        End Property

        Public ReadOnly Property Desc_pen() As AggregateParameter
            Get
                If _Desc_pen_W Is Nothing Then
                    _Desc_pen_W = TearOff.Desc_pen
                End If
                Return _Desc_pen_W
            End Get
        End Property

        Public ReadOnly Property QuemL_pen() As AggregateParameter
            Get
                If _QuemL_pen_W Is Nothing Then
                    _QuemL_pen_W = TearOff.QuemL_pen
                End If
                Return _QuemL_pen_W
            End Get
        End Property

        Public ReadOnly Property QdoR_pen() As AggregateParameter
            Get
                If _QdoR_pen_W Is Nothing Then
                    _QdoR_pen_W = TearOff.QdoR_pen
                End If
                Return _QdoR_pen_W
            End Get
        End Property

        Public ReadOnly Property DtPrev_pen() As AggregateParameter
            Get
                If _DtPrev_pen_W Is Nothing Then
                    _DtPrev_pen_W = TearOff.DtPrev_pen
                End If
                Return _DtPrev_pen_W
            End Get
        End Property

        ''' <summary>
        ''' Cached; Status_pen maps to TinyInt.
        ''' </summary>
        Public ReadOnly Property Status_pen() As AggregateParameter
            Get
                If _Status_pen_W Is Nothing Then
                    _Status_pen_W = TearOff.Status_pen
                End If
                Return _Status_pen_W
            End Get
        End Property

        Public ReadOnly Property ComEmail_pen() As AggregateParameter
            Get
                If _ComEmail_pen_W Is Nothing Then
                    _ComEmail_pen_W = TearOff.ComEmail_pen
                End If
                Return _ComEmail_pen_W
            End Get
        End Property

        Public ReadOnly Property NumDoc_pen() As AggregateParameter
            Get
                If _NumDoc_pen_W Is Nothing Then
                    _NumDoc_pen_W = TearOff.NumDoc_pen
                End If
                Return _NumDoc_pen_W
            End Get
        End Property

        Public ReadOnly Property Empresa_pen() As AggregateParameter
            Get
                If _Empresa_pen_W Is Nothing Then
                    _Empresa_pen_W = TearOff.Empresa_pen
                End If
                Return _Empresa_pen_W
            End Get
        End Property

        Public ReadOnly Property DtAviso_pen() As AggregateParameter
            Get
                If _DtAviso_pen_W Is Nothing Then
                    _DtAviso_pen_W = TearOff.DtAviso_pen
                End If
                Return _DtAviso_pen_W
            End Get
        End Property

        Public ReadOnly Property HrAviso_pen() As AggregateParameter
            Get
                If _HrAviso_pen_W Is Nothing Then
                    _HrAviso_pen_W = TearOff.HrAviso_pen
                End If
                Return _HrAviso_pen_W
            End Get
        End Property

        Public ReadOnly Property CodCateg_pen() As AggregateParameter
            Get
                If _CodCateg_pen_W Is Nothing Then
                    _CodCateg_pen_W = TearOff.CodCateg_pen
                End If
                Return _CodCateg_pen_W
            End Get
        End Property

        Public ReadOnly Property Obs_pen() As AggregateParameter
            Get
                If _Obs_pen_W Is Nothing Then
                    _Obs_pen_W = TearOff.Obs_pen
                End If
                Return _Obs_pen_W
            End Get
        End Property

        ''' <summary>
        ''' Cached; DataAtivacao_pen is a DateTime column.
        ''' </summary>
        Public ReadOnly Property DataAtivacao_pen() As AggregateParameter
            Get
                If _DataAtivacao_pen_W Is Nothing Then
                    _DataAtivacao_pen_W = TearOff.DataAtivacao_pen
                End If
                Return _DataAtivacao_pen_W
            End Get
        End Property

        ''' <summary>
        ''' Aggregate cache slots, independent of the WhereClause slots that have the same names.
        ''' </summary>
        Private _QuemR_Pen_W As AggregateParameter = Nothing
        Private _QdoL_pen_W As AggregateParameter = Nothing
        Private _Num_pen_W As AggregateParameter = Nothing
        Private _Desc_pen_W As AggregateParameter = Nothing
        Private _QuemL_pen_W As AggregateParameter = Nothing
        Private _QdoR_pen_W As AggregateParameter = Nothing
        Private _DtPrev_pen_W As AggregateParameter = Nothing
        Private _Status_pen_W As AggregateParameter = Nothing
        Private _ComEmail_pen_W As AggregateParameter = Nothing
        Private _NumDoc_pen_W As AggregateParameter = Nothing
        Private _Empresa_pen_W As AggregateParameter = Nothing
        Private _DtAviso_pen_W As AggregateParameter = Nothing
        Private _HrAviso_pen_W As AggregateParameter = Nothing
        Private _CodCateg_pen_W As AggregateParameter = Nothing
        Private _Obs_pen_W As AggregateParameter = Nothing
        Private _DataAtivacao_pen_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Nulls all sixteen aggregate caches and then calls FlushAggregateParameters on the Query.
        ''' Where filters registered through WhereClause are not touched.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _QuemR_Pen_W = Nothing
        _QdoL_pen_W = Nothing
        _Num_pen_W = Nothing
        _Desc_pen_W = Nothing
        _QuemL_pen_W = Nothing
        _QdoR_pen_W = Nothing
        _DtPrev_pen_W = Nothing
        _Status_pen_W = Nothing
        _ComEmail_pen_W = Nothing
        _NumDoc_pen_W = Nothing
        _Empresa_pen_W = Nothing
        _DtAviso_pen_W = Nothing
        _HrAviso_pen_W = Nothing
        _CodCateg_pen_W = Nothing
        _Obs_pen_W = Nothing
        _DataAtivacao_pen_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

    End Class	


#End Region	

#Region "Parameters"
    ''' <summary>
    ''' Shared factories for typed ADO parameters. Each property calls CriaADODBAParameter with the
    ''' @-prefixed column name, an SqlDbType and a size. The size is 0 for the fixed-width DateTime,
    ''' SmallInt and TinyInt columns and the declared character length for VarChar. Because these
    ''' are properties and not fields, each read is a separate call, so every command built by this
    ''' class gets its own call's results.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public class Parameters 

        ''' <summary>
        ''' VarChar of length 8. It is bound as the third key value by LoadByPrimaryKey and
        ''' GetDeleteCommand.
        ''' </summary>
        Public Shared ReadOnly Property QuemR_Pen() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@QuemR_Pen", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property QdoL_pen() As UAUADODB.Parameter
            Get
                ' DateTime with size 0; this is the second key parameter in both LoadByPrimaryKey
                ' and GetDeleteCommand.
                Return UAUADODBUtil.CriaADODBAParameter("@QdoL_pen", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Num_pen() As UAUADODB.Parameter
            Get
                ' SmallInt, matching the Int16 exposed by Num_pen, so the range is -32768 to 32767
                ' on both sides. This is the first key parameter.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_pen", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Desc_pen() As UAUADODB.Parameter
            Get
                ' VarChar 5000 is the widest declared length among these parameters.
                Return UAUADODBUtil.CriaADODBAParameter("@Desc_pen", SqlDbType.VarChar, 5000)
            End Get
        End Property

        Public Shared ReadOnly Property QuemL_pen() As UAUADODB.Parameter
            Get
                ' VarChar 8, the same width as QuemR_Pen.
                Return UAUADODBUtil.CriaADODBAParameter("@QuemL_pen", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property QdoR_pen() As UAUADODB.Parameter
            Get
                ' DateTime, used for a column that AddNew and GetInfoData treat as nullable.
                Return UAUADODBUtil.CriaADODBAParameter("@QdoR_pen", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DtPrev_pen() As UAUADODB.Parameter
            Get
                ' DateTime; DtPrev_pen is checked by ValidaDadosNotNull.
                Return UAUADODBUtil.CriaADODBAParameter("@DtPrev_pen", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Status_pen() As UAUADODB.Parameter
            Get
                ' TinyInt, matching the Byte property. Both hold only 0 to 255.
                Return UAUADODBUtil.CriaADODBAParameter("@Status_pen", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ComEmail_pen() As UAUADODB.Parameter
            Get
                ' TinyInt and Byte, like Status_pen.
                Return UAUADODBUtil.CriaADODBAParameter("@ComEmail_pen", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumDoc_pen() As UAUADODB.Parameter
            Get
                ' VarChar 100; ValidaDadosNotNull requires NumDoc_pen to be non-Nothing.
                Return UAUADODBUtil.CriaADODBAParameter("@NumDoc_pen", SqlDbType.VarChar, 100)
            End Get
        End Property

        Public Shared ReadOnly Property Empresa_pen() As UAUADODB.Parameter
            Get
                ' SmallInt, matching the Int16 Empresa_pen property.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_pen", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DtAviso_pen() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DtAviso_pen", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property HrAviso_pen() As UAUADODB.Parameter
            Get
                ' HrAviso_pen is also declared as DateTime and not as a time-only type.
                Return UAUADODBUtil.CriaADODBAParameter("@HrAviso_pen", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodCateg_pen() As UAUADODB.Parameter
            Get
                ' VarChar 30; this column is nullable in AddNew and GetInfoData.
                Return UAUADODBUtil.CriaADODBAParameter("@CodCateg_pen", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property Obs_pen() As UAUADODB.Parameter
            Get
                ' VarChar 1000; this column is nullable in AddNew and GetInfoData.
                Return UAUADODBUtil.CriaADODBAParameter("@Obs_pen", SqlDbType.VarChar, 1000)
            End Get
        End Property

        Public Shared ReadOnly Property DataAtivacao_pen() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAtivacao_pen", SqlDbType.DateTime, 0)
            End Get
        End Property


    End Class
#End Region	

#Region "ColumnNames"
    ''' <summary>
    ''' Constants whose values equal their own names. They are passed to GetField, IsColumnNull,
    ''' SetColumnNull and the join and where builders. The join tear-off looks conditions up by
    ''' string literals with these same values, so a changed value here must also change there and
    ''' match the table column.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public class ColumnNames

        Public Const QuemR_Pen As String = "QuemR_Pen"
        Public Const QdoL_pen As String = "QdoL_pen"
        Public Const Num_pen As String = "Num_pen"
        Public Const Desc_pen As String = "Desc_pen"
        Public Const QuemL_pen As String = "QuemL_pen"
        Public Const QdoR_pen As String = "QdoR_pen"
        Public Const DtPrev_pen As String = "DtPrev_pen"
        Public Const Status_pen As String = "Status_pen"
        Public Const ComEmail_pen As String = "ComEmail_pen"
        Public Const NumDoc_pen As String = "NumDoc_pen"
        Public Const Empresa_pen As String = "Empresa_pen"
        Public Const DtAviso_pen As String = "DtAviso_pen"
        Public Const HrAviso_pen As String = "HrAviso_pen"
        Public Const CodCateg_pen As String = "CodCateg_pen"
        Public Const Obs_pen As String = "Obs_pen"
        Public Const DataAtivacao_pen As String = "DataAtivacao_pen"

    End Class	

#End Region	

#Region "Properties"
    ''' <summary>
    ''' Sets the table name before any query is built. LoadAll, LoadByPrimaryKey, the insert and
    ''' delete commands and the where tear-off all read QuerySource.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "Pendencia"
    End Sub

    ''' <summary>
    ''' Adds no behaviour over the base method. It is separate from the AddNew(PendenciaInfo)
    ''' overload further down, which validates and copies an info.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
        	
    End Sub

    ''' <summary>
    ''' Loads every row of the table. It passes Nothing for parameters because the statement has
    ''' none, and returns the result of LoadFromSql unchanged.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parms As ListDictionary = Nothing

        Dim SqlQuery As String = "SELECT * FROM " + Me.QuerySource

        Return MyBase.LoadFromSql(SqlQuery, parms)

    End Function

    ''' <summary>
    ''' Builds a ListDictionary that maps each key parameter to its value, puts the declarations
    ''' generated from it by CriaDeclaracaoParametros in front of the SELECT, and appends the base
    ''' class's primary-key predicate. Values are added in Num_pen, QdoL_pen, QuemR_Pen order, the
    ''' same order GetPrimaryKeyFields returns.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_pen As Int16, ByVal QdoL_pen As DateTime, ByVal QuemR_Pen As String) As Boolean

        Dim parms As ListDictionary = New ListDictionary()
        Dim param As String = ""
        ' The dictionary key is the parameter object from Parameters and the value is the
        ' argument. Each of the three key properties is read once here.
        parms.Add(_Pendencia.Parameters.Num_pen,Num_pen)
        parms.Add(_Pendencia.Parameters.QdoL_pen,QdoL_pen)
        parms.Add(_Pendencia.Parameters.QuemR_Pen,QuemR_Pen)

        ' The generated declaration text is the first part of the statement, so it comes before
        ' the SELECT.
        Dim sqlDecParams As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)

        ' param is still an empty string at this point, so SqlQuery ends with "WHERE ". For
        ' example, with the declaration prefix D the finished text is D + "SELECT * FROM
        ' [Pendencia] WHERE " + GetWherePrimaryKey().
        Dim SqlQuery As String = sqlDecParams & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & param

        ' The predicate is assigned after SqlQuery is built and joined only inside the return
        ' expression. Moving that concatenation above this line would send a statement ending in a
        ' bare WHERE.
        param= MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(SqlQuery & param, parms)
    End Function


#Region "ColumnNames"
    ''' <summary>
    ''' Dim at class level is Private. It holds the one PendenciaColumnNames instance that
    ''' ColumnNamesCOM creates on its first call and returns on later calls.
    ''' </summary>
    Dim aid As PendenciaColumnNames
    ''' <summary>
    ''' Returns the instance-based column-name object for COM callers. The same object is returned
    ''' on every call for a given entity.
    ''' </summary>
    Public Function ColumnNamesCOM() As PendenciaColumnNames
        If aid Is Nothing Then
            aid = New PendenciaColumnNames()
        End If

        Return aid
    End Function

    ''' <summary>
    ''' ComClass that exposes the ColumnNames constants as read-only instance properties, because
    ''' COM clients cannot reach shared members or constants. Each property returns its matching
    ''' constant unchanged.
    ''' </summary>
    <ComClass()> _
    Public class PendenciaColumnNames

        Public ReadOnly Property QuemR_Pen() As String
            Get
                Return _Pendencia.ColumnNames.QuemR_Pen
            End Get
        End Property

        Public ReadOnly Property QdoL_pen() As String
            Get
                Return _Pendencia.ColumnNames.QdoL_pen
            End Get
        End Property

        Public ReadOnly Property Num_pen() As String
            Get
                Return _Pendencia.ColumnNames.Num_pen
            End Get
        End Property

        Public ReadOnly Property Desc_pen() As String
            Get
                Return _Pendencia.ColumnNames.Desc_pen
            End Get
        End Property

        Public ReadOnly Property QuemL_pen() As String
            Get
                Return _Pendencia.ColumnNames.QuemL_pen
            End Get
        End Property

        Public ReadOnly Property QdoR_pen() As String
            Get
                Return _Pendencia.ColumnNames.QdoR_pen
            End Get
        End Property

        Public ReadOnly Property DtPrev_pen() As String
            Get
                Return _Pendencia.ColumnNames.DtPrev_pen
            End Get
        End Property

        Public ReadOnly Property Status_pen() As String
            Get
                Return _Pendencia.ColumnNames.Status_pen
            End Get
        End Property

        Public ReadOnly Property ComEmail_pen() As String
            Get
                Return _Pendencia.ColumnNames.ComEmail_pen
            End Get
        End Property

        Public ReadOnly Property NumDoc_pen() As String
            Get
                Return _Pendencia.ColumnNames.NumDoc_pen
            End Get
        End Property

        Public ReadOnly Property Empresa_pen() As String
            Get
                Return _Pendencia.ColumnNames.Empresa_pen
            End Get
        End Property

        Public ReadOnly Property DtAviso_pen() As String
            Get
                Return _Pendencia.ColumnNames.DtAviso_pen
            End Get
        End Property

        Public ReadOnly Property HrAviso_pen() As String
            Get
                Return _Pendencia.ColumnNames.HrAviso_pen
            End Get
        End Property

        Public ReadOnly Property CodCateg_pen() As String
            Get
                Return _Pendencia.ColumnNames.CodCateg_pen
            End Get
        End Property

        Public ReadOnly Property Obs_pen() As String
            Get
                Return _Pendencia.ColumnNames.Obs_pen
            End Get
        End Property

        Public ReadOnly Property DataAtivacao_pen() As String
            Get
                Return _Pendencia.ColumnNames.DataAtivacao_pen
            End Get
        End Property


    End Class
#End Region	

    ''' <summary>
    ''' Every typed property follows this path: GetField receives the MyFields slot and the column
    ''' name, and the typed base accessor reads or writes the current row. QuemR_Pen is the third
    ''' field listed by GetPrimaryKeyFields.
    ''' </summary>
    Public Overridable Property QuemR_Pen() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.QuemR_Pen, ColumnNames.QuemR_Pen))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.QuemR_Pen, ColumnNames.QuemR_Pen), Value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime through GetDateTime and SetDateTime; this is the second key column.
    ''' </summary>
    Public Overridable Property QdoL_pen() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.QdoL_pen, ColumnNames.QdoL_pen))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.QdoL_pen, ColumnNames.QdoL_pen), Value)
        End Set
    End Property

    ''' <summary>
    ''' Int16 through GetShort and SetShort; this is the first key column.
    ''' </summary>
    Public Overridable Property Num_pen() As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.Num_pen, ColumnNames.Num_pen))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(Me.fields.Num_pen, ColumnNames.Num_pen), Value)
        End Set
    End Property

    ''' <summary>
    ''' String through GetString and SetString; ValidaDadosNotNull requires the info's Desc_pen to
    ''' be non-Nothing.
    ''' </summary>
    Public Overridable Property Desc_pen() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Desc_pen, ColumnNames.Desc_pen))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Desc_pen, ColumnNames.Desc_pen), Value)
        End Set
    End Property

    Public Overridable Property QuemL_pen() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.QuemL_pen, ColumnNames.QuemL_pen))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.QuemL_pen, ColumnNames.QuemL_pen), Value)
        End Set
    End Property

    ''' <summary>
    ''' Nullable in practice: AddNew writes it only when the info's column is not null, and
    ''' GetInfoData reads it only when the row's column is not null.
    ''' </summary>
    Public Overridable Property QdoR_pen() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.QdoR_pen, ColumnNames.QdoR_pen))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.QdoR_pen, ColumnNames.QdoR_pen), Value)
        End Set
    End Property

    Public Overridable Property DtPrev_pen() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DtPrev_pen, ColumnNames.DtPrev_pen))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DtPrev_pen, ColumnNames.DtPrev_pen), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte through GetByte and SetByte, which matches the TinyInt parameter.
    ''' </summary>
    Public Overridable Property Status_pen() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Status_pen, ColumnNames.Status_pen))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.Status_pen, ColumnNames.Status_pen), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte, like Status_pen.
    ''' </summary>
    Public Overridable Property ComEmail_pen() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.ComEmail_pen, ColumnNames.ComEmail_pen))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.ComEmail_pen, ColumnNames.ComEmail_pen), Value)
        End Set
    End Property

    Public Overridable Property NumDoc_pen() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.NumDoc_pen, ColumnNames.NumDoc_pen))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.NumDoc_pen, ColumnNames.NumDoc_pen), Value)
        End Set
    End Property

    ''' <summary>
    ''' Int16 through GetShort and SetShort, which matches the SmallInt parameter.
    ''' </summary>
    Public Overridable Property Empresa_pen() As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_pen, ColumnNames.Empresa_pen))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_pen, ColumnNames.Empresa_pen), Value)
        End Set
    End Property

    ''' <summary>
    ''' One of the six columns that AddNew and GetInfoData guard with IsColumnNull.
    ''' </summary>
    Public Overridable Property DtAviso_pen() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DtAviso_pen, ColumnNames.DtAviso_pen))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DtAviso_pen, ColumnNames.DtAviso_pen), Value)
        End Set
    End Property

    ''' <summary>
    ''' Stored as a full DateTime, like DtAviso_pen.
    ''' </summary>
    Public Overridable Property HrAviso_pen() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.HrAviso_pen, ColumnNames.HrAviso_pen))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.HrAviso_pen, ColumnNames.HrAviso_pen), Value)
        End Set
    End Property

    ''' <summary>
    ''' String that is nullable in AddNew and GetInfoData.
    ''' </summary>
    Public Overridable Property CodCateg_pen() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.CodCateg_pen, ColumnNames.CodCateg_pen))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.CodCateg_pen, ColumnNames.CodCateg_pen), Value)
        End Set
    End Property

    Public Overridable Property Obs_pen() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Obs_pen, ColumnNames.Obs_pen))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Obs_pen, ColumnNames.Obs_pen), Value)
        End Set
    End Property

    ''' <summary>
    ''' The last typed property; it is also guarded by IsColumnNull in AddNew and GetInfoData.
    ''' </summary>
    Public Overridable Property DataAtivacao_pen() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAtivacao_pen, ColumnNames.DataAtivacao_pen))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAtivacao_pen, ColumnNames.DataAtivacao_pen), Value)
        End Set
    End Property


    ''' <summary>
    ''' String view in which empty means null. The getter returns String.Empty for a null column.
    ''' The setter maps String.Empty to SetColumnNull. In VB, the = operator treats Nothing as equal
    ''' to String.Empty, so assigning Nothing also nulls the column. Any other value passes through
    ''' SetStringAsString and then the typed setter.
    ''' </summary>
    Public Overridable Property s_QuemR_Pen() As String
        Get
            If Me.IsColumnNull(ColumnNames.QuemR_Pen) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.QuemR_Pen, ColumnNames.QuemR_Pen))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.QuemR_Pen)
            Else
                Me.QuemR_Pen = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Non-empty text is converted by SetDateTimeAsString before it reaches the DateTime setter.
    ''' What happens with unconvertible text is decided by that base method.
    ''' </summary>
    Public Overridable Property s_QdoL_pen() As String
        Get
            If Me.IsColumnNull(ColumnNames.QdoL_pen) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.QdoL_pen, ColumnNames.QdoL_pen))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.QdoL_pen)
            Else
                Me.QdoL_pen = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text goes through SetShortAsString into an Int16, so only values in the range -32768 to
    ''' 32767 can be stored.
    ''' </summary>
    Public Overridable Property s_Num_pen() As String
        Get
            If Me.IsColumnNull(ColumnNames.Num_pen) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Num_pen, ColumnNames.Num_pen))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Num_pen)
            Else
                Me.Num_pen = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same empty-means-null rule as s_QuemR_Pen, applied to Desc_pen.
    ''' </summary>
    Public Overridable Property s_Desc_pen() As String
        Get
            If Me.IsColumnNull(ColumnNames.Desc_pen) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Desc_pen, ColumnNames.Desc_pen))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Desc_pen)
            Else
                Me.Desc_pen = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_QuemL_pen() As String
        Get
            If Me.IsColumnNull(ColumnNames.QuemL_pen) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.QuemL_pen, ColumnNames.QuemL_pen))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.QuemL_pen)
            Else
                Me.QuemL_pen = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns String.Empty while the column is null, so an unset nullable date reads as "" and not
    ''' as a formatted default date.
    ''' </summary>
    Public Overridable Property s_QdoR_pen() As String
        Get
            If Me.IsColumnNull(ColumnNames.QdoR_pen) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.QdoR_pen, ColumnNames.QdoR_pen))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.QdoR_pen)
            Else
                Me.QdoR_pen = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DtPrev_pen() As String
        Get
            If Me.IsColumnNull(ColumnNames.DtPrev_pen) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DtPrev_pen, ColumnNames.DtPrev_pen))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.DtPrev_pen)
            Else
                Me.DtPrev_pen = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' SetByteAsString feeds a Byte, so the value must lie between 0 and 255.
    ''' </summary>
    Public Overridable Property s_Status_pen() As String
        Get
            If Me.IsColumnNull(ColumnNames.Status_pen) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Status_pen, ColumnNames.Status_pen))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Status_pen)
            Else
                Me.Status_pen = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte conversion, as for s_Status_pen.
    ''' </summary>
    Public Overridable Property s_ComEmail_pen() As String
        Get
            If Me.IsColumnNull(ColumnNames.ComEmail_pen) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.ComEmail_pen, ColumnNames.ComEmail_pen))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.ComEmail_pen)
            Else
                Me.ComEmail_pen = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumDoc_pen() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumDoc_pen) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.NumDoc_pen, ColumnNames.NumDoc_pen))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumDoc_pen)
            Else
                Me.NumDoc_pen = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Int16 conversion through SetShortAsString.
    ''' </summary>
    Public Overridable Property s_Empresa_pen() As String
        Get
            If Me.IsColumnNull(ColumnNames.Empresa_pen) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_pen, ColumnNames.Empresa_pen))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Empresa_pen)
            Else
                Me.Empresa_pen = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Empty text nulls DtAviso_pen, and a null column then flows through AddNew as null.
    ''' </summary>
    Public Overridable Property s_DtAviso_pen() As String
        Get
            If Me.IsColumnNull(ColumnNames.DtAviso_pen) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DtAviso_pen, ColumnNames.DtAviso_pen))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.DtAviso_pen)
            Else
                Me.DtAviso_pen = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_HrAviso_pen() As String
        Get
            If Me.IsColumnNull(ColumnNames.HrAviso_pen) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.HrAviso_pen, ColumnNames.HrAviso_pen))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.HrAviso_pen)
            Else
                Me.HrAviso_pen = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodCateg_pen() As String
        Get
            If Me.IsColumnNull(ColumnNames.CodCateg_pen) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodCateg_pen, ColumnNames.CodCateg_pen))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CodCateg_pen)
            Else
                Me.CodCateg_pen = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' An empty string cannot be stored as an empty Obs_pen value through this property, because it
    ''' always becomes null.
    ''' </summary>
    Public Overridable Property s_Obs_pen() As String
        Get
            If Me.IsColumnNull(ColumnNames.Obs_pen) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obs_pen, ColumnNames.Obs_pen))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Obs_pen)
            Else
                Me.Obs_pen = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime conversion with the same null mapping as the other date columns.
    ''' </summary>
    Public Overridable Property s_DataAtivacao_pen() As String
        Get
            If Me.IsColumnNull(ColumnNames.DataAtivacao_pen) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataAtivacao_pen, ColumnNames.DataAtivacao_pen))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.DataAtivacao_pen)
            Else
                Me.DataAtivacao_pen = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

#End Region	

#Region "Where Clause"
    ''' <summary>
    ''' Created on first read with this entity as its owner and then reused, so the column caches
    ''' persist across reads until WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            If Me._whereClause Is Nothing Then
                Me._whereClause = New WhereClause(Me)
            End If

            Return Me._whereClause
        End Get
    End Property

    ''' <summary>
    ''' Lazily created like Where. It is a separate object, so aggregate state never shares caches
    ''' with where state.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            If Me._aggregateClause Is Nothing Then
                Me._aggregateClause = New AggregateClause(Me)
            End If

            Return Me._aggregateClause
        End Get
    End Property

    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
#End Region	

    ''' <summary>
    ''' The Field slots passed to GetField by every typed property. There is one MyFields per entity
    ''' instance.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    ''' <summary>
    ''' Builds a positional INSERT. CreateParameters fills the command, the loop turns each
    ''' parameter name into a bracketed column and adds one ? per parameter, and the final comma is
    ''' cut from both lists. Because both lists come from the same loop, they have the same count
    ''' and order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New CommandClass()
        Dim param As Parameter
        Dim ParamString As New StringBuilder
        Dim ParamChars As New StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        ' Replace removes the @ prefix, so the name "@Num_pen" becomes "[Num_pen],".
        For Each param In cmd.Parameters
            ParamString.Append("[")
            ParamString.Append(param.Name.Replace("@", ""))
            ParamString.Append("],")
            ParamChars.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma. For example, "[QuemR_Pen],[QdoL_pen],"
        ' becomes "[QuemR_Pen],[QdoL_pen]", and "?,?," becomes "?,?". CreateParameters appends
        ' sixteen parameters, so neither builder is empty here; with none, Length - 1 would be -1
        ' and ToString would throw.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, ParamString.ToString(0, ParamString.Length - 1), ParamChars.ToString(0, ParamChars.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same sixteen parameters as the insert, in the same order. The statement text comes
    ''' from GetSQLUpdate in the base class, which receives the command's parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Only the three key parameters are appended, in GetPrimaryKeyFields order. The text starts
    ''' with the declarations generated from the command, and the DELETE with the base key predicate
    ''' is appended after them.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim SQLCriteria As New StringBuilder()
        Dim cmd As UAUADODB.Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Num_pen)
        cmd.Parameters.Append(Parameters.QdoL_pen)
        cmd.Parameters.Append(Parameters.QuemR_Pen)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' += appends to the declaration text instead of replacing it, so the declarations stay in
        ' front of the DELETE.
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " + MyBase.GetWherePrimaryKey()
        Return cmd

    End Function

    ''' <summary>
    ''' Appends all sixteen column parameters in ColumnNames order. The insert binds values by
    ''' position, so this order decides both the column list and the placeholder order. Reordering
    ''' here changes both of them together.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.QuemR_Pen)
        cmd.Parameters.Append(Parameters.QdoL_pen)
        cmd.Parameters.Append(Parameters.Num_pen)
        cmd.Parameters.Append(Parameters.Desc_pen)
        cmd.Parameters.Append(Parameters.QuemL_pen)
        cmd.Parameters.Append(Parameters.QdoR_pen)
        cmd.Parameters.Append(Parameters.DtPrev_pen)
        cmd.Parameters.Append(Parameters.Status_pen)
        cmd.Parameters.Append(Parameters.ComEmail_pen)
        cmd.Parameters.Append(Parameters.NumDoc_pen)
        cmd.Parameters.Append(Parameters.Empresa_pen)
        cmd.Parameters.Append(Parameters.DtAviso_pen)
        cmd.Parameters.Append(Parameters.HrAviso_pen)
        cmd.Parameters.Append(Parameters.CodCateg_pen)
        cmd.Parameters.Append(Parameters.Obs_pen)
        cmd.Parameters.Append(Parameters.DataAtivacao_pen)


    End Sub

    ''' <summary>
    ''' The key order here matches the order of parameters in LoadByPrimaryKey and GetDeleteCommand.
    ''' </summary>
    Protected overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Num_pen", "QdoL_pen", "QuemR_Pen"}
    End Function

    ''' <summary>
    ''' Makes the row at a zero-based Index current by rewinding and then stepping forward. Indexes
    ''' outside the range end on the first or last row and raise no error.
    ''' </summary>
    Public Sub Item(ByVal Index as Integer)
        ' When Index is at or above RowCount, MoveNext is called RowCount - 1 times. For
        ' example, Index 5 over 3 rows calls it twice.
        If Index >= Me.RowCount Then
            Me.Rewind()
            ' With RowCount 0, the loop runs from 0 To -2 and has no iterations, so an empty set
            ' is only rewound.
            For i As Integer = 0 To Me.RowCount - 2
                MoveNext()
            Next
        Else
            ' Zero and negative indexes both leave the first row current. For example, Index 2
            ' over five rows rewinds and then calls MoveNext twice, which leaves the third row
            ' current.
            If Index <= 0 Then
                Me.Rewind()
            Else
                Me.Rewind()
                For i As Integer = 0 To Index - 1
                    MoveNext()
                Next
            End If
        End If
    End Sub

    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Created on first read and handed to Query.SetJoins once, so the Query and this property
    ''' share the same JoinsProxy. Later reads return it without calling SetJoins again.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Wraps one JoinParameter, whose JoinConditions dictionary holds the conditions. The
    ''' per-column _J fields only remember what the tear-off returned. JoinsProxy.Item builds a new
    ''' JoinClause on each lookup, so these fields start empty every time, yet the tear-off still
    ''' finds an existing condition in the dictionary.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public class JoinClause
        #Region "TearOff's"
        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, each getter checks JoinConditions first and
        ''' creates and adds a condition only when the column key is missing. Repeated reads
        ''' therefore return the same condition for a column.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter
        ''' <summary>
        ''' Receives the JoinParameter directly rather than the JoinClause, so the lookups run
        ''' against the shared dictionary.
        ''' </summary>
        Public Sub New(ByVal clause as JoinParameter)
                Me._clause = clause
            End Sub
        ''' <summary>
        ''' A new condition gets Equal, an empty third argument, False, Nothing, and the literal
        ''' "Pendencia", which is the same text as QuerySource. The key literal tested here has the
        ''' same value as ColumnNames.QuemR_Pen.
        ''' </summary>
        Public ReadOnly Property QuemR_Pen() As JoinCondition
            Get
                Dim where As JoinCondition 
                If Me._clause.JoinConditions.ContainsKey("QuemR_Pen") Then
                    where = CType(Me._clause.JoinConditions("QuemR_Pen"), JoinCondition)
                Else
                    where = New JoinCondition(ColumnNames.QuemR_Pen, Parameters.QuemR_Pen, "", WhereParameter.Operand.Equal, False, Nothing, "Pendencia")
                    ' The condition is added only in this branch, so the first read creates it and
                    ' later reads take the ContainsKey branch above.
                    Me._clause.AddJoinCondition(where)

                End If
                Return where
            End Get
        End Property 

        Public ReadOnly Property QdoL_pen() As JoinCondition
            Get
                Dim where As JoinCondition 
                If Me._clause.JoinConditions.ContainsKey("QdoL_pen") Then
                    where = CType(Me._clause.JoinConditions("QdoL_pen"), JoinCondition)
                Else
                    where = New JoinCondition(ColumnNames.QdoL_pen, Parameters.QdoL_pen, "", WhereParameter.Operand.Equal, False, Nothing, "Pendencia")
                    Me._clause.AddJoinCondition(where)

                End If
                Return where
            End Get
        End Property 

        ''' <summary>
        ''' The lookup key is the literal "Num_pen". AddJoinCondition without a FromJoinClause
        ''' builds the same bare key from the parameter name.
        ''' </summary>
        Public ReadOnly Property Num_pen() As JoinCondition
            Get
                Dim where As JoinCondition 
                If Me._clause.JoinConditions.ContainsKey("Num_pen") Then
                    where = CType(Me._clause.JoinConditions("Num_pen"), JoinCondition)
                Else
                    where = New JoinCondition(ColumnNames.Num_pen, Parameters.Num_pen, "", WhereParameter.Operand.Equal, False, Nothing, "Pendencia")
                    Me._clause.AddJoinCondition(where)

                End If
                Return where
            End Get
        End Property 

        Public ReadOnly Property Desc_pen() As JoinCondition
            Get
                Dim where As JoinCondition 
                If Me._clause.JoinConditions.ContainsKey("Desc_pen") Then
                    where = CType(Me._clause.JoinConditions("Desc_pen"), JoinCondition)
                Else
                    where = New JoinCondition(ColumnNames.Desc_pen, Parameters.Desc_pen, "", WhereParameter.Operand.Equal, False, Nothing, "Pendencia")
                    Me._clause.AddJoinCondition(where)

                End If
                Return where
            End Get
        End Property 

        Public ReadOnly Property QuemL_pen() As JoinCondition
            Get
                Dim where As JoinCondition 
                If Me._clause.JoinConditions.ContainsKey("QuemL_pen") Then
                    where = CType(Me._clause.JoinConditions("QuemL_pen"), JoinCondition)
                Else
                    where = New JoinCondition(ColumnNames.QuemL_pen, Parameters.QuemL_pen, "", WhereParameter.Operand.Equal, False, Nothing, "Pendencia")
                    Me._clause.AddJoinCondition(where)

                End If
                Return where
            End Get
        End Property 

        Public ReadOnly Property QdoR_pen() As JoinCondition
            Get
                Dim where As JoinCondition 
                If Me._clause.JoinConditions.ContainsKey("QdoR_pen") Then
                    where = CType(Me._clause.JoinConditions("QdoR_pen"), JoinCondition)
                Else
                    where = New JoinCondition(ColumnNames.QdoR_pen, Parameters.QdoR_pen, "", WhereParameter.Operand.Equal, False, Nothing, "Pendencia")
                    Me._clause.AddJoinCondition(where)

                End If
                Return where
            End Get
        End Property 

        Public ReadOnly Property DtPrev_pen() As JoinCondition
            Get
                Dim where As JoinCondition 
                If Me._clause.JoinConditions.ContainsKey("DtPrev_pen") Then
                    where = CType(Me._clause.JoinConditions("DtPrev_pen"), JoinCondition)
                Else
                    where = New JoinCondition(ColumnNames.DtPrev_pen, Parameters.DtPrev_pen, "", WhereParameter.Operand.Equal, False, Nothing, "Pendencia")
                    Me._clause.AddJoinCondition(where)

                End If
                Return where
            End Get
        End Property 

        Public ReadOnly Property Status_pen() As JoinCondition
            Get
                Dim where As JoinCondition 
                If Me._clause.JoinConditions.ContainsKey("Status_pen") Then
                    where = CType(Me._clause.JoinConditions("Status_pen"), JoinCondition)
                Else
                    where = New JoinCondition(ColumnNames.Status_pen, Parameters.Status_pen, "", WhereParameter.Operand.Equal, False, Nothing, "Pendencia")
                    Me._clause.AddJoinCondition(where)

                End If
                Return where
            End Get
        End Property 

        Public ReadOnly Property ComEmail_pen() As JoinCondition
            Get
                Dim where As JoinCondition 
                If Me._clause.JoinConditions.ContainsKey("ComEmail_pen") Then
                    where = CType(Me._clause.JoinConditions("ComEmail_pen"), JoinCondition)
                Else
                    where = New JoinCondition(ColumnNames.ComEmail_pen, Parameters.ComEmail_pen, "", WhereParameter.Operand.Equal, False, Nothing, "Pendencia")
                    Me._clause.AddJoinCondition(where)

                End If
                Return where
            End Get
        End Property 

        Public ReadOnly Property NumDoc_pen() As JoinCondition
            Get
                Dim where As JoinCondition 
                If Me._clause.JoinConditions.ContainsKey("NumDoc_pen") Then
                    where = CType(Me._clause.JoinConditions("NumDoc_pen"), JoinCondition)
                Else
                    where = New JoinCondition(ColumnNames.NumDoc_pen, Parameters.NumDoc_pen, "", WhereParameter.Operand.Equal, False, Nothing, "Pendencia")
                    Me._clause.AddJoinCondition(where)

                End If
                Return where
            End Get
        End Property 

        Public ReadOnly Property Empresa_pen() As JoinCondition
            Get
                Dim where As JoinCondition 
                If Me._clause.JoinConditions.ContainsKey("Empresa_pen") Then
                    where = CType(Me._clause.JoinConditions("Empresa_pen"), JoinCondition)
                Else
                    where = New JoinCondition(ColumnNames.Empresa_pen, Parameters.Empresa_pen, "", WhereParameter.Operand.Equal, False, Nothing, "Pendencia")
                    Me._clause.AddJoinCondition(where)

                End If
                Return where
            End Get
        End Property 

        Public ReadOnly Property DtAviso_pen() As JoinCondition
            Get
                Dim where As JoinCondition 
                If Me._clause.JoinConditions.ContainsKey("DtAviso_pen") Then
                    where = CType(Me._clause.JoinConditions("DtAviso_pen"), JoinCondition)
                Else
                    where = New JoinCondition(ColumnNames.DtAviso_pen, Parameters.DtAviso_pen, "", WhereParameter.Operand.Equal, False, Nothing, "Pendencia")
                    Me._clause.AddJoinCondition(where)

                End If
                Return where
            End Get
        End Property 

        Public ReadOnly Property HrAviso_pen() As JoinCondition
            Get
                Dim where As JoinCondition 
                If Me._clause.JoinConditions.ContainsKey("HrAviso_pen") Then
                    where = CType(Me._clause.JoinConditions("HrAviso_pen"), JoinCondition)
                Else
                    where = New JoinCondition(ColumnNames.HrAviso_pen, Parameters.HrAviso_pen, "", WhereParameter.Operand.Equal, False, Nothing, "Pendencia")
                    Me._clause.AddJoinCondition(where)

                End If
                Return where
            End Get
        End Property 

        Public ReadOnly Property CodCateg_pen() As JoinCondition
            Get
                Dim where As JoinCondition 
                If Me._clause.JoinConditions.ContainsKey("CodCateg_pen") Then
                    where = CType(Me._clause.JoinConditions("CodCateg_pen"), JoinCondition)
                Else
                    where = New JoinCondition(ColumnNames.CodCateg_pen, Parameters.CodCateg_pen, "", WhereParameter.Operand.Equal, False, Nothing, "Pendencia")
                    Me._clause.AddJoinCondition(where)

                End If
                Return where
            End Get
        End Property 

        Public ReadOnly Property Obs_pen() As JoinCondition
            Get
                Dim where As JoinCondition 
                If Me._clause.JoinConditions.ContainsKey("Obs_pen") Then
                    where = CType(Me._clause.JoinConditions("Obs_pen"), JoinCondition)
                Else
                    where = New JoinCondition(ColumnNames.Obs_pen, Parameters.Obs_pen, "", WhereParameter.Operand.Equal, False, Nothing, "Pendencia")
                    Me._clause.AddJoinCondition(where)

                End If
                Return where
            End Get
        End Property 

        Public ReadOnly Property DataAtivacao_pen() As JoinCondition
            Get
                Dim where As JoinCondition 
                If Me._clause.JoinConditions.ContainsKey("DataAtivacao_pen") Then
                    where = CType(Me._clause.JoinConditions("DataAtivacao_pen"), JoinCondition)
                Else
                    where = New JoinCondition(ColumnNames.DataAtivacao_pen, Parameters.DataAtivacao_pen, "", WhereParameter.Operand.Equal, False, Nothing, "Pendencia")
                    Me._clause.AddJoinCondition(where)

                End If
                Return where
            End Get
        End Property 

            ''' <summary>
            ''' The JoinParameter shared with the owning JoinClause; it is assigned only in New.
            ''' </summary>
            Private _clause as JoinParameter
        End Class
        #End Region	

        ''' <summary>
        ''' JoinsProxy.Item supplies the JoinParameter, which is stored as the source of all
        ''' conditions and result columns.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub
        Private _tearOff As TearOffJoinParameter = Nothing
        ''' <summary>
        ''' Created once for each JoinClause and bound to the same JoinParameter.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property
        ''' <summary>
        ''' Passes the column name straight to the JoinParameter; no check is made against this
        ''' table's columns.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub


        Private _joinparameter as JoinParameter


        ''' <summary>
        ''' Empties the dictionary and the caches together. Clearing only the dictionary would leave
        ''' the properties returning conditions that are no longer in it, and clearing only the
        ''' caches would let the tear-off hand back old conditions. Being Protected, it can be
        ''' called only from JoinClause or a class derived from it.
        ''' </summary>
        Protected Sub ClearJoinConditions() 
            _joinparameter.JoinConditions.Clear()
            _QuemR_Pen_J = Nothing
            _QdoL_pen_J = Nothing
            _Num_pen_J = Nothing
            _Desc_pen_J = Nothing
            _QuemL_pen_J = Nothing
            _QdoR_pen_J = Nothing
            _DtPrev_pen_J = Nothing
            _Status_pen_J = Nothing
            _ComEmail_pen_J = Nothing
            _NumDoc_pen_J = Nothing
            _Empresa_pen_J = Nothing
            _DtAviso_pen_J = Nothing
            _HrAviso_pen_J = Nothing
            _CodCateg_pen_J = Nothing
            _Obs_pen_J = Nothing
            _DataAtivacao_pen_J = Nothing
        End Sub


        ''' <summary>
        ''' Adds or reuses a join condition for ColumnParameter. Without
        ''' FromJoinClause, the key is the bare column name, for example "Num_pen". With one,
        ''' the key is qualified by that clause's alias: alias "P" gives "[P].[Num_pen]".
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.equal) As JoinCondition
            ' JoinFromKey serves as both the dictionary key and the first constructor argument. A
            ' second call with the same column and alias returns the first condition, and the
            ' Operand passed on that later call is ignored.
            Dim JoinFromKey As String
            If FromJoinClause Is Nothing Then
                ' The @ is stripped, so Parameters.Num_pen gives "Num_pen", the same bare string
                ' the tear-off checks with ContainsKey.
                JoinFromKey = ColumnParameter.Name.Replace("@", "")
            Else
                ' With an alias, the key is qualified as "[alias].[column]", so it never equals a
                ' bare tear-off key.
                JoinFromKey = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            Dim join As JoinCondition 
            If _joinparameter.JoinConditions.ContainsKey(JoinFromKey) Then
                join = _joinparameter.JoinConditions(JoinFromKey)
            Else
                ' The last argument is Nothing here, whereas the tear-off passes "Pendencia".
                join = New JoinCondition(JoinFromKey, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(join)
            End If

            Return join
        End Function

        ''' <summary>
        ''' Cached after the first read. Because the tear-off also reuses the dictionary entry, an
        ''' uncached read returns the same condition too.
        ''' </summary>
        Public ReadOnly Property QuemR_Pen() As JoinCondition
            Get
                If _QuemR_Pen_J Is Nothing Then
                    _QuemR_Pen_J = TearOff.QuemR_Pen
                End If
                Return _QuemR_Pen_J
            End Get
        End Property

        Public ReadOnly Property QdoL_pen() As JoinCondition
            Get
                If _QdoL_pen_J Is Nothing Then
                    _QdoL_pen_J = TearOff.QdoL_pen
                End If
                Return _QdoL_pen_J
            End Get
        End Property

        ''' <summary>
        ''' Cached; Num_pen is the first key column.
        ''' </summary>
        Public ReadOnly Property Num_pen() As JoinCondition
            Get
                If _Num_pen_J Is Nothing Then
                    _Num_pen_J = TearOff.Num_pen
                End If
                Return _Num_pen_J
            End Get
        End Property

        Public ReadOnly Property Desc_pen() As JoinCondition
            Get
                If _Desc_pen_J Is Nothing Then
                    _Desc_pen_J = TearOff.Desc_pen
                End If
                Return _Desc_pen_J
            End Get
        End Property

        Public ReadOnly Property QuemL_pen() As JoinCondition
            Get
                If _QuemL_pen_J Is Nothing Then
                    _QuemL_pen_J = TearOff.QuemL_pen
                End If
                Return _QuemL_pen_J
            End Get
        End Property

        Public ReadOnly Property QdoR_pen() As JoinCondition
            Get
                If _QdoR_pen_J Is Nothing Then
                    _QdoR_pen_J = TearOff.QdoR_pen
                End If
                Return _QdoR_pen_J
            End Get
        End Property

        Public ReadOnly Property DtPrev_pen() As JoinCondition
            Get
                If _DtPrev_pen_J Is Nothing Then
                    _DtPrev_pen_J = TearOff.DtPrev_pen
                End If
                Return _DtPrev_pen_J
            End Get
        End Property

        Public ReadOnly Property Status_pen() As JoinCondition
            Get
                If _Status_pen_J Is Nothing Then
                    _Status_pen_J = TearOff.Status_pen
                End If
                Return _Status_pen_J
            End Get
        End Property

        Public ReadOnly Property ComEmail_pen() As JoinCondition
            Get
                If _ComEmail_pen_J Is Nothing Then
                    _ComEmail_pen_J = TearOff.ComEmail_pen
                End If
                Return _ComEmail_pen_J
            End Get
        End Property

        Public ReadOnly Property NumDoc_pen() As JoinCondition
            Get
                If _NumDoc_pen_J Is Nothing Then
                    _NumDoc_pen_J = TearOff.NumDoc_pen
                End If
                Return _NumDoc_pen_J
            End Get
        End Property

        Public ReadOnly Property Empresa_pen() As JoinCondition
            Get
                If _Empresa_pen_J Is Nothing Then
                    _Empresa_pen_J = TearOff.Empresa_pen
                End If
                Return _Empresa_pen_J
            End Get
        End Property

        Public ReadOnly Property DtAviso_pen() As JoinCondition
            Get
                If _DtAviso_pen_J Is Nothing Then
                    _DtAviso_pen_J = TearOff.DtAviso_pen
                End If
                Return _DtAviso_pen_J
            End Get
        End Property

        Public ReadOnly Property HrAviso_pen() As JoinCondition
            Get
                If _HrAviso_pen_J Is Nothing Then
                    _HrAviso_pen_J = TearOff.HrAviso_pen
                End If
                Return _HrAviso_pen_J
            End Get
        End Property

        Public ReadOnly Property CodCateg_pen() As JoinCondition
            Get
                If _CodCateg_pen_J Is Nothing Then
                    _CodCateg_pen_J = TearOff.CodCateg_pen
                End If
                Return _CodCateg_pen_J
            End Get
        End Property

        Public ReadOnly Property Obs_pen() As JoinCondition
            Get
                If _Obs_pen_J Is Nothing Then
                    _Obs_pen_J = TearOff.Obs_pen
                End If
                Return _Obs_pen_J
            End Get
        End Property

        ''' <summary>
        ''' This is the last cached join property; ClearJoinConditions resets its field.
        ''' </summary>
        Public ReadOnly Property DataAtivacao_pen() As JoinCondition
            Get
                If _DataAtivacao_pen_J Is Nothing Then
                    _DataAtivacao_pen_J = TearOff.DataAtivacao_pen
                End If
                Return _DataAtivacao_pen_J
            End Get
        End Property

        ''' <summary>
        ''' Per-column join caches, cleared only by ClearJoinConditions.
        ''' </summary>
        Private _QuemR_Pen_J As JoinCondition = Nothing
        Private _QdoL_pen_J As JoinCondition = Nothing
        Private _Num_pen_J As JoinCondition = Nothing
        Private _Desc_pen_J As JoinCondition = Nothing
        Private _QuemL_pen_J As JoinCondition = Nothing
        Private _QdoR_pen_J As JoinCondition = Nothing
        Private _DtPrev_pen_J As JoinCondition = Nothing
        Private _Status_pen_J As JoinCondition = Nothing
        Private _ComEmail_pen_J As JoinCondition = Nothing
        Private _NumDoc_pen_J As JoinCondition = Nothing
        Private _Empresa_pen_J As JoinCondition = Nothing
        Private _DtAviso_pen_J As JoinCondition = Nothing
        Private _HrAviso_pen_J As JoinCondition = Nothing
        Private _CodCateg_pen_J As JoinCondition = Nothing
        Private _Obs_pen_J As JoinCondition = Nothing
        Private _DataAtivacao_pen_J As JoinCondition = Nothing
    End Class

    ''' <summary>
    ''' Typed view over the base join list. The default Item property looks a join up by alias and
    ''' returns a new JoinClause wrapper, or Nothing when the alias is absent, so callers must test
    ''' for Nothing before using the result.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    ' A new wrapper on every call: reading Joins("P") twice gives two JoinClause
                    ' objects over the same JoinParameter.
                    Return New JoinClause(CType(MyBase.Item(JoinedAlias), JoinParameter))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

    ''' <summary>
    ''' The validation entry point for AddNew, Insert and Alter; it runs the not-null check. The
    ''' Catch uses a bare Throw, which rethrows the exception with its original stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objPendenciaInfo As PendenciaInfo)
        Try
            ValidaDadosNotNull(objPendenciaInfo)

        Catch ex As Exception
            Throw

        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_pen as Int16,ByVal QdoL_pen as DateTime,ByVal QuemR_Pen as String)

    End Sub

    ''' <summary>
    ''' Collects the names of missing required fields into one comma-separated string and throws
    ''' once if any are found. Num_pen is a value type and is not checked, nor are Status_pen,
    ''' ComEmail_pen, Empresa_pen or the six nullable columns.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objPendenciaInfo As PendenciaInfo)
        Dim Campos As String = ""
        Try

            ' Strings are tested with Is Nothing, so an empty string passes this check.
            If objPendenciaInfo.QuemR_Pen is Nothing Then
                Campos &= "QuemR_Pen,"
            End If
            ' A DateTime cannot be Nothing, so the two date fields are compared against the
            ' literal shown instead.
            If objPendenciaInfo.QdoL_pen = "#12:00:00 AM#" Then
                Campos &= "QdoL_pen,"
            End If
            If objPendenciaInfo.Desc_pen is Nothing Then
                Campos &= "Desc_pen,"
            End If
            If objPendenciaInfo.QuemL_pen is Nothing Then
                Campos &= "QuemL_pen,"
            End If
            If objPendenciaInfo.DtPrev_pen = "#12:00:00 AM#" Then
                Campos &= "DtPrev_pen,"
            End If
            If objPendenciaInfo.NumDoc_pen is Nothing Then
                Campos &= "NumDoc_pen,"
            End If

            ' For example, with QuemR_Pen and NumDoc_pen set to Nothing and valid dates, Campos is
            ' "QuemR_Pen,NumDoc_pen," including the trailing comma, and this value goes to
            ' ExceptionValoresInvalidos.
            If Campos <> "" Then
                Throw New ExceptionValoresInvalidos("", Campos)
            End If
        Catch ex As Exception
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Validates the info and then writes it into a row. When rows are loaded and FindByPrimaryKey
    ''' finds the key, the found current row is overwritten; otherwise a new row is added. This
    ''' makes the method an in-memory insert-or-update keyed by Num_pen, QdoL_pen and QuemR_Pen.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objPendenciaInfo As PendenciaInfo)

        Try
            ValidaDados(objPendenciaInfo)

            ' With no rows loaded, there is nothing to search, so a new row is added directly.
            If (MyBase.RowCount <> 0) Then
                MyBase.FindByPrimaryKey(objPendenciaInfo)
                ' EOF after the search means the key was not found, so a new row is added.
                ' Otherwise the found row stays current and its columns are overwritten below.
                If Me.DefaultView.EOF Then MyBase.AddNew()
            Else
                MyBase.AddNew()
            End If

            ' Columns without a null test are copied directly, whatever the info holds.
            Me.QuemR_Pen = objPendenciaInfo.QuemR_Pen
            Me.QdoL_pen = objPendenciaInfo.QdoL_pen
            Me.Num_pen = objPendenciaInfo.Num_pen
            Me.Desc_pen = objPendenciaInfo.Desc_pen
            Me.QuemL_pen = objPendenciaInfo.QuemL_pen
            ' Nullable columns mirror the info. A null column in the info becomes null here
            ' instead of taking the info's default value.
            If objPendenciaInfo.IsColumnNull(objPendenciaInfo.ColumnNames().QdoR_pen) Then
                Me.SetColumnNull(objPendenciaInfo.ColumnNames().QdoR_pen)
            Else
                Me.QdoR_pen = objPendenciaInfo.QdoR_pen
            End If

            ' DtPrev_pen, Status_pen, ComEmail_pen, NumDoc_pen and Empresa_pen are copied
            ' unconditionally, like the key columns.
            Me.DtPrev_pen = objPendenciaInfo.DtPrev_pen
            Me.Status_pen = objPendenciaInfo.Status_pen
            Me.ComEmail_pen = objPendenciaInfo.ComEmail_pen
            Me.NumDoc_pen = objPendenciaInfo.NumDoc_pen
            Me.Empresa_pen = objPendenciaInfo.Empresa_pen
            If objPendenciaInfo.IsColumnNull(objPendenciaInfo.ColumnNames().DtAviso_pen) Then
                Me.SetColumnNull(objPendenciaInfo.ColumnNames().DtAviso_pen)
            Else
                Me.DtAviso_pen = objPendenciaInfo.DtAviso_pen
            End If

            If objPendenciaInfo.IsColumnNull(objPendenciaInfo.ColumnNames().HrAviso_pen) Then
                Me.SetColumnNull(objPendenciaInfo.ColumnNames().HrAviso_pen)
            Else
                Me.HrAviso_pen = objPendenciaInfo.HrAviso_pen
            End If

            If objPendenciaInfo.IsColumnNull(objPendenciaInfo.ColumnNames().CodCateg_pen) Then
                Me.SetColumnNull(objPendenciaInfo.ColumnNames().CodCateg_pen)
            Else
                Me.CodCateg_pen = objPendenciaInfo.CodCateg_pen
            End If

            If objPendenciaInfo.IsColumnNull(objPendenciaInfo.ColumnNames().Obs_pen) Then
                Me.SetColumnNull(objPendenciaInfo.ColumnNames().Obs_pen)
            Else
                Me.Obs_pen = objPendenciaInfo.Obs_pen
            End If

            ' This is the last of the six nullable columns: QdoR, DtAviso, HrAviso, CodCateg, Obs
            ' and DataAtivacao.
            If objPendenciaInfo.IsColumnNull(objPendenciaInfo.ColumnNames().DataAtivacao_pen) Then
                Me.SetColumnNull(objPendenciaInfo.ColumnNames().DataAtivacao_pen)
            Else
                Me.DataAtivacao_pen = objPendenciaInfo.DataAtivacao_pen
            End If

        Catch ex As Exception
            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Runs the same validation as AddNew and then passes the info to the base Insert.
    ''' </summary>
    Public Sub Insert(ByVal objPendenciaInfo As PendenciaInfo)

        Try
            ValidaDados(objPendenciaInfo)
            MyBase.Insert(objPendenciaInfo)

        Catch ex As Exception
            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Runs the same validation and then passes the info to the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objPendenciaInfo As PendenciaInfo)
        Try
            ValidaDados(objPendenciaInfo)
            MyBase.Alter(objPendenciaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info with only the three key fields set and passes it to the other overload.
    ''' ValidaDELETE is called on this path twice, here and inside that overload.
    ''' </summary>
    Public Sub Delete(ByVal Num_pen as Int16,ByVal QdoL_pen as DateTime,ByVal QuemR_Pen as String)

        Try
            ValidaDELETE(Num_pen, QdoL_pen, QuemR_Pen)

            Dim objPendenciaInfo As New PendenciaInfo

            objPendenciaInfo.Num_pen = Num_pen
            objPendenciaInfo.QdoL_pen = QdoL_pen
            objPendenciaInfo.QuemR_Pen = QuemR_Pen
            Delete(objPendenciaInfo)

        Catch ex As Exception
            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Calls the base Delete and then, when rows are loaded, also removes the matching row from
    ''' DefaultView and accepts that change for the current record.
    ''' </summary>
    Public Sub Delete(ByVal objPendenciaInfo As PendenciaInfo)
        Dim objPendencia As New Pendencia
        Try

            ValidaDELETE(objPendenciaInfo.Num_pen, objPendenciaInfo.QdoL_pen, objPendenciaInfo.QuemR_Pen)
            MyBase.Delete(objPendenciaInfo)

            ' Skipped when no rows are loaded, because there is no local row to remove.
            If (MyBase.RowCount <> 0) Then
                ' The save here and the restore below bracket the cursor move made by
                ' FindByPrimaryKey and the row removal. Any new step that moves the cursor must
                ' stay inside this pair.
                MyBase.ArmazenarPosicaoEFiltro()

                ' The search uses a new info that carries only the three key values from the
                ' argument.
                Dim objPendenciacpy As New PendenciaInfo
                objPendenciacpy.Num_pen = objPendenciaInfo.Num_pen
                objPendenciacpy.QdoL_pen = objPendenciaInfo.QdoL_pen
                objPendenciacpy.QuemR_Pen = objPendenciaInfo.QuemR_Pen
                MyBase.FindByPrimaryKey(objPendenciacpy)

                ' EOF means no loaded row has this key, so nothing is removed locally.
                If Not Me.DefaultView.EOF Then
                    ' adAffectCurrent restricts both the delete and the accept to the current
                    ' record, the one FindByPrimaryKey found.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                MyBase.RestaurarPosicaoFiltro()

            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info. Nullable columns are copied only when not null;
    ''' otherwise the info keeps its default for that field. When the view is at BOF or EOF, so
    ''' that there is no current row, a new info with no field set is returned.
    ''' </summary>
    Public Function GetInfoData() As PendenciaInfo
        Dim objPendenciaInfo As New PendenciaInfo

        ' The condition is false when EOF or BOF is true, that is, when there is no current row.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            ' The key and the columns copied here without a null test are the same ones AddNew
            ' copies directly. A round trip through GetInfoData and AddNew therefore treats the
            ' same six columns as nullable.
            objPendenciaInfo.QuemR_Pen = Me.QuemR_Pen
            objPendenciaInfo.QdoL_pen = Me.QdoL_pen
            objPendenciaInfo.Num_pen = Me.Num_pen
            objPendenciaInfo.Desc_pen = Me.Desc_pen
            objPendenciaInfo.QuemL_pen = Me.QuemL_pen
            If Not Me.IsColumnNull(ColumnNames.QdoR_pen) Then
                objPendenciaInfo.QdoR_pen = Me.QdoR_pen
            End If
            
            ' Non-nullable columns are read without IsColumnNull, as in AddNew.
            objPendenciaInfo.DtPrev_pen = Me.DtPrev_pen
            objPendenciaInfo.Status_pen = Me.Status_pen
            objPendenciaInfo.ComEmail_pen = Me.ComEmail_pen
            objPendenciaInfo.NumDoc_pen = Me.NumDoc_pen
            objPendenciaInfo.Empresa_pen = Me.Empresa_pen
            If Not Me.IsColumnNull(ColumnNames.DtAviso_pen) Then
                objPendenciaInfo.DtAviso_pen = Me.DtAviso_pen
            End If
            
            If Not Me.IsColumnNull(ColumnNames.HrAviso_pen) Then
                objPendenciaInfo.HrAviso_pen = Me.HrAviso_pen
            End If
            
            If Not Me.IsColumnNull(ColumnNames.CodCateg_pen) Then
                objPendenciaInfo.CodCateg_pen = Me.CodCateg_pen
            End If
            
            If Not Me.IsColumnNull(ColumnNames.Obs_pen) Then
                objPendenciaInfo.Obs_pen = Me.Obs_pen
            End If
            
            If Not Me.IsColumnNull(ColumnNames.DataAtivacao_pen) Then
                objPendenciaInfo.DataAtivacao_pen = Me.DataAtivacao_pen
            End If
            
        End If
        Return objPendenciaInfo
    End Function

End Class
