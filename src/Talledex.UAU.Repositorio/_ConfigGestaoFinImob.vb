' Maps the ConfigGestaoFinImob table, keyed by Empresa_cgfi and Obra_cgfi, onto an entity that
' reads and writes the current row of a loaded result set. The Where, Aggregate and Joins builders
' create parameters from the shared Parameters and ColumnNames definitions and register them on
' the base Query. The typed and s_ properties move values through per-column field slots. The
' insert, update and delete commands are built from the same parameter list. The info-based
' AddNew, Insert, Alter and Delete run null checks before handing off to the base entity, and
' Delete also drops the removed row from the rows already loaded.
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Text

''' <summary>
''' Declared MustInherit, so it is used through a derived type. Each instance owns its own where,
''' aggregate and join builders, its own field slots and its own QuerySource.
''' </summary>
Public MustInherit Class _ConfigGestaoFinImob
	Inherits SqlClientEntity

#Region "Where Clause"
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

        ''' <summary>
        ''' The entity is where every condition ends up: its Query receives the parameter and its
        ''' QuerySource names the table. The outer Where property passes Me here.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use and kept for the life of the clause. It holds a back-reference to
        ''' this clause so it can reach the private _entity.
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
        ''' The cached field starts as Nothing. The first read goes through the tear-off, which
        ''' registers a new condition, and stores the result. Later reads return the stored object
        ''' without registering again. The nine column properties below follow the same pattern,
        ''' each with its own cache field.
        ''' </summary>
        Public ReadOnly Property Empresa_cgfi() As Talledex.UAU.DAL.WhereParameter
            Get
                If Me._Empresa_cgfi_W Is Nothing Then
                    Me._Empresa_cgfi_W = TearOff.Empresa_cgfi
                End If
                Return Me._Empresa_cgfi_W
            End Get
        End Property

        Public ReadOnly Property Obra_cgfi() As Talledex.UAU.DAL.WhereParameter
            Get
                If Me._Obra_cgfi_W Is Nothing Then
                    Me._Obra_cgfi_W = TearOff.Obra_cgfi
                End If
                Return Me._Obra_cgfi_W
            End Get
        End Property

        Public ReadOnly Property ModeloVenda_cgfi() As Talledex.UAU.DAL.WhereParameter
            Get
                If Me._ModeloVenda_cgfi_W Is Nothing Then
                    Me._ModeloVenda_cgfi_W = TearOff.ModeloVenda_cgfi
                End If
                Return Me._ModeloVenda_cgfi_W
            End Get
        End Property

        Public ReadOnly Property NumPcb_cgfi() As Talledex.UAU.DAL.WhereParameter
            Get
                If Me._NumPcb_cgfi_W Is Nothing Then
                    Me._NumPcb_cgfi_W = TearOff.NumPcb_cgfi
                End If
                Return Me._NumPcb_cgfi_W
            End Get
        End Property

        Public ReadOnly Property TipoCobranca_cgf() As Talledex.UAU.DAL.WhereParameter
            Get
                If Me._TipoCobranca_cgf_W Is Nothing Then
                    Me._TipoCobranca_cgf_W = TearOff.TipoCobranca_cgf
                End If
                Return Me._TipoCobranca_cgf_W
            End Get
        End Property

        Public ReadOnly Property TipoCalculo_cgfi() As Talledex.UAU.DAL.WhereParameter
            Get
                If Me._TipoCalculo_cgfi_W Is Nothing Then
                    Me._TipoCalculo_cgfi_W = TearOff.TipoCalculo_cgfi
                End If
                Return Me._TipoCalculo_cgfi_W
            End Get
        End Property

        Public ReadOnly Property TipoParcelaCorrecao_cgfi() As Talledex.UAU.DAL.WhereParameter
            Get
                If Me._TipoParcelaCorrecao_cgfi_W Is Nothing Then
                    Me._TipoParcelaCorrecao_cgfi_W = TearOff.TipoParcelaCorrecao_cgfi
                End If
                Return Me._TipoParcelaCorrecao_cgfi_W
            End Get
        End Property

        Public ReadOnly Property Frequencia_cgfi() As Talledex.UAU.DAL.WhereParameter
            Get
                If Me._Frequencia_cgfi_W Is Nothing Then
                    Me._Frequencia_cgfi_W = TearOff.Frequencia_cgfi
                End If
                Return Me._Frequencia_cgfi_W
            End Get
        End Property

        Public ReadOnly Property TipoParcelaResidual_cgfi() As Talledex.UAU.DAL.WhereParameter
            Get
                If Me._TipoParcelaResidual_cgfi_W Is Nothing Then
                    Me._TipoParcelaResidual_cgfi_W = TearOff.TipoParcelaResidual_cgfi
                End If
                Return Me._TipoParcelaResidual_cgfi_W
            End Get
        End Property

        Public ReadOnly Property GeraCorrecaoAutomatica_cgfi() As Talledex.UAU.DAL.WhereParameter
            Get
                If Me._GeraCorrecaoAutomatica_cgfi_W Is Nothing Then
                    Me._GeraCorrecaoAutomatica_cgfi_W = TearOff.GeraCorrecaoAutomatica_cgfi
                End If
                Return Me._GeraCorrecaoAutomatica_cgfi_W
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_cgfi() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' The condition pairs the column name with a parameter template and the Equal
                    ' operand. Parameters.Empresa_cgfi calls the parameter helper again on each
                    ' read instead of handing back a stored object.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Empresa_cgfi, Parameters.Empresa_cgfi, WhereParameter.Operand.Equal)
                    ' The condition is registered against QuerySource, which the constructor sets
                    ' to the table name. This ties the filter to ConfigGestaoFinImob rather than
                    ' to a joined table.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_cgfi() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Obra_cgfi, Parameters.Obra_cgfi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ModeloVenda_cgfi() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.ModeloVenda_cgfi, Parameters.ModeloVenda_cgfi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPcb_cgfi() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumPcb_cgfi, Parameters.NumPcb_cgfi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoCobranca_cgf() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.TipoCobranca_cgf, Parameters.TipoCobranca_cgf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoCalculo_cgfi() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.TipoCalculo_cgfi, Parameters.TipoCalculo_cgfi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoParcelaCorrecao_cgfi() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.TipoParcelaCorrecao_cgfi, Parameters.TipoParcelaCorrecao_cgfi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Frequencia_cgfi() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Frequencia_cgfi, Parameters.Frequencia_cgfi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoParcelaResidual_cgfi() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.TipoParcelaResidual_cgfi, Parameters.TipoParcelaResidual_cgfi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property GeraCorrecaoAutomatica_cgfi() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.GeraCorrecaoAutomatica_cgfi, Parameters.GeraCorrecaoAutomatica_cgfi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The owning clause. Being a nested class, the tear-off may read the clause's private
            ''' _entity through this reference.
            ''' </summary>
            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Both halves are needed. Nulling the caches makes the next read of a column property go
        ''' through the tear-off and register a new condition. Without that, the property would
        ''' return the old object and skip AddWhereParemeter after the query's where parameters were
        ''' flushed.
        ''' </summary>
        Public Sub WhereClauseReset()

            Me._Empresa_cgfi_W = Nothing
            Me._Obra_cgfi_W = Nothing
            Me._ModeloVenda_cgfi_W = Nothing
            Me._NumPcb_cgfi_W = Nothing
            Me._TipoCobranca_cgf_W = Nothing
            Me._TipoCalculo_cgfi_W = Nothing
            Me._TipoParcelaCorrecao_cgfi_W = Nothing
            Me._Frequencia_cgfi_W = Nothing
            Me._TipoParcelaResidual_cgfi_W = Nothing
            Me._GeraCorrecaoAutomatica_cgfi_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' The entity passed to the constructor. Every condition built by this clause and its
        ''' tear-off is added to this entity's Query.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Nothing means this clause has not yet added a condition for that column. These fields
        ''' are set by the first read of the matching property and cleared by WhereClauseReset.
        ''' </summary>
        Private _Empresa_cgfi_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Obra_cgfi_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ModeloVenda_cgfi_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _NumPcb_cgfi_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _TipoCobranca_cgf_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _TipoCalculo_cgfi_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _TipoParcelaCorrecao_cgfi_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Frequencia_cgfi_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _TipoParcelaResidual_cgfi_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _GeraCorrecaoAutomatica_cgfi_W As Talledex.UAU.DAL.WhereParameter = Nothing
    End Class

