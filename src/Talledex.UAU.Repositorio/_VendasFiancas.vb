' Maps the VendasFiancas table onto an ADO-backed entity built on SqlClientEntity: it loads rows
' with SQL text and exposes each of the ten columns as a typed property and as a string property
' over the current recordset row. Insert, update and delete commands are built from one fixed list
' of ADO parameters. The ID_vf identity is handled apart from the other columns. Nested Where,
' Aggregate and Join builders lazily create per-column parameters and register them on the base
' Query, caching them until their reset methods run. The VendasFiancasInfo methods validate an
' info object and copy it to or from the current row, so they depend on where the cursor sits (see
' Item) and on what is already loaded.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' MustInherit, so instances come from a derived class; Delete creates one as VendasFiancas. Every
''' member below works against the recordset and Query object that the base class owns.
''' </summary>
Public MustInherit Class _VendasFiancas
    Inherits SqlClientEntity

    ''' <summary>
    ''' One Field slot per column. Each typed property passes its slot to MyBase.GetField together
    ''' with the column name, so slots and ColumnNames entries must stay paired one to one.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Stays Nothing until ColumnNamesCOM is first called, then holds the single instance that call
    ''' returns.
    ''' </summary>
    Private _colNamesCOM As VendasFiancasColumnNames

    ''' <summary>
    ''' QuerySource is the table name used by LoadAll, LoadByPrimaryKey, the insert and delete
    ''' commands and the Where tearoffs. The join tearoffs pass the literal "VendasFiancas" instead
    ''' of this property, so renaming the table means changing both places.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "VendasFiancas"
    End Sub

    ''' <summary>
    ''' Only delegates to the base. The AddNew overload that takes a VendasFiancasInfo, further
    ''' down, is a separate entry point that validates and fills the row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#Region "Where Methods"
    ''' <summary>
    ''' Loads every row of the table with a plain text command. No parameters are needed, so Nothing
    ''' is passed as the dictionary. The Boolean comes straight from LoadFromSql.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parms As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parms, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the row whose identity equals ID_vf. The key value travels in the dictionary, and the
    ''' condition text comes from GetWherePrimaryKey, which uses the name returned by
    ''' GetPrimaryKeyFields. Where stays empty, so it adds nothing between WHERE and that condition.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal ID_vf As Int64) As Boolean
        Dim parms As ListDictionary = New ListDictionary()
        Dim Where As String = ""

        ' The key is a Parameter built on this read of Parameters.ID_vf, named "@ID_vf" as BigInt,
        ' and the value is the Int64 argument. CriaDeclaracaoParametros below reads this same
        ' dictionary.
        parms.Add(_VendasFiancas.Parameters.ID_vf, ID_vf)

        ' Whatever CriaDeclaracaoParametros emits for parms comes first in the command text, and
        ' the SELECT is appended after it, so both run as one batch in that order.
        Dim sqlText As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
        sqlText &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & Where & MyBase.GetWherePrimaryKey
        Return MyBase.LoadFromSql(sqlText, parms, CommandTypeEnum.adCmdText)
    End Function

#End Region

    ''' <summary>
    ''' Returns one cached VendasFiancasColumnNames for the life of the entity. That class is marked
    ''' ComClass with instance properties, while ColumnNames holds constants and is hidden from COM,
    ''' so this method is the COM-side route to the column names.
    ''' </summary>
    Public Function ColumnNamesCOM() As _VendasFiancas.VendasFiancasColumnNames
        If _colNamesCOM Is Nothing Then
            _colNamesCOM = New _VendasFiancas.VendasFiancasColumnNames()
        End If
        Return _colNamesCOM
    End Function

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality conditions per column. The first read of a column property creates its
    ''' WhereParameter through TearOff and registers it on the entity's Query. Later reads return
    ''' that cached object until WhereClauseReset clears the caches and flushes the Query.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

#Region "WhereParameter TearOff's"
        ''' <summary>
        ''' Unlike the cached properties on WhereClause, each read here builds and registers a new
        ''' WhereParameter. Reading TearOff.ID_vf twice therefore adds two conditions on ID_vf to
        ''' the Query.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public ReadOnly Property ID_vf() As WhereParameter
                Get
                    ' Pairs the ColumnNames constant with a fresh ADO parameter of the matching
                    ' SQL type. The operand starts as Equal.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ID_vf, Parameters.ID_vf, WhereParameter.Operand.Equal)
                    ' Registration goes through the owning clause's entity and passes that
                    ' entity's QuerySource along with the parameter. A nested class may read the
                    ' private _clause._entity of its container.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Empresa_vf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_vf, Parameters.Empresa_vf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Obra_vf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_vf, Parameters.Obra_vf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property NumVen_vf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVen_vf, Parameters.NumVen_vf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property TipoFianca_vf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoFianca_vf, Parameters.TipoFianca_vf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Txt1Fianca_vf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Txt1Fianca_vf, Parameters.Txt1Fianca_vf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Txt2Fianca_vf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Txt2Fianca_vf, Parameters.Txt2Fianca_vf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Txt3Fianca_vf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Txt3Fianca_vf, Parameters.Txt3Fianca_vf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property DataFianca_vf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataFianca_vf, Parameters.DataFianca_vf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property ValFianca_vf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValFianca_vf, Parameters.ValFianca_vf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Back reference set by the constructor. WhereClause.TearOff passes Me, so every
            ''' tearoff reaches the same entity.
            ''' </summary>
            Private _clause As WhereClause

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
        End Class

