' Maps one table, whose rows are keyed by four columns, onto a typed entity that loads, edits,
' inserts, updates and deletes rows through the base entity's recordset. Typed properties read and
' write the current row, and the s_ properties give a string view of the same columns in which an
' empty string stands for null. Nested Where, Aggregate and Join clauses build query conditions on
' demand. The first read of a column property creates a parameter, registers it with the entity's
' Query and caches it until the matching reset. Insert, update and delete commands take their
' parameters from the shared Parameters class in one fixed column order, and the positional
' placeholders depend on that order. The Info-object methods check the required columns, write
' through the base class and keep the loaded rows in step.
#Region "Includes"
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB
#End Region

#Region "LancRendimentoLojista"
''' <summary>
''' The class is MustInherit, so it is never created directly. State for the loaded row set lives on
''' the base SqlClientEntity. This class adds the column mapping, the clause builders and the
''' operations that take or return an Info object.
''' </summary>
Public MustInherit Class _LancRendimentoLojista
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Where Clause"
    ''' <summary>
    ''' Holds one cached WhereParameter per column for the entity passed in. Every parameter it
    ''' creates is added to that entity's Query under its QuerySource, so the conditions build up on
    ''' the query and not on this object.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

        ''' <summary>
        ''' The entity given here must be the one whose Query will run the filter. The tear-off
        ''' reaches it through _entity, so a Nothing entity fails on the first column read, not at
        ''' construction.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off is created once per clause and then shared. Each read of a tear-off column
        ''' adds a new condition, unlike the cached column properties below. This is how two
        ''' conditions can be placed on one column, for a range for instance.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read creates and registers an EQUAL condition on Obra_lrj, and later reads
        ''' return that same object. Setting its value or operand again therefore changes the one
        ''' condition instead of adding a second. The other column properties of this class follow
        ''' the same pattern.
        ''' </summary>
        Public ReadOnly Property Obra_lrj() As WhereParameter
            Get
                If m_Obra_lrj_W Is Nothing Then
                    m_Obra_lrj_W = TearOff.Obra_lrj
                End If
                Return m_Obra_lrj_W
            End Get
        End Property

        Public ReadOnly Property Empresa_lrj() As WhereParameter
            Get
                If m_Empresa_lrj_W Is Nothing Then
                    m_Empresa_lrj_W = TearOff.Empresa_lrj
                End If
                Return m_Empresa_lrj_W
            End Get
        End Property

        Public ReadOnly Property NumVend_lrj() As WhereParameter
            Get
                If m_NumVend_lrj_W Is Nothing Then
                    m_NumVend_lrj_W = TearOff.NumVend_lrj
                End If
                Return m_NumVend_lrj_W
            End Get
        End Property

        ''' <summary>
        ''' Reading a cached property only to look at it still registers a condition on the query.
        ''' Read it only when that filter is wanted.
        ''' </summary>
        Public ReadOnly Property DataLanc_lrj() As WhereParameter
            Get
                If m_DataLanc_lrj_W Is Nothing Then
                    m_DataLanc_lrj_W = TearOff.DataLanc_lrj
                End If
                Return m_DataLanc_lrj_W
            End Get
        End Property

        Public ReadOnly Property ValLojista_lrj() As WhereParameter
            Get
                If m_ValLojista_lrj_W Is Nothing Then
                    m_ValLojista_lrj_W = TearOff.ValLojista_lrj
                End If
                Return m_ValLojista_lrj_W
            End Get
        End Property

        Public ReadOnly Property ValAferido_lrj() As WhereParameter
            Get
                If m_ValAferido_lrj_W Is Nothing Then
                    m_ValAferido_lrj_W = TearOff.ValAferido_lrj
                End If
                Return m_ValAferido_lrj_W
            End Get
        End Property

        Public ReadOnly Property Status_lrj() As WhereParameter
            Get
                If m_Status_lrj_W Is Nothing Then
                    m_Status_lrj_W = TearOff.Status_lrj
                End If
                Return m_Status_lrj_W
            End Get
        End Property

        Public ReadOnly Property UsrAprov_lrj() As WhereParameter
            Get
                If m_UsrAprov_lrj_W Is Nothing Then
                    m_UsrAprov_lrj_W = TearOff.UsrAprov_lrj
                End If
                Return m_UsrAprov_lrj_W
            End Get
        End Property

        Public ReadOnly Property DataAprov_lrj() As WhereParameter
            Get
                If m_DataAprov_lrj_W Is Nothing Then
                    m_DataAprov_lrj_W = TearOff.DataAprov_lrj
                End If
                Return m_DataAprov_lrj_W
            End Get
        End Property

        Public ReadOnly Property ObsAbono_lrj() As WhereParameter
            Get
                If m_ObsAbono_lrj_W Is Nothing Then
                    m_ObsAbono_lrj_W = TearOff.ObsAbono_lrj
                End If
                Return m_ObsAbono_lrj_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_lrj() As WhereParameter
            Get
                If m_UsrCad_lrj_W Is Nothing Then
                    m_UsrCad_lrj_W = TearOff.UsrCad_lrj
                End If
                Return m_UsrCad_lrj_W
            End Get
        End Property

        Public ReadOnly Property DataCad_lrj() As WhereParameter
            Get
                If m_DataCad_lrj_W Is Nothing Then
                    m_DataCad_lrj_W = TearOff.DataCad_lrj
                End If
                Return m_DataCad_lrj_W
            End Get
        End Property

        Public ReadOnly Property Anexos_lrj() As WhereParameter
            Get
                If m_Anexos_lrj_W Is Nothing Then
                    m_Anexos_lrj_W = TearOff.Anexos_lrj
                End If
                Return m_Anexos_lrj_W
            End Get
        End Property

        ''' <summary>
        ''' A slot holding Nothing means no condition for that column has been registered through
        ''' the cached property since the last reset.
        ''' </summary>
        Private m_Obra_lrj_W As WhereParameter = Nothing
        Private m_Empresa_lrj_W As WhereParameter = Nothing
        Private m_NumVend_lrj_W As WhereParameter = Nothing
        Private m_DataLanc_lrj_W As WhereParameter = Nothing
        Private m_ValLojista_lrj_W As WhereParameter = Nothing
        Private m_ValAferido_lrj_W As WhereParameter = Nothing
        Private m_Status_lrj_W As WhereParameter = Nothing
        Private m_UsrAprov_lrj_W As WhereParameter = Nothing
        Private m_DataAprov_lrj_W As WhereParameter = Nothing
        Private m_ObsAbono_lrj_W As WhereParameter = Nothing
        Private m_UsrCad_lrj_W As WhereParameter = Nothing
        Private m_DataCad_lrj_W As WhereParameter = Nothing
        Private m_Anexos_lrj_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the cache and also flushes every where parameter from the entity's Query,
        ''' including ones added directly through TearOff. Both steps are needed. Clearing only the
        ''' cache would leave old conditions on the query, and flushing only the query would leave
        ''' cached properties returning parameters the query no longer holds.
        ''' </summary>
        Public Sub WhereClauseReset()

            m_Obra_lrj_W = Nothing
            m_Empresa_lrj_W = Nothing
            m_NumVend_lrj_W = Nothing
            m_DataLanc_lrj_W = Nothing
            m_ValLojista_lrj_W = Nothing
            m_ValAferido_lrj_W = Nothing
            m_Status_lrj_W = Nothing
            m_UsrAprov_lrj_W = Nothing
            m_DataAprov_lrj_W = Nothing
            m_ObsAbono_lrj_W = Nothing
            m_UsrCad_lrj_W = Nothing
            m_DataCad_lrj_W = Nothing
            m_Anexos_lrj_W = Nothing
            ' The flush runs after the slots are cleared, so the next read of any column property
            ' registers a fresh condition on an empty where list.
            Me._entity.Query.FlushWhereParameters()

        End Sub
	
        ''' <summary>
        ''' The nested tear-off reaches this field through _clause._entity. A nested class may read
        ''' the private members of the class that encloses it.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Each read builds a new WhereParameter from the column name in ColumnNames, the typed
        ''' parameter in Parameters and the operand EQUAL. The parameter is registered before it is
        ''' returned, so the caller adjusts a condition the query already holds.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
		
            ''' <summary>
            ''' Reading TearOff.Obra_lrj twice adds two separate Obra_lrj conditions to the query,
            ''' whereas reading Where.Obra_lrj twice adds only one.
            ''' </summary>
            Public ReadOnly Property Obra_lrj() As WhereParameter
                Get
                    Dim where As WhereParameter = _
             New WhereParameter(ColumnNames.Obra_lrj, Parameters.Obra_lrj, WhereParameter.Operand.EQUAL)
                    ' Registration happens inside the getter, so reading the property is what adds
                    ' the filter. The entity's QuerySource is passed along with the condition.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_lrj() As WhereParameter
                Get
                    Dim where As WhereParameter = _
             New WhereParameter(ColumnNames.Empresa_lrj, Parameters.Empresa_lrj, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVend_lrj() As WhereParameter
                Get
                    Dim where As WhereParameter = _
             New WhereParameter(ColumnNames.NumVend_lrj, Parameters.NumVend_lrj, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataLanc_lrj() As WhereParameter
                Get
                    Dim where As WhereParameter = _
             New WhereParameter(ColumnNames.DataLanc_lrj, Parameters.DataLanc_lrj, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValLojista_lrj() As WhereParameter
                Get
                    Dim where As WhereParameter = _
             New WhereParameter(ColumnNames.ValLojista_lrj, Parameters.ValLojista_lrj, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValAferido_lrj() As WhereParameter
                Get
                    Dim where As WhereParameter = _
             New WhereParameter(ColumnNames.ValAferido_lrj, Parameters.ValAferido_lrj, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_lrj() As WhereParameter
                Get
                    Dim where As WhereParameter = _
             New WhereParameter(ColumnNames.Status_lrj, Parameters.Status_lrj, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAprov_lrj() As WhereParameter
                Get
                    Dim where As WhereParameter = _
             New WhereParameter(ColumnNames.UsrAprov_lrj, Parameters.UsrAprov_lrj, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAprov_lrj() As WhereParameter
                Get
                    Dim where As WhereParameter = _
             New WhereParameter(ColumnNames.DataAprov_lrj, Parameters.DataAprov_lrj, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObsAbono_lrj() As WhereParameter
                Get
                    Dim where As WhereParameter = _
             New WhereParameter(ColumnNames.ObsAbono_lrj, Parameters.ObsAbono_lrj, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_lrj() As WhereParameter
                Get
                    Dim where As WhereParameter = _
             New WhereParameter(ColumnNames.UsrCad_lrj, Parameters.UsrCad_lrj, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_lrj() As WhereParameter
                Get
                    Dim where As WhereParameter = _
             New WhereParameter(ColumnNames.DataCad_lrj, Parameters.DataCad_lrj, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_lrj() As WhereParameter
                Get
                    Dim where As WhereParameter = _
             New WhereParameter(ColumnNames.Anexos_lrj, Parameters.Anexos_lrj, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The owning WhereClause. Its _entity supplies both the Query and the QuerySource.
            ''' </summary>
            Private _clause as WhereClause
        End Class
		
    End Class
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Works like WhereClause, but for aggregate parameters. The first read of a column property
    ''' creates an AggregateParameter, adds it to the entity's Query and caches it.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
        ''' <summary>
        ''' As with the where tear-off, each read of a TearOff column adds another aggregate on that
        ''' column. The cached properties add at most one per column until AggregateClauseReset.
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
        ''' Only the first read adds the aggregate. The caller then configures the returned object,
        ''' which the query already holds.
        ''' </summary>
        Public ReadOnly Property Obra_lrj() As AggregateParameter
            Get
                If m_Obra_lrj_W Is Nothing Then
                    m_Obra_lrj_W = TearOff.Obra_lrj
                End If
                Return m_Obra_lrj_W
            End Get
        End Property

        Public ReadOnly Property Empresa_lrj() As AggregateParameter
            Get
                If m_Empresa_lrj_W Is Nothing Then
                    m_Empresa_lrj_W = TearOff.Empresa_lrj
                End If
                Return m_Empresa_lrj_W
            End Get
        End Property

        Public ReadOnly Property NumVend_lrj() As AggregateParameter
            Get
                If m_NumVend_lrj_W Is Nothing Then
                    m_NumVend_lrj_W = TearOff.NumVend_lrj
                End If
                Return m_NumVend_lrj_W
            End Get
        End Property

        Public ReadOnly Property DataLanc_lrj() As AggregateParameter
            Get
                If m_DataLanc_lrj_W Is Nothing Then
                    m_DataLanc_lrj_W = TearOff.DataLanc_lrj
                End If
                Return m_DataLanc_lrj_W
            End Get
        End Property

        Public ReadOnly Property ValLojista_lrj() As AggregateParameter
            Get
                If m_ValLojista_lrj_W Is Nothing Then
                    m_ValLojista_lrj_W = TearOff.ValLojista_lrj
                End If
                Return m_ValLojista_lrj_W
            End Get
        End Property

        Public ReadOnly Property ValAferido_lrj() As AggregateParameter
            Get
                If m_ValAferido_lrj_W Is Nothing Then
                    m_ValAferido_lrj_W = TearOff.ValAferido_lrj
                End If
                Return m_ValAferido_lrj_W
            End Get
        End Property

        Public ReadOnly Property Status_lrj() As AggregateParameter
            Get
                If m_Status_lrj_W Is Nothing Then
                    m_Status_lrj_W = TearOff.Status_lrj
                End If
                Return m_Status_lrj_W
            End Get
        End Property

        Public ReadOnly Property UsrAprov_lrj() As AggregateParameter
            Get
                If m_UsrAprov_lrj_W Is Nothing Then
                    m_UsrAprov_lrj_W = TearOff.UsrAprov_lrj
                End If
                Return m_UsrAprov_lrj_W
            End Get
        End Property

        Public ReadOnly Property DataAprov_lrj() As AggregateParameter
            Get
                If m_DataAprov_lrj_W Is Nothing Then
                    m_DataAprov_lrj_W = TearOff.DataAprov_lrj
                End If
                Return m_DataAprov_lrj_W
            End Get
        End Property

        Public ReadOnly Property ObsAbono_lrj() As AggregateParameter
            Get
                If m_ObsAbono_lrj_W Is Nothing Then
                    m_ObsAbono_lrj_W = TearOff.ObsAbono_lrj
                End If
                Return m_ObsAbono_lrj_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_lrj() As AggregateParameter
            Get
                If m_UsrCad_lrj_W Is Nothing Then
                    m_UsrCad_lrj_W = TearOff.UsrCad_lrj
                End If
                Return m_UsrCad_lrj_W
            End Get
        End Property

        Public ReadOnly Property DataCad_lrj() As AggregateParameter
            Get
                If m_DataCad_lrj_W Is Nothing Then
                    m_DataCad_lrj_W = TearOff.DataCad_lrj
                End If
                Return m_DataCad_lrj_W
            End Get
        End Property

        Public ReadOnly Property Anexos_lrj() As AggregateParameter
            Get
                If m_Anexos_lrj_W Is Nothing Then
                    m_Anexos_lrj_W = TearOff.Anexos_lrj
                End If
                Return m_Anexos_lrj_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregates, one slot per column. Nothing means no aggregate has been added for
        ''' that column through the cached property since the last reset.
        ''' </summary>
        Private m_Obra_lrj_W As AggregateParameter = Nothing
        Private m_Empresa_lrj_W As AggregateParameter = Nothing
        Private m_NumVend_lrj_W As AggregateParameter = Nothing
        Private m_DataLanc_lrj_W As AggregateParameter = Nothing
        Private m_ValLojista_lrj_W As AggregateParameter = Nothing
        Private m_ValAferido_lrj_W As AggregateParameter = Nothing
        Private m_Status_lrj_W As AggregateParameter = Nothing
        Private m_UsrAprov_lrj_W As AggregateParameter = Nothing
        Private m_DataAprov_lrj_W As AggregateParameter = Nothing
        Private m_ObsAbono_lrj_W As AggregateParameter = Nothing
        Private m_UsrCad_lrj_W As AggregateParameter = Nothing
        Private m_DataCad_lrj_W As AggregateParameter = Nothing
        Private m_Anexos_lrj_W As AggregateParameter = Nothing
		
        ''' <summary>
        ''' Resets the cache slots and then flushes all aggregate parameters from the Query.
        ''' Aggregates added through TearOff are dropped as well.
        ''' </summary>
        Public Sub AggregateClauseReset()

        m_Obra_lrj_W = Nothing
        m_Empresa_lrj_W = Nothing
        m_NumVend_lrj_W = Nothing
        m_DataLanc_lrj_W = Nothing
        m_ValLojista_lrj_W = Nothing
        m_ValAferido_lrj_W = Nothing
        m_Status_lrj_W = Nothing
        m_UsrAprov_lrj_W = Nothing
        m_DataAprov_lrj_W = Nothing
        m_ObsAbono_lrj_W = Nothing
        m_UsrCad_lrj_W = Nothing
        m_DataCad_lrj_W = Nothing
        m_Anexos_lrj_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
	
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' Each read builds an AggregateParameter from the column name and the matching Parameters
        ''' entry and adds it with AddAggregateParameter. Unlike the where path, no query source is
        ''' passed.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
		
        Public ReadOnly Property Obra_lrj() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_lrj, Parameters.Obra_lrj)
                ' The aggregate is added on every read of this property; only the cached property
                ' in AggregateClause limits it to one.
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Empresa_lrj() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_lrj, Parameters.Empresa_lrj)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumVend_lrj() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVend_lrj, Parameters.NumVend_lrj)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property DataLanc_lrj() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataLanc_lrj, Parameters.DataLanc_lrj)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ValLojista_lrj() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValLojista_lrj, Parameters.ValLojista_lrj)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ValAferido_lrj() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValAferido_lrj, Parameters.ValAferido_lrj)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Status_lrj() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_lrj, Parameters.Status_lrj)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property UsrAprov_lrj() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAprov_lrj, Parameters.UsrAprov_lrj)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property DataAprov_lrj() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAprov_lrj, Parameters.DataAprov_lrj)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ObsAbono_lrj() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObsAbono_lrj, Parameters.ObsAbono_lrj)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property UsrCad_lrj() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_lrj, Parameters.UsrCad_lrj)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property DataCad_lrj() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_lrj, Parameters.DataCad_lrj)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Anexos_lrj() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_lrj, Parameters.Anexos_lrj)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property


            ''' <summary>
            ''' The owning AggregateClause, used only to reach its entity's Query.
            ''' </summary>
            Private _clause as AggregateClause
        End Class
		
    End Class
#End Region	

    ''' <summary>
    ''' QuerySource names the table in every SQL text built here, in LoadAll, LoadByPrimaryKey,
    ''' insert and delete. WhereClause also passes it with each condition. It must therefore be set
    ''' before any of these run, and the constructor sets it first.
    ''' </summary>
    Public Sub New() 
        Me.QuerySource = "LancRendimentoLojista"
    End Sub

    ''' <summary>
    ''' Adds a row with no column values and no checks. The Info overload of AddNew validates the
    ''' required columns first and fills the row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
        
    End Sub
	
    ''' <summary>
    ''' Loads every row of the table with no filter. parameters is Nothing because the text has no
    ''' placeholders. The Boolean result comes straight from LoadFromSql.
    ''' </summary>
    Public Function LoadAll() As Boolean
	
        Dim parameters As ListDictionary = Nothing
		
        ' Unlike the key lookup, insert and delete, this text does not put the table name in
        ' brackets.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
		
    End Function

    ''' <summary>
    ''' The key columns arrive in alphabetical order, matching GetPrimaryKeyFields. They are added
    ''' to the dictionary in table order, the same order that CreateParameters and GetDeleteCommand
    ''' use. The finished text is the parameter declaration, then the SELECT, then the key predicate
    ''' from GetWherePrimaryKey.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal DataLanc_lrj As DateTime, ByVal Empresa_lrj As Short, ByVal NumVend_lrj As Integer, ByVal Obra_lrj As String) As Boolean

        Dim parametros As ListDictionary = New ListDictionary
        Dim p_where As String = ""

        parametros.Add(Parameters.Obra_lrj, Obra_lrj)
        parametros.Add(Parameters.Empresa_lrj, Empresa_lrj)
        parametros.Add(Parameters.NumVend_lrj, NumVend_lrj)
        parametros.Add(Parameters.DataLanc_lrj, DataLanc_lrj)

        ' CriaDeclaracaoParametros turns the dictionary into text that is placed ahead of the
        ' SELECT. The four key values must therefore be in the dictionary before this call.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)

        ' p_where is still empty when this runs, so the text ends in "WHERE ". The key predicate
        ' is assigned next and joined to sql inside the LoadFromSql call.
        sql = sql + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + p_where
        p_where = Me.GetWherePrimaryKey()
        ' The same dictionary is passed again so the declared parameters receive their values when
        ' the query runs.
        Return MyBase.LoadFromSql(sql + p_where, parametros, CommandTypeEnum.adCmdText)

    End Function

