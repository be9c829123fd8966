' Maps the PesBanco table onto an ADODB-backed entity built on SqlClientEntity: typed and string
' properties read and write the current row, and PesBancoInfo objects are copied in and out of it.
' Query building is split into nested helpers: WhereClause and AggregateClause register parameters
' on the entity's Query, and JoinsProxy with JoinClause manages join conditions keyed by column.
' Parameters is the single source of column names, SQL types and sizes, and the load, insert,
' update and delete commands all build their text from it. The constructor must set QuerySource
' before any command is built. The Info-based methods validate the two required string keys, call
' the base operation, and keep the cached recordset in step.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports UAUADODB
Imports UAUADODBUtil = Talledex.UAU.DAL.UAUADODBUtil
Imports SqlClientEntity = Talledex.UAU.DAL.SqlClientEntity
Imports WhereParameter = Talledex.UAU.DAL.WhereParameter
Imports AggregateParameter = Talledex.UAU.DAL.AggregateParameter
Imports BusinessEntity = Talledex.UAU.DAL.BusinessEntity
Imports JoinCondition = Talledex.UAU.DAL.JoinCondition
Imports JoinParameter = Talledex.UAU.DAL.JoinParameter
Imports DynamicQuery = Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Encapsulates the 'PesBanco' table
''' </summary>
Public MustInherit Class _PesBanco
    Inherits SqlClientEntity

#Region "Where Clause"
    ''' <summary>
    ''' Per-entity helper that builds equality WHERE conditions. Each column property is cached
    ''' until WhereClauseReset, so repeated reads return the one parameter already registered on the
    ''' query.
    ''' </summary>
    <ComVisibleAttribute(False)> _
    Public Class WhereClause