#End Region

        ''' <summary>
        ''' The tearoff is created once per WhereClause and reused. Only the cached column
        ''' properties below call it inside this class.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
        Private _tearOff As TearOffWhereParameter
#End Region

        ''' <summary>
        ''' The first read registers an ID_vf condition through TearOff. Later reads return the same
        ''' WhereParameter without registering again, so callers can read Where.ID_vf many times
        ''' while the query keeps a single condition on that column.
        ''' </summary>
        Public ReadOnly Property ID_vf() As WhereParameter
            Get
                If _ID_vf_W Is Nothing Then
                    _ID_vf_W = TearOff.ID_vf
                End If
                Return _ID_vf_W
            End Get
        End Property
        Public ReadOnly Property Empresa_vf() As WhereParameter
            Get
                If _Empresa_vf_W Is Nothing Then
                    _Empresa_vf_W = TearOff.Empresa_vf
                End If
                Return _Empresa_vf_W
            End Get
        End Property
        Public ReadOnly Property Obra_vf() As WhereParameter
            Get
                If _Obra_vf_W Is Nothing Then
                    _Obra_vf_W = TearOff.Obra_vf
                End If
                Return _Obra_vf_W
            End Get
        End Property
        Public ReadOnly Property NumVen_vf() As WhereParameter
            Get
                If _NumVen_vf_W Is Nothing Then
                    _NumVen_vf_W = TearOff.NumVen_vf
                End If
                Return _NumVen_vf_W
            End Get
        End Property
        Public ReadOnly Property TipoFianca_vf() As WhereParameter
            Get
                If _TipoFianca_vf_W Is Nothing Then
                    _TipoFianca_vf_W = TearOff.TipoFianca_vf
                End If
                Return _TipoFianca_vf_W
            End Get
        End Property
        Public ReadOnly Property Txt1Fianca_vf() As WhereParameter
            Get
                If _Txt1Fianca_vf_W Is Nothing Then
                    _Txt1Fianca_vf_W = TearOff.Txt1Fianca_vf
                End If
                Return _Txt1Fianca_vf_W
            End Get
        End Property
        Public ReadOnly Property Txt2Fianca_vf() As WhereParameter
            Get
                If _Txt2Fianca_vf_W Is Nothing Then
                    _Txt2Fianca_vf_W = TearOff.Txt2Fianca_vf
                End If
                Return _Txt2Fianca_vf_W
            End Get
        End Property
        Public ReadOnly Property Txt3Fianca_vf() As WhereParameter
            Get
                If _Txt3Fianca_vf_W Is Nothing Then
                    _Txt3Fianca_vf_W = TearOff.Txt3Fianca_vf
                End If
                Return _Txt3Fianca_vf_W
            End Get
        End Property
        Public ReadOnly Property DataFianca_vf() As WhereParameter
            Get
                If _DataFianca_vf_W Is Nothing Then
                    _DataFianca_vf_W = TearOff.DataFianca_vf
                End If
                Return _DataFianca_vf_W
            End Get
        End Property
        Public ReadOnly Property ValFianca_vf() As WhereParameter
            Get
                If _ValFianca_vf_W Is Nothing Then
                    _ValFianca_vf_W = TearOff.ValFianca_vf
                End If
                Return _ValFianca_vf_W
            End Get
        End Property

        ''' <summary>
        ''' Nothing means the column has no registered condition through the cached properties.
        ''' WhereClauseReset sets all ten back to Nothing.
        ''' </summary>
        Private _ID_vf_W As WhereParameter = Nothing
        Private _Empresa_vf_W As WhereParameter = Nothing
        Private _Obra_vf_W As WhereParameter = Nothing
        Private _NumVen_vf_W As WhereParameter = Nothing
        Private _TipoFianca_vf_W As WhereParameter = Nothing
        Private _Txt1Fianca_vf_W As WhereParameter = Nothing
        Private _Txt2Fianca_vf_W As WhereParameter = Nothing
        Private _Txt3Fianca_vf_W As WhereParameter = Nothing
        Private _DataFianca_vf_W As WhereParameter = Nothing
        Private _ValFianca_vf_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both halves are needed. Clearing only the caches would leave the old conditions in the
        ''' Query. Flushing only the Query would keep cached objects that are no longer registered,
        ''' so the next property read would return them without adding them back.
        ''' </summary>
        Public Sub WhereClauseReset()

            _ID_vf_W = Nothing
            _Empresa_vf_W = Nothing
            _Obra_vf_W = Nothing
            _NumVen_vf_W = Nothing
            _TipoFianca_vf_W = Nothing
            _Txt1Fianca_vf_W = Nothing
            _Txt2Fianca_vf_W = Nothing
            _Txt3Fianca_vf_W = Nothing
            _DataFianca_vf_W = Nothing
            _ValFianca_vf_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' The entity handed in by the Where property, which is the owning _VendasFiancas instance.
        ''' </summary>
        Private _entity As BusinessEntity
    End Class


    ''' <summary>
    ''' Creates the WhereClause on first use, bound to Me, and returns that same instance afterward.
    ''' Its cached conditions therefore live as long as this entity unless WhereClauseReset is
    ''' called.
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
    ''' Mirrors WhereClause for aggregate parameters. Registration uses Query.AddAggregateParameter,
    ''' which takes no QuerySource and no operand. AggregateClauseReset flushes the aggregates.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' As with the where tearoff, each read builds and registers a new AggregateParameter, so
        ''' repeated reads add repeated aggregates.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public ReadOnly Property ID_vf() As AggregateParameter
                Get
                    ' The local is named where, but it holds an AggregateParameter built from the
                    ' column name and a fresh ADO parameter only.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ID_vf, Parameters.ID_vf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Empresa_vf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_vf, Parameters.Empresa_vf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Obra_vf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_vf, Parameters.Obra_vf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property NumVen_vf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVen_vf, Parameters.NumVen_vf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property TipoFianca_vf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoFianca_vf, Parameters.TipoFianca_vf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Txt1Fianca_vf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Txt1Fianca_vf, Parameters.Txt1Fianca_vf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Txt2Fianca_vf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Txt2Fianca_vf, Parameters.Txt2Fianca_vf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Txt3Fianca_vf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Txt3Fianca_vf, Parameters.Txt3Fianca_vf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property DataFianca_vf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataFianca_vf, Parameters.DataFianca_vf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property ValFianca_vf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValFianca_vf, Parameters.ValFianca_vf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Set by the constructor from AggregateClause.TearOff, which passes Me.
            ''' </summary>
            Private _clause As AggregateClause

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        End Class
#End Region

        ''' <summary>
        ''' Created once per AggregateClause and then reused by the cached column properties below.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property
#Region "AggregateParameter TearOff's"
        Private _tearOff As TearOffAggregateParameter
