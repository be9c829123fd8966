' Maps the twelve columns of the ComissaoParcelamento table onto typed and string properties of an
' entity built on SqlClientEntity, and turns those columns into parameterized INSERT, UPDATE,
' DELETE and SELECT text commands. Nested clause classes (WhereClause, AggregateClause,
' JoinClause) register WhereParameter, AggregateParameter and JoinCondition objects with the
' entity's Query. Each has a TearOff layer that builds a new object on every read and a caching
' layer that registers each column only once until a reset. The key of five columns (CodCargo_cop,
' CodHrq_cop, CodPrimeiroIntegrante_cop, NumCom_cop, NumParcel_cop) is listed in the same order in
' the delete command, GetPrimaryKeyFields, LoadByPrimaryKey and the Delete overloads. The
' info-object methods validate first, then hand off to the base class, and keep the rows already
' loaded in DefaultView in step with what was written or deleted.
Imports System
Imports System.Data
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' Holds the per-entity state shared by every member below: QuerySource names the table, fields
''' keeps one Field slot per column, and the Where, Aggregate and Joins objects are created lazily
''' on first read and then reused. Five of the twelve columns form the key used by the load, find
''' and delete paths.
''' </summary>
Public MustInherit Class _ComissaoParcelamento : Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' QuerySource is the table name spliced into the INSERT, DELETE and SELECT text and passed
    ''' with every where parameter. Setting it here, before any command is built, is what points all
    ''' of that SQL at ComissaoParcelamento.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "ComissaoParcelamento"
    End Sub

    ''' <summary>
    ''' Only forwards to the base. AddNew(info) further down calls MyBase.AddNew directly, so code
    ''' added here would not run on that path.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Two layers build filters. TearOffWhereParameter creates and registers a new WhereParameter
    ''' on every read. The same-named properties of WhereClause keep the first one in a private
    ''' field so that repeated reads reuse it.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause
#Region "TearOff's"
        ''' <summary>
        ''' Holds a reference back to its WhereClause so that it can reach the entity's Query and
        ''' QuerySource when it registers a parameter.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property CodCargo_cop() As WhereParameter
                Get
                    ' Every read builds a WhereParameter from the column name, a new Parameter
                    ' built by Parameters and the Equal operand, then adds it to the Query under
                    ' QuerySource. Reading Where.TearOff.CodCargo_cop twice therefore registers
                    ' two conditions on CodCargo_cop. The same holds for each property in this
                    ' class.
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CodCargo_cop, Parameters.CodCargo_cop, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property CodHrq_cop() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CodHrq_cop, Parameters.CodHrq_cop, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property NumParcel_cop() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumParcel_cop, Parameters.NumParcel_cop, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property PorcentRec_cop() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.PorcentRec_cop, Parameters.PorcentRec_cop, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property PorcentParcCom_cop() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.PorcentParcCom_cop, Parameters.PorcentParcCom_cop, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property NumCom_cop() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumCom_cop, Parameters.NumCom_cop, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property NumParcelaVenda_cop() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumParcelaVenda_cop, Parameters.NumParcelaVenda_cop, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property FormaLiberacao_cop() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.FormaLiberacao_cop, Parameters.FormaLiberacao_cop, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property CodPrimeiroIntegrante_cop() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CodPrimeiroIntegrante_cop, Parameters.CodPrimeiroIntegrante_cop, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property CodStatusEscritura_cop() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CodStatusEscritura_cop, Parameters.CodStatusEscritura_cop, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property TipoPar_cop() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.TipoPar_cop, Parameters.TipoPar_cop, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property ParcelamentoAut_cop() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.ParcelamentoAut_cop, Parameters.ParcelamentoAut_cop, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Private _clause as WhereClause
        End Class
