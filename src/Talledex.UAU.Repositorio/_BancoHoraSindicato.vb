' Maps the BancoHoraSindicato table onto a recordset-backed entity built on
' UAU.DAL.SqlClientEntity. It supplies typed and string accessors for ten columns, builds the
' insert, update and delete commands the base class runs, and offers where, aggregate and join
' builders that register their parameters on the entity's Query. The column accessors read and
' write the row the cursor is on, so Item, LoadAll or LoadByPrimaryKey has to position the
' recordset first. The Info-based AddNew, Insert and Alter run the same not-null validation before
' touching the recordset or the database. Delete removes the row in the database and then the
' matching row from the loaded recordset.
Imports System.Collections.Specialized
Imports UAUADODB

''' <summary>
''' Represents a row from the 'BancoHoraSindicato' table.
''' </summary>
Public MustInherit Class _BancoHoraSindicato
    Inherits UAU.DAL.SqlClientEntity

    Public Sub New()
        ' QuerySource names the table that every generated statement targets. The INSERT and
        ' DELETE text, the SELECT in LoadByPrimaryKey and the source passed with each where
        ' parameter all read it, so changing it here retargets them together.
        Me.QuerySource = "BancoHoraSindicato"
    End Sub

#Region "Where Clause"

#Region "TearOff's"

    ''' <summary>
    ''' Parameter factory for the ten columns. Each property calls CriaADODBAParameter on every
    ''' access rather than holding a value, so two reads of the same property go through two calls.
    ''' The commands below append these results, and the insert text finds parameters by Name. Names
    ''' carry the @ prefix, which GetInsertCommand and AddJoinCondition strip to get the bare column
    ''' name. The SqlDbType chosen here has to agree with the typed column property of the same name
    ''' further down.
    ''' </summary>
    <Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters

#Region "Num_bhs"

        Public Shared ReadOnly Property Num_bhs() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Num_bhs", Data.SqlDbType.Int, 0)
            End Get
        End Property

#End Region
#Region "CodBch_bhs"

        Public Shared ReadOnly Property CodBch_bhs() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CodBch_bhs", Data.SqlDbType.Int, 0)
            End Get
        End Property

#End Region
#Region "CodSind_bhs"

        Public Shared ReadOnly Property CodSind_bhs() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CodSind_bhs", Data.SqlDbType.Int, 0)
            End Get
        End Property

#End Region
#Region "CodEmp_bhs"

        Public Shared ReadOnly Property CodEmp_bhs() As UAUADODB.Parameter
            Get
                ' SmallInt matches the Int16 type of the CodEmp_bhs column property and its
                ' GetShort and SetShort accessors. The other code columns use Int to match Int32.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CodEmp_bhs", Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

#End Region
#Region "DataInicio_bhs"

        Public Shared ReadOnly Property DataInicio_bhs() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@DataInicio_bhs", Data.SqlDbType.DateTime, 0)
            End Get
        End Property

#End Region
#Region "DataTermino_bhs"

        Public Shared ReadOnly Property DataTermino_bhs() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@DataTermino_bhs", Data.SqlDbType.DateTime, 0)
            End Get
        End Property

#End Region
#Region "UsrCad_bhs"

        Public Shared ReadOnly Property UsrCad_bhs() As UAUADODB.Parameter
            Get
                ' The two VarChar columns pass a size of 8. The Int, SmallInt and DateTime
                ' parameters pass 0 and rely on the fixed size of their type.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_bhs", Data.SqlDbType.VarChar, 8)
            End Get
        End Property

#End Region
#Region "DataCad_bhs"

        Public Shared ReadOnly Property DataCad_bhs() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_bhs", Data.SqlDbType.DateTime, 0)
            End Get
        End Property

#End Region
#Region "UsrAlt_bhs"

        Public Shared ReadOnly Property UsrAlt_bhs() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@UsrAlt_bhs", Data.SqlDbType.VarChar, 8)
            End Get
        End Property

#End Region
#Region "DataAlt_bhs"

        Public Shared ReadOnly Property DataAlt_bhs() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@DataAlt_bhs", Data.SqlDbType.DateTime, 0)
            End Get
        End Property

#End Region

    End Class


#End Region 'TearOff's

    ''' <summary>
    ''' COM-visible mirror of ColumnNames. Constants are not reachable through COM, and ColumnNames
    ''' itself is marked ComVisible(False), so each instance property here returns the matching
    ''' constant. ColumnNamesCOM hands out one instance of this class per entity.
    ''' </summary>
    <ComClass()> _
    Public Class BancoHoraSindicatoColumnNames

        Public ReadOnly Property Num_bhs As String
            Get
                Return ColumnNames.Num_bhs
            End Get
        End Property

        Public ReadOnly Property CodBch_bhs As String
            Get
                Return ColumnNames.CodBch_bhs
            End Get
        End Property

        Public ReadOnly Property CodSind_bhs As String
            Get
                Return ColumnNames.CodSind_bhs
            End Get
        End Property

        Public ReadOnly Property CodEmp_bhs As String
            Get
                Return ColumnNames.CodEmp_bhs
            End Get
        End Property

        Public ReadOnly Property DataInicio_bhs As String
            Get
                Return ColumnNames.DataInicio_bhs
            End Get
        End Property

        Public ReadOnly Property DataTermino_bhs As String
            Get
                Return ColumnNames.DataTermino_bhs
            End Get
        End Property

        Public ReadOnly Property UsrCad_bhs As String
            Get
                Return ColumnNames.UsrCad_bhs
            End Get
        End Property

        Public ReadOnly Property DataCad_bhs As String
            Get
                Return ColumnNames.DataCad_bhs
            End Get
        End Property

        Public ReadOnly Property UsrAlt_bhs As String
            Get
                Return ColumnNames.UsrAlt_bhs
            End Get
        End Property

        Public ReadOnly Property DataAlt_bhs As String
            Get
                Return ColumnNames.DataAlt_bhs
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Column names as compile-time constants. They serve as keys for GetField, IsColumnNull,
    ''' SetColumnNull, the where and aggregate parameters and the join-condition dictionary. Each
    ''' value has to equal the database column name and the parameter name without its @, because
    ''' GetInsertCommand builds column names from parameter names while the other paths use these
    ''' strings.
    ''' </summary>
    <Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames

        Public Const Num_bhs As String = "Num_bhs"
        Public Const CodBch_bhs As String = "CodBch_bhs"
        Public Const CodSind_bhs As String = "CodSind_bhs"
        Public Const CodEmp_bhs As String = "CodEmp_bhs"
        Public Const DataInicio_bhs As String = "DataInicio_bhs"
        Public Const DataTermino_bhs As String = "DataTermino_bhs"
        Public Const UsrCad_bhs As String = "UsrCad_bhs"
        Public Const DataCad_bhs As String = "DataCad_bhs"
        Public Const UsrAlt_bhs As String = "UsrAlt_bhs"
        Public Const DataAlt_bhs As String = "DataAlt_bhs"

    End Class

    ''' <summary>
    ''' One MyFields per entity instance. Its slots are handed to GetField together with the column
    ''' name each time a column property is read or written.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    ''' <summary>
    ''' Holds one UAUADODB.Field slot per column. The slots are used only as the first argument of
    ''' MyBase.GetField in the typed and string properties.
    ''' </summary>
    Private Class MyFields

        Public Property Num_bhs As UAUADODB.Field

        Public Property CodBch_bhs As UAUADODB.Field

        Public Property CodSind_bhs As UAUADODB.Field

        Public Property CodEmp_bhs As UAUADODB.Field

        Public Property DataInicio_bhs As UAUADODB.Field

        Public Property DataTermino_bhs As UAUADODB.Field

        Public Property UsrCad_bhs As UAUADODB.Field

        Public Property DataCad_bhs As UAUADODB.Field

        Public Property UsrAlt_bhs As UAUADODB.Field

        Public Property DataAlt_bhs As UAUADODB.Field

    End Class

    ''' <summary>
    ''' Builder for equality filters on this table. Each column property returns a WhereParameter
    ''' that is already registered on the entity's Query. It caches that parameter, so later reads
    ''' return the same object and do not register it again. WhereClauseReset empties both the cache
    ''' and the query's where list, which keeps the two in step.
    ''' </summary>
    <Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' The entity is kept so the clause can reach its Query and QuerySource when parameters are
        ''' registered and flushed.
        ''' </summary>
        Public Sub New(ByVal entity As DAL.BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use and then reused, so every column property of this clause goes
        ''' through one tear-off bound to this clause.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Uncached variant. Every property read builds a fresh WhereParameter with the Equal
        ''' operand and adds it to the query, so reading the same property twice registers two
        ''' conditions on that column. The caching properties of WhereClause call into here only
        ''' when their slot is empty.
        ''' </summary>
        <Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_bhs() As DAL.WhereParameter
                Get
                    Dim where As DAL.WhereParameter = New DAL.WhereParameter(ColumnNames.Num_bhs, Parameters.Num_bhs, DAL.WhereParameter.Operand.Equal)
                    ' The parameter is registered under the entity's QuerySource, which ties the
                    ' condition to this table rather than to a joined one.
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodBch_bhs() As DAL.WhereParameter
                Get
                    Dim where As DAL.WhereParameter = New DAL.WhereParameter(ColumnNames.CodBch_bhs, Parameters.CodBch_bhs, DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodSind_bhs() As DAL.WhereParameter
                Get
                    Dim where As DAL.WhereParameter = New DAL.WhereParameter(ColumnNames.CodSind_bhs, Parameters.CodSind_bhs, DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodEmp_bhs() As DAL.WhereParameter
                Get
                    Dim where As DAL.WhereParameter = New DAL.WhereParameter(ColumnNames.CodEmp_bhs, Parameters.CodEmp_bhs, DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataInicio_bhs() As DAL.WhereParameter
                Get
                    Dim where As DAL.WhereParameter = New DAL.WhereParameter(ColumnNames.DataInicio_bhs, Parameters.DataInicio_bhs, DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataTermino_bhs() As DAL.WhereParameter
                Get
                    Dim where As DAL.WhereParameter = New DAL.WhereParameter(ColumnNames.DataTermino_bhs, Parameters.DataTermino_bhs, DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_bhs() As DAL.WhereParameter
                Get
                    Dim where As DAL.WhereParameter = New DAL.WhereParameter(ColumnNames.UsrCad_bhs, Parameters.UsrCad_bhs, DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_bhs() As DAL.WhereParameter
                Get
                    Dim where As DAL.WhereParameter = New DAL.WhereParameter(ColumnNames.DataCad_bhs, Parameters.DataCad_bhs, DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_bhs() As DAL.WhereParameter
                Get
                    Dim where As DAL.WhereParameter = New DAL.WhereParameter(ColumnNames.UsrAlt_bhs, Parameters.UsrAlt_bhs, DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_bhs() As DAL.WhereParameter
                Get
                    Dim where As DAL.WhereParameter = New DAL.WhereParameter(ColumnNames.DataAlt_bhs, Parameters.DataAlt_bhs, DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' The first read fills the slot from the tear-off, which registers the parameter; later
        ''' reads return it as is. For example, setting a value through Where.CodSind_bhs and then
        ''' reading Where.CodSind_bhs again edits the same single condition instead of adding a
        ''' second one.
        ''' </summary>
        Public ReadOnly Property Num_bhs() As DAL.WhereParameter
            Get
                If Whereclause_Num_bhs Is Nothing Then
                    Whereclause_Num_bhs = TearOff.Num_bhs
                End If
                Return Whereclause_Num_bhs
            End Get
        End Property

        Public ReadOnly Property CodBch_bhs() As DAL.WhereParameter
            Get
                If Whereclause_CodBch_bhs Is Nothing Then
                    Whereclause_CodBch_bhs = TearOff.CodBch_bhs
                End If
                Return Whereclause_CodBch_bhs
            End Get
        End Property

        Public ReadOnly Property CodSind_bhs() As DAL.WhereParameter
            Get
                If Whereclause_CodSind_bhs Is Nothing Then
                    Whereclause_CodSind_bhs = TearOff.CodSind_bhs
                End If
                Return Whereclause_CodSind_bhs
            End Get
        End Property

        Public ReadOnly Property CodEmp_bhs() As DAL.WhereParameter
            Get
                If Whereclause_CodEmp_bhs Is Nothing Then
                    Whereclause_CodEmp_bhs = TearOff.CodEmp_bhs
                End If
                Return Whereclause_CodEmp_bhs
            End Get
        End Property

        Public ReadOnly Property DataInicio_bhs() As DAL.WhereParameter
            Get
                If Whereclause_DataInicio_bhs Is Nothing Then
                    Whereclause_DataInicio_bhs = TearOff.DataInicio_bhs
                End If
                Return Whereclause_DataInicio_bhs
            End Get
        End Property

        Public ReadOnly Property DataTermino_bhs() As DAL.WhereParameter
            Get
                If Whereclause_DataTermino_bhs Is Nothing Then
                    Whereclause_DataTermino_bhs = TearOff.DataTermino_bhs
                End If
                Return Whereclause_DataTermino_bhs
            End Get
        End Property

        Public ReadOnly Property UsrCad_bhs() As DAL.WhereParameter
            Get
                If Whereclause_UsrCad_bhs Is Nothing Then
                    Whereclause_UsrCad_bhs = TearOff.UsrCad_bhs
                End If
                Return Whereclause_UsrCad_bhs
            End Get
        End Property

        Public ReadOnly Property DataCad_bhs() As DAL.WhereParameter
            Get
                If Whereclause_DataCad_bhs Is Nothing Then
                    Whereclause_DataCad_bhs = TearOff.DataCad_bhs
                End If
                Return Whereclause_DataCad_bhs
            End Get
        End Property

        Public ReadOnly Property UsrAlt_bhs() As DAL.WhereParameter
            Get
                If Whereclause_UsrAlt_bhs Is Nothing Then
                    Whereclause_UsrAlt_bhs = TearOff.UsrAlt_bhs
                End If
                Return Whereclause_UsrAlt_bhs
            End Get
        End Property

        Public ReadOnly Property DataAlt_bhs() As DAL.WhereParameter
            Get
                If Whereclause_DataAlt_bhs Is Nothing Then
                    Whereclause_DataAlt_bhs = TearOff.DataAlt_bhs
                End If
                Return Whereclause_DataAlt_bhs
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached parameters and then flushes the query, so the next read of any column
        ''' property registers a new parameter. Clearing only the slots would leave the old
        ''' conditions in the query. Flushing only the query would leave slots pointing at
        ''' parameters the query no longer holds.
        ''' </summary>
        Public Sub WhereClauseReset()

            Whereclause_Num_bhs = Nothing
            Whereclause_CodBch_bhs = Nothing
            Whereclause_CodSind_bhs = Nothing
            Whereclause_CodEmp_bhs = Nothing
            Whereclause_DataInicio_bhs = Nothing
            Whereclause_DataTermino_bhs = Nothing
            Whereclause_UsrCad_bhs = Nothing
            Whereclause_DataCad_bhs = Nothing
            Whereclause_UsrAlt_bhs = Nothing
            Whereclause_DataAlt_bhs = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As DAL.BusinessEntity
        Private _tearOff As TearOffWhereParameter
        ''' <summary>
        ''' Nothing means the column has no cached where parameter yet, which is the case the
        ''' property getters test for.
        ''' </summary>
        Private Whereclause_Num_bhs As DAL.WhereParameter = Nothing
        Private Whereclause_CodBch_bhs As DAL.WhereParameter = Nothing
        Private Whereclause_CodSind_bhs As DAL.WhereParameter = Nothing
        Private Whereclause_CodEmp_bhs As DAL.WhereParameter = Nothing
        Private Whereclause_DataInicio_bhs As DAL.WhereParameter = Nothing
        Private Whereclause_DataTermino_bhs As DAL.WhereParameter = Nothing
        Private Whereclause_UsrCad_bhs As DAL.WhereParameter = Nothing
        Private Whereclause_DataCad_bhs As DAL.WhereParameter = Nothing
        Private Whereclause_UsrAlt_bhs As DAL.WhereParameter = Nothing
        Private Whereclause_DataAlt_bhs As DAL.WhereParameter = Nothing

    End Class

    ''' <summary>
    ''' One WhereClause per entity, created lazily. Conditions built through Where accumulate across
    ''' calls until WhereClauseReset runs.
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

#End Region ' Where Clause

#Region "Aggregate Clause"
    ''' <summary>
    ''' Follows the same caching pattern as WhereClause, but for aggregate parameters. Each column
    ''' property registers an AggregateParameter on the entity's Query once and returns the cached
    ''' one from then on. AggregateClauseReset clears the slots and flushes the query's aggregate
    ''' list.
    ''' </summary>
    <Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As DAL.BusinessEntity)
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

        ''' <summary>
        ''' Uncached: each read creates and registers another AggregateParameter for the column,
        ''' unlike the caching properties of AggregateClause.
        ''' </summary>
        <Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_bhs() As DAL.AggregateParameter
                Get
                    Dim where As DAL.AggregateParameter = New DAL.AggregateParameter(ColumnNames.Num_bhs, Parameters.Num_bhs)
                    ' Unlike the where path, AddAggregateParameter receives no QuerySource. It
                    ' gets only the parameter built from the column name and its typed ADO
                    ' parameter.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodBch_bhs() As DAL.AggregateParameter
                Get
                    Dim where As DAL.AggregateParameter = New DAL.AggregateParameter(ColumnNames.CodBch_bhs, Parameters.CodBch_bhs)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodSind_bhs() As DAL.AggregateParameter
                Get
                    Dim where As DAL.AggregateParameter = New DAL.AggregateParameter(ColumnNames.CodSind_bhs, Parameters.CodSind_bhs)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodEmp_bhs() As DAL.AggregateParameter
                Get
                    Dim where As DAL.AggregateParameter = New DAL.AggregateParameter(ColumnNames.CodEmp_bhs, Parameters.CodEmp_bhs)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataInicio_bhs() As DAL.AggregateParameter
                Get
                    Dim where As DAL.AggregateParameter = New DAL.AggregateParameter(ColumnNames.DataInicio_bhs, Parameters.DataInicio_bhs)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataTermino_bhs() As DAL.AggregateParameter
                Get
                    Dim where As DAL.AggregateParameter = New DAL.AggregateParameter(ColumnNames.DataTermino_bhs, Parameters.DataTermino_bhs)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_bhs() As DAL.AggregateParameter
                Get
                    Dim where As DAL.AggregateParameter = New DAL.AggregateParameter(ColumnNames.UsrCad_bhs, Parameters.UsrCad_bhs)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_bhs() As DAL.AggregateParameter
                Get
                    Dim where As DAL.AggregateParameter = New DAL.AggregateParameter(ColumnNames.DataCad_bhs, Parameters.DataCad_bhs)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_bhs() As DAL.AggregateParameter
                Get
                    Dim where As DAL.AggregateParameter = New DAL.AggregateParameter(ColumnNames.UsrAlt_bhs, Parameters.UsrAlt_bhs)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_bhs() As DAL.AggregateParameter
                Get
                    Dim where As DAL.AggregateParameter = New DAL.AggregateParameter(ColumnNames.DataAlt_bhs, Parameters.DataAlt_bhs)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' The slot is filled on first read and reused afterwards, so the column is registered for
        ''' aggregation once, however many times this property is read.
        ''' </summary>
        Public ReadOnly Property Num_bhs() As DAL.AggregateParameter
            Get
                If AggregateClause_Num_bhs Is Nothing Then
                    AggregateClause_Num_bhs = TearOff.Num_bhs
                End If
                Return AggregateClause_Num_bhs
            End Get
        End Property

        Public ReadOnly Property CodBch_bhs() As DAL.AggregateParameter
            Get
                If AggregateClause_CodBch_bhs Is Nothing Then
                    AggregateClause_CodBch_bhs = TearOff.CodBch_bhs
                End If
                Return AggregateClause_CodBch_bhs
            End Get
        End Property

        Public ReadOnly Property CodSind_bhs() As DAL.AggregateParameter
            Get
                If AggregateClause_CodSind_bhs Is Nothing Then
                    AggregateClause_CodSind_bhs = TearOff.CodSind_bhs
                End If
                Return AggregateClause_CodSind_bhs
            End Get
        End Property

        Public ReadOnly Property CodEmp_bhs() As DAL.AggregateParameter
            Get
                If AggregateClause_CodEmp_bhs Is Nothing Then
                    AggregateClause_CodEmp_bhs = TearOff.CodEmp_bhs
                End If
                Return AggregateClause_CodEmp_bhs
            End Get
        End Property

        Public ReadOnly Property DataInicio_bhs() As DAL.AggregateParameter
            Get
                If AggregateClause_DataInicio_bhs Is Nothing Then
                    AggregateClause_DataInicio_bhs = TearOff.DataInicio_bhs
                End If
                Return AggregateClause_DataInicio_bhs
            End Get
        End Property

        Public ReadOnly Property DataTermino_bhs() As DAL.AggregateParameter
            Get
                If AggregateClause_DataTermino_bhs Is Nothing Then
                    AggregateClause_DataTermino_bhs = TearOff.DataTermino_bhs
                End If
                Return AggregateClause_DataTermino_bhs
            End Get
        End Property

        Public ReadOnly Property UsrCad_bhs() As DAL.AggregateParameter
            Get
                If AggregateClause_UsrCad_bhs Is Nothing Then
                    AggregateClause_UsrCad_bhs = TearOff.UsrCad_bhs
                End If
                Return AggregateClause_UsrCad_bhs
            End Get
        End Property

        Public ReadOnly Property DataCad_bhs() As DAL.AggregateParameter
            Get
                If AggregateClause_DataCad_bhs Is Nothing Then
                    AggregateClause_DataCad_bhs = TearOff.DataCad_bhs
                End If
                Return AggregateClause_DataCad_bhs
            End Get
        End Property

        Public ReadOnly Property UsrAlt_bhs() As DAL.AggregateParameter
            Get
                If AggregateClause_UsrAlt_bhs Is Nothing Then
                    AggregateClause_UsrAlt_bhs = TearOff.UsrAlt_bhs
                End If
                Return AggregateClause_UsrAlt_bhs
            End Get
        End Property

        Public ReadOnly Property DataAlt_bhs() As DAL.AggregateParameter
            Get
                If AggregateClause_DataAlt_bhs Is Nothing Then
                    AggregateClause_DataAlt_bhs = TearOff.DataAlt_bhs
                End If
                Return AggregateClause_DataAlt_bhs
            End Get
        End Property

        ''' <summary>
        ''' Slots and query are cleared together for the same reason as in WhereClauseReset;
        ''' otherwise the cached parameters and the query's aggregate list would disagree.
        ''' </summary>
        Public Sub AggregateClauseReset()

            AggregateClause_Num_bhs = Nothing
            AggregateClause_CodBch_bhs = Nothing
            AggregateClause_CodSind_bhs = Nothing
            AggregateClause_CodEmp_bhs = Nothing
            AggregateClause_DataInicio_bhs = Nothing
            AggregateClause_DataTermino_bhs = Nothing
            AggregateClause_UsrCad_bhs = Nothing
            AggregateClause_DataCad_bhs = Nothing
            AggregateClause_UsrAlt_bhs = Nothing
            AggregateClause_DataAlt_bhs = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As DAL.BusinessEntity
        Private _tearOff As TearOffAggregateParameter
        Private AggregateClause_Num_bhs As DAL.AggregateParameter = Nothing
        Private AggregateClause_CodBch_bhs As DAL.AggregateParameter = Nothing
        Private AggregateClause_CodSind_bhs As DAL.AggregateParameter = Nothing
        Private AggregateClause_CodEmp_bhs As DAL.AggregateParameter = Nothing
        Private AggregateClause_DataInicio_bhs As DAL.AggregateParameter = Nothing
        Private AggregateClause_DataTermino_bhs As DAL.AggregateParameter = Nothing
        Private AggregateClause_UsrCad_bhs As DAL.AggregateParameter = Nothing
        Private AggregateClause_DataCad_bhs As DAL.AggregateParameter = Nothing
        Private AggregateClause_UsrAlt_bhs As DAL.AggregateParameter = Nothing
        Private AggregateClause_DataAlt_bhs As DAL.AggregateParameter = Nothing

    End Class

    ''' <summary>
    ''' Lazily creates one AggregateClause per entity, which then lives as long as the entity, as
    ''' Where does.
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
#End Region 'Aggregate Clause

#Region "Insert Command"
    ''' <summary>
    ''' Builds a parameterized INSERT for every column except Num_bhs, followed by a SELECT that
    ''' copies SCOPE_IDENTITY() into the Num_bhs parameter. With the parameters from
    ''' CreateParameters the text becomes INSERT INTO [BancoHoraSindicato]
    ''' ([CodBch_bhs],[CodSind_bhs],...,[DataAlt_bhs]) VALUES (?,?,?,?,?,?,?,?,?) SELECT ? =
    ''' SCOPE_IDENTITY(). That is nine column names, nine markers and one more marker for the
    ''' identity.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim myCommand As UAUADODB.Command = New UAUADODB.CommandClass

        Dim campos, parametros As New System.Text.StringBuilder
        myCommand.CommandType = CommandTypeEnum.adCmdText

        ' Create Parameters
        CreateParameters(myCommand)

        ' ADO placeholders are positional, so the nine markers bind in the order in which
        ' CreateParameters appended the parameters. Num_bhs is skipped because its value comes
        ' from the database.
        For Each parameter As UAUADODB.Parameter In myCommand.Parameters
            If parameter.Name <> Parameters.Num_bhs.Name Then

                campos.Append("[")
                ' Column names are taken from the parameter names with the @ removed. A parameter
                ' whose name differs from its column name would therefore put a wrong column into
                ' the INSERT.
                campos.Append(parameter.Name.Replace("@", ""))
                campos.Append("],")

                parametros.Append("?,")

            End If

        Next
        Dim parameterAux As UAUADODB.Parameter = New UAUADODB.ParameterClass
        ' The output direction lets the value written by the SELECT come back on this parameter
        ' after execution. Num_bhs is appended last in CreateParameters, so it binds to the final
        ' ? in the text, the one assigned SCOPE_IDENTITY().
        myCommand.Parameters(Parameters.Num_bhs.Name).Direction = ParameterDirectionEnum.adParamOutput

        ' ToString(0, Length - 1) drops the trailing comma from both builders; for example, a
        ' campos ending in [DataAlt_bhs], becomes one ending in [DataAlt_bhs]. CreateParameters
        ' appends nine columns besides Num_bhs, so each builder has nine entries to trim.
        myCommand.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & _
                " SELECT {3} = SCOPE_IDENTITY()  ", New Object() {Me.QuerySource, campos.ToString(0, campos.Length - 1), parametros.ToString(0, parametros.Length - 1), "?"})
        Return myCommand
    End Function