#Region "Cria objetos COM"

    ''' <summary>
    ''' Per-instance COM wrapper, created on the first call to ColumnNamesCOM and reused after that.
    ''' </summary>
    Dim objCOMLancRendimentoLojistaColumnNames As LancRendimentoLojistaColumnNames
    ''' <summary>
    ''' ColumnNames is marked ComVisible(False) and holds only Const members. This returns a
    ''' ComClass object that exposes the same names as read-only properties.
    ''' </summary>
    Public Function ColumnNamesCOM() As LancRendimentoLojistaColumnNames

        If objCOMLancRendimentoLojistaColumnNames Is Nothing Then
            objCOMLancRendimentoLojistaColumnNames = New LancRendimentoLojistaColumnNames()
        End If

        Return objCOMLancRendimentoLojistaColumnNames
    End Function

#End Region

#Region "Properties"
    ''' <summary>
    ''' The typed properties read and write the current row through GetField, which receives this
    ''' column's slot in fields together with the column name. Getters convert with the base Get
    ''' helper for the column's type. Null is not handled here; the s_ properties below handle it.
    ''' </summary>
    Public Overridable Property Obra_lrj As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_lrj, "Obra_lrj"))
        End Get          
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Obra_lrj, "Obra_lrj"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Short matches the SmallInt parameter of Empresa_lrj, one of the four key columns.
    ''' </summary>
    Public Overridable Property Empresa_lrj As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_lrj, "Empresa_lrj"))
        End Get          
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_lrj, "Empresa_lrj"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Integer matches the Int parameter of NumVend_lrj, another key column.
    ''' </summary>
    Public Overridable Property NumVend_lrj As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumVend_lrj, "NumVend_lrj"))
        End Get          
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumVend_lrj, "NumVend_lrj"), Value)
        End Set
    End Property

    ''' <summary>
    ''' DataLanc_lrj is a key column, and DateTime matches its DateTime parameter.
    ''' ValidaDadosNotNull checks it on the Info object before AddNew, Insert and Alter write
    ''' anything.
    ''' </summary>
    Public Overridable Property DataLanc_lrj As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataLanc_lrj, "DataLanc_lrj"))
        End Get          
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataLanc_lrj, "DataLanc_lrj"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double, like ValAferido_lrj. Both parameters are built from the ADODB adDouble type with the
    ''' sizing values 18 and 6, not from a SqlDbType.
    ''' </summary>
    Public Overridable Property ValLojista_lrj As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValLojista_lrj, "ValLojista_lrj"))
        End Get          
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValLojista_lrj, "ValLojista_lrj"), Value)
        End Set
    End Property

    Public Overridable Property ValAferido_lrj As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValAferido_lrj, "ValAferido_lrj"))
        End Get          
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValAferido_lrj, "ValAferido_lrj"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte matches the TinyInt parameter. AddNew and GetInfoData copy Status_lrj without a null
    ''' check, unlike the other non-key columns apart from DataCad_lrj.
    ''' </summary>
    Public Overridable Property Status_lrj As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Status_lrj, "Status_lrj"))
        End Get          
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Status_lrj, "Status_lrj"), Value)
        End Set
    End Property

    ''' <summary>
    ''' UsrAprov_lrj and UsrCad_lrj are VarChar of 8 in Parameters. The setter passes Value to
    ''' SetString as given.
    ''' </summary>
    Public Overridable Property UsrAprov_lrj As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrAprov_lrj, "UsrAprov_lrj"))
        End Get          
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrAprov_lrj, "UsrAprov_lrj"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Treated as nullable on the Info side. AddNew sets it null when the Info reports it null, and
    ''' GetInfoData skips it when the row holds null.
    ''' </summary>
    Public Overridable Property DataAprov_lrj As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAprov_lrj, "DataAprov_lrj"))
        End Get          
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAprov_lrj, "DataAprov_lrj"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The longest text column, VarChar of 100 in Parameters.
    ''' </summary>
    Public Overridable Property ObsAbono_lrj As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ObsAbono_lrj, "ObsAbono_lrj"))
        End Get          
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.ObsAbono_lrj, "ObsAbono_lrj"), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_lrj As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_lrj, "UsrCad_lrj"))
        End Get          
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_lrj, "UsrCad_lrj"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Like DataLanc_lrj, it is required by ValidaDadosNotNull and copied without a null check by
    ''' AddNew and GetInfoData.
    ''' </summary>
    Public Overridable Property DataCad_lrj As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_lrj, "DataCad_lrj"))
        End Get          
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_lrj, "DataCad_lrj"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte matching TinyInt, like Status_lrj, but AddNew and GetInfoData treat it as nullable.
    ''' </summary>
    Public Overridable Property Anexos_lrj As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Anexos_lrj, "Anexos_lrj"))
        End Get          
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Anexos_lrj, "Anexos_lrj"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String view of the column. A null column reads as String.Empty, and assigning String.Empty
    ''' sets the column null instead of storing an empty value. Any other text is converted by the
    ''' base SetAsString helper and written through the typed property, so conversion failures come
    ''' from that helper.
    ''' </summary>
    Public Overridable Property s_Obra_lrj As String
        Get
            If Me.IsColumnNull("Obra_lrj") Then Return String.Empty
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_lrj, "Obra_lrj"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("Obra_lrj")
            Else
                ' Writing through the typed property keeps one path into the row for both views of
                ' the column.
                Obra_lrj = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
	
    ''' <summary>
    ''' Setting s_Empresa_lrj to "" makes the column null, and reading it back gives "". Setting it
    ''' to "3" stores the Short 3, which reads back as GetShortAsString formats it.
    ''' </summary>
    Public Overridable Property s_Empresa_lrj As String
        Get
            If Me.IsColumnNull("Empresa_lrj") Then Return String.Empty
            Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_lrj, "Empresa_lrj"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("Empresa_lrj")
            Else
                Empresa_lrj = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property
	
    Public Overridable Property s_NumVend_lrj As String
        Get
            If Me.IsColumnNull("NumVend_lrj") Then Return String.Empty
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVend_lrj, "NumVend_lrj"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("NumVend_lrj")
            Else
                NumVend_lrj = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
	
    ''' <summary>
    ''' Date text is parsed by SetDateTimeAsString and formatted by GetDateTimeAsString. Text read
    ''' back follows that helper's format, not the exact text that was assigned.
    ''' </summary>
    Public Overridable Property s_DataLanc_lrj As String
        Get
            If Me.IsColumnNull("DataLanc_lrj") Then Return String.Empty
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataLanc_lrj, "DataLanc_lrj"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("DataLanc_lrj")
            Else
                DataLanc_lrj = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property
	
    ''' <summary>
    ''' The null check names the column by string, while the value path goes through the fields
    ''' slot. Both must refer to ValLojista_lrj for the two views to agree.
    ''' </summary>
    Public Overridable Property s_ValLojista_lrj As String
        Get
            If Me.IsColumnNull("ValLojista_lrj") Then Return String.Empty
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValLojista_lrj, "ValLojista_lrj"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("ValLojista_lrj")
            Else
                ValLojista_lrj = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property
	
    Public Overridable Property s_ValAferido_lrj As String
        Get
            If Me.IsColumnNull("ValAferido_lrj") Then Return String.Empty
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValAferido_lrj, "ValAferido_lrj"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("ValAferido_lrj")
            Else
                ValAferido_lrj = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property
	
    ''' <summary>
    ''' A null Status_lrj reads here as String.Empty, while the typed Status_lrj getter goes
    ''' straight to GetByte with no null check.
    ''' </summary>
    Public Overridable Property s_Status_lrj As String
        Get
            If Me.IsColumnNull("Status_lrj") Then Return String.Empty
            Return MyBase.GetByteAsString(MyBase.GetField(fields.Status_lrj, "Status_lrj"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("Status_lrj")
            Else
                Status_lrj = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property
	
    Public Overridable Property s_UsrAprov_lrj As String
        Get
            If Me.IsColumnNull("UsrAprov_lrj") Then Return String.Empty
            Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAprov_lrj, "UsrAprov_lrj"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("UsrAprov_lrj")
            Else
                UsrAprov_lrj = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
	
    Public Overridable Property s_DataAprov_lrj As String
        Get
            If Me.IsColumnNull("DataAprov_lrj") Then Return String.Empty
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAprov_lrj, "DataAprov_lrj"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("DataAprov_lrj")
            Else
                DataAprov_lrj = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property
	
    ''' <summary>
    ''' Because of the String.Empty test, an empty observation cannot be stored as an empty string
    ''' through this property; it always becomes null.
    ''' </summary>
    Public Overridable Property s_ObsAbono_lrj As String
        Get
            If Me.IsColumnNull("ObsAbono_lrj") Then Return String.Empty
            Return MyBase.GetStringAsString(MyBase.GetField(fields.ObsAbono_lrj, "ObsAbono_lrj"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("ObsAbono_lrj")
            Else
                ObsAbono_lrj = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
	
    Public Overridable Property s_UsrCad_lrj As String
        Get
            If Me.IsColumnNull("UsrCad_lrj") Then Return String.Empty
            Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_lrj, "UsrCad_lrj"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("UsrCad_lrj")
            Else
                UsrCad_lrj = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
	
    Public Overridable Property s_DataCad_lrj As String
        Get
            If Me.IsColumnNull("DataCad_lrj") Then Return String.Empty
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_lrj, "DataCad_lrj"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("DataCad_lrj")
            Else
                DataCad_lrj = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property
	
    Public Overridable Property s_Anexos_lrj As String
        Get
            If Me.IsColumnNull("Anexos_lrj") Then Return String.Empty
            Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_lrj, "Anexos_lrj"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("Anexos_lrj")
            Else
                Anexos_lrj = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property
	
    ''' <summary>
    ''' Created once per entity and kept. The cache it holds stays until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = new WhereClause(Me)
            End If
	
            Return _whereClause
        End Get
    End Property
		
    ''' <summary>
    ''' The same on-demand pattern for aggregates. The cache lasts until AggregateClauseReset.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = new AggregateClause(Me)
            End If
	
            Return _aggregateClause
        End Get
    End Property

#End Region	

#Region "Data Fields"
    ''' <summary>
    ''' One Field slot per column, read by each typed property when it calls GetField. The single
    ''' instance is held in the fields member for the life of the entity.
    ''' </summary>
    Private Class MyFields
        Public Property Obra_lrj As Field
        Public Property Empresa_lrj As Field
        Public Property NumVend_lrj As Field
        Public Property DataLanc_lrj As Field
        Public Property ValLojista_lrj As Field
        Public Property ValAferido_lrj As Field
        Public Property Status_lrj As Field
        Public Property UsrAprov_lrj As Field
        Public Property DataAprov_lrj As Field
        Public Property ObsAbono_lrj As Field
        Public Property UsrCad_lrj As Field
        Public Property DataCad_lrj As Field
        Public Property Anexos_lrj As Field
    End Class
#End Region	

#Region "Parameters"
    ''' <summary>
    ''' Every read of a shared property calls CriaADODBAParameter again with the SQL name including
    ''' "@", the type and the size. String columns carry their VarChar length and fixed-size types
    ''' pass 0. Commands, clauses and key lookups all take their parameters from here, so a type or
    ''' size change belongs in this one place.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