#End Region	'TearOff's

        ''' <summary>
        ''' Created on first read and kept, so every cached property below goes through one
        ''' TearOffWhereParameter bound to this clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' The entity passed in owns the Query that receives every parameter this clause creates.
        ''' The Where property passes Me, so the clause and the entity stay paired for the entity's
        ''' lifetime.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
        ''' <summary>
        ''' The first read registers a WhereParameter through TearOff and stores it. Later reads
        ''' return that same object without registering again. So Where.CodCargo_cop read twice
        ''' yields one condition, while Where.TearOff.CodCargo_cop read twice yields two. The other
        ''' eleven column properties follow the same pattern.
        ''' </summary>
        Public ReadOnly Property CodCargo_cop() As WhereParameter 
            Get
                If _CodCargo_cop_W Is Nothing Then
                    _CodCargo_cop_W = TearOff.CodCargo_cop
                End If
                Return _CodCargo_cop_W
            End Get
        End Property

        Public ReadOnly Property CodHrq_cop() As WhereParameter 
            Get
                If _CodHrq_cop_W Is Nothing Then
                    _CodHrq_cop_W = TearOff.CodHrq_cop
                End If
                Return _CodHrq_cop_W
            End Get
        End Property

        Public ReadOnly Property NumParcel_cop() As WhereParameter 
            Get
                If _NumParcel_cop_W Is Nothing Then
                    _NumParcel_cop_W = TearOff.NumParcel_cop
                End If
                Return _NumParcel_cop_W
            End Get
        End Property

        Public ReadOnly Property PorcentRec_cop() As WhereParameter 
            Get
                If _PorcentRec_cop_W Is Nothing Then
                    _PorcentRec_cop_W = TearOff.PorcentRec_cop
                End If
                Return _PorcentRec_cop_W
            End Get
        End Property

        Public ReadOnly Property PorcentParcCom_cop() As WhereParameter 
            Get
                If _PorcentParcCom_cop_W Is Nothing Then
                    _PorcentParcCom_cop_W = TearOff.PorcentParcCom_cop
                End If
                Return _PorcentParcCom_cop_W
            End Get
        End Property

        Public ReadOnly Property NumCom_cop() As WhereParameter 
            Get
                If _NumCom_cop_W Is Nothing Then
                    _NumCom_cop_W = TearOff.NumCom_cop
                End If
                Return _NumCom_cop_W
            End Get
        End Property

        Public ReadOnly Property NumParcelaVenda_cop() As WhereParameter 
            Get
                If _NumParcelaVenda_cop_W Is Nothing Then
                    _NumParcelaVenda_cop_W = TearOff.NumParcelaVenda_cop
                End If
                Return _NumParcelaVenda_cop_W
            End Get
        End Property

        Public ReadOnly Property FormaLiberacao_cop() As WhereParameter 
            Get
                If _FormaLiberacao_cop_W Is Nothing Then
                    _FormaLiberacao_cop_W = TearOff.FormaLiberacao_cop
                End If
                Return _FormaLiberacao_cop_W
            End Get
        End Property

        Public ReadOnly Property CodPrimeiroIntegrante_cop() As WhereParameter 
            Get
                If _CodPrimeiroIntegrante_cop_W Is Nothing Then
                    _CodPrimeiroIntegrante_cop_W = TearOff.CodPrimeiroIntegrante_cop
                End If
                Return _CodPrimeiroIntegrante_cop_W
            End Get
        End Property

        Public ReadOnly Property CodStatusEscritura_cop() As WhereParameter 
            Get
                If _CodStatusEscritura_cop_W Is Nothing Then
                    _CodStatusEscritura_cop_W = TearOff.CodStatusEscritura_cop
                End If
                Return _CodStatusEscritura_cop_W
            End Get
        End Property

        Public ReadOnly Property TipoPar_cop() As WhereParameter 
            Get
                If _TipoPar_cop_W Is Nothing Then
                    _TipoPar_cop_W = TearOff.TipoPar_cop
                End If
                Return _TipoPar_cop_W
            End Get
        End Property

        Public ReadOnly Property ParcelamentoAut_cop() As WhereParameter 
            Get
                If _ParcelamentoAut_cop_W Is Nothing Then
                    _ParcelamentoAut_cop_W = TearOff.ParcelamentoAut_cop
                End If
                Return _ParcelamentoAut_cop_W
            End Get
        End Property

        ''' <summary>
        ''' Clears both sides together. If only the cached fields were cleared, the old parameters
        ''' would stay in the Query next to new ones. If only the Query were flushed, the cached
        ''' properties would keep returning parameters the Query no longer holds and would not
        ''' register them again.
        ''' </summary>
        Public Sub WhereClauseReset()

        _CodCargo_cop_W = Nothing
        _CodHrq_cop_W = Nothing
        _NumParcel_cop_W = Nothing
        _PorcentRec_cop_W = Nothing
        _PorcentParcCom_cop_W = Nothing
        _NumCom_cop_W = Nothing
        _NumParcelaVenda_cop_W = Nothing
        _FormaLiberacao_cop_W = Nothing
        _CodPrimeiroIntegrante_cop_W = Nothing
        _CodStatusEscritura_cop_W = Nothing
        _TipoPar_cop_W = Nothing
        _ParcelamentoAut_cop_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub
        
        ''' <summary>
        ''' One cache slot per column. A slot stays Nothing until its property is first read, and
        ''' WhereClauseReset sets it back to Nothing.
        ''' </summary>
        Private _CodCargo_cop_W As WhereParameter = Nothing
        Private _CodHrq_cop_W As WhereParameter = Nothing
        Private _NumParcel_cop_W As WhereParameter = Nothing
        Private _PorcentRec_cop_W As WhereParameter = Nothing
        Private _PorcentParcCom_cop_W As WhereParameter = Nothing
        Private _NumCom_cop_W As WhereParameter = Nothing
        Private _NumParcelaVenda_cop_W As WhereParameter = Nothing
        Private _FormaLiberacao_cop_W As WhereParameter = Nothing
        Private _CodPrimeiroIntegrante_cop_W As WhereParameter = Nothing
        Private _CodStatusEscritura_cop_W As WhereParameter = Nothing
        Private _TipoPar_cop_W As WhereParameter = Nothing
        Private _ParcelamentoAut_cop_W As WhereParameter = Nothing
        Private _entity As BusinessEntity
    End Class
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Same two-layer design as WhereClause, but for AggregateParameter objects that are added
    ''' through Query.AddAggregateParameter.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first read and kept. TearOffAggregateParameter is the only place where
        ''' aggregate parameters are actually registered.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                return _tearOff
            End Get
        End Property
		
        ''' <summary>
        ''' The first read registers one AggregateParameter for CodCargo_cop and caches it. Later
        ''' reads reuse it until AggregateClauseReset. Each column property of this class behaves
        ''' the same way.
        ''' </summary>
        Public ReadOnly Property CodCargo_cop() As AggregateParameter 
            Get
                If _CodCargo_cop_W Is Nothing Then
                    _CodCargo_cop_W = TearOff.CodCargo_cop
                End If
                Return _CodCargo_cop_W
            End Get
        End Property

        Public ReadOnly Property CodHrq_cop() As AggregateParameter 
            Get
                If _CodHrq_cop_W Is Nothing Then
                    _CodHrq_cop_W = TearOff.CodHrq_cop
                End If
                Return _CodHrq_cop_W
            End Get
        End Property

        Public ReadOnly Property NumParcel_cop() As AggregateParameter 
            Get
                If _NumParcel_cop_W Is Nothing Then
                    _NumParcel_cop_W = TearOff.NumParcel_cop
                End If
                Return _NumParcel_cop_W
            End Get
        End Property

        Public ReadOnly Property PorcentRec_cop() As AggregateParameter 
            Get
                If _PorcentRec_cop_W Is Nothing Then
                    _PorcentRec_cop_W = TearOff.PorcentRec_cop
                End If
                Return _PorcentRec_cop_W
            End Get
        End Property

        Public ReadOnly Property PorcentParcCom_cop() As AggregateParameter 
            Get
                If _PorcentParcCom_cop_W Is Nothing Then
                    _PorcentParcCom_cop_W = TearOff.PorcentParcCom_cop
                End If
                Return _PorcentParcCom_cop_W
            End Get
        End Property

        Public ReadOnly Property NumCom_cop() As AggregateParameter 
            Get
                If _NumCom_cop_W Is Nothing Then
                    _NumCom_cop_W = TearOff.NumCom_cop
                End If
                Return _NumCom_cop_W
            End Get
        End Property

        Public ReadOnly Property NumParcelaVenda_cop() As AggregateParameter 
            Get
                If _NumParcelaVenda_cop_W Is Nothing Then
                    _NumParcelaVenda_cop_W = TearOff.NumParcelaVenda_cop
                End If
                Return _NumParcelaVenda_cop_W
            End Get
        End Property

        Public ReadOnly Property FormaLiberacao_cop() As AggregateParameter 
            Get
                If _FormaLiberacao_cop_W Is Nothing Then
                    _FormaLiberacao_cop_W = TearOff.FormaLiberacao_cop
                End If
                Return _FormaLiberacao_cop_W
            End Get
        End Property

        Public ReadOnly Property CodPrimeiroIntegrante_cop() As AggregateParameter 
            Get
                If _CodPrimeiroIntegrante_cop_W Is Nothing Then
                    _CodPrimeiroIntegrante_cop_W = TearOff.CodPrimeiroIntegrante_cop
                End If
                Return _CodPrimeiroIntegrante_cop_W
            End Get
        End Property

        Public ReadOnly Property CodStatusEscritura_cop() As AggregateParameter 
            Get
                If _CodStatusEscritura_cop_W Is Nothing Then
                    _CodStatusEscritura_cop_W = TearOff.CodStatusEscritura_cop
                End If
                Return _CodStatusEscritura_cop_W
            End Get
        End Property

        Public ReadOnly Property TipoPar_cop() As AggregateParameter 
            Get
                If _TipoPar_cop_W Is Nothing Then
                    _TipoPar_cop_W = TearOff.TipoPar_cop
                End If
                Return _TipoPar_cop_W
            End Get
        End Property

        Public ReadOnly Property ParcelamentoAut_cop() As AggregateParameter 
            Get
                If _ParcelamentoAut_cop_W Is Nothing Then
                    _ParcelamentoAut_cop_W = TearOff.ParcelamentoAut_cop
                End If
                Return _ParcelamentoAut_cop_W
            End Get
        End Property

        ''' <summary>
        ''' Nulls every cached aggregate slot and flushes the Query's aggregate list, for the same
        ''' reason as WhereClauseReset: the caches and the Query's list must be emptied together to
        ''' stay consistent.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _CodCargo_cop_W = Nothing
        _CodHrq_cop_W = Nothing
        _NumParcel_cop_W = Nothing
        _PorcentRec_cop_W = Nothing
        _PorcentParcCom_cop_W = Nothing
        _NumCom_cop_W = Nothing
        _NumParcelaVenda_cop_W = Nothing
        _FormaLiberacao_cop_W = Nothing
        _CodPrimeiroIntegrante_cop_W = Nothing
        _CodStatusEscritura_cop_W = Nothing
        _TipoPar_cop_W = Nothing
        _ParcelamentoAut_cop_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

    #Region "AggregateParameter TearOff's"
    ''' <summary>
    ''' Builds a new AggregateParameter on every read and adds it to the Query of the entity owned
    ''' by the AggregateClause it was constructed with.
    ''' </summary>
    <ComVisible(False)> Public class TearOffAggregateParameter

        Public Sub New(ByVal clause As AggregateClause)
            Me._clause = clause
        End Sub
		
        Public ReadOnly Property CodCargo_cop() As AggregateParameter
            Get
                ' Unlike the where path, the call passes no QuerySource, so only the column name
                ' and the Parameter identify what is aggregated. Every read adds another entry.
                Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.CodCargo_cop, Parameters.CodCargo_cop)
                Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                Return aggregateParam
            End Get
        End Property

        Public ReadOnly Property CodHrq_cop() As AggregateParameter
            Get
                Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.CodHrq_cop, Parameters.CodHrq_cop)
                Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                Return aggregateParam
            End Get
        End Property

        Public ReadOnly Property NumParcel_cop() As AggregateParameter
            Get
                Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.NumParcel_cop, Parameters.NumParcel_cop)
                Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                Return aggregateParam
            End Get
        End Property

        Public ReadOnly Property PorcentRec_cop() As AggregateParameter
            Get
                Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.PorcentRec_cop, Parameters.PorcentRec_cop)
                Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                Return aggregateParam
            End Get
        End Property

        Public ReadOnly Property PorcentParcCom_cop() As AggregateParameter
            Get
                Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.PorcentParcCom_cop, Parameters.PorcentParcCom_cop)
                Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                Return aggregateParam
            End Get
        End Property

        Public ReadOnly Property NumCom_cop() As AggregateParameter
            Get
                Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.NumCom_cop, Parameters.NumCom_cop)
                Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                Return aggregateParam
            End Get
        End Property

        Public ReadOnly Property NumParcelaVenda_cop() As AggregateParameter
            Get
                Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.NumParcelaVenda_cop, Parameters.NumParcelaVenda_cop)
                Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                Return aggregateParam
            End Get
        End Property

        Public ReadOnly Property FormaLiberacao_cop() As AggregateParameter
            Get
                Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.FormaLiberacao_cop, Parameters.FormaLiberacao_cop)
                Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                Return aggregateParam
            End Get
        End Property

        Public ReadOnly Property CodPrimeiroIntegrante_cop() As AggregateParameter
            Get
                Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.CodPrimeiroIntegrante_cop, Parameters.CodPrimeiroIntegrante_cop)
                Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                Return aggregateParam
            End Get
        End Property

        Public ReadOnly Property CodStatusEscritura_cop() As AggregateParameter
            Get
                Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.CodStatusEscritura_cop, Parameters.CodStatusEscritura_cop)
                Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                Return aggregateParam
            End Get
        End Property

        Public ReadOnly Property TipoPar_cop() As AggregateParameter
            Get
                Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.TipoPar_cop, Parameters.TipoPar_cop)
                Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                Return aggregateParam
            End Get
        End Property

        Public ReadOnly Property ParcelamentoAut_cop() As AggregateParameter
            Get
                Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.ParcelamentoAut_cop, Parameters.ParcelamentoAut_cop)
                Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                Return aggregateParam
            End Get
        End Property


        Private _clause as AggregateClause
    End Class
    #End Region	

        ''' <summary>
        ''' Per-column cache for AggregateClause. It is separate from the WhereClause fields of the
        ''' same names, because each nested class has its own private members.
        ''' </summary>
        Private _CodCargo_cop_W As AggregateParameter = Nothing
        Private _CodHrq_cop_W As AggregateParameter = Nothing
        Private _NumParcel_cop_W As AggregateParameter = Nothing
        Private _PorcentRec_cop_W As AggregateParameter = Nothing
        Private _PorcentParcCom_cop_W As AggregateParameter = Nothing
        Private _NumCom_cop_W As AggregateParameter = Nothing
        Private _NumParcelaVenda_cop_W As AggregateParameter = Nothing
        Private _FormaLiberacao_cop_W As AggregateParameter = Nothing
        Private _CodPrimeiroIntegrante_cop_W As AggregateParameter = Nothing
        Private _CodStatusEscritura_cop_W As AggregateParameter = Nothing
        Private _TipoPar_cop_W As AggregateParameter = Nothing
        Private _ParcelamentoAut_cop_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity

        Private _tearOff As TearOffAggregateParameter

    End Class	