#End Region

#Region "Update Command"
    ''' <summary>
    ''' Appends the same parameters as the insert, in the same order, and lets the base GetSQLUpdate
    ''' build the statement text from that collection. The columns it works with follow what
    ''' CreateParameters appends, with Num_bhs as the last entry.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim myCommand As UAUADODB.Command = New UAUADODB.CommandClass
        myCommand.CommandType = CommandTypeEnum.adCmdText

        ' Create Parameters
        CreateParameters(myCommand)
        myCommand.CommandText = Me.GetSQLUpdate(myCommand.Parameters)
        Return myCommand
    End Function

#End Region

#Region "Delete Command"
    ''' <summary>
    ''' The delete needs only the key, so Num_bhs is the sole parameter. CriaDeclaracaoParametros
    ''' turns the command's parameters into leading text, and the DELETE with the primary-key
    ''' condition from GetWherePrimaryKey is appended after it.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim whereParameter As System.Text.StringBuilder = New System.Text.StringBuilder
        Dim myCommand As UAUADODB.Command = New UAUADODB.CommandClass
        myCommand.CommandType = CommandTypeEnum.adCmdText
        myCommand.Parameters.Append(Parameters.Num_bhs)
        myCommand.CommandText = UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(myCommand)
        myCommand.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
        Return myCommand
    End Function