#End Region

#Region "Aggregate Clause"
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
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
        ''' The first read registers one aggregate parameter through the tear-off and caches it.
        ''' Later reads return the cached object until AggregateClauseReset runs. The other column
        ''' properties repeat this pattern.
        ''' </summary>
        Public ReadOnly Property Empresa_cgfi() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._Empresa_cgfi_W Is Nothing Then
                    Me._Empresa_cgfi_W = TearOff.Empresa_cgfi
                End If
                Return Me._Empresa_cgfi_W
            End Get
        End Property

        Public ReadOnly Property Obra_cgfi() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._Obra_cgfi_W Is Nothing Then
                    Me._Obra_cgfi_W = TearOff.Obra_cgfi
                End If
                Return Me._Obra_cgfi_W
            End Get
        End Property

        Public ReadOnly Property ModeloVenda_cgfi() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._ModeloVenda_cgfi_W Is Nothing Then
                    Me._ModeloVenda_cgfi_W = TearOff.ModeloVenda_cgfi
                End If
                Return Me._ModeloVenda_cgfi_W
            End Get
        End Property

        Public ReadOnly Property NumPcb_cgfi() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._NumPcb_cgfi_W Is Nothing Then
                    Me._NumPcb_cgfi_W = TearOff.NumPcb_cgfi
                End If
                Return Me._NumPcb_cgfi_W
            End Get
        End Property

        Public ReadOnly Property TipoCobranca_cgf() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._TipoCobranca_cgf_W Is Nothing Then
                    Me._TipoCobranca_cgf_W = TearOff.TipoCobranca_cgf
                End If
                Return Me._TipoCobranca_cgf_W
            End Get
        End Property

        Public ReadOnly Property TipoCalculo_cgfi() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._TipoCalculo_cgfi_W Is Nothing Then
                    Me._TipoCalculo_cgfi_W = TearOff.TipoCalculo_cgfi
                End If
                Return Me._TipoCalculo_cgfi_W
            End Get
        End Property

        Public ReadOnly Property TipoParcelaCorrecao_cgfi() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._TipoParcelaCorrecao_cgfi_W Is Nothing Then
                    Me._TipoParcelaCorrecao_cgfi_W = TearOff.TipoParcelaCorrecao_cgfi
                End If
                Return Me._TipoParcelaCorrecao_cgfi_W
            End Get
        End Property

        Public ReadOnly Property Frequencia_cgfi() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._Frequencia_cgfi_W Is Nothing Then
                    Me._Frequencia_cgfi_W = TearOff.Frequencia_cgfi
                End If
                Return Me._Frequencia_cgfi_W
            End Get
        End Property

        Public ReadOnly Property TipoParcelaResidual_cgfi() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._TipoParcelaResidual_cgfi_W Is Nothing Then
                    Me._TipoParcelaResidual_cgfi_W = TearOff.TipoParcelaResidual_cgfi
                End If
                Return Me._TipoParcelaResidual_cgfi_W
            End Get
        End Property

        Public ReadOnly Property GeraCorrecaoAutomatica_cgfi() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._GeraCorrecaoAutomatica_cgfi_W Is Nothing Then
                    Me._GeraCorrecaoAutomatica_cgfi_W = TearOff.GeraCorrecaoAutomatica_cgfi
                End If
                Return Me._GeraCorrecaoAutomatica_cgfi_W
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_cgfi() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' The aggregate parameter is built from just the column name and a fresh
                    ' parameter template. It is added to the query without a table name.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Empresa_cgfi, Parameters.Empresa_cgfi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_cgfi() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Obra_cgfi, Parameters.Obra_cgfi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ModeloVenda_cgfi() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.ModeloVenda_cgfi, Parameters.ModeloVenda_cgfi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPcb_cgfi() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumPcb_cgfi, Parameters.NumPcb_cgfi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoCobranca_cgf() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.TipoCobranca_cgf, Parameters.TipoCobranca_cgf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoCalculo_cgfi() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.TipoCalculo_cgfi, Parameters.TipoCalculo_cgfi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoParcelaCorrecao_cgfi() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.TipoParcelaCorrecao_cgfi, Parameters.TipoParcelaCorrecao_cgfi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Frequencia_cgfi() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Frequencia_cgfi, Parameters.Frequencia_cgfi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoParcelaResidual_cgfi() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.TipoParcelaResidual_cgfi, Parameters.TipoParcelaResidual_cgfi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property GeraCorrecaoAutomatica_cgfi() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.GeraCorrecaoAutomatica_cgfi, Parameters.GeraCorrecaoAutomatica_cgfi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' Clears the ten caches so later reads register anew, then empties the query's aggregate
        ''' list through FlushAggregateParameters.
        ''' </summary>
        Public Sub AggregateClauseReset()

            Me._Empresa_cgfi_W = Nothing
            Me._Obra_cgfi_W = Nothing
            Me._ModeloVenda_cgfi_W = Nothing
            Me._NumPcb_cgfi_W = Nothing
            Me._TipoCobranca_cgf_W = Nothing
            Me._TipoCalculo_cgfi_W = Nothing
            Me._TipoParcelaCorrecao_cgfi_W = Nothing
            Me._Frequencia_cgfi_W = Nothing
            Me._TipoParcelaResidual_cgfi_W = Nothing
            Me._GeraCorrecaoAutomatica_cgfi_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

        Private _Empresa_cgfi_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Obra_cgfi_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _ModeloVenda_cgfi_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _NumPcb_cgfi_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _TipoCobranca_cgf_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _TipoCalculo_cgfi_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _TipoParcelaCorrecao_cgfi_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Frequencia_cgfi_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _TipoParcelaResidual_cgfi_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _GeraCorrecaoAutomatica_cgfi_W As Talledex.UAU.DAL.AggregateParameter = Nothing
    End Class

#End Region