#End Region

#Region "Parameters"
    ''' <summary>
    ''' Every property returns a Parameter named "@" plus the exact column name. GetInsertCommand
    ''' strips the "@" to get the column list, so a name that differs from its column would produce
    ''' a wrong INSERT. Nothing here is cached: each read calls UAUADODBUtil.CriaADODBAParameter
    ''' again.
    ''' </summary>
    <ComVisible(False)> Public Class Parameters
        
        Public Shared ReadOnly Property CodCargo_cop() As Parameter
            Get
                ' VarChar of size 5. The string property CodCargo_cop and the validation in
                ' ValidaDadosNotNull both work with this column.
                Return UAUADODBUtil.CriaADODBAParameter("@CodCargo_cop",SqlDbType.VarChar,5)
            End Get
        End Property

        Public Shared ReadOnly Property CodHrq_cop() As Parameter
            Get
                ' Int columns pass a size of 0 to the factory. The same shape is used for the
                ' other integer columns below.
                Return UAUADODBUtil.CriaADODBAParameter("@CodHrq_cop",SqlDbType.Int,0)
            End Get
        End Property

        Public Shared ReadOnly Property NumParcel_cop() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumParcel_cop",SqlDbType.Int,0)
            End Get
        End Property

        Public Shared ReadOnly Property PorcentRec_cop() As Parameter
            Get
                ' This column and PorcentParcCom_cop use DataTypeEnum.adDouble with two extra
                ' numbers, 18 and 6, so they go through a different overload of
                ' CriaADODBAParameter than the SqlDbType columns.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcentRec_cop",DataTypeEnum.adDouble,18,6)
            End Get
        End Property

        Public Shared ReadOnly Property PorcentParcCom_cop() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcentParcCom_cop",DataTypeEnum.adDouble,18,6)
            End Get
        End Property

        Public Shared ReadOnly Property NumCom_cop() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCom_cop",SqlDbType.Int,0)
            End Get
        End Property

        Public Shared ReadOnly Property NumParcelaVenda_cop() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumParcelaVenda_cop",SqlDbType.Int,0)
            End Get
        End Property

        Public Shared ReadOnly Property FormaLiberacao_cop() As Parameter
            Get
                ' TinyInt here and for ParcelamentoAut_cop, matching the Byte type of their
                ' properties.
                Return UAUADODBUtil.CriaADODBAParameter("@FormaLiberacao_cop",SqlDbType.TinyInt,0)
            End Get
        End Property

        Public Shared ReadOnly Property CodPrimeiroIntegrante_cop() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodPrimeiroIntegrante_cop",SqlDbType.Int,0)
            End Get
        End Property

        Public Shared ReadOnly Property CodStatusEscritura_cop() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodStatusEscritura_cop",SqlDbType.Int,0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoPar_cop() As Parameter
            Get
                ' VarChar of size 3. The matching property TipoPar_cop is a String.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoPar_cop",SqlDbType.VarChar,3)
            End Get
        End Property

        Public Shared ReadOnly Property ParcelamentoAut_cop() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ParcelamentoAut_cop",SqlDbType.TinyInt,0)
            End Get
        End Property

    End Class
#End Region 'Parameters

    ''' <summary>
    ''' One Field slot per column. Each typed property passes its slot to MyBase.GetField together
    ''' with the column name before reading or writing a value.
    ''' </summary>
    Private Class MyFields 
        Public Property CodCargo_cop As Field
        Public Property CodHrq_cop As Field
        Public Property NumParcel_cop As Field
        Public Property PorcentRec_cop As Field
        Public Property PorcentParcCom_cop As Field
        Public Property NumCom_cop As Field
        Public Property NumParcelaVenda_cop As Field
        Public Property FormaLiberacao_cop As Field
        Public Property CodPrimeiroIntegrante_cop As Field
        Public Property CodStatusEscritura_cop As Field
        Public Property TipoPar_cop As Field
        Public Property ParcelamentoAut_cop As Field
    End Class