#End Region

        ''' <summary>
        ''' The first read registers one aggregate on ID_vf. Later reads return the cached object
        ''' without registering again, until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property ID_vf() As AggregateParameter
            Get
                If _ID_vf_W Is Nothing Then
                    _ID_vf_W = TearOff.ID_vf
                End If
                Return _ID_vf_W
            End Get
        End Property
        Public ReadOnly Property Empresa_vf() As AggregateParameter
            Get
                If _Empresa_vf_W Is Nothing Then
                    _Empresa_vf_W = TearOff.Empresa_vf
                End If
                Return _Empresa_vf_W
            End Get
        End Property
        Public ReadOnly Property Obra_vf() As AggregateParameter
            Get
                If _Obra_vf_W Is Nothing Then
                    _Obra_vf_W = TearOff.Obra_vf
                End If
                Return _Obra_vf_W
            End Get
        End Property
        Public ReadOnly Property NumVen_vf() As AggregateParameter
            Get
                If _NumVen_vf_W Is Nothing Then
                    _NumVen_vf_W = TearOff.NumVen_vf
                End If
                Return _NumVen_vf_W
            End Get
        End Property
        Public ReadOnly Property TipoFianca_vf() As AggregateParameter
            Get
                If _TipoFianca_vf_W Is Nothing Then
                    _TipoFianca_vf_W = TearOff.TipoFianca_vf
                End If
                Return _TipoFianca_vf_W
            End Get
        End Property
        Public ReadOnly Property Txt1Fianca_vf() As AggregateParameter
            Get
                If _Txt1Fianca_vf_W Is Nothing Then
                    _Txt1Fianca_vf_W = TearOff.Txt1Fianca_vf
                End If
                Return _Txt1Fianca_vf_W
            End Get
        End Property
        Public ReadOnly Property Txt2Fianca_vf() As AggregateParameter
            Get
                If _Txt2Fianca_vf_W Is Nothing Then
                    _Txt2Fianca_vf_W = TearOff.Txt2Fianca_vf
                End If
                Return _Txt2Fianca_vf_W
            End Get
        End Property
        Public ReadOnly Property Txt3Fianca_vf() As AggregateParameter
            Get
                If _Txt3Fianca_vf_W Is Nothing Then
                    _Txt3Fianca_vf_W = TearOff.Txt3Fianca_vf
                End If
                Return _Txt3Fianca_vf_W
            End Get
        End Property
        Public ReadOnly Property DataFianca_vf() As AggregateParameter
            Get
                If _DataFianca_vf_W Is Nothing Then
                    _DataFianca_vf_W = TearOff.DataFianca_vf
                End If
                Return _DataFianca_vf_W
            End Get
        End Property
        Public ReadOnly Property ValFianca_vf() As AggregateParameter
            Get
                If _ValFianca_vf_W Is Nothing Then
                    _ValFianca_vf_W = TearOff.ValFianca_vf
                End If
                Return _ValFianca_vf_W
            End Get
        End Property

        ''' <summary>
        ''' The _W suffix is carried over from WhereClause. These hold AggregateParameter objects,
        ''' and Nothing means no aggregate has been registered for that column yet.
        ''' </summary>
        Private _ID_vf_W As AggregateParameter = Nothing
        Private _Empresa_vf_W As AggregateParameter = Nothing
        Private _Obra_vf_W As AggregateParameter = Nothing
        Private _NumVen_vf_W As AggregateParameter = Nothing
        Private _TipoFianca_vf_W As AggregateParameter = Nothing
        Private _Txt1Fianca_vf_W As AggregateParameter = Nothing
        Private _Txt2Fianca_vf_W As AggregateParameter = Nothing
        Private _Txt3Fianca_vf_W As AggregateParameter = Nothing
        Private _DataFianca_vf_W As AggregateParameter = Nothing
        Private _ValFianca_vf_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the ten caches and flushes the Query's aggregate list together, for the same
        ''' reason as WhereClauseReset: each half alone would leave the caches and the Query out of
        ''' step.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _ID_vf_W = Nothing
            _Empresa_vf_W = Nothing
            _Obra_vf_W = Nothing
            _NumVen_vf_W = Nothing
            _TipoFianca_vf_W = Nothing
            _Txt1Fianca_vf_W = Nothing
            _Txt2Fianca_vf_W = Nothing
            _Txt3Fianca_vf_W = Nothing
            _DataFianca_vf_W = Nothing
            _ValFianca_vf_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' The owning entity, passed in by the Aggregate property.
        ''' </summary>
        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' Lazily creates a single AggregateClause bound to Me and returns it on every later read.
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