#End Region

#Region "Create Parameters"
    ''' <summary>
    ''' Order matters here: the nine data columns come first and Num_bhs comes last.
    ''' GetInsertCommand needs Num_bhs to be the final parameter so that it binds to the trailing ?
    ''' of SELECT ? = SCOPE_IDENTITY(). A new column's parameter has to be appended before Num_bhs.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.CodBch_bhs)
        cmd.Parameters.Append(Parameters.CodSind_bhs)
        cmd.Parameters.Append(Parameters.CodEmp_bhs)
        cmd.Parameters.Append(Parameters.DataInicio_bhs)
        cmd.Parameters.Append(Parameters.DataTermino_bhs)
        cmd.Parameters.Append(Parameters.UsrCad_bhs)
        cmd.Parameters.Append(Parameters.DataCad_bhs)
        cmd.Parameters.Append(Parameters.UsrAlt_bhs)
        cmd.Parameters.Append(Parameters.DataAlt_bhs)
        cmd.Parameters.Append(Parameters.Num_bhs)
    End Sub
#End Region

#Region "Primary Key"
    ''' <summary>
    ''' Num_bhs is the only key column. The same column is reported as the identity below and is
    ''' left out of the INSERT column list.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Num_bhs"}
    End Function

    Protected Overrides Function GetIdentityField() As String
        Return "Num_bhs"
    End Function
#End Region

#Region "Item Method"
    ''' <summary>
    '''   Positions the cursor on the row with the given index.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' Every call rewinds and steps forward with MoveNext, so the cost grows with Index.
        ' Zero or a negative index stays on the first row. An index from 1 to RowCount - 1
        ' lands on that zero-based row; for example, Index 3 calls MoveNext three times and
        ' lands on the fourth row. An index at or above RowCount calls MoveNext RowCount - 1
        ' times from the first row, which carries the cursor to the last row.
        Dim i As Integer
        ' On an empty recordset RowCount is 0, so any Index of 0 or more enters this branch. The
        ' loop then runs from 0 to -2, which is no iterations, and only Rewind is called.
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
#End Region

#Region "Add New Method"
    ''' <summary>
    ''' Only forwards to the base AddNew, which leaves a new row for the caller to fill through the
    ''' column properties. The Info overload further down also adds rows and copies the values in.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()

    End Sub