#Region "ColumnNames"
    ''' <summary>
    ''' These constants are the single spelling of each column. They are used for IsColumnNull and
    ''' SetColumnNull, GetField, the WhereParameter and AggregateParameter constructors, and as
    ''' JoinConditions keys in TearOffJoinParameter.
    ''' </summary>
    <ComVisible(False)> Public class ColumnNames
        
        Public Const CodCargo_cop = "CodCargo_cop"
        Public Const CodHrq_cop = "CodHrq_cop"
        Public Const NumParcel_cop = "NumParcel_cop"
        Public Const PorcentRec_cop = "PorcentRec_cop"
        Public Const PorcentParcCom_cop = "PorcentParcCom_cop"
        Public Const NumCom_cop = "NumCom_cop"
        Public Const NumParcelaVenda_cop = "NumParcelaVenda_cop"
        Public Const FormaLiberacao_cop = "FormaLiberacao_cop"
        Public Const CodPrimeiroIntegrante_cop = "CodPrimeiroIntegrante_cop"
        Public Const CodStatusEscritura_cop = "CodStatusEscritura_cop"
        Public Const TipoPar_cop = "TipoPar_cop"
        Public Const ParcelamentoAut_cop = "ParcelamentoAut_cop"
    End Class
#End Region	'ColumnNames

    ''' <summary>
    ''' Created once per entity and passed Me, so every filter built through Where lands in this
    ''' entity's Query.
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
    ''' Created once per entity. Reading it creates no aggregate; only reading one of its column
    ''' properties does.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = new AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Created with the entity, so every property below has its Field slot from the first access.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    Private _whereClause as WhereClause = Nothing 
    Private _aggregateClause as AggregateClause = Nothing 
    ''' <summary>
    ''' Stays Nothing until the Joins property is first read. That read is also when the proxy is
    ''' attached to the Query.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

#Region "Code Propeties"
#Region "String Properties"

    ''' <summary>
    ''' Reads and writes the current row's value through the base GetString and SetString. How a
    ''' null column reads through this property depends on the base; the s_ variant below checks
    ''' IsColumnNull first.
    ''' </summary>
    Public Overridable Property CodCargo_cop As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.CodCargo_cop, ColumnNames.CodCargo_cop))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.CodCargo_cop, ColumnNames.CodCargo_cop), Value)
        End Set
    End Property

    ''' <summary>
    ''' String front for the column. Null reads as String.Empty, and assigning String.Empty (or
    ''' Nothing) stores a null. For that reason an empty string can never be stored in CodCargo_cop
    ''' through this property.
    ''' </summary>
    Public Overridable Property s_CodCargo_cop As String
        Get
            If Me.IsColumnNull(ColumnNames.CodCargo_cop) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodCargo_cop, ColumnNames.CodCargo_cop))
            End If
        End Get
        Set(ByVal value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so s_CodCargo_cop =
            ' Nothing also lands in SetColumnNull.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CodCargo_cop)
            Else
                ' A non-empty value goes through SetStringAsString and then through the typed
                ' setter, so both paths write the column the same way.
                Me.CodCargo_cop = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

#End Region 'String Properties

#Region "Integer Properties"
    
    ''' <summary>
    ''' Integer column read and written through GetInteger and SetInteger. CodHrq_cop is one of the
    ''' five key columns.
    ''' </summary>
    Public Overridable Property CodHrq_cop As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodHrq_cop, ColumnNames.CodHrq_cop))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.CodHrq_cop, ColumnNames.CodHrq_cop), Value)
        End Set
    End Property

    ''' <summary>
    ''' Same null mapping as s_CodCargo_cop. The text is converted by SetIntegerAsString before the
    ''' typed setter stores it, so a setter call with "" clears the column rather than storing zero.
    ''' </summary>
    Public Overridable Property s_CodHrq_cop As String
        Get
            If Me.IsColumnNull(ColumnNames.CodHrq_cop) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.CodHrq_cop, ColumnNames.CodHrq_cop))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CodHrq_cop)
            Else
                Me.CodHrq_cop = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' NumParcel_cop is the last of the five key columns in GetPrimaryKeyFields and in the delete
    ''' parameter order.
    ''' </summary>
    Public Overridable Property NumParcel_cop As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumParcel_cop, ColumnNames.NumParcel_cop))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumParcel_cop, ColumnNames.NumParcel_cop), Value)
        End Set
    End Property

    Public Overridable Property s_NumParcel_cop As String
        Get
            If Me.IsColumnNull(ColumnNames.NumParcel_cop) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumParcel_cop, ColumnNames.NumParcel_cop))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumParcel_cop)
            Else
                Me.NumParcel_cop = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' NumCom_cop is a key column. It comes fourth in every list of key fields in this class.
    ''' </summary>
    Public Overridable Property NumCom_cop As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCom_cop, ColumnNames.NumCom_cop))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumCom_cop, ColumnNames.NumCom_cop), Value)
        End Set
    End Property

    Public Overridable Property s_NumCom_cop As String
        Get
            If Me.IsColumnNull(ColumnNames.NumCom_cop) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCom_cop, ColumnNames.NumCom_cop))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumCom_cop)
            Else
                Me.NumCom_cop = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Not a key column. AddNew(info) and GetInfoData treat it as nullable and copy a null rather
    ''' than a value when the source column is null.
    ''' </summary>
    Public Overridable Property NumParcelaVenda_cop As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumParcelaVenda_cop, ColumnNames.NumParcelaVenda_cop))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumParcelaVenda_cop, ColumnNames.NumParcelaVenda_cop), Value)
        End Set
    End Property

    Public Overridable Property s_NumParcelaVenda_cop As String
        Get
            If Me.IsColumnNull(ColumnNames.NumParcelaVenda_cop) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumParcelaVenda_cop, ColumnNames.NumParcelaVenda_cop))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumParcelaVenda_cop)
            Else
                Me.NumParcelaVenda_cop = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Key column, third in key order, even though it is ninth in CreateParameters.
    ''' </summary>
    Public Overridable Property CodPrimeiroIntegrante_cop As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodPrimeiroIntegrante_cop, ColumnNames.CodPrimeiroIntegrante_cop))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.CodPrimeiroIntegrante_cop, ColumnNames.CodPrimeiroIntegrante_cop), Value)
        End Set
    End Property

    Public Overridable Property s_CodPrimeiroIntegrante_cop As String
        Get
            If Me.IsColumnNull(ColumnNames.CodPrimeiroIntegrante_cop) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.CodPrimeiroIntegrante_cop, ColumnNames.CodPrimeiroIntegrante_cop))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CodPrimeiroIntegrante_cop)
            Else
                Me.CodPrimeiroIntegrante_cop = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable in AddNew(info) and GetInfoData, like NumParcelaVenda_cop and TipoPar_cop.
    ''' </summary>
    Public Overridable Property CodStatusEscritura_cop As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodStatusEscritura_cop, ColumnNames.CodStatusEscritura_cop))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.CodStatusEscritura_cop, ColumnNames.CodStatusEscritura_cop), Value)
        End Set
    End Property

    Public Overridable Property s_CodStatusEscritura_cop As String
        Get
            If Me.IsColumnNull(ColumnNames.CodStatusEscritura_cop) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.CodStatusEscritura_cop, ColumnNames.CodStatusEscritura_cop))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CodStatusEscritura_cop)
            Else
                Me.CodStatusEscritura_cop = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

#End Region 'Integer Properties

#Region "Double Properties"
    
    ''' <summary>
    ''' Double column read and written through GetDouble and SetDouble. Its Parameter is built with
    ''' adDouble rather than a SqlDbType.
    ''' </summary>
    Public Overridable Property PorcentRec_cop As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcentRec_cop, ColumnNames.PorcentRec_cop))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.PorcentRec_cop, ColumnNames.PorcentRec_cop), Value)
        End Set
    End Property

    ''' <summary>
    ''' String front following the same empty-means-null rule. Conversion from text is done by
    ''' SetDoubleAsString, and GetDoubleAsString formats the value on read.
    ''' </summary>
    Public Overridable Property s_PorcentRec_cop As String
        Get
            If Me.IsColumnNull(ColumnNames.PorcentRec_cop) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PorcentRec_cop, ColumnNames.PorcentRec_cop))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.PorcentRec_cop)
            Else
                Me.PorcentRec_cop = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Second Double column. AddNew(info) copies it without a null check, unlike the three nullable
    ''' columns.
    ''' </summary>
    Public Overridable Property PorcentParcCom_cop As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcentParcCom_cop, ColumnNames.PorcentParcCom_cop))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.PorcentParcCom_cop, ColumnNames.PorcentParcCom_cop), Value)
        End Set
    End Property

    Public Overridable Property s_PorcentParcCom_cop As String
        Get
            If Me.IsColumnNull(ColumnNames.PorcentParcCom_cop) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PorcentParcCom_cop, ColumnNames.PorcentParcCom_cop))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.PorcentParcCom_cop)
            Else
                Me.PorcentParcCom_cop = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

#End Region 'Double Properties

#Region "General Properties"
    
    ''' <summary>
    ''' String column sized 3 by its Parameter. Of the two string columns it is the only one that
    ''' AddNew(info) and GetInfoData treat as nullable.
    ''' </summary>
    Public Overridable Property TipoPar_cop As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.TipoPar_cop, ColumnNames.TipoPar_cop))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.TipoPar_cop, ColumnNames.TipoPar_cop), Value)
        End Set
    End Property

    ''' <summary>
    ''' Same empty-means-null rule as the other s_ properties. Reading a null TipoPar_cop gives
    ''' String.Empty.
    ''' </summary>
    Public Overridable Property s_TipoPar_cop As String
        Get
            If Me.IsColumnNull(ColumnNames.TipoPar_cop) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.TipoPar_cop, ColumnNames.TipoPar_cop))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.TipoPar_cop)
            Else
                Me.TipoPar_cop = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

#End Region 'General Properties