#Region "SqlAcessEntity Sql( direto ao Banco) Methods"

    ''' <summary>
    ''' Builds a positional INSERT. CreateParameters appends ID_vf last. The loop leaves it out of
    ''' the column and value lists, and the last ? in the text receives SCOPE_IDENTITY() through it.
    ''' ADO text commands bind ? markers in collection order, so the nine value markers match the
    ''' first nine parameters and the trailing marker matches ID_vf.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As Command = New CommandClass()
        Dim strSQL As StringBuilder = New StringBuilder()
        Dim strSQLValues As StringBuilder = New StringBuilder()
        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)
        ' Example: the nine non-identity parameters give
        ' "[Empresa_vf],[Obra_vf],...,[ValFianca_vf]," and "?,?,?,?,?,?,?,?,?,", each with a
        ' trailing comma that is cut off below.
        For Each param As Parameter In cmd.Parameters
            If param.Name <> Parameters.ID_vf.Name Then
                strSQL.Append("[")
                ' The parameter name doubles as the column name once its "@" is removed, so
                ' "@Txt1Fianca_vf" becomes [Txt1Fianca_vf]. Parameter names must keep matching the
                ' table columns.
                strSQL.Append(param.Name.Replace("@", ""))
                strSQL.Append("],")
                strSQLValues.Append("?,")
            End If
        Next

        Dim p As Parameter = New ParameterClass()

        ' Output direction lets the value selected from SCOPE_IDENTITY() flow back through this
        ' parameter after execution. The lookup uses the name "@ID_vf", so that name must stay
        ' unique in the collection.
        cmd.Parameters(Parameters.ID_vf.Name).Direction = ParameterDirectionEnum.adParamOutput

        ' ToString(0, Length - 1) drops the trailing comma from each list. An empty builder would
        ' make the length -1 and throw, but CreateParameters always supplies nine non-identity
        ' parameters. The fourth format argument places the ? that receives the identity.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & _
            " SELECT {3} = SCOPE_IDENTITY() " & _
            " ", _
            Me.QuerySource, _
            strSQL.ToString(0, strSQL.Length - 1), _
            strSQLValues.ToString(0, strSQLValues.Length - 1), _
            "?")

        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same parameter set and order as insert, with ID_vf last. The SQL text comes from
    ''' the base GetSQLUpdate, which is given the populated parameters collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Only ID_vf is appended. CriaDeclaracaoParametros is called with the command here, not with a
    ''' dictionary, and its output goes ahead of the DELETE, whose condition comes from
    ''' GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim strSQLValues As StringBuilder = New StringBuilder()
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.ID_vf)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey
        Return cmd

    End Function

    ''' <summary>
    ''' Fixes the parameter order shared by the insert and update commands. ID_vf must stay last,
    ''' because GetInsertCommand skips it by name and relies on its trailing position for the
    ''' identity marker.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(Parameters.Empresa_vf)
        cmd.Parameters.Append(Parameters.Obra_vf)
        cmd.Parameters.Append(Parameters.NumVen_vf)
        cmd.Parameters.Append(Parameters.TipoFianca_vf)
        cmd.Parameters.Append(Parameters.Txt1Fianca_vf)
        cmd.Parameters.Append(Parameters.Txt2Fianca_vf)
        cmd.Parameters.Append(Parameters.Txt3Fianca_vf)
        cmd.Parameters.Append(Parameters.DataFianca_vf)
        cmd.Parameters.Append(Parameters.ValFianca_vf)
        cmd.Parameters.Append(Parameters.ID_vf)

    End Sub

    ''' <summary>
    ''' Primary key and identity are the same single column. These names must equal
    ''' ColumnNames.ID_vf for GetWherePrimaryKey and the identity handling in the base to find the
    ''' column.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"ID_vf"}
    End Function

    ''' <summary>
    ''' Same column as the primary key. GetInsertCommand also treats ID_vf specially by parameter
    ''' name, so both must change together.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return "ID_vf"
    End Function

#End Region

#Region "Parameters"
    ''' <summary>
    ''' Every property calls CriaADODBAParameter again on each read, so each Append, dictionary
    ''' entry or builder gets its own parameter from a separate call. The third argument is 5 for
    ''' Obra_vf and 150 for the three text columns. Fixed-width types pass 0.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property ID_vf() As Parameter
            Get
                ' BigInt matches the Int64 ID_vf property. Its name "@ID_vf" is the key used to
                ' find the output parameter in GetInsertCommand.
                Return UAUADODBUtil.CriaADODBAParameter("@ID_vf", System.Data.SqlDbType.BigInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Empresa_vf() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_vf", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_vf() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_vf", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property NumVen_vf() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumVen_vf", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoFianca_vf() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoFianca_vf", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Txt1Fianca_vf() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Txt1Fianca_vf", System.Data.SqlDbType.VarChar, 150)
            End Get
        End Property

        Public Shared ReadOnly Property Txt2Fianca_vf() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Txt2Fianca_vf", System.Data.SqlDbType.VarChar, 150)
            End Get
        End Property

        Public Shared ReadOnly Property Txt3Fianca_vf() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Txt3Fianca_vf", System.Data.SqlDbType.VarChar, 150)
            End Get
        End Property

        Public Shared ReadOnly Property DataFianca_vf() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataFianca_vf", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValFianca_vf() As Parameter
            Get
                ' The only parameter built from the ADO DataTypeEnum rather than SqlDbType, and
                ' the only one passed a fourth argument.
                Return UAUADODBUtil.CriaADODBAParameter("@ValFianca_vf", DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' Instance properties that return fixed column names. They are reachable from COM through
    ''' ColumnNamesCOM, and each value equals the matching ColumnNames constant.
    ''' </summary>
    <ComClass()> _
    Public Class VendasFiancasColumnNames

        Public ReadOnly Property ID_vf() As String
            Get
                Return "ID_vf"
            End Get
        End Property
        Public ReadOnly Property Empresa_vf() As String
            Get
                Return "Empresa_vf"
            End Get
        End Property
        Public ReadOnly Property Obra_vf() As String
            Get
                Return "Obra_vf"
            End Get
        End Property
        Public ReadOnly Property NumVen_vf() As String
            Get
                Return "NumVen_vf"
            End Get
        End Property
        Public ReadOnly Property TipoFianca_vf() As String
            Get
                Return "TipoFianca_vf"
            End Get
        End Property
        Public ReadOnly Property Txt1Fianca_vf() As String
            Get
                Return "Txt1Fianca_vf"
            End Get
        End Property
        Public ReadOnly Property Txt2Fianca_vf() As String
            Get
                Return "Txt2Fianca_vf"
            End Get
        End Property
        Public ReadOnly Property Txt3Fianca_vf() As String
            Get
                Return "Txt3Fianca_vf"
            End Get
        End Property
        Public ReadOnly Property DataFianca_vf() As String
            Get
                Return "DataFianca_vf"
            End Get
        End Property
        Public ReadOnly Property ValFianca_vf() As String
            Get
                Return "ValFianca_vf"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Compile-time names used as keys everywhere in this class: GetField, IsColumnNull,
    ''' SetColumnNull, WhereParameter, AggregateParameter and the JoinConditions dictionary.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames

        Public Const ID_vf As String = "ID_vf"
        Public Const Empresa_vf As String = "Empresa_vf"
        Public Const Obra_vf As String = "Obra_vf"
        Public Const NumVen_vf As String = "NumVen_vf"
        Public Const TipoFianca_vf As String = "TipoFianca_vf"
        Public Const Txt1Fianca_vf As String = "Txt1Fianca_vf"
        Public Const Txt2Fianca_vf As String = "Txt2Fianca_vf"
        Public Const Txt3Fianca_vf As String = "Txt3Fianca_vf"
        Public Const DataFianca_vf As String = "DataFianca_vf"
        Public Const ValFianca_vf As String = "ValFianca_vf"

    End Class
#End Region

#Region "Properties"
    ''' <summary>
    ''' Typed accessors read and write the current row through GetField and the base's typed
    ''' helpers. The CLR types follow the parameter types: Int64 for BigInt, Int16 for SmallInt,
    ''' Int32 for Int, Byte for TinyInt, DateTime and Double. These accessors do not check
    ''' IsColumnNull; the s_ variants below do.
    ''' </summary>
    Public Overridable Property ID_vf As Int64
        Get
            Return MyBase.GetLong(MyBase.GetField(fields.ID_vf, ColumnNames.ID_vf))
        End Get
        Set(ByVal Value As Int64)
            MyBase.SetLong(MyBase.GetField(fields.ID_vf, ColumnNames.ID_vf), Value)
        End Set
    End Property

    Public Overridable Property Empresa_vf As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_vf, ColumnNames.Empresa_vf))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_vf, ColumnNames.Empresa_vf), Value)
        End Set
    End Property

    ''' <summary>
    ''' Obra_vf is sent as VarChar with size 5. The length is not checked here before the value is
    ''' stored in the row.
    ''' </summary>
    Public Overridable Property Obra_vf As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_vf, ColumnNames.Obra_vf))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Obra_vf, ColumnNames.Obra_vf), Value)
        End Set
    End Property

    Public Overridable Property NumVen_vf As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumVen_vf, ColumnNames.NumVen_vf))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumVen_vf, ColumnNames.NumVen_vf), Value)
        End Set
    End Property

    ''' <summary>
    ''' A Byte holds 0 to 255, the same range as the TinyInt parameter used for this column.
    ''' </summary>
    Public Overridable Property TipoFianca_vf As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoFianca_vf, ColumnNames.TipoFianca_vf))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.TipoFianca_vf, ColumnNames.TipoFianca_vf), Value)
        End Set
    End Property

    Public Overridable Property Txt1Fianca_vf As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Txt1Fianca_vf, ColumnNames.Txt1Fianca_vf))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Txt1Fianca_vf, ColumnNames.Txt1Fianca_vf), Value)
        End Set
    End Property

    Public Overridable Property Txt2Fianca_vf As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Txt2Fianca_vf, ColumnNames.Txt2Fianca_vf))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Txt2Fianca_vf, ColumnNames.Txt2Fianca_vf), Value)
        End Set
    End Property

    Public Overridable Property Txt3Fianca_vf As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Txt3Fianca_vf, ColumnNames.Txt3Fianca_vf))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Txt3Fianca_vf, ColumnNames.Txt3Fianca_vf), Value)
        End Set
    End Property

    Public Overridable Property DataFianca_vf As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataFianca_vf, ColumnNames.DataFianca_vf))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataFianca_vf, ColumnNames.DataFianca_vf), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double matches the adDouble type used by Parameters.ValFianca_vf.
    ''' </summary>
    Public Overridable Property ValFianca_vf As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValFianca_vf, ColumnNames.ValFianca_vf))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValFianca_vf, ColumnNames.ValFianca_vf), Value)
        End Set
    End Property