#End Region

#Region "Load By . . . Methods"


    ''' <summary>
    '''   Loads all of the records of the table.
    ''' </summary>
    ''' <remarks></remarks>
    Public Function LoadAll() As Boolean
        ' Returns the Boolean result of LoadFromSql run with the base class's SelectSQL, with no
        ' parameters passed.
        Return MyBase.LoadFromSql(MyBase.SelectSQL)
    End Function


    ''' <summary>
    ''' Loads a single record from the 'BancoHoraSindicato' table by its primary key.
    ''' </summary>
    ''' <param name="Num_bhs"></param>
    ''' <remarks></remarks>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_bhs As Integer) As Boolean
        ' The key value is carried in a ListDictionary keyed by the Num_bhs ADO parameter. The
        ' same dictionary declares the parameter in the SQL text and supplies its value to
        ' LoadFromSql.
        Dim parameters1 As ListDictionary = New ListDictionary()
        Dim wherePrimaryKey As String = ""
        parameters1.Add(_BancoHoraSindicato.Parameters.Num_bhs, Num_bhs)
        Dim sql As String = DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters1)
        ' wherePrimaryKey is still empty here, so this line ends the text at WHERE. The key
        ' condition is filled in on the next line and joined on inside the LoadFromSql call.
        sql &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey
        wherePrimaryKey = Me.GetWherePrimaryKey()
        ' The final text is the parameter declarations, then SELECT * FROM [BancoHoraSindicato]
        ' WHERE, then the result of GetWherePrimaryKey. The return value is whatever LoadFromSql
        ' reports for that query.
        Return MyBase.LoadFromSql(sql & wherePrimaryKey, parameters1)

    End Function

#End Region

    ' # ------------------------------------ [ Columns Collection ] -------

#Region "Columns Collection"

    ''' <summary>
    ''' A Static local in an instance method keeps one value per entity instance. Each entity
    ''' therefore creates its BancoHoraSindicatoColumnNames on the first call and returns that same
    ''' object afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As _BancoHoraSindicato.BancoHoraSindicatoColumnNames
        Static ehColumnNamesCOM As BancoHoraSindicatoColumnNames
        If ehColumnNamesCOM Is Nothing Then
            ehColumnNamesCOM = New BancoHoraSindicatoColumnNames()
        End If
        Return ehColumnNamesCOM
    End Function

#End Region

#Region "Column Properties"

    ''' <summary>
    ''' Typed column accessors act on the current row of the recordset. GetField receives this
    ''' column's slot in fields and its name, and the value then passes through the base typed
    ''' getter or setter. Num_bhs is the identity column, which the INSERT built above leaves out of
    ''' its column list.
    ''' </summary>
    Overridable Property Num_bhs As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_bhs, ColumnNames.Num_bhs))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Num_bhs, ColumnNames.Num_bhs), Value)
        End Set
    End Property

    Overridable Property CodBch_bhs As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodBch_bhs, ColumnNames.CodBch_bhs))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.CodBch_bhs, ColumnNames.CodBch_bhs), Value)
        End Set
    End Property

    Overridable Property CodSind_bhs As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodSind_bhs, ColumnNames.CodSind_bhs))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.CodSind_bhs, ColumnNames.CodSind_bhs), Value)
        End Set
    End Property

    ''' <summary>
    ''' Int16 on both sides, read and written with GetShort and SetShort, to match the SmallInt
    ''' parameter.
    ''' </summary>
    Overridable Property CodEmp_bhs As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.CodEmp_bhs, ColumnNames.CodEmp_bhs))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.CodEmp_bhs, ColumnNames.CodEmp_bhs), Value)
        End Set
    End Property

    Overridable Property DataInicio_bhs As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataInicio_bhs, ColumnNames.DataInicio_bhs))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataInicio_bhs, ColumnNames.DataInicio_bhs), Value)
        End Set
    End Property

    Overridable Property DataTermino_bhs As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataTermino_bhs, ColumnNames.DataTermino_bhs))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataTermino_bhs, ColumnNames.DataTermino_bhs), Value)
        End Set
    End Property

    ''' <summary>
    ''' No length check happens in this class, although the UsrCad_bhs parameter is declared VarChar
    ''' with size 8.
    ''' </summary>
    Overridable Property UsrCad_bhs As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_bhs, ColumnNames.UsrCad_bhs))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_bhs, ColumnNames.UsrCad_bhs), Value)
        End Set
    End Property

    Overridable Property DataCad_bhs As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_bhs, ColumnNames.DataCad_bhs))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_bhs, ColumnNames.DataCad_bhs), Value)
        End Set
    End Property

    Overridable Property UsrAlt_bhs As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_bhs, ColumnNames.UsrAlt_bhs))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrAlt_bhs, ColumnNames.UsrAlt_bhs), Value)
        End Set
    End Property

    Overridable Property DataAlt_bhs As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_bhs, ColumnNames.DataAlt_bhs))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_bhs, ColumnNames.DataAlt_bhs), Value)
        End Set
    End Property


#End Region

#Region "String Property Definitions"

    ''' <summary>
    ''' String views over the typed columns. A null column reads as String.Empty, and writing
    ''' String.Empty sets the column to null, so an empty string round-trips as null. Any other
    ''' value is converted by the base SetIntegerAsString and then stored through the typed Num_bhs
    ''' property. A Nothing value is not equal to String.Empty, so it takes the conversion branch
    ''' rather than SetColumnNull.
    ''' </summary>
    Overridable Property s_Num_bhs As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Num_bhs) Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_bhs, ColumnNames.Num_bhs))
        End Get
        Set(ByVal Value As String)
            ' String.Empty.Equals is an exact comparison. A value of a single space is not empty,
            ' so it goes to the conversion instead of nulling the column.
            If String.Empty.Equals(Value) Then
                MyBase.SetColumnNull(ColumnNames.Num_bhs)
            Else
                Me.Num_bhs = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    Overridable Property s_CodBch_bhs As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodBch_bhs) Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodBch_bhs, ColumnNames.CodBch_bhs))
        End Get
        Set(ByVal Value As String)
            If String.Empty.Equals(Value) Then
                MyBase.SetColumnNull(ColumnNames.CodBch_bhs)
            Else
                Me.CodBch_bhs = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    Overridable Property s_CodSind_bhs As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodSind_bhs) Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodSind_bhs, ColumnNames.CodSind_bhs))
        End Get
        Set(ByVal Value As String)
            If String.Empty.Equals(Value) Then
                MyBase.SetColumnNull(ColumnNames.CodSind_bhs)
            Else
                Me.CodSind_bhs = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Uses the Short conversions because the converted value is assigned to the Int16 CodEmp_bhs
    ''' property.
    ''' </summary>
    Overridable Property s_CodEmp_bhs As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodEmp_bhs) Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(MyBase.GetField(fields.CodEmp_bhs, ColumnNames.CodEmp_bhs))
        End Get
        Set(ByVal Value As String)
            If String.Empty.Equals(Value) Then
                MyBase.SetColumnNull(ColumnNames.CodEmp_bhs)
            Else
                Me.CodEmp_bhs = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Date text is parsed by SetDateTimeAsString and formatted back by GetDateTimeAsString, so the
    ''' text format follows those base methods.
    ''' </summary>
    Overridable Property s_DataInicio_bhs As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataInicio_bhs) Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataInicio_bhs, ColumnNames.DataInicio_bhs))
        End Get
        Set(ByVal Value As String)
            If String.Empty.Equals(Value) Then
                MyBase.SetColumnNull(ColumnNames.DataInicio_bhs)
            Else
                Me.DataInicio_bhs = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property
    Overridable Property s_DataTermino_bhs As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataTermino_bhs) Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataTermino_bhs, ColumnNames.DataTermino_bhs))
        End Get
        Set(ByVal Value As String)
            If String.Empty.Equals(Value) Then
                MyBase.SetColumnNull(ColumnNames.DataTermino_bhs)
            Else
                Me.DataTermino_bhs = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The string columns still pass through the base GetStringAsString and SetStringAsString, with
    ''' the same null-to-empty mapping as the numeric and date columns.
    ''' </summary>
    Overridable Property s_UsrCad_bhs As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrCad_bhs) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_bhs, ColumnNames.UsrCad_bhs))
        End Get
        Set(ByVal Value As String)
            If String.Empty.Equals(Value) Then
                MyBase.SetColumnNull(ColumnNames.UsrCad_bhs)
            Else
                Me.UsrCad_bhs = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    Overridable Property s_DataCad_bhs As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataCad_bhs) Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_bhs, ColumnNames.DataCad_bhs))
        End Get
        Set(ByVal Value As String)
            If String.Empty.Equals(Value) Then
                MyBase.SetColumnNull(ColumnNames.DataCad_bhs)
            Else
                Me.DataCad_bhs = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property
    Overridable Property s_UsrAlt_bhs As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrAlt_bhs) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_bhs, ColumnNames.UsrAlt_bhs))
        End Get
        Set(ByVal Value As String)
            If String.Empty.Equals(Value) Then
                MyBase.SetColumnNull(ColumnNames.UsrAlt_bhs)
            Else
                Me.UsrAlt_bhs = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    Overridable Property s_DataAlt_bhs As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataAlt_bhs) Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_bhs, ColumnNames.DataAlt_bhs))
        End Get
        Set(ByVal Value As String)
            If String.Empty.Equals(Value) Then
                MyBase.SetColumnNull(ColumnNames.DataAlt_bhs)
            Else
                Me.DataAlt_bhs = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property