Public class Parameters

        Public Shared ReadOnly Property Obra_lrj As UAUADODB.Parameter
            Get
                ' VarChar of 5 for the key column Obra_lrj. Key lookups, deletes and join
                ' conditions on this column all use this definition.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_lrj", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property Empresa_lrj As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_lrj", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumVend_lrj As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumVend_lrj", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataLanc_lrj As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataLanc_lrj", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ValLojista_lrj As UAUADODB.Parameter
            Get
                ' The four-argument overload with an ADODB type. 18 and 6 are passed as the sizing
                ' values for both Double columns.
                Return UAUADODBUtil.CriaADODBAParameter("@ValLojista_lrj", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValAferido_lrj As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValAferido_lrj", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property Status_lrj As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Status_lrj", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property UsrAprov_lrj As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAprov_lrj", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property DataAprov_lrj As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAprov_lrj", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ObsAbono_lrj As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ObsAbono_lrj", System.Data.SqlDbType.VarChar, 100)
            End Get
        End Property
        Public Shared ReadOnly Property UsrCad_lrj As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_lrj", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property DataCad_lrj As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_lrj", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Anexos_lrj As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_lrj", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class
#End Region	

#Region "Column Names"

    ''' <summary>
    ''' Each constant equals the matching Parameters name without its "@". GetInsertCommand and
    ''' AddJoinCondition rely on this when they strip "@" from a parameter name to get the column.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
Public class ColumnNames
        Public Const Obra_lrj As String = "Obra_lrj"
        Public Const Empresa_lrj As String = "Empresa_lrj"
        Public Const NumVend_lrj As String = "NumVend_lrj"
        Public Const DataLanc_lrj As String = "DataLanc_lrj"
        Public Const ValLojista_lrj As String = "ValLojista_lrj"
        Public Const ValAferido_lrj As String = "ValAferido_lrj"
        Public Const Status_lrj As String = "Status_lrj"
        Public Const UsrAprov_lrj As String = "UsrAprov_lrj"
        Public Const DataAprov_lrj As String = "DataAprov_lrj"
        Public Const ObsAbono_lrj As String = "ObsAbono_lrj"
        Public Const UsrCad_lrj As String = "UsrCad_lrj"
        Public Const DataCad_lrj As String = "DataCad_lrj"
        Public Const Anexos_lrj As String = "Anexos_lrj"

    End Class
#End Region	

#Region "Column Names COM"
    ''' <summary>
    ''' COM-visible copy of ColumnNames, returned by ColumnNamesCOM. Each property returns the
    ''' matching constant, so the two stay in step.
    ''' </summary>
    <ComClass()> _
    Public Class LancRendimentoLojistaColumnNames
		
        Public ReadOnly Property Obra_lrj() As String
            Get
                Return ColumnNames.Obra_lrj
            End Get
        End Property
        Public ReadOnly Property Empresa_lrj() As String
            Get
                Return ColumnNames.Empresa_lrj
            End Get
        End Property
        Public ReadOnly Property NumVend_lrj() As String
            Get
                Return ColumnNames.NumVend_lrj
            End Get
        End Property
        Public ReadOnly Property DataLanc_lrj() As String
            Get
                Return ColumnNames.DataLanc_lrj
            End Get
        End Property
        Public ReadOnly Property ValLojista_lrj() As String
            Get
                Return ColumnNames.ValLojista_lrj
            End Get
        End Property
        Public ReadOnly Property ValAferido_lrj() As String
            Get
                Return ColumnNames.ValAferido_lrj
            End Get
        End Property
        Public ReadOnly Property Status_lrj() As String
            Get
                Return ColumnNames.Status_lrj
            End Get
        End Property
        Public ReadOnly Property UsrAprov_lrj() As String
            Get
                Return ColumnNames.UsrAprov_lrj
            End Get
        End Property
        Public ReadOnly Property DataAprov_lrj() As String
            Get
                Return ColumnNames.DataAprov_lrj
            End Get
        End Property
        Public ReadOnly Property ObsAbono_lrj() As String
            Get
                Return ColumnNames.ObsAbono_lrj
            End Get
        End Property
        Public ReadOnly Property UsrCad_lrj() As String
            Get
                Return ColumnNames.UsrCad_lrj
            End Get
        End Property
        Public ReadOnly Property DataCad_lrj() As String
            Get
                Return ColumnNames.DataCad_lrj
            End Get
        End Property
        Public ReadOnly Property Anexos_lrj() As String
            Get
                Return ColumnNames.Anexos_lrj
            End Get
        End Property

    End Class
#End Region	

    ''' <summary>
    ''' Filled on first read by Where and Aggregate.
    ''' </summary>
    Private _whereClause As WhereClause = nothing
    Private _aggregateClause As AggregateClause = nothing
    ''' <summary>
    ''' Created along with the entity, so the typed properties always find a fields instance.
    ''' </summary>
    Private fields As MyFields = new MyFields()
	
	
	#Region "Insert and Update Commands"

    ''' <summary>
    ''' Builds a positional INSERT that covers all 13 columns in CreateParameters order. With the
    ''' first two columns, columns becomes "[Obra_lrj],[Empresa_lrj]," and values becomes "?,?,";
    ''' ToString(0, Length - 1) then drops the trailing comma. CreateParameters always appends
    ''' parameters, so Length - 1 is never negative.
    ''' </summary>
    Protected overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = new CommandClass
        Dim columns As New System.Text.StringBuilder
        Dim values As New System.Text.StringBuilder

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        ' Column names come from the parameter names, so each placeholder lines up with the
        ' parameter appended at the same position. Reordering CreateParameters reorders both lists
        ' together.
        For Each parameter as UAUADODB.Parameter IN cmd.Parameters
            Columns.Append("[")
            ' Stripping "@" gives the column name because each Parameters name is "@" followed by
            ' the ColumnNames constant.
            Columns.Append(parameter.name.Replace("@",""))
            Columns.Append("],")
            Values.Append("?,")
        Next

        ' The table name is bracketed here, as in the key lookup and delete.
        cmd.CommandText = [String].Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columns.ToString(0, columns.Length - 1),
                                    Values.ToString(0, values.Length - 1))
        Return cmd

    End Function
	
    ''' <summary>
    ''' Uses the same 13 parameters as insert. The statement text is left to GetSQLUpdate, which
    ''' receives the parameter collection to build from.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = new CommandClass

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        ' The parameters are appended before the text is built, because GetSQLUpdate reads them
        ' from cmd.Parameters.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function
	
    ''' <summary>
    ''' Appends only the four key parameters, in the same order as LoadByPrimaryKey. It then writes
    ''' the declaration text produced from those parameters, followed by the DELETE and the key
    ''' predicate from GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

     dim builder As new StringBuilder()
        dim cmd As UAUADODB.Command = new CommandClass

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Obra_lrj)
        cmd.Parameters.Append(Parameters.Empresa_lrj)
        cmd.Parameters.Append(Parameters.NumVend_lrj)
        cmd.Parameters.Append(Parameters.DataLanc_lrj)

        ' This is assigned before the DELETE text is appended with +=, so the declarations come
        ' first in the command text.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

        Return cmd


    End Function
	
    ''' <summary>
    ''' Fixed column order shared by insert and update. Insert derives both its column list and its
    ''' placeholder list from it.
    ''' </summary>
    Private Sub CreateParameters(cmd As UAUADODB.Command)

    cmd.Parameters.Append(Parameters.Obra_lrj)
    cmd.Parameters.Append(Parameters.Empresa_lrj)
    cmd.Parameters.Append(Parameters.NumVend_lrj)
    cmd.Parameters.Append(Parameters.DataLanc_lrj)
    cmd.Parameters.Append(Parameters.ValLojista_lrj)
    cmd.Parameters.Append(Parameters.ValAferido_lrj)
    cmd.Parameters.Append(Parameters.Status_lrj)
    cmd.Parameters.Append(Parameters.UsrAprov_lrj)
    cmd.Parameters.Append(Parameters.DataAprov_lrj)
    cmd.Parameters.Append(Parameters.ObsAbono_lrj)
    cmd.Parameters.Append(Parameters.UsrCad_lrj)
    cmd.Parameters.Append(Parameters.DataCad_lrj)
    cmd.Parameters.Append(Parameters.Anexos_lrj)

    End Sub
	
    #End Region	
	
	''' <summary>
	''' Dim strPK(3) gives four elements, indices 0 to 3. The names are in alphabetical order, the
	''' same order as the key arguments of LoadByPrimaryKey and Delete, not the order in which
	''' parameters are appended.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()

        Dim strPK(3) As String

        strPK(0) = "DataLanc_lrj"
        strPK(1) = "Empresa_lrj"
        strPK(2) = "NumVend_lrj"
        strPK(3) = "Obra_lrj"

        Return strPK

    End Function

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. With
    ''' RowCount = 5 and Index = 2, the last loop runs for jdx 0 and 1, making two MoveNext calls
    ''' and landing on the third row. An Index of 0 or any negative Index stays on the first row.
    ''' </summary>
    Public Sub Item(ByVal Index As Int32)

        Dim jdx As Int32

        ' An index at or past RowCount steps RowCount - 1 times from the start, which leaves the
        ' cursor on the last row. With RowCount = 3 and Index = 5, there are two MoveNext calls,
        ' not five.
        IF(Index >= Me.RowCount) Then
            Me.Rewind()
            ' With RowCount = 0 this loop runs from 0 to -2, which is zero times, so the cursor
            ' stays where Rewind left it.
            For jdx = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next            
          Exit Sub
        End if

        ' Reached only when Index is below RowCount.
        IF(Index <= 0) Then
            Me.Rewind()
            Exit Sub
        End if


        Me.Rewind()
        For jdx = 0 To Index - 1
            Me.MoveNext()
        Next

    End Sub

    ''' <summary>
    ''' Created on the first read of Joins.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' The proxy is handed to Query.SetJoins only once, when it is created, so the Query and this
    ''' property keep sharing the same list object.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = new JoinsProxy
                Me.Query.SetJoins(Me._joins)
            End If	

            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Wraps one JoinParameter from the joins list. Its column properties cache conditions, but the
    ''' conditions themselves live in the JoinParameter's JoinConditions, keyed by column. A new
    ''' JoinClause over the same parameter therefore finds them again through the tear-off.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

        ''' <summary>
        ''' The tear-off is built over the wrapped JoinParameter, not over this clause, and it reads
        ''' and writes JoinConditions directly.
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
        ''' Passes the column name to the wrapped JoinParameter. ClearResultColumn removes what was
        ''' added this way.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the dictionary and the cache together. Clearing only the dictionary would leave
        ''' the cached properties returning conditions the JoinParameter no longer holds.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me.m_Obra_lrj_J = Nothing
            Me.m_Empresa_lrj_J = Nothing
            Me.m_NumVend_lrj_J = Nothing
            Me.m_DataLanc_lrj_J = Nothing
            Me.m_ValLojista_lrj_J = Nothing
            Me.m_ValAferido_lrj_J = Nothing
            Me.m_Status_lrj_J = Nothing
            Me.m_UsrAprov_lrj_J = Nothing
            Me.m_DataAprov_lrj_J = Nothing
            Me.m_ObsAbono_lrj_J = Nothing
            Me.m_UsrCad_lrj_J = Nothing
            Me.m_DataCad_lrj_J = Nothing
            Me.m_Anexos_lrj_J = Nothing
        End Sub


        ''' <summary>
        ''' With no FromJoinClause the key is the bare column name, the same key the tear-off uses,
        ''' so AddJoinCondition(Nothing, Parameters.Obra_lrj) and Obra_lrj share one condition. With
        ''' a FromJoinClause whose alias is L, the key becomes "[L].[Obra_lrj]", which is a separate
        ''' entry.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause AS JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.EQUAL) As JoinCondition

            Dim objJoinCondition as JoinCondition

            Dim ColumnName As String
            If(FromJoinClause Is Nothing) Then
                ColumnName = ColumnParameter.Name.Replace("@","")           
            Else
                ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"
            End If

            ' An existing entry is returned unchanged, so the Operand argument takes effect only
            ' when the condition is first created. Whichever of this method and the tear-off
            ' creates the entry first also decides its table name.
            If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                objJoinCondition = Me._joinparameter.JoinConditions.Item(ColumnName)
            Else
                ' A new condition starts with the given operand and no table name, unlike the
                ' tear-off conditions, which carry "LancRendimentoLojista".
                objJoinCondition = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                
                ' The condition is stored before it is returned, so later calls with the same key
                ' find it.
                Me._joinparameter.AddJoinCondition(objJoinCondition)
            End if        

            Return objJoinCondition

        End Function


        ''' <summary>
        ''' Uses the same cache-then-tear-off pattern as WhereClause. The tear-off looks the column
        ''' up in JoinConditions first, so a repeated read never adds a duplicate condition.
        ''' </summary>
        Public ReadOnly Property Obra_lrj() As JoinCondition
            Get
                If m_Obra_lrj_J Is Nothing Then
                    m_Obra_lrj_J = TearOff.Obra_lrj
                End If
                Return m_Obra_lrj_J
            End Get
        End Property

        Public ReadOnly Property Empresa_lrj() As JoinCondition
            Get
                If m_Empresa_lrj_J Is Nothing Then
                    m_Empresa_lrj_J = TearOff.Empresa_lrj
                End If
                Return m_Empresa_lrj_J
            End Get
        End Property

        Public ReadOnly Property NumVend_lrj() As JoinCondition
            Get
                If m_NumVend_lrj_J Is Nothing Then
                    m_NumVend_lrj_J = TearOff.NumVend_lrj
                End If
                Return m_NumVend_lrj_J
            End Get
        End Property

        Public ReadOnly Property DataLanc_lrj() As JoinCondition
            Get
                If m_DataLanc_lrj_J Is Nothing Then
                    m_DataLanc_lrj_J = TearOff.DataLanc_lrj
                End If
                Return m_DataLanc_lrj_J
            End Get
        End Property

        Public ReadOnly Property ValLojista_lrj() As JoinCondition
            Get
                If m_ValLojista_lrj_J Is Nothing Then
                    m_ValLojista_lrj_J = TearOff.ValLojista_lrj
                End If
                Return m_ValLojista_lrj_J
            End Get
        End Property

        Public ReadOnly Property ValAferido_lrj() As JoinCondition
            Get
                If m_ValAferido_lrj_J Is Nothing Then
                    m_ValAferido_lrj_J = TearOff.ValAferido_lrj
                End If
                Return m_ValAferido_lrj_J
            End Get
        End Property

        Public ReadOnly Property Status_lrj() As JoinCondition
            Get
                If m_Status_lrj_J Is Nothing Then
                    m_Status_lrj_J = TearOff.Status_lrj
                End If
                Return m_Status_lrj_J
            End Get
        End Property

        Public ReadOnly Property UsrAprov_lrj() As JoinCondition
            Get
                If m_UsrAprov_lrj_J Is Nothing Then
                    m_UsrAprov_lrj_J = TearOff.UsrAprov_lrj
                End If
                Return m_UsrAprov_lrj_J
            End Get
        End Property

        Public ReadOnly Property DataAprov_lrj() As JoinCondition
            Get
                If m_DataAprov_lrj_J Is Nothing Then
                    m_DataAprov_lrj_J = TearOff.DataAprov_lrj
                End If
                Return m_DataAprov_lrj_J
            End Get
        End Property

        Public ReadOnly Property ObsAbono_lrj() As JoinCondition
            Get
                If m_ObsAbono_lrj_J Is Nothing Then
                    m_ObsAbono_lrj_J = TearOff.ObsAbono_lrj
                End If
                Return m_ObsAbono_lrj_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_lrj() As JoinCondition
            Get
                If m_UsrCad_lrj_J Is Nothing Then
                    m_UsrCad_lrj_J = TearOff.UsrCad_lrj
                End If
                Return m_UsrCad_lrj_J
            End Get
        End Property

        Public ReadOnly Property DataCad_lrj() As JoinCondition
            Get
                If m_DataCad_lrj_J Is Nothing Then
                    m_DataCad_lrj_J = TearOff.DataCad_lrj
                End If
                Return m_DataCad_lrj_J
            End Get
        End Property

        Public ReadOnly Property Anexos_lrj() As JoinCondition
            Get
                If m_Anexos_lrj_J Is Nothing Then
                    m_Anexos_lrj_J = TearOff.Anexos_lrj
                End If
                Return m_Anexos_lrj_J
            End Get
        End Property

        ''' <summary>
        ''' Per-clause cache. ClearJoinConditions resets every slot.
        ''' </summary>
        Private m_Obra_lrj_J As JoinCondition = Nothing
        Private m_Empresa_lrj_J As JoinCondition = Nothing
        Private m_NumVend_lrj_J As JoinCondition = Nothing
        Private m_DataLanc_lrj_J As JoinCondition = Nothing
        Private m_ValLojista_lrj_J As JoinCondition = Nothing
        Private m_ValAferido_lrj_J As JoinCondition = Nothing
        Private m_Status_lrj_J As JoinCondition = Nothing
        Private m_UsrAprov_lrj_J As JoinCondition = Nothing
        Private m_DataAprov_lrj_J As JoinCondition = Nothing
        Private m_ObsAbono_lrj_J As JoinCondition = Nothing
        Private m_UsrCad_lrj_J As JoinCondition = Nothing
        Private m_DataCad_lrj_J As JoinCondition = Nothing
        Private m_Anexos_lrj_J As JoinCondition = Nothing

        ''' <summary>
        ''' JParameter is the list entry this clause edits. JoinsProxy passes MyBase.Item for the
        ''' requested alias.
        ''' </summary>
        Public Sub New(ByVal JParameter AS JoinParameter)
            Me._joinparameter = JParameter
        End Sub


        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Each property returns the condition stored under the bare column name. If there is none,
        ''' it creates one with operand EQUAL, table "LancRendimentoLojista" and the column's
        ''' Parameters entry, and stores it before returning.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

        ''' <summary>
        ''' The first read of Obra_lrj adds a condition under "Obra_lrj". A second read, from this
        ''' tear-off or a new one over the same JoinParameter, finds that key and returns the stored
        ''' object.
        ''' </summary>
        Public ReadOnly Property Obra_lrj() As JoinCondition
            Get
                Dim where As JoinCondition = Nothing
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_lrj) Then
                    where = Me._clause.JoinConditions.Item(ColumnNames.Obra_lrj)
                  Else
                    where = New JoinCondition(ColumnNames.Obra_lrj, Parameters.Obra_lrj, "", WhereParameter.Operand.EQUAL, False, Nothing, "LancRendimentoLojista")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

        Public ReadOnly Property Empresa_lrj() As JoinCondition
            Get
                Dim where As JoinCondition = Nothing
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_lrj) Then
                    where = Me._clause.JoinConditions.Item(ColumnNames.Empresa_lrj)
                  Else
                    where = New JoinCondition(ColumnNames.Empresa_lrj, Parameters.Empresa_lrj, "", WhereParameter.Operand.EQUAL, False, Nothing, "LancRendimentoLojista")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

        Public ReadOnly Property NumVend_lrj() As JoinCondition
            Get
                Dim where As JoinCondition = Nothing
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumVend_lrj) Then
                    where = Me._clause.JoinConditions.Item(ColumnNames.NumVend_lrj)
                  Else
                    where = New JoinCondition(ColumnNames.NumVend_lrj, Parameters.NumVend_lrj, "", WhereParameter.Operand.EQUAL, False, Nothing, "LancRendimentoLojista")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

        Public ReadOnly Property DataLanc_lrj() As JoinCondition
            Get
                Dim where As JoinCondition = Nothing
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataLanc_lrj) Then
                    where = Me._clause.JoinConditions.Item(ColumnNames.DataLanc_lrj)
                  Else
                    where = New JoinCondition(ColumnNames.DataLanc_lrj, Parameters.DataLanc_lrj, "", WhereParameter.Operand.EQUAL, False, Nothing, "LancRendimentoLojista")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

        Public ReadOnly Property ValLojista_lrj() As JoinCondition
            Get
                Dim where As JoinCondition = Nothing
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValLojista_lrj) Then
                    where = Me._clause.JoinConditions.Item(ColumnNames.ValLojista_lrj)
                  Else
                    where = New JoinCondition(ColumnNames.ValLojista_lrj, Parameters.ValLojista_lrj, "", WhereParameter.Operand.EQUAL, False, Nothing, "LancRendimentoLojista")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

        Public ReadOnly Property ValAferido_lrj() As JoinCondition
            Get
                Dim where As JoinCondition = Nothing
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValAferido_lrj) Then
                    where = Me._clause.JoinConditions.Item(ColumnNames.ValAferido_lrj)
                  Else
                    where = New JoinCondition(ColumnNames.ValAferido_lrj, Parameters.ValAferido_lrj, "", WhereParameter.Operand.EQUAL, False, Nothing, "LancRendimentoLojista")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

        Public ReadOnly Property Status_lrj() As JoinCondition
            Get
                Dim where As JoinCondition = Nothing
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Status_lrj) Then
                    where = Me._clause.JoinConditions.Item(ColumnNames.Status_lrj)
                  Else
                    where = New JoinCondition(ColumnNames.Status_lrj, Parameters.Status_lrj, "", WhereParameter.Operand.EQUAL, False, Nothing, "LancRendimentoLojista")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

        Public ReadOnly Property UsrAprov_lrj() As JoinCondition
            Get
                Dim where As JoinCondition = Nothing
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAprov_lrj) Then
                    where = Me._clause.JoinConditions.Item(ColumnNames.UsrAprov_lrj)
                  Else
                    where = New JoinCondition(ColumnNames.UsrAprov_lrj, Parameters.UsrAprov_lrj, "", WhereParameter.Operand.EQUAL, False, Nothing, "LancRendimentoLojista")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

        Public ReadOnly Property DataAprov_lrj() As JoinCondition
            Get
                Dim where As JoinCondition = Nothing
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAprov_lrj) Then
                    where = Me._clause.JoinConditions.Item(ColumnNames.DataAprov_lrj)
                  Else
                    where = New JoinCondition(ColumnNames.DataAprov_lrj, Parameters.DataAprov_lrj, "", WhereParameter.Operand.EQUAL, False, Nothing, "LancRendimentoLojista")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

        Public ReadOnly Property ObsAbono_lrj() As JoinCondition
            Get
                Dim where As JoinCondition = Nothing
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.ObsAbono_lrj) Then
                    where = Me._clause.JoinConditions.Item(ColumnNames.ObsAbono_lrj)
                  Else
                    where = New JoinCondition(ColumnNames.ObsAbono_lrj, Parameters.ObsAbono_lrj, "", WhereParameter.Operand.EQUAL, False, Nothing, "LancRendimentoLojista")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

        Public ReadOnly Property UsrCad_lrj() As JoinCondition
            Get
                Dim where As JoinCondition = Nothing
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_lrj) Then
                    where = Me._clause.JoinConditions.Item(ColumnNames.UsrCad_lrj)
                  Else
                    where = New JoinCondition(ColumnNames.UsrCad_lrj, Parameters.UsrCad_lrj, "", WhereParameter.Operand.EQUAL, False, Nothing, "LancRendimentoLojista")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

        Public ReadOnly Property DataCad_lrj() As JoinCondition
            Get
                Dim where As JoinCondition = Nothing
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_lrj) Then
                    where = Me._clause.JoinConditions.Item(ColumnNames.DataCad_lrj)
                  Else
                    where = New JoinCondition(ColumnNames.DataCad_lrj, Parameters.DataCad_lrj, "", WhereParameter.Operand.EQUAL, False, Nothing, "LancRendimentoLojista")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

        Public ReadOnly Property Anexos_lrj() As JoinCondition
            Get
                Dim where As JoinCondition = Nothing
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Anexos_lrj) Then
                    where = Me._clause.JoinConditions.Item(ColumnNames.Anexos_lrj)
                  Else
                    where = New JoinCondition(ColumnNames.Anexos_lrj, Parameters.Anexos_lrj, "", WhereParameter.Operand.EQUAL, False, Nothing, "LancRendimentoLojista")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

            ''' <summary>
            ''' The wrapped JoinParameter whose JoinConditions this tear-off reads and fills.
            ''' </summary>
            Private _clause as JoinParameter
        End Class
		
    End Class
	
    ''' <summary>
    ''' The entity's list of joins, handed to the Query by the Joins property. Its indexer wraps an
    ''' entry by alias.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Returns Nothing for an unknown alias, so callers must check the result before reading
        ''' columns. For a known alias a new JoinClause is built on every read. Its cached
        ''' properties do not carry over between reads, but conditions stored in the JoinParameter
        ''' do.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If (Me.Contains(JoinedAlias)) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                  Else
                    Return nothing
                End If

            End Get
        End Property
    End Class