#Region "String Properties"

    ''' <summary>
    ''' String form of each column. A NULL column reads as String.Empty, and writing an empty string
    ''' marks the column NULL. For any other text, the base's parse helper converts it and the typed
    ''' setter stores the result.
    ''' </summary>
    Public Overridable Property s_ID_vf As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ID_vf) Then
                Return String.Empty
            Else
                Return MyBase.GetLongAsString(MyBase.GetField(fields.ID_vf, ColumnNames.ID_vf))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
            ' also sets the column to NULL.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ID_vf)
            Else
                ' Example: "42" is converted by SetLongAsString, and the result is stored through
                ' the ID_vf setter, which writes the same field the typed property reads.
                Me.ID_vf = MyBase.SetLongAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_Empresa_vf As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Empresa_vf) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_vf, ColumnNames.Empresa_vf))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Empresa_vf)
            Else
                Me.Empresa_vf = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Because "" maps to NULL, an empty string cannot be stored in Obra_vf through this property,
    ''' and reading a NULL Obra_vf gives "". The typed Obra_vf property is the way to assign an
    ''' actual empty string.
    ''' </summary>
    Public Overridable Property s_Obra_vf As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Obra_vf) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_vf, ColumnNames.Obra_vf))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Obra_vf)
            Else
                Me.Obra_vf = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Example: s_NumVen_vf = "" makes the column NULL, and a later read of s_NumVen_vf returns ""
    ''' again without calling GetIntegerAsString.
    ''' </summary>
    Public Overridable Property s_NumVen_vf As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumVen_vf) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVen_vf, ColumnNames.NumVen_vf))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumVen_vf)
            Else
                Me.NumVen_vf = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_TipoFianca_vf As String
        Get
            If MyBase.IsColumnNull(ColumnNames.TipoFianca_vf) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoFianca_vf, ColumnNames.TipoFianca_vf))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.TipoFianca_vf)
            Else
                Me.TipoFianca_vf = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_Txt1Fianca_vf As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Txt1Fianca_vf) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Txt1Fianca_vf, ColumnNames.Txt1Fianca_vf))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Txt1Fianca_vf)
            Else
                Me.Txt1Fianca_vf = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_Txt2Fianca_vf As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Txt2Fianca_vf) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Txt2Fianca_vf, ColumnNames.Txt2Fianca_vf))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Txt2Fianca_vf)
            Else
                Me.Txt2Fianca_vf = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_Txt3Fianca_vf As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Txt3Fianca_vf) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Txt3Fianca_vf, ColumnNames.Txt3Fianca_vf))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Txt3Fianca_vf)
            Else
                Me.Txt3Fianca_vf = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The date text goes through SetDateTimeAsString and GetDateTimeAsString, so parsing and
    ''' formatting follow those base helpers.
    ''' </summary>
    Public Overridable Property s_DataFianca_vf As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataFianca_vf) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataFianca_vf, ColumnNames.DataFianca_vf))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataFianca_vf)
            Else
                Me.DataFianca_vf = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The numeric text is parsed and formatted by the base's Double helpers. Reading a NULL column
    ''' returns "" before GetDoubleAsString is reached.
    ''' </summary>
    Public Overridable Property s_ValFianca_vf As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ValFianca_vf) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValFianca_vf, ColumnNames.ValFianca_vf))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ValFianca_vf)
            Else
                Me.ValFianca_vf = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property


#End Region

#End Region

#Region "Columns Struct"
    ''' <summary>
    ''' One Field reference per column, each starting as Nothing. Only the typed properties in this
    ''' class read these slots, through MyBase.GetField together with the column name.
    ''' </summary>
    Private Class MyFields
        Private _ID_vf As UAUADODB.Field
        Private _Empresa_vf As UAUADODB.Field
        Private _Obra_vf As UAUADODB.Field
        Private _NumVen_vf As UAUADODB.Field
        Private _TipoFianca_vf As UAUADODB.Field
        Private _Txt1Fianca_vf As UAUADODB.Field
        Private _Txt2Fianca_vf As UAUADODB.Field
        Private _Txt3Fianca_vf As UAUADODB.Field
        Private _DataFianca_vf As UAUADODB.Field
        Private _ValFianca_vf As UAUADODB.Field

        Public Property ID_vf() As UAUADODB.Field
            Get
                Return _ID_vf
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ID_vf = value
            End Set
        End Property
        Public Property Empresa_vf() As UAUADODB.Field
            Get
                Return _Empresa_vf
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Empresa_vf = value
            End Set
        End Property
        Public Property Obra_vf() As UAUADODB.Field
            Get
                Return _Obra_vf
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Obra_vf = value
            End Set
        End Property
        Public Property NumVen_vf() As UAUADODB.Field
            Get
                Return _NumVen_vf
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NumVen_vf = value
            End Set
        End Property
        Public Property TipoFianca_vf() As UAUADODB.Field
            Get
                Return _TipoFianca_vf
            End Get
            Set(ByVal value As UAUADODB.Field)
                _TipoFianca_vf = value
            End Set
        End Property
        Public Property Txt1Fianca_vf() As UAUADODB.Field
            Get
                Return _Txt1Fianca_vf
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Txt1Fianca_vf = value
            End Set
        End Property
        Public Property Txt2Fianca_vf() As UAUADODB.Field
            Get
                Return _Txt2Fianca_vf
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Txt2Fianca_vf = value
            End Set
        End Property
        Public Property Txt3Fianca_vf() As UAUADODB.Field
            Get
                Return _Txt3Fianca_vf
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Txt3Fianca_vf = value
            End Set
        End Property
        Public Property DataFianca_vf() As UAUADODB.Field
            Get
                Return _DataFianca_vf
            End Get
            Set(ByVal value As UAUADODB.Field)
                _DataFianca_vf = value
            End Set
        End Property
        Public Property ValFianca_vf() As UAUADODB.Field
            Get
                Return _ValFianca_vf
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValFianca_vf = value
            End Set
        End Property
    End Class