#End Region

#Region "Where Clause"

    ''' <summary>
    ''' Per-join builder wrapped around one DAL.JoinParameter. Conditions live in that
    ''' JoinParameter's JoinConditions dictionary, keyed by column reference, so building the same
    ''' condition twice returns the existing one. The fields ending in _J cache what the column
    ''' properties returned, but only within this wrapper object.
    ''' </summary>
    <Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause


        Public Sub New(ByVal JParameter As DAL.JoinParameter)
            _joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Result columns are passed straight to the JoinParameter; this class keeps no list of
        ''' them.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the dictionary and the cached slots together. If only the dictionary were
        ''' cleared, the column properties would keep returning conditions that are no longer in the
        ''' join. If only the slots were cleared, the tear-off would find the old conditions again
        ''' by key.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Num_bhs_J = Nothing
            _CodBch_bhs_J = Nothing
            _CodSind_bhs_J = Nothing
            _CodEmp_bhs_J = Nothing
            _DataInicio_bhs_J = Nothing
            _DataTermino_bhs_J = Nothing
            _UsrCad_bhs_J = Nothing
            _DataCad_bhs_J = Nothing
            _UsrAlt_bhs_J = Nothing
            _DataAlt_bhs_J = Nothing
        End Sub

        ''' <summary>
        ''' Adds or reuses a condition on ColumnParameter. The key is the bare column name when
        ''' FromJoinClause is Nothing, or [alias].[column] when it is given. For example, a
        ''' FromJoinClause with alias b and Parameters.CodSind_bhs give the key [b].[CodSind_bhs].
        ''' When the key is already in JoinConditions, the stored condition comes back unchanged and
        ''' the Operand passed in is not applied to it.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As UAU.DAL.WhereParameter.Operand = UAU.DAL.WhereParameter.Operand.Equal) As DAL.JoinCondition
            Dim jc As DAL.JoinCondition
            Dim RefKey As String
            If FromJoinClause Is Nothing Then
                ' With no source clause the key equals the ColumnNames constant, the same key the
                ' tear-off properties use. AddJoinCondition(Nothing, Parameters.CodSind_bhs) and
                ' TearOff.CodSind_bhs therefore find the same condition.
                RefKey = ColumnParameter.Name.Replace("@", "")
            Else
                RefKey = "[" & FromJoinClause._joinparameter.JoinedAlias & "]" & "." & "[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            If _joinparameter.JoinConditions.ContainsKey(RefKey) Then
                jc = _joinparameter.JoinConditions(RefKey)
            Else
                ' Conditions created here pass Nothing as the last constructor argument, while the
                ' tear-off passes the table name BancoHoraSindicato.
                jc = New DAL.JoinCondition(RefKey, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(jc)
            End If
            Return jc
        End Function


        ''' <summary>
        ''' Cached per JoinClause instance. The condition itself stays in the JoinParameter, so a
        ''' new wrapper for the same alias gets it back from the dictionary through the tear-off.
        ''' </summary>
        Public ReadOnly Property Num_bhs() As DAL.JoinCondition
            Get
                If _Num_bhs_J Is Nothing Then
                    _Num_bhs_J = TearOff.Num_bhs
                End If
                Return _Num_bhs_J
            End Get
        End Property

        Public ReadOnly Property CodBch_bhs() As DAL.JoinCondition
            Get
                If _CodBch_bhs_J Is Nothing Then
                    _CodBch_bhs_J = TearOff.CodBch_bhs
                End If
                Return _CodBch_bhs_J
            End Get
        End Property

        Public ReadOnly Property CodSind_bhs() As DAL.JoinCondition
            Get
                If _CodSind_bhs_J Is Nothing Then
                    _CodSind_bhs_J = TearOff.CodSind_bhs
                End If
                Return _CodSind_bhs_J
            End Get
        End Property

        Public ReadOnly Property CodEmp_bhs() As DAL.JoinCondition
            Get
                If _CodEmp_bhs_J Is Nothing Then
                    _CodEmp_bhs_J = TearOff.CodEmp_bhs
                End If
                Return _CodEmp_bhs_J
            End Get
        End Property

        Public ReadOnly Property DataInicio_bhs() As DAL.JoinCondition
            Get
                If _DataInicio_bhs_J Is Nothing Then
                    _DataInicio_bhs_J = TearOff.DataInicio_bhs
                End If
                Return _DataInicio_bhs_J
            End Get
        End Property

        Public ReadOnly Property DataTermino_bhs() As DAL.JoinCondition
            Get
                If _DataTermino_bhs_J Is Nothing Then
                    _DataTermino_bhs_J = TearOff.DataTermino_bhs
                End If
                Return _DataTermino_bhs_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_bhs() As DAL.JoinCondition
            Get
                If _UsrCad_bhs_J Is Nothing Then
                    _UsrCad_bhs_J = TearOff.UsrCad_bhs
                End If
                Return _UsrCad_bhs_J
            End Get
        End Property

        Public ReadOnly Property DataCad_bhs() As DAL.JoinCondition
            Get
                If _DataCad_bhs_J Is Nothing Then
                    _DataCad_bhs_J = TearOff.DataCad_bhs
                End If
                Return _DataCad_bhs_J
            End Get
        End Property

        Public ReadOnly Property UsrAlt_bhs() As DAL.JoinCondition
            Get
                If _UsrAlt_bhs_J Is Nothing Then
                    _UsrAlt_bhs_J = TearOff.UsrAlt_bhs
                End If
                Return _UsrAlt_bhs_J
            End Get
        End Property

        Public ReadOnly Property DataAlt_bhs() As DAL.JoinCondition
            Get
                If _DataAlt_bhs_J Is Nothing Then
                    _DataAlt_bhs_J = TearOff.DataAlt_bhs
                End If
                Return _DataAlt_bhs_J
            End Get
        End Property


        Private _Num_bhs_J As DAL.JoinCondition = Nothing
        Private _CodBch_bhs_J As DAL.JoinCondition = Nothing
        Private _CodSind_bhs_J As DAL.JoinCondition = Nothing
        Private _CodEmp_bhs_J As DAL.JoinCondition = Nothing
        Private _DataInicio_bhs_J As DAL.JoinCondition = Nothing
        Private _DataTermino_bhs_J As DAL.JoinCondition = Nothing
        Private _UsrCad_bhs_J As DAL.JoinCondition = Nothing
        Private _DataCad_bhs_J As DAL.JoinCondition = Nothing
        Private _UsrAlt_bhs_J As DAL.JoinCondition = Nothing
        Private _DataAlt_bhs_J As DAL.JoinCondition = Nothing
        Private _joinparameter As DAL.JoinParameter
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Looks each column up in the JoinParameter's dictionary under its plain column name. It
        ''' creates an Equal condition tied to the table name only when none exists yet, so repeated
        ''' reads add no duplicate conditions even without the _J caches.
        ''' </summary>
        <Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As DAL.JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_bhs() As DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_bhs) Then
                        Return _clause.JoinConditions(ColumnNames.Num_bhs)
                    Else
                        ' Same constructor shape as in AddJoinCondition, but with the table name
                        ' as the last argument and the operand fixed to Equal.
                        Dim jc As DAL.JoinCondition = New DAL.JoinCondition(ColumnNames.Num_bhs, Parameters.Num_bhs, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "BancoHoraSindicato")
                        _clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property CodBch_bhs() As DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodBch_bhs) Then
                        Return _clause.JoinConditions(ColumnNames.CodBch_bhs)
                    Else
                        Dim jc As DAL.JoinCondition = New DAL.JoinCondition(ColumnNames.CodBch_bhs, Parameters.CodBch_bhs, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "BancoHoraSindicato")
                        _clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property CodSind_bhs() As DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodSind_bhs) Then
                        Return _clause.JoinConditions(ColumnNames.CodSind_bhs)
                    Else
                        Dim jc As DAL.JoinCondition = New DAL.JoinCondition(ColumnNames.CodSind_bhs, Parameters.CodSind_bhs, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "BancoHoraSindicato")
                        _clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property CodEmp_bhs() As DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodEmp_bhs) Then
                        Return _clause.JoinConditions(ColumnNames.CodEmp_bhs)
                    Else
                        Dim jc As DAL.JoinCondition = New DAL.JoinCondition(ColumnNames.CodEmp_bhs, Parameters.CodEmp_bhs, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "BancoHoraSindicato")
                        _clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property DataInicio_bhs() As DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataInicio_bhs) Then
                        Return _clause.JoinConditions(ColumnNames.DataInicio_bhs)
                    Else
                        Dim jc As DAL.JoinCondition = New DAL.JoinCondition(ColumnNames.DataInicio_bhs, Parameters.DataInicio_bhs, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "BancoHoraSindicato")
                        _clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property DataTermino_bhs() As DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataTermino_bhs) Then
                        Return _clause.JoinConditions(ColumnNames.DataTermino_bhs)
                    Else
                        Dim jc As DAL.JoinCondition = New DAL.JoinCondition(ColumnNames.DataTermino_bhs, Parameters.DataTermino_bhs, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "BancoHoraSindicato")
                        _clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property UsrCad_bhs() As DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_bhs) Then
                        Return _clause.JoinConditions(ColumnNames.UsrCad_bhs)
                    Else
                        Dim jc As DAL.JoinCondition = New DAL.JoinCondition(ColumnNames.UsrCad_bhs, Parameters.UsrCad_bhs, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "BancoHoraSindicato")
                        _clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property DataCad_bhs() As DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_bhs) Then
                        Return _clause.JoinConditions(ColumnNames.DataCad_bhs)
                    Else
                        Dim jc As DAL.JoinCondition = New DAL.JoinCondition(ColumnNames.DataCad_bhs, Parameters.DataCad_bhs, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "BancoHoraSindicato")
                        _clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property UsrAlt_bhs() As DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_bhs) Then
                        Return _clause.JoinConditions(ColumnNames.UsrAlt_bhs)
                    Else
                        Dim jc As DAL.JoinCondition = New DAL.JoinCondition(ColumnNames.UsrAlt_bhs, Parameters.UsrAlt_bhs, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "BancoHoraSindicato")
                        _clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property DataAlt_bhs() As DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_bhs) Then
                        Return _clause.JoinConditions(ColumnNames.DataAlt_bhs)
                    Else
                        Dim jc As DAL.JoinCondition = New DAL.JoinCondition(ColumnNames.DataAlt_bhs, Parameters.DataAlt_bhs, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "BancoHoraSindicato")
                        _clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property


            Private _clause As DAL.JoinParameter
        End Class


    End Class

    ''' <summary>
    ''' Typed view over the base join list, so a lookup by alias returns this table's JoinClause
    ''' instead of the raw JoinParameter.
    ''' </summary>
    <Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits DAL.DynamicQuery.ListJoinsParameter

        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As _BancoHoraSindicato.JoinClause
            Get
                ' An alias that is not in the list yields Nothing rather than an error. A found
                ' alias is wrapped in a new JoinClause on every access, so its _J caches start
                ' empty each time, while its conditions stay in the shared JoinParameter.
                If Me.Contains(JoinedAlias) Then
                    Return New _BancoHoraSindicato.JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

#End Region


    ''' <summary>
    ''' Collection of joined tables.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' Created once per entity and registered with Query.SetJoins at that moment, so joins
            ' later added through this proxy are already attached to the query.
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property
    Private _joins As JoinsProxy = Nothing


    ' ---------------------------------------------------------------------
    '  [ OnValidate ]
    ' ---------------------------------------------------------------------

    ''' <summary>
    ''' Performs data validation. Called during `AddNew`, `Insert` and `Alter` to ensure data integrity.
    ''' </summary>
    Private Sub ValidaDados(ByVal objBancoHoraSindicatoInfo As BancoHoraSindicatoInfo)
        ' Only the not-null checks run. Throw inside the Catch rethrows with the original stack
        ' trace, so callers see the exception from ValidaDadosNotNull as it was raised.
        Try

            ValidaDadosNotNull(objBancoHoraSindicatoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ' ---------------------------------------------------------------------
    '  [ OnValidate ]
    ' ---------------------------------------------------------------------

    ''' <summary>
    ''' Performs data validation. Called during `Delete` to ensure data integrity.
    ''' </summary>
    Private Sub ValidaDELETE(ByVal Num_bhs As Integer)
    End Sub


    ' ---------------------------------------------------------------------
    '  [ OnValidate ]
    ' ---------------------------------------------------------------------

    ''' <summary>
    ''' Checks that the mandatory fields are filled in.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objBancoHoraSindicatoInfo As BancoHoraSindicatoInfo)
        ' Collects the name of each missing mandatory column into one comma-terminated string
        ' before throwing, so a single exception reports all of them. For example, an info with no
        ' DataInicio_bhs and no UsrCad_bhs produces DataInicio_bhs,UsrCad_bhs, with the trailing
        ' comma.
        Dim campos As String = ""
        Try

            ' A time-only date literal in Visual Basic carries the date 1/1/0001, so this compares
            ' against the default Date value, the one a Date field holds when it was never set.
            If objBancoHoraSindicatoInfo.DataInicio_bhs = #12:00:00 AM# Then
                campos &= "DataInicio_bhs,"
            End If

            ' Only Nothing counts as missing here; an empty string passes this check.
            If objBancoHoraSindicatoInfo.UsrCad_bhs Is Nothing Then
                campos &= "UsrCad_bhs,"
            End If

            If objBancoHoraSindicatoInfo.DataCad_bhs = #12:00:00 AM# Then
                campos &= "DataCad_bhs,"
            End If

            ' Nothing is thrown when all three are present. DataTermino_bhs, UsrAlt_bhs and
            ' DataAlt_bhs are not checked, and neither are the key and code columns.
            If campos <> "" Then
                Throw New ExceptionValoresInvalidos("", campos)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ' ---------------------------------------------------------------------
    '  [ AddNew ]
    ' ---------------------------------------------------------------------

    ''' <summary>
    '''   Positions on the row with the given primary key, or adds a new row, and fills it in.
    ''' </summary>
    ''' <param name="objBancoHoraSindicatoInfo">Contains the information for the new row.</param>
    Public Overloads Sub AddNew(ByVal objBancoHoraSindicatoInfo As BancoHoraSindicatoInfo)

        ' Validation runs first, so an info that fails it throws before the cursor moves or a row
        ' is added.
        Try

            ValidaDados(objBancoHoraSindicatoInfo)

            ' RowCount is an Integer used as a condition. A nonzero count means rows are loaded
            ' and the key is searched first; with zero rows there is nothing to search, so a new
            ' row is added directly.
            If MyBase.RowCount Then
                ' FindByPrimaryKey positions the cursor, and ending at EOF means no row matched,
                ' so a row is added. Otherwise the matched row is overwritten with the info's
                ' values, which makes this an add-or-update on the local recordset.
                MyBase.FindByPrimaryKey(objBancoHoraSindicatoInfo)
                If Me.DefaultView.EOF() Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Num_bhs is not copied from the info; all the other columns are.
            Me.CodBch_bhs = objBancoHoraSindicatoInfo.CodBch_bhs

            Me.CodSind_bhs = objBancoHoraSindicatoInfo.CodSind_bhs

            Me.CodEmp_bhs = objBancoHoraSindicatoInfo.CodEmp_bhs

            Me.DataInicio_bhs = objBancoHoraSindicatoInfo.DataInicio_bhs


            ' The three nullable columns mirror the info's null state. A null in the info is
            ' written as a null column rather than as the info's default value.
            If objBancoHoraSindicatoInfo.IsColumnNull(objBancoHoraSindicatoInfo.ColumnNames().DataTermino_bhs) Then
                MyBase.SetColumnNull(objBancoHoraSindicatoInfo.ColumnNames().DataTermino_bhs)
            Else
                Me.DataTermino_bhs = objBancoHoraSindicatoInfo.DataTermino_bhs
            End If

            Me.UsrCad_bhs = objBancoHoraSindicatoInfo.UsrCad_bhs

            Me.DataCad_bhs = objBancoHoraSindicatoInfo.DataCad_bhs


            If objBancoHoraSindicatoInfo.IsColumnNull(objBancoHoraSindicatoInfo.ColumnNames().UsrAlt_bhs) Then
                MyBase.SetColumnNull(objBancoHoraSindicatoInfo.ColumnNames().UsrAlt_bhs)
            Else
                Me.UsrAlt_bhs = objBancoHoraSindicatoInfo.UsrAlt_bhs
            End If


            If objBancoHoraSindicatoInfo.IsColumnNull(objBancoHoraSindicatoInfo.ColumnNames().DataAlt_bhs) Then
                MyBase.SetColumnNull(objBancoHoraSindicatoInfo.ColumnNames().DataAlt_bhs)
            Else
                Me.DataAlt_bhs = objBancoHoraSindicatoInfo.DataAlt_bhs
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ' ---------------------------------------------------------------------
    '  [ Insert ]
    ' ---------------------------------------------------------------------

    ''' <summary>
    ''' Inserts a new row in the database.
    ''' </summary>
    ''' <param name="objBancoHoraSindicatoInfo">Contains the information for the new row.</param>
    ''' <returns>Returns the identity value of the new row.</returns>
    Public Function Insert(ByVal objBancoHoraSindicatoInfo As BancoHoraSindicatoInfo) As Integer
        ' Validation comes before the database call, so an info that fails the not-null checks
        ' does not reach the base Insert.
        Try

            ValidaDados(objBancoHoraSindicatoInfo)

            MyBase.Insert(objBancoHoraSindicatoInfo)
            ' The result is read from the info after MyBase.Insert, not from a command here. It
            ' holds the new identity only to the extent that the base call writes it back into the
            ' info's Num_bhs.
            Return objBancoHoraSindicatoInfo.Num_bhs
        Catch ex As Exception
            Throw
        End Try
    End Function


    ' ---------------------------------------------------------------------
    '  [ Alter ]
    ' ---------------------------------------------------------------------

    ''' <summary>
    ''' Updates an existing row in the database.
    ''' </summary>
    ''' <param name="objBancoHoraSindicatoInfo">Contains the information for the updated row.</param>
    Public Sub Alter(ByVal objBancoHoraSindicatoInfo As BancoHoraSindicatoInfo)
        Try

            ' Alter runs the same not-null checks as Insert and AddNew before handing the info to
            ' the base class.
            ValidaDados(objBancoHoraSindicatoInfo)

            MyBase.Alter(objBancoHoraSindicatoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ' ---------------------------------------------------------------------
    ''' <summary>
    ''' Deletes a row from the database.
    ''' </summary>
    ''' <param name="Num_bhs">Primary key.</param>
    Public Sub Delete(ByVal Num_bhs As Integer)
        Try

            ' This overload then calls Delete(info), which runs ValidaDELETE again for the same
            ' key before the base delete.
            ValidaDELETE(Num_bhs)

            ' An info carrying only the key is enough, because the delete command's sole parameter
            ' is Num_bhs.
            Dim objInfo As BancoHoraSindicatoInfo = New BancoHoraSindicatoInfo
            objInfo.Num_bhs = Num_bhs

            Me.Delete(objInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ' ---------------------------------------------------------------------
    ''' <summary>
    ''' Removes a row from the database.
    ''' </summary>
    ''' <param name="objBancoHoraSindicatoInfo">Contains the information for the deleted row.</param>
    Public Sub Delete(ByVal objBancoHoraSindicatoInfo As BancoHoraSindicatoInfo)
        Dim objectToDelete As BancoHoraSindicato = New BancoHoraSindicato()

        Try

            ValidaDELETE(objBancoHoraSindicatoInfo.Num_bhs)

            ' The database row is removed first; the steps below only bring the loaded recordset
            ' into line with it.
            MyBase.Delete(objBancoHoraSindicatoInfo)

            ' Nonzero RowCount means rows are loaded locally. With none loaded there is nothing to
            ' remove in memory.
            If MyBase.RowCount Then
                'Guarda a posição do Registro Corrente
                MyBase.ArmazenarPosicaoEFiltro()

                ' A separate key-only info is used, so the search matches on Num_bhs alone,
                ' whatever else the caller's info holds.
                Dim infoWhere As BancoHoraSindicatoInfo = New BancoHoraSindicatoInfo

                infoWhere.Num_bhs = objBancoHoraSindicatoInfo.Num_bhs

                MyBase.FindByPrimaryKey(infoWhere)

                ' If the row was never loaded, the find ends at EOF and nothing is removed
                ' locally. Otherwise the current row is deleted and the change is accepted for
                ' that row alone (adAffectCurrent).
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                'Apos a exclusão, reabre a posição ou move previous
                'NAO REMOVER
                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

#Region "GetInfoData Method"

    ''' <summary>
    '''   Obtem um objeto BancoHoraSindicatoInfo mapeado com as informações do Banco de Dados a partir do registro posicionado.
    ''' </summary>
    ''' <returns>
    '''   BancoHoraSindicatoInfo
    ''' </returns>
    ''' <remarks>
    '''  Este metodo Funciona com o cursor posicionado no Dao.
    ''' </remarks>
    Public Function GetInfoData() As BancoHoraSindicatoInfo

        Dim objReturn As BancoHoraSindicatoInfo = New BancoHoraSindicatoInfo

        ' Fields are copied unless the recordset is at BOF or EOF. In that case the info comes
        ' back with its default values.
        If (Not Me.DefaultView.EOF()) AndAlso (Not Me.DefaultView.BOF()) Then

            objReturn.Num_bhs = Me.Num_bhs

            objReturn.CodBch_bhs = Me.CodBch_bhs

            objReturn.CodSind_bhs = Me.CodSind_bhs

            objReturn.CodEmp_bhs = Me.CodEmp_bhs

            objReturn.DataInicio_bhs = Me.DataInicio_bhs


            ' DataTermino_bhs, UsrAlt_bhs and DataAlt_bhs are copied only when not null. A null
            ' column leaves the info's default in place instead of calling the typed getter on it.
            If Not MyBase.IsColumnNull(_BancoHoraSindicato.ColumnNames.DataTermino_bhs) Then
                objReturn.DataTermino_bhs = Me.DataTermino_bhs
            End If

            objReturn.UsrCad_bhs = Me.UsrCad_bhs

            objReturn.DataCad_bhs = Me.DataCad_bhs


            If Not MyBase.IsColumnNull(_BancoHoraSindicato.ColumnNames.UsrAlt_bhs) Then
                objReturn.UsrAlt_bhs = Me.UsrAlt_bhs
            End If


            If Not MyBase.IsColumnNull(_BancoHoraSindicato.ColumnNames.DataAlt_bhs) Then
                objReturn.DataAlt_bhs = Me.DataAlt_bhs
            End If

        End If

        ' The same new object comes back in both cases, filled only when a row was current.
        Return objReturn
    End Function

#End Region

End Class