#Region "Other Properties"
    ''' <summary>
    ''' Byte column stored as TinyInt, read and written through GetByte and SetByte.
    ''' </summary>
    Public Overridable Property FormaLiberacao_cop As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.FormaLiberacao_cop, ColumnNames.FormaLiberacao_cop))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.FormaLiberacao_cop, ColumnNames.FormaLiberacao_cop), Value)
        End Set
    End Property

    ''' <summary>
    ''' Text front for the Byte column. Values go through SetByteAsString before the typed setter
    ''' stores them.
    ''' </summary>
    Public Overridable Property s_FormaLiberacao_cop As String
        Get
            If Me.IsColumnNull(ColumnNames.FormaLiberacao_cop) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.FormaLiberacao_cop, ColumnNames.FormaLiberacao_cop))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.FormaLiberacao_cop)
            Else
                Me.FormaLiberacao_cop = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Second Byte column. AddNew(info) and GetInfoData copy it without a null check.
    ''' </summary>
    Public Overridable Property ParcelamentoAut_cop As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.ParcelamentoAut_cop, ColumnNames.ParcelamentoAut_cop))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.ParcelamentoAut_cop, ColumnNames.ParcelamentoAut_cop), Value)
        End Set
    End Property

    ''' <summary>
    ''' Same empty-means-null mapping as the other s_ properties.
    ''' </summary>
    Public Overridable Property s_ParcelamentoAut_cop As String
        Get
            If Me.IsColumnNull(ColumnNames.ParcelamentoAut_cop) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.ParcelamentoAut_cop, ColumnNames.ParcelamentoAut_cop))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.ParcelamentoAut_cop)
            Else
                Me.ParcelamentoAut_cop = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

#End Region 'Other Properties
#End Region	'Code Properties

    ''' <summary>
    ''' Builds the column list and the "?" placeholders from the parameters that CreateParameters
    ''' appended. Placeholders are positional, so values bind in the order of cmd.Parameters.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As Command = New Command
        Dim l As StringBuilder = New StringBuilder
        Dim r As StringBuilder = New StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd) 

        ' For the first two parameters, l becomes "[CodCargo_cop],[CodHrq_cop]," and r becomes
        ' "?,?,". After all twelve, r holds twelve placeholders.
        For Each p As Parameter in cmd.Parameters
            l.Append("[")
            l.Append(p.Name.Replace("@",""))
            l.Append("],")
            r.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from each builder. This relies on
        ' CreateParameters always appending at least one parameter; with none, the length would be
        ' -1. The result reads INSERT INTO [ComissaoParcelamento] ([CodCargo_cop],...) VALUES
        ' (?,...).
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, l.ToString(0, l.Length - 1), r.ToString(0, r.Length - 1))
        Return cmd

    End Function

    ''' <summary>
    ''' Appends all twelve parameters, then lets the base build the UPDATE text from that
    ''' collection, so the parameter order here is the order the base sees.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd) 

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters) 
        Return cmd

    End Function

    ''' <summary>
    ''' Only the five key parameters are appended, in the order CodCargo_cop, CodHrq_cop,
    ''' CodPrimeiroIntegrante_cop, NumCom_cop, NumParcel_cop. This matches GetPrimaryKeyFields,
    ''' which the base uses for GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

        Dim sqlWhere As StringBuilder = New StringBuilder
        Dim cmd As Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.CodCargo_cop)
        cmd.Parameters.Append(Parameters.CodHrq_cop)
        cmd.Parameters.Append(Parameters.CodPrimeiroIntegrante_cop)
        cmd.Parameters.Append(Parameters.NumCom_cop)
        cmd.Parameters.Append(Parameters.NumParcel_cop)

        ' The text built from the parameters by CriaDeclaracaoParametros comes first, and the
        ' DELETE statement is appended after it in the same CommandText.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey() 
        Return cmd

    End Function

    ''' <summary>
    ''' Fixes the column order for INSERT and UPDATE. This is table order, which differs from key
    ''' order, so it must not be reused where key order is expected.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd as Command)

        cmd.Parameters.Append(Parameters.CodCargo_cop)
        cmd.Parameters.Append(Parameters.CodHrq_cop)
        cmd.Parameters.Append(Parameters.NumParcel_cop)
        cmd.Parameters.Append(Parameters.PorcentRec_cop)
        cmd.Parameters.Append(Parameters.PorcentParcCom_cop)
        cmd.Parameters.Append(Parameters.NumCom_cop)
        cmd.Parameters.Append(Parameters.NumParcelaVenda_cop)
        cmd.Parameters.Append(Parameters.FormaLiberacao_cop)
        cmd.Parameters.Append(Parameters.CodPrimeiroIntegrante_cop)
        cmd.Parameters.Append(Parameters.CodStatusEscritura_cop)
        cmd.Parameters.Append(Parameters.TipoPar_cop)
        cmd.Parameters.Append(Parameters.ParcelamentoAut_cop)

    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Key columns in key order. GetDeleteCommand, LoadByPrimaryKey and the Delete overloads all
    ''' list the same five fields in this same order.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields As String()

        Return New String() {"CodCargo_cop","CodHrq_cop","CodPrimeiroIntegrante_cop","NumCom_cop","NumParcel_cop"}

    End Function
#End Region	

    ''' <summary>
    ''' Loads every row with no parameters (parametros is Nothing). The Boolean result is whatever
    ''' LoadFromSql returns.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parametros As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' The arguments are the five key values in key order, and each is paired with its Parameter in
    ''' that same order.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(
        ByVal CodCargo_cop As String 	,
        ByVal CodHrq_cop As Integer 	,
        ByVal CodPrimeiroIntegrante_cop As Integer 	,
        ByVal NumCom_cop As Integer 	,
        ByVal NumParcel_cop As Integer 	) As Boolean

        ' ListDictionary keeps insertion order, so the parameter declarations and values follow
        ' the order of the Add calls below.
        Dim parametros As ListDictionary = New ListDictionary
        Dim sqlWhere As String = ""

        parametros.Add(Parameters.CodCargo_cop, CodCargo_cop)
        parametros.Add(Parameters.CodHrq_cop, CodHrq_cop)
        parametros.Add(Parameters.CodPrimeiroIntegrante_cop, CodPrimeiroIntegrante_cop)
        parametros.Add(Parameters.NumCom_cop, NumCom_cop)
        parametros.Add(Parameters.NumParcel_cop, NumParcel_cop)

        ' Declarations come from the filled dictionary. sqlWhere is still empty when the SELECT
        ' text is joined to it, and the key condition from GetWherePrimaryKey is appended only in
        ' the LoadFromSql call.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlWhere
        sqlWhere = MyBase.GetWherePrimaryKey()

        ' The resulting text is the declarations, then SELECT * FROM [ComissaoParcelamento] WHERE,
        ' then the key condition, run with the same dictionary of values.
        Return MyBase.LoadFromSql(sql & sqlWhere, parametros, CommandTypeEnum.adCmdText)

    End Function

    Public Sub Item(ByVal Index As Integer)
        ' An Index at or past RowCount steps RowCount - 1 times from the first row. This leaves
        ' the cursor on the last row.
        If Index >= Me.RowCount Then
            Me.Rewind()

            Dim i As Integer
            For i = 0 To Me.RowCount-2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' Index 0 and every negative Index land on the first row.
            Me.Rewind()
        Else
            ' Each pass steps one row from the first. Index 3 with RowCount 5 runs i = 0 to 2,
            ' three MoveNext calls, leaving the cursor on the fourth row. With RowCount 0, any
            ' Index takes the first branch, whose loop runs from 0 to -2 and so does nothing after
            ' Rewind.
            Me.Rewind()
            Dim i As Integer
            For i = 0 To Index-1 
                Me.MoveNext()
            Next
        End If
    End Sub

#Region "Joins Code"
    
    ''' <summary>
    ''' The first read creates the proxy and hands it to Query.SetJoins. Later reads return the same
    ''' proxy, so joins added through it stay attached to this entity's Query.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get

            if _joins is Nothing Then
                _joins = new JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Wraps one JoinParameter from JoinsProxy. The cached column properties and the TearOff both
    ''' work on that parameter's JoinConditions.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created on first read and bound to the same JoinParameter as this clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                return _tearOff
            End Get
        End Property


        ''' <summary>
        ''' Passes straight to the JoinParameter, which keeps its own list of result columns taken
        ''' from the joined table.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Clears only the result columns; the join conditions are left as they are.
        ''' </summary>
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()            
        End Sub

        ''' <summary>
        ''' Clears the condition map and every cached _J field together. Otherwise a cached property
        ''' would keep returning a condition no longer in JoinConditions, and TearOff would never be
        ''' asked to register it again.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._CodCargo_cop_J = Nothing
            Me._CodHrq_cop_J = Nothing
            Me._NumParcel_cop_J = Nothing
            Me._PorcentRec_cop_J = Nothing
            Me._PorcentParcCom_cop_J = Nothing
            Me._NumCom_cop_J = Nothing
            Me._NumParcelaVenda_cop_J = Nothing
            Me._FormaLiberacao_cop_J = Nothing
            Me._CodPrimeiroIntegrante_cop_J = Nothing
            Me._CodStatusEscritura_cop_J = Nothing
            Me._TipoPar_cop_J = Nothing
            Me._ParcelamentoAut_cop_J = Nothing
        End Sub

        ''' <summary>
        ''' Looks up or creates a condition keyed by column text. An existing key is returned as it
        ''' is, so the Operand argument only matters when a condition is created.
        ''' </summary>
        Public Function AddJoinCondition(FromJoinClause As JoinClause,ColumnParameter As Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim TableTeste As String = Nothing
            If Not Fromjoinclause Is Nothing Then
                ' With a joined clause whose alias is C and Parameters.NumCom_cop, the key becomes
                ' [C].[NumCom_cop]. Without a source clause, it is the bare NumCom_cop.
                TableTeste = $"[{FromJoinClause._joinparameter.JoinedAlias}].[{ColumnParameter.Name.Replace("@", "")}]"
            Else 
                TableTeste = ColumnParameter.Name.Replace("@", "")
            End If

            ' A bare-name key is the same key TearOffJoinParameter uses. So
            ' AddJoinCondition(Nothing, Parameters.NumCom_cop) after JoinClause.NumCom_cop returns
            ' that earlier condition, which carries the table name ComissaoParcelamento, rather
            ' than a new one.
            If Me._joinparameter.JoinConditions.ContainsKey(TableTeste) Then
                Return Me._joinparameter.JoinConditions(TableTeste)
            Else
                ' Conditions made here pass Nothing as the last constructor argument, where the
                ' TearOff properties pass the table name.
                Dim conditionParameter As JoinCondition = New JoinCondition(TableTeste, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(conditionParameter)
                Return conditionParameter
            End If
        End Function


        ''' <summary>
        ''' The first read obtains the condition through TearOff and caches it. Because TearOff
        ''' itself returns any condition already in JoinConditions, a fresh JoinClause over the same
        ''' JoinParameter gets the same condition object. The other column properties work the same
        ''' way.
        ''' </summary>
        Public ReadOnly Property CodCargo_cop() As JoinCondition 
            Get
                If _CodCargo_cop_J Is Nothing Then
                    _CodCargo_cop_J = TearOff.CodCargo_cop
                End If
                Return _CodCargo_cop_J
            End Get
        End Property

        Public ReadOnly Property CodHrq_cop() As JoinCondition 
            Get
                If _CodHrq_cop_J Is Nothing Then
                    _CodHrq_cop_J = TearOff.CodHrq_cop
                End If
                Return _CodHrq_cop_J
            End Get
        End Property

        Public ReadOnly Property NumParcel_cop() As JoinCondition 
            Get
                If _NumParcel_cop_J Is Nothing Then
                    _NumParcel_cop_J = TearOff.NumParcel_cop
                End If
                Return _NumParcel_cop_J
            End Get
        End Property

        Public ReadOnly Property PorcentRec_cop() As JoinCondition 
            Get
                If _PorcentRec_cop_J Is Nothing Then
                    _PorcentRec_cop_J = TearOff.PorcentRec_cop
                End If
                Return _PorcentRec_cop_J
            End Get
        End Property

        Public ReadOnly Property PorcentParcCom_cop() As JoinCondition 
            Get
                If _PorcentParcCom_cop_J Is Nothing Then
                    _PorcentParcCom_cop_J = TearOff.PorcentParcCom_cop
                End If
                Return _PorcentParcCom_cop_J
            End Get
        End Property

        Public ReadOnly Property NumCom_cop() As JoinCondition 
            Get
                If _NumCom_cop_J Is Nothing Then
                    _NumCom_cop_J = TearOff.NumCom_cop
                End If
                Return _NumCom_cop_J
            End Get
        End Property

        Public ReadOnly Property NumParcelaVenda_cop() As JoinCondition 
            Get
                If _NumParcelaVenda_cop_J Is Nothing Then
                    _NumParcelaVenda_cop_J = TearOff.NumParcelaVenda_cop
                End If
                Return _NumParcelaVenda_cop_J
            End Get
        End Property

        Public ReadOnly Property FormaLiberacao_cop() As JoinCondition 
            Get
                If _FormaLiberacao_cop_J Is Nothing Then
                    _FormaLiberacao_cop_J = TearOff.FormaLiberacao_cop
                End If
                Return _FormaLiberacao_cop_J
            End Get
        End Property

        Public ReadOnly Property CodPrimeiroIntegrante_cop() As JoinCondition 
            Get
                If _CodPrimeiroIntegrante_cop_J Is Nothing Then
                    _CodPrimeiroIntegrante_cop_J = TearOff.CodPrimeiroIntegrante_cop
                End If
                Return _CodPrimeiroIntegrante_cop_J
            End Get
        End Property

        Public ReadOnly Property CodStatusEscritura_cop() As JoinCondition 
            Get
                If _CodStatusEscritura_cop_J Is Nothing Then
                    _CodStatusEscritura_cop_J = TearOff.CodStatusEscritura_cop
                End If
                Return _CodStatusEscritura_cop_J
            End Get
        End Property

        Public ReadOnly Property TipoPar_cop() As JoinCondition 
            Get
                If _TipoPar_cop_J Is Nothing Then
                    _TipoPar_cop_J = TearOff.TipoPar_cop
                End If
                Return _TipoPar_cop_J
            End Get
        End Property

        Public ReadOnly Property ParcelamentoAut_cop() As JoinCondition 
            Get
                If _ParcelamentoAut_cop_J Is Nothing Then
                    _ParcelamentoAut_cop_J = TearOff.ParcelamentoAut_cop
                End If
                Return _ParcelamentoAut_cop_J
            End Get
        End Property

        Private _CodCargo_cop_J As JoinCondition = Nothing
        Private _CodHrq_cop_J As JoinCondition = Nothing
        Private _NumParcel_cop_J As JoinCondition = Nothing
        Private _PorcentRec_cop_J As JoinCondition = Nothing
        Private _PorcentParcCom_cop_J As JoinCondition = Nothing
        Private _NumCom_cop_J As JoinCondition = Nothing
        Private _NumParcelaVenda_cop_J As JoinCondition = Nothing
        Private _FormaLiberacao_cop_J As JoinCondition = Nothing
        Private _CodPrimeiroIntegrante_cop_J As JoinCondition = Nothing
        Private _CodStatusEscritura_cop_J As JoinCondition = Nothing
        Private _TipoPar_cop_J As JoinCondition = Nothing
        Private _ParcelamentoAut_cop_J As JoinCondition = Nothing
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Reuses a condition found in JoinConditions under the bare column name, and otherwise
        ''' creates and adds one. Reading a property twice therefore never adds a duplicate.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffJoinParameter
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property CodCargo_cop() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodCargo_cop) Then
                        Return Me._clause.JoinConditions(ColumnNames.CodCargo_cop)
                    Else
                        ' A new condition uses the bare column name as its key, an empty string,
                        ' the Equal operand, False, Nothing and the table name
                        ' ComissaoParcelamento as constructor arguments.
                        Dim condition As JoinCondition = new JoinCondition(ColumnNames.CodCargo_cop,Parameters.CodCargo_cop, "", WhereParameter.Operand.Equal, False, Nothing, "ComissaoParcelamento")
                        Me._clause.AddJoinCondition(condition)
                        Return condition
                    End If
                End Get
            End Property

            Public ReadOnly Property CodHrq_cop() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodHrq_cop) Then
                        Return Me._clause.JoinConditions(ColumnNames.CodHrq_cop)
                    Else
                        Dim condition As JoinCondition = new JoinCondition(ColumnNames.CodHrq_cop,Parameters.CodHrq_cop, "", WhereParameter.Operand.Equal, False, Nothing, "ComissaoParcelamento")
                        Me._clause.AddJoinCondition(condition)
                        Return condition
                    End If
                End Get
            End Property

            Public ReadOnly Property NumParcel_cop() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumParcel_cop) Then
                        Return Me._clause.JoinConditions(ColumnNames.NumParcel_cop)
                    Else
                        Dim condition As JoinCondition = new JoinCondition(ColumnNames.NumParcel_cop,Parameters.NumParcel_cop, "", WhereParameter.Operand.Equal, False, Nothing, "ComissaoParcelamento")
                        Me._clause.AddJoinCondition(condition)
                        Return condition
                    End If
                End Get
            End Property

            Public ReadOnly Property PorcentRec_cop() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.PorcentRec_cop) Then
                        Return Me._clause.JoinConditions(ColumnNames.PorcentRec_cop)
                    Else
                        Dim condition As JoinCondition = new JoinCondition(ColumnNames.PorcentRec_cop,Parameters.PorcentRec_cop, "", WhereParameter.Operand.Equal, False, Nothing, "ComissaoParcelamento")
                        Me._clause.AddJoinCondition(condition)
                        Return condition
                    End If
                End Get
            End Property

            Public ReadOnly Property PorcentParcCom_cop() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.PorcentParcCom_cop) Then
                        Return Me._clause.JoinConditions(ColumnNames.PorcentParcCom_cop)
                    Else
                        Dim condition As JoinCondition = new JoinCondition(ColumnNames.PorcentParcCom_cop,Parameters.PorcentParcCom_cop, "", WhereParameter.Operand.Equal, False, Nothing, "ComissaoParcelamento")
                        Me._clause.AddJoinCondition(condition)
                        Return condition
                    End If
                End Get
            End Property

            Public ReadOnly Property NumCom_cop() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumCom_cop) Then
                        Return Me._clause.JoinConditions(ColumnNames.NumCom_cop)
                    Else
                        Dim condition As JoinCondition = new JoinCondition(ColumnNames.NumCom_cop,Parameters.NumCom_cop, "", WhereParameter.Operand.Equal, False, Nothing, "ComissaoParcelamento")
                        Me._clause.AddJoinCondition(condition)
                        Return condition
                    End If
                End Get
            End Property

            Public ReadOnly Property NumParcelaVenda_cop() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumParcelaVenda_cop) Then
                        Return Me._clause.JoinConditions(ColumnNames.NumParcelaVenda_cop)
                    Else
                        Dim condition As JoinCondition = new JoinCondition(ColumnNames.NumParcelaVenda_cop,Parameters.NumParcelaVenda_cop, "", WhereParameter.Operand.Equal, False, Nothing, "ComissaoParcelamento")
                        Me._clause.AddJoinCondition(condition)
                        Return condition
                    End If
                End Get
            End Property

            Public ReadOnly Property FormaLiberacao_cop() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.FormaLiberacao_cop) Then
                        Return Me._clause.JoinConditions(ColumnNames.FormaLiberacao_cop)
                    Else
                        Dim condition As JoinCondition = new JoinCondition(ColumnNames.FormaLiberacao_cop,Parameters.FormaLiberacao_cop, "", WhereParameter.Operand.Equal, False, Nothing, "ComissaoParcelamento")
                        Me._clause.AddJoinCondition(condition)
                        Return condition
                    End If
                End Get
            End Property

            Public ReadOnly Property CodPrimeiroIntegrante_cop() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodPrimeiroIntegrante_cop) Then
                        Return Me._clause.JoinConditions(ColumnNames.CodPrimeiroIntegrante_cop)
                    Else
                        Dim condition As JoinCondition = new JoinCondition(ColumnNames.CodPrimeiroIntegrante_cop,Parameters.CodPrimeiroIntegrante_cop, "", WhereParameter.Operand.Equal, False, Nothing, "ComissaoParcelamento")
                        Me._clause.AddJoinCondition(condition)
                        Return condition
                    End If
                End Get
            End Property

            Public ReadOnly Property CodStatusEscritura_cop() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodStatusEscritura_cop) Then
                        Return Me._clause.JoinConditions(ColumnNames.CodStatusEscritura_cop)
                    Else
                        Dim condition As JoinCondition = new JoinCondition(ColumnNames.CodStatusEscritura_cop,Parameters.CodStatusEscritura_cop, "", WhereParameter.Operand.Equal, False, Nothing, "ComissaoParcelamento")
                        Me._clause.AddJoinCondition(condition)
                        Return condition
                    End If
                End Get
            End Property

            Public ReadOnly Property TipoPar_cop() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoPar_cop) Then
                        Return Me._clause.JoinConditions(ColumnNames.TipoPar_cop)
                    Else
                        Dim condition As JoinCondition = new JoinCondition(ColumnNames.TipoPar_cop,Parameters.TipoPar_cop, "", WhereParameter.Operand.Equal, False, Nothing, "ComissaoParcelamento")
                        Me._clause.AddJoinCondition(condition)
                        Return condition
                    End If
                End Get
            End Property

            Public ReadOnly Property ParcelamentoAut_cop() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ParcelamentoAut_cop) Then
                        Return Me._clause.JoinConditions(ColumnNames.ParcelamentoAut_cop)
                    Else
                        Dim condition As JoinCondition = new JoinCondition(ColumnNames.ParcelamentoAut_cop,Parameters.ParcelamentoAut_cop, "", WhereParameter.Operand.Equal, False, Nothing, "ComissaoParcelamento")
                        Me._clause.AddJoinCondition(condition)
                        Return condition
                    End If
                End Get
            End Property

            Private _clause as JoinParameter
        End Class
    End Class

    ''' <summary>
    ''' Inherits its storage of JoinParameter objects from ListJoinsParameter. It adds only typed
    ''' access by alias.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
        Inherits ListJoinsParameter

        Public Sub New()
            
        End Sub

        ''' <summary>
        ''' Every read builds a new JoinClause around the stored JoinParameter, so its cached _J
        ''' fields start empty each time. Conditions still come back shared because they live in the
        ''' JoinParameter. An unknown alias returns Nothing rather than throwing.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

#End Region	' Joins Code
   
#Region "ColumnNames com"

    ''' <summary>
    ''' Hands out one ComissaoParcelamentoColumnNames per entity, created on first call and kept in
    ''' iq.
    ''' </summary>
    Public Function ColumnNamesCOM() As ComissaoParcelamentoColumnNames

        If iq Is Nothing Then
            iq = New ComissaoParcelamentoColumnNames
        End If
        Return iq

    End Function

    ''' <summary>
    ''' Exposes the column names through instance properties on a ComClass. The ColumnNames class
    ''' holding the constants is marked ComVisible(False).
    ''' </summary>
    <ComClass()> Public Class ComissaoParcelamentoColumnNames
		        
        Public ReadOnly Property CodCargo_cop As String
            Get
                Return ColumnNames.CodCargo_cop
            End Get
        End Property

        Public ReadOnly Property CodHrq_cop As String
            Get
                Return ColumnNames.CodHrq_cop
            End Get
        End Property

        Public ReadOnly Property NumParcel_cop As String
            Get
                Return ColumnNames.NumParcel_cop
            End Get
        End Property

        Public ReadOnly Property PorcentRec_cop As String
            Get
                Return ColumnNames.PorcentRec_cop
            End Get
        End Property

        Public ReadOnly Property PorcentParcCom_cop As String
            Get
                Return ColumnNames.PorcentParcCom_cop
            End Get
        End Property

        Public ReadOnly Property NumCom_cop As String
            Get
                Return ColumnNames.NumCom_cop
            End Get
        End Property

        Public ReadOnly Property NumParcelaVenda_cop As String
            Get
                Return ColumnNames.NumParcelaVenda_cop
            End Get
        End Property

        Public ReadOnly Property FormaLiberacao_cop As String
            Get
                Return ColumnNames.FormaLiberacao_cop
            End Get
        End Property

        Public ReadOnly Property CodPrimeiroIntegrante_cop As String
            Get
                Return ColumnNames.CodPrimeiroIntegrante_cop
            End Get
        End Property

        Public ReadOnly Property CodStatusEscritura_cop As String
            Get
                Return ColumnNames.CodStatusEscritura_cop
            End Get
        End Property

        Public ReadOnly Property TipoPar_cop As String
            Get
                Return ColumnNames.TipoPar_cop
            End Get
        End Property

        Public ReadOnly Property ParcelamentoAut_cop As String
            Get
                Return ColumnNames.ParcelamentoAut_cop
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Stays Nothing until ColumnNamesCOM is first called.
    ''' </summary>
    Private iq As ComissaoParcelamentoColumnNames
