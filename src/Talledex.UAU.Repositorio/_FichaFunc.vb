' Maps the FichaFunc table onto the SqlClientEntity base class, which holds the loaded rows and a
' current-row cursor. Typed properties read and write the current row, and the s_ properties do
' the same through strings, with the empty string standing for NULL. The nested Where, Aggregate
' and Join classes build condition objects and register them in the entity's shared Query.
' GetInsertCommand, GetUpdateCommand and GetDeleteCommand build positional ADO commands from the
' Parameters factory, so column order there must stay aligned. The Info-based Insert, Alter,
' Delete and AddNew run ValidaDados first and pass any exception on unchanged.
#Region "Includes"
Imports System
Imports System.Data
Imports System.Text
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports Talledex.UAU.DAL
Imports UAUADODB
#End Region


'Esta classe foi gerada pelo Landerex Generator.
'<summary>
'	Representa a tabela [FichaFunc].
'</summary>
Public MustInherit Class _FichaFunc
	Inherits SqlClientEntity

    ''' <summary>
    ''' The constructor sets QuerySource, and every SQL text and where registration below reads it.
    ''' It is therefore in place before any query, command or clause can be built on this instance.
    ''' </summary>
    Public Sub New()
        ' Every INSERT, DELETE and SELECT text below uses this value as the table name.
        ' AddWhereParemeter also receives it, so a change here renames the table everywhere.
        Me.QuerySource = "FichaFunc"
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Builds the WHERE conditions for one entity. Each column property hands out one cached
    ''' WhereParameter per reset cycle, while the TearOff properties register a new one on every
    ''' read.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

        'Esta classe foi gerada pelo Landerex Generator.
        Public Sub New(ByVal entity As BusinessEntity)
            ' The entity is kept so that the tear-off can reach its Query through _clause._entity.
            ' Nested classes may read this private field of the enclosing class.
            Me._entity = entity
        End Sub

        'Esta classe foi gerada pelo Landerex Generator.
        Public ReadOnly Property TearOff As TearOffWhereParameter
        Get
            ' Created on first use and then reused, so all column properties of this clause
            ' register through the same tear-off instance.
            If _tearOff Is Nothing Then
                _tearOff = new TearOffWhereParameter(Me)
            End If

            ' The same tear-off comes back on every read, but it holds no per-column cache of its
            ' own. Only the WhereClause fields below hold that cache.
            Return _tearOff
        End Get
        End Property

#Region "TearOff's"
    ''' <summary>
    ''' Every property read here builds a new WhereParameter and registers it at once. Reading
    ''' TearOff.DataOcorr_FFunc twice therefore adds two separate conditions on that column, which
    ''' the cached properties of WhereClause never do.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public class TearOffWhereParameter

        'Esta classe foi gerada pelo Landerex Generator.
        Public Sub New(ByVal clause As WhereClause)
            ' The tear-off reaches the entity only through the clause, so it always registers into
            ' the Query of the entity that built that clause.
            Me._clause = clause
        End Sub
	
        'Esta classe foi gerada pelo Landerex Generator.
        Public ReadOnly Property NumCapRH_FFunc() As WhereParameter
            Get
                ' Pairs the column-name constant with the Parameters factory result. The factory
                ' getter runs anew on each read, so this condition gets a parameter object of its
                ' own.
                Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCapRH_FFunc, Parameters.NumCapRH_FFunc)
                ' Registration happens before the object is returned. The caller sets value and
                ' operator on this same instance after it is already listed in the Query under
                ' QuerySource.
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                ' The returned object is the one registered above, so any setting the caller makes
                ' on it applies to the registered condition.
                Return where
            End Get
        End Property

        'Esta classe foi gerada pelo Landerex Generator.
        Public ReadOnly Property NumTOc_FFunc() As WhereParameter
            Get
                ' Same pattern as NumCapRH_FFunc, with the TinyInt parameter that matches the Byte
                ' property of this column.
                Dim where As WhereParameter = New WhereParameter(ColumnNames.NumTOc_FFunc, Parameters.NumTOc_FFunc)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        'Esta classe foi gerada pelo Landerex Generator.
        Public ReadOnly Property Num_FFunc() As WhereParameter
            Get
                ' Num_FFunc is the third primary-key column. Filtering on all three key columns
                ' narrows the result to one row.
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_FFunc, Parameters.Num_FFunc)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        'Esta classe foi gerada pelo Landerex Generator.
        Public ReadOnly Property DataOcorr_FFunc() As WhereParameter
            Get
                ' The factory gives this parameter SqlDbType.DateTime, so the condition value the
                ' caller sets is a date.
                Dim where As WhereParameter = New WhereParameter(ColumnNames.DataOcorr_FFunc, Parameters.DataOcorr_FFunc)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        'Esta classe foi gerada pelo Landerex Generator.
        Public ReadOnly Property DataCad_FFunc() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_FFunc, Parameters.DataCad_FFunc)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        'Esta classe foi gerada pelo Landerex Generator.
        Public ReadOnly Property UsrCad_FFunc() As WhereParameter
            Get
                ' UsrCad_FFunc uses a VarChar parameter created with size 8, matching the factory
                ' call in Parameters.
                Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_FFunc, Parameters.UsrCad_FFunc)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        'Esta classe foi gerada pelo Landerex Generator.
        Public ReadOnly Property Anexos_FFunc() As WhereParameter
            Get
                ' The Anexos_FFunc condition uses a TinyInt parameter, matching the Byte property
                ' of the same column.
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_FFunc, Parameters.Anexos_FFunc)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        'Esta classe foi gerada pelo Landerex Generator.
        Public ReadOnly Property Descricao_FFunc() As WhereParameter
            Get
                ' Descricao_FFunc carries a VarChar parameter of size 1000.
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_FFunc, Parameters.Descricao_FFunc)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        'Esta classe foi gerada pelo Landerex Generator.
        Public ReadOnly Property DataTermOcorr_FFunc() As WhereParameter
            Get
                ' The second DateTime column, DataTermOcorr_FFunc. Like DataOcorr_FFunc, it can be
                ' filtered independently of the other.
                Dim where As WhereParameter = New WhereParameter(ColumnNames.DataTermOcorr_FFunc, Parameters.DataTermOcorr_FFunc)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        'Esta classe foi gerada pelo Landerex Generator.
        Public ReadOnly Property Observacao_FFunc() As WhereParameter
            Get
                ' Observacao_FFunc uses a VarChar parameter of size 200.
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Observacao_FFunc, Parameters.Observacao_FFunc)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        'Esta classe foi gerada pelo Landerex Generator.
        Public ReadOnly Property Sefip_Ffunc() As WhereParameter
            Get
                ' The spelling Sefip_Ffunc, with a lower-case f, is the one used consistently by
                ' ColumnNames, Parameters and the properties. Any rename must touch all of them
                ' together.
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Sefip_Ffunc, Parameters.Sefip_Ffunc)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        'Esta classe foi gerada pelo Landerex Generator.
        Public ReadOnly Property CAGEDRAIS_FFunc() As WhereParameter
            Get
                ' Last of the twelve columns. It uses a Bit parameter, matching the Boolean
                ' property.
                Dim where As WhereParameter = New WhereParameter(ColumnNames.CAGEDRAIS_FFunc, Parameters.CAGEDRAIS_FFunc)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        'Esta classe foi gerada pelo Landerex Generator.
        Private _clause as WhereClause

    End Class