#Region "Entity Generica"
    ''' <summary>
    ''' The validation entry point for AddNew, Insert and Alter, which runs the required-column
    ''' check. The Catch rethrows with Throw, which keeps the original exception and its stack.
    ''' </summary>
    Private Sub ValidaDados(objLancRendimentoLojistaInfo As LancRendimentoLojistaInfo)

       Try

            Me.ValidaDadosNotNull(objLancRendimentoLojistaInfo)

        Catch e As Exception

            Throw

        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal DataLanc_lrj As DateTime, ByVal Empresa_lrj As Short, ByVal NumVend_lrj As Integer, ByVal Obra_lrj As String)

       

    End Sub

    ''' <summary>
    ''' Collects the name of every failed check into one comma-terminated list before throwing, so
    ''' the caller sees all missing columns at once. If Obra_lrj is Nothing and, of the two dates,
    ''' only DataCad_lrj fails, the list is "Obra_lrj,DataCad_lrj,". Empresa_lrj and NumVend_lrj are
    ''' value types and are not checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objLancRendimentoLojistaInfo As LancRendimentoLojistaInfo)

        Dim strNaoNulas As String = ""

        Try

              If objLancRendimentoLojistaInfo.Obra_lrj Is Nothing Then
        strNaoNulas += "Obra_lrj,"
        End If
        ' The two date checks compare against a fixed literal, and a match counts the column as
        ' missing.
        if(objLancRendimentoLojistaInfo.DataLanc_lrj = "#12:00:00 AM#") Then
        strNaoNulas += "DataLanc_lrj,"
        End If
        if(objLancRendimentoLojistaInfo.DataCad_lrj = "#12:00:00 AM#") Then
        strNaoNulas += "DataCad_lrj,"
        End If

            ' An empty list means every check passed, and nothing is thrown.
            ' ExceptionValoresInvalidos receives an empty first argument and the list as the
            ' second.
            If strNaoNulas <> "" Then
                Throw New ExceptionValoresInvalidos("", strNaoNulas)
            End If
        Catch e As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Adds or updates a row in the loaded set from an Info object after validation. When rows are
    ''' loaded, FindByPrimaryKey moves to the row with the same key, and a new row is added only if
    ''' that search ends at EOF. An existing key is therefore overwritten in place rather than
    ''' duplicated.
    ''' </summary>
    Public Overloads Sub AddNew(objLancRendimentoLojistaInfo As LancRendimentoLojistaInfo)

        Try

            ValidaDados(objLancRendimentoLojistaInfo)

            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objLancRendimentoLojistaInfo)
                If (Me.DefaultView.EOF) Then
                    MyBase.AddNew()
                End If
            Else
                ' With no rows loaded the search is skipped, and a row is always added.
                MyBase.AddNew()
            End If
    
              ' Key columns, Status_lrj and DataCad_lrj are copied as they are. Each other column
              ' is set null when the Info reports it null and copied otherwise, so nulls on the
              ' Info side stay null in the row.
              Obra_lrj= objLancRendimentoLojistaInfo.Obra_lrj
        Empresa_lrj= objLancRendimentoLojistaInfo.Empresa_lrj
        NumVend_lrj= objLancRendimentoLojistaInfo.NumVend_lrj
        DataLanc_lrj= objLancRendimentoLojistaInfo.DataLanc_lrj
        IF(objLancRendimentoLojistaInfo.IsColumnNull(objLancRendimentoLojistaInfo.ColumnNames().ValLojista_lrj)) then
         Me.SetColumnNull(objLancRendimentoLojistaInfo.ColumnNames().ValLojista_lrj)
        else   
        ValLojista_lrj= objLancRendimentoLojistaInfo.ValLojista_lrj
        end if
        IF(objLancRendimentoLojistaInfo.IsColumnNull(objLancRendimentoLojistaInfo.ColumnNames().ValAferido_lrj)) then
         Me.SetColumnNull(objLancRendimentoLojistaInfo.ColumnNames().ValAferido_lrj)
        else   
        ValAferido_lrj= objLancRendimentoLojistaInfo.ValAferido_lrj
        end if
        Status_lrj= objLancRendimentoLojistaInfo.Status_lrj
        IF(objLancRendimentoLojistaInfo.IsColumnNull(objLancRendimentoLojistaInfo.ColumnNames().UsrAprov_lrj)) then
         Me.SetColumnNull(objLancRendimentoLojistaInfo.ColumnNames().UsrAprov_lrj)
        else   
        UsrAprov_lrj= objLancRendimentoLojistaInfo.UsrAprov_lrj
        end if
        IF(objLancRendimentoLojistaInfo.IsColumnNull(objLancRendimentoLojistaInfo.ColumnNames().DataAprov_lrj)) then
         Me.SetColumnNull(objLancRendimentoLojistaInfo.ColumnNames().DataAprov_lrj)
        else   
        DataAprov_lrj = objLancRendimentoLojistaInfo.DataAprov_lrj
        end if
        IF(objLancRendimentoLojistaInfo.IsColumnNull(objLancRendimentoLojistaInfo.ColumnNames().ObsAbono_lrj)) then
         Me.SetColumnNull(objLancRendimentoLojistaInfo.ColumnNames().ObsAbono_lrj)
        else   
        ObsAbono_lrj= objLancRendimentoLojistaInfo.ObsAbono_lrj
        end if
        IF(objLancRendimentoLojistaInfo.IsColumnNull(objLancRendimentoLojistaInfo.ColumnNames().UsrCad_lrj)) then
         Me.SetColumnNull(objLancRendimentoLojistaInfo.ColumnNames().UsrCad_lrj)
        else   
        UsrCad_lrj= objLancRendimentoLojistaInfo.UsrCad_lrj
        end if
        DataCad_lrj= objLancRendimentoLojistaInfo.DataCad_lrj
        IF(objLancRendimentoLojistaInfo.IsColumnNull(objLancRendimentoLojistaInfo.ColumnNames().Anexos_lrj)) then
         Me.SetColumnNull(objLancRendimentoLojistaInfo.ColumnNames().Anexos_lrj)
        else   
        Anexos_lrj= objLancRendimentoLojistaInfo.Anexos_lrj
        end if

        Catch e As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Validates before handing the Info object to the base Insert. A missing required column
    ''' throws ExceptionValoresInvalidos before this method passes anything on.
    ''' </summary>
    Public Sub Insert(objLancRendimentoLojistaInfo As LancRendimentoLojistaInfo)

        Try

            ValidaDados(objLancRendimentoLojistaInfo)

            MyBase.Insert(objLancRendimentoLojistaInfo)

        Catch e As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' The same validation gate as Insert, then the base Alter.
    ''' </summary>
    Public Sub Alter(objLancRendimentoLojistaInfo As LancRendimentoLojistaInfo)

        Try

            ValidaDados(objLancRendimentoLojistaInfo)

            MyBase.Alter(objLancRendimentoLojistaInfo)

        Catch e As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Builds an Info object holding only the four key columns and passes it to the Info overload,
    ''' so both Delete paths share one body. The other members keep their defaults.
    ''' </summary>
    Public Sub Delete(ByVal DataLanc_lrj As DateTime, ByVal Empresa_lrj As Short, ByVal NumVend_lrj As Integer, ByVal Obra_lrj As String)

        Try

            ValidaDElete(DataLanc_lrj, Empresa_lrj, NumVend_lrj, Obra_lrj)

            Dim objLancRendimentoLojistaInfo As New LancRendimentoLojistaInfo

            objLancRendimentoLojistaInfo.Obra_lrj = Obra_lrj
        objLancRendimentoLojistaInfo.Empresa_lrj = Empresa_lrj
        objLancRendimentoLojistaInfo.NumVend_lrj = NumVend_lrj
        objLancRendimentoLojistaInfo.DataLanc_lrj = DataLanc_lrj

            Delete(objLancRendimentoLojistaInfo)

        Catch e As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Deletes through the base class and then keeps the loaded rows in step. If any rows are
    ''' loaded, it saves the caller's position and filter, finds the row with the same key, removes
    ''' it from DefaultView and accepts that change, then restores the position and filter.
    ''' </summary>
    Public Sub Delete(objLancRendimentoLojistaInfo As LancRendimentoLojistaInfo)

        Dim objLancRendimentoLojista As New LancRendimentoLojista

        Try

            ValidaDElete(objLancRendimentoLojistaInfo.DataLanc_lrj,objLancRendimentoLojistaInfo.Empresa_lrj,objLancRendimentoLojistaInfo.NumVend_lrj,objLancRendimentoLojistaInfo.Obra_lrj)

            MyBase.Delete(objLancRendimentoLojistaInfo)

            If Me.RowCount <> 0 Then

                ' This must come before FindByPrimaryKey, which moves the cursor. Without it the
                ' caller would be left on whatever row the search ended at.
                Me.ArmazenarPosicaoEFiltro()
                
                ' A fresh Info object holding only the key columns is used for the search.
                Dim chaveAtual As New LancRendimentoLojistaInfo

                    chaveAtual.Obra_lrj= objLancRendimentoLojistaInfo.Obra_lrj
        chaveAtual.Empresa_lrj= objLancRendimentoLojistaInfo.Empresa_lrj
        chaveAtual.NumVend_lrj= objLancRendimentoLojistaInfo.NumVend_lrj
        chaveAtual.DataLanc_lrj= objLancRendimentoLojistaInfo.DataLanc_lrj


                Me.FindByPrimaryKey(chaveAtual)

                ' EOF means the key is not in the loaded set, so nothing is removed locally. The
                ' restore below still runs.
                If (Not Me.DefaultView.EOF) Then
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    ' Only the current row, the one just removed, is affected.
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)

                End If

                Me.RestaurarPosicaoFiltro()

            End If

        Catch e As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Copies the current row into a new Info object.
    ''' </summary>
    Public Function GetInfoData() As LancRendimentoLojistaInfo

        Dim objLancRendimentoLojistaInfo As New LancRendimentoLojistaInfo

        ' Having no current row, with BOF or EOF true, skips the copy. In that case an Info
        ' with every member at its default is returned.
        If Not ((Me.DefaultView.EOF) OrElse (Me.DefaultView.BOF)) Then

              objLancRendimentoLojistaInfo.Obra_lrj= Obra_lrj
        objLancRendimentoLojistaInfo.Empresa_lrj= Empresa_lrj
        objLancRendimentoLojistaInfo.NumVend_lrj= NumVend_lrj
        objLancRendimentoLojistaInfo.DataLanc_lrj= DataLanc_lrj
        ' Nullable columns are copied only when they are not null, so a null column leaves the
        ' Info member at its default. The key columns, Status_lrj and DataCad_lrj are read without
        ' a null check.
        If Not Me.IsColumnNull("ValLojista_lrj") Then
                objLancRendimentoLojistaInfo.ValLojista_lrj= ValLojista_lrj
              end if
        If Not Me.IsColumnNull("ValAferido_lrj") Then
                objLancRendimentoLojistaInfo.ValAferido_lrj= ValAferido_lrj
              end if
        objLancRendimentoLojistaInfo.Status_lrj= Status_lrj
        If Not Me.IsColumnNull("UsrAprov_lrj") Then
                objLancRendimentoLojistaInfo.UsrAprov_lrj= UsrAprov_lrj
              end if
        If Not Me.IsColumnNull("DataAprov_lrj") Then
                objLancRendimentoLojistaInfo.DataAprov_lrj= DataAprov_lrj
              end if
        If Not Me.IsColumnNull("ObsAbono_lrj") Then
                objLancRendimentoLojistaInfo.ObsAbono_lrj= ObsAbono_lrj
              end if
        If Not Me.IsColumnNull("UsrCad_lrj") Then
                objLancRendimentoLojistaInfo.UsrCad_lrj= UsrCad_lrj
              end if
        objLancRendimentoLojistaInfo.DataCad_lrj= DataCad_lrj
        If Not Me.IsColumnNull("Anexos_lrj") Then
                objLancRendimentoLojistaInfo.Anexos_lrj= Anexos_lrj
              end if

        End If

        Return objLancRendimentoLojistaInfo

    End Function

#End Region 'Entity Generica

End Class
#End Region