#End Region


#Region "Access Methods by Index"
    ''' <summary>
    ''' Moves the current row using only Rewind and MoveNext, so afterward the typed properties, the
    ''' s_ properties and GetInfoData all read the row at Index, counted from zero.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' Index is clamped. At or past RowCount the cursor ends on the last row; at or below
        ' zero it sits on the first row. With RowCount 5, Index 3 lands on the fourth row and
        ' Index 7 lands on the last row. Each call rewinds and steps forward, so the cost grows
        ' with Index.
        If Index >= RowCount Then
            Rewind()
            ' The loop makes RowCount - 1 moves. With RowCount 1 the range 0 To -1 is empty and
            ' the cursor stays on the only row. With RowCount 0 no move is made after Rewind.
            For i As Integer = 0 To RowCount - 2
                MoveNext()
            Next
        ElseIf Index <= 0 Then
            Rewind()
        Else
            Rewind()

            ' The loop runs Index times. Index 1 makes one MoveNext and lands on the second row.
            For i As Integer = 0 To Index - 1
                MoveNext()
            Next
        End If
    End Sub
#End Region

#Region "JoinClause"
    ''' <summary>
    ''' Wraps one joined table's JoinParameter and offers equality join conditions per column.
    ''' Conditions are stored in the JoinParameter's JoinConditions, keyed by column name. Repeated
    ''' requests for a column therefore return the stored condition instead of adding a second one.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

#Region "JoinParameter TearOff's"
        ''' <summary>
        ''' Unlike the where and aggregate tearoffs, each property first looks its column up in
        ''' JoinConditions and builds a new condition only when the key is absent.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public ReadOnly Property ID_vf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ID_vf) Then
                        Return _clause.JoinConditions(ColumnNames.ID_vf)
                    Else
                        ' The key is the bare column name, such as "ID_vf". The table is the
                        ' literal "VendasFiancas", not QuerySource.
                        where = New JoinCondition(ColumnNames.ID_vf, Parameters.ID_vf, "", WhereParameter.Operand.Equal, False, Nothing, "VendasFiancas")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property Empresa_vf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_vf) Then
                        Return _clause.JoinConditions(ColumnNames.Empresa_vf)
                    Else
                        where = New JoinCondition(ColumnNames.Empresa_vf, Parameters.Empresa_vf, "", WhereParameter.Operand.Equal, False, Nothing, "VendasFiancas")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property Obra_vf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_vf) Then
                        Return _clause.JoinConditions(ColumnNames.Obra_vf)
                    Else
                        where = New JoinCondition(ColumnNames.Obra_vf, Parameters.Obra_vf, "", WhereParameter.Operand.Equal, False, Nothing, "VendasFiancas")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property NumVen_vf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumVen_vf) Then
                        Return _clause.JoinConditions(ColumnNames.NumVen_vf)
                    Else
                        where = New JoinCondition(ColumnNames.NumVen_vf, Parameters.NumVen_vf, "", WhereParameter.Operand.Equal, False, Nothing, "VendasFiancas")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property TipoFianca_vf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.TipoFianca_vf) Then
                        Return _clause.JoinConditions(ColumnNames.TipoFianca_vf)
                    Else
                        where = New JoinCondition(ColumnNames.TipoFianca_vf, Parameters.TipoFianca_vf, "", WhereParameter.Operand.Equal, False, Nothing, "VendasFiancas")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property Txt1Fianca_vf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Txt1Fianca_vf) Then
                        Return _clause.JoinConditions(ColumnNames.Txt1Fianca_vf)
                    Else
                        where = New JoinCondition(ColumnNames.Txt1Fianca_vf, Parameters.Txt1Fianca_vf, "", WhereParameter.Operand.Equal, False, Nothing, "VendasFiancas")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property Txt2Fianca_vf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Txt2Fianca_vf) Then
                        Return _clause.JoinConditions(ColumnNames.Txt2Fianca_vf)
                    Else
                        where = New JoinCondition(ColumnNames.Txt2Fianca_vf, Parameters.Txt2Fianca_vf, "", WhereParameter.Operand.Equal, False, Nothing, "VendasFiancas")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property Txt3Fianca_vf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Txt3Fianca_vf) Then
                        Return _clause.JoinConditions(ColumnNames.Txt3Fianca_vf)
                    Else
                        where = New JoinCondition(ColumnNames.Txt3Fianca_vf, Parameters.Txt3Fianca_vf, "", WhereParameter.Operand.Equal, False, Nothing, "VendasFiancas")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property DataFianca_vf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataFianca_vf) Then
                        Return _clause.JoinConditions(ColumnNames.DataFianca_vf)
                    Else
                        where = New JoinCondition(ColumnNames.DataFianca_vf, Parameters.DataFianca_vf, "", WhereParameter.Operand.Equal, False, Nothing, "VendasFiancas")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property ValFianca_vf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ValFianca_vf) Then
                        Return _clause.JoinConditions(ColumnNames.ValFianca_vf)
                    Else
                        where = New JoinCondition(ColumnNames.ValFianca_vf, Parameters.ValFianca_vf, "", WhereParameter.Operand.Equal, False, Nothing, "VendasFiancas")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Holds the JoinParameter itself, not the JoinClause, so the lookup in JoinConditions
            ''' always hits the shared dictionary.
            ''' </summary>
            Private _clause As JoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


        End Class