#End Region	

        'Esta classe foi gerada pelo Landerex Generator.
        Public ReadOnly Property NumCapRH_FFunc() As WhereParameter 
            Get
                ' On the first read the condition is created and registered through TearOff. Later
                ' reads return the cached object without registering again. Example: reading
                ' Where.NumCapRH_FFunc three times yields one registered condition, until
                ' WhereClauseReset clears the cache.
                If _NumCapRH_FFunc_W Is Nothing Then
                    _NumCapRH_FFunc_W = TearOff.NumCapRH_FFunc
                End If
                ' Returns the cached condition, so repeated reads let the caller change value or
                ' operator on one registered condition instead of stacking new ones.
                Return _NumCapRH_FFunc_W
            End Get
        End Property

        'Esta classe foi gerada pelo Landerex Generator.
        Public ReadOnly Property NumTOc_FFunc() As WhereParameter 
            Get
                If _NumTOc_FFunc_W Is Nothing Then
                    _NumTOc_FFunc_W = TearOff.NumTOc_FFunc
                End If
                Return _NumTOc_FFunc_W
            End Get
        End Property

        'Esta classe foi gerada pelo Landerex Generator.
        Public ReadOnly Property Num_FFunc() As WhereParameter 
            Get
                If _Num_FFunc_W Is Nothing Then
                    _Num_FFunc_W = TearOff.Num_FFunc
                End If
                Return _Num_FFunc_W
            End Get
        End Property

        'Esta classe foi gerada pelo Landerex Generator.
        Public ReadOnly Property DataOcorr_FFunc() As WhereParameter 
            Get
                ' A date column cached like the others, so only one DataOcorr_FFunc condition is
                ' reachable here. A second bound on it needs TearOff.DataOcorr_FFunc.
                If _DataOcorr_FFunc_W Is Nothing Then
                    _DataOcorr_FFunc_W = TearOff.DataOcorr_FFunc
                End If
                Return _DataOcorr_FFunc_W
            End Get
        End Property

        'Esta classe foi gerada pelo Landerex Generator.
        Public ReadOnly Property DataCad_FFunc() As WhereParameter 
            Get
                If _DataCad_FFunc_W Is Nothing Then
                    _DataCad_FFunc_W = TearOff.DataCad_FFunc
                End If
                Return _DataCad_FFunc_W
            End Get
        End Property

        'Esta classe foi gerada pelo Landerex Generator.
        Public ReadOnly Property UsrCad_FFunc() As WhereParameter 
            Get
                If _UsrCad_FFunc_W Is Nothing Then
                    _UsrCad_FFunc_W = TearOff.UsrCad_FFunc
                End If
                Return _UsrCad_FFunc_W
            End Get
        End Property

        'Esta classe foi gerada pelo Landerex Generator.
        Public ReadOnly Property Anexos_FFunc() As WhereParameter 
            Get
                If _Anexos_FFunc_W Is Nothing Then
                    _Anexos_FFunc_W = TearOff.Anexos_FFunc
                End If
                Return _Anexos_FFunc_W
            End Get
        End Property

        'Esta classe foi gerada pelo Landerex Generator.
        Public ReadOnly Property Descricao_FFunc() As WhereParameter 
            Get
                If _Descricao_FFunc_W Is Nothing Then
                    _Descricao_FFunc_W = TearOff.Descricao_FFunc
                End If
                Return _Descricao_FFunc_W
            End Get
        End Property

        'Esta classe foi gerada pelo Landerex Generator.
        Public ReadOnly Property DataTermOcorr_FFunc() As WhereParameter 
            Get
                If _DataTermOcorr_FFunc_W Is Nothing Then
                    _DataTermOcorr_FFunc_W = TearOff.DataTermOcorr_FFunc
                End If
                Return _DataTermOcorr_FFunc_W
            End Get
        End Property

        'Esta classe foi gerada pelo Landerex Generator.
        Public ReadOnly Property Observacao_FFunc() As WhereParameter 
            Get
                If _Observacao_FFunc_W Is Nothing Then
                    _Observacao_FFunc_W = TearOff.Observacao_FFunc
                End If
                Return _Observacao_FFunc_W
            End Get
        End Property

        'Esta classe foi gerada pelo Landerex Generator.
        Public ReadOnly Property Sefip_Ffunc() As WhereParameter 
            Get
                ' Same lazy cache as every column property in this clause.
                If _Sefip_Ffunc_W Is Nothing Then
                    _Sefip_Ffunc_W = TearOff.Sefip_Ffunc
                End If
                Return _Sefip_Ffunc_W
            End Get
        End Property

        'Esta classe foi gerada pelo Landerex Generator.
        Public ReadOnly Property CAGEDRAIS_FFunc() As WhereParameter 
            Get
                If _CAGEDRAIS_FFunc_W Is Nothing Then
                    _CAGEDRAIS_FFunc_W = TearOff.CAGEDRAIS_FFunc
                End If
                Return _CAGEDRAIS_FFunc_W
            End Get
        End Property

        'Esta classe foi gerada pelo Landerex Generator.
        Public Sub WhereClauseReset()

        'Esta classe foi gerada pelo Landerex Generator.
          _NumCapRH_FFunc_W = Nothing
          _NumTOc_FFunc_W = Nothing
          _Num_FFunc_W = Nothing
          _DataOcorr_FFunc_W = Nothing
          _DataCad_FFunc_W = Nothing
          _UsrCad_FFunc_W = Nothing
          _Anexos_FFunc_W = Nothing
          _Descricao_FFunc_W = Nothing
          _DataTermOcorr_FFunc_W = Nothing
          _Observacao_FFunc_W = Nothing
          _Sefip_Ffunc_W = Nothing
          _CAGEDRAIS_FFunc_W = Nothing
            ' The caches are cleared first and then the Query's where list is flushed. If a cache
            ' kept its value, the next property read would hand back a condition that the Query no
            ' longer holds, and it would be silently ignored.
            Me._entity.Query.FlushWhereParameters()

        End Sub
	
        ''' <summary>
        ''' One cache slot per column. Nothing means the next property read will create and register
        ''' a new condition.
        ''' </summary>
        Private _NumCapRH_FFunc_W As WhereParameter = Nothing
        Private _NumTOc_FFunc_W As WhereParameter = Nothing
        Private _Num_FFunc_W As WhereParameter = Nothing
        Private _DataOcorr_FFunc_W As WhereParameter = Nothing
        Private _DataCad_FFunc_W As WhereParameter = Nothing
        Private _UsrCad_FFunc_W As WhereParameter = Nothing
        Private _Anexos_FFunc_W As WhereParameter = Nothing
        Private _Descricao_FFunc_W As WhereParameter = Nothing
        Private _DataTermOcorr_FFunc_W As WhereParameter = Nothing
        Private _Observacao_FFunc_W As WhereParameter = Nothing
        Private _Sefip_Ffunc_W As WhereParameter = Nothing
        Private _CAGEDRAIS_FFunc_W As WhereParameter = Nothing

        ''' <summary>
        ''' The entity whose Query receives every condition made by this clause and its tear-off.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    'Esta classe foi gerada pelo Landerex Generator.
    Public ReadOnly Property Where() As WhereClause
    Get
        ' One WhereClause per entity, created on first access. Conditions therefore accumulate
        ' across loads until WhereClauseReset is called.
        If _whereClause Is Nothing Then
            _whereClause = New WhereClause(Me)
        End If

        ' Callers always get the same clause, so the per-column caches persist for the life of the
        ' entity.
        Return _whereClause
    End Get
    End Property

    'Esta classe foi gerada pelo Landerex Generator.
    Private _whereClause As WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"

    'Esta classe foi gerada pelo Landerex Generator.
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

        'Esta classe foi gerada pelo Landerex Generator.
        Public Sub New(ByVal entity As BusinessEntity)
            ' Kept so that the aggregate tear-off can reach the entity's Query, just as in
            ' WhereClause.
            Me._entity = entity
        End Sub

        'Esta classe foi gerada pelo Landerex Generator.
        Public ReadOnly Property TearOff As TearOffAggregateParameter
        Get
            ' Lazily created and shared, like the where tear-off.
            If _tearOff Is Nothing Then
                _tearOff = new TearOffAggregateParameter(Me)
            End If

            Return _tearOff
        End Get
        End Property

#Region "AggregateParameter TearOff's"
    'Esta classe foi gerada pelo Landerex Generator.
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public class TearOffAggregateParameter

        ''' <summary>
        ''' Binds the tear-off to its clause. Each property read then adds one AggregateParameter to
        ''' that clause's entity.
        ''' </summary>
        Public Sub New(ByVal clause As AggregateClause)
            Me._clause = clause
        End Sub
	
        'Esta classe foi gerada pelo Landerex Generator.
        Public ReadOnly Property NumCapRH_FFunc() As AggregateParameter
            Get
                ' Unlike the where version, AddAggregateParameter is called without QuerySource;
                ' only the parameter object is passed.
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRH_FFunc, Parameters.NumCapRH_FFunc)
                ' Registers on every read. Reading TearOff.Num_FFunc twice adds two aggregate
                ' entries for the same column.
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        'Esta classe foi gerada pelo Landerex Generator.
        Public ReadOnly Property NumTOc_FFunc() As AggregateParameter
            Get
                ' Same pattern for the TinyInt key column NumTOc_FFunc.
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumTOc_FFunc, Parameters.NumTOc_FFunc)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        'Esta classe foi gerada pelo Landerex Generator.
        Public ReadOnly Property Num_FFunc() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_FFunc, Parameters.Num_FFunc)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        'Esta classe foi gerada pelo Landerex Generator.
        Public ReadOnly Property DataOcorr_FFunc() As AggregateParameter
            Get
                ' The aggregate on a DateTime column uses the same DateTime factory parameter as
                ' the where clause.
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataOcorr_FFunc, Parameters.DataOcorr_FFunc)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        'Esta classe foi gerada pelo Landerex Generator.
        Public ReadOnly Property DataCad_FFunc() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_FFunc, Parameters.DataCad_FFunc)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        'Esta classe foi gerada pelo Landerex Generator.
        Public ReadOnly Property UsrCad_FFunc() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_FFunc, Parameters.UsrCad_FFunc)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        'Esta classe foi gerada pelo Landerex Generator.
        Public ReadOnly Property Anexos_FFunc() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_FFunc, Parameters.Anexos_FFunc)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        'Esta classe foi gerada pelo Landerex Generator.
        Public ReadOnly Property Descricao_FFunc() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_FFunc, Parameters.Descricao_FFunc)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        'Esta classe foi gerada pelo Landerex Generator.
        Public ReadOnly Property DataTermOcorr_FFunc() As AggregateParameter
            Get
                ' Same pattern for DataTermOcorr_FFunc.
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataTermOcorr_FFunc, Parameters.DataTermOcorr_FFunc)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        'Esta classe foi gerada pelo Landerex Generator.
        Public ReadOnly Property Observacao_FFunc() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Observacao_FFunc, Parameters.Observacao_FFunc)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        'Esta classe foi gerada pelo Landerex Generator.
        Public ReadOnly Property Sefip_Ffunc() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Sefip_Ffunc, Parameters.Sefip_Ffunc)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        'Esta classe foi gerada pelo Landerex Generator.
        Public ReadOnly Property CAGEDRAIS_FFunc() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CAGEDRAIS_FFunc, Parameters.CAGEDRAIS_FFunc)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        'Esta classe foi gerada pelo Landerex Generator.
        Private _clause as AggregateClause

    End Class