#Region "JoinClause"

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

        ''' <summary>
        ''' The JoinParameter is kept by reference. Every condition and result column added through
        ''' this wrapper changes that shared join, and a later wrapper for the same alias sees the
        ''' changes.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The tear-off gets the JoinParameter itself, not this wrapper, so it reads and writes
        ''' JoinConditions directly.
        ''' </summary>
        Public ReadOnly Property [TearOff]() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Forwards the column name to the join, which adds it to the columns taken from the joined
        ''' table.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Removes every condition of the join, including those made through the tear-off. The
        ''' cached properties of this wrapper are reset too, so their next read adds a new one.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Empresa_cgfi_J = Nothing
            _Obra_cgfi_J = Nothing
            _ModeloVenda_cgfi_J = Nothing
            _NumPcb_cgfi_J = Nothing
            _TipoCobranca_cgf_J = Nothing
            _TipoCalculo_cgfi_J = Nothing
            _TipoParcelaCorrecao_cgfi_J = Nothing
            _Frequencia_cgfi_J = Nothing
            _TipoParcelaResidual_cgfi_J = Nothing
            _GeraCorrecaoAutomatica_cgfi_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, _
                                            Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition

            Dim Key As String
            If FromJoinClause Is Nothing Then
                Key = ColumnParameter.Name.Replace("@", "")
            Else
                Key = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If
            Dim jc As JoinCondition

            ' When the key is already present, the stored condition is returned unchanged. The
            ' Operand argument then has no effect; it only shapes a newly created condition.
            If _joinparameter.JoinConditions.ContainsKey(Key) Then
                jc = _joinparameter.JoinConditions(Key)
            Else
                ' A new condition gets the key, the parameter, an empty string, the chosen
                ' operand, False and Nothing for the last two arguments. The tear-off instead
                ' passes the table name as the last argument.
                jc = New JoinCondition(Key, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(jc)
            End If

            Return jc

        End Function

        ''' <summary>
        ''' Cached like the where properties. The tear-off already finds an existing condition by
        ''' key, so even without the cache a second read returns the same condition. The cache is
        ''' per wrapper and is cleared by ClearJoinConditions.
        ''' </summary>
        Public ReadOnly Property Empresa_cgfi() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._Empresa_cgfi_J Is Nothing Then
                    Me._Empresa_cgfi_J = TearOff.Empresa_cgfi
                End If
                Return Me._Empresa_cgfi_J
            End Get
        End Property

        Public ReadOnly Property Obra_cgfi() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._Obra_cgfi_J Is Nothing Then
                    Me._Obra_cgfi_J = TearOff.Obra_cgfi
                End If
                Return Me._Obra_cgfi_J
            End Get
        End Property

        Public ReadOnly Property ModeloVenda_cgfi() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._ModeloVenda_cgfi_J Is Nothing Then
                    Me._ModeloVenda_cgfi_J = TearOff.ModeloVenda_cgfi
                End If
                Return Me._ModeloVenda_cgfi_J
            End Get
        End Property

        Public ReadOnly Property NumPcb_cgfi() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._NumPcb_cgfi_J Is Nothing Then
                    Me._NumPcb_cgfi_J = TearOff.NumPcb_cgfi
                End If
                Return Me._NumPcb_cgfi_J
            End Get
        End Property

        Public ReadOnly Property TipoCobranca_cgf() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._TipoCobranca_cgf_J Is Nothing Then
                    Me._TipoCobranca_cgf_J = TearOff.TipoCobranca_cgf
                End If
                Return Me._TipoCobranca_cgf_J
            End Get
        End Property

        Public ReadOnly Property TipoCalculo_cgfi() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._TipoCalculo_cgfi_J Is Nothing Then
                    Me._TipoCalculo_cgfi_J = TearOff.TipoCalculo_cgfi
                End If
                Return Me._TipoCalculo_cgfi_J
            End Get
        End Property

        Public ReadOnly Property TipoParcelaCorrecao_cgfi() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._TipoParcelaCorrecao_cgfi_J Is Nothing Then
                    Me._TipoParcelaCorrecao_cgfi_J = TearOff.TipoParcelaCorrecao_cgfi
                End If
                Return Me._TipoParcelaCorrecao_cgfi_J
            End Get
        End Property

        Public ReadOnly Property Frequencia_cgfi() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._Frequencia_cgfi_J Is Nothing Then
                    Me._Frequencia_cgfi_J = TearOff.Frequencia_cgfi
                End If
                Return Me._Frequencia_cgfi_J
            End Get
        End Property

        Public ReadOnly Property TipoParcelaResidual_cgfi() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._TipoParcelaResidual_cgfi_J Is Nothing Then
                    Me._TipoParcelaResidual_cgfi_J = TearOff.TipoParcelaResidual_cgfi
                End If
                Return Me._TipoParcelaResidual_cgfi_J
            End Get
        End Property

        Public ReadOnly Property GeraCorrecaoAutomatica_cgfi() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._GeraCorrecaoAutomatica_cgfi_J Is Nothing Then
                    Me._GeraCorrecaoAutomatica_cgfi_J = TearOff.GeraCorrecaoAutomatica_cgfi
                End If
                Return Me._GeraCorrecaoAutomatica_cgfi_J
            End Get
        End Property


        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_cgfi() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_cgfi) Then
                        where = _clause.JoinConditions(ColumnNames.Empresa_cgfi)
                    Else
                        ' The key is the plain column name, which matches the key AddJoinCondition
                        ' builds when it is given no FromJoinClause. The table name passed last is
                        ' the same value the constructor puts in QuerySource.
                        where = New JoinCondition(ColumnNames.Empresa_cgfi, Parameters.Empresa_cgfi, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigGestaoFinImob")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_cgfi() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_cgfi) Then
                        where = _clause.JoinConditions(ColumnNames.Obra_cgfi)
                    Else
                        where = New JoinCondition(ColumnNames.Obra_cgfi, Parameters.Obra_cgfi, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigGestaoFinImob")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ModeloVenda_cgfi() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ModeloVenda_cgfi) Then
                        where = _clause.JoinConditions(ColumnNames.ModeloVenda_cgfi)
                    Else
                        where = New JoinCondition(ColumnNames.ModeloVenda_cgfi, Parameters.ModeloVenda_cgfi, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigGestaoFinImob")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPcb_cgfi() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumPcb_cgfi) Then
                        where = _clause.JoinConditions(ColumnNames.NumPcb_cgfi)
                    Else
                        where = New JoinCondition(ColumnNames.NumPcb_cgfi, Parameters.NumPcb_cgfi, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigGestaoFinImob")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoCobranca_cgf() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.TipoCobranca_cgf) Then
                        where = _clause.JoinConditions(ColumnNames.TipoCobranca_cgf)
                    Else
                        where = New JoinCondition(ColumnNames.TipoCobranca_cgf, Parameters.TipoCobranca_cgf, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigGestaoFinImob")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoCalculo_cgfi() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.TipoCalculo_cgfi) Then
                        where = _clause.JoinConditions(ColumnNames.TipoCalculo_cgfi)
                    Else
                        where = New JoinCondition(ColumnNames.TipoCalculo_cgfi, Parameters.TipoCalculo_cgfi, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigGestaoFinImob")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoParcelaCorrecao_cgfi() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.TipoParcelaCorrecao_cgfi) Then
                        where = _clause.JoinConditions(ColumnNames.TipoParcelaCorrecao_cgfi)
                    Else
                        where = New JoinCondition(ColumnNames.TipoParcelaCorrecao_cgfi, Parameters.TipoParcelaCorrecao_cgfi, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigGestaoFinImob")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Frequencia_cgfi() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Frequencia_cgfi) Then
                        where = _clause.JoinConditions(ColumnNames.Frequencia_cgfi)
                    Else
                        where = New JoinCondition(ColumnNames.Frequencia_cgfi, Parameters.Frequencia_cgfi, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigGestaoFinImob")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoParcelaResidual_cgfi() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.TipoParcelaResidual_cgfi) Then
                        where = _clause.JoinConditions(ColumnNames.TipoParcelaResidual_cgfi)
                    Else
                        where = New JoinCondition(ColumnNames.TipoParcelaResidual_cgfi, Parameters.TipoParcelaResidual_cgfi, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigGestaoFinImob")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property GeraCorrecaoAutomatica_cgfi() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.GeraCorrecaoAutomatica_cgfi) Then
                        where = _clause.JoinConditions(ColumnNames.GeraCorrecaoAutomatica_cgfi)
                    Else
                        where = New JoinCondition(ColumnNames.GeraCorrecaoAutomatica_cgfi, Parameters.GeraCorrecaoAutomatica_cgfi, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigGestaoFinImob")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The join whose conditions these properties look up and extend. It is shared with the
            ''' JoinClause that created this tear-off.
            ''' </summary>
            Private _clause As Talledex.UAU.DAL.JoinParameter
        End Class
        ''' <summary>
        ''' Per-wrapper caches of the join conditions. Nothing means the matching property has not
        ''' been read since this wrapper was created or last cleared.
        ''' </summary>
        Private _Empresa_cgfi_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Obra_cgfi_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ModeloVenda_cgfi_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumPcb_cgfi_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _TipoCobranca_cgf_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _TipoCalculo_cgfi_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _TipoParcelaCorrecao_cgfi_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Frequencia_cgfi_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _TipoParcelaResidual_cgfi_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _GeraCorrecaoAutomatica_cgfi_J As Talledex.UAU.DAL.JoinCondition = Nothing

        ''' <summary>
        ''' The join this wrapper edits. It is stored in the proxy's list, so it outlives the
        ''' wrapper.
        ''' </summary>
        Private _joinparameter As Talledex.UAU.DAL.JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Builds a new JoinClause on every read around the stored JoinParameter, so the cached
        ''' condition fields of one wrapper are not seen by another. An alias that is not in the
        ''' list returns Nothing, so callers must check before reading conditions.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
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

#Region "Where Clause"

    ''' <summary>
    ''' Created once per entity and then reused. Resetting clears its conditions, not the object, so
    ''' references held by callers stay valid.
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
    ''' Same lazy creation as Where. One aggregate builder exists per entity, bound to this entity's
    ''' Query.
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
    ''' Backing fields for Where and Aggregate. They stay Nothing until the first read.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
#End Region

#Region "Parameters"

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property Empresa_cgfi As UAUADODB.Parameter
            Get
                ' SmallInt lines up with the Short type used by the Empresa_cgfi property and by
                ' LoadByPrimaryKey.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_cgfi", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_cgfi As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_cgfi", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property ModeloVenda_cgfi As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ModeloVenda_cgfi", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumPcb_cgfi As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumPcb_cgfi", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoCobranca_cgf As UAUADODB.Parameter
            Get
                ' The TinyInt columns (TipoCobranca_cgf, TipoCalculo_cgfi,
                ' GeraCorrecaoAutomatica_cgfi) pair with Byte properties below.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoCobranca_cgf", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoCalculo_cgfi As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoCalculo_cgfi", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoParcelaCorrecao_cgfi As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoParcelaCorrecao_cgfi", System.Data.SqlDbType.VarChar, 3)
            End Get
        End Property

        Public Shared ReadOnly Property Frequencia_cgfi As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Frequencia_cgfi", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property TipoParcelaResidual_cgfi As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoParcelaResidual_cgfi", System.Data.SqlDbType.VarChar, 3)
            End Get
        End Property

        Public Shared ReadOnly Property GeraCorrecaoAutomatica_cgfi As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@GeraCorrecaoAutomatica_cgfi", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class

#End Region

#Region "ColumnNames"

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames

        Public Const Empresa_cgfi As String = "Empresa_cgfi"
        Public Const Obra_cgfi As String = "Obra_cgfi"
        Public Const ModeloVenda_cgfi As String = "ModeloVenda_cgfi"
        Public Const NumPcb_cgfi As String = "NumPcb_cgfi"
        Public Const TipoCobranca_cgf As String = "TipoCobranca_cgf"
        Public Const TipoCalculo_cgfi As String = "TipoCalculo_cgfi"
        Public Const TipoParcelaCorrecao_cgfi As String = "TipoParcelaCorrecao_cgfi"
        Public Const Frequencia_cgfi As String = "Frequencia_cgfi"
        Public Const TipoParcelaResidual_cgfi As String = "TipoParcelaResidual_cgfi"
        Public Const GeraCorrecaoAutomatica_cgfi As String = "GeraCorrecaoAutomatica_cgfi"

    End Class

    <ComClass()>
    Public Class ConfigGestaoFinImobColumnNames

        Public ReadOnly Property Empresa_cgfi As String
            Get
                Return ColumnNames.Empresa_cgfi
            End Get
        End Property
        Public ReadOnly Property Obra_cgfi As String
            Get
                Return ColumnNames.Obra_cgfi
            End Get
        End Property
        Public ReadOnly Property ModeloVenda_cgfi As String
            Get
                Return ColumnNames.ModeloVenda_cgfi
            End Get
        End Property
        Public ReadOnly Property NumPcb_cgfi As String
            Get
                Return ColumnNames.NumPcb_cgfi
            End Get
        End Property
        Public ReadOnly Property TipoCobranca_cgf As String
            Get
                Return ColumnNames.TipoCobranca_cgf
            End Get
        End Property
        Public ReadOnly Property TipoCalculo_cgfi As String
            Get
                Return ColumnNames.TipoCalculo_cgfi
            End Get
        End Property
        Public ReadOnly Property TipoParcelaCorrecao_cgfi As String
            Get
                Return ColumnNames.TipoParcelaCorrecao_cgfi
            End Get
        End Property
        Public ReadOnly Property Frequencia_cgfi As String
            Get
                Return ColumnNames.Frequencia_cgfi
            End Get
        End Property
        Public ReadOnly Property TipoParcelaResidual_cgfi As String
            Get
                Return ColumnNames.TipoParcelaResidual_cgfi
            End Get
        End Property
        Public ReadOnly Property GeraCorrecaoAutomatica_cgfi As String
            Get
                Return ColumnNames.GeraCorrecaoAutomatica_cgfi
            End Get
        End Property

    End Class

#End Region

    ''' <summary>
    ''' Holds one field slot per column. The typed properties pass these slots, together with the
    ''' column name, to GetField when they read or write the current row. Each entity instance has
    ''' its own set.
    ''' </summary>
    Private Class MyFields

        Public Property Empresa_cgfi As UAUADODB.Field
        Public Property Obra_cgfi As UAUADODB.Field
        Public Property ModeloVenda_cgfi As UAUADODB.Field
        Public Property NumPcb_cgfi As UAUADODB.Field
        Public Property TipoCobranca_cgf As UAUADODB.Field
        Public Property TipoCalculo_cgfi As UAUADODB.Field
        Public Property TipoParcelaCorrecao_cgfi As UAUADODB.Field
        Public Property Frequencia_cgfi As UAUADODB.Field
        Public Property TipoParcelaResidual_cgfi As UAUADODB.Field
        Public Property GeraCorrecaoAutomatica_cgfi As UAUADODB.Field
    End Class

    Private fields As New MyFields()

    ''' <summary>
    ''' QuerySource names the table for LoadAll, LoadByPrimaryKey, the insert and delete commands
    ''' and every Where condition.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "ConfigGestaoFinImob"
    End Sub

	''' <summary>
	''' Only forwards to the base. The overload taking an info object below adds validation, a key
	''' search and field copying.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub


	''' <summary>
	''' Loads every row of the table with no parameters, so Nothing stands in for the parameter
	''' list. Returns the Boolean that LoadFromSql gives back.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim parameters As System.Collections.Specialized.ListDictionary = Nothing

		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

    ''' <summary>
    ''' Loads the row whose key is Empresa_cgfi plus Obra_cgfi. The text is a parameter declaration
    ''' block followed by a SELECT whose WHERE part comes from GetWherePrimaryKey, and both
    ''' parameters travel with it to LoadFromSql.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_cgfi As Short, ByVal Obra_cgfi As String) As Boolean

        ' ListDictionary keeps insertion order, so Empresa_cgfi comes before Obra_cgfi, the same
        ' order GetPrimaryKeyFields lists.
        Dim parameters As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary

		Dim sqlAccessType As String = ""

		' The dictionary key is a parameter template and the value is the caller's value.
		' CriaDeclaracaoParametros below reads both to build the declarations.
		parameters.Add(_ConfigGestaoFinImob.Parameters.Empresa_cgfi, Empresa_cgfi)

		parameters.Add(_ConfigGestaoFinImob.Parameters.Obra_cgfi, Obra_cgfi)

        ' The declaration block goes first and the SELECT is appended after it, so the statement
        ' can refer to @Empresa_cgfi and @Obra_cgfi.
        Dim strSql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        strSql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlAccessType

        strSql = strSql + GetWherePrimaryKey()

        Return MyBase.LoadFromSql(strSql, parameters, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

#Region "ComVisible Column Names"

	Private _ColumnNames As ConfigGestaoFinImobColumnNames
	''' <summary>
	''' Created on first call and reused afterwards, so COM clients get the same object each time.
	''' </summary>
	Public Function ColumnNamesCOM() As ConfigGestaoFinImobColumnNames

        If _ColumnNames Is Nothing Then
            _ColumnNames = New ConfigGestaoFinImobColumnNames()
        End If

        Return _ColumnNames

	End Function

#End Region

#Region "Properties"

	''' <summary>
	''' Reads and writes the current row: GetField resolves the slot for the named column, and
	''' GetShort or SetShort converts it. The Short type matches the SmallInt parameter. Every typed
	''' property below follows this pattern with the accessor for its type.
	''' </summary>
	Public Overridable Property Empresa_cgfi As Short
	  Get
		  Return MyBase.GetShort(MyBase.GetField(fields.Empresa_cgfi, "Empresa_cgfi"))
	  End Get
	  Set(ByVal value As Short)
		  MyBase.SetShort(MyBase.GetField(fields.Empresa_cgfi, "Empresa_cgfi"), value)
	  End Set
	End Property

	''' <summary>
	''' String columns pass through GetString and SetString. Obra_cgfi is half of the primary key,
	''' alongside Empresa_cgfi.
	''' </summary>
	Public Overridable Property Obra_cgfi As String
	  Get
		  Return MyBase.GetString(MyBase.GetField(fields.Obra_cgfi, "Obra_cgfi"))
	  End Get
	  Set(ByVal value As String)
		  MyBase.SetString(MyBase.GetField(fields.Obra_cgfi, "Obra_cgfi"), value)
	  End Set
	End Property

	Public Overridable Property ModeloVenda_cgfi As Integer
	  Get
		  Return MyBase.GetInteger(MyBase.GetField(fields.ModeloVenda_cgfi, "ModeloVenda_cgfi"))
	  End Get
	  Set(ByVal value As Integer)
		  MyBase.SetInteger(MyBase.GetField(fields.ModeloVenda_cgfi, "ModeloVenda_cgfi"), value)
	  End Set
	End Property

	Public Overridable Property NumPcb_cgfi As Integer
	  Get
		  Return MyBase.GetInteger(MyBase.GetField(fields.NumPcb_cgfi, "NumPcb_cgfi"))
	  End Get
	  Set(ByVal value As Integer)
		  MyBase.SetInteger(MyBase.GetField(fields.NumPcb_cgfi, "NumPcb_cgfi"), value)
	  End Set
	End Property

	''' <summary>
	''' TinyInt columns use Byte, so values from 0 to 255 fit. Outside that range the conversion is
	''' left to the caller's assignment.
	''' </summary>
	Public Overridable Property TipoCobranca_cgf As Byte
	  Get
		  Return MyBase.GetByte(MyBase.GetField(fields.TipoCobranca_cgf, "TipoCobranca_cgf"))
	  End Get
	  Set(ByVal value As Byte)
		  MyBase.SetByte(MyBase.GetField(fields.TipoCobranca_cgf, "TipoCobranca_cgf"), value)
	  End Set
	End Property

	Public Overridable Property TipoCalculo_cgfi As Byte
	  Get
		  Return MyBase.GetByte(MyBase.GetField(fields.TipoCalculo_cgfi, "TipoCalculo_cgfi"))
	  End Get
	  Set(ByVal value As Byte)
		  MyBase.SetByte(MyBase.GetField(fields.TipoCalculo_cgfi, "TipoCalculo_cgfi"), value)
	  End Set
	End Property

	Public Overridable Property TipoParcelaCorrecao_cgfi As String
	  Get
		  Return MyBase.GetString(MyBase.GetField(fields.TipoParcelaCorrecao_cgfi, "TipoParcelaCorrecao_cgfi"))
	  End Get
	  Set(ByVal value As String)
		  MyBase.SetString(MyBase.GetField(fields.TipoParcelaCorrecao_cgfi, "TipoParcelaCorrecao_cgfi"), value)
	  End Set
	End Property

	Public Overridable Property Frequencia_cgfi As String
	  Get
		  Return MyBase.GetString(MyBase.GetField(fields.Frequencia_cgfi, "Frequencia_cgfi"))
	  End Get
	  Set(ByVal value As String)
		  MyBase.SetString(MyBase.GetField(fields.Frequencia_cgfi, "Frequencia_cgfi"), value)
	  End Set
	End Property

	Public Overridable Property TipoParcelaResidual_cgfi As String
	  Get
		  Return MyBase.GetString(MyBase.GetField(fields.TipoParcelaResidual_cgfi, "TipoParcelaResidual_cgfi"))
	  End Get
	  Set(ByVal value As String)
		  MyBase.SetString(MyBase.GetField(fields.TipoParcelaResidual_cgfi, "TipoParcelaResidual_cgfi"), value)
	  End Set
	End Property

	Public Overridable Property GeraCorrecaoAutomatica_cgfi As Byte
	  Get
		  Return MyBase.GetByte(MyBase.GetField(fields.GeraCorrecaoAutomatica_cgfi, "GeraCorrecaoAutomatica_cgfi"))
	  End Get
	  Set(ByVal value As Byte)
		  MyBase.SetByte(MyBase.GetField(fields.GeraCorrecaoAutomatica_cgfi, "GeraCorrecaoAutomatica_cgfi"), value)
	  End Set
	End Property


#End Region

#Region "String Properties"

	''' <summary>
	''' A text view of the column. A null column reads as an empty string, and assigning an empty
	''' string sets the column to null. VB's = on strings treats Nothing as empty, so assigning
	''' Nothing also nulls it. Other text goes through SetShortAsString and then the typed property,
	''' so "12" stores 12.
	''' </summary>
	Public Overridable Property s_Empresa_cgfi As String
	  Get
		  ' Checked first so that GetShortAsString only runs on a column that holds a value.
		  If Me.IsColumnNull("Empresa_cgfi") Then
			Return String.Empty
		  Else
			Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_cgfi, "Empresa_cgfi"))
		  End If
	  End Get
	  Set(ByVal value As String)
		  If (String.Empty = value) Then
			Me.SetColumnNull("Empresa_cgfi")
		  Else
			' Writing through the typed property keeps one path to the row, the same GetField and
			' SetShort used by Empresa_cgfi.
			Me.Empresa_cgfi = MyBase.SetShortAsString(value)
		  End If
	  End Set
	End Property

	''' <summary>
	''' For string columns, an empty value and a null look the same through this property: reading
	''' null gives "", and writing "" stores null. Through s_Obra_cgfi an empty string can therefore
	''' never be stored.
	''' </summary>
	Public Overridable Property s_Obra_cgfi As String
	  Get
		  If Me.IsColumnNull("Obra_cgfi") Then
			Return String.Empty
		  Else
			Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_cgfi, "Obra_cgfi"))
		  End If
	  End Get
	  Set(ByVal value As String)
		  If (String.Empty = value) Then
			Me.SetColumnNull("Obra_cgfi")
		  Else
			Me.Obra_cgfi = MyBase.SetStringAsString(value)
		  End If
	  End Set
	End Property

	Public Overridable Property s_ModeloVenda_cgfi As String
	  Get
		  If Me.IsColumnNull("ModeloVenda_cgfi") Then
			Return String.Empty
		  Else
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.ModeloVenda_cgfi, "ModeloVenda_cgfi"))
		  End If
	  End Get
	  Set(ByVal value As String)
		  If (String.Empty = value) Then
			Me.SetColumnNull("ModeloVenda_cgfi")
		  Else
			Me.ModeloVenda_cgfi = MyBase.SetIntegerAsString(value)
		  End If
	  End Set
	End Property

	Public Overridable Property s_NumPcb_cgfi As String
	  Get
		  If Me.IsColumnNull("NumPcb_cgfi") Then
			Return String.Empty
		  Else
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPcb_cgfi, "NumPcb_cgfi"))
		  End If
	  End Get
	  Set(ByVal value As String)
		  If (String.Empty = value) Then
			Me.SetColumnNull("NumPcb_cgfi")
		  Else
			Me.NumPcb_cgfi = MyBase.SetIntegerAsString(value)
		  End If
	  End Set
	End Property

	Public Overridable Property s_TipoCobranca_cgf As String
	  Get
		  If Me.IsColumnNull("TipoCobranca_cgf") Then
			Return String.Empty
		  Else
			Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoCobranca_cgf, "TipoCobranca_cgf"))
		  End If
	  End Get
	  Set(ByVal value As String)
		  If (String.Empty = value) Then
			Me.SetColumnNull("TipoCobranca_cgf")
		  Else
			Me.TipoCobranca_cgf = MyBase.SetByteAsString(value)
		  End If
	  End Set
	End Property

	Public Overridable Property s_TipoCalculo_cgfi As String
	  Get
		  If Me.IsColumnNull("TipoCalculo_cgfi") Then
			Return String.Empty
		  Else
			Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoCalculo_cgfi, "TipoCalculo_cgfi"))
		  End If
	  End Get
	  Set(ByVal value As String)
		  If (String.Empty = value) Then
			Me.SetColumnNull("TipoCalculo_cgfi")
		  Else
			Me.TipoCalculo_cgfi = MyBase.SetByteAsString(value)
		  End If
	  End Set
	End Property

	Public Overridable Property s_TipoParcelaCorrecao_cgfi As String
	  Get
		  If Me.IsColumnNull("TipoParcelaCorrecao_cgfi") Then
			Return String.Empty
		  Else
			Return MyBase.GetStringAsString(MyBase.GetField(fields.TipoParcelaCorrecao_cgfi, "TipoParcelaCorrecao_cgfi"))
		  End If
	  End Get
	  Set(ByVal value As String)
		  If (String.Empty = value) Then
			Me.SetColumnNull("TipoParcelaCorrecao_cgfi")
		  Else
			Me.TipoParcelaCorrecao_cgfi = MyBase.SetStringAsString(value)
		  End If
	  End Set
	End Property

	Public Overridable Property s_Frequencia_cgfi As String
	  Get
		  If Me.IsColumnNull("Frequencia_cgfi") Then
			Return String.Empty
		  Else
			Return MyBase.GetStringAsString(MyBase.GetField(fields.Frequencia_cgfi, "Frequencia_cgfi"))
		  End If
	  End Get
	  Set(ByVal value As String)
		  If (String.Empty = value) Then
			Me.SetColumnNull("Frequencia_cgfi")
		  Else
			Me.Frequencia_cgfi = MyBase.SetStringAsString(value)
		  End If
	  End Set
	End Property

	Public Overridable Property s_TipoParcelaResidual_cgfi As String
	  Get
		  If Me.IsColumnNull("TipoParcelaResidual_cgfi") Then
			Return String.Empty
		  Else
			Return MyBase.GetStringAsString(MyBase.GetField(fields.TipoParcelaResidual_cgfi, "TipoParcelaResidual_cgfi"))
		  End If
	  End Get
	  Set(ByVal value As String)
		  If (String.Empty = value) Then
			Me.SetColumnNull("TipoParcelaResidual_cgfi")
		  Else
			Me.TipoParcelaResidual_cgfi = MyBase.SetStringAsString(value)
		  End If
	  End Set
	End Property

	Public Overridable Property s_GeraCorrecaoAutomatica_cgfi As String
	  Get
		  If Me.IsColumnNull("GeraCorrecaoAutomatica_cgfi") Then
			Return String.Empty
		  Else
			Return MyBase.GetByteAsString(MyBase.GetField(fields.GeraCorrecaoAutomatica_cgfi, "GeraCorrecaoAutomatica_cgfi"))
		  End If
	  End Get
	  Set(ByVal value As String)
		  If (String.Empty = value) Then
			Me.SetColumnNull("GeraCorrecaoAutomatica_cgfi")
		  Else
			Me.GeraCorrecaoAutomatica_cgfi = MyBase.SetByteAsString(value)
		  End If
	  End Set
	End Property