#End Region

        ''' <summary>
        ''' Created once per JoinClause from its JoinParameter. JoinsProxy builds a new JoinClause
        ''' on every indexer read, so each read also gets a new tearoff over the same JoinParameter.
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
        ''' Forwards the column name to the JoinParameter without checking it here.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        ''' <summary>
        ''' Forwards the clear to the JoinParameter's list of result columns.
        ''' </summary>
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
        ''' <summary>
        ''' Empties the shared JoinConditions dictionary and this wrapper's ten caches together.
        ''' Without the cache reset, the column properties would keep returning conditions that were
        ''' removed from the dictionary.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _ID_vf_J = Nothing
            _Empresa_vf_J = Nothing
            _Obra_vf_J = Nothing
            _NumVen_vf_J = Nothing
            _TipoFianca_vf_J = Nothing
            _Txt1Fianca_vf_J = Nothing
            _Txt2Fianca_vf_J = Nothing
            _Txt3Fianca_vf_J = Nothing
            _DataFianca_vf_J = Nothing
            _ValFianca_vf_J = Nothing
        End Sub
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal columnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim columnName As String
            If FromJoinClause Is Nothing Then
                columnName = columnParameter.Name.Replace("@", "")
            Else
                columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & columnParameter.Name.Replace("@", "") & "]"
            End If
            If _joinparameter.JoinConditions.ContainsKey(columnName) Then
                Return _joinparameter.JoinConditions(columnName)
            Else
                ' Unlike the tearoff conditions, the table argument here is Nothing.
                Dim join As JoinCondition = New JoinCondition(columnName, columnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(join)
                Return join
            End If
        End Function

#Region "JoinParameter TearOffs"
        Private _tearOff As TearOffJoinParameter

#End Region

        ''' <summary>
        ''' The first read goes through TearOff, which reuses any condition already stored under
        ''' "ID_vf". Later reads return the cached condition until ClearJoinConditions.
        ''' </summary>
        Public ReadOnly Property ID_vf() As JoinCondition
            Get
                If _ID_vf_J Is Nothing Then
                    _ID_vf_J = TearOff.ID_vf
                End If
                Return _ID_vf_J
            End Get
        End Property

        Public ReadOnly Property Empresa_vf() As JoinCondition
            Get
                If _Empresa_vf_J Is Nothing Then
                    _Empresa_vf_J = TearOff.Empresa_vf
                End If
                Return _Empresa_vf_J
            End Get
        End Property

        Public ReadOnly Property Obra_vf() As JoinCondition
            Get
                If _Obra_vf_J Is Nothing Then
                    _Obra_vf_J = TearOff.Obra_vf
                End If
                Return _Obra_vf_J
            End Get
        End Property

        Public ReadOnly Property NumVen_vf() As JoinCondition
            Get
                If _NumVen_vf_J Is Nothing Then
                    _NumVen_vf_J = TearOff.NumVen_vf
                End If
                Return _NumVen_vf_J
            End Get
        End Property

        Public ReadOnly Property TipoFianca_vf() As JoinCondition
            Get
                If _TipoFianca_vf_J Is Nothing Then
                    _TipoFianca_vf_J = TearOff.TipoFianca_vf
                End If
                Return _TipoFianca_vf_J
            End Get
        End Property

        Public ReadOnly Property Txt1Fianca_vf() As JoinCondition
            Get
                If _Txt1Fianca_vf_J Is Nothing Then
                    _Txt1Fianca_vf_J = TearOff.Txt1Fianca_vf
                End If
                Return _Txt1Fianca_vf_J
            End Get
        End Property

        Public ReadOnly Property Txt2Fianca_vf() As JoinCondition
            Get
                If _Txt2Fianca_vf_J Is Nothing Then
                    _Txt2Fianca_vf_J = TearOff.Txt2Fianca_vf
                End If
                Return _Txt2Fianca_vf_J
            End Get
        End Property

        Public ReadOnly Property Txt3Fianca_vf() As JoinCondition
            Get
                If _Txt3Fianca_vf_J Is Nothing Then
                    _Txt3Fianca_vf_J = TearOff.Txt3Fianca_vf
                End If
                Return _Txt3Fianca_vf_J
            End Get
        End Property

        Public ReadOnly Property DataFianca_vf() As JoinCondition
            Get
                If _DataFianca_vf_J Is Nothing Then
                    _DataFianca_vf_J = TearOff.DataFianca_vf
                End If
                Return _DataFianca_vf_J
            End Get
        End Property

        Public ReadOnly Property ValFianca_vf() As JoinCondition
            Get
                If _ValFianca_vf_J Is Nothing Then
                    _ValFianca_vf_J = TearOff.ValFianca_vf
                End If
                Return _ValFianca_vf_J
            End Get
        End Property


        ''' <summary>
        ''' Nothing means this wrapper has not yet fetched the column's condition. The condition may
        ''' still exist in JoinConditions, in which case TearOff returns it.
        ''' </summary>
        Private _ID_vf_J As JoinCondition = Nothing
        Private _Empresa_vf_J As JoinCondition = Nothing
        Private _Obra_vf_J As JoinCondition = Nothing
        Private _NumVen_vf_J As JoinCondition = Nothing
        Private _TipoFianca_vf_J As JoinCondition = Nothing
        Private _Txt1Fianca_vf_J As JoinCondition = Nothing
        Private _Txt2Fianca_vf_J As JoinCondition = Nothing
        Private _Txt3Fianca_vf_J As JoinCondition = Nothing
        Private _DataFianca_vf_J As JoinCondition = Nothing
        Private _ValFianca_vf_J As JoinCondition = Nothing

        'Essa coleção é populada apenas pela query builder ao efetuar um JOIN
        Private _joinparameter As JoinParameter

        ''' <summary>
        ''' JParameter comes from the JoinsProxy indexer, which wraps an entry the proxy already
        ''' holds.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub
    End Class

    ''' <summary>
    ''' The proxy is created on first read and handed to Query.SetJoins once. Every later read
    ''' returns the same proxy, so the Query and this entity keep working on one list of joins.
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

    ''' <summary>
    ''' The indexer returns Nothing for an unknown alias and otherwise a new JoinClause over the
    ''' stored JoinParameter. Two reads of Joins("x") give different wrappers whose column
    ''' properties resolve to the same conditions through the shared JoinConditions.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class
#End Region

#Region "Datamapper Bulks"

#Region "Alter"
    ''' <summary>
    ''' Runs before AddNew, Insert and Alter, and only delegates to ValidaDadosNotNull. The Catch
    ''' with a bare Throw rethrows the same exception and keeps its stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objVendasFiancasInfo As VendasFiancasInfo)

        Try
            ValidaDadosNotNull(objVendasFiancasInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal ID_vf As Int64)

    End Sub

    ''' <summary>
    ''' Gathers the names of required fields that are missing into a comma-separated message, then
    ''' throws once. Only Obra_vf is checked, and only for Nothing, so an empty string passes.
    ''' Example: Obra_vf Nothing gives the message "Obra_vf,", passed to ExceptionValoresInvalidos
    ''' with "" as its first argument.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objVendasFiancasInfo As VendasFiancasInfo)

        Dim mensagem As String = ""

        Try
            If objVendasFiancasInfo.Obra_vf Is Nothing Then
                mensagem &= "Obra_vf,"
            End If

            If mensagem <> "" Then
                Throw New ExceptionValoresInvalidos("", mensagem)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Fills the current row from an info object. When rows are loaded, FindByPrimaryKey looks for
    ''' the info's key and a row is added only when the view is at EOF, so an already loaded row
    ''' with that key is overwritten in place. With no rows loaded a new row is always added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objVendasFiancasInfo As VendasFiancasInfo)

        Try
            ValidaDados(objVendasFiancasInfo)

            If Me.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objVendasFiancasInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' ID_vf is not copied, since it is the identity column. These four columns are
            ' assigned directly, and the five below are set NULL when the info's own column is
            ' NULL.
            Me.Empresa_vf = objVendasFiancasInfo.Empresa_vf
            Me.Obra_vf = objVendasFiancasInfo.Obra_vf
            Me.NumVen_vf = objVendasFiancasInfo.NumVen_vf
            Me.TipoFianca_vf = objVendasFiancasInfo.TipoFianca_vf

            ' The null check runs against the info's own column state, through its ColumnNames()
            ' names. SetColumnNull is then applied to this entity's current row with the same
            ' name.
            If objVendasFiancasInfo.IsColumnNull(objVendasFiancasInfo.ColumnNames().Txt1Fianca_vf) Then
                MyBase.SetColumnNull(objVendasFiancasInfo.ColumnNames().Txt1Fianca_vf)
            Else
                Me.Txt1Fianca_vf = objVendasFiancasInfo.Txt1Fianca_vf
            End If

            If objVendasFiancasInfo.IsColumnNull(objVendasFiancasInfo.ColumnNames().Txt2Fianca_vf) Then
                MyBase.SetColumnNull(objVendasFiancasInfo.ColumnNames().Txt2Fianca_vf)
            Else
                Me.Txt2Fianca_vf = objVendasFiancasInfo.Txt2Fianca_vf
            End If

            If objVendasFiancasInfo.IsColumnNull(objVendasFiancasInfo.ColumnNames().Txt3Fianca_vf) Then
                MyBase.SetColumnNull(objVendasFiancasInfo.ColumnNames().Txt3Fianca_vf)
            Else
                Me.Txt3Fianca_vf = objVendasFiancasInfo.Txt3Fianca_vf
            End If

            If objVendasFiancasInfo.IsColumnNull(objVendasFiancasInfo.ColumnNames().DataFianca_vf) Then
                MyBase.SetColumnNull(objVendasFiancasInfo.ColumnNames().DataFianca_vf)
            Else
                Me.DataFianca_vf = objVendasFiancasInfo.DataFianca_vf
            End If

            If objVendasFiancasInfo.IsColumnNull(objVendasFiancasInfo.ColumnNames().ValFianca_vf) Then
                MyBase.SetColumnNull(objVendasFiancasInfo.ColumnNames().ValFianca_vf)
            Else
                Me.ValFianca_vf = objVendasFiancasInfo.ValFianca_vf
            End If


        Catch ex As Exception
            Throw
        End Try

    End Sub
#End Region


    ''' <summary>
    ''' Validates, hands the info to the base Insert, then reads ID_vf back from the info. CType
    ''' narrows that Int64 to Int32, so an identity above Int32.MaxValue raises an OverflowException
    ''' here.
    ''' </summary>
    Public Function Insert(ByVal objVendasFiancasInfo As VendasFiancasInfo) As Int32

        Try
            ValidaDados(objVendasFiancasInfo)
            MyBase.Insert(objVendasFiancasInfo)
            Return CType(objVendasFiancasInfo.ID_vf, Int32)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Validates the same way as Insert before the base Alter. Unlike the AddNew overload, nothing
    ''' here touches the loaded rows directly.
    ''' </summary>
    Public Sub Alter(ByVal objVendasFiancasInfo As VendasFiancasInfo)

        Try
            ValidaDados(objVendasFiancasInfo)

            MyBase.Alter(objVendasFiancasInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Wraps the key in an otherwise default info so both Delete overloads follow one path,
    ''' including removal of the matching loaded row.
    ''' </summary>
    Public Sub Delete(ByVal ID_vf As Int64)

        Try
            ValidaDELETE(ID_vf)

            Dim objVendasFiancasInfo As VendasFiancasInfo = New VendasFiancasInfo()
            objVendasFiancasInfo.ID_vf = ID_vf
            Me.Delete(objVendasFiancasInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes through the base first. When rows are loaded, it then removes the matching local
    ''' row. The current position and filter are saved before FindByPrimaryKey moves the cursor and
    ''' restored afterward, so the caller's position and filter come back after the local removal.
    ''' </summary>
    Public Sub Delete(ByVal objVendasFiancasInfo As VendasFiancasInfo)

        Dim t As New VendasFiancas

        Try

            ValidaDELETE(objVendasFiancasInfo.ID_vf)

            MyBase.Delete(objVendasFiancasInfo)

            If Me.RowCount <> 0 Then
                MyBase.ArmazenarPosicaoEFiltro()
                ' Only the key is copied into a fresh info before FindByPrimaryKey. The lookup
                ' here is by ID_vf alone.
                Dim objTemp As New VendasFiancasInfo
                objTemp.ID_vf = objVendasFiancasInfo.ID_vf
                MyBase.FindByPrimaryKey(objTemp)
                If Me.DefaultView.EOF = False Then
                    ' Deletes the current row of the view and accepts that change for the current
                    ' row only. When the key is not found, the view is at EOF and this step is
                    ' skipped.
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
    ''' Copies the row under the cursor into a new info. Position the cursor first with Item,
    ''' LoadByPrimaryKey or a find.
    ''' </summary>
    Public Function GetInfoData() As VendasFiancasInfo

        Dim info As VendasFiancasInfo = New VendasFiancasInfo()

        ' EOF or BOF means the recordset has no current row. In that case the caller gets an
        ' info with default values rather than an exception.
        If Me.DefaultView.EOF OrElse Me.DefaultView.BOF Then
            Return info
        End If

        ' These five columns are copied without a NULL check. The five below are copied only when
        ' not NULL, so a NULL column leaves the info's default value for that member.
        info.ID_vf = Me.ID_vf
        info.Empresa_vf = Me.Empresa_vf
        info.Obra_vf = Me.Obra_vf
        info.NumVen_vf = Me.NumVen_vf
        info.TipoFianca_vf = Me.TipoFianca_vf

        If Not MyBase.IsColumnNull(ColumnNames.Txt1Fianca_vf) Then
            info.Txt1Fianca_vf = Me.Txt1Fianca_vf
        End If

        If Not MyBase.IsColumnNull(ColumnNames.Txt2Fianca_vf) Then
            info.Txt2Fianca_vf = Me.Txt2Fianca_vf
        End If

        If Not MyBase.IsColumnNull(ColumnNames.Txt3Fianca_vf) Then
            info.Txt3Fianca_vf = Me.Txt3Fianca_vf
        End If

        If Not MyBase.IsColumnNull(ColumnNames.DataFianca_vf) Then
            info.DataFianca_vf = Me.DataFianca_vf
        End If

        If Not MyBase.IsColumnNull(ColumnNames.ValFianca_vf) Then
            info.ValFianca_vf = Me.ValFianca_vf
        End If


        Return info

    End Function


#End Region


End Class