#End Region	

#Region "Custom Methods"

    ''' <summary>
    ''' Insert, Alter and AddNew(info) all call this before touching data. Throw with no argument
    ''' rethrows the same exception with its stack, so callers see the validation error unchanged.
    ''' </summary>
    Private Sub ValidaDados(objComissaoParcelamentoInfo As ComissaoParcelamentoInfo)

        Try

            ValidaDadosNotNull(objComissaoParcelamentoInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub

    Private Sub ValidaDELETE(CodCargo_cop As String ,CodHrq_cop As Integer ,CodPrimeiroIntegrante_cop As Integer ,NumCom_cop As Integer ,NumParcel_cop As Integer )
        '# Validações do objeto
    End Sub

    ''' <summary>
    ''' Collects the names of missing fields into str and throws once at the end, so a failing call
    ''' lists every checked field that is missing.
    ''' </summary>
    Private Sub ValidaDadosNotNull( objComissaoParcelamentoInfo As ComissaoParcelamentoInfo)

        Dim str As String = ""

        Try
            ' Only CodCargo_cop is checked. An empty string is not Nothing, so "" passes this
            ' check.
            If objComissaoParcelamentoInfo.CodCargo_cop Is Nothing Then
                str += "CodCargo_cop,"
            End If
 
            If str <> "" Then
                ' For a missing CodCargo_cop, the second argument is "CodCargo_cop," with its
                ' trailing comma.
                THROW New ExceptionValoresInvalidos("",str)
            End If

        Catch ex As Exception

            Throw

        End Try

    End Sub


#Region "Insert e Update"
    ''' <summary>
    ''' Either reuses a row already loaded for the same key or adds a row, then copies every column
    ''' from the info object. Validation runs first, so a missing CodCargo_cop throws before any row
    ''' is added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objComissaoParcelamentoInfo as ComissaoParcelamentoInfo )
        '# Verifica se o objeto já não está no banco de dados
        Try
           
           ValidaDados(objComissaoParcelamentoInfo)

            ' With no rows loaded there is nothing to search, so a row is always added.
            If Me.RowCount <> 0  Then
                Me.FindByPrimaryKey(objComissaoParcelamentoInfo)
                ' A row is added only when DefaultView is at EOF after FindByPrimaryKey. Otherwise
                ' no row is added, and the assignments below go to whatever row is current at that
                ' point.
                If Me.DefaultView.EOF Then
                   MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
 
                ' Nine columns are copied by direct assignment. The three columns that can be null
                ' in the source are copied through IsColumnNull checks.
                Me.CodCargo_cop= objComissaoParcelamentoInfo.CodCargo_cop
               Me.CodHrq_cop= objComissaoParcelamentoInfo.CodHrq_cop
               Me.NumParcel_cop= objComissaoParcelamentoInfo.NumParcel_cop
               Me.PorcentRec_cop= objComissaoParcelamentoInfo.PorcentRec_cop
               Me.PorcentParcCom_cop= objComissaoParcelamentoInfo.PorcentParcCom_cop
               Me.NumCom_cop= objComissaoParcelamentoInfo.NumCom_cop
               ' A null in the info object is carried over as a null here rather than being read
               ' through the typed property.
               If objComissaoParcelamentoInfo.IsColumnNull(objComissaoParcelamentoInfo.ColumnNames.NumParcelaVenda_cop) Then
                   Me.SetColumnNull(objComissaoParcelamentoInfo.ColumnNames.NumParcelaVenda_cop)
               Else
                   Me.NumParcelaVenda_cop= objComissaoParcelamentoInfo.NumParcelaVenda_cop
               End If
               Me.FormaLiberacao_cop= objComissaoParcelamentoInfo.FormaLiberacao_cop
               Me.CodPrimeiroIntegrante_cop= objComissaoParcelamentoInfo.CodPrimeiroIntegrante_cop
               If objComissaoParcelamentoInfo.IsColumnNull(objComissaoParcelamentoInfo.ColumnNames.CodStatusEscritura_cop) Then
                   Me.SetColumnNull(objComissaoParcelamentoInfo.ColumnNames.CodStatusEscritura_cop)
               Else
                   Me.CodStatusEscritura_cop= objComissaoParcelamentoInfo.CodStatusEscritura_cop
               End If
               If objComissaoParcelamentoInfo.IsColumnNull(objComissaoParcelamentoInfo.ColumnNames.TipoPar_cop) Then
                   Me.SetColumnNull(objComissaoParcelamentoInfo.ColumnNames.TipoPar_cop)
               Else
                   Me.TipoPar_cop= objComissaoParcelamentoInfo.TipoPar_cop
               End If
               Me.ParcelamentoAut_cop= objComissaoParcelamentoInfo.ParcelamentoAut_cop
 
        Catch ex As Exception
            
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Validates, then passes the info object to the base Insert. Any exception, including the
    ''' validation one, reaches the caller unchanged.
    ''' </summary>
    Public Sub Insert(ByVal objComissaoParcelamentoInfo as ComissaoParcelamentoInfo)

        Try
           
           ValidaDados(objComissaoParcelamentoInfo)

            MyBase.Insert(objComissaoParcelamentoInfo)

        Catch ex As Exception  
           
            Throw
        
        End Try

    End Sub

    ''' <summary>
    ''' Same order as Insert: validation first, then the base Alter with the whole info object.
    ''' </summary>
    Public Sub Alter(ByVal objComissaoParcelamentoInfo as ComissaoParcelamentoInfo )

       Try

           ValidaDados(objComissaoParcelamentoInfo)

            MyBase.Alter(objComissaoParcelamentoInfo)

        Catch ex As Exception  
           
            Throw

        End Try

    End Sub
#End Region

#Region "Delete"
    ''' <summary>
    ''' Builds an info object holding only the five key values and hands it to Delete(info). The
    ''' other columns are left unset, which is enough for a key-based delete.
    ''' </summary>
    Public Sub Delete(CodCargo_cop As String ,CodHrq_cop As Integer ,CodPrimeiroIntegrante_cop As Integer ,NumCom_cop As Integer ,NumParcel_cop As Integer )
        '# Deletando

        Try

            ValidaDELETE(CodCargo_cop,CodHrq_cop,CodPrimeiroIntegrante_cop,NumCom_cop,NumParcel_cop)
            
            ' The key values are copied field by field in key order, matching GetPrimaryKeyFields.
            Dim objComissaoParcelamentoInfo as New ComissaoParcelamentoInfo
            
            objComissaoParcelamentoInfo.CodCargo_cop = CodCargo_cop
            objComissaoParcelamentoInfo.CodHrq_cop = CodHrq_cop
            objComissaoParcelamentoInfo.CodPrimeiroIntegrante_cop = CodPrimeiroIntegrante_cop
            objComissaoParcelamentoInfo.NumCom_cop = NumCom_cop
            objComissaoParcelamentoInfo.NumParcel_cop = NumParcel_cop

            Me.Delete(objComissaoParcelamentoInfo)

        Catch ex As Exception
            
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Deletes through the base first, then removes the same key from the rows already loaded in
    ''' this entity, so a later read of DefaultView does not show the deleted record.
    ''' </summary>
    Public Sub Delete(ByVal objComissaoParcelamentoInfo as ComissaoParcelamentoInfo)
        Dim objComissaoParcelamento as New ComissaoParcelamento()

        '# Deletando

        Try

            
            ValidaDELETE(objComissaoParcelamentoInfo.CodCargo_cop,objComissaoParcelamentoInfo.CodHrq_cop,objComissaoParcelamentoInfo.CodPrimeiroIntegrante_cop,objComissaoParcelamentoInfo.NumCom_cop,objComissaoParcelamentoInfo.NumParcel_cop)
            
			'estamos usando MyBase pois existe polimorfismo, como da error objeto nao instanciado, usando 
            'myBase corrige o erro
            MyBase.Delete(objComissaoParcelamentoInfo)
                        
            ' With no rows loaded there is nothing to keep in step, so only the base delete
            ' happens.
            If Me.RowCount <> 0  Then
                ' Saves the cursor position and filter, because FindByPrimaryKey below moves the
                ' cursor. RestaurarPosicaoFiltro puts them back at the end.
                Me.ArmazenarPosicaoEFiltro()
                
                Dim objComissaoParcelamentoInfoAux1 As New ComissaoParcelamentoInfo
                
                
                objComissaoParcelamentoInfoAux1.CodCargo_cop = objComissaoParcelamentoInfo.CodCargo_cop
                objComissaoParcelamentoInfoAux1.CodHrq_cop = objComissaoParcelamentoInfo.CodHrq_cop
                objComissaoParcelamentoInfoAux1.CodPrimeiroIntegrante_cop = objComissaoParcelamentoInfo.CodPrimeiroIntegrante_cop
                objComissaoParcelamentoInfoAux1.NumCom_cop = objComissaoParcelamentoInfo.NumCom_cop
                objComissaoParcelamentoInfoAux1.NumParcel_cop = objComissaoParcelamentoInfo.NumParcel_cop
                ' A separate info object holding only the key values is used for the search.
                Me.FindByPrimaryKey(objComissaoParcelamentoInfoAux1)
                
                If Me.DefaultView.EOF <> True Then 
                    ' Removes just the current row and accepts that change at once, so the row is
                    ' not held as a pending delete in the loaded data.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                
                ' Runs whether or not a match was found, so the caller's view is back where it was
                ' in both cases.
                Me.RestaurarPosicaoFiltro()
            
            End If
            
        Catch ex As Exception
            
            Throw
            
        End Try

    End Sub
#End Region


#Region "GetInfoData"

    ''' <summary>
    ''' Copies the current row into a new info object. Which row is copied depends on the cursor, as
    ''' set by Item, Rewind or MoveNext.
    ''' </summary>
    Public Function GetInfoData() As ComissaoParcelamentoInfo
        
        Dim objComissaoParcelamentoInfo As New ComissaoParcelamentoInfo

        ' EOF or BOF is true when there is no current row. In that case the info is returned with
        ' no fields set.
        If DefaultView.EOF = False And DefaultView.BOF = False Then
        objComissaoParcelamentoInfo.CodCargo_cop= Me.CodCargo_cop
        objComissaoParcelamentoInfo.CodHrq_cop= Me.CodHrq_cop
        objComissaoParcelamentoInfo.NumParcel_cop= Me.NumParcel_cop
        objComissaoParcelamentoInfo.PorcentRec_cop= Me.PorcentRec_cop
        objComissaoParcelamentoInfo.PorcentParcCom_cop= Me.PorcentParcCom_cop
        objComissaoParcelamentoInfo.NumCom_cop= Me.NumCom_cop
        ' A null NumParcelaVenda_cop, CodStatusEscritura_cop or TipoPar_cop is left unset on the
        ' info object instead of being read through the typed property. AddNew(info) checks the
        ' same three columns with IsColumnNull.
        If Not Me.IsColumnNull(ColumnNames.NumParcelaVenda_cop) Then
            objComissaoParcelamentoInfo.NumParcelaVenda_cop= Me.NumParcelaVenda_cop
        End If
        objComissaoParcelamentoInfo.FormaLiberacao_cop= Me.FormaLiberacao_cop
        objComissaoParcelamentoInfo.CodPrimeiroIntegrante_cop= Me.CodPrimeiroIntegrante_cop
        If Not Me.IsColumnNull(ColumnNames.CodStatusEscritura_cop) Then
            objComissaoParcelamentoInfo.CodStatusEscritura_cop= Me.CodStatusEscritura_cop
        End If
        If Not Me.IsColumnNull(ColumnNames.TipoPar_cop) Then
            objComissaoParcelamentoInfo.TipoPar_cop= Me.TipoPar_cop
        End If
        objComissaoParcelamentoInfo.ParcelamentoAut_cop= Me.ParcelamentoAut_cop
        End If
        
        Return objComissaoParcelamentoInfo
        
    End Function

#End Region

#End Region	'Custom Methods

End Class