#End Region	

        'Esta classe foi gerada pelo Landerex Generator.
        Public ReadOnly Property NumCapRH_FFunc() As AggregateParameter 
            Get
                ' Cached per column. Only the first read registers an aggregate, until
                ' AggregateClauseReset clears the cache.
                If _NumCapRH_FFunc_W Is Nothing Then
                    _NumCapRH_FFunc_W = TearOff.NumCapRH_FFunc
                End If
                ' Returns the one registered aggregate, so repeated reads configure the same
                ' entry.
                Return _NumCapRH_FFunc_W
            End Get
        End Property

        'Esta classe foi gerada pelo Landerex Generator.
        Public ReadOnly Property NumTOc_FFunc() As AggregateParameter 
            Get
                If _NumTOc_FFunc_W Is Nothing Then
                    _NumTOc_FFunc_W = TearOff.NumTOc_FFunc
                End If
                Return _NumTOc_FFunc_W
            End Get
        End Property

        'Esta classe foi gerada pelo Landerex Generator.
        Public ReadOnly Property Num_FFunc() As AggregateParameter 
            Get
                If _Num_FFunc_W Is Nothing Then
                    _Num_FFunc_W = TearOff.Num_FFunc
                End If
                Return _Num_FFunc_W
            End Get
        End Property

        'Esta classe foi gerada pelo Landerex Generator.
        Public ReadOnly Property DataOcorr_FFunc() As AggregateParameter 
            Get
                If _DataOcorr_FFunc_W Is Nothing Then
                    _DataOcorr_FFunc_W = TearOff.DataOcorr_FFunc
                End If
                Return _DataOcorr_FFunc_W
            End Get
        End Property

        'Esta classe foi gerada pelo Landerex Generator.
        Public ReadOnly Property DataCad_FFunc() As AggregateParameter 
            Get
                If _DataCad_FFunc_W Is Nothing Then
                    _DataCad_FFunc_W = TearOff.DataCad_FFunc
                End If
                Return _DataCad_FFunc_W
            End Get
        End Property

        'Esta classe foi gerada pelo Landerex Generator.
        Public ReadOnly Property UsrCad_FFunc() As AggregateParameter 
            Get
                If _UsrCad_FFunc_W Is Nothing Then
                    _UsrCad_FFunc_W = TearOff.UsrCad_FFunc
                End If
                Return _UsrCad_FFunc_W
            End Get
        End Property

        'Esta classe foi gerada pelo Landerex Generator.
        Public ReadOnly Property Anexos_FFunc() As AggregateParameter 
            Get
                If _Anexos_FFunc_W Is Nothing Then
                    _Anexos_FFunc_W = TearOff.Anexos_FFunc
                End If
                Return _Anexos_FFunc_W
            End Get
        End Property

        'Esta classe foi gerada pelo Landerex Generator.
        Public ReadOnly Property Descricao_FFunc() As AggregateParameter 
            Get
                If _Descricao_FFunc_W Is Nothing Then
                    _Descricao_FFunc_W = TearOff.Descricao_FFunc
                End If
                Return _Descricao_FFunc_W
            End Get
        End Property

        'Esta classe foi gerada pelo Landerex Generator.
        Public ReadOnly Property DataTermOcorr_FFunc() As AggregateParameter 
            Get
                If _DataTermOcorr_FFunc_W Is Nothing Then
                    _DataTermOcorr_FFunc_W = TearOff.DataTermOcorr_FFunc
                End If
                Return _DataTermOcorr_FFunc_W
            End Get
        End Property

        'Esta classe foi gerada pelo Landerex Generator.
        Public ReadOnly Property Observacao_FFunc() As AggregateParameter 
            Get
                If _Observacao_FFunc_W Is Nothing Then
                    _Observacao_FFunc_W = TearOff.Observacao_FFunc
                End If
                Return _Observacao_FFunc_W
            End Get
        End Property

        'Esta classe foi gerada pelo Landerex Generator.
        Public ReadOnly Property Sefip_Ffunc() As AggregateParameter 
            Get
                If _Sefip_Ffunc_W Is Nothing Then
                    _Sefip_Ffunc_W = TearOff.Sefip_Ffunc
                End If
                Return _Sefip_Ffunc_W
            End Get
        End Property

        'Esta classe foi gerada pelo Landerex Generator.
        Public ReadOnly Property CAGEDRAIS_FFunc() As AggregateParameter 
            Get
                If _CAGEDRAIS_FFunc_W Is Nothing Then
                    _CAGEDRAIS_FFunc_W = TearOff.CAGEDRAIS_FFunc
                End If
                Return _CAGEDRAIS_FFunc_W
            End Get
        End Property

        'Esta classe foi gerada pelo Landerex Generator.
        Public Sub AggregateClauseReset()

        'Esta classe foi gerada pelo Landerex Generator.
          _NumCapRH_FFunc_W = Nothing
          _NumTOc_FFunc_W = Nothing
          _Num_FFunc_W = Nothing
          _DataOcorr_FFunc_W = Nothing
          _DataCad_FFunc_W = Nothing
          _UsrCad_FFunc_W = Nothing
          _Anexos_FFunc_W = Nothing
          _Descricao_FFunc_W = Nothing
          _DataTermOcorr_FFunc_W = Nothing
          _Observacao_FFunc_W = Nothing
          _Sefip_Ffunc_W = Nothing
          _CAGEDRAIS_FFunc_W = Nothing
            ' The caches are cleared and then the Query's aggregate list is flushed, so the next
            ' property read registers a new entry instead of returning a flushed one.
            Me._entity.Query.FlushAggregateParameters()

        End Sub
	
        ''' <summary>
        ''' Cache slots for the aggregate column properties, separate from the where caches of the
        ''' same names.
        ''' </summary>
        Private _NumCapRH_FFunc_W As AggregateParameter = Nothing
        Private _NumTOc_FFunc_W As AggregateParameter = Nothing
        Private _Num_FFunc_W As AggregateParameter = Nothing
        Private _DataOcorr_FFunc_W As AggregateParameter = Nothing
        Private _DataCad_FFunc_W As AggregateParameter = Nothing
        Private _UsrCad_FFunc_W As AggregateParameter = Nothing
        Private _Anexos_FFunc_W As AggregateParameter = Nothing
        Private _Descricao_FFunc_W As AggregateParameter = Nothing
        Private _DataTermOcorr_FFunc_W As AggregateParameter = Nothing
        Private _Observacao_FFunc_W As AggregateParameter = Nothing
        Private _Sefip_Ffunc_W As AggregateParameter = Nothing
        Private _CAGEDRAIS_FFunc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' The entity whose Query receives the aggregates.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    'Esta classe foi gerada pelo Landerex Generator.
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' One AggregateClause per entity, created on first access and reused, so its caches
            ' span every query made on this instance.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get 
    End Property

    'Esta classe foi gerada pelo Landerex Generator.
    Private _aggregateClause As AggregateClause = Nothing
#End Region	
	
	'Esta classe foi gerada pelo Landerex Generator.
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		' A new command object is built on each call.
		Dim command As UAUADODB.Command = New UAUADODB.CommandClass()
		' campos collects bracketed column names and valores collects one ? placeholder per
		' column, in the same order.
		Dim campos As StringBuilder = New StringBuilder
		Dim valores As StringBuilder = New StringBuilder
		
        ' Text command: the SQL below is sent as written, with positional ? markers bound to the
        ' parameters appended by CreateParameters.
        command.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' The parameter order set here is used for the column list, the placeholder list and the
        ' bound values alike, so all three line up by position.
        CreateParameters(command)

        Dim param As UAUADODB.Parameter
        ' One pass per appended parameter, twelve in all, since CreateParameters always appends
        ' the same twelve.
        For Each param In command.Parameters

            ' The column name comes from the parameter name with "@" removed. Example:
            ' "@Descricao_FFunc" becomes "[Descricao_FFunc],". Parameter names must therefore
            ' equal the column names.
            campos.Append("[")
            campos.Append(param.Name.Replace("@", ""))

            campos.Append("]")
            campos.Append(",")
            ' Each column gets one positional marker. Twelve columns give
            ' "?,?,?,?,?,?,?,?,?,?,?,?," before the trim below.
            valores.Append("?,")

        Next

        ' ToString(0, Length - 1) drops the final comma from both lists. The result is INSERT INTO
        ' [FichaFunc] ([NumCapRH_FFunc],...,[CAGEDRAIS_FFunc]) VALUES (?,...,?) with twelve
        ' columns and twelve markers.
        command.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
                                            QuerySource, _
                                            campos.ToString(0, campos.Length - 1), _
                                            valores.ToString(0, valores.Length - 1))

        ' Returned with its parameters already appended. Values are set on them elsewhere, before
        ' execution.
        Return command
    End Function
	
	'Esta classe foi gerada pelo Landerex Generator.
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        ' Built the same way as the insert command, with all twelve parameters in CreateParameters
        ' order.
        Dim command As UAUADODB.Command = New UAUADODB.CommandClass()

        command.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(command)

        ' The UPDATE text comes from the base GetSQLUpdate, which receives the parameter
        ' collection just filled.
        command.CommandText = Me.GetSQLUpdate(command.Parameters)

        Return command
    End Function
	
	'Esta classe foi gerada pelo Landerex Generator.
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        ' The sql builder is declared but the text is assembled directly in CommandText below.
        Dim sql As StringBuilder = New StringBuilder
        Dim command As UAUADODB.Command = New UAUADODB.CommandClass()

        ' Text command, like insert and update.
        command.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Only the three key columns are appended, in the same order as GetPrimaryKeyFields
        ' returns them.
        command.Parameters.Append(Parameters.NumCapRH_FFunc)
        command.Parameters.Append(Parameters.NumTOc_FFunc)
        command.Parameters.Append(Parameters.Num_FFunc)

        ' The declaration text made from the command's parameters comes first in CommandText. The
        ' DELETE is appended after it, so this line must run after the three Append calls.
        command.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(command)

        ' The key filter comes from the base GetWherePrimaryKey. The table name is bracketed here,
        ' as in the insert.
        command.CommandText += "DELETE FROM [" & QuerySource & "] WHERE " & GetWherePrimaryKey()

        Return command
    End Function
	
	'Esta classe foi gerada pelo Landerex Generator.
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command) 
	
		' The order here fixes the column order of the generated INSERT and its positional values.
		' A column added here must also be added to Parameters and ColumnNames.
		cmd.Parameters.Append(Parameters.NumCapRH_FFunc)
		cmd.Parameters.Append(Parameters.NumTOc_FFunc)
		cmd.Parameters.Append(Parameters.Num_FFunc)
		cmd.Parameters.Append(Parameters.DataOcorr_FFunc)
		cmd.Parameters.Append(Parameters.DataCad_FFunc)
		cmd.Parameters.Append(Parameters.UsrCad_FFunc)
		cmd.Parameters.Append(Parameters.Anexos_FFunc)
		cmd.Parameters.Append(Parameters.Descricao_FFunc)
		cmd.Parameters.Append(Parameters.DataTermOcorr_FFunc)
            ' Observacao_FFunc sits between DataTermOcorr_FFunc and Sefip_Ffunc, and its INSERT
            ' column and placeholder take that same position.
            cmd.Parameters.Append(Parameters.Observacao_FFunc)
		cmd.Parameters.Append(Parameters.Sefip_Ffunc)
		cmd.Parameters.Append(Parameters.CAGEDRAIS_FFunc)
	End Sub
	
	'Esta classe foi gerada pelo Landerex Generator.
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' Three key columns in a fixed order: NumCapRH_FFunc, NumTOc_FFunc, Num_FFunc.
        ' LoadByPrimaryKey, GetDeleteCommand and Delete use the same three.
        Return New String() {ColumnNames.NumCapRH_FFunc, ColumnNames.NumTOc_FFunc, ColumnNames.Num_FFunc}
    End Function

    'Esta classe foi gerada pelo Landerex Generator.
    Public Sub Item(ByVal Index as Int32)
        ' Moves by walking from the first row, so Index is zero-based. Example: Index 3 means
        ' Rewind then three MoveNext calls, which lands on the fourth row. Index >= RowCount walks
        ' RowCount - 1 steps, to the last row. Index <= 0, negatives included, stops at the first
        ' row. Each call costs up to RowCount moves.
        If Index >= MyBase.RowCount Then
            Me.Rewind()

            ' With RowCount 0, any Index of zero or more lands here, and the loop 0 To -2 runs no
            ' times, so only Rewind happens.
            For i as Integer = 0 To MyBase.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then

            ' Negative and zero indexes both end on the first row, with no error.
            Me.Rewind()

        Else

            Me.Rewind()

            ' The loop bound Index - 1 gives exactly Index moves. Example: Index 1 makes one
            ' MoveNext, which lands on the second row.
            For i as Integer = 0 To Index - 1
                Me.MoveNext()
            Next

        End If
    End Sub