#End Region

#Region "WhereParameter TearOff's"

	''' <summary>
	''' Builds a parameterised INSERT naming all ten columns. The column list and the "?"
	''' placeholders follow the order CreateParameters appends, so positional binding depends on
	''' that order staying the same.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.Command
		Dim strSql As New StringBuilder()
		Dim strValues As New StringBuilder()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)

		Dim p As UAUADODB.Parameter
		' For each parameter, the column is the parameter name with "@" removed and wrapped in
		' brackets, e.g. "@Obra_cgfi" becomes "[Obra_cgfi],". One "?," placeholder is added per
		' parameter.
		For Each p In cmd.Parameters

			strSql.Append("[")

			strSql.Append(p.Name.Replace("@", ""))

			strSql.Append("],")


			strValues.Append("?,")

		Next

		' ToString(0, Length - 1) drops the trailing comma. With the ten parameters this gives ten
		' bracketed columns and "?,?,?,?,?,?,?,?,?,?" minus the final comma. It needs at least one
		' parameter, or the length would be -1.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " + " ", _
							Me.QuerySource, _
							strSql.ToString(0, strSql.Length - 1), _
							strValues.ToString(0, strValues.Length - 1) _
							)

		Return cmd

	End Function

	''' <summary>
	''' Takes the same ten parameters in the same order as the insert. GetSQLUpdate builds the
	''' statement text from that parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.Command
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	''' <summary>
	''' Only the two key parameters are appended, in the order GetPrimaryKeyFields gives, because
	''' the DELETE filters on the key alone.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim strSql As New StringBuilder()

        Dim cmd As UAUADODB.Command = New UAUADODB.Command
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		cmd.Parameters.Append(_ConfigGestaoFinImob.Parameters.Empresa_cgfi)

		cmd.Parameters.Append(_ConfigGestaoFinImob.Parameters.Obra_cgfi)

        ' The parameter declarations come first and the DELETE with the key condition from
        ' GetWherePrimaryKey is appended after them.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)


        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

        Return cmd

	End Function

    ''' <summary>
    ''' The order here is the column order of the insert, and for the "?" placeholders the value
    ''' order too. The two key columns come first.
    ''' </summary>
    Private Sub CreateParameters(cmd As UAUADODB.Command)

		cmd.Parameters.Append(_ConfigGestaoFinImob.Parameters.Empresa_cgfi)

		cmd.Parameters.Append(_ConfigGestaoFinImob.Parameters.Obra_cgfi)

		cmd.Parameters.Append(_ConfigGestaoFinImob.Parameters.ModeloVenda_cgfi)

		cmd.Parameters.Append(_ConfigGestaoFinImob.Parameters.NumPcb_cgfi)

		cmd.Parameters.Append(_ConfigGestaoFinImob.Parameters.TipoCobranca_cgf)

		cmd.Parameters.Append(_ConfigGestaoFinImob.Parameters.TipoCalculo_cgfi)

		cmd.Parameters.Append(_ConfigGestaoFinImob.Parameters.TipoParcelaCorrecao_cgfi)

		cmd.Parameters.Append(_ConfigGestaoFinImob.Parameters.Frequencia_cgfi)

		cmd.Parameters.Append(_ConfigGestaoFinImob.Parameters.TipoParcelaResidual_cgfi)

		cmd.Parameters.Append(_ConfigGestaoFinImob.Parameters.GeraCorrecaoAutomatica_cgfi)

    End Sub