#Region "TearOff's"
        ''' <summary>
        ''' Uncached builder: every property read creates a new WhereParameter and adds it to the
        ''' query. Two reads of the same column therefore give two separate conditions, for example
        ''' a lower and an upper bound on Pes_pcb.
        ''' </summary>
        <ComVisibleAttribute(False)> _
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' The clause is kept only to reach its entity's Query and QuerySource, which every
            ''' property below needs.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Pes_pcb() As WhereParameter
                Get
                    ' The parameter starts with Operand.Equal; callers can change it on the
                    ' returned object, because the query holds this same reference.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Pes_pcb, Parameters.Pes_pcb, WhereParameter.Operand.Equal)
                    ' The condition is registered against QuerySource, which the entity
                    ' constructor sets to "PesBanco". This property is called for its side effect
                    ' as much as for its result.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Banco_pcb() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Banco_pcb, Parameters.Banco_pcb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Agencia_pcb() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Agencia_pcb, Parameters.Agencia_pcb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Conta_pcb() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Conta_pcb, Parameters.Conta_pcb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Padrao_pcb() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Padrao_pcb, Parameters.Padrao_pcb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NomeAg_pcb() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NomeAg_pcb, Parameters.NomeAg_pcb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoConta_pcb() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoConta_pcb, Parameters.TipoConta_pcb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DebitoAutomatico_pcb() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DebitoAutomatico_pcb, Parameters.DebitoAutomatico_pcb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Set once in the constructor and never replaced, so every tear-off property writes to
            ''' the same entity's query.
            ''' </summary>
            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' Created on first use and reused after that. The tear-off has no state of its own beyond
        ''' the clause, so one instance is enough.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Both halves are needed. Nulling the cached fields without flushing would leave the old
        ''' conditions in the query, and flushing without nulling would make the cached properties
        ''' hand back parameters the query no longer holds.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Pes_pcb_W = Nothing
            _Banco_pcb_W = Nothing
            _Agencia_pcb_W = Nothing
            _Conta_pcb_W = Nothing
            _Padrao_pcb_W = Nothing
            _NomeAg_pcb_W = Nothing
            _TipoConta_pcb_W = Nothing
            _DebitoAutomatico_pcb_W = Nothing
            ' Removes every WHERE parameter on the query, including those added through TearOff
            ' that were never cached here.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Lazy cache: the first read registers a condition through TearOff, and later reads return
        ''' that same object. A second condition on Pes_pcb needs TearOff.Pes_pcb.
        ''' </summary>
        Public ReadOnly Property Pes_pcb() As WhereParameter
            Get
                If _Pes_pcb_W Is Nothing Then
                    _Pes_pcb_W = TearOff.Pes_pcb
                End If
                Return _Pes_pcb_W
            End Get
        End Property

        Public ReadOnly Property Banco_pcb() As WhereParameter
            Get
                If _Banco_pcb_W Is Nothing Then
                    _Banco_pcb_W = TearOff.Banco_pcb
                End If
                Return _Banco_pcb_W
            End Get
        End Property

        Public ReadOnly Property Agencia_pcb() As WhereParameter
            Get
                If _Agencia_pcb_W Is Nothing Then
                    _Agencia_pcb_W = TearOff.Agencia_pcb
                End If
                Return _Agencia_pcb_W
            End Get
        End Property

        Public ReadOnly Property Conta_pcb() As WhereParameter
            Get
                If _Conta_pcb_W Is Nothing Then
                    _Conta_pcb_W = TearOff.Conta_pcb
                End If
                Return _Conta_pcb_W
            End Get
        End Property

        Public ReadOnly Property Padrao_pcb() As WhereParameter
            Get
                If _Padrao_pcb_W Is Nothing Then
                    _Padrao_pcb_W = TearOff.Padrao_pcb
                End If
                Return _Padrao_pcb_W
            End Get
        End Property

        Public ReadOnly Property NomeAg_pcb() As WhereParameter
            Get
                If _NomeAg_pcb_W Is Nothing Then
                    _NomeAg_pcb_W = TearOff.NomeAg_pcb
                End If
                Return _NomeAg_pcb_W
            End Get
        End Property

        Public ReadOnly Property TipoConta_pcb() As WhereParameter
            Get
                If _TipoConta_pcb_W Is Nothing Then
                    _TipoConta_pcb_W = TearOff.TipoConta_pcb
                End If
                Return _TipoConta_pcb_W
            End Get
        End Property

        Public ReadOnly Property DebitoAutomatico_pcb() As WhereParameter
            Get
                If _DebitoAutomatico_pcb_W Is Nothing Then
                    _DebitoAutomatico_pcb_W = TearOff.DebitoAutomatico_pcb
                End If
                Return _DebitoAutomatico_pcb_W
            End Get
        End Property

        ''' <summary>
        ''' One cache slot per column. Nothing means that no condition has been registered through
        ''' the cached properties since construction or the last reset.
        ''' </summary>
        Private _Pes_pcb_W As WhereParameter = Nothing
        Private _Banco_pcb_W As WhereParameter = Nothing
        Private _Agencia_pcb_W As WhereParameter = Nothing
        Private _Conta_pcb_W As WhereParameter = Nothing
        Private _Padrao_pcb_W As WhereParameter = Nothing
        Private _NomeAg_pcb_W As WhereParameter = Nothing
        Private _TipoConta_pcb_W As WhereParameter = Nothing
        Private _DebitoAutomatico_pcb_W As WhereParameter = Nothing

        ''' <summary>
        ''' The entity is stored so the tear-off and the reset can reach its Query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _entity As BusinessEntity
    End Class

#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Same caching pattern as WhereClause, but for aggregate parameters, which are registered
    ''' without a query source.
    ''' </summary>
    <ComVisibleAttribute(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Lazily created once per clause, the same way as the WHERE tear-off.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' Every read creates and registers a new AggregateParameter, so repeated reads add
        ''' repeated aggregates for the same column.
        ''' </summary>
        <ComVisibleAttribute(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Pes_pcb() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Pes_pcb, Parameters.Pes_pcb)
                    ' Unlike the WHERE tear-off, AddAggregateParameter takes no QuerySource
                    ' argument.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Banco_pcb() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Banco_pcb, Parameters.Banco_pcb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Agencia_pcb() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Agencia_pcb, Parameters.Agencia_pcb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Conta_pcb() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Conta_pcb, Parameters.Conta_pcb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Padrao_pcb() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Padrao_pcb, Parameters.Padrao_pcb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NomeAg_pcb() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NomeAg_pcb, Parameters.NomeAg_pcb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoConta_pcb() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoConta_pcb, Parameters.TipoConta_pcb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DebitoAutomatico_pcb() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DebitoAutomatico_pcb, Parameters.DebitoAutomatico_pcb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' Returns the cached aggregate for the column, or registers one through TearOff on first
        ''' read. It is cleared only by AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Pes_pcb() As AggregateParameter
            Get
                If _Pes_pcb_W Is Nothing Then
                    _Pes_pcb_W = TearOff.Pes_pcb
                End If
                Return _Pes_pcb_W
            End Get
        End Property

        Public ReadOnly Property Banco_pcb() As AggregateParameter
            Get
                If _Banco_pcb_W Is Nothing Then
                    _Banco_pcb_W = TearOff.Banco_pcb
                End If
                Return _Banco_pcb_W
            End Get
        End Property

        Public ReadOnly Property Agencia_pcb() As AggregateParameter
            Get
                If _Agencia_pcb_W Is Nothing Then
                    _Agencia_pcb_W = TearOff.Agencia_pcb
                End If
                Return _Agencia_pcb_W
            End Get
        End Property

        Public ReadOnly Property Conta_pcb() As AggregateParameter
            Get
                If _Conta_pcb_W Is Nothing Then
                    _Conta_pcb_W = TearOff.Conta_pcb
                End If
                Return _Conta_pcb_W
            End Get
        End Property

        Public ReadOnly Property Padrao_pcb() As AggregateParameter
            Get
                If _Padrao_pcb_W Is Nothing Then
                    _Padrao_pcb_W = TearOff.Padrao_pcb
                End If
                Return _Padrao_pcb_W
            End Get
        End Property

        Public ReadOnly Property NomeAg_pcb() As AggregateParameter
            Get
                If _NomeAg_pcb_W Is Nothing Then
                    _NomeAg_pcb_W = TearOff.NomeAg_pcb
                End If
                Return _NomeAg_pcb_W
            End Get
        End Property

        Public ReadOnly Property TipoConta_pcb() As AggregateParameter
            Get
                If _TipoConta_pcb_W Is Nothing Then
                    _TipoConta_pcb_W = TearOff.TipoConta_pcb
                End If
                Return _TipoConta_pcb_W
            End Get
        End Property

        Public ReadOnly Property DebitoAutomatico_pcb() As AggregateParameter
            Get
                If _DebitoAutomatico_pcb_W Is Nothing Then
                    _DebitoAutomatico_pcb_W = TearOff.DebitoAutomatico_pcb
                End If
                Return _DebitoAutomatico_pcb_W
            End Get
        End Property

        ''' <summary>
        ''' Cache slots that mirror the eight columns. The names end in _W, as in the WHERE clause,
        ''' even though they hold aggregate parameters.
        ''' </summary>
        Private _Pes_pcb_W As AggregateParameter = Nothing
        Private _Banco_pcb_W As AggregateParameter = Nothing
        Private _Agencia_pcb_W As AggregateParameter = Nothing
        Private _Conta_pcb_W As AggregateParameter = Nothing
        Private _Padrao_pcb_W As AggregateParameter = Nothing
        Private _NomeAg_pcb_W As AggregateParameter = Nothing
        Private _TipoConta_pcb_W As AggregateParameter = Nothing
        Private _DebitoAutomatico_pcb_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Both resets are needed: the cached fields are nulled and the query's aggregate list is
        ''' flushed, so the cache and the query stay consistent.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Pes_pcb_W = Nothing
            _Banco_pcb_W = Nothing
            _Agencia_pcb_W = Nothing
            _Conta_pcb_W = Nothing
            _Padrao_pcb_W = Nothing
            _NomeAg_pcb_W = Nothing
            _TipoConta_pcb_W = Nothing
            _DebitoAutomatico_pcb_W = Nothing
            ' Flushes every aggregate on the query, including those added directly through
            ' TearOff.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
    End Class
#End Region

#Region "Parameters"
    ''' <summary>
    ''' Central table of ADODB parameter definitions. Where, aggregate, join, insert, update, delete
    ''' and primary-key loading all take their parameter names and SQL types from here.
    ''' </summary>
    <ComVisibleAttribute(False)> _
    Public Class Parameters

        ''' <summary>
        ''' The factory is called on every read rather than cached, so two reads never share one
        ''' stored object from this class. Commands that append several of these each get their own.
        ''' </summary>
        Public Shared ReadOnly Property Pes_pcb() As UAUADODB.Parameter
            Get
                ' The name keeps the "@" prefix. Insert and join code strip it to recover the
                ' column name, so "@Pes_pcb" becomes "Pes_pcb".
                Return UAUADODBUtil.CriaADODBAParameter("@Pes_pcb", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Banco_pcb() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Banco_pcb", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Agencia_pcb() As UAUADODB.Parameter
            Get
                ' Sizes matter only for the VarChar columns: Agencia_pcb is 10, Conta_pcb 20 and
                ' NomeAg_pcb 30. The fixed-size numeric and bit types pass 0.
                Return UAUADODBUtil.CriaADODBAParameter("@Agencia_pcb", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property Conta_pcb() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Conta_pcb", SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property Padrao_pcb() As UAUADODB.Parameter
            Get
                ' TinyInt matches the Byte property type, in the same way that Int matches Integer
                ' and SmallInt matches Short.
                Return UAUADODBUtil.CriaADODBAParameter("@Padrao_pcb", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NomeAg_pcb() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NomeAg_pcb", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property TipoConta_pcb() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoConta_pcb", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DebitoAutomatico_pcb() As UAUADODB.Parameter
            Get
                ' Bit backs the Boolean DebitoAutomatico_pcb property.
                Return UAUADODBUtil.CriaADODBAParameter("@DebitoAutomatico_pcb", SqlDbType.Bit, 0)
            End Get
        End Property

    End Class
#End Region

#Region "Access to ComClass"
    ''' <summary>
    ''' COM-visible copy of the column names; ComClass builds its interface. The public
    ''' parameterless constructor below is needed for COM clients to create
    ''' it.
    ''' </summary>
    <ComClass()> _
    Public Class PesBancoColumnNames

        ''' <summary>
        ''' Each property only forwards the matching ColumnNames constant, so COM clients see the
        ''' same strings used internally.
        ''' </summary>
        Public ReadOnly Property Pes_pcb() As String
            Get
                Return ColumnNames.Pes_pcb
            End Get
        End Property

        Public ReadOnly Property Banco_pcb() As String
            Get
                Return ColumnNames.Banco_pcb
            End Get
        End Property

        Public ReadOnly Property Agencia_pcb() As String
            Get
                Return ColumnNames.Agencia_pcb
            End Get
        End Property

        Public ReadOnly Property Conta_pcb() As String
            Get
                Return ColumnNames.Conta_pcb
            End Get
        End Property

        Public ReadOnly Property Padrao_pcb() As String
            Get
                Return ColumnNames.Padrao_pcb
            End Get
        End Property

        Public ReadOnly Property NomeAg_pcb() As String
            Get
                Return ColumnNames.NomeAg_pcb
            End Get
        End Property

        Public ReadOnly Property TipoConta_pcb() As String
            Get
                Return ColumnNames.TipoConta_pcb
            End Get
        End Property

        Public ReadOnly Property DebitoAutomatico_pcb() As String
            Get
                Return ColumnNames.DebitoAutomatico_pcb
            End Get
        End Property

        ''' <summary>
        ''' Explicit public parameterless constructor, required for the ComClass creation described
        ''' in the summary above.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub
    End Class

    ''' <summary>
    ''' Shadows hides any ColumnNames member inherited from the base entity, so code in this class
    ''' resolves to these table-specific constants.
    ''' </summary>
    <ComVisibleAttribute(False)> _
    Public Shadows Class ColumnNames

        ''' <summary>
        ''' The constants equal the database column names and the Parameters names without "@",
        ''' which the key and join lookups rely on.
        ''' </summary>
        Public Const Pes_pcb As String = "Pes_pcb"
        Public Const Banco_pcb As String = "Banco_pcb"
        Public Const Agencia_pcb As String = "Agencia_pcb"
        Public Const Conta_pcb As String = "Conta_pcb"
        Public Const Padrao_pcb As String = "Padrao_pcb"
        Public Const NomeAg_pcb As String = "NomeAg_pcb"
        Public Const TipoConta_pcb As String = "TipoConta_pcb"
        Public Const DebitoAutomatico_pcb As String = "DebitoAutomatico_pcb"

        Public Sub New()
            MyBase.New()
        End Sub
    End Class

    ''' <summary>
    ''' The Static local lives on this entity instance, so each entity creates its
    ''' PesBancoColumnNames once and then returns that same object.
    ''' </summary>
    Public Function ColumnNamesCOM() As PesBancoColumnNames
        Static objColumnNames As PesBancoColumnNames
        If objColumnNames Is Nothing Then
            objColumnNames = New PesBancoColumnNames()
        End If
        Return objColumnNames
    End Function

#End Region

#Region "Properties"

    ''' <summary>
    ''' Lazily created and tied to this entity. The same WhereClause, with its cached conditions, is
    ''' returned until the entity is discarded.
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
    ''' Lazily created per entity, the same way as Where.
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
    ''' Each typed accessor passes its MyFields slot together with the column name to GetField, then
    ''' converts with the matching typed helper from the base entity.
    ''' </summary>
    Public Overridable Property Pes_pcb As Integer
        Get
            Return Me.GetInteger(Me.GetField(fields.Pes_pcb, "Pes_pcb"))
        End Get
        Set(ByVal Value As Integer)
            Me.SetInteger(Me.GetField(fields.Pes_pcb, "Pes_pcb"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Short matches the SmallInt parameter type used for Banco_pcb.
    ''' </summary>
    Public Overridable Property Banco_pcb As Short
        Get
            Return Me.GetShort(Me.GetField(fields.Banco_pcb, "Banco_pcb"))
        End Get
        Set(ByVal Value As Short)
            Me.SetShort(Me.GetField(fields.Banco_pcb, "Banco_pcb"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The string columns Agencia_pcb, Conta_pcb and NomeAg_pcb share GetString and SetString.
    ''' Their length limits are applied only in the Parameters definitions.
    ''' </summary>
    Public Overridable Property Agencia_pcb As String
        Get
            Return Me.GetString(Me.GetField(fields.Agencia_pcb, "Agencia_pcb"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.Agencia_pcb, "Agencia_pcb"), Value)
        End Set
    End Property

    Public Overridable Property Conta_pcb As String
        Get
            Return Me.GetString(Me.GetField(fields.Conta_pcb, "Conta_pcb"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.Conta_pcb, "Conta_pcb"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte matches TinyInt, so values outside 0 to 255 cannot be assigned through this property.
    ''' </summary>
    Public Overridable Property Padrao_pcb As Byte
        Get
            Return Me.GetByte(Me.GetField(fields.Padrao_pcb, "Padrao_pcb"))
        End Get
        Set(ByVal Value As Byte)
            Me.SetByte(Me.GetField(fields.Padrao_pcb, "Padrao_pcb"), Value)
        End Set
    End Property

    Public Overridable Property NomeAg_pcb As String
        Get
            Return Me.GetString(Me.GetField(fields.NomeAg_pcb, "NomeAg_pcb"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.NomeAg_pcb, "NomeAg_pcb"), Value)
        End Set
    End Property

    Public Overridable Property TipoConta_pcb As Byte
        Get
            Return Me.GetByte(Me.GetField(fields.TipoConta_pcb, "TipoConta_pcb"))
        End Get
        Set(ByVal Value As Byte)
            Me.SetByte(Me.GetField(fields.TipoConta_pcb, "TipoConta_pcb"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean over the Bit column.
    ''' </summary>
    Public Overridable Property DebitoAutomatico_pcb As Boolean
        Get
            Return Me.GetBoolean(Me.GetField(fields.DebitoAutomatico_pcb, "DebitoAutomatico_pcb"))
        End Get
        Set(ByVal Value As Boolean)
            Me.SetBoolean(Me.GetField(fields.DebitoAutomatico_pcb, "DebitoAutomatico_pcb"), Value)
        End Set
    End Property
#End Region

#Region "String Properties"
    ''' <summary>
    ''' String view of the column. A database null reads as String.Empty, and writing String.Empty
    ''' sets the column back to null, so "" and null round-trip to each other.
    ''' </summary>
    Public Overridable Property s_Pes_pcb As String
        Get
            ' The null check comes first so the typed getter is never asked to convert a null
            ' column.
            If Me.IsColumnNull(ColumnNames.Pes_pcb) Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(fields.Pes_pcb, "Pes_pcb"))
            End If
        End Get
        Set(ByVal Value As String)
            ' Only the exact empty string maps to null. Any other text, including spaces, goes
            ' through the conversion helper and the typed setter.
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Pes_pcb)
            Else
                ' The write goes through the typed Pes_pcb property, so it takes the same path as
                ' a direct integer assignment.
                Me.Pes_pcb = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Banco_pcb As String
        Get
            If Me.IsColumnNull(ColumnNames.Banco_pcb) Then
                Return String.Empty
            Else
                Return Me.GetShortAsString(Me.GetField(fields.Banco_pcb, "Banco_pcb"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Banco_pcb)
            Else
                Me.Banco_pcb = Me.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Agencia_pcb As String
        Get
            If Me.IsColumnNull(ColumnNames.Agencia_pcb) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.Agencia_pcb, "Agencia_pcb"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Agencia_pcb)
            Else
                Me.Agencia_pcb = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Conta_pcb As String
        Get
            If Me.IsColumnNull(ColumnNames.Conta_pcb) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.Conta_pcb, "Conta_pcb"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Conta_pcb)
            Else
                Me.Conta_pcb = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Padrao_pcb As String
        Get
            If Me.IsColumnNull(ColumnNames.Padrao_pcb) Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(fields.Padrao_pcb, "Padrao_pcb"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Padrao_pcb)
            Else
                Me.Padrao_pcb = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NomeAg_pcb As String
        Get
            If Me.IsColumnNull(ColumnNames.NomeAg_pcb) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.NomeAg_pcb, "NomeAg_pcb"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NomeAg_pcb)
            Else
                Me.NomeAg_pcb = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoConta_pcb As String
        Get
            If Me.IsColumnNull(ColumnNames.TipoConta_pcb) Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(fields.TipoConta_pcb, "TipoConta_pcb"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.TipoConta_pcb)
            Else
                Me.TipoConta_pcb = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DebitoAutomatico_pcb As String
        Get
            If Me.IsColumnNull(ColumnNames.DebitoAutomatico_pcb) Then
                Return String.Empty
            Else
                Return Me.GetBooleanAsString(Me.GetField(fields.DebitoAutomatico_pcb, "DebitoAutomatico_pcb"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.DebitoAutomatico_pcb)
            Else
                Me.DebitoAutomatico_pcb = Me.SetBooleanAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "Where Clause"
    Private _whereClause As WhereClause = Nothing
#End Region

#Region "Aggregate Clause"
    Private _aggregateClause As AggregateClause = Nothing
#End Region

    ''' <summary>
    ''' QuerySource must be set here, before any load, command or where parameter is built, because
    ''' all of them read it for the table name.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "PesBanco"
    End Sub

    ''' <summary>
    ''' Overrides AddNew only to call the base. The Info-based overload further down adds validation
    ''' and key lookup.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row with no parameters, using the table name set in the constructor.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, Nothing, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' The argument order follows GetPrimaryKeyFields (Agencia, Banco, Conta, Pes), not the order
    ''' in which the parameters are added below.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Agencia_pcb As String, ByVal Banco_pcb As Short, ByVal Conta_pcb As String, ByVal Pes_pcb As Integer) As Boolean
        ' Maps each parameter definition to its value. The same dictionary produces the
        ' declaration text and is passed to LoadFromSql.
        Dim parametros As New ListDictionary()
        Dim whereSql As String = ""

        ' The four keys added here match the fields returned by GetPrimaryKeyFields. The WHERE
        ' text from GetWherePrimaryKey has to find exactly these parameters.
        parametros.Add(Parameters.Pes_pcb, Pes_pcb)
        parametros.Add(Parameters.Banco_pcb, Banco_pcb)
        parametros.Add(Parameters.Agencia_pcb, Agencia_pcb)
        parametros.Add(Parameters.Conta_pcb, Conta_pcb)

        ' The SQL starts with parameter declarations generated from the dictionary, and the SELECT
        ' is appended after them.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        ' whereSql is still "" at this point, so this produces "... WHERE " and the key condition
        ' is appended only in the final LoadFromSql call.
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whereSql
        ' The key condition is fetched only after the SELECT prefix is built. The final
        ' concatenation below joins the two.
        whereSql = MyBase.GetWherePrimaryKey()

        ' Declarations, SELECT and key predicate are joined here and run as adCmdText with the
        ' same parameter dictionary.
        Return MyBase.LoadFromSql(sql & whereSql, parametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Builds a positional INSERT: one bracketed column and one "?" placeholder per parameter, in
    ''' the same order that CreateParameters appends them.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New UAUADODB.CommandClass()
        Dim sqlCols As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim sqlValues As System.Text.StringBuilder = New System.Text.StringBuilder()
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' CreateParameters always appends eight parameters, so the builders below never stay empty
        ' when their last character is trimmed.
        CreateParameters(cmd)

        Dim p As UAUADODB.Parameter
        ' Each "@Name" becomes "[Name]," and adds one "?,". For the first parameter this gives
        ' "[Pes_pcb]," and "?,".
        For Each p In cmd.Parameters
            sqlCols.Append("[")
            sqlCols.Append(p.Name.Replace("@", ""))
            sqlCols.Append("],")
            sqlValues.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from each list, giving
        ' "([Pes_pcb],...,[DebitoAutomatico_pcb]) VALUES (?,...,?)" with eight of each.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sqlCols.ToString(0, sqlCols.Length - 1), sqlValues.ToString(0, sqlValues.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' Appends all eight parameters and lets the base GetSQLUpdate build the text from that
    ''' collection, so parameter order and names must match what it expects.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New UAUADODB.CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        ' The update text depends on the parameters already being on the command, so
        ' CreateParameters must run first.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Only the four key parameters are appended, which is all the key predicate refers to.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim sqlFields As New System.Text.StringBuilder()
        Dim cmd As Command = New UAUADODB.CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' The order is Pes, Banco, Agencia, Conta, the same as in LoadByPrimaryKey.
        cmd.Parameters.Append(Parameters.Pes_pcb)
        cmd.Parameters.Append(Parameters.Banco_pcb)
        cmd.Parameters.Append(Parameters.Agencia_pcb)
        cmd.Parameters.Append(Parameters.Conta_pcb)

        ' The command text starts with declarations generated from the parameters just appended,
        ' so the appends must come before this call.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' The DELETE is appended after the declarations, and its WHERE part comes from the base
        ' key builder over GetPrimaryKeyFields.
        cmd.CommandText &= "DELETE FROM [" & QuerySource & "] WHERE " & Me.GetWherePrimaryKey

        Return cmd
    End Function

    ''' <summary>
    ''' Fixed column order shared by the insert and update commands. Inserts depend on it because
    ''' the "?" placeholders are matched by position.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(Parameters.Pes_pcb)
        cmd.Parameters.Append(Parameters.Banco_pcb)
        cmd.Parameters.Append(Parameters.Agencia_pcb)
        cmd.Parameters.Append(Parameters.Conta_pcb)
        cmd.Parameters.Append(Parameters.Padrao_pcb)
        cmd.Parameters.Append(Parameters.NomeAg_pcb)
        cmd.Parameters.Append(Parameters.TipoConta_pcb)
        cmd.Parameters.Append(Parameters.DebitoAutomatico_pcb)

    End Sub

    ''' <summary>
    ''' Composite key of four columns, listed in the same order as the LoadByPrimaryKey and Delete
    ''' arguments.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Agencia_pcb", "Banco_pcb", "Conta_pcb", "Pes_pcb"}
    End Function

    ''' <summary>
    ''' Moves the cursor to a zero-based row by rewinding and stepping forward, so the cost
    ''' grows with Index. With three rows, Index 2 takes two MoveNext calls and lands on the
    ''' third row. Index 0 or negative stays on the first row. Index 5 takes two MoveNext
    ''' calls and ends on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' With RowCount 0, any Index is at least 0, so the first branch runs. The loop from 0 to
        ' -2 does nothing, and only Rewind takes place.
        Dim i As Integer

        ' An out-of-range Index is clamped to the last row: the loop runs RowCount - 1 moves after
        ' the rewind.
        If Index >= RowCount Then
            Rewind()
            For i = 0 To RowCount - 2
                MoveNext()
            Next
            Exit Sub
        End If

        ' Zero and negative indexes are handled separately so the loop below never runs with a
        ' negative upper bound.
        If Index <= 0 Then
            Rewind()
            Exit Sub
        End If

        ' Always starts from the first row, so the result does not depend on where the cursor was
        ' before.
        Me.Rewind()

        For i = 0 To Index - 1
            MoveNext()
        Next

    End Sub

#Region "Joins"
    ''' <summary>
    ''' Join collection exposed by the entity. Lookups by alias return a JoinClause wrapper over the
    ''' stored JoinParameter.
    ''' </summary>
    <ComVisibleAttribute(False)> _
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an alias that is not present, so callers must check the result
        ''' before using it.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    ' A new wrapper is made on every lookup. Its cached _J fields are lost between
                    ' lookups, but conditions persist because they are stored in the underlying
                    ' JoinParameter.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Per-join helper. The column properties and AddJoinCondition all read and write the wrapped
    ''' JoinParameter's JoinConditions dictionary.
    ''' </summary>
    <ComVisibleAttribute(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The tear-off wraps the JoinParameter directly rather than this clause, so it stays valid
        ''' for any wrapper over the same join.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Add's Schema Clumn to Result
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' The column is added on the joined table's parameter, not on the main entity.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Clears Schema Column
        ''' </summary>
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the stored conditions and this wrapper's cached references together, so no cached
        ''' property returns a condition that has been removed.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Pes_pcb_J = Nothing
            _Banco_pcb_J = Nothing
            _Agencia_pcb_J = Nothing
            _Conta_pcb_J = Nothing
            _Padrao_pcb_J = Nothing
            _NomeAg_pcb_J = Nothing
            _TipoConta_pcb_J = Nothing
            _DebitoAutomatico_pcb_J = Nothing
        End Sub

        ''' <summary>
        ''' Adds or reuses a condition keyed by the right-hand column. When the key already exists,
        ''' the existing condition is returned and the Operand argument is ignored.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim jc As JoinCondition
            Dim rightColumnUniqueName As String

            ' With no source clause, the key is the bare column name: "@Banco_pcb" becomes
            ' "Banco_pcb", the same key the tear-off properties use, so the two routes share one
            ' entry.
            If FromJoinClause Is Nothing Then
                rightColumnUniqueName = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause, the key is alias-qualified. For alias B and "@Banco_pcb"
                ' it is "[B].[Banco_pcb]", so the same column from different joins gives distinct
                ' conditions.
                rightColumnUniqueName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            ' Keying by this name means that duplicate calls for the same column and source do not
            ' stack conditions.
            If Me._joinparameter.JoinConditions.ContainsKey(rightColumnUniqueName) Then
                jc = Me._joinparameter.JoinConditions(rightColumnUniqueName)
            Else
                ' New conditions pass Nothing as the last argument, while the tear-off properties
                ' pass "PesBanco".
                jc = New JoinCondition(rightColumnUniqueName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(jc)
            End If

            Return jc

        End Function

        ''' <summary>
        ''' Cached per wrapper. The tear-off underneath also looks in the dictionary first, so a
        ''' fresh wrapper still finds the existing condition.
        ''' </summary>
        Public ReadOnly Property Pes_pcb() As JoinCondition
            Get
                If _Pes_pcb_J Is Nothing Then
                    _Pes_pcb_J = TearOff.Pes_pcb
                End If
                Return _Pes_pcb_J
            End Get
        End Property

        Public ReadOnly Property Banco_pcb() As JoinCondition
            Get
                If _Banco_pcb_J Is Nothing Then
                    _Banco_pcb_J = TearOff.Banco_pcb
                End If
                Return _Banco_pcb_J
            End Get
        End Property

        Public ReadOnly Property Agencia_pcb() As JoinCondition
            Get
                If _Agencia_pcb_J Is Nothing Then
                    _Agencia_pcb_J = TearOff.Agencia_pcb
                End If
                Return _Agencia_pcb_J
            End Get
        End Property

        Public ReadOnly Property Conta_pcb() As JoinCondition
            Get
                If _Conta_pcb_J Is Nothing Then
                    _Conta_pcb_J = TearOff.Conta_pcb
                End If
                Return _Conta_pcb_J
            End Get
        End Property

        Public ReadOnly Property Padrao_pcb() As JoinCondition
            Get
                If _Padrao_pcb_J Is Nothing Then
                    _Padrao_pcb_J = TearOff.Padrao_pcb
                End If
                Return _Padrao_pcb_J
            End Get
        End Property

        Public ReadOnly Property NomeAg_pcb() As JoinCondition
            Get
                If _NomeAg_pcb_J Is Nothing Then
                    _NomeAg_pcb_J = TearOff.NomeAg_pcb
                End If
                Return _NomeAg_pcb_J
            End Get
        End Property

        Public ReadOnly Property TipoConta_pcb() As JoinCondition
            Get
                If _TipoConta_pcb_J Is Nothing Then
                    _TipoConta_pcb_J = TearOff.TipoConta_pcb
                End If
                Return _TipoConta_pcb_J
            End Get
        End Property

        Public ReadOnly Property DebitoAutomatico_pcb() As JoinCondition
            Get
                If _DebitoAutomatico_pcb_J Is Nothing Then
                    _DebitoAutomatico_pcb_J = TearOff.DebitoAutomatico_pcb
                End If
                Return _DebitoAutomatico_pcb_J
            End Get
        End Property

        ''' <summary>
        ''' Unlike the WHERE and aggregate tear-offs, these properties check for an existing
        ''' condition first. Repeated reads therefore return the same JoinCondition instead of
        ''' adding another.
        ''' </summary>
        <ComVisibleAttribute(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' The lookup key is the bare column name, for example "Pes_pcb".
            ''' </summary>
            Public ReadOnly Property Pes_pcb() As JoinCondition
                Get
                    ' Reuses the existing condition so each column has at most one unqualified
                    ' condition on this join.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Pes_pcb) Then
                        Return Me._clause.JoinConditions(ColumnNames.Pes_pcb)
                    Else
                        Dim jc As JoinCondition
                        ' Created with the Equal operand, with "PesBanco" as the last argument,
                        ' and registered right away so later reads find it.
                        jc = New JoinCondition(ColumnNames.Pes_pcb, Parameters.Pes_pcb, "", WhereParameter.Operand.Equal, False, Nothing, "PesBanco")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property Banco_pcb() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Banco_pcb) Then
                        Return Me._clause.JoinConditions(ColumnNames.Banco_pcb)
                    Else
                        Dim jc As JoinCondition
                        jc = New JoinCondition(ColumnNames.Banco_pcb, Parameters.Banco_pcb, "", WhereParameter.Operand.Equal, False, Nothing, "PesBanco")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property Agencia_pcb() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Agencia_pcb) Then
                        Return Me._clause.JoinConditions(ColumnNames.Agencia_pcb)
                    Else
                        Dim jc As JoinCondition
                        jc = New JoinCondition(ColumnNames.Agencia_pcb, Parameters.Agencia_pcb, "", WhereParameter.Operand.Equal, False, Nothing, "PesBanco")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property Conta_pcb() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Conta_pcb) Then
                        Return Me._clause.JoinConditions(ColumnNames.Conta_pcb)
                    Else
                        Dim jc As JoinCondition
                        jc = New JoinCondition(ColumnNames.Conta_pcb, Parameters.Conta_pcb, "", WhereParameter.Operand.Equal, False, Nothing, "PesBanco")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property Padrao_pcb() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Padrao_pcb) Then
                        Return Me._clause.JoinConditions(ColumnNames.Padrao_pcb)
                    Else
                        Dim jc As JoinCondition
                        jc = New JoinCondition(ColumnNames.Padrao_pcb, Parameters.Padrao_pcb, "", WhereParameter.Operand.Equal, False, Nothing, "PesBanco")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property NomeAg_pcb() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NomeAg_pcb) Then
                        Return Me._clause.JoinConditions(ColumnNames.NomeAg_pcb)
                    Else
                        Dim jc As JoinCondition
                        jc = New JoinCondition(ColumnNames.NomeAg_pcb, Parameters.NomeAg_pcb, "", WhereParameter.Operand.Equal, False, Nothing, "PesBanco")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property TipoConta_pcb() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoConta_pcb) Then
                        Return Me._clause.JoinConditions(ColumnNames.TipoConta_pcb)
                    Else
                        Dim jc As JoinCondition
                        jc = New JoinCondition(ColumnNames.TipoConta_pcb, Parameters.TipoConta_pcb, "", WhereParameter.Operand.Equal, False, Nothing, "PesBanco")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property DebitoAutomatico_pcb() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DebitoAutomatico_pcb) Then
                        Return Me._clause.JoinConditions(ColumnNames.DebitoAutomatico_pcb)
                    Else
                        Dim jc As JoinCondition
                        jc = New JoinCondition(ColumnNames.DebitoAutomatico_pcb, Parameters.DebitoAutomatico_pcb, "", WhereParameter.Operand.Equal, False, Nothing, "PesBanco")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' Per-wrapper cache slots, cleared by ClearJoinConditions.
        ''' </summary>
        Private _Pes_pcb_J As JoinCondition = Nothing
        Private _Banco_pcb_J As JoinCondition = Nothing
        Private _Agencia_pcb_J As JoinCondition = Nothing
        Private _Conta_pcb_J As JoinCondition = Nothing
        Private _Padrao_pcb_J As JoinCondition = Nothing
        Private _NomeAg_pcb_J As JoinCondition = Nothing
        Private _TipoConta_pcb_J As JoinCondition = Nothing
        Private _DebitoAutomatico_pcb_J As JoinCondition = Nothing

        ''' <summary>
        ''' Shared state: the tear-off, AddJoinCondition and the result-column methods all operate
        ''' on this one JoinParameter.
        ''' </summary>
        Private _joinparameter As JoinParameter

    End Class
#End Region

    ''' <summary>
    ''' Created on first access to Joins, never before.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' The first access creates the proxy and hands it to the Query. Later accesses return that
    ''' same object, so the joins added through it are the ones the query uses.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' Registration happens only once, inside the Nothing check, so the query is never
                ' pointed at a second proxy.
                Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