#Region "Join Functions"
    ''' <summary>
    ''' Wraps one JoinParameter held by the Query's join list and offers per-column join conditions
    ''' on it.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause

        ''' <summary>
        ''' The JoinParameter is kept by reference, so conditions and result columns added through
        ''' this wrapper land in the stored join.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
             _joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                ' The tear-off wraps the same JoinParameter, not this JoinClause, so it works on
                ' the join's condition dictionary directly.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column of the joined table to the result, by delegating to the JoinParameter.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Removes every result column added from the joined table.
        ''' </summary>
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Protected, so only subclasses can call it. It empties the shared condition dictionary
        ''' and then clears every cached property, so later reads create new conditions instead of
        ''' returning removed ones.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' This clears the dictionary held by the JoinParameter, which affects every JoinClause
            ' wrapper of the same join.
            _joinparameter.JoinConditions.Clear()
            _NumCapRH_FFunc_J = Nothing
            _NumTOc_FFunc_J = Nothing
            _Num_FFunc_J = Nothing
            _DataOcorr_FFunc_J = Nothing
            _DataCad_FFunc_J = Nothing
            _UsrCad_FFunc_J = Nothing
            _Anexos_FFunc_J = Nothing
            _Descricao_FFunc_J = Nothing
            _DataTermOcorr_FFunc_J = Nothing
            _Observacao_FFunc_J = Nothing
            _Sefip_Ffunc_J = Nothing
            _CAGEDRAIS_FFunc_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the join condition for a column, creating it only when no condition is stored
        ''' under the computed name. Operand defaults to Equal.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, _
                                         ByVal ColumnParameter As UAUADODB.Parameter, _
                                         Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim ColumnName As String
            Dim MyJoinCondition As JoinCondition

            ' With no source clause, the key is the bare column name taken from the parameter name
            ' with "@" removed.
            If FromJoinClause Is Nothing Then
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause, the name is qualified by that join's alias. Example: alias
                ' Origem and parameter "@Num_FFunc" give "[Origem].[Num_FFunc]".
                ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' An existing condition under that name is returned unchanged, so an Operand passed on
            ' a repeat call has no effect.
            If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                MyJoinCondition = _joinparameter.JoinConditions(ColumnName)
            Else
                ' Only a new condition takes ColumnParameter and Operand. The third argument is
                ' passed as Nothing.
                MyJoinCondition = New JoinCondition(ColumnName, ColumnParameter, Nothing, Operand)
                _joinparameter.AddJoinCondition(MyJoinCondition)
            End If

            Return MyJoinCondition
        End Function

        ''' <summary>
        ''' Cached per JoinClause instance. JoinsProxy builds a new JoinClause on each indexer read,
        ''' so this cache lasts only as long as the caller keeps the instance, while the condition
        ''' dictionary still prevents duplicates.
        ''' </summary>
        Public ReadOnly Property NumCapRH_FFunc() As JoinCondition
            Get
                ' A cache miss goes to the tear-off, which returns the stored condition if the
                ' dictionary already has it.
                If _NumCapRH_FFunc_J Is Nothing Then
                    _NumCapRH_FFunc_J = TearOff.NumCapRH_FFunc
                End If
                Return _NumCapRH_FFunc_J
            End Get
        End Property

        Public ReadOnly Property NumTOc_FFunc() As JoinCondition
            Get
                If _NumTOc_FFunc_J Is Nothing Then
                    _NumTOc_FFunc_J = TearOff.NumTOc_FFunc
                End If
                Return _NumTOc_FFunc_J
            End Get
        End Property

        Public ReadOnly Property Num_FFunc() As JoinCondition
            Get
                If _Num_FFunc_J Is Nothing Then
                    _Num_FFunc_J = TearOff.Num_FFunc
                End If
                Return _Num_FFunc_J
            End Get
        End Property

        Public ReadOnly Property DataOcorr_FFunc() As JoinCondition
            Get
                If _DataOcorr_FFunc_J Is Nothing Then
                    _DataOcorr_FFunc_J = TearOff.DataOcorr_FFunc
                End If
                Return _DataOcorr_FFunc_J
            End Get
        End Property

        Public ReadOnly Property DataCad_FFunc() As JoinCondition
            Get
                If _DataCad_FFunc_J Is Nothing Then
                    _DataCad_FFunc_J = TearOff.DataCad_FFunc
                End If
                Return _DataCad_FFunc_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_FFunc() As JoinCondition
            Get
                If _UsrCad_FFunc_J Is Nothing Then
                    _UsrCad_FFunc_J = TearOff.UsrCad_FFunc
                End If
                Return _UsrCad_FFunc_J
            End Get
        End Property

        Public ReadOnly Property Anexos_FFunc() As JoinCondition
            Get
                If _Anexos_FFunc_J Is Nothing Then
                    _Anexos_FFunc_J = TearOff.Anexos_FFunc
                End If
                Return _Anexos_FFunc_J
            End Get
        End Property

        Public ReadOnly Property Descricao_FFunc() As JoinCondition
            Get
                If _Descricao_FFunc_J Is Nothing Then
                    _Descricao_FFunc_J = TearOff.Descricao_FFunc
                End If
                Return _Descricao_FFunc_J
            End Get
        End Property

        Public ReadOnly Property DataTermOcorr_FFunc() As JoinCondition
            Get
                If _DataTermOcorr_FFunc_J Is Nothing Then
                    _DataTermOcorr_FFunc_J = TearOff.DataTermOcorr_FFunc
                End If
                Return _DataTermOcorr_FFunc_J
            End Get
        End Property

        Public ReadOnly Property Observacao_FFunc() As JoinCondition
            Get
                If _Observacao_FFunc_J Is Nothing Then
                    _Observacao_FFunc_J = TearOff.Observacao_FFunc
                End If
                Return _Observacao_FFunc_J
            End Get
        End Property

        Public ReadOnly Property Sefip_Ffunc() As JoinCondition
            Get
                If _Sefip_Ffunc_J Is Nothing Then
                    _Sefip_Ffunc_J = TearOff.Sefip_Ffunc
                End If
                Return _Sefip_Ffunc_J
            End Get
        End Property

        Public ReadOnly Property CAGEDRAIS_FFunc() As JoinCondition
            Get
                If _CAGEDRAIS_FFunc_J Is Nothing Then
                    _CAGEDRAIS_FFunc_J = TearOff.CAGEDRAIS_FFunc
                End If
                Return _CAGEDRAIS_FFunc_J
            End Get
        End Property


#Region "TearOff's"
        ''' <summary>
        ''' Creates or fetches one condition per column in the JoinParameter's dictionary, keyed by
        ''' the bare column-name constant.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' Stores the JoinParameter itself; the field name _clause is shared with the other
            ''' tear-offs.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumCapRH_FFunc() As JoinCondition
                Get
                    Dim MyJoinCondition As JoinCondition

                    ' The lookup key is the ColumnNames constant, such as "NumCapRH_FFunc",
                    ' without an alias.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumCapRH_FFunc) Then
                        MyJoinCondition = _clause.JoinConditions(ColumnNames.NumCapRH_FFunc)
                    Else
                        ' The table name "FichaFunc" is written literally. This tear-off holds
                        ' only the JoinParameter, so it has no entity from which to read
                        ' QuerySource.
                        MyJoinCondition = New JoinCondition(ColumnNames.NumCapRH_FFunc, Parameters.NumCapRH_FFunc, "", WhereParameter.Operand.Equal, False, Nothing, "FichaFunc")
                        ' Stored in the dictionary, so the next read for this column finds it at
                        ' the lookup above.
                        _clause.AddJoinCondition(MyJoinCondition)
                    End If

                    Return MyJoinCondition
                End Get
            End Property

            Public ReadOnly Property NumTOc_FFunc() As JoinCondition
                Get
                    Dim MyJoinCondition As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumTOc_FFunc) Then
                        MyJoinCondition = _clause.JoinConditions(ColumnNames.NumTOc_FFunc)
                    Else
                        MyJoinCondition = New JoinCondition(ColumnNames.NumTOc_FFunc, Parameters.NumTOc_FFunc, "", WhereParameter.Operand.Equal, False, Nothing, "FichaFunc")
                        _clause.AddJoinCondition(MyJoinCondition)
                    End If

                    Return MyJoinCondition
                End Get
            End Property

            Public ReadOnly Property Num_FFunc() As JoinCondition
                Get
                    Dim MyJoinCondition As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_FFunc) Then
                        MyJoinCondition = _clause.JoinConditions(ColumnNames.Num_FFunc)
                    Else
                        MyJoinCondition = New JoinCondition(ColumnNames.Num_FFunc, Parameters.Num_FFunc, "", WhereParameter.Operand.Equal, False, Nothing, "FichaFunc")
                        _clause.AddJoinCondition(MyJoinCondition)
                    End If

                    Return MyJoinCondition
                End Get
            End Property

            Public ReadOnly Property DataOcorr_FFunc() As JoinCondition
                Get
                    Dim MyJoinCondition As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataOcorr_FFunc) Then
                        MyJoinCondition = _clause.JoinConditions(ColumnNames.DataOcorr_FFunc)
                    Else
                        MyJoinCondition = New JoinCondition(ColumnNames.DataOcorr_FFunc, Parameters.DataOcorr_FFunc, "", WhereParameter.Operand.Equal, False, Nothing, "FichaFunc")
                        _clause.AddJoinCondition(MyJoinCondition)
                    End If

                    Return MyJoinCondition
                End Get
            End Property

            Public ReadOnly Property DataCad_FFunc() As JoinCondition
                Get
                    Dim MyJoinCondition As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_FFunc) Then
                        MyJoinCondition = _clause.JoinConditions(ColumnNames.DataCad_FFunc)
                    Else
                        MyJoinCondition = New JoinCondition(ColumnNames.DataCad_FFunc, Parameters.DataCad_FFunc, "", WhereParameter.Operand.Equal, False, Nothing, "FichaFunc")
                        _clause.AddJoinCondition(MyJoinCondition)
                    End If

                    Return MyJoinCondition
                End Get
            End Property

            Public ReadOnly Property UsrCad_FFunc() As JoinCondition
                Get
                    Dim MyJoinCondition As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_FFunc) Then
                        MyJoinCondition = _clause.JoinConditions(ColumnNames.UsrCad_FFunc)
                    Else
                        MyJoinCondition = New JoinCondition(ColumnNames.UsrCad_FFunc, Parameters.UsrCad_FFunc, "", WhereParameter.Operand.Equal, False, Nothing, "FichaFunc")
                        _clause.AddJoinCondition(MyJoinCondition)
                    End If

                    Return MyJoinCondition
                End Get
            End Property

            Public ReadOnly Property Anexos_FFunc() As JoinCondition
                Get
                    Dim MyJoinCondition As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.Anexos_FFunc) Then
                        MyJoinCondition = _clause.JoinConditions(ColumnNames.Anexos_FFunc)
                    Else
                        MyJoinCondition = New JoinCondition(ColumnNames.Anexos_FFunc, Parameters.Anexos_FFunc, "", WhereParameter.Operand.Equal, False, Nothing, "FichaFunc")
                        _clause.AddJoinCondition(MyJoinCondition)
                    End If

                    Return MyJoinCondition
                End Get
            End Property

            Public ReadOnly Property Descricao_FFunc() As JoinCondition
                Get
                    Dim MyJoinCondition As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.Descricao_FFunc) Then
                        MyJoinCondition = _clause.JoinConditions(ColumnNames.Descricao_FFunc)
                    Else
                        MyJoinCondition = New JoinCondition(ColumnNames.Descricao_FFunc, Parameters.Descricao_FFunc, "", WhereParameter.Operand.Equal, False, Nothing, "FichaFunc")
                        _clause.AddJoinCondition(MyJoinCondition)
                    End If

                    Return MyJoinCondition
                End Get
            End Property

            Public ReadOnly Property DataTermOcorr_FFunc() As JoinCondition
                Get
                    Dim MyJoinCondition As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataTermOcorr_FFunc) Then
                        MyJoinCondition = _clause.JoinConditions(ColumnNames.DataTermOcorr_FFunc)
                    Else
                        MyJoinCondition = New JoinCondition(ColumnNames.DataTermOcorr_FFunc, Parameters.DataTermOcorr_FFunc, "", WhereParameter.Operand.Equal, False, Nothing, "FichaFunc")
                        _clause.AddJoinCondition(MyJoinCondition)
                    End If

                    Return MyJoinCondition
                End Get
            End Property

            Public ReadOnly Property Observacao_FFunc() As JoinCondition
                Get
                    Dim MyJoinCondition As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.Observacao_FFunc) Then
                        MyJoinCondition = _clause.JoinConditions(ColumnNames.Observacao_FFunc)
                    Else
                        MyJoinCondition = New JoinCondition(ColumnNames.Observacao_FFunc, Parameters.Observacao_FFunc, "", WhereParameter.Operand.Equal, False, Nothing, "FichaFunc")
                        _clause.AddJoinCondition(MyJoinCondition)
                    End If

                    Return MyJoinCondition
                End Get
            End Property

            Public ReadOnly Property Sefip_Ffunc() As JoinCondition
                Get
                    Dim MyJoinCondition As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.Sefip_Ffunc) Then
                        MyJoinCondition = _clause.JoinConditions(ColumnNames.Sefip_Ffunc)
                    Else
                        MyJoinCondition = New JoinCondition(ColumnNames.Sefip_Ffunc, Parameters.Sefip_Ffunc, "", WhereParameter.Operand.Equal, False, Nothing, "FichaFunc")
                        _clause.AddJoinCondition(MyJoinCondition)
                    End If

                    Return MyJoinCondition
                End Get
            End Property

            Public ReadOnly Property CAGEDRAIS_FFunc() As JoinCondition
                Get
                    Dim MyJoinCondition As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.CAGEDRAIS_FFunc) Then
                        MyJoinCondition = _clause.JoinConditions(ColumnNames.CAGEDRAIS_FFunc)
                    Else
                        MyJoinCondition = New JoinCondition(ColumnNames.CAGEDRAIS_FFunc, Parameters.CAGEDRAIS_FFunc, "", WhereParameter.Operand.Equal, False, Nothing, "FichaFunc")
                        _clause.AddJoinCondition(MyJoinCondition)
                    End If

                    Return MyJoinCondition
                End Get
            End Property

            ''' <summary>
            ''' The join whose conditions this tear-off reads and adds to.
            ''' </summary>
            Private _clause as JoinParameter
        End Class