#End Region

    ''' <summary>
    ''' The composite key. LoadByPrimaryKey and GetDeleteCommand supply their parameters in this
    ''' same order.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

		Return New String() {"Empresa_cgfi", "Obra_cgfi"}

	End Function

	''' <summary>
	''' Moves the cursor to the zero-based row Index. An Index of 0 or less goes to the first row,
	''' and an Index equal to or past RowCount moves to the last row. With 5 rows, Item(2) rewinds
	''' and moves twice to the third row, and Item(9) moves four times, to the fifth. Every call
	''' starts from Rewind, so the cost grows with Index.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

		' With no rows loaded, an Index of 0 or more lands here. The loop below then runs from 0
		' to -2, which is zero times, so only Rewind happens.
		If Index >= MyBase.RowCount Then

			MyBase.Rewind()
            ' RowCount - 1 moves from the first row reach the last one. With 5 rows, i goes from 0
            ' to 3.
            For i As Integer = 0 To (MyBase.RowCount - 2)
				MyBase.MoveNext()
			Next

		ElseIf Index <= 0 Then
			MyBase.Rewind()

		Else
			MyBase.Rewind()
            For i As Integer = 0 To (Index - 1)
				MyBase.MoveNext()
			Next
		End If

	End Sub

#Region "Joins"

    ''' <summary>
    ''' Created once. Handing it to Query.SetJoins means joins later added through this proxy are in
    ''' the list the query holds, and later reads return the same proxy.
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

    ''' <summary>
    ''' Stays Nothing until Joins is first read. Until then, SetJoins has not been called for this
    ''' entity.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