#Region "UAU"
    ''' <summary>
    ''' One Field slot per column, passed by the typed properties to GetField along with the column
    ''' name.
    ''' </summary>
    Private fields As New MyFields

    Private Class MyFields
        Public Property Pes_pcb As Field
        Public Property Banco_pcb As Field
        Public Property Agencia_pcb As Field
        Public Property Conta_pcb As Field
        Public Property Padrao_pcb As Field
        Public Property NomeAg_pcb As Field
        Public Property TipoConta_pcb As Field
        Public Property DebitoAutomatico_pcb As Field
    End Class

    ''' <summary>
    ''' Shared entry point for AddNew, Insert and Alter validation. The catch rethrows unchanged, so
    ''' callers see the original exception.
    ''' </summary>
    Private Sub ValidaDados(ByVal objPesBancoInfo As PesBancoInfo)
        Try
            ValidaDadosNotNull(objPesBancoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Agencia_pcb As String, ByVal Banco_pcb As Short, ByVal Conta_pcb As String, ByVal Pes_pcb As Integer)
    End Sub

    ''' <summary>
    ''' Collects every missing required value before throwing, so a single exception names all of
    ''' them.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objPesBancoInfo As PesBancoInfo)
        Dim campos As String = ""

        Try
            ' Only the two string key columns are checked. The numeric and Boolean fields are
            ' value types and cannot be Nothing.
            If (objPesBancoInfo.Agencia_pcb Is Nothing) Then campos &= "Agencia_pcb,"
            If (objPesBancoInfo.Conta_pcb Is Nothing) Then campos &= "Conta_pcb,"

            ' The list keeps its trailing comma. With both values missing, it is
            ' "Agencia_pcb,Conta_pcb,".
            If campos <> "" Then Throw New ExceptionValoresInvalidos("", campos)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Upserts into the in-memory recordset: an existing row with the same key is overwritten,
    ''' otherwise a new row is added. In both cases every column is then copied from the Info
    ''' object.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objPesBancoInfo As PesBancoInfo)
        Try
            ValidaDados(objPesBancoInfo)

            ' The key search is skipped on an empty recordset, where a new row is always needed.
            If Not (Me.RowCount = 0) Then
                Me.FindByPrimaryKey(objPesBancoInfo)

                ' If the cursor is at EOF after FindByPrimaryKey, no row with this key is current,
                ' so a new row is appended. Otherwise the found row stays current and is
                ' overwritten below.
                If (CType(Me.DefaultView, RecordsetClass).EOF) Then
                    MyBase.AddNew()
                End If

            Else
                ' Empty recordset, so a row is appended without searching.
                MyBase.AddNew()
            End If

            ' The key columns are assigned first, then the data columns. These writes go to
            ' whichever row the branch above left current.
            Me.Pes_pcb = objPesBancoInfo.Pes_pcb
            Me.Banco_pcb = objPesBancoInfo.Banco_pcb
            Me.Agencia_pcb = objPesBancoInfo.Agencia_pcb
            Me.Conta_pcb = objPesBancoInfo.Conta_pcb
            Me.Padrao_pcb = objPesBancoInfo.Padrao_pcb

            ' NomeAg_pcb is the one column whose null state is carried across explicitly. A null
            ' on the Info side stays null here instead of being converted.
            If objPesBancoInfo.IsColumnNull(objPesBancoInfo.ColumnNames().NomeAg_pcb) Then
                Me.SetColumnNull(objPesBancoInfo.ColumnNames().NomeAg_pcb)
            Else
                Me.NomeAg_pcb = objPesBancoInfo.NomeAg_pcb
            End If

            Me.TipoConta_pcb = objPesBancoInfo.TipoConta_pcb
            Me.DebitoAutomatico_pcb = objPesBancoInfo.DebitoAutomatico_pcb

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates first, so missing required keys throw before the base Insert runs.
    ''' </summary>
    Public Sub Insert(ByVal objPesBancoInfo As PesBancoInfo)
        Try
            ValidaDados(objPesBancoInfo)

            MyBase.Insert(objPesBancoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same validation as Insert, followed by the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objPesBancoInfo As PesBancoInfo)
        Try
            ValidaDados(objPesBancoInfo)

            MyBase.Alter(objPesBancoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Convenience overload: builds an Info object holding only the four key fields and delegates
    ''' to the Info-based Delete, which does the work.
    ''' </summary>
    Public Sub Delete(ByVal Agencia_pcb As String, ByVal Banco_pcb As Short, ByVal Conta_pcb As String, ByVal Pes_pcb As Integer)
        Try
            ValidaDELETE(Agencia_pcb, Banco_pcb, Conta_pcb, Pes_pcb)

            Dim objPesBancoInfo As PesBancoInfo
            objPesBancoInfo = New PesBancoInfo

            objPesBancoInfo.Pes_pcb = Pes_pcb
            objPesBancoInfo.Banco_pcb = Banco_pcb
            objPesBancoInfo.Agencia_pcb = Agencia_pcb
            objPesBancoInfo.Conta_pcb = Conta_pcb

            ' Calls the PesBancoInfo overload, which does the base delete and the local recordset
            ' cleanup.
            Delete(objPesBancoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Runs the base Delete, then removes the matching row from the already loaded recordset so the
    ''' local data stays in step.
    ''' </summary>
    Public Sub Delete(ByVal objPesBancoInfo As PesBancoInfo)
        Dim objPesBanco As PesBanco
        objPesBanco = New PesBanco

        Try
            ValidaDELETE(objPesBancoInfo.Agencia_pcb, objPesBancoInfo.Banco_pcb, objPesBancoInfo.Conta_pcb, objPesBancoInfo.Pes_pcb)

            ' The base Delete runs before the local cleanup. If it throws, the recordset is left
            ' untouched.
            MyBase.Delete(objPesBancoInfo)

            ' With no loaded rows there is nothing local to remove, so the position save and
            ' search are skipped.
            If Not (Me.RowCount = 0) Then
                ' Saves the cursor position and filter, because FindByPrimaryKey moves the cursor.
                ' They are restored at the end of this block.
                Me.ArmazenarPosicaoEFiltro()

                Dim _pk As PesBancoInfo
                _pk = New PesBancoInfo

                _pk.Pes_pcb = objPesBancoInfo.Pes_pcb
                _pk.Banco_pcb = objPesBancoInfo.Banco_pcb
                _pk.Agencia_pcb = objPesBancoInfo.Agencia_pcb
                _pk.Conta_pcb = objPesBancoInfo.Conta_pcb

                ' A separate key-only Info object is used for the search, copying just the four
                ' key fields.
                Me.FindByPrimaryKey(_pk)

                ' Not at EOF means the key was found in the local recordset, and only then is the
                ' current row deleted.
                If (CType(Me.DefaultView, RecordsetClass).EOF = False) Then
                    ' Deletes only the current row, then accepts the change for that row alone.
                    CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                ' Runs whether or not a row was found, so the caller's cursor and filter come back
                ' after the search.
                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns a new, empty info object when the recordset has no current row (EOF or BOF
    ''' true). Otherwise the current row is copied.
    ''' </summary>
    Public Function GetInfoData() As PesBancoInfo
        ' The Info object is created up front, so callers always receive an object, filled only
        ' when there is a current row.
        Dim objPesBancoInfo As PesBancoInfo
        objPesBancoInfo = New PesBancoInfo

        ' A current row exists only when neither EOF nor BOF is set. Reading fields in either
        ' state is avoided.
        If Not ((CType(Me.DefaultView, RecordsetClass).EOF = True) OrElse (CType(Me.DefaultView, RecordsetClass).BOF = True)) Then

            objPesBancoInfo.Pes_pcb = Me.Pes_pcb
            objPesBancoInfo.Banco_pcb = Me.Banco_pcb
            objPesBancoInfo.Agencia_pcb = Me.Agencia_pcb
            objPesBancoInfo.Conta_pcb = Me.Conta_pcb
            objPesBancoInfo.Padrao_pcb = Me.Padrao_pcb

            ' When NomeAg_pcb is null, it is left unassigned on the Info object, matching how
            ' AddNew restores it with SetColumnNull.
            If Not IsColumnNull(ColumnNames.NomeAg_pcb) Then
                objPesBancoInfo.NomeAg_pcb = Me.NomeAg_pcb
            End If

            objPesBancoInfo.TipoConta_pcb = Me.TipoConta_pcb
            objPesBancoInfo.DebitoAutomatico_pcb = Me.DebitoAutomatico_pcb
        End If

        Return objPesBancoInfo

    End Function
#End Region

End Class