#End Region

        ''' <summary>
        ''' Per-column cache slots. ClearJoinConditions resets all twelve.
        ''' </summary>
        Private _NumCapRH_FFunc_J As JoinCondition = Nothing 
        Private _NumTOc_FFunc_J As JoinCondition = Nothing 
        Private _Num_FFunc_J As JoinCondition = Nothing 
        Private _DataOcorr_FFunc_J As JoinCondition = Nothing 
        Private _DataCad_FFunc_J As JoinCondition = Nothing 
        Private _UsrCad_FFunc_J As JoinCondition = Nothing 
        Private _Anexos_FFunc_J As JoinCondition = Nothing 
        Private _Descricao_FFunc_J As JoinCondition = Nothing 
        Private _DataTermOcorr_FFunc_J As JoinCondition = Nothing 
        Private _Observacao_FFunc_J As JoinCondition = Nothing 
        Private _Sefip_Ffunc_J As JoinCondition = Nothing 
        Private _CAGEDRAIS_FFunc_J As JoinCondition = Nothing 

        ''' <summary>
        ''' The wrapped join. Every condition and result column made by this clause goes into it.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff as TearOffJoinParameter
    End Class

    ''' <summary>
    ''' A join list whose default indexer hands out JoinClause wrappers by alias.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        Default Public ReadOnly Property JoinClauseByAlias(ByVal JoinedAlias As String) As JoinClause
            Get
                ' A new JoinClause is built on every read, even for the same alias.
                If Me.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' An unknown alias gives Nothing, so callers must check before using the
                    ' clause.
                    Return Nothing
                End If

            End Get
        End Property
    End Class

                
    ''' <summary>
    ''' Created lazily by Joins; Nothing means the Query has not been given a join list yet.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    Public ReadOnly Property Joins As JoinsProxy
        Get
            ' On first access, the new list is handed to Query.SetJoins once. Later reads return
            ' the same list, so joins added through it stay attached.
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' This runs only when _joins was Nothing.
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

#End Region

    'Esta classe foi gerada pelo Landerex Generator.
    Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
	
    'Esta classe foi gerada pelo Landerex Generator.
    Public Function LoadAll() As Boolean
        ' No parameters are needed, so Nothing is passed for the list.
        Dim parameters As System.Collections.Specialized.ListDictionary = Nothing
        ' Builds the text SELECT * FROM FichaFunc with no brackets around the table name and no
        ' filter, and returns the base result.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

    'Esta classe foi gerada pelo Landerex Generator.
    Public Overridable Function LoadByPrimaryKey(ByVal NumCapRH_FFunc As Int32, ByVal NumTOc_FFunc As Byte, ByVal Num_FFunc As Int16) As Boolean
        ' The keys of this list are the Parameter objects and the values are the arguments, in
        ' primary-key order.
        Dim listParameters As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary()
        Dim SqlComm As String = ""

        ' The argument types Int32, Byte and Int16 match the Int, TinyInt and SmallInt parameters
        ' made in Parameters.
        listParameters.Add(Parameters.NumCapRH_FFunc, NumCapRH_FFunc)
        listParameters.Add(Parameters.NumTOc_FFunc, NumTOc_FFunc)
        listParameters.Add(Parameters.Num_FFunc, Num_FFunc)
        ' The declaration text is built from the list first, and the SELECT is appended after it.
        SqlComm = UAUADODBUtil.CriaDeclaracaoParametros(listParameters)

        ' The table name is bracketed here, unlike LoadAll.
        SqlComm += "SELECT * FROM [" & Me.QuerySource & "] WHERE " 
        SqlComm += Me.GetWherePrimaryKey()

        ' Returns the Boolean result of the base LoadFromSql with the same parameter list.
        Return MyBase.LoadFromSql(SqlComm, listParameters, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    'Esta classe foi gerada pelo Landerex Generator.
    Private fields As new MyFields()

    'Esta classe foi gerada pelo Landerex Generator.
    Public Overridable Property NumCapRH_FFunc As Int32
        Get
            ' Reads the current row through the base typed getter. The Field slot from fields and
            ' the column name go to GetField together; each typed property pairs its own slot with
            ' its own column.
            Return MyBase.GetInteger( _
                MyBase.GetField(fields.NumCapRH_FFunc, ColumnNames.NumCapRH_FFunc))
        End Get
        Set(ByVal Value As Int32)
            ' Writes into the current row, so a row must be current, either loaded or added with
            ' AddNew.
            MyBase.SetInteger( _
                MyBase.GetField(fields.NumCapRH_FFunc, ColumnNames.NumCapRH_FFunc), Value)
        End Set
    End Property

    'Esta classe foi gerada pelo Landerex Generator.
    Public Overridable Property NumTOc_FFunc As Byte
        Get
            ' Byte getter for a TinyInt column; the setter below takes a Byte as well.
            Return MyBase.GetByte( _
                MyBase.GetField(fields.NumTOc_FFunc, ColumnNames.NumTOc_FFunc))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte( _
                MyBase.GetField(fields.NumTOc_FFunc, ColumnNames.NumTOc_FFunc), Value)
        End Set
    End Property

    'Esta classe foi gerada pelo Landerex Generator.
    Public Overridable Property Num_FFunc As Int16
        Get
            Return MyBase.GetShort( _
                MyBase.GetField(fields.Num_FFunc, ColumnNames.Num_FFunc))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort( _
                MyBase.GetField(fields.Num_FFunc, ColumnNames.Num_FFunc), Value)
        End Set
    End Property

    'Esta classe foi gerada pelo Landerex Generator.
    Public Overridable Property DataOcorr_FFunc As DateTime
        Get
            ' DateTime getter. GetInfoData reads this column without a null check, unlike the four
            ' nullable columns.
            Return MyBase.GetDateTime( _
                MyBase.GetField(fields.DataOcorr_FFunc, ColumnNames.DataOcorr_FFunc))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime( _
                MyBase.GetField(fields.DataOcorr_FFunc, ColumnNames.DataOcorr_FFunc), Value)
        End Set
    End Property

    'Esta classe foi gerada pelo Landerex Generator.
    Public Overridable Property DataCad_FFunc As DateTime
        Get
            Return MyBase.GetDateTime( _
                MyBase.GetField(fields.DataCad_FFunc, ColumnNames.DataCad_FFunc))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime( _
                MyBase.GetField(fields.DataCad_FFunc, ColumnNames.DataCad_FFunc), Value)
        End Set
    End Property

    'Esta classe foi gerada pelo Landerex Generator.
    Public Overridable Property UsrCad_FFunc As String
        Get
            ' String getter for the VarChar column of size 8.
            Return MyBase.GetString( _
                MyBase.GetField(fields.UsrCad_FFunc, ColumnNames.UsrCad_FFunc))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString( _
                MyBase.GetField(fields.UsrCad_FFunc, ColumnNames.UsrCad_FFunc), Value)
        End Set
    End Property

    'Esta classe foi gerada pelo Landerex Generator.
    Public Overridable Property Anexos_FFunc As Byte
        Get
            Return MyBase.GetByte( _
                MyBase.GetField(fields.Anexos_FFunc, ColumnNames.Anexos_FFunc))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte( _
                MyBase.GetField(fields.Anexos_FFunc, ColumnNames.Anexos_FFunc), Value)
        End Set
    End Property

    'Esta classe foi gerada pelo Landerex Generator.
    Public Overridable Property Descricao_FFunc As String
        Get
            Return MyBase.GetString( _
                MyBase.GetField(fields.Descricao_FFunc, ColumnNames.Descricao_FFunc))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString( _
                MyBase.GetField(fields.Descricao_FFunc, ColumnNames.Descricao_FFunc), Value)
        End Set
    End Property

    'Esta classe foi gerada pelo Landerex Generator.
    Public Overridable Property DataTermOcorr_FFunc As DateTime
        Get
            Return MyBase.GetDateTime( _
                MyBase.GetField(fields.DataTermOcorr_FFunc, ColumnNames.DataTermOcorr_FFunc))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime( _
                MyBase.GetField(fields.DataTermOcorr_FFunc, ColumnNames.DataTermOcorr_FFunc), Value)
        End Set
    End Property

    'Esta classe foi gerada pelo Landerex Generator.
    Public Overridable Property Observacao_FFunc As String
        Get
            Return MyBase.GetString( _
                MyBase.GetField(fields.Observacao_FFunc, ColumnNames.Observacao_FFunc))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString( _
                MyBase.GetField(fields.Observacao_FFunc, ColumnNames.Observacao_FFunc), Value)
        End Set
    End Property

    'Esta classe foi gerada pelo Landerex Generator.
    Public Overridable Property Sefip_Ffunc As Boolean
        Get
            ' Boolean getter for the Bit column Sefip_Ffunc.
            Return MyBase.GetBoolean( _
                MyBase.GetField(fields.Sefip_Ffunc, ColumnNames.Sefip_Ffunc))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean( _
                MyBase.GetField(fields.Sefip_Ffunc, ColumnNames.Sefip_Ffunc), Value)
        End Set
    End Property

    'Esta classe foi gerada pelo Landerex Generator.
    Public Overridable Property CAGEDRAIS_FFunc As Boolean
        Get
            Return MyBase.GetBoolean( _
                MyBase.GetField(fields.CAGEDRAIS_FFunc, ColumnNames.CAGEDRAIS_FFunc))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean( _
                MyBase.GetField(fields.CAGEDRAIS_FFunc, ColumnNames.CAGEDRAIS_FFunc), Value)
        End Set
    End Property

	'Esta classe foi gerada pelo Landerex Generator.
    Public Overridable Property s_NumCapRH_FFunc As String
        Get
            ' A NULL column reads as the empty string, and the field itself is not read.
            If Me.IsColumnNull(ColumnNames.NumCapRH_FFunc) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString( _
                    MyBase.GetField(fields.NumCapRH_FFunc, ColumnNames.NumCapRH_FFunc))
            End If
        End Get
        Set(ByVal Value As String)
            ' Under VB string comparison Nothing equals String.Empty, so assigning either one sets
            ' the column to NULL. Example: s_NumCapRH_FFunc = "" nulls it, and reading it back
            ' gives "" again.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumCapRH_FFunc)
            Else
                ' Any other text is converted by SetIntegerAsString and stored through the typed
                ' property setter.
                Me.NumCapRH_FFunc = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    'Esta classe foi gerada pelo Landerex Generator.
    Public Overridable Property s_NumTOc_FFunc As String
        Get
            If Me.IsColumnNull(ColumnNames.NumTOc_FFunc) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString( _
                    MyBase.GetField(fields.NumTOc_FFunc, ColumnNames.NumTOc_FFunc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumTOc_FFunc)
            Else
                ' Byte conversion; the result goes through the NumTOc_FFunc setter.
                Me.NumTOc_FFunc = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    'Esta classe foi gerada pelo Landerex Generator.
    Public Overridable Property s_Num_FFunc As String
        Get
            If Me.IsColumnNull(ColumnNames.Num_FFunc) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString( _
                    MyBase.GetField(fields.Num_FFunc, ColumnNames.Num_FFunc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Num_FFunc)
            Else
                Me.Num_FFunc = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    'Esta classe foi gerada pelo Landerex Generator.
    Public Overridable Property s_DataOcorr_FFunc As String
        Get
            If Me.IsColumnNull(ColumnNames.DataOcorr_FFunc) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString( _
                    MyBase.GetField(fields.DataOcorr_FFunc, ColumnNames.DataOcorr_FFunc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DataOcorr_FFunc)
            Else
                ' The text is turned into a DateTime by SetDateTimeAsString before being stored.
                Me.DataOcorr_FFunc = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    'Esta classe foi gerada pelo Landerex Generator.
    Public Overridable Property s_DataCad_FFunc As String
        Get
            If Me.IsColumnNull(ColumnNames.DataCad_FFunc) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString( _
                    MyBase.GetField(fields.DataCad_FFunc, ColumnNames.DataCad_FFunc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DataCad_FFunc)
            Else
                Me.DataCad_FFunc = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    'Esta classe foi gerada pelo Landerex Generator.
    Public Overridable Property s_UsrCad_FFunc As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrCad_FFunc) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString( _
                    MyBase.GetField(fields.UsrCad_FFunc, ColumnNames.UsrCad_FFunc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.UsrCad_FFunc)
            Else
                ' Even for a string column, the empty string never reaches the column: it becomes
                ' NULL instead.
                Me.UsrCad_FFunc = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    'Esta classe foi gerada pelo Landerex Generator.
    Public Overridable Property s_Anexos_FFunc As String
        Get
            If Me.IsColumnNull(ColumnNames.Anexos_FFunc) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString( _
                    MyBase.GetField(fields.Anexos_FFunc, ColumnNames.Anexos_FFunc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Anexos_FFunc)
            Else
                Me.Anexos_FFunc = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    'Esta classe foi gerada pelo Landerex Generator.
    Public Overridable Property s_Descricao_FFunc As String
        Get
            If Me.IsColumnNull(ColumnNames.Descricao_FFunc) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString( _
                    MyBase.GetField(fields.Descricao_FFunc, ColumnNames.Descricao_FFunc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Descricao_FFunc)
            Else
                Me.Descricao_FFunc = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    'Esta classe foi gerada pelo Landerex Generator.
    Public Overridable Property s_DataTermOcorr_FFunc As String
        Get
            If Me.IsColumnNull(ColumnNames.DataTermOcorr_FFunc) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString( _
                    MyBase.GetField(fields.DataTermOcorr_FFunc, ColumnNames.DataTermOcorr_FFunc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DataTermOcorr_FFunc)
            Else
                Me.DataTermOcorr_FFunc = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    'Esta classe foi gerada pelo Landerex Generator.
    Public Overridable Property s_Observacao_FFunc As String
        Get
            If Me.IsColumnNull(ColumnNames.Observacao_FFunc) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString( _
                    MyBase.GetField(fields.Observacao_FFunc, ColumnNames.Observacao_FFunc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Observacao_FFunc)
            Else
                Me.Observacao_FFunc = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    'Esta classe foi gerada pelo Landerex Generator.
    Public Overridable Property s_Sefip_Ffunc As String
        Get
            If Me.IsColumnNull(ColumnNames.Sefip_Ffunc) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString( _
                    MyBase.GetField(fields.Sefip_Ffunc, ColumnNames.Sefip_Ffunc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Sefip_Ffunc)
            Else
                ' Boolean text is converted by SetBooleanAsString; the empty string again means
                ' NULL.
                Me.Sefip_Ffunc = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property

    'Esta classe foi gerada pelo Landerex Generator.
    Public Overridable Property s_CAGEDRAIS_FFunc As String
        Get
            If Me.IsColumnNull(ColumnNames.CAGEDRAIS_FFunc) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString( _
                    MyBase.GetField(fields.CAGEDRAIS_FFunc, ColumnNames.CAGEDRAIS_FFunc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CAGEDRAIS_FFunc)
            Else
                Me.CAGEDRAIS_FFunc = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property

	'Esta classe foi gerada pelo Landerex Generator.
    Private class MyFields
        ''' <summary>
        ''' One Field slot per column, passed to GetField with the matching column name by every
        ''' typed property.
        ''' </summary>
        Public Property NumCapRH_FFunc As Field
        Public Property NumTOc_FFunc As Field
        Public Property Num_FFunc As Field
        Public Property DataOcorr_FFunc As Field
        Public Property DataCad_FFunc As Field
        Public Property UsrCad_FFunc As Field
        Public Property Anexos_FFunc As Field
        Public Property Descricao_FFunc As Field
        Public Property DataTermOcorr_FFunc As Field
        Public Property Observacao_FFunc As Field
        Public Property Sefip_Ffunc As Field
        Public Property CAGEDRAIS_FFunc As Field
    End Class

	'Esta classe foi gerada pelo Landerex Generator.
    <System.Runtime.InteropServices.ComVisible(False)> _
	Public Class Parameters

		''' <summary>
		''' Every read of these shared properties calls the factory again. Each caller gets its own
		''' parameter, named "@" plus the column name.
		''' </summary>
		Public Shared ReadOnly Property NumCapRH_FFunc As Parameter
            Get
                ' The name after "@" must equal the column name, because GetInsertCommand and
                ' AddJoinCondition derive column names by removing "@". Fixed-size types pass size
                ' 0.
                Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH_FFunc", SqlDbType.Int, 0)
            End Get
        End Property

		Public Shared ReadOnly Property NumTOc_FFunc As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumTOc_FFunc", SqlDbType.TinyInt, 0)
            End Get
        End Property

		Public Shared ReadOnly Property Num_FFunc As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_FFunc", SqlDbType.SmallInt, 0)
            End Get
        End Property

		Public Shared ReadOnly Property DataOcorr_FFunc As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataOcorr_FFunc", SqlDbType.DateTime, 0)
            End Get
        End Property

		Public Shared ReadOnly Property DataCad_FFunc As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_FFunc", SqlDbType.DateTime, 0)
            End Get
        End Property

		Public Shared ReadOnly Property UsrCad_FFunc As Parameter
            Get
                ' Size 8 for the VarChar column UsrCad_FFunc.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_FFunc", SqlDbType.VarChar, 8)
            End Get
        End Property

		Public Shared ReadOnly Property Anexos_FFunc As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_FFunc", SqlDbType.TinyInt, 0)
            End Get
        End Property

		Public Shared ReadOnly Property Descricao_FFunc As Parameter
            Get
                ' Size 1000 for Descricao_FFunc.
                Return UAUADODBUtil.CriaADODBAParameter("@Descricao_FFunc", SqlDbType.VarChar, 1000)
            End Get
        End Property

		Public Shared ReadOnly Property DataTermOcorr_FFunc As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataTermOcorr_FFunc", SqlDbType.DateTime, 0)
            End Get
        End Property

		Public Shared ReadOnly Property Observacao_FFunc As Parameter
            Get
                ' Size 200 for Observacao_FFunc.
                Return UAUADODBUtil.CriaADODBAParameter("@Observacao_FFunc", SqlDbType.VarChar, 200)
            End Get
        End Property

		Public Shared ReadOnly Property Sefip_Ffunc As Parameter
            Get
                ' Bit parameter; the two Boolean columns are the only ones using it.
                Return UAUADODBUtil.CriaADODBAParameter("@Sefip_Ffunc", SqlDbType.Bit, 0)
            End Get
        End Property

		Public Shared ReadOnly Property CAGEDRAIS_FFunc As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CAGEDRAIS_FFunc", SqlDbType.Bit, 0)
            End Get
        End Property

	End Class

	'Esta classe foi gerada pelo Landerex Generator.
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1812")> _
    <Microsoft.VisualBasic.ComClass()> _
    Public Class FichaFuncColumnNames

        ''' <summary>
        ''' Instance properties returning the same strings as the ColumnNames constants, so the two
        ''' classes must be kept identical.
        ''' </summary>
        Public ReadOnly Property NumCapRH_FFunc As String
            Get
                Return "NumCapRH_FFunc"
            End Get
        End Property

        Public ReadOnly Property NumTOc_FFunc As String
            Get
                Return "NumTOc_FFunc"
            End Get
        End Property

        Public ReadOnly Property Num_FFunc As String
            Get
                Return "Num_FFunc"
            End Get
        End Property

        Public ReadOnly Property DataOcorr_FFunc As String
            Get
                Return "DataOcorr_FFunc"
            End Get
        End Property

        Public ReadOnly Property DataCad_FFunc As String
            Get
                Return "DataCad_FFunc"
            End Get
        End Property

        Public ReadOnly Property UsrCad_FFunc As String
            Get
                Return "UsrCad_FFunc"
            End Get
        End Property

        Public ReadOnly Property Anexos_FFunc As String
            Get
                Return "Anexos_FFunc"
            End Get
        End Property

        Public ReadOnly Property Descricao_FFunc As String
            Get
                Return "Descricao_FFunc"
            End Get
        End Property

        Public ReadOnly Property DataTermOcorr_FFunc As String
            Get
                Return "DataTermOcorr_FFunc"
            End Get
        End Property

        Public ReadOnly Property Observacao_FFunc As String
            Get
                Return "Observacao_FFunc"
            End Get
        End Property

        Public ReadOnly Property Sefip_Ffunc As String
            Get
                Return "Sefip_Ffunc"
            End Get
        End Property

        Public ReadOnly Property CAGEDRAIS_FFunc As String
            Get
                Return "CAGEDRAIS_FFunc"
            End Get
        End Property

    End Class

    'Esta classe foi gerada pelo Landerex Generator.
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames

        ''' <summary>
        ''' These constants serve as keys for where, aggregate and join conditions and in
        ''' GetPrimaryKeyFields. Each must equal its parameter name without "@".
        ''' </summary>
        Public Const NumCapRH_FFunc As String = "NumCapRH_FFunc"
        Public Const NumTOc_FFunc As String = "NumTOc_FFunc"
        Public Const Num_FFunc As String = "Num_FFunc"
        Public Const DataOcorr_FFunc As String = "DataOcorr_FFunc"
        Public Const DataCad_FFunc As String = "DataCad_FFunc"
        Public Const UsrCad_FFunc As String = "UsrCad_FFunc"
        Public Const Anexos_FFunc As String = "Anexos_FFunc"
        Public Const Descricao_FFunc As String = "Descricao_FFunc"
        Public Const DataTermOcorr_FFunc As String = "DataTermOcorr_FFunc"
        Public Const Observacao_FFunc As String = "Observacao_FFunc"
        Public Const Sefip_Ffunc As String = "Sefip_Ffunc"
        Public Const CAGEDRAIS_FFunc As String = "CAGEDRAIS_FFunc"

    End Class
    ''' <summary>
    ''' Cache for the single instance returned by ColumnNamesCOM.
    ''' </summary>
    Private _columnNames As FichaFuncColumnNames = Nothing 
    ''' <summary>
    ''' Creates the instance on the first call; later calls return the same object.
    ''' </summary>
    Public Function ColumnNamesCOM() As FichaFuncColumnNames
        If (_columnNames Is Nothing) Then
            _columnNames = new FichaFuncColumnNames()
        End If
        Return _columnNames
    End Function
	
	
    'INCLUÍDO PELO LANDEREX.
    ''' <summary>
    ''' Insere o registro corrente.
    ''' </summary>
    Public Sub Insert(ByVal objFichaFuncInfo As FichaFuncInfo)

        ' Validation runs before the base insert. If ValidaDados throws, MyBase.Insert is never
        ' reached.
        Try
            ValidaDados(objFichaFuncInfo)
            ' The base Insert receives the same Info object that passed validation.
            MyBase.Insert(objFichaFuncInfo)

        Catch ex As Exception
            ' Throw with no argument rethrows the caught exception as it is, including any
            ' ExceptionValoresInvalidos from validation.
            Throw
        End Try

    End Sub
    'INCLUÍDO PELO LANDEREX.
    ''' <summary>
    ''' Altera o registro corrente.
    ''' </summary>
    Public Sub Alter(ByVal objFichaFuncInfo As FichaFuncInfo)

        ' Same order as Insert: validation first, then the base Alter.
        Try
            ValidaDados(objFichaFuncInfo)
            MyBase.Alter(objFichaFuncInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Apaga o registro corrente.
    ''' </summary>
    Public Sub Delete(ByVal NumCapRH_FFunc As Integer, NumTOc_FFunc As Byte, Num_FFunc As Short)

		
		Try
            ' Called here and again inside the Info overload, so it runs twice for one delete.
            ValidaDELETE(NumCapRH_FFunc, NumTOc_FFunc, Num_FFunc)
		
            Dim objFichaFuncInfo As FichaFuncInfo

            ' Only the three key fields are filled; the rest keep their defaults, and the Info
            ' overload reads only the key.
            objFichaFuncInfo = new FichaFuncInfo()

            objFichaFuncInfo.NumCapRH_FFunc = NumCapRH_FFunc
            objFichaFuncInfo.NumTOc_FFunc = NumTOc_FFunc
            objFichaFuncInfo.Num_FFunc = Num_FFunc

            ' Delegates to the overload that takes FichaFuncInfo.
            Delete(objFichaFuncInfo)


        Catch ex As Exception
            Throw
        End Try

    End Sub

    'INCLUÍDO PELO LANDEREX.

    ''' <summary>
    ''' Exclui FROM FichaFunc conforme objFichaFuncInfo.
    ''' </summary>
    Public Sub Delete(ByVal objFichaFuncInfo As FichaFuncInfo)
        ' Created on every call, though the steps below run only on the base class through MyBase
        ' and Me.
        Dim objFichaFunc As FichaFunc = New FichaFunc()

        Try
            ' Checks the key values taken from the Info before the base delete.
            ValidaDELETE(objFichaFuncInfo.NumCapRH_FFunc, objFichaFuncInfo.NumTOc_FFunc, objFichaFuncInfo.Num_FFunc)
            ' The Info is passed to the base Delete as Info.
            MyBase.Delete(CType(objFichaFuncInfo, Info))
            ' After the base delete, the matching row is also removed from the rows held in
            ' memory; with no rows loaded, there is nothing to remove.
            If MyBase.RowCount <> 0 Then
                ' Saves the cursor and filter, because FindByPrimaryKey moves the cursor and the
                ' caller's position must come back afterwards.
                MyBase.ArmazenarPosicaoEFiltro()

                Dim _objFichaFuncInfo As FichaFuncInfo

                ' A new Info carrying only the three key fields is what FindByPrimaryKey receives.
                _objFichaFuncInfo = New FichaFuncInfo()

                _objFichaFuncInfo.NumCapRH_FFunc = objFichaFuncInfo.NumCapRH_FFunc
                _objFichaFuncInfo.NumTOc_FFunc = objFichaFuncInfo.NumTOc_FFunc
                _objFichaFuncInfo.Num_FFunc = objFichaFuncInfo.Num_FFunc

                ' Positions the view on the row with that key; EOF afterwards means no loaded row
                ' matched.
                MyBase.FindByPrimaryKey(CType(_objFichaFuncInfo, Info))
                ' When no loaded row matches, nothing is removed and only the restore below runs.
                If Not Me.DefaultView.EOF Then
                    ' Removes only the current row, the one found, then accepts that change so it
                    ' is not sent to the database again.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' Runs whether or not the row was found, so position and filter always come back.
                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Retorna a entidade FichaFuncInfo com a CurrentRow.
    ''' </summary>
    Public Function GetInfoData() As FichaFuncInfo

        ' A new Info object is built on each call, so changing it does not touch the loaded row.
        Dim objFichaFuncInfo As FichaFuncInfo

        objFichaFuncInfo = New FichaFuncInfo()

        ' Fields are copied unless EOF or BOF is true, where there is no current row; in that
        ' case the Info comes back with default values.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            ' Key, date, UsrCad_FFunc and the two Boolean columns are read without a null check.
            objFichaFuncInfo.NumCapRH_FFunc = NumCapRH_FFunc
            objFichaFuncInfo.NumTOc_FFunc = NumTOc_FFunc
            objFichaFuncInfo.Num_FFunc = Num_FFunc
            objFichaFuncInfo.DataOcorr_FFunc = DataOcorr_FFunc
            objFichaFuncInfo.DataCad_FFunc = DataCad_FFunc
            objFichaFuncInfo.UsrCad_FFunc = UsrCad_FFunc
            ' Only these four columns are checked for NULL. A NULL one is skipped and keeps the
            ' Info's default, so the typed getter is never called on it.
            If Not MyBase.IsColumnNull("Anexos_FFunc") Then

                objFichaFuncInfo.Anexos_FFunc = Anexos_FFunc

            End If
            If Not MyBase.IsColumnNull("Descricao_FFunc") Then

                objFichaFuncInfo.Descricao_FFunc = Descricao_FFunc

            End If
            If Not MyBase.IsColumnNull("DataTermOcorr_FFunc") Then

                objFichaFuncInfo.DataTermOcorr_FFunc = DataTermOcorr_FFunc

            End If
            If Not MyBase.IsColumnNull("Observacao_FFunc") Then

                objFichaFuncInfo.Observacao_FFunc = Observacao_FFunc

            End If
            ' The Boolean columns are copied as read, with no null check.
            objFichaFuncInfo.Sefip_Ffunc = Sefip_Ffunc
            objFichaFuncInfo.CAGEDRAIS_FFunc = CAGEDRAIS_FFunc

        End If

        Return objFichaFuncInfo

    End Function