#End Region

    #Region "ColunasData"

    #End Region
	#Region "Metodos da ConfigGestaoFinImob"
    #Region "Validações"
    ''' <summary>
    ''' The only validation applied before AddNew, Insert and Alter is the null check. The Catch
    ''' rethrows the same exception, so callers see it unchanged.
    ''' </summary>
    Private Sub ValidaDados(objConfigGestaoFinImobInfo As ConfigGestaoFinImobInfo)
        Try
            ValidaDadosNotNull(objConfigGestaoFinImobInfo)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(Empresa_cgfi As Short, Obra_cgfi As String)

    End Sub

    ''' <summary>
    ''' Checks the two reference-typed fields for Nothing and collects their names, each followed by
    ''' a comma. With both missing, the message argument is "Obra_cgfi,TipoParcelaCorrecao_cgfi,".
    ''' It throws once for all problems rather than stopping at the first.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objConfigGestaoFinImobInfo As ConfigGestaoFinImobInfo)
        Dim ValoresInvalidos As String = ""
        Try
            If (objConfigGestaoFinImobInfo.Obra_cgfi Is Nothing) Then
                ValoresInvalidos = ValoresInvalidos + "Obra_cgfi,"
            End If
            If (objConfigGestaoFinImobInfo.TipoParcelaCorrecao_cgfi Is Nothing) Then
                ValoresInvalidos = ValoresInvalidos + "TipoParcelaCorrecao_cgfi,"
            End If
            If ValoresInvalidos <> "" Then
                ' The names go in the second argument, and the first is passed empty.
                Throw New ExceptionValoresInvalidos("", ValoresInvalidos)
            End If
        Catch ex As System.Exception
            Throw
        End Try
    End Sub
    #End Region
    #Region "AddNew"
    ''' <summary>
    ''' Writes the info into this entity's rows, either updating the row with the same key or adding
    ''' a new one. The new or found row is only changed in memory; nothing is written to the
    ''' database here.
    ''' </summary>
    Public Overloads Sub AddNew(objConfigGestaoFinImobInfo As ConfigGestaoFinImobInfo)
        Try
            Me.ValidaDados(objConfigGestaoFinImobInfo)


            ' With no rows loaded, there is nothing to search, so a row is added directly.
            If (Me.RowCount <> 0) Then
                Me.FindByPrimaryKey(objConfigGestaoFinImobInfo)
                ' After FindByPrimaryKey, a view not at EOF is read as a match. In that case no
                ' row is added, and the assignments below overwrite the row the view is on.
                If (Me.DefaultView.EOF) Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Empresa_cgfi and Obra_cgfi are copied as well. For a matched row they hold the same
            ' key; for a new row they set it.
            Me.Empresa_cgfi = objConfigGestaoFinImobInfo.Empresa_cgfi
            Me.Obra_cgfi = objConfigGestaoFinImobInfo.Obra_cgfi
            Me.ModeloVenda_cgfi = objConfigGestaoFinImobInfo.ModeloVenda_cgfi
            Me.NumPcb_cgfi = objConfigGestaoFinImobInfo.NumPcb_cgfi
            Me.TipoCobranca_cgf = objConfigGestaoFinImobInfo.TipoCobranca_cgf
            Me.TipoCalculo_cgfi = objConfigGestaoFinImobInfo.TipoCalculo_cgfi
            Me.TipoParcelaCorrecao_cgfi = objConfigGestaoFinImobInfo.TipoParcelaCorrecao_cgfi
            ' Frequencia_cgfi and TipoParcelaResidual_cgfi copy their null state. A null on the
            ' info becomes a null column here instead of being read through the typed getter.
            If (objConfigGestaoFinImobInfo.IsColumnNull(objConfigGestaoFinImobInfo.ColumnNames().Frequencia_cgfi)) Then
                Me.SetColumnNull(objConfigGestaoFinImobInfo.ColumnNames().Frequencia_cgfi)
            Else
                Me.Frequencia_cgfi = objConfigGestaoFinImobInfo.Frequencia_cgfi
            End If
            If (objConfigGestaoFinImobInfo.IsColumnNull(objConfigGestaoFinImobInfo.ColumnNames().TipoParcelaResidual_cgfi)) Then
                Me.SetColumnNull(objConfigGestaoFinImobInfo.ColumnNames().TipoParcelaResidual_cgfi)
            Else
                Me.TipoParcelaResidual_cgfi = objConfigGestaoFinImobInfo.TipoParcelaResidual_cgfi
            End If
            Me.GeraCorrecaoAutomatica_cgfi = objConfigGestaoFinImobInfo.GeraCorrecaoAutomatica_cgfi

        Catch ex As System.Exception
            Throw
        End Try
    End Sub
    #End Region
    #Region "Insert"
    ''' <summary>
    ''' Validates first, so an info with a missing Obra_cgfi or TipoParcelaCorrecao_cgfi is rejected
    ''' before the base Insert runs.
    ''' </summary>
    Public Sub Insert(objConfigGestaoFinImobInfo As ConfigGestaoFinImobInfo)
        Try
            Me.ValidaDados(objConfigGestaoFinImobInfo)
            MyBase.Insert(objConfigGestaoFinImobInfo)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub
    #End Region
    #Region "Alter"
    ''' <summary>
    ''' Same order as Insert: validation, then the base Alter with the same info.
    ''' </summary>
    Public Sub Alter(objConfigGestaoFinImobInfo As ConfigGestaoFinImobInfo)
        Try
            Me.ValidaDados(objConfigGestaoFinImobInfo)
            MyBase.Alter(objConfigGestaoFinImobInfo)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub
    #End Region
    #Region "Delete"
    ''' <summary>
    ''' Builds an info holding only the two key values and passes it to the other overload, which
    ''' needs nothing more.
    ''' </summary>
    Public Sub Delete(Empresa_cgfi As Short, Obra_cgfi As String)
        Try
            Me.ValidaDELETE(Empresa_cgfi, Obra_cgfi)

            Dim objConfigGestaoFinImobInfo As New ConfigGestaoFinImobInfo
            objConfigGestaoFinImobInfo.Empresa_cgfi = Empresa_cgfi
            objConfigGestaoFinImobInfo.Obra_cgfi = Obra_cgfi

            Delete(objConfigGestaoFinImobInfo)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base first, then removes the same key from the rows already loaded, so
    ''' the in-memory set matches.
    ''' </summary>
    Public Sub Delete(objConfigGestaoFinImobInfo As ConfigGestaoFinImobInfo)
        Dim objConfigGestaoFinImob As New ConfigGestaoFinImob
        Try
            Me.ValidaDELETE(objConfigGestaoFinImobInfo.Empresa_cgfi, objConfigGestaoFinImobInfo.Obra_cgfi)
            MyBase.Delete(objConfigGestaoFinImobInfo)
            ' When nothing is loaded, there is no local row to remove.
            If (Me.RowCount <> 0) Then
                ' Saves the cursor position and filter, because FindByPrimaryKey moves the view.
                ' RestaurarPosicaoFiltro below puts them back.
                Me.ArmazenarPosicaoEFiltro()
                ' A key-only copy is searched with, so only Empresa_cgfi and Obra_cgfi take part
                ' in the lookup.
                Dim objConfigGestaoFinImobInfoPK As New ConfigGestaoFinImobInfo
                objConfigGestaoFinImobInfoPK.Empresa_cgfi = objConfigGestaoFinImobInfo.Empresa_cgfi
                objConfigGestaoFinImobInfoPK.Obra_cgfi = objConfigGestaoFinImobInfo.Obra_cgfi

                Me.FindByPrimaryKey(objConfigGestaoFinImobInfoPK)
                If (Not Me.DefaultView.EOF) Then
                    ' Only the row under the cursor is deleted, and the change is accepted at
                    ' once. The loaded rows then drop the row without a further pending delete.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As System.Exception
            Throw
        End Try
    End Sub
    #End Region
    #Region "GetInfoData"
    ''' <summary>
    ''' Copies the current row into a new info. The block is skipped when BOF or EOF holds,
    ''' with no current row, and then the returned info has nothing set.
    ''' </summary>
    Public Function GetInfoData() As ConfigGestaoFinImobInfo
        Dim objInfo As New ConfigGestaoFinImobInfo
        If (Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.BOF) Then
            objInfo.Empresa_cgfi = Me.Empresa_cgfi
            objInfo.Obra_cgfi = Me.Obra_cgfi
            objInfo.ModeloVenda_cgfi = Me.ModeloVenda_cgfi
            objInfo.NumPcb_cgfi = Me.NumPcb_cgfi
            objInfo.TipoCobranca_cgf = Me.TipoCobranca_cgf
            objInfo.TipoCalculo_cgfi = Me.TipoCalculo_cgfi
            objInfo.TipoParcelaCorrecao_cgfi = Me.TipoParcelaCorrecao_cgfi
            ' Null nullable columns are left unassigned on the info instead of being read through
            ' the typed getter.
            If Not Me.IsColumnNull("Frequencia_cgfi") Then
                objInfo.Frequencia_cgfi = Me.Frequencia_cgfi
            End If
            If Not Me.IsColumnNull("TipoParcelaResidual_cgfi") Then
                objInfo.TipoParcelaResidual_cgfi = Me.TipoParcelaResidual_cgfi
            End If
            objInfo.GeraCorrecaoAutomatica_cgfi = Me.GeraCorrecaoAutomatica_cgfi
        End If
        Return objInfo
    End Function
    #End Region
    #End Region

End Class