#Region "Validações de regras de negócio"
    ''' <summary>
    ''' Faz a validação de dados da tabela
    ''' </summary>
    ''' <param name="objFichaFuncInfo"></param>
    ''' <remarks>Caso alguma critica não seja atendida
    ''' será gerado uma exceção do tipo ExceptionValoresInvalidos.</remarks>
    Private Sub ValidaDados(ByVal objFichaFuncInfo As FichaFuncInfo)

        ' Only the not-null check runs, and any exception from it passes on unchanged.
        Try

            'Validação dos campos não nulos
            ValidaDadosNotNull(objFichaFuncInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub
    ''' <summary>
    ''' Faz a validação de dados da tabela para a operação DELETE.
    ''' </summary>
    ''' <remarks>Caso alguma critica não seja atendida
    ''' será gerado uma exceção do tipo ExceptionValoresInvalidos.</remarks>
    Private Sub ValidaDELETE(ByVal NumCapRH_FFunc As Int32, ByVal NumTOc_FFunc As Byte, ByVal Num_FFunc As Int16)

    End Sub
    ''' <summary>
    ''' Verifica se os campos que não podem ser nulos estão preechidos.
    ''' </summary>
    ''' <param name="objFichaFuncInfo"></param>
    Private Sub ValidaDadosNotNull(ByVal objFichaFuncInfo As FichaFuncInfo)

        ' Collects the names of missing required fields as a comma-separated list.
        Dim strCamposObrigatorios As String = ""

        Try

            ' Each check that fails appends the column name and a comma. Example: failing only the
            ' two date checks gives "DataOcorr_FFunc,DataCad_FFunc,".
            If objFichaFuncInfo.DataOcorr_FFunc = "#12:00:00 AM#" Then

                strCamposObrigatorios &= "DataOcorr_FFunc,"

            End If
            If objFichaFuncInfo.DataCad_FFunc = "#12:00:00 AM#" Then

                strCamposObrigatorios &= "DataCad_FFunc,"

            End If
            ' Only Nothing counts as missing here. An empty UsrCad_FFunc string passes this check.
            If objFichaFuncInfo.UsrCad_FFunc Is Nothing Then

                strCamposObrigatorios &= "UsrCad_FFunc,"

            End If


            ' All missing fields are reported in one ExceptionValoresInvalidos, whose second
            ' argument is the list with its trailing comma.
            If strCamposObrigatorios <> "" Then
                Throw New ExceptionValoresInvalidos("", strCamposObrigatorios)
            End If

        Catch ex As Exception

            Throw

        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Adiciona nova linha e preenche dados da entidade FichaFuncInfo.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objFichaFuncInfo As FichaFuncInfo)

        ' Fills a row from the Info, reusing a loaded row with the same key or adding a new one.
        Try
            ' Validation comes first, so no row is added or changed when required fields are
            ' missing.
            ValidaDados(objFichaFuncInfo)
            ' With rows loaded, it searches by key first, so an existing key is updated in memory
            ' instead of being added twice.
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(CType(objFichaFuncInfo, Info))
                ' EOF after the search means no match, so a new row is added. On a match, the
                ' found row stays current and is overwritten below.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                ' With nothing loaded, a new row is always added.
                MyBase.AddNew()
            End If
            ' Every assignment below writes to whichever row is current, found or new. Example: if
            ' key (10, 1, 3) is already loaded, that row changes and RowCount stays the same.
            NumCapRH_FFunc = objFichaFuncInfo.NumCapRH_FFunc
            NumTOc_FFunc = objFichaFuncInfo.NumTOc_FFunc
            Num_FFunc = objFichaFuncInfo.Num_FFunc
            DataOcorr_FFunc = objFichaFuncInfo.DataOcorr_FFunc
            DataCad_FFunc = objFichaFuncInfo.DataCad_FFunc
            UsrCad_FFunc = objFichaFuncInfo.UsrCad_FFunc
            ' The four nullable columns follow the Info's null flags: NULL in the Info gives
            ' SetColumnNull here, and anything else copies the value.
            If objFichaFuncInfo.IsColumnNull(objFichaFuncInfo.ColumnNames.Anexos_FFunc) Then

                SetColumnNull(objFichaFuncInfo.ColumnNames.Anexos_FFunc)

            Else

                Anexos_FFunc = objFichaFuncInfo.Anexos_FFunc

            End If
            If objFichaFuncInfo.IsColumnNull(objFichaFuncInfo.ColumnNames.Descricao_FFunc) Then

                SetColumnNull(objFichaFuncInfo.ColumnNames.Descricao_FFunc)

            Else

                Descricao_FFunc = objFichaFuncInfo.Descricao_FFunc

            End If
            If objFichaFuncInfo.IsColumnNull(objFichaFuncInfo.ColumnNames.DataTermOcorr_FFunc) Then

                SetColumnNull(objFichaFuncInfo.ColumnNames.DataTermOcorr_FFunc)

            Else

                DataTermOcorr_FFunc = objFichaFuncInfo.DataTermOcorr_FFunc

            End If
            If objFichaFuncInfo.IsColumnNull(objFichaFuncInfo.ColumnNames.Observacao_FFunc) Then

                SetColumnNull(objFichaFuncInfo.ColumnNames.Observacao_FFunc)

            Else

                Observacao_FFunc = objFichaFuncInfo.Observacao_FFunc

            End If
            ' The Boolean columns are copied directly, with no null handling.
            Sefip_Ffunc = objFichaFuncInfo.Sefip_Ffunc
            CAGEDRAIS_FFunc = objFichaFuncInfo.CAGEDRAIS_FFunc
        Catch ex As Exception
            Throw
        End Try

    End Sub


End Class
